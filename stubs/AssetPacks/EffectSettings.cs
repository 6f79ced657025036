// Stand-in for the EffectSettings script of a particle-effect asset pack: it draws nothing. The
// game only shows and hides the portal effect through IsVisible.
using UnityEngine;

public class EffectSettings : MonoBehaviour
{
    public bool IsVisible = true;
}
