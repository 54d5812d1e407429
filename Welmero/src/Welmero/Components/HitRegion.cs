namespace Welmero.Components
{
    /// <summary>The part of tbMiniCover under the mouse.</summary>
    public enum HitRegion
    {
        None,
        Cover,
        PlayButton,
        PrevButton,
        NextButton,
        ModeButton,
        Slider,
    }
}
