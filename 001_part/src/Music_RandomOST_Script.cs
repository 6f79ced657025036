using UnityEngine;

public class Music_RandomOST_Script : MonoBehaviour {

	private Object[] myMusic;
	private int Music_Available;
	
	void Awake () {
		// Every AudioClip under Resources/Music is loaded once. DontDestroyOnLoad keeps the music
		// playing across scene loads.
		myMusic = Resources.LoadAll("Music", typeof(AudioClip));
		DontDestroyOnLoad(gameObject);
	}
	
	// Use this for initialization
	void Start () {
		
		// Music is on until the player turns it off; a stored 0 is kept.
		if (!PlayerPrefs.HasKey("Music_Available")) PlayerPrefs.SetInt("Music_Available",1);
		
		Music_Available = PlayerPrefs.GetInt("Music_Available");
		if(Music_Available == 0)
		{
			GameObject.Find("GameObject_MusicPlayer").GetComponent<AudioSource>().volume = 0;
		}
		else
		{
			GameObject.Find("GameObject_MusicPlayer").GetComponent<AudioSource>().volume = 0.8f;
			PlayerPrefs.SetInt("Music_Available",1);
			Music_Available = 1;
		}
		
		GetComponent<AudioSource>().Play();
	}
	
	// Update is called once per frame
	void Update () {
		// When a clip ends, a new random one starts, and it may be the same clip again.
		if(!GetComponent<AudioSource>().isPlaying) 
		{
			playRandomMusic();
		}
	}
	
	void playRandomMusic()
	{
		// The exclusive upper bound covers every index. At least one clip must exist.
		GetComponent<AudioSource>().clip = myMusic[Random.Range(0, myMusic.Length)] as AudioClip;
		GetComponent<AudioSource>().Play();
	}
}
