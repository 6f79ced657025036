/*
 * Copies puzzle progress between Unity's PlayerPrefs and one binary file in the persistent data
 * folder. Saving reads 31 normal and 31 hard puzzle values, plus a difficulty level, from
 * PlayerPrefs into a PlayerData object and serializes it with BinaryFormatter. Loading
 * deserializes that object and writes each value back under the same key. The PlayerPrefs key
 * strings, the PlayerData field names and the two copy blocks must stay in step, because a value
 * only survives a round trip when all three match. Loading goes through PlayerDataBinder, which
 * lets no type but PlayerData be built from the file, and quitting the application triggers a
 * save.
 */
using UnityEngine;
using UnityEngine.UI;
using System;
using System.IO;
using System.Runtime.Serialization;
using System.Runtime.Serialization.Formatters.Binary;
using UnityEngine.SceneManagement;

/// <summary>
/// Holds no state between calls, and both public methods work only on PlayerPrefs and the save
/// file, so they can be called in any order.
/// </summary>
public class SaveGame_Script : MonoBehaviour {

    /// <summary>
    /// Empty, because Unity creates the component itself when it is added to a GameObject, so
    /// nothing is set up here.
    /// </summary>
    public SaveGame_Script()
    {

    }

    // <-- soubor ulozeni a savny a loadny levelu  -->

