namespace Welmero.Components
{
    /// <summary>The player plugin is the program's media player: its callers use the player's and controls' members on it.</summary>
    public partial interface IPluginPlayer : IWMPPlayer, IWMPControls
    {
    }
}
