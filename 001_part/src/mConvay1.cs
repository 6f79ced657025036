/*
 * Runs a Game of Life puzzle on a wrapping grid, painted one pixel per cell into a texture on this
 * object's material. Update commits and decides one generation per step frame using a two-layer
 * world array: live cells in layer 0, pending births and deaths in layer 1. It then tests the win
 * rule and saves best scores in PlayerPrefs. Mouse clicks are raycast onto the board to toggle
 * cells or stamp patterns for points. DrawLevel loads one of 31 fixed patterns after FlushLevel
 * wipes both layers, and OneStepForLevel then paints them; button handlers switch modes through
 * CurrentGameMode, pause and MenuOpened.
 */
using UnityEngine;
using System;
using System.Collections;
using UnityEngine.UI;

/// <summary>
/// The object carrying this component needs a Renderer whose material has a _MainTex property,
/// because Start puts the board texture there. Every member below is shared state. The button
/// callbacks, the coroutines and Update all read and write the same grid, buffer, mode flags and
/// counters, and Unity runs all of them on the main thread.
/// </summary>
public class mConvay1 : MonoBehaviour {
  
/// <summary>
/// Grid size in cells, editable in the inspector. Start copies it into sx, sy and size and
/// allocates world, the texture and the colour buffers from it. The level patterns in DrawLevel use
/// first indices up to 74 and second indices up to 78, so loading a level needs width of at least
/// 75 and height of at least 79. The paused Medium guide line writes cells out to (40, 0) and (0,
/// 40), so it needs at least 41 both ways.
/// </summary>
public int width = 64;
public int height = 64;
/// <summary>
/// Only the R key in simulation mode reads this. It makes sx * sy * density random picks, for
/// example 64 × 64 × 0.5 = 2048 picks on a 64 by 64 board. Picks can land on the same cell, so
/// fewer distinct cells than that are set.
/// </summary>
private float density = 0.5f; 
/// <summary>
/// Copies of width and height made in Start. The stepping loops, the neighbour count and the noise
/// animation use these as bounds, while every buffer index is built from height, as x * height + y.
/// </summary>
int sx, sy;
/// <summary>
/// Index [x, y, 0] is 1 for a live cell and 0 for a dead one. Index [x, y, 1] holds the change the
/// next commit applies: 1 makes the cell live, -1 kills it, 0 leaves it as it is. Keeping changes
/// in their own layer lets a whole generation be decided from layer 0 before any cell is altered.
/// </summary>
int[,,] world; // the world in which the automaton will live is a globe
    
/// <summary>
/// width × height, the length of the colour buffer that each running step allocates.
/// </summary>
private int size;
/// <summary>
/// The board image, one pixel per cell, attached to the material in Start. Each repaint is
/// SetPixels followed by Apply. GetPixel, used by the step code, reads the CPU-side copy that
/// SetPixels has just written, even before Apply uploads it.
/// </summary>
private Texture2D texture;
/// <summary>
/// clearArray is filled once in Start with opaque black and afterwards only read. tempArray is the
/// working frame that Update, the click code, FlushLevel, OneStepForLevel and
/// ChangingLevelAnimation paint before uploading, and several of them replace it with a new array.
/// Cell (x, y) sits at index x * height + y. SetPixels reads its array row after row, so on a
/// square board world x picks the texture row and world y the column.
/// </summary>
private Color[] clearArray, tempArray;

/// <summary>
/// The level on display or in play, 1 to 31; the arrow handlers wrap it inside that range.
/// Simulation mode sets it to 0. None of DrawLevel's branches draws level 0, and the solve code
/// never sees it because simulation never reaches that code.
/// </summary>
private int LevelNumber = 1;
/// <summary>
/// 1 halts stepping; 0 lets Update advance a generation on each step frame. It starts at 1, and a
/// solve and leaving simulation both set it back to 1. Starting a level does not touch it, and
/// neither does leaving a puzzle through the in-game menu button.
/// </summary>
private int pause = 1;

/// <summary>
/// Screen state. 1 is level selection, 2 is a puzzle in play, 3 is a solved puzzle waiting for the
/// in-game menu button, and 4 is the free simulation. Update steps the grid and accepts cell clicks
/// only in modes 2 and 4, and reads the R and C keys only in 4. Only mode 1 lets a board click
/// start a level.
/// </summary>
private int CurrentGameMode = 1;
        
/// <summary>
/// Canvas_LevelSelection and Canvas_InGame are swapped when a level starts and when it is left.
/// Canvas_MainMenu is laid over them while MenuOpened is true.
/// </summary>
public Canvas Canvas_LevelSelection;
public Canvas Canvas_InGame;
public Canvas Canvas_MainMenu;

/// <summary>
/// Status line. During a puzzle Update writes the live-cell count, the unstable-cell count or the
/// solved message here, in red or magenta. Simulation mode writes its key hint here, and starting a
/// level empties it.
/// </summary>
public Text Text_CurrentPixels;

/// <summary>
/// Its sprite shows what a press would do: the play sprite while paused, the pause sprite while
/// running. A solve hides it along with the speed and tool buttons.
/// </summary>
public Button Button_Pause;
public Sprite Sprite_Button_Play;
public Sprite Sprite_Button_Pause;

/// <summary>
/// Speed setting 0, 1 or 2, starting at 1. Button_ChangeSpeed_Click cycles it, and Update turns it
/// into SkipFrames on every frame.
/// </summary>
private int gamespeed = 1;
public Button Button_Speed;
public Sprite Sprite_Speed_1;
public Sprite Sprite_Speed_2;
public Sprite Sprite_Speed_3;

/// <summary>
/// Placement tool, starting at 1. 0 toggles one cell for 1 point, 1 stamps a five-cell glider for 5
/// points, and 2 and 3 stamp two different nine-cell patterns for 9 points each. The four
/// Button_ClickMode methods set it, each to a value one below the number in its name. Nothing
/// resets it between levels.
/// </summary>
private int ClickMode = 1;
/// <summary>
/// The four tool buttons switch between On and Off sprites so that only the selected one is lit. A
/// solve hides all four until the in-game menu button shows them again.
/// </summary>
public Button Button_Dot;
public Button Button_Glider;
public Button Button_LWSS1;
public Button Button_LWSS2;
public Sprite Sprite_Button_Dot_Off;
public Sprite Sprite_Button_Dot_On;
public Sprite Sprite_Button_Glider_Off;
public Sprite Sprite_Button_Glider_On;
public Sprite Sprite_Button_LWSS1_Off;
public Sprite Sprite_Button_LWSS1_On;
public Sprite Sprite_Button_LWSS2_Off;
public Sprite Sprite_Button_LWSS2_On;

/// <summary>
/// Label holding the level tag and the personal best, or "Level blocked". DrawLevel rewrites it
/// every time it runs, and ChangingLevelAnimation hides it while the noise plays.
/// </summary>
public GameObject Text_PersonalBest;

/// <summary>
/// 1 for the black-and-white game started by Button_PlayBW_Click; 0 for the coloured game and for
/// simulation. It decides how born and surviving cells are painted, which win rule a solve uses,
/// and whether records go under keys ending in _Hard.
/// </summary>
private int HardcoreMode;
/// <summary>
/// Placement limit during puzzles: 1 allows every cell, 2 only cells with x + y below 40, 3 only
/// cells with x + y below 30. Start reads it from PlayerPrefs and the difficulty button saves it.
/// It has no effect in simulation mode.
/// </summary>
private int DifficultyLevel = 1;
/// <summary>
/// Shows Easy, Medium or Hard. Start sets it from the stored value and the difficulty button sets
/// it from the new one.
/// </summary>
public Text DifficultyText;

/// <summary>
/// When 1, a running step paints only the cells born that step and leaves survivors blank. Only the
/// picture changes; births, live-cell counts and both win rules work the same. It starts at 0, and
/// only Button_MainMenu_DifferenceOnlyMode_Click changes it.
/// </summary>
private int DifferenceOnlyMode = 0;
/// <summary>
/// Only the difference-only button writes this text, so the scene's text stands until the first
/// press.
/// </summary>
public Text DifferenceOnlyMode_Text;

/// <summary>
/// 0 or 1: whether the difficulty, music and difference-only buttons are shown. The three play
/// buttons reset it to 0 as they hide those buttons, so the next settings press opens them again.
/// </summary>
private int SettingsOpened = 0;
public Button Button_Difficulty;
public Button Button_Music;
public Button Button_DifferenceOnlyMode;
public Text MusicText;

/// <summary>
/// True while the main menu is up. In that state the level arrows only play their sound and round
/// effect, and a board click cannot start a level. The play and simulation buttons set it false.
/// Start, Button_Menu_LevelSelection_Click and the in-game menu button pressed from simulation set
/// it true.
/// </summary>
bool MenuOpened = true;

/// <summary>
/// Hint object. DrawLevel shows it only when the current level's stored record is exactly 5 points.
/// The arrow handlers hide it when they change level, and Start hides it once after the first
/// DrawLevel.
/// </summary>
public GameObject OneGliderSolution;
        
/// <summary>
/// The second AudioSource on the music player object, fetched in Start. The first source on that
/// object carries the music, whose volume the music button sets.
/// </summary>
private AudioSource EffectAudio;
/// <summary>
/// Effect clips: 1 for the play and simulation buttons, 2 for the settings-menu buttons, 3 for the
/// menu, pause and level-arrow buttons, 4 for the speed and tool buttons, 5 for a solve.
/// </summary>
public AudioClip AudioClip1;
public AudioClip AudioClip2;
public AudioClip AudioClip3;
public AudioClip AudioClip4;
public AudioClip AudioClip5;
   
/// <summary>
/// Portal effects. The round one plays from the level arrows through RoundAnimation, the win one
/// from a solve through WinAnimation.
/// </summary>
public GameObject GreenPortal_RoundAnimation;
public GameObject GreenPortal_WinAnimation;

/// <summary>
/// Frames counted since the last step frame. Update adds one each frame, compares it with
/// SkipFrames, and sets it back to 0 when it runs a step.
/// </summary>
private int CurrentFrame = 0;
/// <summary>
/// Frames Update lets pass between steps. It is rewritten from gamespeed at the top of every frame,
/// so a speed change takes effect on the next frame.
/// </summary>
private int SkipFrames = 0;
/// <summary>
/// LivingCells counts the live cells after a step; YellowCells counts the pixels drawn pure
/// yellow, which are the cells born on that step.
/// </summary>
private int LivingCells, YellowCells = 0;
/// <summary>
/// Cost of the current attempt: 1 per single-cell toggle, whether it adds or removes a cell, 5 per
/// glider stamp and 9 per nine-cell stamp. Starting a level resets it, and on a solve it is
/// compared with the stored record, where lower is better.
/// </summary>
private int PointsUsedForThatLevel = 0;
/// <summary>
/// Running steps since the level started. Both win rules require it to be above 0, so the first
/// running step of a level can never be the solving one.
/// </summary>
private int StepsForThatLevel = 0;
/// <summary>
/// Consecutive running steps in colour mode that had no births. A solve needs a birth-free step
/// while this is already 1, so two birth-free steps in a row; any birth puts it back to 0.
/// </summary>
private int StepsWithNoYellow = 0;

/// <summary>
/// True while the shown level may not be started. DrawLevel sets it from the previous level's
/// record, and ChangingLevelAnimation holds it true from the arrow press until the last running
/// animation has drawn its level.
/// </summary>
private bool LevelIsBlocked = false;
/// <summary>
/// Number of ChangingLevelAnimation runs still in progress, so that a run finishing early can tell
/// that a later press is still animating.
/// </summary>
private int LevelChangesRunning = 0;
        
/// <summary>
/// Built by Button_GenerateCode_Click from the live cells and only written to the log.
/// </summary>
private string LevelCode = "";

/// <summary>
/// True during RoundAnimation's 2-second show; calls that arrive then return at once.
/// </summary>
bool RoundAnimationInProgress = false;
/// <summary>
/// True for one second after a play or simulation button closes the main menu. While it holds,
/// board clicks neither start a level nor place cells.
/// </summary>
bool MainMenuClickPause = false;

/// <summary>
/// Sets the board up once. world and the texture must exist before DrawLevel, because FlushLevel
/// writes both. DrawLevel only sets cells in layer 0, and tempArray is then allocated again, so
/// OneStepForLevel paints the pattern onto a buffer of default Color (0, 0, 0, 0) rather than onto
/// FlushLevel's opaque black.
/// </summary>
void Start()
    {
     
    //disable HUD
    Button_Difficulty.gameObject.SetActive(false);
    Button_Music.gameObject.SetActive(false);
    Button_DifferenceOnlyMode.gameObject.SetActive(false);

    // PlayerPrefs.GetInt returns 0 when the key is missing. 0, or any value outside 1 to 3,
    // matches none of the branches below, so the difficulty text keeps whatever the scene gave it,
    // and the difficulty button leaves such a value unchanged.
    DifficultyLevel = PlayerPrefs.GetInt("DifficultyLevel");

    if (DifficultyLevel == 1)
        { 
        DifficultyText.text = "Difficulty level: Easy"; 
        }
        else 
            if (DifficultyLevel == 2) 
            { 
            DifficultyText.text = "Difficulty level: Medium"; 
            }
            else 
                if (DifficultyLevel == 3) 
                { 
                DifficultyText.text = "Difficulty level: Hard"; 
                }

    // Third dimension 2: the live layer and the pending-change layer. All entries start at 0, so
    // the first commit has nothing to apply.
    world = new int[width, height, 2];
    texture = new Texture2D(width, height);
    // Point filtering keeps every cell a hard-edged square when the small texture is stretched
    // over the board, instead of blending neighbouring cells.
    texture.filterMode = FilterMode.Point;
    // With the texture assigned here, every later SetPixels and Apply on it shows on the board
    // with no further material calls.
    GetComponent<Renderer>().material.SetTexture("_MainTex", texture);
    
    sx = width;
    sy = height;
    size = width * height;

    // LevelNumber is still 1 and HardcoreMode 0 at this point, so this loads level 1, and its
    // label shows the colour-mode record.
    DrawLevel();


    clearArray = new Color[width * height];
    // The buffer FlushLevel created inside DrawLevel is replaced here, which is why
    // OneStepForLevel runs afterwards to put the pattern into the new one.
    tempArray = new Color[width * height];
    
    
  // Fills clearArray with opaque black at the same x * height + y layout; on a square board the
  // loops cover every index once. Update uploads this buffer at the start of each running step.
  for (int i=0; i<height; i++)
    {
       for (int j=0; j<width; j++)
        {
        clearArray[i * height + j] = new Color(0, 0, 0, 1);
        }
    }

    // After FlushLevel every pending value is 0, so this creates and kills nothing. It only paints
    // level 1's live cells white and uploads the frame.
    OneStepForLevel();
    
    // Runs after DrawLevel, so the start screen hides the hint even if level 1's record is 5. The
    // hint shows once a later DrawLevel finds that record.
    OneGliderSolution.SetActive(false);

    // Both filters belong to the main menu look. The play and simulation buttons switch them off,
    // and the menu buttons switch them back on.
    Camera.main.GetComponent<CameraFilterPack_Distortion_Dissipation>().enabled = true;
    Camera.main.GetComponent<CameraFilterPack_FX_8bits>().enabled = true;
    Canvas_MainMenu.gameObject.SetActive(true);
    MenuOpened = true;

    // GetComponents returns the object's AudioSources and index 1 becomes the effect source, so
    // the object must carry at least two. The music button works on the first.
    AudioSource[] audios = GameObject.Find("GameObject_MusicPlayer").GetComponents<AudioSource>();
    EffectAudio = audios[1];
        
    // Screens narrower than 3:2 lose the plasma filter. 1920 × 1080 gives 1.78 and keeps it; 1024
    // × 768 gives 1.33 and turns it off.
    float AspectRatio = (float)Screen.width/Screen.height;
        if (AspectRatio < 1.5f)
        {
        Camera.main.GetComponent<CameraFilterPack_FX_Plasma>().enabled = false;
        }
   
    }


        
/// <summary>
/// Each frame derives the frame skip from the speed and reads the simulation keys. On step frames
/// it commits one generation, draws it, decides the next one, counts cells and tests the win rule.
/// Mouse presses are handled after that on every frame, outside the step gate, so cells can be
/// placed while paused or between steps.
/// </summary>
void Update() 
    {

    // Speed 0 maps to 4 skipped frames, 1 to 1, and 2 to 0. A step runs when CurrentFrame exceeds
    // SkipFrames, and the counter then restarts at 0. So speed 0 steps every 5th frame, speed 1
    // every 2nd frame and speed 2 every frame; at 60 frames a second that is 12, 30 and 60 steps.
    if (gamespeed == 0)
        {
        SkipFrames = 4;
        }
        else
            if (gamespeed == 1)
            {
            SkipFrames = 1;
            }
            else
                if (gamespeed == 2)
                {
                SkipFrames = 0;
                }

    CurrentFrame += 1;
    
    // These keys are read on every frame, independent of the step gate and of pause, and only in
    // simulation mode.
    if (CurrentGameMode==4)
    {
        if (Input.GetKeyDown ("r")) 
        {
                // Sets pending value 1 at random cells. This overwrites whatever change was
                // pending there, including a -1 on a live cell, which then stays live. The loop
                // runs while i is below sx * sy * density, for example 2048 times on a 64 by 64
                // board.
                for (int i= 0; i< sx*sy*density; i++)
                {
                world[(int)(UnityEngine.Random.value * sx), (int)(UnityEngine.Random.value * sy),1] = 1;
                }
        // Commits the random births at once rather than waiting for the next step, and paints all
        // live cells white even in colour mode. The next running step repaints them with the usual
        // colours.
        OneStepForLevel();
        }
        else
            if (Input.GetKeyDown("c")) 
            {
            // Wipes both layers and blacks out the texture. OneStepForLevel then has nothing to
            // commit and uploads the empty buffer again.
            FlushLevel();
            OneStepForLevel();
            }
    }
    
// Everything inside runs only on step frames, including the paused Medium or Hard guide line.
if (CurrentFrame>SkipFrames)
    {

    CurrentFrame = 0;

    // No generation runs in modes 1 and 3. In level selection the board stays as DrawLevel and
    // OneStepForLevel left it, and after a solve the last generation stays on screen.
    if ((CurrentGameMode==2)||(CurrentGameMode==4))
    {
    

     // A running step has two passes. The first commits last step's pending changes into layer 0
     // and paints the frame. The second reads only layer 0 and writes only layer 1, so every
     // cell's fate comes from the same generation, whatever order the loops visit cells in.
     if (pause == 0)
       {
        // Uploading black here matters to the surviving-cell branch below. GetPixel reads the CPU
        // copy this call has just set to black, so the red it returns is 0 and survivors come out
        // cyan (0, 1, 1) in colour mode.
        texture.SetPixels(clearArray);
        // A fresh array starts at the default Color (0, 0, 0, 0), and cells not painted below keep
        // it. Those are the cells that die this step, and also the survivors when
        // DifferenceOnlyMode is on.
        tempArray = new Color[size];

       for (int i = 0; i < sx; i++)
         {
          for (int j = 0; j < sy; j++)
            {
                if (world[i, j, 1] == 1) 
                    { 
                    world[i, j, 0] = 1; 
                      if (HardcoreMode == 1)
                      { 
                      tempArray[i * height + j] = new Color(1, 1, 1, 1); 
                      }
                   
                      if (HardcoreMode == 0) 
                      { 
                      // In colour mode a newborn cell is painted pure yellow (1,1,0). The
                      // YellowCells count further down detects births by looking for exactly this
                      // colour.
                      tempArray[i * height + j] = new Color(1, 1, 0, 1);
                      }  
                    }

                    else
                        if ((world[i, j, 1] == 0) && (world[i, j, 0]==1))
                        {
                        // Pending 0 on a live cell: it survives. Layer 0 already holds 1, so this
                        // write leaves it unchanged, and the cell is painted only when
                        // DifferenceOnlyMode is 0.
                        world[i, j, 0] = 1;
                        if (DifferenceOnlyMode == 0)
                            {
                                if (HardcoreMode == 1) 
                                { 
                                tempArray[i * height + j] = new Color(1, 1, 1, 1);
                                }
                          
                                if (HardcoreMode == 0) 
                                { 
                                // The red comes from the CPU copy that SetPixels(clearArray)
                                // blacked out at the start of this step, so this pixel is (0, 1,
                                // 1). Even a red of 1 could not make it count as yellow below,
                                // because its blue is 1.
                                tempArray[i * height + j] = new Color(texture.GetPixel(i % sx, j % sy).r, 1, 1, 1);
                                }  
                            }
                        }
                    // Pending -1: the cell dies. The branches above do not match -1, so it is not
                    // painted and keeps the fresh array's default colour.
                    if (world[i, j, 1] == -1) 
                        {
                        world[i, j, 0] = 0;
                        }
                    // Clearing every pending value here means the second pass only has to mark
                    // births and deaths; survivors are left at 0.
                    world[i, j, 1] = 0;
                }
            }

            // The frame is uploaded before the second pass, so the screen shows the generation
            // just committed while the next one is being decided.
            texture.SetPixels(tempArray, 0);
            texture.Apply(false);

         for (int i = 0; i < sx; i++)
            {
            for (int j = 0; j < sy; j++)
            {
                // n counts live neighbours in layer 0, which the first pass finished updating for
                // every cell before this loop began.
                int n = neighbors(i, j);
                    // Birth: a dead cell with exactly 3 live neighbours is marked 1. Take a
                    // horizontal line of three at (9, 5), (10, 5), (11, 5): cell (10, 6) touches
                    // all three, so n = 3 and it is marked.
                    if ((n == 3) && (world[i, j, 0] == 0)) 
                    {
                    world[i, j, 1] = 1;
                    }
                    // Death: a live cell with fewer than 2 or more than 3 neighbours is marked -1;
                    // with 2 or 3 it keeps the 0 from the first pass and survives. In the same
                    // line of three, the end cells (9, 5) and (11, 5) have n = 1 and die, while
                    // the middle has n = 2 and stays, so the line turns upright on the next
                    // commit.
                    if ((n < 2) || (n > 3)) 
                    {
                            if (world[i, j, 0] == 1) 
                            {
                            world[i, j, 1] = -1; 
                            }    
                    }
                    }
                }

                // Both counts start from zero on every step. LivingCells reads layer 0, the
                // generation just painted; YellowCells reads the frame back.
                LivingCells = 0;
                YellowCells = 0;
                for (int i = 0; i < sx; i++)
                    {
                    for (int j = 0; j < sy; j++)
                        {
                            if (world[i, j, 0] == 1) 
                            { 
                                LivingCells += 1; 
                            }
                        
                            // Reads back the pixels written by SetPixels above. Only pure yellow,
                            // meaning a cell born this step, is counted. In B/W mode every cell is
                            // white, so YellowCells stays 0 there.
                            if (texture.GetPixel(i, j).r == 1)
                                {
                                // GetPixel(i, j) addresses pixel x = i, y = j, while buffer index
                                // x * height + y is laid out row by row. On a square board this
                                // therefore reads the pixel of cell (j, i). The loop visits every
                                // pixel, so the total is the same.
                                if (texture.GetPixel(i, j).g == 1) 
                                    {
                                    if (texture.GetPixel(i, j).b == 0) 
                                        {
                                        YellowCells += 1; 
                                        }
                                    }
                                }
                        }  
                    }
            
            // B/W win rule: the level is solved on a step after the first that leaves fewer than
            // 10 live cells, so the earliest solve is the second running step. More than 10 shows
            // the count in red. Exactly 10 matches neither branch, so the text keeps its last
            // value and play goes on.
            if ((CurrentGameMode==2)&&(HardcoreMode == 1))
                {
                if (LivingCells>10)
                    {
                    Text_CurrentPixels.text = "Living cells: " + LivingCells + " < 10";
                    Text_CurrentPixels.color = Color.red;
                    }
                    else
                       if ((StepsForThatLevel>0)&&(LivingCells<10))
                        {
                        // The message shows the points this attempt used, the value the record
                        // check below compares with the stored best.
                        Text_CurrentPixels.text = "Level Solved! Points used: " + PointsUsedForThatLevel;
                        Text_CurrentPixels.color = Color.magenta;
                        Debug.Log("HARD: Level Solved");
                        // A solve stops the board. pause returns to 1, and mode 3 is outside both
                        // the stepping and the click branches, so nothing more runs until the
                        // in-game menu button, which also shows these hidden buttons again.
                        pause = 1;
                        Button_Pause.image.overrideSprite = Sprite_Button_Play;
                        CurrentGameMode = 3;
                        Button_Pause.gameObject.SetActive(false);
                        Button_Speed.gameObject.SetActive(false);
                        Button_Dot.gameObject.SetActive(false);
                        Button_Glider.gameObject.SetActive(false);
                        Button_LWSS1.gameObject.SetActive(false);
                        Button_LWSS2.gameObject.SetActive(false);

                        // The stored record is a minimum: it is replaced only when this attempt
                        // used strictly fewer points, so an equal score leaves it as it was. 10000
                        // is the value GetStat shows as "?" and that DrawLevel treats as unsolved
                        // when locking the next level. Any score under 10000 that replaces it
                        // therefore also unlocks the next level.
                        int lMin;
                   
                        // The key here has to match DrawLevel twice: the branch for this level
                        // reads it by its literal name, and the next level's lock check builds the
                        // same name from text. Renaming it in one place only separates the stored
                        // record from the label and from the unlock.
                        if (LevelNumber==1)
                            {
                            lMin = PlayerPrefs.GetInt("Puzzle1_Hard");
                            if (PointsUsedForThatLevel<lMin) { PlayerPrefs.SetInt("Puzzle1_Hard", PointsUsedForThatLevel); }
                            }

                        if (LevelNumber==2)
                            {
                            lMin = PlayerPrefs.GetInt("Puzzle2_Hard");
                            if (PointsUsedForThatLevel<lMin) { PlayerPrefs.SetInt("Puzzle2_Hard", PointsUsedForThatLevel); }
                            }

                        if (LevelNumber==3)
                            {
                            lMin = PlayerPrefs.GetInt("Puzzle3_Hard");
                            if (PointsUsedForThatLevel<lMin) { PlayerPrefs.SetInt("Puzzle3_Hard", PointsUsedForThatLevel); }
                            }

                        if (LevelNumber==4)
                            {
                            lMin = PlayerPrefs.GetInt("Puzzle4_Hard");
                            if (PointsUsedForThatLevel<lMin) { PlayerPrefs.SetInt("Puzzle4_Hard", PointsUsedForThatLevel); }
                            }

                        if (LevelNumber==5)
                            {
                            lMin = PlayerPrefs.GetInt("Puzzle5_Hard");
                            if (PointsUsedForThatLevel<lMin) { PlayerPrefs.SetInt("Puzzle5_Hard", PointsUsedForThatLevel); }
                            }

                        if (LevelNumber==6)
                            {
                            lMin = PlayerPrefs.GetInt("Puzzle6_Hard");
                            if (PointsUsedForThatLevel<lMin) { PlayerPrefs.SetInt("Puzzle6_Hard", PointsUsedForThatLevel); }
                            }

                        if (LevelNumber==7)
                            {
                            lMin = PlayerPrefs.GetInt("Puzzle7_Hard");
                            if (PointsUsedForThatLevel<lMin) { PlayerPrefs.SetInt("Puzzle7_Hard", PointsUsedForThatLevel); }
                            }

                        if (LevelNumber==8)
                            {
                            lMin = PlayerPrefs.GetInt("Puzzle8_Hard");
                            if (PointsUsedForThatLevel<lMin) { PlayerPrefs.SetInt("Puzzle8_Hard", PointsUsedForThatLevel); }
                            }

                        if (LevelNumber==9)
                            {
                            lMin = PlayerPrefs.GetInt("Puzzle9_Hard");
                            if (PointsUsedForThatLevel<lMin) { PlayerPrefs.SetInt("Puzzle9_Hard", PointsUsedForThatLevel); }
                            }

                        if (LevelNumber==10)
                            {
                            lMin = PlayerPrefs.GetInt("Puzzle10_Hard");
                            if (PointsUsedForThatLevel<lMin) { PlayerPrefs.SetInt("Puzzle10_Hard", PointsUsedForThatLevel); }
                            }

                        if (LevelNumber==11)
                            {
                            lMin = PlayerPrefs.GetInt("Puzzle11_Hard");
                            if (PointsUsedForThatLevel<lMin) { PlayerPrefs.SetInt("Puzzle11_Hard", PointsUsedForThatLevel); }
                            }
                                 
                        if (LevelNumber==12)
                            {
                            lMin = PlayerPrefs.GetInt("Puzzle12_Hard");
                            if (PointsUsedForThatLevel<lMin) { PlayerPrefs.SetInt("Puzzle12_Hard", PointsUsedForThatLevel); }
                            }

                        if (LevelNumber==13)
                            {
                            lMin = PlayerPrefs.GetInt("Puzzle13_Hard");
                            if (PointsUsedForThatLevel<lMin) { PlayerPrefs.SetInt("Puzzle13_Hard", PointsUsedForThatLevel); }
                            }

                        if (LevelNumber==14)
                            {
                            lMin = PlayerPrefs.GetInt("Puzzle14_Hard");
                            if (PointsUsedForThatLevel<lMin) { PlayerPrefs.SetInt("Puzzle14_Hard", PointsUsedForThatLevel); }
                            }

                        if (LevelNumber==15) 
                            { 
                            lMin = PlayerPrefs.GetInt("Puzzle15_Hard"); 
                                if (PointsUsedForThatLevel<lMin) 
                                    { 
                                    PlayerPrefs.SetInt("Puzzle15_Hard", PointsUsedForThatLevel);
                                        // In B/W, levels 15 and 31 also set a Steam achievement,
                                        // but only together with a new stored record and only when
                                        // SteamManager reports Steam initialised; StoreStats then
                                        // sends the change. Solving again without a new record
                                        // skips the call.
                                        if (SteamManager.Initialized) 
                                        {
                                        Steamworks.SteamUserStats.SetAchievement("BACH_BW1");
                                        Steamworks.SteamUserStats.StoreStats();
                                        }
                                    }
                            }

                        if (LevelNumber==16)
                            {
                            lMin = PlayerPrefs.GetInt("Puzzle16_Hard");
                            if (PointsUsedForThatLevel<lMin) { PlayerPrefs.SetInt("Puzzle16_Hard", PointsUsedForThatLevel); }
                            }

                        if (LevelNumber==17)
                            {
                            lMin = PlayerPrefs.GetInt("Puzzle17_Hard");
                            if (PointsUsedForThatLevel<lMin) { PlayerPrefs.SetInt("Puzzle17_Hard", PointsUsedForThatLevel); }
                            }

                        if (LevelNumber==18)
                            {
                            lMin = PlayerPrefs.GetInt("Puzzle18_Hard");
                            if (PointsUsedForThatLevel<lMin) { PlayerPrefs.SetInt("Puzzle18_Hard", PointsUsedForThatLevel); }
                            }

                        if (LevelNumber==19)
                            {
                            lMin = PlayerPrefs.GetInt("Puzzle19_Hard");
                            if (PointsUsedForThatLevel<lMin) { PlayerPrefs.SetInt("Puzzle19_Hard", PointsUsedForThatLevel); }
                            }

                        if (LevelNumber==20)
                            {
                            lMin = PlayerPrefs.GetInt("Puzzle20_Hard");
                            if (PointsUsedForThatLevel<lMin) { PlayerPrefs.SetInt("Puzzle20_Hard", PointsUsedForThatLevel); }
                            }

                        if (LevelNumber==21)
                            {
                            lMin = PlayerPrefs.GetInt("Puzzle21_Hard");
                            if (PointsUsedForThatLevel<lMin) { PlayerPrefs.SetInt("Puzzle21_Hard", PointsUsedForThatLevel); }
                            }

                        if (LevelNumber==22)
                            {
                            lMin = PlayerPrefs.GetInt("Puzzle22_Hard");
                            if (PointsUsedForThatLevel<lMin) { PlayerPrefs.SetInt("Puzzle22_Hard", PointsUsedForThatLevel); }
                            }

                        if (LevelNumber==23)
                            {
                            lMin = PlayerPrefs.GetInt("Puzzle23_Hard");
                            if (PointsUsedForThatLevel<lMin) { PlayerPrefs.SetInt("Puzzle23_Hard", PointsUsedForThatLevel); }
                            }

                        if (LevelNumber==24)
                            {
                            lMin = PlayerPrefs.GetInt("Puzzle24_Hard");
                            if (PointsUsedForThatLevel<lMin) { PlayerPrefs.SetInt("Puzzle24_Hard", PointsUsedForThatLevel); }
                            }

                        if (LevelNumber==25)
                            {
                            lMin = PlayerPrefs.GetInt("Puzzle25_Hard");
                            if (PointsUsedForThatLevel<lMin) { PlayerPrefs.SetInt("Puzzle25_Hard", PointsUsedForThatLevel); }
                            }

                        if (LevelNumber==26)
                            {
                            lMin = PlayerPrefs.GetInt("Puzzle26_Hard");
                            if (PointsUsedForThatLevel<lMin) { PlayerPrefs.SetInt("Puzzle26_Hard", PointsUsedForThatLevel); }
                            }

                        if (LevelNumber==27)
                            {
                            lMin = PlayerPrefs.GetInt("Puzzle27_Hard");
                            if (PointsUsedForThatLevel<lMin) { PlayerPrefs.SetInt("Puzzle27_Hard", PointsUsedForThatLevel); }
                            }

                        if (LevelNumber==28)
                            {
                            lMin = PlayerPrefs.GetInt("Puzzle28_Hard");
                            if (PointsUsedForThatLevel<lMin) { PlayerPrefs.SetInt("Puzzle28_Hard", PointsUsedForThatLevel); }
                            }

                        if (LevelNumber==29)
                            {
                            lMin = PlayerPrefs.GetInt("Puzzle29_Hard");
                            if (PointsUsedForThatLevel<lMin) { PlayerPrefs.SetInt("Puzzle29_Hard", PointsUsedForThatLevel); }
                            }

                        if (LevelNumber==30)
                            {
                            lMin = PlayerPrefs.GetInt("Puzzle30_Hard");
                            if (PointsUsedForThatLevel<lMin) { PlayerPrefs.SetInt("Puzzle30_Hard", PointsUsedForThatLevel); }
                            }

                        if (LevelNumber==31) 
                            { 
                            lMin = PlayerPrefs.GetInt("Puzzle31_Hard"); 
                                if (PointsUsedForThatLevel<lMin) 
                                    { 
                                    PlayerPrefs.SetInt("Puzzle31_Hard", PointsUsedForThatLevel);
                                        if (SteamManager.Initialized) 
                                        {
                                        Steamworks.SteamUserStats.SetAchievement("BACH_BW2");
                                        Steamworks.SteamUserStats.StoreStats();
                                        }
                                    }
                            }

                        // Plays the win sound and starts the 5-second portal effect on the same
                        // step as the solve; the record writes above happen first.
                        EffectAudio.PlayOneShot(AudioClip5, 0.3f);
                        StartCoroutine (WinAnimation());
                        }
                    }
                else
                    if ((CurrentGameMode==2)&&(HardcoreMode == 0))
                    {
                    if (YellowCells>0)
                        {
                        Text_CurrentPixels.text = "Unstable cells: " + YellowCells;
                        Text_CurrentPixels.color = Color.red;
                        StepsWithNoYellow = 0;
                        }
                        else
                            if ((StepsForThatLevel>0)&&(YellowCells==0))
                            {
                                // StepsWithNoYellow is 1 only if the step before was also
                                // birth-free, so this is the second in a row. Births 4, 0, 0 give
                                // the counter 0, then 1, then a solve. The earliest solve is the
                                // third running step, since the StepsForThatLevel test skips the
                                // first.
                                if (StepsWithNoYellow == 1)
                                {
                                Text_CurrentPixels.text = "Level Solved! Points used: " + PointsUsedForThatLevel;
                                Text_CurrentPixels.color = Color.magenta;
                                Debug.Log("MEDIUM: Level Solved");
                                pause = 1;
                                Button_Pause.image.overrideSprite = Sprite_Button_Play; 
                                CurrentGameMode = 3;
                                Button_Pause.gameObject.SetActive(false);
                                Button_Speed.gameObject.SetActive(false);
                                Button_Dot.gameObject.SetActive(false);
                                Button_Glider.gameObject.SetActive(false);
                                Button_LWSS1.gameObject.SetActive(false);
                                Button_LWSS2.gameObject.SetActive(false);

                                int lMin;

                                // Same minimum rule as the B/W chain, under keys without the _Hard
                                // suffix, which DrawLevel reads in colour mode.
                                if (LevelNumber==1)
                                    {
                                    lMin = PlayerPrefs.GetInt("Puzzle1");
                                    if (PointsUsedForThatLevel<lMin) { PlayerPrefs.SetInt("Puzzle1", PointsUsedForThatLevel); }
                                    }

                                if (LevelNumber==2)
                                    {
                                    lMin = PlayerPrefs.GetInt("Puzzle2");
                                    if (PointsUsedForThatLevel<lMin) { PlayerPrefs.SetInt("Puzzle2", PointsUsedForThatLevel); }
                                    }

                                if (LevelNumber==3)
                                    {
                                    lMin = PlayerPrefs.GetInt("Puzzle3");
                                    if (PointsUsedForThatLevel<lMin) { PlayerPrefs.SetInt("Puzzle3", PointsUsedForThatLevel); }
                                    }

                                if (LevelNumber==4)
                                    {
                                    lMin = PlayerPrefs.GetInt("Puzzle4");
                                    if (PointsUsedForThatLevel<lMin) { PlayerPrefs.SetInt("Puzzle4", PointsUsedForThatLevel); }
                                    }

                                if (LevelNumber==5)
                                    {
                                    lMin = PlayerPrefs.GetInt("Puzzle5");
                                    if (PointsUsedForThatLevel<lMin) { PlayerPrefs.SetInt("Puzzle5", PointsUsedForThatLevel); }
                                    }

                                if (LevelNumber==6)
                                    {
                                    lMin = PlayerPrefs.GetInt("Puzzle6");
                                    if (PointsUsedForThatLevel<lMin) { PlayerPrefs.SetInt("Puzzle6", PointsUsedForThatLevel); }
                                    }

                                if (LevelNumber==7)
                                    {
                                    lMin = PlayerPrefs.GetInt("Puzzle7");
                                    if (PointsUsedForThatLevel<lMin) { PlayerPrefs.SetInt("Puzzle7", PointsUsedForThatLevel); }
                                    }

                                if (LevelNumber==8)
                                    {
                                    lMin = PlayerPrefs.GetInt("Puzzle8");
                                    if (PointsUsedForThatLevel<lMin) { PlayerPrefs.SetInt("Puzzle8", PointsUsedForThatLevel); }
                                    }

                                if (LevelNumber==9)
                                    {
                                    lMin = PlayerPrefs.GetInt("Puzzle9");
                                    if (PointsUsedForThatLevel<lMin) { PlayerPrefs.SetInt("Puzzle9", PointsUsedForThatLevel); }
                                    }

                                if (LevelNumber==10) 
                                    { 
                                    lMin = PlayerPrefs.GetInt("Puzzle10"); 
                                        if (PointsUsedForThatLevel<lMin) 
                                            { 
                                            PlayerPrefs.SetInt("Puzzle10", PointsUsedForThatLevel);
                                                // Colour-mode achievements come from levels 10, 20
                                                // and 31 and follow the same condition as the B/W
                                                // ones: only alongside a new stored record, and only
                                                // with Steam initialised.
                                                if (SteamManager.Initialized) 
                                                {
                                                Steamworks.SteamUserStats.SetAchievement("BACH_C1");
                                                Steamworks.SteamUserStats.StoreStats();
                                                }
                                            }
                                    }

                                if (LevelNumber==11)
                                    {
                                    lMin = PlayerPrefs.GetInt("Puzzle11");
                                    if (PointsUsedForThatLevel<lMin) { PlayerPrefs.SetInt("Puzzle11", PointsUsedForThatLevel); }
                                    }
                                 
                                if (LevelNumber==12)
                                    {
                                    lMin = PlayerPrefs.GetInt("Puzzle12");
                                    if (PointsUsedForThatLevel<lMin) { PlayerPrefs.SetInt("Puzzle12", PointsUsedForThatLevel); }
                                    }

                                if (LevelNumber==13)
                                    {
                                    lMin = PlayerPrefs.GetInt("Puzzle13");
                                    if (PointsUsedForThatLevel<lMin) { PlayerPrefs.SetInt("Puzzle13", PointsUsedForThatLevel); }
                                    }

                                if (LevelNumber==14)
                                    {
                                    lMin = PlayerPrefs.GetInt("Puzzle14");
                                    if (PointsUsedForThatLevel<lMin) { PlayerPrefs.SetInt("Puzzle14", PointsUsedForThatLevel); }
                                    }

                                if (LevelNumber==15)
                                    {
                                    lMin = PlayerPrefs.GetInt("Puzzle15");
                                    if (PointsUsedForThatLevel<lMin) { PlayerPrefs.SetInt("Puzzle15", PointsUsedForThatLevel); }
                                    }

                                if (LevelNumber==16)
                                    {
                                    lMin = PlayerPrefs.GetInt("Puzzle16");
                                    if (PointsUsedForThatLevel<lMin) { PlayerPrefs.SetInt("Puzzle16", PointsUsedForThatLevel); }
                                    }

                                if (LevelNumber==17)
                                    {
                                    lMin = PlayerPrefs.GetInt("Puzzle17");
                                    if (PointsUsedForThatLevel<lMin) { PlayerPrefs.SetInt("Puzzle17", PointsUsedForThatLevel); }
                                    }

                                if (LevelNumber==18)
                                    {
                                    lMin = PlayerPrefs.GetInt("Puzzle18");
                                    if (PointsUsedForThatLevel<lMin) { PlayerPrefs.SetInt("Puzzle18", PointsUsedForThatLevel); }
                                    }

                                if (LevelNumber==19)
                                    {
                                    lMin = PlayerPrefs.GetInt("Puzzle19");
                                    if (PointsUsedForThatLevel<lMin) { PlayerPrefs.SetInt("Puzzle19", PointsUsedForThatLevel); }
                                    }

                                if (LevelNumber==20)
                                    {
                                    lMin = PlayerPrefs.GetInt("Puzzle20");
                                        if (PointsUsedForThatLevel<lMin) 
                                            { 
                                            PlayerPrefs.SetInt("Puzzle20", PointsUsedForThatLevel); 
                                                if (SteamManager.Initialized) 
                                                {
                                                Steamworks.SteamUserStats.SetAchievement("BACH_C2");
                                                Steamworks.SteamUserStats.StoreStats();
                                                }
                                            }
                                    }

                                if (LevelNumber==21)
                                    {
                                    lMin = PlayerPrefs.GetInt("Puzzle21");
                                    if (PointsUsedForThatLevel<lMin) { PlayerPrefs.SetInt("Puzzle21", PointsUsedForThatLevel); }
                                    }

                                if (LevelNumber==22)
                                    {
                                    lMin = PlayerPrefs.GetInt("Puzzle22");
                                    if (PointsUsedForThatLevel<lMin) { PlayerPrefs.SetInt("Puzzle22", PointsUsedForThatLevel); }
                                    }

                                if (LevelNumber==23)
                                    {
                                    lMin = PlayerPrefs.GetInt("Puzzle23");
                                    if (PointsUsedForThatLevel<lMin) { PlayerPrefs.SetInt("Puzzle23", PointsUsedForThatLevel); }
                                    }

                                if (LevelNumber==24)
                                    {
                                    lMin = PlayerPrefs.GetInt("Puzzle24");
                                    if (PointsUsedForThatLevel<lMin) { PlayerPrefs.SetInt("Puzzle24", PointsUsedForThatLevel); }
                                    }

                                if (LevelNumber==25)
                                    {
                                    lMin = PlayerPrefs.GetInt("Puzzle25");
                                    if (PointsUsedForThatLevel<lMin) { PlayerPrefs.SetInt("Puzzle25", PointsUsedForThatLevel); }
                                    }

                                if (LevelNumber==26)
                                    {
                                    lMin = PlayerPrefs.GetInt("Puzzle26");
                                    if (PointsUsedForThatLevel<lMin) { PlayerPrefs.SetInt("Puzzle26", PointsUsedForThatLevel); }
                                    }

                                if (LevelNumber==27)
                                    {
                                    lMin = PlayerPrefs.GetInt("Puzzle27");
                                    if (PointsUsedForThatLevel<lMin) { PlayerPrefs.SetInt("Puzzle27", PointsUsedForThatLevel); }
                                    }

                                if (LevelNumber==28)
                                    {
                                    lMin = PlayerPrefs.GetInt("Puzzle28");
                                    if (PointsUsedForThatLevel<lMin) { PlayerPrefs.SetInt("Puzzle28", PointsUsedForThatLevel); }
                                    }

                                if (LevelNumber==29)
                                    {
                                    lMin = PlayerPrefs.GetInt("Puzzle29");
                                    if (PointsUsedForThatLevel<lMin) { PlayerPrefs.SetInt("Puzzle29", PointsUsedForThatLevel); }
                                    }

                                if (LevelNumber==30)
                                    {
                                    lMin = PlayerPrefs.GetInt("Puzzle30");
                                    if (PointsUsedForThatLevel<lMin) { PlayerPrefs.SetInt("Puzzle30", PointsUsedForThatLevel); }
                                    }

                                if (LevelNumber==31) 
                                    { 
                                    lMin = PlayerPrefs.GetInt("Puzzle31"); 
                                        if (PointsUsedForThatLevel<lMin) 
                                            { 
                                            PlayerPrefs.SetInt("Puzzle31", PointsUsedForThatLevel);
                                                if (SteamManager.Initialized) 
                                                    {
                                                    Steamworks.SteamUserStats.SetAchievement("BACH_C3");
                                                    Steamworks.SteamUserStats.StoreStats();
                                                    }
                                            }
                                    }


                                EffectAudio.PlayOneShot(AudioClip5, 0.3f);
                                StartCoroutine (WinAnimation());
                                }

                                // Runs after the solve test, so a solve leaves the counter at 2.
                                // The mode is 3 by then, and no later step reaches here until a
                                // new level resets the counter.
                                StepsWithNoYellow += 1;
                            }
                     }
                // Counts every running step in modes 2 and 4, including the solving step.
                StepsForThatLevel += 1;
                }
            else
                if ((pause == 1)&(CurrentGameMode==2))
                    {
                    if (DifficultyLevel == 2)
                        {
                        // i runs from 0 to 40, painting the 41 cells (40, 0), (39, 1) … (0, 40).
                        // Clicks are taken only strictly below this line, so its own cells cannot
                        // be clicked.
                        for (int i = 0; i < 41; i++)
                            {
                            tempArray[((40 - i) * height + i)] = new Color(0, 1, 1, 1); 
                            }
                        }
                    if (DifficultyLevel == 3)
                        {
                        // Hard: the 31 cells from (30, 0) to (0, 30), matching the x + y < 30
                        // click limit.
                        for (int i = 0; i < 31; i++)
                            {
                            tempArray[((30 - i) * height + i)] = new Color(0, 1, 1, 1); 
                            }
                        }

                        // Uploads whether or not a line was painted, so on Easy this re-sends the
                        // unchanged buffer on each paused step frame.
                        texture.SetPixels(tempArray, 0);
                        texture.Apply(false);
                    }
                }  
            }  

        // The ray is built every frame. The test below acts only on the frame the left button goes
        // down, and only if the ray hits a collider within 1000 units.
        Ray ray = Camera.main.ScreenPointToRay (Input.mousePosition);
            RaycastHit hit;

            if (Input.GetMouseButtonDown(0)) 
            {
            // hit is valid only when Raycast returns true. Any collider in range counts, not only
            // the board, and the cell computed later comes from wherever that collider was hit.
            if (Physics.Raycast(ray, out hit, 1000))
                {
                    // A click on the board while on level select opens the highlighted level,
                    // unless that level is locked or the one-second menu guard is still running.
                    // PointsUsedForThatLevel, StepsForThatLevel and StepsWithNoYellow restart at 0.
                    if ((MenuOpened == false)&(CurrentGameMode == 1)&(LevelIsBlocked==false)&(MainMenuClickPause==false)) 
                    { 
                    // The level shown in selection is already drawn, so play begins on that board
                    // with no reload. pause keeps its value, so a level started after leaving
                    // another one mid-run begins running.
                    StartCoroutine (LevelSelectedAnimation());
                    // The selection canvas hides and the in-game canvas with its play controls
                    // shows. The tool last selected stays selected, since ClickMode is not reset.
                    Canvas_LevelSelection.gameObject.SetActive (false);
                    Canvas_InGame.gameObject.SetActive (true);
                    CurrentGameMode = 2;
                    PointsUsedForThatLevel = 0;
                    StepsForThatLevel = 0;
                    StepsWithNoYellow = 0;
                    Text_CurrentPixels.text = "";
                    }
                    else
                    if ((CurrentGameMode == 2)||(CurrentGameMode == 4))
                        {
                        // Clicks in the second after a menu button are ignored here as well as at
                        // the level-start test above.
                        if (MainMenuClickPause == false)
                            {
                                Vector3 point;
                                // The mapping below assumes the board spans x from -4.89 to 4.89
                                // and y from 4.9 down to -4.9 in world units, a 9.78 by 9.8
                                // rectangle centred on the origin. Moving or scaling the board
                                // object changes which cell a click lands on.
                                float MinX = 4.89f;
                                float SizeX = 9.78f;
                                float MinY = 4.9f;
                                float SizeY = 9.8f;

                                point = hit.point;
                                // The clicked cell, as the writes below work it out. A stamp is
                                // placed only where all of its cells lie on the board.
                                int CellX = (int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1;
                                // The y axis runs the other way: a hit near y = 4.9 gives CellY
                                // near 0. Worked example with width 64: point.x 0 gives (0 + 4.89)
                                // / 9.78 = 0.5, × 64 = 32, ceil 32, minus 1 gives CellX 31.
                                // point.x 0.1 gives 32.65, ceil 33, so CellX is 32.
                                int CellY = (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1;

                                // Medium accepts a click only when CellX + CellY < 40; the
                                // condition writes both out with the same formula. A Medium click
                                // on or past the line fails this test and then fails the Hard and
                                // Easy tests, so nothing is placed. Only the clicked cell is
                                // tested; the cells a stamp adds at offsets up to +2 are not.
                                if ((CurrentGameMode==2)&(DifficultyLevel==2)&((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1) < 40))
                                    { 
                                        // Each (int)Mathf.Ceil(...) - 1 expression in these
                                        // branches is the CellX or CellY formula again, so every
                                        // write targets CellX or CellY plus the constant after it.
                                        // The dot tool flips one cell, to live and white or to
                                        // dead and black, and costs 1 point either way.
                                        if (ClickMode == 0)
                                            { 
                                            // Placement changes only layer 0. A change already
                                            // pending in layer 1 still applies at the next commit.
                                            // A dead cell switched on while marked for birth stays
                                            // live but is painted as a birth, which in colour mode
                                            // also counts as unstable. Placed cells first count as
                                            // neighbours in the second pass of the next running
                                            // step.
                                            if (world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1, 0] == 0)
                                                {
                                                world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1, 0] = 1;
                                                tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1)] = new Color(1, 1, 1, 1); 
                                                }
                                                else
                                                    {
                                                    world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1, 0] = 0;
                                                    tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1)] = new Color(0, 0, 0, 1);
                                                    }
                                             PointsUsedForThatLevel += 1;
                                             }
                                    // Glider stamp at offsets (0, -1), (0, 0), (0, +1), (-1, +1)
                                    // and (-2, 0) from the clicked cell. The guard keeps all five
                                    // on the grid: x - 2 needs CellX > 1, y - 1 needs CellY > 0,
                                    // and y + 1 needs CellY < height - 1. Stamps set cells to 1
                                    // instead of toggling them, and charge the full price even
                                    // over cells that were already live.
                                    if ((ClickMode == 1)&&(CellX>1)&&(CellY>0)&&(CellY<height-1))
                                        {
                                        // Clicking cell (10, 10) sets (10, 10), (10, 11), (10, 9),
                                        // (9, 11) and (8, 10) and paints them white.
                                        world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1, 0] = 1;
                                        tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1)] = new Color(1, 1, 1, 1);
                                        world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +1, 0] = 1;
                                        tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +1)] = new Color(1, 1, 1, 1);
                                        world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 -1, 0] = 1;
                                        tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 -1)] = new Color(1, 1, 1, 1);
                                        world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 -1, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +1, 0] = 1;
                                        tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 -1) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +1)] = new Color(1, 1, 1, 1);
                                        world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 -2, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1, 0] = 1;
                                        tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 -2) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1)] = new Color(1, 1, 1, 1);
                                        PointsUsedForThatLevel += 5;  
                                        }
                                    // Nine cells at offsets (+1, -1), (-2, -1), (-2, +1), (-1,
                                    // +2), (0, +2), (+1, +2), (+2, +2), (+2, +1) and (+2, 0). x
                                    // spans -2 to +2 and y spans -1 to +2, which the guard
                                    // matches: CellX 2 to width - 3, CellY 1 to height - 3.
                                    if ((ClickMode == 2)&&(CellX>1)&&(CellX<width-2)&&(CellY>0)&&(CellY<height-2))
                                        {
                                        // Clicking cell (10, 10) sets (11, 9), (8, 9), (8, 11),
                                        // (9, 12), (10, 12), (11, 12), (12, 12), (12, 11) and (12,
                                        // 10).
                                        world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 +1, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 -1, 0] = 1;
                                        tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 +1) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 -1)] = new Color(1, 1, 1, 1);
                                        world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 -2, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 -1, 0] = 1;
                                        tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 -2) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 -1)] = new Color(1, 1, 1, 1);
                                        world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 -2, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +1, 0] = 1;
                                        tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 -2) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +1)] = new Color(1, 1, 1, 1);
                                        world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 -1, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +2, 0] = 1;
                                        tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 -1) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +2)] = new Color(1, 1, 1, 1);
                                        world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +2, 0] = 1;
                                        tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +2)] = new Color(1, 1, 1, 1);
                                        world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 +1, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +2, 0] = 1;
                                        tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 +1) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +2)] = new Color(1, 1, 1, 1);
                                        world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 +2, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +2, 0] = 1;
                                        tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 +2) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +2)] = new Color(1, 1, 1, 1);
                                        world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 +2, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +1, 0] = 1;
                                        tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 +2) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +1)] = new Color(1, 1, 1, 1);
                                        world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 +2, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1, 0] = 1;
                                        tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 +2) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1)] = new Color(1, 1, 1, 1);
                                        PointsUsedForThatLevel += 9;  
                                        }
                                    // The other nine-cell stamp, at offsets (+1, -2), (-1, -2),
                                    // (-2, -1), (-2, 0), (-2, +1), (-2, +2), (-1, +2), (0, +2) and
                                    // (+1, +1). x spans -2 to +1 and y spans -2 to +2, so the
                                    // guard allows CellX 2 to width - 2 and CellY 2 to height - 3.
                                    if ((ClickMode == 3)&&(CellX>1)&&(CellX<width-1)&&(CellY>1)&&(CellY<height-2))
                                        {
                                        // Clicking cell (10, 10) sets (11, 8), (9, 8), (8, 9), (8,
                                        // 10), (8, 11), (8, 12), (9, 12), (10, 12) and (11, 11).
                                        world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 +1, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 -2, 0] = 1;
                                        tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 +1) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 -2)] = new Color(1, 1, 1, 1);
                                        world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 -1, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 -2, 0] = 1;
                                        tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 -1) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 -2)] = new Color(1, 1, 1, 1);
                                        world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 -2, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 -1, 0] = 1;
                                        tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 -2) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 -1)] = new Color(1, 1, 1, 1);
                                        world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 -2, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1, 0] = 1;
                                        tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 -2) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1)] = new Color(1, 1, 1, 1);
                                        world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 -2, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +1, 0] = 1;
                                        tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 -2) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +1)] = new Color(1, 1, 1, 1);
                                        world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 -2, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +2, 0] = 1;
                                        tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 -2) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +2)] = new Color(1, 1, 1, 1);
                                        world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 -1, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +2, 0] = 1;
                                        tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 -1) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +2)] = new Color(1, 1, 1, 1);
                                        world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +2, 0] = 1;
                                        tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +2)] = new Color(1, 1, 1, 1);
                                        world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 +1, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +1, 0] = 1;
                                        tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 +1) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +1)] = new Color(1, 1, 1, 1);
                                        PointsUsedForThatLevel += 9;  
                                        }        
                                    }
                                else
                                    if ((CurrentGameMode==2)&(DifficultyLevel==3)&((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1) < 30))
                                        { 
                                            if (ClickMode == 0)
                                                { 
                                                if (world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1, 0] == 0)
                                                    {
                                                    world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1, 0] = 1;
                                                    tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1)] = new Color(1, 1, 1, 1); 
                                                    }
                                                    else
                                                        {
                                                        world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1, 0] = 0;
                                                        tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1)] = new Color(0, 0, 0, 1);
                                                        }
                                                 PointsUsedForThatLevel += 1;
                                                 } 
                                            if ((ClickMode == 1)&&(CellX>1)&&(CellY>0)&&(CellY<height-1))
                                                {
                                                world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1, 0] = 1;
                                                tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1)] = new Color(1, 1, 1, 1);
                                                world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +1, 0] = 1;
                                                tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +1)] = new Color(1, 1, 1, 1);
                                                world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 -1, 0] = 1;
                                                tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 -1)] = new Color(1, 1, 1, 1);
                                                world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 -1, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +1, 0] = 1;
                                                tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 -1) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +1)] = new Color(1, 1, 1, 1);
                                                world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 -2, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1, 0] = 1;
                                                tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 -2) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1)] = new Color(1, 1, 1, 1);
                                                PointsUsedForThatLevel += 5;  
                                                }
                                            if ((ClickMode == 2)&&(CellX>1)&&(CellX<width-2)&&(CellY>0)&&(CellY<height-2))
                                                {
                                                world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 +1, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 -1, 0] = 1;
                                                tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 +1) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 -1)] = new Color(1, 1, 1, 1);
                                                world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 -2, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 -1, 0] = 1;
                                                tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 -2) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 -1)] = new Color(1, 1, 1, 1);
                                                world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 -2, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +1, 0] = 1;
                                                tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 -2) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +1)] = new Color(1, 1, 1, 1);
                                                world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 -1, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +2, 0] = 1;
                                                tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 -1) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +2)] = new Color(1, 1, 1, 1);
                                                world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +2, 0] = 1;
                                                tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +2)] = new Color(1, 1, 1, 1);
                                                world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 +1, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +2, 0] = 1;
                                                tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 +1) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +2)] = new Color(1, 1, 1, 1);
                                                world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 +2, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +2, 0] = 1;
                                                tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 +2) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +2)] = new Color(1, 1, 1, 1);
                                                world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 +2, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +1, 0] = 1;
                                                tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 +2) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +1)] = new Color(1, 1, 1, 1);
                                                world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 +2, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1, 0] = 1;
                                                tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 +2) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1)] = new Color(1, 1, 1, 1);
                                                PointsUsedForThatLevel += 9;  
                                                }
                                            if ((ClickMode == 3)&&(CellX>1)&&(CellX<width-1)&&(CellY>1)&&(CellY<height-2))
                                                {
                                                world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 +1, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 -2, 0] = 1;
                                                tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 +1) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 -2)] = new Color(1, 1, 1, 1);
                                                world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 -1, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 -2, 0] = 1;
                                                tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 -1) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 -2)] = new Color(1, 1, 1, 1);
                                                world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 -2, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 -1, 0] = 1;
                                                tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 -2) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 -1)] = new Color(1, 1, 1, 1);
                                                world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 -2, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1, 0] = 1;
                                                tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 -2) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1)] = new Color(1, 1, 1, 1);
                                                world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 -2, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +1, 0] = 1;
                                                tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 -2) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +1)] = new Color(1, 1, 1, 1);
                                                world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 -2, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +2, 0] = 1;
                                                tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 -2) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +2)] = new Color(1, 1, 1, 1);
                                                world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 -1, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +2, 0] = 1;
                                                tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 -1) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +2)] = new Color(1, 1, 1, 1);
                                                world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +2, 0] = 1;
                                                tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +2)] = new Color(1, 1, 1, 1);
                                                world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 +1, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +1, 0] = 1;
                                                tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 +1) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +1)] = new Color(1, 1, 1, 1);
                                                PointsUsedForThatLevel += 9;  
                                                }        
                                        }
                                    else    
                                        if ((DifficultyLevel==1)||(CurrentGameMode==4))
                                            { 
                                                if (ClickMode == 0)
                                                    { 
                                                    if (world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1, 0] == 0)
                                                        {
                                                        world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1, 0] = 1;
                                                        tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1)] = new Color(1, 1, 1, 1); 
                                                        }
                                                        else
                                                            {
                                                            world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1, 0] = 0;
                                                            tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1)] = new Color(0, 0, 0, 1);
                                                            }
                                                    // Points also accumulate in simulation mode;
                                                    // Button_SimulationMode_Click resets them on entry.
                                                    PointsUsedForThatLevel += 1;
                                                    } 
                                            if ((ClickMode == 1)&&(CellX>1)&&(CellY>0)&&(CellY<height-1))
                                                {
                                                world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1, 0] = 1;
                                                tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1)] = new Color(1, 1, 1, 1);
                                                world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +1, 0] = 1;
                                                tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +1)] = new Color(1, 1, 1, 1);
                                                world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 -1, 0] = 1;
                                                tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 -1)] = new Color(1, 1, 1, 1);
                                                world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 -1, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +1, 0] = 1;
                                                tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 -1) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +1)] = new Color(1, 1, 1, 1);
                                                world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 -2, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1, 0] = 1;
                                                tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 -2) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1)] = new Color(1, 1, 1, 1);
                                                PointsUsedForThatLevel += 5;  
                                                }
                                            if ((ClickMode == 2)&&(CellX>1)&&(CellX<width-2)&&(CellY>0)&&(CellY<height-2))
                                                {
                                                world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 +1, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 -1, 0] = 1;
                                                tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 +1) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 -1)] = new Color(1, 1, 1, 1);
                                                world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 -2, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 -1, 0] = 1;
                                                tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 -2) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 -1)] = new Color(1, 1, 1, 1);
                                                world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 -2, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +1, 0] = 1;
                                                tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 -2) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +1)] = new Color(1, 1, 1, 1);
                                                world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 -1, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +2, 0] = 1;
                                                tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 -1) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +2)] = new Color(1, 1, 1, 1);
                                                world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +2, 0] = 1;
                                                tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +2)] = new Color(1, 1, 1, 1);
                                                world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 +1, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +2, 0] = 1;
                                                tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 +1) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +2)] = new Color(1, 1, 1, 1);
                                                world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 +2, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +2, 0] = 1;
                                                tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 +2) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +2)] = new Color(1, 1, 1, 1);
                                                world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 +2, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +1, 0] = 1;
                                                tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 +2) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +1)] = new Color(1, 1, 1, 1);
                                                world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 +2, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1, 0] = 1;
                                                tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 +2) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1)] = new Color(1, 1, 1, 1);
                                                PointsUsedForThatLevel += 9;  
                                                }
                                            if ((ClickMode == 3)&&(CellX>1)&&(CellX<width-1)&&(CellY>1)&&(CellY<height-2))
                                                {
                                                world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 +1, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 -2, 0] = 1;
                                                tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 +1) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 -2)] = new Color(1, 1, 1, 1);
                                                world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 -1, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 -2, 0] = 1;
                                                tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 -1) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 -2)] = new Color(1, 1, 1, 1);
                                                world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 -2, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 -1, 0] = 1;
                                                tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 -2) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 -1)] = new Color(1, 1, 1, 1);
                                                world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 -2, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1, 0] = 1;
                                                tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 -2) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1)] = new Color(1, 1, 1, 1);
                                                world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 -2, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +1, 0] = 1;
                                                tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 -2) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +1)] = new Color(1, 1, 1, 1);
                                                world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 -2, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +2, 0] = 1;
                                                tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 -2) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +2)] = new Color(1, 1, 1, 1);
                                                world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 -1, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +2, 0] = 1;
                                                tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 -1) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +2)] = new Color(1, 1, 1, 1);
                                                world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +2, 0] = 1;
                                                tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +2)] = new Color(1, 1, 1, 1);
                                                world[(int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 +1, (int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +1, 0] = 1;
                                                tempArray[((int)Mathf.Ceil((point.x + MinX) / SizeX * width) -1 +1) * height + ((int)Mathf.Ceil((-point.y + MinY) / SizeY * height) -1 +1)] = new Color(1, 1, 1, 1);
                                                PointsUsedForThatLevel += 9;  
                                                } 
                                            }
                                        

                                        // Uploads after any click in modes 2 and 4 that passes the
                                        // guard, even when a limit or a stamp guard let nothing be
                                        // placed.
                                        texture.SetPixels(tempArray, 0);
                                        texture.Apply(false);
                                    
                            }
                        }
                    }
                }
    }


    /// <summary>
    /// Sums the eight surrounding cells of layer 0 on a torus. Adding sx or sy before subtracting 1
    /// keeps the left side of % non-negative, since C#'s % takes the sign of that side. With sx 64,
    /// x = 0 looks left at (0 + 64 - 1) % 64 = 63, and x = 63 looks right at 64 % 64 = 0. The
    /// result is 0 to 8 as long as layer 0 holds only 0 and 1.
    /// </summary>
    int neighbors(int x, int y) 
    {
        return world[(x + 1) % sx, y, 0] + world[x, (y + 1) % sy, 0]
            + world[(x + sx - 1) % sx, y, 0] + world[x, (y + sy - 1) % sy, 0]
            + world[(x + 1) % sx, (y + 1) % sy, 0] + world[(x + sx - 1) % sx, (y + 1) % sy, 0]
            + world[(x + sx - 1) % sx, (y + sy - 1) % sy, 0] + world[(x + 1) % sx, (y + sy - 1) % sy, 0];
    }
   