    public void SaveGame_Save()
    {
        // Logs the application data folder for inspection only, since the save file goes under
        // persistentDataPath, not this folder.
        Debug.Log("Data Path: " + Application.dataPath);


		// File.Create below replaces any earlier save file, so every save writes the whole state,
		// not only what changed.
		BinaryFormatter bf = new BinaryFormatter();
		FileStream file;
        // save to the player's folder; the app directory may be read-only
        
        file = File.Create(Application.persistentDataPath + @"/Bacteria_SaveFile.dat");


        PlayerData data = new PlayerData();

		// PlayerPrefs.GetInt returns 0 for a key that was never set, so a puzzle the player never
		// touched is stored as 0 and a later load writes 0 back.
		data.Puzzle1 = PlayerPrefs.GetInt("Puzzle1");
		data.Puzzle2 = PlayerPrefs.GetInt("Puzzle2");
		data.Puzzle3 = PlayerPrefs.GetInt("Puzzle3");
		data.Puzzle4 = PlayerPrefs.GetInt("Puzzle4");
		data.Puzzle5 = PlayerPrefs.GetInt("Puzzle5");
		data.Puzzle6 = PlayerPrefs.GetInt("Puzzle6");
		data.Puzzle7 = PlayerPrefs.GetInt("Puzzle7");
		data.Puzzle8 = PlayerPrefs.GetInt("Puzzle8");
		data.Puzzle9 = PlayerPrefs.GetInt("Puzzle9");
		data.Puzzle10 = PlayerPrefs.GetInt("Puzzle10");
		data.Puzzle11 = PlayerPrefs.GetInt("Puzzle11");
		data.Puzzle12 = PlayerPrefs.GetInt("Puzzle12");
		data.Puzzle13 = PlayerPrefs.GetInt("Puzzle13");
		data.Puzzle14 = PlayerPrefs.GetInt("Puzzle14");
		data.Puzzle15 = PlayerPrefs.GetInt("Puzzle15");
		data.Puzzle16 = PlayerPrefs.GetInt("Puzzle16");
		data.Puzzle17 = PlayerPrefs.GetInt("Puzzle17");
		data.Puzzle18 = PlayerPrefs.GetInt("Puzzle18");
		data.Puzzle19 = PlayerPrefs.GetInt("Puzzle19");
		data.Puzzle20 = PlayerPrefs.GetInt("Puzzle20");
		data.Puzzle21 = PlayerPrefs.GetInt("Puzzle21");
		data.Puzzle22 = PlayerPrefs.GetInt("Puzzle22");
		data.Puzzle23 = PlayerPrefs.GetInt("Puzzle23");
		data.Puzzle24 = PlayerPrefs.GetInt("Puzzle24");
		data.Puzzle25 = PlayerPrefs.GetInt("Puzzle25");
		data.Puzzle26 = PlayerPrefs.GetInt("Puzzle26");
		data.Puzzle27 = PlayerPrefs.GetInt("Puzzle27");
		data.Puzzle28 = PlayerPrefs.GetInt("Puzzle28");
		data.Puzzle29 = PlayerPrefs.GetInt("Puzzle29");

		data.Puzzle30 = PlayerPrefs.GetInt("Puzzle30");
		data.Puzzle31 = PlayerPrefs.GetInt("Puzzle31");




		// Hard values use the same number with a "_Hard" suffix on both the key and the field. For
		// example, puzzle 7 on hard travels as key "Puzzle7_Hard" into field Puzzle7_Hard.
		data.Puzzle1_Hard = PlayerPrefs.GetInt("Puzzle1_Hard");
		data.Puzzle2_Hard = PlayerPrefs.GetInt("Puzzle2_Hard");
		data.Puzzle3_Hard = PlayerPrefs.GetInt("Puzzle3_Hard");
		data.Puzzle4_Hard = PlayerPrefs.GetInt("Puzzle4_Hard");
		data.Puzzle5_Hard = PlayerPrefs.GetInt("Puzzle5_Hard");
		data.Puzzle6_Hard = PlayerPrefs.GetInt("Puzzle6_Hard");
		data.Puzzle7_Hard = PlayerPrefs.GetInt("Puzzle7_Hard");
		data.Puzzle8_Hard = PlayerPrefs.GetInt("Puzzle8_Hard");
		data.Puzzle9_Hard = PlayerPrefs.GetInt("Puzzle9_Hard");
		data.Puzzle10_Hard = PlayerPrefs.GetInt("Puzzle10_Hard");
		data.Puzzle11_Hard = PlayerPrefs.GetInt("Puzzle11_Hard");
		data.Puzzle12_Hard = PlayerPrefs.GetInt("Puzzle12_Hard");
		data.Puzzle13_Hard = PlayerPrefs.GetInt("Puzzle13_Hard");
		data.Puzzle14_Hard = PlayerPrefs.GetInt("Puzzle14_Hard");
		data.Puzzle15_Hard = PlayerPrefs.GetInt("Puzzle15_Hard");
		data.Puzzle16_Hard = PlayerPrefs.GetInt("Puzzle16_Hard");
		data.Puzzle17_Hard = PlayerPrefs.GetInt("Puzzle17_Hard");
		data.Puzzle18_Hard = PlayerPrefs.GetInt("Puzzle18_Hard");
		data.Puzzle19_Hard = PlayerPrefs.GetInt("Puzzle19_Hard");

		data.Puzzle20_Hard = PlayerPrefs.GetInt("Puzzle20_Hard");
		data.Puzzle21_Hard = PlayerPrefs.GetInt("Puzzle21_Hard");
		data.Puzzle22_Hard = PlayerPrefs.GetInt("Puzzle22_Hard");
		data.Puzzle23_Hard = PlayerPrefs.GetInt("Puzzle23_Hard");
		data.Puzzle24_Hard = PlayerPrefs.GetInt("Puzzle24_Hard");
		data.Puzzle25_Hard = PlayerPrefs.GetInt("Puzzle25_Hard");
		data.Puzzle26_Hard = PlayerPrefs.GetInt("Puzzle26_Hard");
		data.Puzzle27_Hard = PlayerPrefs.GetInt("Puzzle27_Hard");
		data.Puzzle28_Hard = PlayerPrefs.GetInt("Puzzle28_Hard");
		data.Puzzle29_Hard = PlayerPrefs.GetInt("Puzzle29_Hard");
		data.Puzzle30_Hard = PlayerPrefs.GetInt("Puzzle30_Hard");
		data.Puzzle31_Hard = PlayerPrefs.GetInt("Puzzle31_Hard");
        
		data.DifficultyLevel = PlayerPrefs.GetInt ("DifficultyLevel");

        // The single PlayerData object is written in one call, and the stream is closed right
        // after, so the file is complete before the method returns.
        bf.Serialize(file, data);
		file.Close();

        Debug.Log("SaveGame: Save ok!");


    }

