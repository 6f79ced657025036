/*
 * Plays the whole game through Session, which feeds command lines to Program.Run and captures what
 * is printed. The tests then check the board as show prints it, label texts, PlayerPrefs values
 * and the log. xUnit makes a new instance for every test, so each test gets a fresh engine and an
 * empty save folder, and Dispose removes them. Restart inside a test keeps the folder, and this is
 * how a save written in one start is read by the next. Most tests skip the intro with ToPuzzle,
 * choose a mode with Choose and open a level with Open. Their frame counts follow the game's
 * timings, such as 50 frames for a level change at 60 frames a second.
 */
using System;
using System.IO;
using System.Linq;
using System.Text.RegularExpressions;
using UnityEngine;
using UnityEngine.UI;
using Xunit;

// The game as the example builds its scenes, played through the example's commands.
public class GameTests : IDisposable
{
    readonly Session game = new Session();

    public void Dispose() => game.Dispose();

    /// <summary>
    /// Counts every character other than '.', whatever its colour.
    /// </summary>
    int Cells() => game.Board().Sum(row => row.Count(c => c != '.'));

    /// <summary>
    /// Takes the index of the first live cell in each row that has one, then the smallest of those.
    /// It throws on an empty board, because Min then has no rows to work on.
    /// </summary>
    int LeftmostColumn() => game.Board().Where(row => row.Any(c => c != '.')).Min(row => row.IndexOf(row.First(c => c != '.')));

    /// <summary>
    /// Throws KeyNotFoundException if no label of that name exists in the current scene.
    /// </summary>
    string Text(string name) => game.Scenes.Texts[name].text;

    // Opens the highlighted level with a click on the board.
    void Open() => game.Play(Session.Cell(40, 40), "frames 2");

    [Fact]
    public void IntroSeedsDefaultsLoadsTheSaveAndGoesOnAfter350Frames()
    {
        // By the first frame the intro has seeded all 62 puzzle keys to 10000 and the difficulty
        // to 2. It has also tried the save file, which is not there in a new folder.
        game.Play("frames 1");
        Assert.All(Enumerable.Range(1, 31), n => Assert.Equal(10000, PlayerPrefs.GetInt("Puzzle" + n)));
        Assert.All(Enumerable.Range(1, 31), n => Assert.Equal(10000, PlayerPrefs.GetInt("Puzzle" + n + "_Hard")));
        Assert.Equal(2, PlayerPrefs.GetInt("DifficultyLevel"));
        Assert.Contains("SaveGame: Load failed! No data file.", game.Log);

        // After 350 frames in all the puzzle scene is still not built; the following frame builds
        // it.
        game.Play("frames 349");
        Assert.Null(game.Scenes.Game);
        game.Play("frames 1");
        Assert.NotNull(game.Scenes.Game);
    }

    [Fact]
    public void AClickOrAKeySkipsTheIntro()
    {
        game.Play("frames 1", "click 5 5", "frames 1");
        Assert.NotNull(game.Scenes.Game);

        // Restart gives each key a fresh intro with the same save folder.
        foreach (var key in new[] { "Space", "Return", "Cancel" })
        {
            game.Restart();
            game.Play("frames 1", "key " + key, "frames 1");
            Assert.NotNull(game.Scenes.Game);
        }
    }

    [Fact]
    public void ExitWritesTheSaveThatTheNextRunRestores()
    {
        game.ToPuzzle();
        // Changed after loading, so the value can only come back after Restart through the save
        // written on exit.
        PlayerPrefs.SetInt("Puzzle3", 77);
        // One difficulty press moves the level from 2 (Medium) to 3 (Hard) before exit, so the
        // save must carry the difficulty too.
        game.Play("ui Button_MainMenu_Settings_Click", "ui Button_MainMenu_Difficulty_Click", "frames 1", "ui Button_MainMenu_Exit_Click", "frames 1");
        // Engine.Running going false is what ends the read loop in Program.Main.
        Assert.False(Engine.Running);
        Assert.Contains("SaveGame: Save ok!", game.Log);

        game.Restart();
        game.ToPuzzle();
        Assert.Equal(77, PlayerPrefs.GetInt("Puzzle3"));
        Assert.Equal(3, PlayerPrefs.GetInt("DifficultyLevel"));
        Assert.Equal("Difficulty level: Hard", Text("DifficultyText"));
    }

