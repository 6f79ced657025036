// Stand-in for the SteamManager script of the Steamworks.NET package, which starts the Steam
// client API. Here it stands for a running Steam client: Initialized is true once its Awake has
// run, and it keeps its object across scene loads.
using UnityEngine;

public class SteamManager : MonoBehaviour
{
    static SteamManager instance;

    public static bool Initialized => instance != null;

    void Awake()
    {
        instance = this;
        DontDestroyOnLoad(gameObject);
    }

    void OnDestroy()
    {
        if (instance == this) instance = null;
    }
}
