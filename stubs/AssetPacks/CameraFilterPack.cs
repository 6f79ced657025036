// Stand-ins for the camera filters of an image-effect asset pack: they draw nothing. The game only
// switches them on and off and sets the strength of the dissipation.
using UnityEngine;

public class CameraFilterPack_Distortion_Dissipation : MonoBehaviour
{
    public float Dissipation = 1;
}

public class CameraFilterPack_FX_8bits : MonoBehaviour
{
}

public class CameraFilterPack_FX_Glitch1 : MonoBehaviour
{
}

public class CameraFilterPack_FX_Plasma : MonoBehaviour
{
}

public class CameraFilterPack_OldFilm_Cutting2 : MonoBehaviour
{
}
