using UnityEngine;

public class F3DTurnTable : MonoBehaviour {
	
	public float speed;
	
	// Use this for initialization
	void Start () {
	
	}
	
	// Update is called once per frame
	void Update () {
		
		// Right-multiplying turns about the local Y axis, speed degrees per second.
		transform.rotation = transform.rotation*Quaternion.Euler(0,speed*Time.deltaTime,0);
	}
}
