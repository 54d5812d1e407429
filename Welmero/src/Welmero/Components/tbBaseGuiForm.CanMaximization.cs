namespace Welmero.Components
{
    public partial class tbBaseGuiForm
    {
        /// <summary>Whether the window may be maximized (the other version's designers' name of MaximizeBox).</summary>
        public bool CanMaximization
        {
            get { return MaximizeBox; }
            set { MaximizeBox = value; }
        }
    }
}
