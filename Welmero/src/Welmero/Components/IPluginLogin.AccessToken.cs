namespace Welmero.Components
{
    public partial interface IPluginLogin
    {
        /// <summary>The token the sign-in service gave the signed-in user ("" while no one is signed in).</summary>
        string AccessToken { get; }
    }
}