public void Button_Menu_InGame_Click()
    {
 
    // From simulation, the main menu reopens over level selection with its filters, stepping is
    // paused and the mode returns to 1. The grid is not redrawn and LevelNumber stays 0, so the
    // simulation board remains until a play button loads a level.
    if (CurrentGameMode == 4)
        {
            CurrentGameMode = 1;
            Camera.main.GetComponent<CameraFilterPack_Distortion_Dissipation>().enabled = true;
            Camera.main.GetComponent<CameraFilterPack_FX_8bits>().enabled = true;
            Canvas_MainMenu.gameObject.SetActive(true);
            MenuOpened = true;
            Canvas_InGame.gameObject.SetActive (false);
            Canvas_LevelSelection.gameObject.SetActive (true);
            pause = 1;
            Button_Pause.image.overrideSprite = Sprite_Button_Play;
            }
        else
            {
            // After a level, solved or not, the board is redrawn, so level select shows the
            // puzzle's starting pattern again and not the cells placed or grown in play.
            if ((CurrentGameMode == 2)||(CurrentGameMode == 3))
                {
                DrawLevel();
                OneStepForLevel();
                }
            // A solve hid these buttons; they are shown again whether or not the level was solved.
            // pause is not touched here, so its value carries over into the next level started.
            Button_Pause.gameObject.SetActive(true);
            Button_Speed.gameObject.SetActive(true);
            Button_Dot.gameObject.SetActive(true);
            Button_Glider.gameObject.SetActive(true);
            Button_LWSS1.gameObject.SetActive(true);
            Button_LWSS2.gameObject.SetActive(true);
            CurrentGameMode = 1;
            Canvas_InGame.gameObject.SetActive (false);
            Canvas_LevelSelection.gameObject.SetActive (true);
            }

        EffectAudio.PlayOneShot(AudioClip3, 0.9f);
    }