    // load
    public void SaveGame_Load()
    {
		// With no file, nothing in PlayerPrefs changes and only a message is logged, so a first
		// run keeps whatever PlayerPrefs already hold.
		if (File.Exists (Application.persistentDataPath + @"/Bacteria_SaveFile.dat")) 
		{
			BinaryFormatter bf = new BinaryFormatter ();
			// The binder is set before Deserialize, so each type name read from the stream is
			// checked before any object is built from it.
			bf.Binder = new PlayerDataBinder ();
			FileStream file;

			file = File.Open (Application.persistentDataPath + @"/Bacteria_SaveFile.dat", FileMode.Open);
			PlayerData data;
			// The finally closes the file whether or not Deserialize throws. An exception, such as
			// the binder's one for an unknown type, still leaves this method before any
			// PlayerPrefs key is written.
			try { data = (PlayerData)bf.Deserialize (file); }
			finally { file.Close (); }

			// Each stored value overwrites its PlayerPrefs key, so progress recorded after the
			// last save is lost. For example, a saved Puzzle3 of 0 resets a current Puzzle3 of 1
			// back to 0.
			PlayerPrefs.SetInt ("Puzzle1", data.Puzzle1);
			PlayerPrefs.SetInt ("Puzzle2", data.Puzzle2);
			PlayerPrefs.SetInt ("Puzzle3", data.Puzzle3);
			PlayerPrefs.SetInt ("Puzzle4", data.Puzzle4);
			PlayerPrefs.SetInt ("Puzzle5", data.Puzzle5);
			PlayerPrefs.SetInt ("Puzzle6", data.Puzzle6);
			PlayerPrefs.SetInt ("Puzzle7", data.Puzzle7);
			PlayerPrefs.SetInt ("Puzzle8", data.Puzzle8);
			PlayerPrefs.SetInt ("Puzzle9", data.Puzzle9);
			PlayerPrefs.SetInt ("Puzzle10", data.Puzzle10);
			PlayerPrefs.SetInt ("Puzzle11", data.Puzzle11);
			PlayerPrefs.SetInt ("Puzzle12", data.Puzzle12);
			PlayerPrefs.SetInt ("Puzzle13", data.Puzzle13);
			PlayerPrefs.SetInt ("Puzzle14", data.Puzzle14);
			PlayerPrefs.SetInt ("Puzzle15", data.Puzzle15);
			PlayerPrefs.SetInt ("Puzzle16", data.Puzzle16);
			PlayerPrefs.SetInt ("Puzzle17", data.Puzzle17);
			PlayerPrefs.SetInt ("Puzzle18", data.Puzzle18);
			PlayerPrefs.SetInt ("Puzzle19", data.Puzzle19);
			PlayerPrefs.SetInt ("Puzzle20", data.Puzzle20);
			PlayerPrefs.SetInt ("Puzzle21", data.Puzzle21);
			PlayerPrefs.SetInt ("Puzzle22", data.Puzzle22);
			PlayerPrefs.SetInt ("Puzzle23", data.Puzzle23);
			PlayerPrefs.SetInt ("Puzzle24", data.Puzzle24);
			PlayerPrefs.SetInt ("Puzzle25", data.Puzzle25);
			PlayerPrefs.SetInt ("Puzzle26", data.Puzzle26);
			PlayerPrefs.SetInt ("Puzzle27", data.Puzzle27);
			PlayerPrefs.SetInt ("Puzzle28", data.Puzzle28);
			PlayerPrefs.SetInt ("Puzzle29", data.Puzzle29);
			PlayerPrefs.SetInt ("Puzzle30", data.Puzzle30);
			PlayerPrefs.SetInt ("Puzzle31", data.Puzzle31);

			PlayerPrefs.SetInt ("Puzzle1_Hard", data.Puzzle1_Hard);
			PlayerPrefs.SetInt ("Puzzle2_Hard", data.Puzzle2_Hard);
			PlayerPrefs.SetInt ("Puzzle3_Hard", data.Puzzle3_Hard);
			PlayerPrefs.SetInt ("Puzzle4_Hard", data.Puzzle4_Hard);
			PlayerPrefs.SetInt ("Puzzle5_Hard", data.Puzzle5_Hard);
			PlayerPrefs.SetInt ("Puzzle6_Hard", data.Puzzle6_Hard);
			PlayerPrefs.SetInt ("Puzzle7_Hard", data.Puzzle7_Hard);
			PlayerPrefs.SetInt ("Puzzle8_Hard", data.Puzzle8_Hard);
			PlayerPrefs.SetInt ("Puzzle9_Hard", data.Puzzle9_Hard);
			PlayerPrefs.SetInt ("Puzzle10_Hard", data.Puzzle10_Hard);
			PlayerPrefs.SetInt ("Puzzle11_Hard", data.Puzzle11_Hard);
			PlayerPrefs.SetInt ("Puzzle12_Hard", data.Puzzle12_Hard);
			PlayerPrefs.SetInt ("Puzzle13_Hard", data.Puzzle13_Hard);
			PlayerPrefs.SetInt ("Puzzle14_Hard", data.Puzzle14_Hard);
			PlayerPrefs.SetInt ("Puzzle15_Hard", data.Puzzle15_Hard);
			PlayerPrefs.SetInt ("Puzzle16_Hard", data.Puzzle16_Hard);
			PlayerPrefs.SetInt ("Puzzle17_Hard", data.Puzzle17_Hard);
			PlayerPrefs.SetInt ("Puzzle18_Hard", data.Puzzle18_Hard);
			PlayerPrefs.SetInt ("Puzzle19_Hard", data.Puzzle19_Hard);
			PlayerPrefs.SetInt ("Puzzle20_Hard", data.Puzzle20_Hard);
			PlayerPrefs.SetInt ("Puzzle21_Hard", data.Puzzle21_Hard);
			PlayerPrefs.SetInt ("Puzzle22_Hard", data.Puzzle22_Hard);
			PlayerPrefs.SetInt ("Puzzle23_Hard", data.Puzzle23_Hard);
			PlayerPrefs.SetInt ("Puzzle24_Hard", data.Puzzle24_Hard);
			PlayerPrefs.SetInt ("Puzzle25_Hard", data.Puzzle25_Hard);
			PlayerPrefs.SetInt ("Puzzle26_Hard", data.Puzzle26_Hard);
			PlayerPrefs.SetInt ("Puzzle27_Hard", data.Puzzle27_Hard);
			PlayerPrefs.SetInt ("Puzzle28_Hard", data.Puzzle28_Hard);
			PlayerPrefs.SetInt ("Puzzle29_Hard", data.Puzzle29_Hard);
			PlayerPrefs.SetInt ("Puzzle30_Hard", data.Puzzle30_Hard);
			PlayerPrefs.SetInt ("Puzzle31_Hard", data.Puzzle31_Hard);


			PlayerPrefs.SetInt ("DifficultyLevel", data.DifficultyLevel);

			Debug.Log("SaveGame: Load ok!");

		} else {
			
			Debug.Log("SaveGame: Load failed! No data file.");
		}




    }