    [Fact]
    public void MusicPlaysAtPointEightGoesOnFromClipToClipAndTheMusicButtonStopsIt()
    {
        game.Play("frames 1");
        var music = game.Find<AudioSource>("GameObject_MusicPlayer");
        Assert.Equal(0.8f, music.volume);
        Assert.True(music.isPlaying);

        // Checked once a second for ten seconds, so music must still be playing after any clip in
        // that time ends.
        for (var second = 0; second < 10; second++)
        {
            game.Play("frames 60");
            Assert.True(music.isPlaying);
        }

        game.Play("ui Button_MainMenu_Settings_Click", "ui Button_MainMenu_Music_Click", "frames 1");
        Assert.Equal(0f, music.volume);
        Assert.Equal("Music: Off", Text("MusicText"));

        // The next start finds the setting stored as off.
        game.Restart();
        // Stored before the first frame of the new start, so the intro reads music as off.
        PlayerPrefs.SetInt("Music_Available", 0);
        game.Play("frames 1");
        Assert.Equal(0f, game.Find<AudioSource>("GameObject_MusicPlayer").volume);
    }

    [Fact]
    public void SettingsShowTheirButtonsCycleDifficultyToggleDifferenceOnlyAndLinkOut()
    {
        game.ToPuzzle();
        Assert.False(game.Scenes.Buttons["Button_MainMenu_Difficulty_Click"].gameObject.activeSelf);
        game.Play("ui Button_MainMenu_Settings_Click", "frames 1");
        Assert.True(new[] { "Button_MainMenu_Difficulty_Click", "Button_MainMenu_Music_Click", "Button_MainMenu_DifferenceOnlyMode_Click" }
            .All(b => game.Scenes.Buttons[b].gameObject.activeSelf));

        // Pressing the button steps Medium, Hard, Easy and then back to Medium: three presses
        // return to the start.
        Assert.Equal("Difficulty level: Medium", Text("DifficultyText"));
        foreach (var level in new[] { "Hard", "Easy", "Medium" })
        {
            game.Play("ui Button_MainMenu_Difficulty_Click", "frames 1");
            Assert.Equal("Difficulty level: " + level, Text("DifficultyText"));
        }

        game.Play("ui Button_MainMenu_DifferenceOnlyMode_Click", "frames 1");
        Assert.Equal("\"Difference only\" mode: On", Text("DifferenceOnlyMode_Text"));
        game.Play("ui Button_MainMenu_DifferenceOnlyMode_Click", "frames 1");
        Assert.Equal("\"Difference only\" mode: Off", Text("DifferenceOnlyMode_Text"));

        Assert.Contains("Steam: overlay opens https://wikipedia.org/wiki/Conway%27s_Game_of_Life", game.Play("ui Button_Wiki_Click", "frames 1"));
        game.Play("ui Button_MainMenu_Credits_Click", "frames 1");
        // Credits empties Scenes, and the board object is gone from the engine as well.
        Assert.Null(game.Scenes.Game);
        Assert.Null(GameObject.Find("mConvay1"));
    }