/// <summary>
/// Opens the main menu over level selection and turns its filters on. CurrentGameMode stays 1, and
/// while MenuOpened is true a board click cannot start a level and the arrows only play effects.
/// </summary>
public void Button_Menu_LevelSelection_Click()
    {
    Camera.main.GetComponent<CameraFilterPack_Distortion_Dissipation>().enabled = true;
    Camera.main.GetComponent<CameraFilterPack_FX_8bits>().enabled = true;
    Canvas_MainMenu.gameObject.SetActive(true);
    MenuOpened = true;

    EffectAudio.PlayOneShot(AudioClip3, 0.9f);
    }

/// <summary>
/// Flips pause. The button shows what the next press will do: the play sprite while paused, the
/// pause sprite while running. In level selection or after a solve the flag still flips, but
/// nothing steps until the mode is 2 or 4.
/// </summary>
public void Button_Pause_Click() 
    {
    if (pause == 0)
        {
        pause = 1;
        Button_Pause.image.overrideSprite = Sprite_Button_Play;
        }
        else
        {
        pause = 0;
        Button_Pause.image.overrideSprite = Sprite_Button_Pause;
        }

    EffectAudio.PlayOneShot(AudioClip3, 0.6f);
    }

/// <summary>
/// Cycles 0 → 1 → 2 → 0. Each sprite names the setting just chosen: Speed_2 for 1, Speed_3 for 2
/// and Speed_1 for 0, so the starting value 1 corresponds to Speed_2.
/// </summary>
public void Button_ChangeSpeed_Click() 
    {
     if (gamespeed == 0)
        {
        Button_Speed.image.overrideSprite = Sprite_Speed_2;
        gamespeed = 1;
        }
        else
        if (gamespeed == 1)
        {
        Button_Speed.image.overrideSprite = Sprite_Speed_3;
        gamespeed = 2;
        }
        else
        if (gamespeed == 2)
        {
        Button_Speed.image.overrideSprite = Sprite_Speed_1;
        gamespeed = 0;
        }

    EffectAudio.PlayOneShot(AudioClip4, 0.2f);
    }

