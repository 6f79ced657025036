using UnityEngine;

public class F3DNebula : MonoBehaviour {
	
	// Use this for initialization
	void Start () {
	
	}

	// Update is called once per frame
	void Update () {
		// Drifts toward -z at 1000 units per second.
		transform.position -= Vector3.forward*Time.deltaTime*1000f;
		// Past -2150 it wraps to +2150 and gets a random rotation and an integer scale from 200 to
		// 799.
		if(transform.position.z < -2150f)
		{
			Vector3 pos = transform.position;
			pos.z = 2150f;
			transform.position = pos;
			transform.rotation = Random.rotation;
			transform.localScale = Vector3.one*Random.Range(200,800);
		}
	}
}
