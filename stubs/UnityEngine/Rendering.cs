// Stand-in for the Unity engine (not rebuilt here): textures that keep their pixels, materials,
// renderers, an orthographic camera and box colliders for raycasts. Nothing is drawn.
using System;
using System.Collections.Generic;
using System.Linq;

namespace UnityEngine
{
    public enum FilterMode { Point, Bilinear }

    public class Texture : Object
    {
        public FilterMode filterMode { get; set; } = FilterMode.Bilinear;
    }

    public class Texture2D : Texture
    {
        readonly Color[] pixels;

        public Texture2D(int width, int height)
        {
            this.width = width;
            this.height = height;
            pixels = new Color[width * height];
        }

        public int width { get; }
        public int height { get; }

        // colors runs row by row from the bottom row: pixel (x, y) is colors[y * width + x].
        public void SetPixels(Color[] colors) => SetPixels(colors, 0);

        public void SetPixels(Color[] colors, int miplevel)
        {
            if (colors.Length < pixels.Length) throw new ArgumentException("SetPixels: the array holds fewer colors than the texture has pixels.");
            Array.Copy(colors, pixels, pixels.Length);
        }

        public Color GetPixel(int x, int y) => pixels[y * width + x];

        // Would send the pixels to the graphics card; there is none here.
        public void Apply(bool updateMipmaps)
        {
        }
    }

    public static class Shader
    {
        internal static readonly List<string> names = new List<string>();

        public static int PropertyToID(string name)
        {
            if (!names.Contains(name)) names.Add(name);
            return names.IndexOf(name);
        }
    }

    public class Material : Object
    {
        readonly Dictionary<string, Texture> textures = new Dictionary<string, Texture>();
        readonly Dictionary<int, float> floats = new Dictionary<int, float>();

        public void SetTexture(string name, Texture value) => textures[name] = value;
        public Texture GetTexture(string name) => textures.TryGetValue(name, out var texture) ? texture : null;
        public void SetFloat(int nameID, float value) => floats[nameID] = value;

        // The floats set on it, such as "_BurnOut=0.42".
        public override string ToString() => string.Join(" ", floats.Select(f => Shader.names[f.Key] + "=" + f.Value.ToString("0.00")));
    }

    public class Renderer : Component
    {
        Material own;

        // Each renderer gets its own material the first time it is asked for.
        public Material material => own ?? (own = new Material());
    }

    public class MeshRenderer : Renderer
    {
    }

    public class Sprite : Object
    {
    }

    public class SpriteRenderer : Renderer
    {
        public Color color { get; set; } = Color.white;
    }

    public struct Ray
    {
        public Vector3 origin, direction;
    }

    public struct RaycastHit
    {
        public Vector3 point;
    }

    // An orthographic camera looking along +z.
    public class Camera : Behaviour
    {
        public float orthographicSize = 5;

        // The first enabled camera of an active object.
        public static Camera main => Engine.objects.Where(o => o.activeInHierarchy)
            .Select(o => o.GetComponent<Camera>()).FirstOrDefault(c => c != null && c.enabled);

        public Ray ScreenPointToRay(Vector3 pos)
        {
            var unit = orthographicSize * 2 / Screen.height;
            var offset = new Vector3((pos.x - Screen.width / 2f) * unit, (pos.y - Screen.height / 2f) * unit, 0);
            return new Ray { origin = transform.position + offset, direction = Vector3.forward };
        }
    }

    public class Collider : Component
    {
    }

    public class BoxCollider : Collider
    {
        public Vector3 size = Vector3.one;
    }

    public static class Physics
    {
        // The nearest box of an active object (centred on it, scaled with it, never turned) that
        // the ray enters within maxDistance.
        public static bool Raycast(Ray ray, out RaycastHit hitInfo, float maxDistance)
        {
            hitInfo = default;
            var nearest = maxDistance;
            var hit = false;
            foreach (var box in Engine.objects.Where(o => o.activeInHierarchy).SelectMany(o => o.GetComponents<BoxCollider>()))
            {
                float[] o = { ray.origin.x, ray.origin.y, ray.origin.z }, d = { ray.direction.x, ray.direction.y, ray.direction.z };
                var t = box.transform;
                float[] c = { t.position.x, t.position.y, t.position.z };
                float[] h = { Math.Abs(box.size.x * t.localScale.x) / 2, Math.Abs(box.size.y * t.localScale.y) / 2, Math.Abs(box.size.z * t.localScale.z) / 2 };
                float enter = 0, leave = float.MaxValue;
                for (var i = 0; i < 3; i++)
                {
                    if (d[i] == 0)
                    {
                        if (Math.Abs(o[i] - c[i]) > h[i]) leave = -1;
                        continue;
                    }
                    float t1 = (c[i] - h[i] - o[i]) / d[i], t2 = (c[i] + h[i] - o[i]) / d[i];
                    enter = Math.Max(enter, Math.Min(t1, t2));
                    leave = Math.Min(leave, Math.Max(t1, t2));
                }
                if (enter <= leave && enter <= nearest)
                {
                    nearest = enter;
                    hitInfo.point = ray.origin + ray.direction * enter;
                    hit = true;
                }
            }
            return hit;
        }
    }
}