/// <summary>
/// Logs every live cell of layer 0 as one statement, in the same form and the same x-then-y order
/// as DrawLevel's level branches. Cells (3, 4) and (3, 5) log "world[3,4,0] = 1; world[3,5,0] = 1;
/// ". Pending changes are not included.
/// </summary>
public void Button_GenerateCode_Click() 
    {
    LevelCode = "";
    LivingCells = 0;

    for (int i = 0; i < sx; i++)
            {
        for (int j = 0; j < sy; j++)
            {
                    if (world[i, j, 0] == 1)
                        {
                        LevelCode = LevelCode + "world["+ i + "," + j + ",0] = 1; ";  
                        }
                    }
                }
    Debug.Log (LevelCode);
    }

/// <summary>
/// Selects the single-cell toggle, ClickMode 0, and lights only the Dot sprite. The three methods
/// below do the same for ClickMode 1, 2 and 3 and their own buttons.
/// </summary>
public void Button_ClickMode1() 
    {
    ClickMode = 0;
    Button_Dot.image.overrideSprite = Sprite_Button_Dot_On;
    Button_Glider.image.overrideSprite = Sprite_Button_Glider_Off; 
    Button_LWSS1.image.overrideSprite = Sprite_Button_LWSS1_Off; 
    Button_LWSS2.image.overrideSprite = Sprite_Button_LWSS2_Off; 
    EffectAudio.PlayOneShot(AudioClip4, 0.2f);
    }

public void Button_ClickMode2() 
    {
    ClickMode = 1;
    Button_Dot.image.overrideSprite = Sprite_Button_Dot_Off;
    Button_Glider.image.overrideSprite = Sprite_Button_Glider_On; 
    Button_LWSS1.image.overrideSprite = Sprite_Button_LWSS1_Off; 
    Button_LWSS2.image.overrideSprite = Sprite_Button_LWSS2_Off; 
    EffectAudio.PlayOneShot(AudioClip4, 0.2f);
    }

public void Button_ClickMode3() 
    {
    ClickMode = 2;
    Button_Dot.image.overrideSprite = Sprite_Button_Dot_Off;
    Button_Glider.image.overrideSprite = Sprite_Button_Glider_Off; 
    Button_LWSS1.image.overrideSprite = Sprite_Button_LWSS1_On; 
    Button_LWSS2.image.overrideSprite = Sprite_Button_LWSS2_Off; 
    EffectAudio.PlayOneShot(AudioClip4, 0.2f);
    }

public void Button_ClickMode4() 
    {
    ClickMode = 3;
    Button_Dot.image.overrideSprite = Sprite_Button_Dot_Off;
    Button_Glider.image.overrideSprite = Sprite_Button_Glider_Off; 
    Button_LWSS1.image.overrideSprite = Sprite_Button_LWSS1_Off; 
    Button_LWSS2.image.overrideSprite = Sprite_Button_LWSS2_On; 
    EffectAudio.PlayOneShot(AudioClip4, 0.2f);
    }

/// <summary>
/// Moves one level forward, wrapping 31 to 1. LevelNumber changes at once, but the pattern is drawn
/// only when ChangingLevelAnimation ends about 0.7 seconds later, and the level stays locked until
/// then. With the main menu open, only the sound and the round effect play.
/// </summary>
public void LevelRight()
    {
        if (MenuOpened == false)
            {
            OneGliderSolution.SetActive(false);
            StartCoroutine (ChangingLevelAnimation());
            LevelNumber += 1;

            // From 31 the increment gives 32, which is reset to 1 before the animation reads it.
            if (LevelNumber>31)
                {
                LevelNumber = 1;
                }
            }

    EffectAudio.PlayOneShot(AudioClip3, 0.9f);
    StartCoroutine (RoundAnimation());
    }

/// <summary>
/// Mirror of LevelRight: moves back one level and wraps 1 to 31.
/// </summary>
public void LevelLeft()
    {
        if (MenuOpened == false)
            {
            OneGliderSolution.SetActive(false);
            StartCoroutine (ChangingLevelAnimation());
            LevelNumber -= 1;

            if (LevelNumber<1)
                {
                LevelNumber = 31;
                }
            }

    EffectAudio.PlayOneShot(AudioClip3, 0.9f);
    StartCoroutine (RoundAnimation());
    }



/// <summary>
/// Starts the coloured game. Level 1 is loaded and drawn, the settings buttons close, the menu
/// filters switch off and the main menu hides, uncovering level selection. CurrentGameMode is not
/// set here, so the level itself starts with the board click handled in Update.
/// </summary>
public void Button_PlayColored_Click()
    {
    SettingsOpened = 0;

    Button_Difficulty.gameObject.SetActive(false);
    Button_Music.gameObject.SetActive(false);
    Button_DifferenceOnlyMode.gameObject.SetActive(false);

    // Set before DrawLevel so that the label and the lock read the colour-mode record keys.
    HardcoreMode = 0;
    LevelNumber = 1;
    DrawLevel();
    OneStepForLevel();

    Camera.main.GetComponent<CameraFilterPack_Distortion_Dissipation>().enabled = false;
    Camera.main.GetComponent<CameraFilterPack_FX_8bits>().enabled = false;
    Canvas_MainMenu.gameObject.SetActive(false);
    MenuOpened = false;

    // Clicks in the next second are ignored, so a quick follow-up click does not start level 1
    // straight away.
    StartCoroutine (RunMainMenuClickPause());

    EffectAudio.PlayOneShot(AudioClip1, 0.9f);
     
    }

/// <summary>
/// The same sequence with HardcoreMode 1: white drawing, the live-cell win rule and record keys
/// ending in _Hard.
/// </summary>
public void Button_PlayBW_Click()
    {
    SettingsOpened = 0;

    Button_Difficulty.gameObject.SetActive(false);
    Button_Music.gameObject.SetActive(false);
    Button_DifferenceOnlyMode.gameObject.SetActive(false);

    HardcoreMode = 1;
    LevelNumber = 1;
    DrawLevel();
    OneStepForLevel();

    Camera.main.GetComponent<CameraFilterPack_Distortion_Dissipation>().enabled = false;
    Camera.main.GetComponent<CameraFilterPack_FX_8bits>().enabled = false;
    Canvas_MainMenu.gameObject.SetActive(false);
    MenuOpened = false;

    StartCoroutine (RunMainMenuClickPause());

    EffectAudio.PlayOneShot(AudioClip1, 0.9f);
    }

/// <summary>
/// Opens an empty board that runs freely, without win checks or records. With LevelNumber 0,
/// DrawLevel flushes again and draws no pattern. It leaves l at 0, so the hint hides, and clears
/// LevelIsBlocked because the lock test needs a level above 1.
/// </summary>
public void Button_SimulationMode_Click()
    {
    SettingsOpened = 0;

    Button_Difficulty.gameObject.SetActive(false);
    Button_Music.gameObject.SetActive(false);
    Button_DifferenceOnlyMode.gameObject.SetActive(false);

    HardcoreMode = 0;
    FlushLevel();
    LevelNumber = 0;
    DrawLevel();
    OneStepForLevel();

    Camera.main.GetComponent<CameraFilterPack_Distortion_Dissipation>().enabled = false;
    Camera.main.GetComponent<CameraFilterPack_FX_8bits>().enabled = false;
    Canvas_MainMenu.gameObject.SetActive(false);
    MenuOpened = false;

    StartCoroutine (LevelSelectedAnimation());
    Canvas_LevelSelection.gameObject.SetActive (false);
    Canvas_InGame.gameObject.SetActive (true);
    // Mode 4 makes Update step the grid, place cells anywhere regardless of difficulty, and read
    // the R and C keys. StepsWithNoYellow is not reset here because mode 4 never reads it.
    CurrentGameMode = 4;
    PointsUsedForThatLevel = 0;
    StepsForThatLevel = 0;
    Text_CurrentPixels.text = "";
    StartCoroutine (RunMainMenuClickPause());

    Text_CurrentPixels.text = "R - Random | C - Clean";

    EffectAudio.PlayOneShot(AudioClip1, 0.9f);
     
    // Sets this achievement on every entry while Steam is initialised.
    if (SteamManager.Initialized) 
        {
        Steamworks.SteamUserStats.SetAchievement("BACH_SIM");
        Steamworks.SteamUserStats.StoreStats();
        }
    }

/// <summary>
/// Cycles 1 → 2 → 3 → 1 and saves the result; a stored value outside 1 to 3 matches no branch and
/// is saved back as it is. Puzzle clicks and the paused guide line use the new value straight away.
/// </summary>
public void Button_MainMenu_Difficulty_Click()
    {
    if (DifficultyLevel == 1) 
        { 
        DifficultyLevel = 2; 
        DifficultyText.text = "Difficulty level: Medium"; 
        }
        else
            if (DifficultyLevel == 2) 
            { 
            DifficultyLevel = 3; 
            DifficultyText.text = "Difficulty level: Hard"; 
            }
            else
                if (DifficultyLevel == 3) 
                { 
                DifficultyLevel = 1; 
                DifficultyText.text = "Difficulty level: Easy"; 
                }

        // Saved at once, so Start picks the value up on the next launch.
        PlayerPrefs.SetInt("DifficultyLevel", DifficultyLevel);
        EffectAudio.PlayOneShot(AudioClip2, 0.5f);
    }

/// <summary>
/// Chooses by the stored flag, not by the current volume: 0 or a missing key turns music on at
/// volume 0.8, anything else turns it off at 0. GetComponent picks the object's first AudioSource,
/// the music; effects play on the second.
/// </summary>
public void Button_MainMenu_Music_Click()
    { 
    int lMusic = PlayerPrefs.GetInt("Music_Available");
    
    if (lMusic == 0)
        {
        GameObject.Find("GameObject_MusicPlayer").GetComponent<AudioSource>().volume = 0.8F;
        lMusic = 1;
        MusicText.text = "Music: On";
        }
        else
        {
        GameObject.Find("GameObject_MusicPlayer").GetComponent<AudioSource>().volume = 0.0F;
        lMusic = 0;
        MusicText.text = "Music: Off";
        }

    PlayerPrefs.SetInt("Music_Available", lMusic);
    EffectAudio.PlayOneShot(AudioClip2, 0.5f);
    }

/// <summary>
/// Flips the flag and saves it. The next running step draws with the new setting.
/// </summary>
public void Button_MainMenu_DifferenceOnlyMode_Click()
    {
    if (DifferenceOnlyMode == 0)
        { 
        DifferenceOnlyMode = 1; 
        DifferenceOnlyMode_Text.text = "\"Difference only\" mode: On"; 
        }
        else 
            if (DifferenceOnlyMode == 1) 
            { 
            DifferenceOnlyMode = 0; 
            DifferenceOnlyMode_Text.text = "\"Difference only\" mode: Off"; 
            }

    PlayerPrefs.SetInt("DifferenceOnlyMode", DifferenceOnlyMode);
    EffectAudio.PlayOneShot(AudioClip2, 0.5f);
    }