    // only the save data type may be read back from the save file
    sealed class PlayerDataBinder : SerializationBinder
    {
        /// <summary>
        /// Only the type name is compared and the assembly name is ignored. For this nested class
        /// the full name has the form "SaveGame_Script+PlayerData", which is the name the formatter
        /// records when saving. Any other name ends deserialization with a SerializationException.
        /// </summary>
        public override Type BindToType(string assemblyName, string typeName)
        {
            if (typeName == typeof(PlayerData).FullName)
                return typeof(PlayerData);
            throw new SerializationException("Unexpected type in save file: " + typeName);
        }
    }

    // <-- dato uzivateli -->
    [System.Serializable]
    class PlayerData
    {
		/// <summary>
		/// Fields are stored in the file by name, so renaming one or changing its type changes what
		/// existing save files map onto. Each field is also tied to the PlayerPrefs key with the
		/// same spelling in both copy methods.
		/// </summary>
		public int Puzzle1;
		public int Puzzle2;
		public int Puzzle3;
		public int Puzzle4;
		public int Puzzle5;
		public int Puzzle6;
		public int Puzzle7;
		public int Puzzle8;
		public int Puzzle9;
		public int Puzzle10;
		public int Puzzle11;
		public int Puzzle12;
		public int Puzzle13;
		public int Puzzle14;
		public int Puzzle15;
		public int Puzzle16;
		public int Puzzle17;
		public int Puzzle18;
		public int Puzzle19;
		public int Puzzle20;
		public int Puzzle21;
		public int Puzzle22;
		public int Puzzle23;
		public int Puzzle24;
		public int Puzzle25;
		public int Puzzle26;
		public int Puzzle27;
		public int Puzzle28;
		public int Puzzle29;
		public int Puzzle30;
		public int Puzzle31;


		public int Puzzle1_Hard;
		public int Puzzle2_Hard;
		public int Puzzle3_Hard;
		public int Puzzle4_Hard;
		public int Puzzle5_Hard;
		public int Puzzle6_Hard;
		public int Puzzle7_Hard;
		public int Puzzle8_Hard;
		public int Puzzle9_Hard;
		public int Puzzle10_Hard;
		public int Puzzle11_Hard;
		public int Puzzle12_Hard;
		public int Puzzle13_Hard;
		public int Puzzle14_Hard;
		public int Puzzle15_Hard;
		public int Puzzle16_Hard;
		public int Puzzle17_Hard;
		public int Puzzle18_Hard;
		public int Puzzle19_Hard;
		public int Puzzle20_Hard;
		public int Puzzle21_Hard;
		public int Puzzle22_Hard;
		public int Puzzle23_Hard;
		public int Puzzle24_Hard;
		public int Puzzle25_Hard;
		public int Puzzle26_Hard;
		public int Puzzle27_Hard;
		public int Puzzle28_Hard;
		public int Puzzle29_Hard;
		public int Puzzle30_Hard;
		public int Puzzle31_Hard;
        
		/// <summary>
		/// Kept as an int like the puzzle values and copied under the key "DifficultyLevel".
		/// Nothing here limits its range.
		/// </summary>
		public int DifficultyLevel;
};

    // save game when application quits
    void OnApplicationQuit()
    {
        
        // Runs when Unity is quitting, so the file ends up holding the PlayerPrefs values at that
        // moment and overwrites whatever an earlier save wrote.
        SaveGame_Save();
		Debug.Log("SaveGame: Application Quit.");
    }
    

}
