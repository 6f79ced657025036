/*
 * Builds the objects of each scene in code and keeps the handles that the command loop reads.
 * Register binds three scene names to builder methods on Engine. Intro and Puzzle both call Forget
 * first, so Game, Board, the canvas list and the text and button maps only ever hold objects of
 * the scene just built. The credits scene runs Forget alone and leaves them all empty. Puzzle
 * wires the mConvay1 component to its canvases, labels, buttons, sprites, clips and effect objects
 * through the helpers Make, Canvas, Text, Button and Sprite, and these helpers record what they
 * create in the shared collections.
 */
using System.Collections.Generic;
using UnityEngine;
using UnityEngine.Events;
using UnityEngine.UI;

/// <summary>
/// Creates the objects of the game's scenes with their components and inspector settings, as
/// Unity does when it loads a scene file, and keeps what the commands look at. Sprites and the
/// effect clips are blank placeholders.
/// </summary>
public class Scenes
{
    /// <summary>
    /// Set only by Puzzle, so it is null in the intro and credits scenes; the tests use this to
    /// tell whether the puzzle scene has been built.
    /// </summary>
    public mConvay1 Game;
    /// <summary>
    /// Renderer of the board object. Show reads the _MainTex texture of its material, and reports
    /// that there is no board while this is null.
    /// </summary>
    public MeshRenderer Board;
    /// <summary>
    /// Every canvas made in the current scene, active or not. Show prints only those whose object
    /// is active in the hierarchy.
    /// </summary>
    public readonly List<Canvas> Canvases = new List<Canvas>();
    /// <summary>
    /// Keyed by the label's object name. A second label with the same name replaces the first in
    /// this map.
    /// </summary>
    public readonly Dictionary<string, Text> Texts = new Dictionary<string, Text>();
    /// <summary>
    /// Keyed by the name of the handler method, not the object's name. So the Button_Dot object is
    /// reached with "ui Button_ClickMode1".
    /// </summary>
    public readonly Dictionary<string, Button> Buttons = new Dictionary<string, Button>();

    public void Register()
    {
        // Engine.Scene ties a name to a builder. Engine.Boot and later scene loads then choose the
        // builder by that name.
        Engine.Scene("Intro", Intro);
        Engine.Scene("mConvay1", Puzzle);
        // The credits scene builds nothing here. Clearing the handles keeps show, ui and the tests
        // from reaching objects of the scene that was just left.
        Engine.Scene("Credits_Scene", Forget);
    }

    /// <summary>
    /// Clears only the references kept by this class; it destroys no object.
    /// </summary>
    void Forget()
    {
        Game = null;
        Board = null;
        Canvases.Clear();
        Texts.Clear();
        Buttons.Clear();
    }

    void Intro()
    {
        // Called first, so that coming back to the intro leaves no puzzle buttons reachable
        // through ui.
        Forget();
        // AddComponent returns the Camera, and .gameObject leads back to its object so the glitch
        // filter goes on the same camera.
        Make("Main Camera", null).AddComponent<Camera>().gameObject.AddComponent<CameraFilterPack_FX_Glitch1>();
        var logo = Make("SYLogo", null).AddComponent<SpriteRenderer>();
        var steam = Make("SteamworksObject", null);
        steam.AddComponent<SteamManager>();
        steam.AddComponent<SaveGame_Script>();
        var music = Make("GameObject_MusicPlayer", null);
        music.AddComponent<AudioSource>();
        music.AddComponent<AudioSource>();
        music.AddComponent<Music_RandomOST_Script>();
        var intro = Make("Intro", null).AddComponent<Intro_Script>();
        // Intro_Script reaches the logo renderer and the object that carries the save script
        // through these two fields.
        intro.SYLogo = logo;
        intro.SteamworksObject = steam;
    }