/// <summary>
/// Shows or hides the three settings buttons together; the play buttons hide them again and reset
/// the flag.
/// </summary>
public void Button_MainMenu_Settings_Click()
    {
    if (SettingsOpened == 0)
        {
        SettingsOpened = 1;
        Button_Difficulty.gameObject.SetActive(true);
        Button_Music.gameObject.SetActive(true);
        Button_DifferenceOnlyMode.gameObject.SetActive(true);
        }
        else
            if (SettingsOpened == 1)
            {
            SettingsOpened = 0;
            Button_Difficulty.gameObject.SetActive(false);
            Button_Music.gameObject.SetActive(false);
            Button_DifferenceOnlyMode.gameObject.SetActive(false);
            }

    EffectAudio.PlayOneShot(AudioClip2, 0.5f);
    }

public void Button_MainMenu_Credits_Click()
    {
     
    // Application.LoadLevel switches to the scene named Credits_Scene; the effect sound is
    // requested after the load call.
    Application.LoadLevel("Credits_Scene");

    EffectAudio.PlayOneShot(AudioClip2, 0.5f);
    }

public void Button_Wiki_Click()
    {
    // Opens the page in the Steam overlay. Without Steam initialised the button does nothing.
    if (SteamManager.Initialized) 
    {
    Steamworks.SteamFriends.ActivateGameOverlayToWebPage("https://wikipedia.org/wiki/Conway%27s_Game_of_Life");
    }
    }


public void Button_MainMenu_Exit_Click()
    {
    // Application.Quit has no effect inside the Unity editor.
    Application.Quit();
    }
