// Stand-in for Microsoft.Xna.Framework.GamerServices (the Xbox sign-in and marketplace service),
// which MonoGame lacks and which can't be had. Only the members the game calls are here. It
// answers as an unpaid copy: Guide.IsTrialMode is true unless a test sets it, no gamer is signed
// in (the SignedInGamers indexer gives null), and ShowMarketplace opens nothing.
using Microsoft.Xna.Framework;

namespace Microsoft.Xna.Framework.GamerServices
{
    public static class Guide
    {
        /// <summary>True: the game is unpaid. Only a test's own call sets it.</summary>
        public static bool IsTrialMode { get; set; } = true;

        /// <summary>There is no marketplace: nothing opens.</summary>
        public static void ShowMarketplace(PlayerIndex player) { }
    }

    public class Gamer
    {
        public static SignedInGamerCollection SignedInGamers { get; } = new SignedInGamerCollection();
    }

    public sealed class SignedInGamerCollection
    {
        /// <summary>No profile is signed in on any controller.</summary>
        public SignedInGamer this[PlayerIndex index] { get { return null; } }
    }

    public class SignedInGamer : Gamer
    {
        public bool IsSignedInToLive { get; internal set; }
        public GamerPrivileges Privileges { get; } = new GamerPrivileges();
    }

    public class GamerPrivileges
    {
        public bool AllowPurchaseContent { get; internal set; }
    }

    /// <summary>Does nothing: there is no service to pump.</summary>
    public class GamerServicesComponent : GameComponent
    {
        public GamerServicesComponent(Game game) : base(game) { }
    }
}