    void Puzzle()
    {
        Forget();
        var camera = Make("Main Camera", null);
        // Puts the camera 10 units along negative z from the board, which stays at the origin.
        camera.transform.position = new Vector3(0, 0, -10);
        camera.AddComponent<Camera>();
        camera.AddComponent<CameraFilterPack_Distortion_Dissipation>();
        camera.AddComponent<CameraFilterPack_FX_8bits>();
        camera.AddComponent<CameraFilterPack_FX_Plasma>();
        // This filter is added switched off, while the other three start enabled.
        camera.AddComponent<CameraFilterPack_OldFilm_Cutting2>().enabled = false;

        // The board: a plane of 9.78 by 9.8 units that the camera, 5 units high, shows whole.
        var board = Make("mConvay1", null);
        Board = board.AddComponent<MeshRenderer>();
        // The collider matches the board's plane. Session.Cell turns a cell index into a click
        // inside these bounds: for cell 40, x = 640 + (−4.89 + 40.5 × 9.78 / 80) × 72 ≈ 644.4.
        board.AddComponent<BoxCollider>().size = new Vector3(9.78f, 9.8f, 0.1f);
        var g = Game = board.AddComponent<mConvay1>();
        // Gives an 80 by 80 grid. Show prints one character per cell, and Session.Board takes the
        // first 80 lines of that output.
        g.width = g.height = 80;

        // Main menu and level selection start visible and the in-game canvas starts hidden. The
        // tests read the in-game canvas's activeSelf to see whether a level has opened.
        var menu = Canvas("Canvas_MainMenu", true);
        g.Canvas_MainMenu = menu;
        Button(menu, "Button_PlayColored", g.Button_PlayColored_Click);
        Button(menu, "Button_PlayBW", g.Button_PlayBW_Click);
        Button(menu, "Button_Simulation", g.Button_SimulationMode_Click);
        Button(menu, "Button_Settings", g.Button_MainMenu_Settings_Click);
        // The settings buttons and their labels are stored on the game so it can show them and
        // rewrite their texts. The tests find them inactive until Settings is pressed.
        g.Button_Difficulty = Button(menu, "Button_Difficulty", g.Button_MainMenu_Difficulty_Click);
        // Starts empty. The game fills it from the stored level, for example "Difficulty level:
        // Medium" for 2.
        g.DifficultyText = Text(g.Button_Difficulty.gameObject, "DifficultyText", "");
        g.Button_Music = Button(menu, "Button_Music", g.Button_MainMenu_Music_Click);
        g.MusicText = Text(g.Button_Music.gameObject, "MusicText", "Music: On");
        g.Button_DifferenceOnlyMode = Button(menu, "Button_DifferenceOnlyMode", g.Button_MainMenu_DifferenceOnlyMode_Click);
        g.DifferenceOnlyMode_Text = Text(g.Button_DifferenceOnlyMode.gameObject, "DifferenceOnlyMode_Text", "\"Difference only\" mode: Off");
        Button(menu, "Button_Credits", g.Button_MainMenu_Credits_Click);
        Button(menu, "Button_Wiki", g.Button_Wiki_Click);
        Button(menu, "Button_Exit", g.Button_MainMenu_Exit_Click);

        var select = Canvas("Canvas_LevelSelection", true);
        g.Canvas_LevelSelection = select;
        // These two register under the method names, so the commands are "ui LevelLeft" and "ui
        // LevelRight".
        Button(select, "Button_LevelLeft", g.LevelLeft);
        Button(select, "Button_LevelRight", g.LevelRight);
        Button(select, "Button_Menu_LevelSelection", g.Button_Menu_LevelSelection_Click);
        // Only the label's GameObject is kept on the game, but the Text component is still
        // reachable through Texts.
        g.Text_PersonalBest = Text(select.gameObject, "Text_PersonalBest", "").gameObject;

        var play = Canvas("Canvas_InGame", false);
        g.Canvas_InGame = play;
        g.Text_CurrentPixels = Text(play.gameObject, "Text_CurrentPixels", "");
        g.Button_Pause = Button(play, "Button_Pause", g.Button_Pause_Click);
        // Each sprite has only its name set. The game swaps them onto button images, and the tests
        // compare them by reference.
        g.Sprite_Button_Play = Sprite("Play");
        g.Sprite_Button_Pause = Sprite("Pause");
        g.Button_Speed = Button(play, "Button_Speed", g.Button_ChangeSpeed_Click);
        g.Sprite_Speed_1 = Sprite("Speed_1");
        g.Sprite_Speed_2 = Sprite("Speed_2");
        g.Sprite_Speed_3 = Sprite("Speed_3");
        g.Button_Dot = Button(play, "Button_Dot", g.Button_ClickMode1);
        g.Sprite_Button_Dot_Off = Sprite("Dot_Off");
        g.Sprite_Button_Dot_On = Sprite("Dot_On");
        g.Button_Glider = Button(play, "Button_Glider", g.Button_ClickMode2);
        g.Sprite_Button_Glider_On = Sprite("Glider_On");
        g.Sprite_Button_Glider_Off = Sprite("Glider_Off");
        g.Button_LWSS1 = Button(play, "Button_LWSS1", g.Button_ClickMode3);
        g.Sprite_Button_LWSS1_Off = Sprite("LWSS1_Off");
        g.Sprite_Button_LWSS1_On = Sprite("LWSS1_On");
        g.Button_LWSS2 = Button(play, "Button_LWSS2", g.Button_ClickMode4);
        g.Sprite_Button_LWSS2_Off = Sprite("LWSS2_Off");
        g.Sprite_Button_LWSS2_On = Sprite("LWSS2_On");
        Button(play, "Button_Menu_InGame", g.Button_Menu_InGame_Click);
        Button(play, "Button_GenerateCode", g.Button_GenerateCode_Click);

        // Each clip is mono, with 22050 samples at 44100 Hz, so it lasts half a second.
        g.AudioClip1 = AudioClip.Create("Effect1", 22050, 1, 44100, false);
        g.AudioClip2 = AudioClip.Create("Effect2", 22050, 1, 44100, false);
        g.AudioClip3 = AudioClip.Create("Effect3", 22050, 1, 44100, false);
        g.AudioClip4 = AudioClip.Create("Effect4", 22050, 1, 44100, false);
        g.AudioClip5 = AudioClip.Create("Effect5", 22050, 1, 44100, false);
        g.GreenPortal_RoundAnimation = Make("GreenPortal_RoundAnimation", null);
        g.GreenPortal_RoundAnimation.AddComponent<EffectSettings>();
        g.GreenPortal_WinAnimation = Make("GreenPortal_WinAnimation", null);
        g.GreenPortal_WinAnimation.AddComponent<EffectSettings>();
        // An empty object. The tests check its activeSelf after level one is solved with a single
        // glider.
        g.OneGliderSolution = Make("OneGliderSolution", null);

        // The backdrop's effect scripts, one object each.
        Make("F3DNebula", null).AddComponent<F3DNebula>();
        // At 30 degrees a second, 140 updates at 60 frames a second turn it 70 degrees, as the
        // effect test expects.
        Make("F3DTurnTable", null).AddComponent<F3DTurnTable>().speed = 30;
        Make("F3DTurnTable_Z", null).AddComponent<F3DTurnTable_Z>().speed = 45;
        var trail = Make("F3DTrailExample", null).AddComponent<F3DTrailExample>();
        // Mult sets the radius and TimeMult the angular speed of the path. At time t the test
        // expects x = sin(3t) × 2.
        trail.Mult = 2;
        trail.TimeMult = 3;
        var turret = Make("F3DBurnoutExample", null);
        turret.AddComponent<F3DBurnoutExample>();
        // Children of the burnout object. The test reads each renderer's material text as
        // _BurnOut=value.
        Make("TurretBase", turret).AddComponent<MeshRenderer>();
        Make("TurretGun", turret).AddComponent<MeshRenderer>();
        Make("F3DDummyEvent", null).AddComponent<F3DDummyEvent>();
        // LazyLoad is given a separate object to reveal, and ScriptTests times when that object
        // appears.
        Make("LazyLoad", null).AddComponent<LazyLoad>().GO = Make("LazyLoaded", null);
    }