//LEVEL-GENERATION
void DrawLevel()
    {
    // Loads level LevelNumber. FlushLevel clears both layers and the texture, then one branch sets
    // the pattern's cells in layer 0 only, so nothing shows until OneStepForLevel paints them, and
    // every caller follows with that call. Each branch also reads this mode's record into l for
    // the label, the hint and the lock check that follow.
    Debug.Log("Level number:" + LevelNumber);

    FlushLevel();
    // l stays 0 when no branch matches, as with LevelNumber 0 in simulation, and then it neither
    // shows the hint nor feeds the lock.
    int l = 0;
    
    // All 31 branches share one shape: cell writes, this mode's record into l, and a label made of
    // L plus the level number in five binary digits, then the record through GetStat. Level 1 is
    // L00001, level 6 is L00110 and level 31 is L11111.
    if (LevelNumber == 1)
        {
        world[41,71,0] = 1;world[41,72,0] = 1;world[42,70,0] = 1;world[42,72,0] = 1;world[43,71,0] = 1;world[50,56,0] = 1;world[50,57,0] = 1;world[50,63,0] = 1;world[50,64,0] = 1;world[51,57,0] = 1;world[51,58,0] = 1;world[51,62,0] = 1;world[51,63,0] = 1;world[52,54,0] = 1;world[52,57,0] = 1;world[52,59,0] = 1;world[52,61,0] = 1;world[52,63,0] = 1;world[52,66,0] = 1;world[53,54,0] = 1;world[53,55,0] = 1;world[53,56,0] = 1;world[53,58,0] = 1;world[53,59,0] = 1;world[53,61,0] = 1;world[53,62,0] = 1;world[53,64,0] = 1;world[53,65,0] = 1;world[53,66,0] = 1;world[54,55,0] = 1;world[54,57,0] = 1;world[54,59,0] = 1;world[54,61,0] = 1;world[54,63,0] = 1;world[54,65,0] = 1;world[55,56,0] = 1;world[55,57,0] = 1;world[55,58,0] = 1;world[55,62,0] = 1;world[55,63,0] = 1;world[55,64,0] = 1;world[57,56,0] = 1;world[57,57,0] = 1;world[57,58,0] = 1;world[57,62,0] = 1;world[57,63,0] = 1;world[57,64,0] = 1;world[58,55,0] = 1;world[58,57,0] = 1;world[58,59,0] = 1;world[58,61,0] = 1;world[58,63,0] = 1;world[58,65,0] = 1;world[59,54,0] = 1;world[59,55,0] = 1;world[59,56,0] = 1;world[59,58,0] = 1;world[59,59,0] = 1;world[59,61,0] = 1;world[59,62,0] = 1;world[59,64,0] = 1;world[59,65,0] = 1;world[59,66,0] = 1;world[60,54,0] = 1;world[60,57,0] = 1;world[60,59,0] = 1;world[60,61,0] = 1;world[60,63,0] = 1;world[60,66,0] = 1;world[61,57,0] = 1;world[61,58,0] = 1;world[61,62,0] = 1;world[61,63,0] = 1;world[62,56,0] = 1;world[62,57,0] = 1;world[62,63,0] = 1;world[62,64,0] = 1;world[66,47,0] = 1;world[66,70,0] = 1;world[67,46,0] = 1;world[67,48,0] = 1;world[67,69,0] = 1;world[67,71,0] = 1;world[68,46,0] = 1;world[68,47,0] = 1;world[68,70,0] = 1;world[68,71,0] = 1;

        // B/W mode reads the key ending in _Hard and colour mode the plain one. These are the keys
        // the solve code in Update writes for level 1.
        if (HardcoreMode==1) { l = PlayerPrefs.GetInt("Puzzle1_Hard"); }
          else { l = PlayerPrefs.GetInt("Puzzle1"); }
            
        Text_PersonalBest.GetComponent <Text>().text = "L00001 // Personal best: "+ GetStat(l);

        }
        else
    	if (LevelNumber == 2)
        {
        world[22,70,0] = 1;world[22,71,0] = 1;world[23,71,0] = 1;world[24,68,0] = 1;world[25,68,0] = 1;world[25,69,0] = 1;world[37,60,0] = 1;world[37,61,0] = 1;world[38,61,0] = 1;world[38,71,0] = 1;world[38,72,0] = 1;world[39,41,0] = 1;world[39,42,0] = 1;world[39,58,0] = 1;world[39,71,0] = 1;world[40,41,0] = 1;world[40,42,0] = 1;world[40,58,0] = 1;world[40,59,0] = 1;world[40,74,0] = 1;world[41,39,0] = 1;world[41,40,0] = 1;world[41,73,0] = 1;world[41,74,0] = 1;world[42,39,0] = 1;world[42,40,0] = 1;world[45,65,0] = 1;world[45,66,0] = 1;world[46,66,0] = 1;world[47,63,0] = 1;world[48,63,0] = 1;world[48,64,0] = 1;world[49,68,0] = 1;world[49,69,0] = 1;world[50,68,0] = 1;world[51,53,0] = 1;world[51,54,0] = 1;world[51,71,0] = 1;world[52,53,0] = 1;world[52,70,0] = 1;world[52,71,0] = 1;world[53,56,0] = 1;world[54,41,0] = 1;world[54,42,0] = 1;world[54,55,0] = 1;world[54,56,0] = 1;world[55,41,0] = 1;world[55,42,0] = 1;world[56,39,0] = 1;world[56,40,0] = 1;world[56,68,0] = 1;world[56,69,0] = 1;world[57,39,0] = 1;world[57,40,0] = 1;world[57,69,0] = 1;world[58,59,0] = 1;world[58,60,0] = 1;world[58,66,0] = 1;world[59,59,0] = 1;world[59,66,0] = 1;world[59,67,0] = 1;world[60,62,0] = 1;world[61,51,0] = 1;world[61,52,0] = 1;world[61,61,0] = 1;world[61,62,0] = 1;world[62,51,0] = 1;world[63,54,0] = 1;world[64,53,0] = 1;world[64,54,0] = 1;world[65,67,0] = 1;world[65,68,0] = 1;world[66,29,0] = 1;world[66,30,0] = 1;world[66,68,0] = 1;world[66,74,0] = 1;world[66,75,0] = 1;world[67,29,0] = 1;world[67,65,0] = 1;world[67,75,0] = 1;world[68,32,0] = 1;world[68,57,0] = 1;world[68,58,0] = 1;world[68,65,0] = 1;world[68,66,0] = 1;world[68,72,0] = 1;world[69,31,0] = 1;world[69,32,0] = 1;world[69,58,0] = 1;world[69,72,0] = 1;world[69,73,0] = 1;world[70,55,0] = 1;world[71,55,0] = 1;world[71,56,0] = 1;

        if (HardcoreMode==1) { l = PlayerPrefs.GetInt("Puzzle2_Hard"); }
          else { l = PlayerPrefs.GetInt("Puzzle2"); }

        Text_PersonalBest.GetComponent <Text>().text = "L00010 // Personal best: "+ GetStat(l);
        }
	    else
	    if (LevelNumber == 3)
    	{
        world[37,59,0] = 1;world[37,60,0] = 1;world[38,59,0] = 1;world[38,60,0] = 1;world[40,71,0] = 1;world[40,72,0] = 1;world[41,71,0] = 1;world[41,72,0] = 1;world[46,60,0] = 1;world[46,61,0] = 1;world[47,59,0] = 1;world[47,62,0] = 1;world[48,60,0] = 1;world[48,61,0] = 1;world[50,52,0] = 1;world[50,53,0] = 1;world[50,67,0] = 1;world[50,68,0] = 1;world[51,51,0] = 1;world[51,54,0] = 1;world[51,67,0] = 1;world[51,68,0] = 1;world[52,52,0] = 1;world[52,53,0] = 1;world[52,65,0] = 1;world[52,66,0] = 1;world[53,65,0] = 1;world[53,66,0] = 1;world[54,57,0] = 1;world[55,56,0] = 1;world[55,58,0] = 1;world[56,56,0] = 1;world[56,58,0] = 1;world[57,57,0] = 1;world[58,50,0] = 1;world[59,49,0] = 1;world[59,51,0] = 1;world[59,68,0] = 1;world[59,74,0] = 1;world[59,75,0] = 1;world[60,49,0] = 1;world[60,51,0] = 1;world[60,67,0] = 1;world[60,69,0] = 1;world[60,74,0] = 1;world[60,75,0] = 1;world[61,50,0] = 1;world[61,67,0] = 1;world[61,69,0] = 1;world[61,76,0] = 1;world[61,77,0] = 1;world[62,68,0] = 1;world[62,76,0] = 1;world[62,77,0] = 1;world[65,42,0] = 1;world[65,43,0] = 1;world[65,55,0] = 1;world[65,56,0] = 1;world[66,41,0] = 1;world[66,44,0] = 1;world[66,55,0] = 1;world[66,56,0] = 1;world[67,42,0] = 1;world[67,43,0] = 1;world[69,64,0] = 1;world[69,65,0] = 1;world[70,64,0] = 1;world[70,65,0] = 1;world[70,71,0] = 1;world[70,72,0] = 1;world[71,47,0] = 1;world[71,48,0] = 1;world[71,62,0] = 1;world[71,63,0] = 1;world[71,70,0] = 1;world[71,73,0] = 1;world[72,47,0] = 1;world[72,48,0] = 1;world[72,62,0] = 1;world[72,63,0] = 1;world[72,71,0] = 1;world[72,72,0] = 1;world[73,49,0] = 1;world[73,50,0] = 1;world[74,49,0] = 1;world[74,50,0] = 1;
        
        if (HardcoreMode==1) { l = PlayerPrefs.GetInt("Puzzle3_Hard"); }
          else { l = PlayerPrefs.GetInt("Puzzle3"); }

        Text_PersonalBest.GetComponent <Text>().text = "L00011 // Personal best: "+ GetStat(l);
        }
	    else
        if (LevelNumber == 4)
        {
        world[9,62,0] = 1;world[10,62,0] = 1;world[11,61,0] = 1;world[11,63,0] = 1;world[12,62,0] = 1;world[13,62,0] = 1;world[14,62,0] = 1;world[15,62,0] = 1;world[16,61,0] = 1;world[16,63,0] = 1;world[17,62,0] = 1;world[18,62,0] = 1;world[53,54,0] = 1;world[53,59,0] = 1;world[54,52,0] = 1;world[54,53,0] = 1;world[54,55,0] = 1;world[54,56,0] = 1;world[54,57,0] = 1;world[54,58,0] = 1;world[54,60,0] = 1;world[54,61,0] = 1;world[55,54,0] = 1;world[55,59,0] = 1;world[60,17,0] = 1;world[60,22,0] = 1;world[61,15,0] = 1;world[61,16,0] = 1;world[61,18,0] = 1;world[61,19,0] = 1;world[61,20,0] = 1;world[61,21,0] = 1;world[61,23,0] = 1;world[61,24,0] = 1;world[62,17,0] = 1;world[62,22,0] = 1;
        
        if (HardcoreMode==1) { l = PlayerPrefs.GetInt("Puzzle4_Hard"); }
          else { l = PlayerPrefs.GetInt("Puzzle4"); }

        Text_PersonalBest.GetComponent <Text>().text = "L00100 // Personal best: "+ GetStat(l);
        }
	    else
		if (LevelNumber == 5)
		{
        world[25,56,0] = 1;world[26,55,0] = 1;world[26,57,0] = 1;world[27,54,0] = 1;world[27,56,0] = 1;world[27,58,0] = 1;world[27,72,0] = 1;world[27,73,0] = 1;world[28,55,0] = 1;world[28,57,0] = 1;world[28,72,0] = 1;world[28,73,0] = 1;world[29,56,0] = 1;world[43,50,0] = 1;world[43,51,0] = 1;world[43,65,0] = 1;world[44,50,0] = 1;world[44,51,0] = 1;world[44,64,0] = 1;world[44,66,0] = 1;world[45,63,0] = 1;world[45,65,0] = 1;world[45,67,0] = 1;world[46,64,0] = 1;world[46,66,0] = 1;world[47,61,0] = 1;world[47,65,0] = 1;world[47,69,0] = 1;world[48,60,0] = 1;world[48,62,0] = 1;world[48,68,0] = 1;world[48,70,0] = 1;world[49,59,0] = 1;world[49,61,0] = 1;world[49,63,0] = 1;world[49,67,0] = 1;world[49,69,0] = 1;world[49,71,0] = 1;world[50,60,0] = 1;world[50,62,0] = 1;world[50,68,0] = 1;world[50,70,0] = 1;world[51,61,0] = 1;world[51,65,0] = 1;world[51,69,0] = 1;world[52,64,0] = 1;world[52,66,0] = 1;world[53,63,0] = 1;world[53,65,0] = 1;world[53,67,0] = 1;world[54,64,0] = 1;world[54,66,0] = 1;world[55,65,0] = 1;world[56,50,0] = 1;world[57,49,0] = 1;world[57,51,0] = 1;world[58,48,0] = 1;world[58,50,0] = 1;world[58,52,0] = 1;world[59,49,0] = 1;world[59,51,0] = 1;world[59,74,0] = 1;world[59,75,0] = 1;world[60,46,0] = 1;world[60,50,0] = 1;world[60,54,0] = 1;world[60,74,0] = 1;world[60,75,0] = 1;world[61,45,0] = 1;world[61,47,0] = 1;world[61,53,0] = 1;world[61,55,0] = 1;world[62,31,0] = 1;world[62,44,0] = 1;world[62,46,0] = 1;world[62,48,0] = 1;world[62,52,0] = 1;world[62,54,0] = 1;world[62,56,0] = 1;world[63,30,0] = 1;world[63,32,0] = 1;world[63,45,0] = 1;world[63,47,0] = 1;world[63,53,0] = 1;world[63,55,0] = 1;world[64,29,0] = 1;world[64,31,0] = 1;world[64,33,0] = 1;world[64,46,0] = 1;world[64,50,0] = 1;world[64,54,0] = 1;world[65,30,0] = 1;world[65,32,0] = 1;world[65,49,0] = 1;world[65,51,0] = 1;world[66,31,0] = 1;world[66,48,0] = 1;world[66,50,0] = 1;world[66,52,0] = 1;world[66,67,0] = 1;world[67,49,0] = 1;world[67,51,0] = 1;world[67,66,0] = 1;world[67,68,0] = 1;world[68,50,0] = 1;world[68,65,0] = 1;world[68,67,0] = 1;world[68,69,0] = 1;world[69,66,0] = 1;world[69,68,0] = 1;world[70,67,0] = 1;world[72,36,0] = 1;world[72,37,0] = 1;world[73,36,0] = 1;world[73,37,0] = 1;

        if (HardcoreMode==1) { l = PlayerPrefs.GetInt("Puzzle5_Hard"); }
          else { l = PlayerPrefs.GetInt("Puzzle5"); }

        Text_PersonalBest.GetComponent <Text>().text = "L00101 // Personal best: "+ GetStat(l);
        }
	    else
	    if (LevelNumber == 6)
	    {
        world[30,50,0] = 1;world[30,51,0] = 1;world[30,59,0] = 1;world[30,60,0] = 1;world[30,61,0] = 1;world[30,69,0] = 1;world[30,70,0] = 1;world[31,50,0] = 1;world[31,51,0] = 1;world[31,69,0] = 1;world[31,70,0] = 1;world[32,60,0] = 1;world[58,55,0] = 1;world[59,46,0] = 1;world[59,47,0] = 1;world[59,63,0] = 1;world[59,64,0] = 1;world[60,46,0] = 1;world[60,47,0] = 1;world[60,54,0] = 1;world[60,55,0] = 1;world[60,56,0] = 1;world[60,63,0] = 1;world[60,64,0] = 1;
        
        if (HardcoreMode==1) { l = PlayerPrefs.GetInt("Puzzle6_Hard"); }
          else { l = PlayerPrefs.GetInt("Puzzle6"); }

        Text_PersonalBest.GetComponent <Text>().text = "L00110 // Personal best: "+ GetStat(l);
        }
	    else
	    if (LevelNumber == 7)
	    {
        world[47,63,0] = 1;world[47,64,0] = 1;world[48,62,0] = 1;world[48,65,0] = 1;world[49,63,0] = 1;world[49,65,0] = 1;world[50,64,0] = 1;world[51,55,0] = 1;world[51,56,0] = 1;world[51,57,0] = 1;world[52,54,0] = 1;world[53,54,0] = 1;world[53,58,0] = 1;world[54,54,0] = 1;world[54,57,0] = 1;world[54,59,0] = 1;world[55,56,0] = 1;world[55,58,0] = 1;world[55,61,0] = 1;world[56,57,0] = 1;world[56,61,0] = 1;world[57,61,0] = 1;world[58,51,0] = 1;world[58,58,0] = 1;world[58,59,0] = 1;world[58,60,0] = 1;world[59,50,0] = 1;world[59,52,0] = 1;world[60,50,0] = 1;world[60,53,0] = 1;world[61,51,0] = 1;world[61,52,0] = 1;
        
        if (HardcoreMode==1) { l = PlayerPrefs.GetInt("Puzzle7_Hard"); }
          else { l = PlayerPrefs.GetInt("Puzzle7"); }

        Text_PersonalBest.GetComponent <Text>().text = "L00111 // Personal best: "+ GetStat(l);
        }
	    else
	    if (LevelNumber == 8)
	    {
        // Ten live cells at the start. A B/W solve needs fewer than 10 live cells on a step after
        // the first.
        world[34,62,0] = 1;world[36,61,0] = 1;world[36,62,0] = 1;world[38,58,0] = 1;world[38,59,0] = 1;world[38,60,0] = 1;world[40,57,0] = 1;world[40,58,0] = 1;world[40,59,0] = 1;world[41,58,0] = 1;
        
        if (HardcoreMode==1) { l = PlayerPrefs.GetInt("Puzzle8_Hard"); }
          else { l = PlayerPrefs.GetInt("Puzzle8"); }

        Text_PersonalBest.GetComponent <Text>().text = "L01000 // Personal best: "+ GetStat(l);
        }
	    else
	    if (LevelNumber == 9)
	    {
        world[21,65,0] = 1;world[21,66,0] = 1;world[22,53,0] = 1;world[22,65,0] = 1;world[22,66,0] = 1;world[23,53,0] = 1;world[23,67,0] = 1;world[23,68,0] = 1;world[24,53,0] = 1;world[24,67,0] = 1;world[24,68,0] = 1;world[30,39,0] = 1;world[30,40,0] = 1;world[31,39,0] = 1;world[31,40,0] = 1;world[32,41,0] = 1;world[32,42,0] = 1;world[33,41,0] = 1;world[33,42,0] = 1;world[35,69,0] = 1;world[35,70,0] = 1;world[35,71,0] = 1;world[36,68,0] = 1;world[36,69,0] = 1;world[36,70,0] = 1;world[43,55,0] = 1;world[43,56,0] = 1;world[44,54,0] = 1;world[44,56,0] = 1;world[44,57,0] = 1;world[45,55,0] = 1;world[45,56,0] = 1;world[46,74,0] = 1;world[46,75,0] = 1;world[47,74,0] = 1;world[47,75,0] = 1;world[48,72,0] = 1;world[48,73,0] = 1;world[49,72,0] = 1;world[49,73,0] = 1;world[54,34,0] = 1;world[54,35,0] = 1;world[55,33,0] = 1;world[55,34,0] = 1;world[55,36,0] = 1;world[56,34,0] = 1;world[56,35,0] = 1;world[59,54,0] = 1;world[59,55,0] = 1;world[59,56,0] = 1;world[66,66,0] = 1;world[66,67,0] = 1;world[67,29,0] = 1;world[67,43,0] = 1;world[67,44,0] = 1;world[67,65,0] = 1;world[67,67,0] = 1;world[67,68,0] = 1;world[68,14,0] = 1;world[68,15,0] = 1;world[68,28,0] = 1;world[68,29,0] = 1;world[68,43,0] = 1;world[68,44,0] = 1;world[68,66,0] = 1;world[68,67,0] = 1;world[69,13,0] = 1;world[69,14,0] = 1;world[69,16,0] = 1;world[69,28,0] = 1;world[69,29,0] = 1;world[69,45,0] = 1;world[69,46,0] = 1;world[70,14,0] = 1;world[70,15,0] = 1;world[70,28,0] = 1;world[70,45,0] = 1;world[70,46,0] = 1;
        
        if (HardcoreMode==1) { l = PlayerPrefs.GetInt("Puzzle9_Hard"); }
          else { l = PlayerPrefs.GetInt("Puzzle9"); }

        Text_PersonalBest.GetComponent <Text>().text = "L01001 // Personal best: "+ GetStat(l);
        }
	    else
	    if (LevelNumber == 10)
	    {
        world[5,78,0] = 1;world[6,77,0] = 1;world[6,78,0] = 1;world[7,77,0] = 1;world[7,78,0] = 1;world[8,77,0] = 1;world[33,53,0] = 1;world[34,53,0] = 1;world[35,53,0] = 1;world[36,53,0] = 1;world[37,53,0] = 1;world[38,53,0] = 1;world[39,53,0] = 1;world[40,53,0] = 1;world[42,53,0] = 1;world[43,53,0] = 1;world[44,53,0] = 1;world[45,53,0] = 1;world[46,53,0] = 1;world[55,36,0] = 1;world[56,35,0] = 1;world[56,36,0] = 1;world[57,35,0] = 1;world[57,36,0] = 1;world[58,35,0] = 1;world[61,75,0] = 1;world[62,75,0] = 1;world[63,75,0] = 1;world[70,67,0] = 1;world[70,68,0] = 1;world[70,69,0] = 1;
        
        if (HardcoreMode==1) { l = PlayerPrefs.GetInt("Puzzle10_Hard"); }
          else { l = PlayerPrefs.GetInt("Puzzle10"); }

        Text_PersonalBest.GetComponent <Text>().text = "L01010 // Personal best: "+ GetStat(l);
        }
	    else
	    if (LevelNumber == 11)
	    {
        world[8,57,0] = 1;world[8,71,0] = 1;world[9,57,0] = 1;world[9,64,0] = 1;world[9,65,0] = 1;world[9,66,0] = 1;world[9,71,0] = 1;world[10,57,0] = 1;world[10,71,0] = 1;world[27,72,0] = 1;world[27,73,0] = 1;world[27,74,0] = 1;world[28,73,0] = 1;world[28,74,0] = 1;world[28,75,0] = 1;world[32,54,0] = 1;world[32,55,0] = 1;world[32,56,0] = 1;world[32,57,0] = 1;world[33,52,0] = 1;world[33,53,0] = 1;world[33,54,0] = 1;world[33,55,0] = 1;world[33,56,0] = 1;world[33,57,0] = 1;world[33,58,0] = 1;world[33,59,0] = 1;world[34,50,0] = 1;world[34,51,0] = 1;world[34,52,0] = 1;world[34,53,0] = 1;world[34,54,0] = 1;world[34,55,0] = 1;world[34,56,0] = 1;world[34,57,0] = 1;world[34,58,0] = 1;world[34,59,0] = 1;world[34,60,0] = 1;world[34,61,0] = 1;world[35,50,0] = 1;world[35,51,0] = 1;world[35,52,0] = 1;world[35,60,0] = 1;world[35,61,0] = 1;world[36,49,0] = 1;world[36,50,0] = 1;world[36,51,0] = 1;world[36,52,0] = 1;world[36,53,0] = 1;world[36,54,0] = 1;world[36,55,0] = 1;world[36,56,0] = 1;world[36,57,0] = 1;world[36,58,0] = 1;world[36,59,0] = 1;world[36,60,0] = 1;world[36,61,0] = 1;world[36,62,0] = 1;world[37,49,0] = 1;world[37,50,0] = 1;world[37,51,0] = 1;world[37,52,0] = 1;world[37,60,0] = 1;world[37,61,0] = 1;world[37,62,0] = 1;world[38,48,0] = 1;world[38,49,0] = 1;world[38,51,0] = 1;world[38,53,0] = 1;world[38,59,0] = 1;world[38,61,0] = 1;world[38,62,0] = 1;world[38,63,0] = 1;world[39,48,0] = 1;world[39,49,0] = 1;world[39,51,0] = 1;world[39,61,0] = 1;world[39,63,0] = 1;world[40,48,0] = 1;world[40,49,0] = 1;world[40,51,0] = 1;world[40,55,0] = 1;world[40,57,0] = 1;world[40,61,0] = 1;world[40,63,0] = 1;world[40,64,0] = 1;world[41,45,0] = 1;world[41,46,0] = 1;world[41,47,0] = 1;world[41,48,0] = 1;world[41,49,0] = 1;world[41,51,0] = 1;world[41,56,0] = 1;world[41,61,0] = 1;world[41,63,0] = 1;world[41,64,0] = 1;world[42,44,0] = 1;world[42,48,0] = 1;world[42,49,0] = 1;world[42,51,0] = 1;world[42,55,0] = 1;world[42,57,0] = 1;world[42,61,0] = 1;world[42,63,0] = 1;world[42,64,0] = 1;world[43,43,0] = 1;world[43,48,0] = 1;world[43,49,0] = 1;world[43,51,0] = 1;world[43,61,0] = 1;world[43,63,0] = 1;world[44,43,0] = 1;world[44,48,0] = 1;world[44,49,0] = 1;world[44,51,0] = 1;world[44,53,0] = 1;world[44,59,0] = 1;world[44,61,0] = 1;world[44,62,0] = 1;world[44,63,0] = 1;world[45,43,0] = 1;world[45,49,0] = 1;world[45,50,0] = 1;world[45,51,0] = 1;world[45,52,0] = 1;world[45,60,0] = 1;world[45,61,0] = 1;world[45,62,0] = 1;world[46,38,0] = 1;world[46,43,0] = 1;world[46,49,0] = 1;world[46,50,0] = 1;world[46,51,0] = 1;world[46,52,0] = 1;world[46,53,0] = 1;world[46,54,0] = 1;world[46,55,0] = 1;world[46,56,0] = 1;world[46,57,0] = 1;world[46,58,0] = 1;world[46,59,0] = 1;world[46,60,0] = 1;world[46,61,0] = 1;world[46,62,0] = 1;world[47,40,0] = 1;world[47,43,0] = 1;world[47,50,0] = 1;world[47,51,0] = 1;world[47,52,0] = 1;world[47,60,0] = 1;world[47,61,0] = 1;world[48,44,0] = 1;world[48,50,0] = 1;world[48,51,0] = 1;world[48,52,0] = 1;world[48,53,0] = 1;world[48,54,0] = 1;world[48,55,0] = 1;world[48,56,0] = 1;world[48,57,0] = 1;world[48,58,0] = 1;world[48,59,0] = 1;world[48,60,0] = 1;world[48,61,0] = 1;world[49,44,0] = 1;world[49,52,0] = 1;world[49,53,0] = 1;world[49,54,0] = 1;world[49,55,0] = 1;world[49,56,0] = 1;world[49,57,0] = 1;world[49,58,0] = 1;world[49,59,0] = 1;world[50,43,0] = 1;world[50,47,0] = 1;world[50,54,0] = 1;world[50,55,0] = 1;world[50,56,0] = 1;world[50,57,0] = 1;world[51,43,0] = 1;world[52,41,0] = 1;world[52,45,0] = 1;world[52,75,0] = 1;world[53,75,0] = 1;world[54,39,0] = 1;world[54,43,0] = 1;world[54,47,0] = 1;world[54,75,0] = 1;world[56,42,0] = 1;world[56,49,0] = 1;world[58,41,0] = 1;world[67,71,0] = 1;world[67,72,0] = 1;world[68,71,0] = 1;world[68,72,0] = 1;world[69,73,0] = 1;world[69,74,0] = 1;world[70,73,0] = 1;world[70,74,0] = 1;world[71,44,0] = 1;world[71,45,0] = 1;world[71,46,0] = 1;world[72,45,0] = 1;world[72,46,0] = 1;world[72,47,0] = 1;
        
        if (HardcoreMode==1) { l = PlayerPrefs.GetInt("Puzzle11_Hard"); }
          else { l = PlayerPrefs.GetInt("Puzzle11"); }

        Text_PersonalBest.GetComponent <Text>().text = "L01011 // Personal best: "+ GetStat(l);
        }
	    else
	    if (LevelNumber == 12)
	    {
        world[34,65,0] = 1;world[34,66,0] = 1;world[35,65,0] = 1;world[35,66,0] = 1;world[44,53,0] = 1;world[44,54,0] = 1;world[45,53,0] = 1;world[45,55,0] = 1;world[46,53,0] = 1;world[46,54,0] = 1;world[46,55,0] = 1;world[47,56,0] = 1;world[48,52,0] = 1;world[48,53,0] = 1;world[48,54,0] = 1;world[48,55,0] = 1;world[48,57,0] = 1;world[49,51,0] = 1;world[49,56,0] = 1;world[49,58,0] = 1;world[49,59,0] = 1;world[50,47,0] = 1;world[50,48,0] = 1;world[50,49,0] = 1;world[50,51,0] = 1;world[50,53,0] = 1;world[50,54,0] = 1;world[50,56,0] = 1;world[50,58,0] = 1;world[50,60,0] = 1;world[51,47,0] = 1;world[51,49,0] = 1;world[51,51,0] = 1;world[51,53,0] = 1;world[51,54,0] = 1;world[51,56,0] = 1;world[51,58,0] = 1;world[51,59,0] = 1;world[51,60,0] = 1;world[52,48,0] = 1;world[52,49,0] = 1;world[52,51,0] = 1;world[52,56,0] = 1;world[53,50,0] = 1;world[53,52,0] = 1;world[53,53,0] = 1;world[53,54,0] = 1;world[53,55,0] = 1;world[54,51,0] = 1;world[55,52,0] = 1;world[55,53,0] = 1;world[55,54,0] = 1;world[56,52,0] = 1;world[56,54,0] = 1;world[57,53,0] = 1;world[57,54,0] = 1;world[62,66,0] = 1;world[62,67,0] = 1;world[63,41,0] = 1;world[63,42,0] = 1;world[63,66,0] = 1;world[63,67,0] = 1;world[64,41,0] = 1;world[64,42,0] = 1;world[68,73,0] = 1;world[69,73,0] = 1;world[70,73,0] = 1;
        
        if (HardcoreMode==1) { l = PlayerPrefs.GetInt("Puzzle12_Hard"); }
          else { l = PlayerPrefs.GetInt("Puzzle12"); }

        Text_PersonalBest.GetComponent <Text>().text = "L01100 // Personal best: "+ GetStat(l);
        }
	    else
	    if (LevelNumber == 13)
	    {
        world[25,63,0] = 1;world[25,64,0] = 1;world[25,65,0] = 1;world[36,48,0] = 1;world[37,49,0] = 1;world[37,50,0] = 1;world[38,47,0] = 1;world[38,48,0] = 1;world[39,49,0] = 1;world[41,44,0] = 1;world[41,50,0] = 1;world[42,42,0] = 1;world[42,44,0] = 1;world[42,49,0] = 1;world[42,51,0] = 1;world[42,53,0] = 1;world[42,54,0] = 1;world[43,43,0] = 1;world[43,45,0] = 1;world[43,48,0] = 1;world[43,51,0] = 1;world[43,53,0] = 1;world[43,56,0] = 1;world[44,43,0] = 1;world[44,47,0] = 1;world[45,48,0] = 1;world[45,49,0] = 1;world[46,53,0] = 1;world[46,55,0] = 1;world[46,58,0] = 1;world[47,48,0] = 1;world[47,49,0] = 1;world[47,52,0] = 1;world[47,54,0] = 1;world[47,59,0] = 1;world[47,60,0] = 1;world[48,48,0] = 1;world[48,53,0] = 1;world[48,57,0] = 1;world[48,58,0] = 1;world[49,52,0] = 1;world[49,59,0] = 1;world[50,49,0] = 1;world[51,54,0] = 1;world[52,52,0] = 1;world[52,54,0] = 1;world[53,53,0] = 1;world[53,55,0] = 1;world[54,53,0] = 1;world[60,37,0] = 1;world[61,37,0] = 1;world[62,37,0] = 1;
        
        if (HardcoreMode==1) { l = PlayerPrefs.GetInt("Puzzle13_Hard"); }
          else { l = PlayerPrefs.GetInt("Puzzle13"); }

        Text_PersonalBest.GetComponent <Text>().text = "L01101 // Personal best: "+ GetStat(l);
        }
	    else
	    if (LevelNumber == 14)
	    {
        world[31,72,0] = 1;world[32,71,0] = 1;world[32,73,0] = 1;world[33,72,0] = 1;world[33,73,0] = 1;world[48,57,0] = 1;world[48,61,0] = 1;world[49,53,0] = 1;world[49,56,0] = 1;world[49,58,0] = 1;world[49,60,0] = 1;world[49,62,0] = 1;world[49,65,0] = 1;world[50,53,0] = 1;world[50,55,0] = 1;world[50,58,0] = 1;world[50,60,0] = 1;world[50,63,0] = 1;world[50,65,0] = 1;world[51,54,0] = 1;world[51,57,0] = 1;world[51,58,0] = 1;world[51,60,0] = 1;world[51,61,0] = 1;world[51,64,0] = 1;world[52,58,0] = 1;world[52,60,0] = 1;world[53,55,0] = 1;world[53,56,0] = 1;world[53,62,0] = 1;world[53,63,0] = 1;world[54,55,0] = 1;world[54,63,0] = 1;world[55,57,0] = 1;world[55,61,0] = 1;world[57,54,0] = 1;world[57,57,0] = 1;world[57,61,0] = 1;world[57,64,0] = 1;world[58,55,0] = 1;world[58,56,0] = 1;world[58,62,0] = 1;world[58,63,0] = 1;world[64,41,0] = 1;world[64,42,0] = 1;world[65,41,0] = 1;world[65,43,0] = 1;world[66,42,0] = 1;
        
        if (HardcoreMode==1) { l = PlayerPrefs.GetInt("Puzzle14_Hard"); }
          else { l = PlayerPrefs.GetInt("Puzzle14"); }

        Text_PersonalBest.GetComponent <Text>().text = "L01110 // Personal best: "+ GetStat(l);
        }
	    else
	    if (LevelNumber == 15)
	    {
        world[11,67,0] = 1;world[12,67,0] = 1;world[13,67,0] = 1;world[17,65,0] = 1;world[17,66,0] = 1;world[17,67,0] = 1;world[21,67,0] = 1;world[22,67,0] = 1;world[23,67,0] = 1;world[44,57,0] = 1;world[45,54,0] = 1;world[46,50,0] = 1;world[46,51,0] = 1;world[46,54,0] = 1;world[46,55,0] = 1;world[46,57,0] = 1;world[46,58,0] = 1;world[46,59,0] = 1;world[47,50,0] = 1;world[47,52,0] = 1;world[47,55,0] = 1;world[47,56,0] = 1;world[47,57,0] = 1;world[47,60,0] = 1;world[48,51,0] = 1;world[48,52,0] = 1;world[48,56,0] = 1;world[48,59,0] = 1;world[48,60,0] = 1;world[50,51,0] = 1;world[50,52,0] = 1;world[50,56,0] = 1;world[51,50,0] = 1;world[51,53,0] = 1;world[51,54,0] = 1;world[51,56,0] = 1;world[52,50,0] = 1;world[52,51,0] = 1;world[52,56,0] = 1;world[53,53,0] = 1;world[53,59,0] = 1;world[53,60,0] = 1;world[54,50,0] = 1;world[54,51,0] = 1;world[54,52,0] = 1;world[54,53,0] = 1;world[54,54,0] = 1;world[54,55,0] = 1;world[54,56,0] = 1;world[54,57,0] = 1;world[54,59,0] = 1;world[55,50,0] = 1;world[56,53,0] = 1;world[56,54,0] = 1;world[56,55,0] = 1;world[56,56,0] = 1;world[56,57,0] = 1;world[57,53,0] = 1;world[57,56,0] = 1;world[58,58,0] = 1;world[59,57,0] = 1;world[59,58,0] = 1;
        
        if (HardcoreMode==1) { l = PlayerPrefs.GetInt("Puzzle15_Hard"); }
          else { l = PlayerPrefs.GetInt("Puzzle15"); }

        Text_PersonalBest.GetComponent <Text>().text = "L01111 // Personal best: "+ GetStat(l);
        }
	    else
	    if (LevelNumber == 16)
	    {
        world[31,43,0] = 1;world[31,44,0] = 1;world[31,70,0] = 1;world[31,71,0] = 1;world[32,43,0] = 1;world[32,44,0] = 1;world[32,70,0] = 1;world[32,71,0] = 1;world[41,57,0] = 1;world[41,59,0] = 1;world[41,60,0] = 1;world[42,55,0] = 1;world[42,56,0] = 1;world[42,57,0] = 1;world[42,59,0] = 1;world[43,51,0] = 1;world[43,52,0] = 1;world[43,54,0] = 1;world[43,61,0] = 1;world[44,49,0] = 1;world[44,52,0] = 1;world[44,54,0] = 1;world[44,57,0] = 1;world[44,58,0] = 1;world[44,59,0] = 1;world[44,60,0] = 1;world[44,61,0] = 1;world[45,49,0] = 1;world[45,50,0] = 1;world[45,52,0] = 1;world[45,54,0] = 1;world[45,56,0] = 1;world[46,52,0] = 1;world[46,54,0] = 1;world[46,56,0] = 1;world[46,58,0] = 1;world[46,59,0] = 1;world[46,60,0] = 1;world[46,61,0] = 1;world[47,49,0] = 1;world[47,50,0] = 1;world[47,52,0] = 1;world[47,62,0] = 1;world[48,50,0] = 1;world[48,53,0] = 1;world[48,54,0] = 1;world[48,58,0] = 1;world[48,59,0] = 1;world[48,62,0] = 1;world[49,50,0] = 1;world[49,60,0] = 1;world[49,62,0] = 1;world[49,63,0] = 1;world[50,51,0] = 1;world[50,52,0] = 1;world[50,53,0] = 1;world[50,54,0] = 1;world[50,56,0] = 1;world[50,58,0] = 1;world[50,60,0] = 1;world[51,56,0] = 1;world[51,58,0] = 1;world[51,60,0] = 1;world[51,62,0] = 1;world[51,63,0] = 1;world[52,51,0] = 1;world[52,52,0] = 1;world[52,53,0] = 1;world[52,54,0] = 1;world[52,55,0] = 1;world[52,58,0] = 1;world[52,60,0] = 1;world[52,63,0] = 1;world[53,51,0] = 1;world[53,58,0] = 1;world[53,60,0] = 1;world[53,61,0] = 1;world[54,53,0] = 1;world[54,55,0] = 1;world[54,56,0] = 1;world[54,57,0] = 1;world[55,52,0] = 1;world[55,53,0] = 1;world[55,55,0] = 1;world[60,70,0] = 1;world[60,71,0] = 1;world[61,41,0] = 1;world[61,42,0] = 1;world[61,70,0] = 1;world[61,71,0] = 1;world[62,41,0] = 1;world[62,42,0] = 1;
        
        if (HardcoreMode==1) { l = PlayerPrefs.GetInt("Puzzle16_Hard"); }
          else { l = PlayerPrefs.GetInt("Puzzle16"); }

        Text_PersonalBest.GetComponent <Text>().text = "L10000 // Personal best: "+ GetStat(l);
        }
	    else
	    if (LevelNumber == 17)
	    {
        world[29,69,0] = 1;world[29,70,0] = 1;world[30,69,0] = 1;world[30,70,0] = 1;world[33,64,0] = 1;world[33,65,0] = 1;world[34,64,0] = 1;world[34,65,0] = 1;world[38,54,0] = 1;world[38,55,0] = 1;world[39,54,0] = 1;world[39,55,0] = 1;world[42,46,0] = 1;world[42,52,0] = 1;world[42,54,0] = 1;world[43,46,0] = 1;world[43,50,0] = 1;world[43,54,0] = 1;world[44,46,0] = 1;world[44,48,0] = 1;world[44,49,0] = 1;world[44,54,0] = 1;world[44,60,0] = 1;world[44,61,0] = 1;world[45,49,0] = 1;world[45,55,0] = 1;world[45,56,0] = 1;world[45,57,0] = 1;world[45,60,0] = 1;world[45,61,0] = 1;world[46,51,0] = 1;world[46,52,0] = 1;world[47,53,0] = 1;world[47,57,0] = 1;world[48,53,0] = 1;world[49,56,0] = 1;world[50,54,0] = 1;world[50,55,0] = 1;world[51,55,0] = 1;world[53,55,0] = 1;world[53,56,0] = 1;world[53,57,0] = 1;world[57,41,0] = 1;world[57,42,0] = 1;world[58,41,0] = 1;world[58,42,0] = 1;
        
        if (HardcoreMode==1) { l = PlayerPrefs.GetInt("Puzzle17_Hard"); }
          else { l = PlayerPrefs.GetInt("Puzzle17"); }

        Text_PersonalBest.GetComponent <Text>().text = "L10001 // Personal best: "+ GetStat(l);
        }
	    else
	    if (LevelNumber == 18)
	    {
        world[34,61,0] = 1;world[34,62,0] = 1;world[34,63,0] = 1;world[41,57,0] = 1;world[41,69,0] = 1;world[42,55,0] = 1;world[42,58,0] = 1;world[42,69,0] = 1;world[43,55,0] = 1;world[43,58,0] = 1;world[43,69,0] = 1;world[44,58,0] = 1;world[45,52,0] = 1;world[45,53,0] = 1;world[45,56,0] = 1;world[45,58,0] = 1;world[45,59,0] = 1;world[46,55,0] = 1;world[46,56,0] = 1;world[46,59,0] = 1;world[46,60,0] = 1;world[46,61,0] = 1;world[46,62,0] = 1;world[47,51,0] = 1;world[47,57,0] = 1;world[47,63,0] = 1;world[48,52,0] = 1;world[48,53,0] = 1;world[48,54,0] = 1;world[48,55,0] = 1;world[48,58,0] = 1;world[48,59,0] = 1;world[49,55,0] = 1;world[49,56,0] = 1;world[49,58,0] = 1;world[49,61,0] = 1;world[49,62,0] = 1;world[50,56,0] = 1;world[51,56,0] = 1;world[51,59,0] = 1;world[52,56,0] = 1;world[52,59,0] = 1;world[53,45,0] = 1;world[53,57,0] = 1;world[54,45,0] = 1;world[55,45,0] = 1;world[60,51,0] = 1;world[60,52,0] = 1;world[60,53,0] = 1;
        
        if (HardcoreMode==1) { l = PlayerPrefs.GetInt("Puzzle18_Hard"); }
          else { l = PlayerPrefs.GetInt("Puzzle18"); }

        Text_PersonalBest.GetComponent <Text>().text = "L10010 // Personal best: "+ GetStat(l);
        }
	    else
	    if (LevelNumber == 19)
	    {
        world[42,52,0] = 1;world[42,55,0] = 1;world[43,50,0] = 1;world[43,51,0] = 1;world[43,52,0] = 1;world[43,53,0] = 1;world[43,54,0] = 1;world[43,55,0] = 1;world[44,47,0] = 1;world[44,49,0] = 1;world[45,47,0] = 1;world[45,48,0] = 1;world[45,50,0] = 1;world[45,51,0] = 1;world[45,53,0] = 1;world[45,54,0] = 1;world[45,55,0] = 1;world[45,56,0] = 1;world[45,57,0] = 1;world[46,50,0] = 1;world[46,54,0] = 1;world[46,57,0] = 1;world[46,63,0] = 1;world[46,64,0] = 1;world[47,50,0] = 1;world[47,52,0] = 1;world[47,63,0] = 1;world[47,64,0] = 1;world[48,49,0] = 1;world[48,50,0] = 1;world[49,52,0] = 1;world[49,53,0] = 1;world[50,49,0] = 1;world[50,50,0] = 1;world[51,50,0] = 1;world[51,52,0] = 1;world[51,53,0] = 1;world[52,50,0] = 1;world[52,53,0] = 1;world[53,51,0] = 1;world[53,52,0] = 1;world[53,60,0] = 1;world[53,61,0] = 1;world[54,60,0] = 1;world[54,61,0] = 1;world[57,54,0] = 1;world[57,55,0] = 1;world[58,54,0] = 1;world[58,55,0] = 1;world[60,48,0] = 1;world[60,49,0] = 1;world[61,48,0] = 1;world[61,49,0] = 1;
        
        if (HardcoreMode==1) { l = PlayerPrefs.GetInt("Puzzle19_Hard"); }
          else { l = PlayerPrefs.GetInt("Puzzle19"); }

        Text_PersonalBest.GetComponent <Text>().text = "L10011 // Personal best: "+ GetStat(l);
        }
	    else
	    if (LevelNumber == 20)
	    {
        world[33,68,0] = 1;world[33,69,0] = 1;world[34,68,0] = 1;world[34,69,0] = 1;world[42,58,0] = 1;world[43,57,0] = 1;world[43,59,0] = 1;world[44,57,0] = 1;world[44,59,0] = 1;world[45,54,0] = 1;world[45,55,0] = 1;world[45,57,0] = 1;world[45,59,0] = 1;world[45,61,0] = 1;world[45,62,0] = 1;world[46,54,0] = 1;world[46,56,0] = 1;world[46,58,0] = 1;world[46,60,0] = 1;world[46,62,0] = 1;world[47,56,0] = 1;world[47,58,0] = 1;world[47,60,0] = 1;world[48,55,0] = 1;world[48,61,0] = 1;world[49,55,0] = 1;world[49,61,0] = 1;world[50,55,0] = 1;world[50,61,0] = 1;world[51,55,0] = 1;world[51,61,0] = 1;world[52,56,0] = 1;world[52,58,0] = 1;world[52,60,0] = 1;world[53,54,0] = 1;world[53,56,0] = 1;world[53,58,0] = 1;world[53,60,0] = 1;world[53,62,0] = 1;world[54,54,0] = 1;world[54,55,0] = 1;world[54,57,0] = 1;world[54,59,0] = 1;world[54,61,0] = 1;world[54,62,0] = 1;world[55,57,0] = 1;world[55,59,0] = 1;world[56,57,0] = 1;world[56,59,0] = 1;world[57,58,0] = 1;world[65,47,0] = 1;world[65,48,0] = 1;world[66,47,0] = 1;world[66,48,0] = 1;
        
        if (HardcoreMode==1) { l = PlayerPrefs.GetInt("Puzzle20_Hard"); }
          else { l = PlayerPrefs.GetInt("Puzzle20"); }

        Text_PersonalBest.GetComponent <Text>().text = "L10100 // Personal best: "+ GetStat(l);
        }
	    else
	    if (LevelNumber == 21)
	    {
        world[35,45,0] = 1;world[35,66,0] = 1;world[36,45,0] = 1;world[36,66,0] = 1;world[37,45,0] = 1;world[37,66,0] = 1;world[44,55,0] = 1;world[45,54,0] = 1;world[45,56,0] = 1;world[46,53,0] = 1;world[46,55,0] = 1;world[46,57,0] = 1;world[47,53,0] = 1;world[47,55,0] = 1;world[47,57,0] = 1;world[48,50,0] = 1;world[48,51,0] = 1;world[48,53,0] = 1;world[48,57,0] = 1;world[48,59,0] = 1;world[48,60,0] = 1;world[49,50,0] = 1;world[49,51,0] = 1;world[49,53,0] = 1;world[49,55,0] = 1;world[49,57,0] = 1;world[49,59,0] = 1;world[49,60,0] = 1;world[50,53,0] = 1;world[50,57,0] = 1;world[51,53,0] = 1;world[51,54,0] = 1;world[51,56,0] = 1;world[51,57,0] = 1;world[52,50,0] = 1;world[52,51,0] = 1;world[52,53,0] = 1;world[52,57,0] = 1;world[52,59,0] = 1;world[52,60,0] = 1;world[53,51,0] = 1;world[53,53,0] = 1;world[53,55,0] = 1;world[53,57,0] = 1;world[53,59,0] = 1;world[54,51,0] = 1;world[54,53,0] = 1;world[54,55,0] = 1;world[54,57,0] = 1;world[54,59,0] = 1;world[55,52,0] = 1;world[55,58,0] = 1;world[56,53,0] = 1;world[56,54,0] = 1;world[56,56,0] = 1;world[56,57,0] = 1;world[57,54,0] = 1;world[57,56,0] = 1;world[58,54,0] = 1;world[58,56,0] = 1;world[59,55,0] = 1;world[62,44,0] = 1;world[62,66,0] = 1;world[63,44,0] = 1;world[63,66,0] = 1;world[64,44,0] = 1;world[64,66,0] = 1;
        
        if (HardcoreMode==1) { l = PlayerPrefs.GetInt("Puzzle21_Hard"); }
          else { l = PlayerPrefs.GetInt("Puzzle21"); }

        Text_PersonalBest.GetComponent <Text>().text = "L10101 // Personal best: "+ GetStat(l);
        }
	    else
	    if (LevelNumber == 22)
	    {
        world[43,69,0] = 1;world[43,70,0] = 1;world[43,71,0] = 1;world[49,57,0] = 1;world[49,60,0] = 1;world[50,57,0] = 1;world[50,60,0] = 1;world[50,62,0] = 1;world[51,55,0] = 1;world[51,56,0] = 1;world[51,58,0] = 1;world[51,59,0] = 1;world[51,60,0] = 1;world[51,61,0] = 1;world[51,62,0] = 1;world[52,57,0] = 1;world[52,63,0] = 1;world[52,64,0] = 1;world[53,57,0] = 1;world[53,59,0] = 1;world[53,60,0] = 1;world[53,61,0] = 1;world[53,62,0] = 1;world[53,65,0] = 1;world[54,55,0] = 1;world[54,56,0] = 1;world[54,57,0] = 1;world[54,59,0] = 1;world[54,62,0] = 1;world[54,64,0] = 1;world[55,57,0] = 1;world[55,59,0] = 1;world[55,63,0] = 1;world[56,56,0] = 1;world[56,57,0] = 1;world[56,59,0] = 1;world[56,60,0] = 1;world[57,58,0] = 1;world[57,61,0] = 1;world[58,58,0] = 1;world[58,60,0] = 1;world[59,59,0] = 1;world[62,50,0] = 1;world[63,50,0] = 1;world[64,50,0] = 1;
        
        if (HardcoreMode==1) { l = PlayerPrefs.GetInt("Puzzle22_Hard"); }
          else { l = PlayerPrefs.GetInt("Puzzle22"); }

        Text_PersonalBest.GetComponent <Text>().text = "L10110 // Personal best: "+ GetStat(l);
        }
	    else
	    if (LevelNumber == 23)
	    {
        world[44,56,0] = 1;world[44,57,0] = 1;world[45,51,0] = 1;world[45,52,0] = 1;world[45,56,0] = 1;world[46,52,0] = 1;world[46,58,0] = 1;world[47,52,0] = 1;world[47,54,0] = 1;world[47,55,0] = 1;world[47,56,0] = 1;world[47,57,0] = 1;world[47,59,0] = 1;world[48,53,0] = 1;world[48,54,0] = 1;world[48,59,0] = 1;world[49,55,0] = 1;world[49,59,0] = 1;world[49,60,0] = 1;world[49,61,0] = 1;world[50,55,0] = 1;world[50,62,0] = 1;world[51,56,0] = 1;world[51,61,0] = 1;world[51,64,0] = 1;world[52,57,0] = 1;world[52,61,0] = 1;world[52,63,0] = 1;world[52,64,0] = 1;world[53,58,0] = 1;world[53,59,0] = 1;world[53,61,0] = 1;world[54,60,0] = 1;world[54,61,0] = 1;world[55,60,0] = 1;world[56,43,0] = 1;world[56,44,0] = 1;world[56,45,0] = 1;world[56,61,0] = 1;world[56,62,0] = 1;world[56,63,0] = 1;world[57,63,0] = 1;world[59,49,0] = 1;world[59,50,0] = 1;world[60,49,0] = 1;world[60,50,0] = 1;world[64,53,0] = 1;world[65,53,0] = 1;world[66,53,0] = 1;
        
        if (HardcoreMode==1) { l = PlayerPrefs.GetInt("Puzzle23_Hard"); }
          else { l = PlayerPrefs.GetInt("Puzzle23"); }

        Text_PersonalBest.GetComponent <Text>().text = "L10111 // Personal best: "+ GetStat(l);
        }
	    else
	    if (LevelNumber == 24)
	    {
        world[36,69,0] = 1;world[36,70,0] = 1;world[37,69,0] = 1;world[37,70,0] = 1;world[47,54,0] = 1;world[47,55,0] = 1;world[48,51,0] = 1;world[48,52,0] = 1;world[48,55,0] = 1;world[49,51,0] = 1;world[49,55,0] = 1;world[49,57,0] = 1;world[49,58,0] = 1;world[49,60,0] = 1;world[49,61,0] = 1;world[49,73,0] = 1;world[50,52,0] = 1;world[50,53,0] = 1;world[50,54,0] = 1;world[50,56,0] = 1;world[50,58,0] = 1;world[50,60,0] = 1;world[50,73,0] = 1;world[51,54,0] = 1;world[51,56,0] = 1;world[51,58,0] = 1;world[51,60,0] = 1;world[51,73,0] = 1;world[52,54,0] = 1;world[52,60,0] = 1;world[52,61,0] = 1;world[53,58,0] = 1;world[53,59,0] = 1;world[53,62,0] = 1;world[54,61,0] = 1;world[55,56,0] = 1;world[55,58,0] = 1;world[55,59,0] = 1;world[55,60,0] = 1;world[56,54,0] = 1;world[56,55,0] = 1;world[56,56,0] = 1;world[56,58,0] = 1;world[57,53,0] = 1;world[58,53,0] = 1;world[58,54,0] = 1;world[65,63,0] = 1;world[65,64,0] = 1;world[65,65,0] = 1;world[67,43,0] = 1;world[67,44,0] = 1;world[68,43,0] = 1;world[68,44,0] = 1;
        
        if (HardcoreMode==1) { l = PlayerPrefs.GetInt("Puzzle24_Hard"); }
          else { l = PlayerPrefs.GetInt("Puzzle24"); }

        Text_PersonalBest.GetComponent <Text>().text = "L11000 // Personal best: "+ GetStat(l);
        }
	    else
	    if (LevelNumber == 25)
	    {
        world[44,67,0] = 1;world[44,68,0] = 1;world[44,69,0] = 1;world[50,56,0] = 1;world[50,57,0] = 1;world[51,55,0] = 1;world[51,58,0] = 1;world[52,54,0] = 1;world[52,56,0] = 1;world[52,57,0] = 1;world[52,59,0] = 1;world[53,54,0] = 1;world[53,57,0] = 1;world[53,59,0] = 1;world[54,52,0] = 1;world[54,53,0] = 1;world[54,55,0] = 1;world[54,56,0] = 1;world[54,59,0] = 1;world[54,61,0] = 1;world[54,62,0] = 1;world[55,50,0] = 1;world[55,53,0] = 1;world[55,59,0] = 1;world[55,61,0] = 1;world[56,50,0] = 1;world[56,51,0] = 1;world[56,53,0] = 1;world[56,58,0] = 1;world[56,61,0] = 1;world[56,64,0] = 1;world[57,53,0] = 1;world[57,54,0] = 1;world[57,61,0] = 1;world[57,63,0] = 1;world[57,65,0] = 1;world[58,50,0] = 1;world[58,51,0] = 1;world[58,53,0] = 1;world[58,58,0] = 1;world[58,61,0] = 1;world[58,64,0] = 1;world[59,50,0] = 1;world[59,53,0] = 1;world[59,59,0] = 1;world[59,61,0] = 1;world[60,52,0] = 1;world[60,53,0] = 1;world[60,55,0] = 1;world[60,56,0] = 1;world[60,59,0] = 1;world[60,61,0] = 1;world[60,62,0] = 1;world[61,54,0] = 1;world[61,57,0] = 1;world[61,59,0] = 1;world[62,54,0] = 1;world[62,56,0] = 1;world[62,57,0] = 1;world[62,59,0] = 1;world[63,55,0] = 1;world[63,58,0] = 1;world[64,56,0] = 1;world[64,57,0] = 1;world[70,44,0] = 1;world[70,45,0] = 1;world[70,46,0] = 1;
        
        if (HardcoreMode==1) { l = PlayerPrefs.GetInt("Puzzle25_Hard"); }
          else { l = PlayerPrefs.GetInt("Puzzle25"); }

        Text_PersonalBest.GetComponent <Text>().text = "L11001 // Personal best: "+ GetStat(l);
        }
	    else
	    if (LevelNumber == 26)
	    {
        world[36,65,0] = 1;world[36,66,0] = 1;world[36,67,0] = 1;world[43,65,0] = 1;world[43,66,0] = 1;world[43,67,0] = 1;world[50,52,0] = 1;world[50,55,0] = 1;world[50,58,0] = 1;world[51,52,0] = 1;world[51,53,0] = 1;world[51,54,0] = 1;world[51,55,0] = 1;world[51,56,0] = 1;world[51,57,0] = 1;world[51,58,0] = 1;world[51,59,0] = 1;world[51,60,0] = 1;world[52,50,0] = 1;world[52,51,0] = 1;world[52,61,0] = 1;world[53,49,0] = 1;world[53,52,0] = 1;world[53,53,0] = 1;world[53,56,0] = 1;world[53,58,0] = 1;world[53,60,0] = 1;world[53,62,0] = 1;world[54,49,0] = 1;world[54,50,0] = 1;world[54,52,0] = 1;world[54,55,0] = 1;world[54,56,0] = 1;world[54,60,0] = 1;world[54,62,0] = 1;world[55,50,0] = 1;world[55,52,0] = 1;world[55,55,0] = 1;world[55,56,0] = 1;world[55,60,0] = 1;world[55,62,0] = 1;world[55,63,0] = 1;world[56,50,0] = 1;world[56,52,0] = 1;world[56,53,0] = 1;world[56,56,0] = 1;world[56,58,0] = 1;world[56,60,0] = 1;world[56,63,0] = 1;world[57,51,0] = 1;world[57,61,0] = 1;world[57,62,0] = 1;world[58,52,0] = 1;world[58,53,0] = 1;world[58,54,0] = 1;world[58,55,0] = 1;world[58,56,0] = 1;world[58,57,0] = 1;world[58,58,0] = 1;world[58,59,0] = 1;world[58,60,0] = 1;world[59,54,0] = 1;world[59,57,0] = 1;world[59,60,0] = 1;world[66,45,0] = 1;world[66,46,0] = 1;world[66,47,0] = 1;world[72,45,0] = 1;world[72,46,0] = 1;world[72,47,0] = 1;
        
        if (HardcoreMode==1) { l = PlayerPrefs.GetInt("Puzzle26_Hard"); }
          else { l = PlayerPrefs.GetInt("Puzzle26"); }

        Text_PersonalBest.GetComponent <Text>().text = "L11010 // Personal best: "+ GetStat(l);
        }
	    else
	    if (LevelNumber == 27)
	    {
        world[44,49,0] = 1;world[44,50,0] = 1;world[44,68,0] = 1;world[44,69,0] = 1;world[44,74,0] = 1;world[44,75,0] = 1;world[45,49,0] = 1;world[45,50,0] = 1;world[45,68,0] = 1;world[45,69,0] = 1;world[45,74,0] = 1;world[45,75,0] = 1;world[49,54,0] = 1;world[49,55,0] = 1;world[50,49,0] = 1;world[50,50,0] = 1;world[50,53,0] = 1;world[50,56,0] = 1;world[50,68,0] = 1;world[50,69,0] = 1;world[51,49,0] = 1;world[51,50,0] = 1;world[51,53,0] = 1;world[51,68,0] = 1;world[51,69,0] = 1;world[52,53,0] = 1;world[52,57,0] = 1;world[53,58,0] = 1;world[54,58,0] = 1;world[55,56,0] = 1;world[56,56,0] = 1;world[56,61,0] = 1;world[57,57,0] = 1;world[57,62,0] = 1;world[58,62,0] = 1;world[59,60,0] = 1;world[60,60,0] = 1;world[61,61,0] = 1;world[61,65,0] = 1;world[62,49,0] = 1;world[62,50,0] = 1;world[62,65,0] = 1;world[62,68,0] = 1;world[62,69,0] = 1;world[63,49,0] = 1;world[63,50,0] = 1;world[63,62,0] = 1;world[63,65,0] = 1;world[63,68,0] = 1;world[63,69,0] = 1;world[64,63,0] = 1;world[64,64,0] = 1;world[68,43,0] = 1;world[68,44,0] = 1;world[68,49,0] = 1;world[68,50,0] = 1;world[68,68,0] = 1;world[68,69,0] = 1;world[69,43,0] = 1;world[69,44,0] = 1;world[69,49,0] = 1;world[69,50,0] = 1;world[69,68,0] = 1;world[69,69,0] = 1;
        
        if (HardcoreMode==1) { l = PlayerPrefs.GetInt("Puzzle27_Hard"); }
          else { l = PlayerPrefs.GetInt("Puzzle27"); }

        Text_PersonalBest.GetComponent <Text>().text = "L11011 // Personal best: "+ GetStat(l);
        }
	    else
	    if (LevelNumber == 28)
	    {
        world[35,44,0] = 1;world[35,45,0] = 1;world[35,66,0] = 1;world[35,67,0] = 1;world[36,44,0] = 1;world[36,45,0] = 1;world[36,66,0] = 1;world[36,67,0] = 1;world[41,53,0] = 1;world[41,54,0] = 1;world[41,57,0] = 1;world[41,58,0] = 1;world[42,49,0] = 1;world[42,50,0] = 1;world[42,52,0] = 1;world[42,54,0] = 1;world[42,57,0] = 1;world[42,59,0] = 1;world[42,61,0] = 1;world[42,62,0] = 1;world[43,50,0] = 1;world[43,52,0] = 1;world[43,55,0] = 1;world[43,56,0] = 1;world[43,59,0] = 1;world[43,61,0] = 1;world[44,49,0] = 1;world[44,52,0] = 1;world[44,59,0] = 1;world[44,62,0] = 1;world[45,49,0] = 1;world[45,50,0] = 1;world[45,51,0] = 1;world[45,60,0] = 1;world[45,61,0] = 1;world[45,62,0] = 1;world[46,52,0] = 1;world[46,53,0] = 1;world[46,54,0] = 1;world[46,57,0] = 1;world[46,58,0] = 1;world[46,59,0] = 1;world[47,51,0] = 1;world[47,54,0] = 1;world[47,57,0] = 1;world[47,60,0] = 1;world[48,50,0] = 1;world[48,52,0] = 1;world[48,55,0] = 1;world[48,56,0] = 1;world[48,59,0] = 1;world[48,61,0] = 1;world[49,51,0] = 1;world[49,60,0] = 1;world[50,52,0] = 1;world[50,53,0] = 1;world[50,54,0] = 1;world[50,57,0] = 1;world[50,58,0] = 1;world[50,59,0] = 1;world[52,52,0] = 1;world[52,53,0] = 1;world[52,54,0] = 1;world[52,57,0] = 1;world[52,58,0] = 1;world[52,59,0] = 1;world[53,51,0] = 1;world[53,60,0] = 1;world[54,50,0] = 1;world[54,52,0] = 1;world[54,55,0] = 1;world[54,56,0] = 1;world[54,59,0] = 1;world[54,61,0] = 1;world[55,51,0] = 1;world[55,54,0] = 1;world[55,57,0] = 1;world[55,60,0] = 1;world[56,52,0] = 1;world[56,53,0] = 1;world[56,54,0] = 1;world[56,57,0] = 1;world[56,58,0] = 1;world[56,59,0] = 1;world[57,49,0] = 1;world[57,50,0] = 1;world[57,51,0] = 1;world[57,60,0] = 1;world[57,61,0] = 1;world[57,62,0] = 1;world[58,49,0] = 1;world[58,52,0] = 1;world[58,59,0] = 1;world[58,62,0] = 1;world[59,50,0] = 1;world[59,52,0] = 1;world[59,55,0] = 1;world[59,56,0] = 1;world[59,59,0] = 1;world[59,61,0] = 1;world[60,49,0] = 1;world[60,50,0] = 1;world[60,52,0] = 1;world[60,54,0] = 1;world[60,57,0] = 1;world[60,59,0] = 1;world[60,61,0] = 1;world[60,62,0] = 1;world[61,53,0] = 1;world[61,54,0] = 1;world[61,57,0] = 1;world[61,58,0] = 1;world[66,44,0] = 1;world[66,45,0] = 1;world[66,66,0] = 1;world[66,67,0] = 1;world[67,44,0] = 1;world[67,45,0] = 1;world[67,66,0] = 1;world[67,67,0] = 1;
        
        if (HardcoreMode==1) { l = PlayerPrefs.GetInt("Puzzle28_Hard"); }
          else { l = PlayerPrefs.GetInt("Puzzle28"); }

        Text_PersonalBest.GetComponent <Text>().text = "L11100 // Personal best: "+ GetStat(l);
        }
	    else
	    if (LevelNumber == 29)
	    {
        world[42,54,0] = 1;world[43,53,0] = 1;world[43,55,0] = 1;world[44,49,0] = 1;world[44,50,0] = 1;world[44,52,0] = 1;world[44,54,0] = 1;world[44,56,0] = 1;world[44,58,0] = 1;world[44,59,0] = 1;world[45,50,0] = 1;world[45,52,0] = 1;world[45,56,0] = 1;world[45,58,0] = 1;world[46,50,0] = 1;world[46,52,0] = 1;world[46,56,0] = 1;world[46,58,0] = 1;world[47,49,0] = 1;world[47,50,0] = 1;world[47,52,0] = 1;world[47,56,0] = 1;world[47,58,0] = 1;world[47,59,0] = 1;world[48,50,0] = 1;world[48,58,0] = 1;world[49,50,0] = 1;world[49,54,0] = 1;world[49,58,0] = 1;world[50,51,0] = 1;world[50,52,0] = 1;world[50,53,0] = 1;world[50,54,0] = 1;world[50,55,0] = 1;world[50,56,0] = 1;world[50,57,0] = 1;world[52,51,0] = 1;world[52,52,0] = 1;world[52,53,0] = 1;world[52,54,0] = 1;world[52,55,0] = 1;world[52,56,0] = 1;world[52,57,0] = 1;world[53,51,0] = 1;world[53,57,0] = 1;world[54,54,0] = 1;world[55,53,0] = 1;world[55,55,0] = 1;world[56,54,0] = 1;world[57,47,0] = 1;world[57,61,0] = 1;world[58,47,0] = 1;world[58,61,0] = 1;world[59,47,0] = 1;world[59,61,0] = 1;world[64,54,0] = 1;world[65,54,0] = 1;world[66,54,0] = 1;
        
        if (HardcoreMode==1) { l = PlayerPrefs.GetInt("Puzzle29_Hard"); }
          else { l = PlayerPrefs.GetInt("Puzzle29"); }

        Text_PersonalBest.GetComponent <Text>().text = "L11101 // Personal best: "+ GetStat(l);
        }
	    else
	    if (LevelNumber == 30)
	    {
        world[57,57,0] = 1;world[57,58,0] = 1;world[57,61,0] = 1;world[58,57,0] = 1;world[58,60,0] = 1;world[59,57,0] = 1;world[59,60,0] = 1;world[59,61,0] = 1;world[60,59,0] = 1;world[61,57,0] = 1;world[61,59,0] = 1;world[61,60,0] = 1;world[61,61,0] = 1;
        
        if (HardcoreMode==1) { l = PlayerPrefs.GetInt("Puzzle30_Hard"); }
          else { l = PlayerPrefs.GetInt("Puzzle30"); }

        Text_PersonalBest.GetComponent <Text>().text = "L11110 // Personal best: "+ GetStat(l);
        }
	    else
	    if (LevelNumber == 31)
	    {
        world[5,68,0] = 1;world[6,67,0] = 1;world[6,69,0] = 1;world[7,67,0] = 1;world[7,69,0] = 1;world[8,68,0] = 1;world[24,71,0] = 1;world[25,71,0] = 1;world[25,72,0] = 1;world[26,71,0] = 1;world[26,72,0] = 1;world[27,72,0] = 1;world[38,66,0] = 1;world[38,67,0] = 1;world[39,66,0] = 1;world[39,67,0] = 1;world[45,55,0] = 1;world[45,56,0] = 1;world[46,55,0] = 1;world[46,57,0] = 1;world[47,57,0] = 1;world[47,58,0] = 1;world[47,59,0] = 1;world[48,56,0] = 1;world[48,60,0] = 1;world[49,52,0] = 1;world[49,53,0] = 1;world[49,55,0] = 1;world[49,57,0] = 1;world[49,58,0] = 1;world[49,60,0] = 1;world[50,52,0] = 1;world[50,53,0] = 1;world[50,55,0] = 1;world[50,57,0] = 1;world[50,58,0] = 1;world[50,61,0] = 1;world[50,62,0] = 1;world[51,55,0] = 1;world[51,59,0] = 1;world[51,60,0] = 1;world[51,63,0] = 1;world[52,48,0] = 1;world[52,49,0] = 1;world[52,52,0] = 1;world[52,53,0] = 1;world[52,54,0] = 1;world[52,61,0] = 1;world[52,63,0] = 1;world[53,48,0] = 1;world[53,51,0] = 1;world[53,61,0] = 1;world[53,63,0] = 1;world[53,64,0] = 1;world[54,49,0] = 1;world[54,50,0] = 1;world[54,52,0] = 1;world[54,53,0] = 1;world[54,61,0] = 1;world[55,50,0] = 1;world[55,52,0] = 1;world[55,53,0] = 1;world[55,59,0] = 1;world[55,61,0] = 1;world[56,50,0] = 1;world[56,54,0] = 1;world[56,58,0] = 1;world[56,60,0] = 1;world[57,51,0] = 1;world[57,52,0] = 1;world[57,54,0] = 1;world[57,59,0] = 1;world[58,53,0] = 1;world[58,55,0] = 1;world[58,56,0] = 1;world[58,57,0] = 1;world[58,58,0] = 1;world[59,53,0] = 1;world[60,54,0] = 1;world[60,55,0] = 1;world[60,56,0] = 1;world[61,56,0] = 1;world[64,71,0] = 1;world[64,72,0] = 1;world[65,71,0] = 1;world[65,72,0] = 1;world[66,44,0] = 1;world[66,45,0] = 1;world[66,69,0] = 1;world[66,70,0] = 1;world[67,44,0] = 1;world[67,45,0] = 1;world[67,69,0] = 1;world[67,70,0] = 1;world[69,7,0] = 1;world[69,8,0] = 1;world[70,6,0] = 1;world[70,9,0] = 1;world[71,7,0] = 1;world[71,8,0] = 1;world[72,31,0] = 1;world[72,32,0] = 1;world[72,33,0] = 1;world[73,30,0] = 1;world[73,31,0] = 1;world[73,32,0] = 1;
        
        if (HardcoreMode==1) { l = PlayerPrefs.GetInt("Puzzle31_Hard"); }
          else { l = PlayerPrefs.GetInt("Puzzle31"); }

        Text_PersonalBest.GetComponent <Text>().text = "L11111 // Personal best: "+ GetStat(l);
        }

   
    // A record of exactly 5 points, the price of one glider stamp or of five single toggles, shows
    // the hint. This test must run before the lock check below, which reuses l for the previous
    // level's record.
    if (l == 5)
        {
        OneGliderSolution.SetActive(true);
        }
        else
        {
        OneGliderSolution.SetActive(false);
        }

    // A level opens only when the level before it, in the current mode, has a record other than
    // 10000. On level 4 in B/W mode, for instance, Puzzle3_Hard equal to 10000 sets the lock and
    // replaces the label with "Level blocked". This check never locks level 1.
    if (LevelNumber>1)
        {
        // The previous level's key is built from text; level 12 in colour mode, for example, reads
        // Puzzle11. It must agree with the literal keys used in the branches above and in the
        // solve code.
        if (HardcoreMode==1) { l = PlayerPrefs.GetInt("Puzzle" + (LevelNumber - 1) + "_Hard"); }
          else { l = PlayerPrefs.GetInt("Puzzle" + (LevelNumber - 1)); }

        if (l == 10000) 
            { 
            LevelIsBlocked = true;
            Text_PersonalBest.GetComponent <Text>().text = "Level blocked"; 
            } 
            else
            { 
            LevelIsBlocked = false; 
            }
        }
        else
        {
            LevelIsBlocked = false;
        }
   
    } //DrawLevel
    
