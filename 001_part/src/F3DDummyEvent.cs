using UnityEngine;

public class F3DDummyEvent : MonoBehaviour {
	
	// Use this for initialization
	void Start () {
		
		// Notifies this object and all its children; a missing receiver raises no error.
		BroadcastMessage("OnSpawned",SendMessageOptions.DontRequireReceiver);
	}
}
