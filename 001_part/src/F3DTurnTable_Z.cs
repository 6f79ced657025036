using UnityEngine;

public class F3DTurnTable_Z : MonoBehaviour {
	
	public float speed;
	
	// Use this for initialization
	void Start () {
	
	}
	
	// Update is called once per frame
	void Update () {
		
		// Right-multiplying turns about the local Z axis, speed degrees per second.
		transform.rotation = transform.rotation*Quaternion.Euler(0,0,speed*Time.deltaTime);
	}
}
