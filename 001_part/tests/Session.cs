using System;
using System.Globalization;
using System.IO;
using System.Linq;
using UnityEngine;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

/// <summary>
/// One run of the game as the example starts it, on a fresh engine and save folder, played with
/// the example's commands; what the game logs is kept.
/// </summary>
public sealed class Session : IDisposable
{
    readonly TextWriter console = Console.Out;
    readonly StringWriter log = new StringWriter();
    public readonly string Folder = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName());
    public readonly Scenes Scenes = new Scenes();

    public Session()
    {
        Directory.CreateDirectory(Folder);
        Console.SetOut(log);
        Restart();
    }

    // A new start of the program with the same save folder.
    public void Restart()
    {
        Engine.Reset();
        Application.persistentDataPath = Folder;
        Scenes.Register();
        Engine.Boot("Intro");
    }

    public string Log => log.ToString();

    // Runs the commands and returns what they printed.
    public string Play(params string[] commands)
    {
        var from = log.GetStringBuilder().Length;
        foreach (var command in commands) Program.Run(Scenes, command);
        return log.ToString().Substring(from);
    }

    // Skips the intro with a click and lets the puzzle scene start.
    public void ToPuzzle() => Play("frames 1", "click 1 1", "frames 2");

    // Starts colour or black-and-white play and waits out the one-second guard on board clicks.
    public void Choose(string mode) => Play("ui " + mode, "frames 61");

    // The click that reaches cell [i, j] of the 80 by 80 board (9.78 by 9.8 units, 72 pixels a unit).
    public static string Cell(int i, int j) => string.Format(CultureInfo.InvariantCulture, "click {0} {1}",
        640 + (-4.89 + (i + 0.5) * 9.78 / 80) * 72, 360 + (4.9 - (j + 0.5) * 9.8 / 80) * 72);

    // The board as show prints it: row j, column i.
    public string[] Board() => Play("show").Split(new[] { Environment.NewLine }, StringSplitOptions.None).Take(80).ToArray();

    public T Find<T>(string name) => GameObject.Find(name).GetComponent<T>();

    public void Dispose()
    {
        Console.SetOut(console);
        Engine.Reset();
        Directory.Delete(Folder, true);
    }
}