/// <summary>
/// Zeroes both layers, so no live cell and no pending birth or death survives from the previous
/// board, and uploads an opaque black frame. The following OneStepForLevel paints into the new
/// tempArray left here, except in Start, which allocates another one first.
/// </summary>
void FlushLevel()
	{

    // Every cell is painted opaque black, so the frame uploaded here has no transparent pixels,
    // unlike the default-filled buffers Update allocates for each step.
    tempArray = new Color[width * height];
        for (int i = 0; i < sx; i++)
            {
        for (int j = 0; j < sy; j++)
            {

                    world[i, j, 0] = 0;
                    world[i, j, 1] = 0;
                    tempArray[i * height + j] = new Color(0, 0, 0, 1);

                    }
                }
    texture.SetPixels(tempArray, 0);
            texture.Apply(false);
    }

/// <summary>
/// Commits pending changes and paints every live cell white in any mode, without counting
/// neighbours, so it does not decide a new generation. It leaves layer 1 all 0, so the next running
/// step's first pass has nothing to commit and its second pass decides the first generation. It
/// does not clear the buffer first, so cells it does not paint keep whatever colour tempArray
/// already held.
/// </summary>
void OneStepForLevel()
{
for (int i = 0; i < sx; i++)
            {
        for (int j = 0; j < sy; j++)
            {

                    // Pending 1, or pending 0 on a live cell, means the cell is live after the
                    // commit. This is the same test as Update's first pass, without the colour
                    // choices.
                    if ((world[i, j, 1] == 1) || ((world[i, j, 1] == 0) && (world[i, j, 0]==1)))
                        {
                        world[i, j, 0] = 1;
                        tempArray[i * height + j] = new Color(1, 1, 1, 1);
                        }
                    if (world[i, j, 1] == -1) 
                        {
                        world[i, j, 0] = 0;
                        }
                    world[i, j, 1] = 0;
                    }
                }
    texture.SetPixels(tempArray, 0);
            texture.Apply(false);
}

