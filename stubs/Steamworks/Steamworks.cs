// Stand-in for the Steam client API of the Steamworks.NET package: every call is written to the
// log instead of reaching Steam.
using UnityEngine;

namespace Steamworks
{
    public static class SteamUserStats
    {
        public static bool RequestCurrentStats()
        {
            Debug.Log("Steam: RequestCurrentStats");
            return true;
        }

        public static bool SetAchievement(string pchName)
        {
            Debug.Log("Steam: SetAchievement " + pchName);
            return true;
        }

        public static bool StoreStats()
        {
            Debug.Log("Steam: StoreStats");
            return true;
        }
    }

    public static class SteamFriends
    {
        public static void ActivateGameOverlayToWebPage(string pchURL) => Debug.Log("Steam: overlay opens " + pchURL);
    }
}
