/*
 * Keeps GO hidden and activates it TimeDelay seconds after this component is enabled; disabling
 * hides it again.
 */
using UnityEngine;

public class LazyLoad : MonoBehaviour 
{
	public GameObject GO;
	public float TimeDelay = 0.3f;

	void Awake()
	{
		GO.SetActive (false);
	}
	
	void LazyEnable()
	{
		GO.SetActive (true);
	}

	void OnEnable()
	{
		Invoke ("LazyEnable", TimeDelay);
	}
	
	void OnDisable()
	{
		CancelInvoke ("LazyEnable");
		GO.SetActive (false);
	}
}