    [Fact]
    public void LevelSelectWrapsBlocksLevelsAfterAnUnsolvedOneAndOpensAnOpenOne()
    {
        game.ToPuzzle();
        game.Choose("Button_PlayColored_Click");
        // From level 1, left wraps to level 31. That level is blocked because the level before it
        // has no best.
        Assert.Contains("Level number:31", game.Play("ui LevelLeft", "frames 50"));
        Assert.Equal("Level blocked", Text("Text_PersonalBest"));
        // Right from 31 wraps back to level 1.
        Assert.Contains("Level number:1", game.Play("ui LevelRight", "frames 50"));
        // A click after the first of two quick changes has ended, while the second still runs,
        // does not open the level either.
        game.Play("ui LevelLeft", "frames 20", "ui LevelRight", "frames 25", Session.Cell(40, 40), "frames 30");
        Assert.False(game.Scenes.Game.Canvas_InGame.gameObject.activeSelf);
        // A click while the next level is still being drawn does not open it.
        Assert.Contains("Level number:2", game.Play("ui LevelRight", "frames 1", Session.Cell(40, 40), "frames 49"));
        Assert.False(game.Scenes.Game.Canvas_InGame.gameObject.activeSelf);
        Assert.Equal("Level blocked", Text("Text_PersonalBest"));
        Open();
        Assert.False(game.Scenes.Game.Canvas_InGame.gameObject.activeSelf);

        game.Play("ui LevelLeft", "frames 50");
        // The label shows the level in five binary digits, so 1 prints as L00001 and 8 as L01000.
        Assert.Equal("L00001 // Personal best: ?", Text("Text_PersonalBest"));
        Open();
        Assert.True(game.Scenes.Game.Canvas_InGame.gameObject.activeSelf);
        Assert.False(game.Scenes.Game.Canvas_LevelSelection.gameObject.activeSelf);
    }

    [Fact]
    public void ColourPlaySolvesLevelOneWithOneGliderAndSavesTheBest()
    {
        game.ToPuzzle();
        game.Choose("Button_PlayColored_Click");
        Open();
        var before = Cells();
        // At Medium a click at cell (60, 20) changes nothing. A click at (20, 18) adds five cells,
        // which is the default click mode's pattern.
        game.Play(Session.Cell(60, 20), "frames 1");
        Assert.Equal(before, Cells());
        game.Play(Session.Cell(20, 18), "frames 1");
        Assert.Equal(before + 5, Cells());

        // Leaving unsolved puts the level back as it starts.
        game.Play("ui Button_Menu_InGame_Click", "frames 2");
        // Reopening shows the starting count again, with no glider left from before.
        Open();
        Assert.Equal(before, Cells());
        game.Play(Session.Cell(20, 18), "frames 1");

        // The level opens paused, so the pause button here starts the run.
        game.Play("ui Button_Pause_Click", "frames 20");
        Assert.StartsWith("Unstable cells: ", Text("Text_CurrentPixels"));
        game.Play("frames 320");
        Assert.Equal("Level Solved! Points used: 5", Text("Text_CurrentPixels"));
        Assert.Contains("MEDIUM: Level Solved", game.Log);
        // Colour play at Medium keeps its best under the plain key PuzzleN.
        Assert.Equal(5, PlayerPrefs.GetInt("Puzzle1"));

        game.Play("ui Button_Menu_InGame_Click", "frames 1");
        Assert.Equal("L00001 // Personal best: 5", Text("Text_PersonalBest"));
        Assert.True(game.Scenes.Game.OneGliderSolution.activeSelf);
    }

    [Fact]
    public void BlackAndWhitePlayIsSolvedBelowTenCellsAndSavedUnderHard()
    {
        game.ToPuzzle();
        // Level 8 opens only if level 7 has a best below the default.
        PlayerPrefs.SetInt("Puzzle7_Hard", 40);
        game.Choose("Button_PlayBW_Click");
        // Seven right steps at 50 frames each go from level 1 to level 8.
        for (var level = 2; level <= 8; level++) game.Play("ui LevelRight", "frames 50");
        Assert.Equal("L01000 // Personal best: ?", Text("Text_PersonalBest"));
        Open();
        game.Play(Session.Cell(13, 23), "frames 1", "ui Button_Pause_Click", "frames 20");
        Assert.Matches("Living cells: \\d+ < 10", Text("Text_CurrentPixels"));
        // Red is the colour the label shows while fewer than 10 cells are alive.
        Assert.Equal(Color.red, game.Scenes.Texts["Text_CurrentPixels"].color);

        game.Play("frames 280");
        Assert.Equal("Level Solved! Points used: 5", Text("Text_CurrentPixels"));
        Assert.Contains("HARD: Level Solved", game.Log);
        // Black-and-white play stores its best under the _Hard key and leaves the plain key at its
        // default.
        Assert.Equal(5, PlayerPrefs.GetInt("Puzzle8_Hard"));
        Assert.Equal(10000, PlayerPrefs.GetInt("Puzzle8"));
    }