    static GameObject Make(string name, GameObject parent)
    {
        var go = new GameObject(name);
        // With a null parent the object stays at the scene root.
        if (parent != null) go.transform.parent = parent.transform;
        return go;
    }

    Canvas Canvas(string name, bool active)
    {
        var canvas = Make(name, null).AddComponent<Canvas>();
        // The Canvas is added before the activity is set, so an inactive canvas still has its
        // component.
        canvas.gameObject.SetActive(active);
        Canvases.Add(canvas);
        return canvas;
    }

    Text Text(GameObject parent, string name, string text)
    {
        var label = Make(name, parent).AddComponent<Text>();
        label.text = text;
        // Uses the indexer, so a repeated name overwrites instead of throwing.
        Texts[name] = label;
        return label;
    }

    // A button whose OnClick calls onClick; the ui command finds it by that method's name.
    Button Button(Canvas canvas, string name, UnityAction onClick)
    {
        var go = Make(name, canvas.gameObject);
        var button = go.AddComponent<Button>();
        // This Image becomes button.image. The game sets its overrideSprite to show the speed and
        // click-mode sprites.
        button.image = go.AddComponent<Image>();
        button.onClick.AddListener(onClick);
        // The key comes from the delegate's method. Two buttons with the same handler would share
        // one entry, and the later button would win.
        Buttons[onClick.Method.Name] = button;
        return button;
    }

    static Sprite Sprite(string name) => new Sprite { name = name };
}
