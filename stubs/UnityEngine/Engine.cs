// Stand-in for the Unity engine (not rebuilt here): the life cycle of scripts, the frame loop,
// scenes, time, input, the application and saved preferences. Engine is the host's side: it
// registers scenes, boots the first one, delivers input and runs frames.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using UnityEngine.SceneManagement;

namespace UnityEngine
{
    public static class Engine
    {
        sealed class Routine
        {
            public MonoBehaviour owner;
            public IEnumerator steps;
            public string method;
            public int frame;
            public float until;
        }

        internal static readonly List<GameObject> objects = new List<GameObject>();
        static readonly Dictionary<string, Action> scenes = new Dictionary<string, Action>();
        static readonly List<Routine> routines = new List<Routine>();
        static readonly List<Routine> invokes = new List<Routine>();
        static readonly List<UI.Button> presses = new List<UI.Button>();
        static readonly Dictionary<string, MethodInfo> methods = new Dictionary<string, MethodInfo>();
        static List<MonoBehaviour> loading;
        static string nextScene;

        public static IReadOnlyList<GameObject> Objects => objects;
        public static bool Running { get; private set; }
        public static int frameCount { get; private set; }

        // The host names each scene and gives the code that creates its objects, as a scene file would.
        public static void Scene(string name, Action build) => scenes[name] = build;

        public static void Boot(string firstScene)
        {
            Running = true;
            Build(firstScene);
        }

        // Forgets every object, scene, timer and preference, as a new start of the program.
        public static void Reset()
        {
            foreach (var go in objects.ToArray()) Destroy(go);
            scenes.Clear();
            routines.Clear();
            invokes.Clear();
            presses.Clear();
            PlayerPrefs.values.Clear();
            Input.Clear();
            nextScene = null;
            frameCount = 0;
            Running = false;
        }

        // A left click at a screen pixel (origin bottom left) and a key or button, both in the next frame.
        public static void Click(float x, float y) => Input.Queue(new Vector3(x, y, 0), null);
        public static void Key(string name) => Input.Queue(null, name);

        // A click on a UI button in the next frame, handled before the scripts' Update as the
        // event system does; a button that is not active and enabled ignores it.
        public static void Press(UI.Button button) => presses.Add(button);

        public static void Frame()
        {
            if (!Running) return;
            frameCount++;
            Input.Next();
            var scripts = Live().ToList();
            foreach (var script in scripts.Where(s => !s.started && IsLive(s)))
            {
                script.started = true;
                Call(script, "Start");
            }
            foreach (var button in presses.ToArray().Where(b => b.enabled && b.gameObject.activeInHierarchy))
                try
                {
                    button.onClick.Invoke();
                }
                catch (Exception e)
                {
                    Debug.LogException(e);
                }
            presses.Clear();
            foreach (var script in scripts.Where(s => s.started && IsLive(s))) Call(script, "Update");
            foreach (var routine in routines.ToArray().Where(Due))
                if (routines.Contains(routine)) Step(routine);
            foreach (var call in invokes.ToArray().Where(Due))
                if (invokes.Remove(call)) Call(call.owner, call.method);
            Input.Next();
            if (nextScene != null) Load();
        }

        internal static void LoadScene(string name) => nextScene = name;

        internal static void Quit()
        {
            if (!Running) return;
            foreach (var script in Live().ToList()) Call(script, "OnApplicationQuit");
            Running = false;
        }

        static IEnumerable<MonoBehaviour> Live() =>
            objects.SelectMany(o => o.components.OfType<MonoBehaviour>()).Where(IsLive);

        static bool IsLive(MonoBehaviour script) =>
            !script.gameObject.destroyed && script.enabled && script.gameObject.activeInHierarchy;

        static bool Due(Routine r) => r.frame < frameCount && Time.time + 0.0001f >= r.until;

        static void Load()
        {
            var name = nextScene;
            nextScene = null;
            if (!scenes.ContainsKey(name))
            {
                Debug.Log("Scene '" + name + "' couldn't be loaded: it is not registered.");
                return;
            }
            foreach (var go in objects.Where(o => !Root(o).kept).ToArray()) Destroy(go);
            Build(name);
        }

        internal static GameObject Root(GameObject go) => go.transform.parent == null ? go : Root(go.transform.parent.gameObject);

        // Objects made while a scene is built are awoken only once all of them exist and hold
        // their settings, as when Unity loads a scene.
        static void Build(string name)
        {
            loading = new List<MonoBehaviour>();
            scenes[name]();
            var made = loading;
            loading = null;
            foreach (var script in made.Where(s => !s.awoken && s.gameObject.activeInHierarchy)) Awaken(script);
        }

        static void Destroy(GameObject go)
        {
            foreach (var script in go.components.OfType<MonoBehaviour>().Where(s => s.awoken))
            {
                if (script.enabled && go.activeInHierarchy) Call(script, "OnDisable");
                Call(script, "OnDestroy");
            }
            go.destroyed = true;
            objects.Remove(go);
            routines.RemoveAll(r => r.owner.gameObject == go);
            invokes.RemoveAll(r => r.owner.gameObject == go);
        }

        internal static void Added(Component component)
        {
            if (!(component is MonoBehaviour script)) return;
            if (loading != null) loading.Add(script);
            else if (script.gameObject.activeInHierarchy) Awaken(script);
        }

        static void Awaken(MonoBehaviour script)
        {
            script.awoken = true;
            Call(script, "Awake");
            if (script.enabled && script.gameObject.activeInHierarchy) Call(script, "OnEnable");
        }