    [Fact]
    public void TheSandboxFillsAtRandomClearsAndUnlocksItsAchievement()
    {
        game.ToPuzzle();
        Assert.Contains("Steam: SetAchievement BACH_SIM", game.Play("ui Button_SimulationMode_Click", "frames 61"));
        Assert.Equal("R - Random | C - Clean", Text("Text_CurrentPixels"));
        Assert.Equal(0, Cells());

        game.Play("key r", "frames 1");
        // The fill is random, so only a range over the 6400 cells is checked.
        Assert.InRange(Cells(), 1000, 3200);
        game.Play("key c", "frames 1");
        Assert.Equal(0, Cells());

        // A glider goes down only where all five cells fit: not on the bottom row or column 1,
        // but on the right edge, which it does not pass.
        game.Play(Session.Cell(40, 79), "frames 1", Session.Cell(1, 40), "frames 1");
        Assert.Equal(0, Cells());
        game.Play(Session.Cell(79, 40), "frames 1");
        Assert.Equal(5, Cells());
        Assert.DoesNotContain("Exception", game.Log);
    }

    [Fact]
    public void TheSpeedButtonCyclesItsSpritesAndGenerateCodeListsEveryLiveCell()
    {
        game.ToPuzzle();
        game.Choose("Button_PlayColored_Click");
        Open();
        var g = game.Scenes.Game;
        var speed = g.Button_Speed.image;
        foreach (var sprite in new[] { g.Sprite_Speed_3, g.Sprite_Speed_1, g.Sprite_Speed_2 })
        {
            game.Play("ui Button_ChangeSpeed_Click", "frames 1");
            // From the starting speed the button shows Speed_3, then Speed_1, then Speed_2.
            Assert.Same(sprite, speed.overrideSprite);
        }

        var code = game.Play("ui Button_GenerateCode_Click", "frames 1");
        // Each white cell must produce exactly one world[i,j,0] = 1; entry. Cell (41, 71) is one
        // of level one's starting cells.
        Assert.Equal(game.Board().Sum(row => row.Count(c => c == 'O')), Regex.Matches(code, @"world\[\d+,\d+,0\] = 1; ").Count);
        Assert.Contains("world[41,71,0] = 1; ", code);
    }

    [Fact]
    public void TheEffectScriptsMoveTurnAndFadeTheirObjects()
    {
        game.ToPuzzle();
        // One frame of the puzzle scene has run; 139 more make 140 updates, at frame 142.
        var nebula = GameObject.Find("F3DNebula").transform;
        // After one update z has moved by −1000 per second over 1/60 of a second.
        Assert.Equal(-1000 / 60f, nebula.position.z, 2);
        game.Play("frames 139");
        Assert.InRange(nebula.position.z, 1960, 1990);
        Assert.InRange(nebula.localScale.x, 200, 799);
        Assert.Equal(Math.Round(nebula.localScale.x), nebula.localScale.x);

        var turn = GameObject.Find("F3DTurnTable").transform.rotation;
        // 30 degrees a second × 140/60 s = 70 degrees about y. A quaternion holds the sine of half
        // the angle, so y = sin(35°).
        Assert.Equal(Math.Sin(70 * Math.PI / 360), turn.y, 3);
        Assert.Equal(0, turn.z, 5);
        var turnZ = GameObject.Find("F3DTurnTable_Z").transform.rotation;
        // 45 degrees a second × 140/60 s = 105 degrees about z.
        Assert.Equal(Math.Sin(105 * Math.PI / 360), turnZ.z, 3);

        var t = 142 / 60f;
        var trail = GameObject.Find("F3DTrailExample").transform.position;
        Assert.Equal(Math.Sin(t * 3) * 2, trail.x, 3);
        Assert.Equal(Math.Cos(t * 3) * 2, trail.z, 3);

        // Lerp from 0 to 2 by sin(t)/2, formatted to two places as the material prints it.
        var burn = Mathf.Lerp(0, 2, Mathf.Sin(t) / 2).ToString("0.00");
        Assert.Equal("_BurnOut=" + burn, GameObject.Find("TurretBase").GetComponent<Renderer>().material.ToString());
        Assert.Equal("_BurnOut=" + burn, GameObject.Find("TurretGun").GetComponent<Renderer>().material.ToString());
        Assert.True(GameObject.Find("LazyLoaded").activeSelf);
        Assert.DoesNotContain("Exception", game.Log);
    }

