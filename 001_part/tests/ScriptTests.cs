/*
 * Tests the save script and the lazy-loading script, each on a bare object, with no scene built.
 * The constructor resets the engine, points both data folders at a new temporary folder and gives
 * the 63 keys the values 1 to 63 in order. A final check against Enumerable.Range(1, 63) therefore
 * proves that no key was lost or overwritten. Dispose resets the engine again and deletes the
 * folder.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Runtime.Serialization;
using System.Runtime.Serialization.Formatters.Binary;
using UnityEngine;
using Xunit;

// The scripts on the stand-in engine, each in an object of its own.
public class ScriptTests : IDisposable
{
    /// <summary>
    /// 31 plain puzzle keys, then 31 _Hard keys, then DifficultyLevel: 63 keys in that order.
    /// </summary>
    static readonly string[] Keys = Enumerable.Range(1, 31).Select(n => "Puzzle" + n)
        .Concat(Enumerable.Range(1, 31).Select(n => "Puzzle" + n + "_Hard")).Concat(new[] { "DifficultyLevel" }).ToArray();

    readonly string folder = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName());
    readonly SaveGame_Script save;

    public ScriptTests()
    {
        Engine.Reset();
        Directory.CreateDirectory(folder);
        // The data folder of an installed game may not be writable; this one does not even exist.
        Application.dataPath = Path.Combine(folder, "Example_Data");
        Application.persistentDataPath = folder;
        save = new GameObject("SteamworksObject").AddComponent<SaveGame_Script>();
        for (var k = 0; k < Keys.Length; k++) PlayerPrefs.SetInt(Keys[k], k + 1);
    }

    public void Dispose()
    {
        Engine.Reset();
        Directory.Delete(folder, true);
    }

    [Fact]
    public void SaveThenLoadRestoresEveryPuzzleAndTheDifficulty()
    {
        save.SaveGame_Save();
        // Every key is overwritten, so only a working load can bring 1 to 63 back.
        foreach (var key in Keys) PlayerPrefs.SetInt(key, 10000);

        save.SaveGame_Load();
        Assert.Equal(Enumerable.Range(1, 63), Keys.Select(PlayerPrefs.GetInt));
    }

    [Fact]
    public void ASaveFileNamingAnotherTypeIsRefusedAndChangesNothing()
    {
        using (var file = File.Create(Path.Combine(folder, "Bacteria_SaveFile.dat")))
            new BinaryFormatter().Serialize(file, new List<int> { 10000 });

        // The file holds a List<int> under the save's name. The load throws SerializationException
        // before any key is changed.
        Assert.Throws<SerializationException>(() => save.SaveGame_Load());
        Assert.Equal(Enumerable.Range(1, 63), Keys.Select(PlayerPrefs.GetInt));
    }

    [Fact]
    public void WithNoSaveFileLoadChangesNothing()
    {
        save.SaveGame_Load();
        Assert.Equal(Enumerable.Range(1, 63), Keys.Select(PlayerPrefs.GetInt));
    }

    [Fact]
    public void LazyLoadShowsItsObjectAfterTheDelayUnlessDisabledFirst()
    {
        GameObject shown = null, lazy = null;
        Engine.Scene("Lazy", () =>
        {
            shown = new GameObject("Shown");
            lazy = new GameObject("LazyLoad");
            lazy.AddComponent<LazyLoad>().GO = shown;
        });
        Engine.Boot("Lazy");

        Assert.False(shown.activeSelf);
        // 17 frames after Boot the object is still hidden, and the 18th frame shows it.
        for (var frame = 1; frame < 18; frame++) Engine.Frame();
        Assert.False(shown.activeSelf);
        Engine.Frame();
        Assert.True(shown.activeSelf);

        // Turning LazyLoad off hides its object again at once.
        lazy.SetActive(false);
        Assert.False(shown.activeSelf);
        lazy.SetActive(true);
        for (var frame = 1; frame < 10; frame++) Engine.Frame();
        // LazyLoad is switched off 9 frames into a new wait, and 29 more frames pass without the
        // object being shown.
        lazy.SetActive(false);
        for (var frame = 1; frame < 30; frame++) Engine.Frame();
        Assert.False(shown.activeSelf);
    }
}
