using System;
using System.Globalization;
using System.IO;
using System.Linq;
using UnityEngine;

/// <summary>
/// Example host: loads the game's scenes on the stand-in engine, starting with the intro, and
/// plays them from typed commands, one a line. The end of the input quits the game.
/// </summary>
public static class Program
{
    public static void Main()
    {
        // As a Unity build keeps its data beside the program, in a folder named after it, and the
        // player's files in a folder of the user's.
        Application.dataPath = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Example_Data");
        Application.persistentDataPath = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Example");
        Directory.CreateDirectory(Application.persistentDataPath);
        var scenes = new Scenes();
        scenes.Register();
        Engine.Boot("Intro");
        // As a Unity build shows its first frame, and so starts the scripts, before any input.
        Engine.Frame();
        string line;
        while (Engine.Running && (line = Console.ReadLine()) != null) Run(scenes, line);
        Application.Quit();
    }

    public static void Run(Scenes scenes, string line)
    {
        var words = line.Split((char[])null, StringSplitOptions.RemoveEmptyEntries);
        switch (words.FirstOrDefault())
        {
            case null:
                break;
            case "frames":
                for (var n = int.Parse(words[1]); n > 0 && Engine.Running; n--) Engine.Frame();
                break;
            case "click":
                Engine.Click(float.Parse(words[1], CultureInfo.InvariantCulture), float.Parse(words[2], CultureInfo.InvariantCulture));
                break;
            case "key":
                Engine.Key(words[1]);
                break;
            case "ui":
                if (scenes.Buttons.TryGetValue(words[1], out var button)) Engine.Press(button);
                else Console.WriteLine("No button calls " + words[1] + ".");
                break;
            case "show":
                Show(scenes);
                break;
            case "objects":
                foreach (var go in Engine.Objects)
                    Console.WriteLine(go.name + (go.activeInHierarchy ? " active" : " inactive") + " position " + go.transform.position +
                        " rotation " + go.transform.rotation + " scale " + go.transform.localScale + " " + go.GetComponent<Renderer>()?.material);
                break;
            case "quit":
                Application.Quit();
                break;
            default:
                Console.WriteLine("Commands: frames N, click X Y, key NAME, ui NAME, show, objects, quit.");
                break;
        }
    }

    // Column i and row j of the board (row 0 at the top) sit where a click changes cell [i, j]:
    // '.' dead, 'O' white (a cell placed or drawn as a level starts, or any cell in black and
    // white), '+' yellow (born this step), 'o' cyan (a survivor, and the zone border while paused).
    static void Show(Scenes scenes)
    {
        var texture = scenes.Board?.material.GetTexture("_MainTex") as Texture2D;
        if (texture == null) Console.WriteLine("No board in this scene yet.");
        else
            for (var j = 0; j < texture.height; j++)
                Console.WriteLine(new string(Enumerable.Range(0, texture.width).Select(i => Glyph(texture.GetPixel(j, i))).ToArray()));
        foreach (var canvas in scenes.Canvases.Where(c => c.gameObject.activeInHierarchy)) Console.WriteLine("Canvas: " + canvas.gameObject.name);
        foreach (var text in scenes.Texts) Console.WriteLine(text.Key + ": " + text.Value.text);
    }

    static char Glyph(Color c) =>
        c.r == 1 && c.g == 1 ? (c.b == 1 ? 'O' : c.b == 0 ? '+' : '?') :
        c.r == 0 && c.g == 0 && c.b == 0 ? '.' :
        c.r == 0 && c.g == 1 && c.b == 1 ? 'o' : '?';
}
