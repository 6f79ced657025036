/*
 * Reads the Steam user stats when the Steam manager reports it has started, hides the logo sprite,
 * and writes default values into PlayerPrefs for each puzzle key and the difficulty key that read
 * as 0. It then calls SaveGame_Load on a component of the linked object. After that, Update uses a
 * frame counter to fade the logo in and out, turn off a glitch filter on the main camera, and load
 * the scene "mConvay1" after 350 frames. A mouse click or any of the Space, Return or Cancel
 * buttons loads that scene at once. Timing is counted in frames, not seconds, so the intro runs
 * longer or shorter depending on the frame rate.
 */
using UnityEngine;

public class Intro_Script : MonoBehaviour {

	/// <summary>
	/// Only the alpha of this sprite changes; its RGB stays white throughout.
	/// </summary>
	public SpriteRenderer SYLogo;
	/// <summary>
	/// Must carry a SaveGame_Script component, because Start calls GetComponent on it and uses the
	/// result without checking it.
	/// </summary>
	public GameObject SteamworksObject;
	
	/// <summary>
	/// Counts frames since Update began and drives every timed step; at 60 fps, for example, the
	/// scene change at frame 351 comes after about 5.85 seconds.
	/// </summary>
	private int SkipFrame;
	
	// Use this for initialization
	void Start () {
		// Stats are requested only when Steam has started; otherwise the request is skipped and
		// the rest of Start still runs.
		if (SteamManager.Initialized) {
			Steamworks.SteamUserStats.RequestCurrentStats();
		}
		
		// An alpha of 0 keeps the logo invisible until the fade-in in Update starts at frame 71.
		SYLogo.color = new Color (1, 1, 1, 0);	
		
		// PlayerPrefs.GetInt returns 0 for a missing key, so a key that was never stored and a
		// stored 0 are both replaced with 10000, while any stored nonzero value is left alone. The
		// same check repeats for Puzzle1 through Puzzle31.
		int PuzzleProgress = PlayerPrefs.GetInt("Puzzle1");
		if (PuzzleProgress == 0) 
		{
			PlayerPrefs.SetInt("Puzzle1",10000);
		}
		PuzzleProgress = PlayerPrefs.GetInt("Puzzle2");		
		if (PuzzleProgress == 0) 
		{
			PlayerPrefs.SetInt("Puzzle2",10000);
		}		
		PuzzleProgress = PlayerPrefs.GetInt("Puzzle3");		
		if (PuzzleProgress == 0) 
		{
			PlayerPrefs.SetInt("Puzzle3",10000);
		}
		PuzzleProgress = PlayerPrefs.GetInt("Puzzle4");		
		if (PuzzleProgress == 0) 
		{
			PlayerPrefs.SetInt("Puzzle4",10000);
		}
		PuzzleProgress = PlayerPrefs.GetInt("Puzzle5");		
		if (PuzzleProgress == 0) 
		{
			PlayerPrefs.SetInt("Puzzle5",10000);
		}
		PuzzleProgress = PlayerPrefs.GetInt("Puzzle6");		
		if (PuzzleProgress == 0) 
		{
			PlayerPrefs.SetInt("Puzzle6",10000);
		}		
		PuzzleProgress = PlayerPrefs.GetInt("Puzzle7");		
		if (PuzzleProgress == 0) 
		{
			PlayerPrefs.SetInt("Puzzle7",10000);
		}		
		PuzzleProgress = PlayerPrefs.GetInt("Puzzle8");		
		if (PuzzleProgress == 0) 
		{
			PlayerPrefs.SetInt("Puzzle8",10000);
		}		
		PuzzleProgress = PlayerPrefs.GetInt("Puzzle9");		
		if (PuzzleProgress == 0) 
		{
			PlayerPrefs.SetInt("Puzzle9",10000);
		}
		PuzzleProgress = PlayerPrefs.GetInt("Puzzle10");
		if (PuzzleProgress == 0) 
		{
			PlayerPrefs.SetInt("Puzzle10",10000);
		}
		PuzzleProgress = PlayerPrefs.GetInt("Puzzle11");		
		if (PuzzleProgress == 0) 
		{
			PlayerPrefs.SetInt("Puzzle11",10000);
		}
		PuzzleProgress = PlayerPrefs.GetInt("Puzzle12");		
		if (PuzzleProgress == 0) 
		{
			PlayerPrefs.SetInt("Puzzle12",10000);
		}
		PuzzleProgress = PlayerPrefs.GetInt("Puzzle13");		
		if (PuzzleProgress == 0) 
		{
			PlayerPrefs.SetInt("Puzzle13",10000);
		}
		PuzzleProgress = PlayerPrefs.GetInt("Puzzle14");		
		if (PuzzleProgress == 0) 
		{
			PlayerPrefs.SetInt("Puzzle14",10000);
		}
		PuzzleProgress = PlayerPrefs.GetInt("Puzzle15");		
		if (PuzzleProgress == 0) 
		{
			PlayerPrefs.SetInt("Puzzle15",10000);
		}
		PuzzleProgress = PlayerPrefs.GetInt("Puzzle16");		
		if (PuzzleProgress == 0) 
		{
			PlayerPrefs.SetInt("Puzzle16",10000);
		}		
		PuzzleProgress = PlayerPrefs.GetInt("Puzzle17");		
		if (PuzzleProgress == 0) 
		{
			PlayerPrefs.SetInt("Puzzle17",10000);
		}
		PuzzleProgress = PlayerPrefs.GetInt("Puzzle18");		
		if (PuzzleProgress == 0) 
		{
			PlayerPrefs.SetInt("Puzzle18",10000);
		}
		PuzzleProgress = PlayerPrefs.GetInt("Puzzle19");		
		if (PuzzleProgress == 0) 
		{
			PlayerPrefs.SetInt("Puzzle19",10000);
		}
		PuzzleProgress = PlayerPrefs.GetInt("Puzzle20");
		if (PuzzleProgress == 0) 
		{
			PlayerPrefs.SetInt("Puzzle20",10000);
		}
		PuzzleProgress = PlayerPrefs.GetInt("Puzzle21");		
		if (PuzzleProgress == 0) 
		{
			PlayerPrefs.SetInt("Puzzle21",10000);
		}
		PuzzleProgress = PlayerPrefs.GetInt("Puzzle22");		
		if (PuzzleProgress == 0) 
		{
			PlayerPrefs.SetInt("Puzzle22",10000);
		}
		PuzzleProgress = PlayerPrefs.GetInt("Puzzle23");		
		if (PuzzleProgress == 0) 
		{
			PlayerPrefs.SetInt("Puzzle23",10000);
		}
		PuzzleProgress = PlayerPrefs.GetInt("Puzzle24");		
		if (PuzzleProgress == 0) 
		{
			PlayerPrefs.SetInt("Puzzle24",10000);
		}
		PuzzleProgress = PlayerPrefs.GetInt("Puzzle25");		
		if (PuzzleProgress == 0) 
		{
			PlayerPrefs.SetInt("Puzzle25",10000);
		}
		PuzzleProgress = PlayerPrefs.GetInt("Puzzle26");		
		if (PuzzleProgress == 0) 
		{
			PlayerPrefs.SetInt("Puzzle26",10000);
		}
		PuzzleProgress = PlayerPrefs.GetInt("Puzzle27");		
		if (PuzzleProgress == 0) 
		{
			PlayerPrefs.SetInt("Puzzle27",10000);
		}
		PuzzleProgress = PlayerPrefs.GetInt("Puzzle28");		
		if (PuzzleProgress == 0) 
		{
			PlayerPrefs.SetInt("Puzzle28",10000);
		}
		PuzzleProgress = PlayerPrefs.GetInt("Puzzle29");		
		if (PuzzleProgress == 0) 
		{
			PlayerPrefs.SetInt("Puzzle29",10000);
		}
		PuzzleProgress = PlayerPrefs.GetInt("Puzzle30");
		if (PuzzleProgress == 0) 
		{
			PlayerPrefs.SetInt("Puzzle30",10000);
		}
		PuzzleProgress = PlayerPrefs.GetInt("Puzzle31");		
		if (PuzzleProgress == 0) 
		{
			PlayerPrefs.SetInt("Puzzle31",10000);
		}
		
		// The Hard set gets the same defaulting, with Puzzle1_Hard through Puzzle31_Hard each set
		// to 10000 when it reads 0.
		PuzzleProgress = PlayerPrefs.GetInt("Puzzle1_Hard");
		if (PuzzleProgress == 0) 
		{
			PlayerPrefs.SetInt("Puzzle1_Hard",10000);
		}
		PuzzleProgress = PlayerPrefs.GetInt("Puzzle2_Hard");		
		if (PuzzleProgress == 0) 
		{
			PlayerPrefs.SetInt("Puzzle2_Hard",10000);
		}		
		PuzzleProgress = PlayerPrefs.GetInt("Puzzle3_Hard");		
		if (PuzzleProgress == 0) 
		{
			PlayerPrefs.SetInt("Puzzle3_Hard",10000);
		}
		PuzzleProgress = PlayerPrefs.GetInt("Puzzle4_Hard");		
		if (PuzzleProgress == 0) 
		{
			PlayerPrefs.SetInt("Puzzle4_Hard",10000);
		}
		PuzzleProgress = PlayerPrefs.GetInt("Puzzle5_Hard");		
		if (PuzzleProgress == 0) 
		{
			PlayerPrefs.SetInt("Puzzle5_Hard",10000);
		}
		PuzzleProgress = PlayerPrefs.GetInt("Puzzle6_Hard");		
		if (PuzzleProgress == 0) 
		{
			PlayerPrefs.SetInt("Puzzle6_Hard",10000);
		}		
		PuzzleProgress = PlayerPrefs.GetInt("Puzzle7_Hard");		
		if (PuzzleProgress == 0) 
		{
			PlayerPrefs.SetInt("Puzzle7_Hard",10000);
		}		
		PuzzleProgress = PlayerPrefs.GetInt("Puzzle8_Hard");		
		if (PuzzleProgress == 0) 
		{
			PlayerPrefs.SetInt("Puzzle8_Hard",10000);
		}		
		PuzzleProgress = PlayerPrefs.GetInt("Puzzle9_Hard");		
		if (PuzzleProgress == 0) 
		{
			PlayerPrefs.SetInt("Puzzle9_Hard",10000);
		}
		PuzzleProgress = PlayerPrefs.GetInt("Puzzle10_Hard");
		if (PuzzleProgress == 0) 
		{
			PlayerPrefs.SetInt("Puzzle10_Hard",10000);
		}
		PuzzleProgress = PlayerPrefs.GetInt("Puzzle11_Hard");		
		if (PuzzleProgress == 0) 
		{
			PlayerPrefs.SetInt("Puzzle11_Hard",10000);
		}
		PuzzleProgress = PlayerPrefs.GetInt("Puzzle12_Hard");		
		if (PuzzleProgress == 0) 
		{
			PlayerPrefs.SetInt("Puzzle12_Hard",10000);
		}
		PuzzleProgress = PlayerPrefs.GetInt("Puzzle13_Hard");		
		if (PuzzleProgress == 0) 
		{
			PlayerPrefs.SetInt("Puzzle13_Hard",10000);
		}
		PuzzleProgress = PlayerPrefs.GetInt("Puzzle14_Hard");		
		if (PuzzleProgress == 0) 
		{
			PlayerPrefs.SetInt("Puzzle14_Hard",10000);
		}
		PuzzleProgress = PlayerPrefs.GetInt("Puzzle15_Hard");		
		if (PuzzleProgress == 0) 
		{
			PlayerPrefs.SetInt("Puzzle15_Hard",10000);
		}
		PuzzleProgress = PlayerPrefs.GetInt("Puzzle16_Hard");		
		if (PuzzleProgress == 0) 
		{
			PlayerPrefs.SetInt("Puzzle16_Hard",10000);
		}		
		PuzzleProgress = PlayerPrefs.GetInt("Puzzle17_Hard");		
		if (PuzzleProgress == 0) 
		{
			PlayerPrefs.SetInt("Puzzle17_Hard",10000);
		}
		PuzzleProgress = PlayerPrefs.GetInt("Puzzle18_Hard");		
		if (PuzzleProgress == 0) 
		{
			PlayerPrefs.SetInt("Puzzle18_Hard",10000);
		}
		PuzzleProgress = PlayerPrefs.GetInt("Puzzle19_Hard");		
		if (PuzzleProgress == 0) 
		{
			PlayerPrefs.SetInt("Puzzle19_Hard",10000);
		}
		PuzzleProgress = PlayerPrefs.GetInt("Puzzle20_Hard");
		if (PuzzleProgress == 0) 
		{
			PlayerPrefs.SetInt("Puzzle20_Hard",10000);
		}
		PuzzleProgress = PlayerPrefs.GetInt("Puzzle21_Hard");		
		if (PuzzleProgress == 0) 
		{
			PlayerPrefs.SetInt("Puzzle21_Hard",10000);
		}
		PuzzleProgress = PlayerPrefs.GetInt("Puzzle22_Hard");		
		if (PuzzleProgress == 0) 
		{
			PlayerPrefs.SetInt("Puzzle22_Hard",10000);
		}
		PuzzleProgress = PlayerPrefs.GetInt("Puzzle23_Hard");		
		if (PuzzleProgress == 0) 
		{
			PlayerPrefs.SetInt("Puzzle23_Hard",10000);
		}
		PuzzleProgress = PlayerPrefs.GetInt("Puzzle24_Hard");		
		if (PuzzleProgress == 0) 
		{
			PlayerPrefs.SetInt("Puzzle24_Hard",10000);
		}
		PuzzleProgress = PlayerPrefs.GetInt("Puzzle25_Hard");		
		if (PuzzleProgress == 0) 
		{
			PlayerPrefs.SetInt("Puzzle25_Hard",10000);
		}
		PuzzleProgress = PlayerPrefs.GetInt("Puzzle26_Hard");		
		if (PuzzleProgress == 0) 
		{
			PlayerPrefs.SetInt("Puzzle26_Hard",10000);
		}
		PuzzleProgress = PlayerPrefs.GetInt("Puzzle27_Hard");		
		if (PuzzleProgress == 0) 
		{
			PlayerPrefs.SetInt("Puzzle27_Hard",10000);
		}
		PuzzleProgress = PlayerPrefs.GetInt("Puzzle28_Hard");		
		if (PuzzleProgress == 0) 
		{
			PlayerPrefs.SetInt("Puzzle28_Hard",10000);
		}
		PuzzleProgress = PlayerPrefs.GetInt("Puzzle29_Hard");		
		if (PuzzleProgress == 0) 
		{
			PlayerPrefs.SetInt("Puzzle29_Hard",10000);
		}
		PuzzleProgress = PlayerPrefs.GetInt("Puzzle30_Hard");
		if (PuzzleProgress == 0) 
		{
			PlayerPrefs.SetInt("Puzzle30_Hard",10000);
		}
		PuzzleProgress = PlayerPrefs.GetInt("Puzzle31_Hard");		
		if (PuzzleProgress == 0) 
		{
			PlayerPrefs.SetInt("Puzzle31_Hard",10000);
		}
		
		// DifficultyLevel defaults to 2 when it reads 0, so a stored 0 never outlasts this Start.
		PuzzleProgress = PlayerPrefs.GetInt("DifficultyLevel");
		if (PuzzleProgress == 0) 
		{
			PlayerPrefs.SetInt("DifficultyLevel",2);
		}
		
		// This runs only after every default above is written, so any value the load puts into
		// PlayerPrefs is not overwritten by the defaults in this Start.
		SteamworksObject.GetComponent<SaveGame_Script>().SaveGame_Load();
	}
	
