namespace Welmero.Components
{
    public partial class tbBaseGuiForm
    {
        /// <summary>Repaints the window with all the controls on it.</summary>
        public void InvalidateEx()
        {
            Invalidate(true);
        }
    }
}