        // go has just become active or inactive in the hierarchy, and so have its active children.
        internal static void Activated(GameObject go, bool active)
        {
            if (loading != null) return;
            foreach (var script in go.components.OfType<MonoBehaviour>().ToArray())
            {
                if (active && !script.awoken) Awaken(script);
                else if (script.enabled && script.awoken) Call(script, active ? "OnEnable" : "OnDisable");
                if (!active) routines.RemoveAll(r => r.owner == script);
            }
            foreach (var child in go.transform.children.ToArray())
                if (child.gameObject.activeSelf) Activated(child.gameObject, active);
        }

        internal static void Switched(Behaviour behaviour)
        {
            if (behaviour is MonoBehaviour script && script.awoken && script.gameObject.activeInHierarchy)
                Call(script, script.enabled ? "OnEnable" : "OnDisable");
        }

        // Calls a script's own method of that name, whatever its access; false when it has none.
        // An exception is logged and the frame goes on.
        internal static bool Call(MonoBehaviour script, string name)
        {
            var key = script.GetType().FullName + "." + name;
            if (!methods.TryGetValue(key, out var method))
            {
                for (var type = script.GetType(); method == null && type != typeof(MonoBehaviour); type = type.BaseType)
                    method = type.GetMethod(name, BindingFlags.Instance | BindingFlags.Public | BindingFlags.NonPublic | BindingFlags.DeclaredOnly, null, Type.EmptyTypes, null);
                methods[key] = method;
            }
            if (method == null) return false;
            try
            {
                method.Invoke(script, null);
            }
            catch (TargetInvocationException e)
            {
                Debug.LogException(e.InnerException);
            }
            return true;
        }

        internal static void StartCoroutine(MonoBehaviour owner, IEnumerator steps)
        {
            var routine = new Routine { owner = owner, steps = steps };
            routines.Add(routine);
            Step(routine);
        }

        // Runs a coroutine to its next yield: WaitForSeconds waits in game time, anything else
        // until the next frame.
        static void Step(Routine routine)
        {
            bool more;
            try
            {
                more = routine.steps.MoveNext();
            }
            catch (Exception e)
            {
                Debug.LogException(e);
                more = false;
            }
            if (!more)
            {
                routines.Remove(routine);
                return;
            }
            routine.frame = frameCount;
            routine.until = routine.steps.Current is WaitForSeconds wait ? Time.time + wait.seconds : 0;
        }

        internal static void Invoke(MonoBehaviour owner, string method, float time) =>
            invokes.Add(new Routine { owner = owner, method = method, frame = frameCount, until = Time.time + time });

        internal static void CancelInvoke(MonoBehaviour owner, string method) =>
            invokes.RemoveAll(r => r.owner == owner && r.method == method);
    }

    public sealed class WaitForSeconds
    {
        internal readonly float seconds;
        public WaitForSeconds(float seconds) => this.seconds = seconds;
    }

    // Each frame lasts a fixed 1/60 s of game time, so a run repeats exactly.
    public static class Time
    {
        public static float deltaTime => 1f / 60;
        public static float time => Engine.frameCount / 60f;
    }

    public static class Application
    {
        // The folder of the game's data files; the host sets it.
        public static string dataPath { get; set; } = ".";
        // The folder where the game may write the player's files; the host sets it.
        public static string persistentDataPath { get; set; } = ".";

        public static void LoadLevel(string name) => SceneManager.LoadScene(name);

        // Sends OnApplicationQuit to every script and ends the frame loop.
        public static void Quit() => Engine.Quit();
    }

    public static class Screen
    {
        public static int width { get; set; } = 1280;
        public static int height { get; set; } = 720;
    }

    // Kept in memory for one run of the program.
    public static class PlayerPrefs
    {
        internal static readonly Dictionary<string, int> values = new Dictionary<string, int>();

        public static int GetInt(string key) => values.TryGetValue(key, out var value) ? value : 0;
        public static bool HasKey(string key) => values.ContainsKey(key);
        public static void SetInt(string key, int value) => values[key] = value;
    }

    // Input that the host delivers holds for exactly one frame.
    public static class Input
    {
        static Vector3? queuedClick;
        static readonly HashSet<string> queued = new HashSet<string>(), down = new HashSet<string>();
        static bool clicked;

        public static Vector3 mousePosition { get; private set; }

        public static bool GetMouseButtonDown(int button) => button == 0 && clicked;
        public static bool GetKeyDown(string name) => down.Contains(name);
        public static bool GetButtonDown(string buttonName) => down.Contains(buttonName);

        internal static void Queue(Vector3? click, string key)
        {
            if (click.HasValue) queuedClick = click;
            if (key != null) queued.Add(key);
        }

        // Moves the queued input into the frame that starts, or clears it when the frame ends.
        internal static void Next()
        {
            clicked = queuedClick.HasValue;
            if (clicked) mousePosition = queuedClick.Value;
            queuedClick = null;
            down.Clear();
            down.UnionWith(queued);
            queued.Clear();
        }

        internal static void Clear()
        {
            Next();
            Next();
            mousePosition = default;
        }
    }

    public static class Debug
    {
        public static void Log(object message) => Console.WriteLine(message);

        internal static void LogException(Exception e) => Console.WriteLine(e.GetType().Name + ": " + e.Message + Environment.NewLine + e.StackTrace);
    }
}

namespace UnityEngine.SceneManagement
{
    public static class SceneManager
    {
        // The scene is swapped at the end of the frame.
        public static void LoadScene(string sceneName) => Engine.LoadScene(sceneName);
    }
}