private System.Collections.IEnumerator ChangingLevelAnimation()
    {

    
    // The new level opens only once DrawLevel below has drawn it and set its lock, and no later
    // change is still running.
    LevelChangesRunning += 1;
    LevelIsBlocked = true;
    Camera.main.GetComponent<CameraFilterPack_OldFilm_Cutting2>().enabled = true;
    Text_PersonalBest.SetActive(false);
    // Seven noise frames 0.1 seconds apart, about 0.7 seconds in all. Each frame is a fresh buffer
    // with 1000 white pixels at random cells. Only the buffer and the texture change; world is
    // untouched until DrawLevel.
    for (int i = 0; i < 7; i++)
        {
        tempArray = new Color[width * height];

        for (int l = 0; l < 1000; l++)
            {
            int crx = UnityEngine.Random.Range(20, sx - 20);
            int cry = UnityEngine.Random.Range(20, sy - 20);
            // Random.Range's integer upper bound is exclusive, so both coordinates fall between 20
            // and the size minus 21, which leaves a 20-cell margin on each side. The pixels use
            // the board's x * height + y layout.
            tempArray[crx * height + cry] = new Color(1, 1, 1, 1);
            }

        texture.SetPixels(tempArray, 0);
        texture.Apply(false);
        yield return new WaitForSeconds(0.1f);
        }

    Camera.main.GetComponent<CameraFilterPack_OldFilm_Cutting2>().enabled = false;
    Text_PersonalBest.SetActive(true);
    // DrawLevel reads LevelNumber now, not when the run began. Two quick presses on level 3 both
    // end by drawing level 5. The first run to finish leaves the counter at 1 and locks again; the
    // second brings the counter to 0 and leaves DrawLevel's own lock decision standing.
    DrawLevel();
    OneStepForLevel();
    LevelChangesRunning -= 1;
    if (LevelChangesRunning > 0) LevelIsBlocked = true;
    }


/// <summary>
/// Fades the dissipation filter from 2.5 down in steps of 0.05, about 50 steps, then turns it off.
/// A WaitForSeconds shorter than a frame still resumes no earlier than the next frame, so the fade
/// lasts roughly 50 frames.
/// </summary>
private System.Collections.IEnumerator LevelSelectedAnimation()
    {
    Camera.main.GetComponent<CameraFilterPack_Distortion_Dissipation>().enabled = true;

    float i = 2.5f;
    while (i>0)
        {
        Camera.main.GetComponent<CameraFilterPack_Distortion_Dissipation>().Dissipation = i;
        yield return new WaitForSeconds(0.005f);
        i -= 0.05f;
        }
    Camera.main.GetComponent<CameraFilterPack_Distortion_Dissipation>().enabled = false;
    }

private System.Collections.IEnumerator RoundAnimation()
    {
    // Deactivating and then activating the portal object restarts it before IsVisible is set.
    // Calls during the 2-second show return without doing anything.
    if (RoundAnimationInProgress==false)
        { 
        RoundAnimationInProgress = true;
        GreenPortal_RoundAnimation.SetActive(false);
        GreenPortal_RoundAnimation.SetActive(true);
        GreenPortal_RoundAnimation.GetComponent<EffectSettings>().IsVisible = true;
        yield return new WaitForSeconds(2f);
        GreenPortal_RoundAnimation.GetComponent<EffectSettings>().IsVisible = false;
        RoundAnimationInProgress = false;
        }
    }


private System.Collections.IEnumerator WinAnimation()
    {
    
        // The same restart-and-show sequence for the win portal, held for 5 seconds, with no
        // in-progress flag.
        GreenPortal_WinAnimation.SetActive(false);
        GreenPortal_WinAnimation.SetActive(true);
        GreenPortal_WinAnimation.GetComponent<EffectSettings>().IsVisible = true;
        yield return new WaitForSeconds(5f);
        GreenPortal_WinAnimation.GetComponent<EffectSettings>().IsVisible = false;

    }

private System.Collections.IEnumerator RunMainMenuClickPause()
    {
    // Each run clears the flag one second after it began, so overlapping runs end the guard at the
    // first one's deadline: runs started at 0 s and 0.5 s leave it cleared from 1 s on.
    MainMenuClickPause = true;
    yield return new WaitForSeconds(1);
    MainMenuClickPause = false;
    }

string GetStat(int i)
    {
    // 10000 marks a level with no record and is shown as "?". Any other stored value, including 0,
    // is shown as its number.
    if (i == 10000) { return "?"; }
    return i.ToString ();
    }
}