    [Fact]
    public void MediumAndHardTakeCellsOnlyAboveTheirBorders()
    {
        game.ToPuzzle();
        game.Choose("Button_PlayColored_Click");
        Open();
        game.Play("ui Button_ClickMode1", "frames 1", Session.Cell(20, 19), "frames 1", Session.Cell(20, 20), "frames 1");
        var board = game.Board();
        // The board is indexed [row][column], so board[19][20] is cell (20, 19). 'O' means it was
        // placed, while cell (20, 20) stays cyan as the Medium border.
        Assert.Equal('O', board[19][20]);
        Assert.Equal('o', board[20][20]);

        game.Play("ui Button_Menu_InGame_Click", "ui Button_Menu_LevelSelection_Click", "frames 1", "ui Button_MainMenu_Settings_Click",
            "ui Button_MainMenu_Difficulty_Click", "frames 1");
        game.Choose("Button_PlayColored_Click");
        Open();
        game.Play(Session.Cell(15, 14), "frames 1", Session.Cell(15, 15), "frames 1");
        board = game.Board();
        Assert.Equal('O', board[14][15]);
        Assert.Equal('o', board[15][15]);
    }

    [Fact]
    public void EachSpeedStepsEveryFifthSecondOrEveryFrame()
    {
        game.ToPuzzle();
        game.Choose("Button_SimulationMode_Click");
        // The click lands while the sandbox is paused, and one frame after unpausing starts the
        // run.
        game.Play(Session.Cell(10, 10), "ui Button_Pause_Click", "frames 1");
        foreach (var cells in new[] { 5, 10, 2 })
        {
            var from = LeftmostColumn();
            game.Play("frames 40");
            Assert.Equal(from + cells, LeftmostColumn());
            // No frame runs between the speed change and the next measure, so each 40-frame span
            // runs at a single speed.
            game.Play("ui Button_ChangeSpeed_Click");
        }
    }

    [Fact]
    public void AColourLevelIsSolvedOnlyByTwoStepsWithoutBirthsInTheSameRun()
    {
        game.ToPuzzle();
        // Level 3 opens only if level 2 has a best.
        PlayerPrefs.SetInt("Puzzle2", 50);
        game.Choose("Button_PlayColored_Click");
        game.Play("ui LevelRight", "frames 50", "ui LevelRight", "frames 50");
        Open();
        // Level 3 has no births on its first counted step, but has them on the next.
        game.Play("ui Button_Pause_Click", "frames 4", "ui Button_Pause_Click", "ui Button_Menu_InGame_Click", "frames 2");
        Open();
        game.Play("ui Button_Pause_Click", "frames 20");
        Assert.StartsWith("Unstable cells: ", Text("Text_CurrentPixels"));
        // No best is stored, because the two steps without births never came in the same run.
        Assert.Equal(10000, PlayerPrefs.GetInt("Puzzle3"));
    }

    [Fact]
    public void ABestIsReplacedOnlyByALowerScore()
    {
        game.ToPuzzle();
        // A best of 3 is below the five cells the glider uses, so it must stay.
        PlayerPrefs.SetInt("Puzzle1", 3);
        game.Choose("Button_PlayColored_Click");
        Open();
        game.Play(Session.Cell(20, 18), "frames 1", "ui Button_Pause_Click", "frames 340");
        Assert.Equal("Level Solved! Points used: 5", Text("Text_CurrentPixels"));
        Assert.Equal(3, PlayerPrefs.GetInt("Puzzle1"));
    }
}
