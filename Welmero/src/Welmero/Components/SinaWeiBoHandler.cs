namespace Welmero.Components
{
    /// <summary>Called by the micro-blog share plugin when it wants the page to hand over the text and picture to share.</summary>
    public delegate void SinaWeiBoHandler();
}
