using UnityEngine;

public class F3DBurnoutExample : MonoBehaviour {
	
	private MeshRenderer[] turretParts;
	
	private int BurnoutID;
	
	// Use this for initialization
	void Start () {
		BurnoutID = Shader.PropertyToID("_BurnOut");
		turretParts = this.GetComponentsInChildren<MeshRenderer>();
	}
	
	// Update is called once per frame
	void Update () {
		for (int i =0;i<turretParts.Length;i++)
		{
			// Sin/2 spans -0.5 to 0.5 and Lerp clamps t to 0..1, so burnout holds at 0 for half of
			// each cycle and peaks at 1. Reading .material gives each renderer its own material
			// instance.
			turretParts[i].material.SetFloat(BurnoutID,Mathf.Lerp(0,2f,Mathf.Sin(Time.time)/2f));
		}
	}
}