	// Update is called once per frame
	void Update () {
		// Goes up by one each frame and is never reset, since the scene is replaced shortly after.
		SkipFrame++;
		// The last fade-out step happens at frame 339, so the logo has finished fading before the
		// scene load at frame 351.
		if (SkipFrame > 350)
		{
			Application.LoadLevel("mConvay1");
		}
		
		// Frames 71 to 149 each add 0.01 alpha, which is 79 steps, so the logo peaks at about 0.79
		// and never reaches full opacity.
		if (70 < SkipFrame && SkipFrame < 150)
		{
			SYLogo.color = new Color (1, 1, 1, SYLogo.color.a + 0.01f);
		}
		// Fires once, at frame 140, near the end of the fade-in; the main camera must carry a
		// CameraFilterPack_FX_Glitch1 component or this line throws.
		if (SkipFrame == 140)
		{
			Camera.main.GetComponent<CameraFilterPack_FX_Glitch1>().enabled = false;
		}
		// Frames 321 to 339 each subtract 0.04, which is 19 steps or 0.76 in total, taking the
		// alpha from about 0.79 down to about 0.03.
		if (320 < SkipFrame && SkipFrame < 340)
		{
			SYLogo.color = new Color (1, 1, 1, SYLogo.color.a - 0.04f);
		}	
		
		// The non-short-circuit | evaluates every input check each frame, and any one press loads
		// the scene at once, skipping the remaining fade steps. The names "Space" and "Return"
		// must exist as buttons in the project's Input Manager, since GetButtonDown throws for an
		// unknown button name.
		if(Input.GetMouseButtonDown(0) | Input.GetButtonDown("Space") | Input.GetButtonDown("Return") | Input.GetButtonDown("Cancel"))
		{
			Application.LoadLevel("mConvay1");
		}
	}
}
