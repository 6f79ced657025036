// Stand-in for the Unity engine (not rebuilt here): audio clips and sources that keep time but
// make no sound, only logging each clip they start, and Resources, which loads the clips of a
// Resources folder beside the program.
using System;
using System.IO;
using System.Linq;

namespace UnityEngine
{
    public class AudioClip : Object
    {
        public float length { get; private set; }

        public static AudioClip Create(string name, int lengthSamples, int channels, int frequency, bool stream) =>
            new AudioClip { name = name, length = (float)lengthSamples / frequency };

        // A clip from a WAV file: its length is the size of its data over its bytes a second.
        internal static AudioClip FromWav(string path)
        {
            var bytes = File.ReadAllBytes(path);
            int byteRate = 0, data = 0;
            for (var at = 12; at + 8 <= bytes.Length; at += 8 + BitConverter.ToInt32(bytes, at + 4))
            {
                var id = System.Text.Encoding.ASCII.GetString(bytes, at, 4);
                if (id == "fmt ") byteRate = BitConverter.ToInt32(bytes, at + 16);
                if (id == "data") data = BitConverter.ToInt32(bytes, at + 4);
            }
            return new AudioClip { name = Path.GetFileNameWithoutExtension(path), length = (float)data / byteRate };
        }
    }

    public class AudioSource : Behaviour
    {
        float startedAt = float.NegativeInfinity;

        public AudioClip clip;
        public float volume { get; set; } = 1;

        // True until the clip's length has passed in game time.
        public bool isPlaying => clip != null && Time.time < startedAt + clip.length;

        public void Play()
        {
            if (clip == null) return;
            startedAt = Time.time;
            Debug.Log("[audio] " + clip.name + " at " + volume);
        }

        public void PlayOneShot(AudioClip clip, float volumeScale) => Debug.Log("[audio] " + clip.name + " at " + volumeScale);
    }

    public static class Resources
    {
        // The AudioClips of Resources/path beside the program, in name order.
        public static Object[] LoadAll(string path, Type systemTypeInstance)
        {
            var folder = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Resources", path);
            if (systemTypeInstance != typeof(AudioClip) || !Directory.Exists(folder)) return new Object[0];
            return Directory.GetFiles(folder, "*.wav").OrderBy(f => f, StringComparer.Ordinal).Select(AudioClip.FromWav).ToArray<Object>();
        }
    }
}
