namespace Welmero.Components
{
    public partial class tbBaseGuiForm
    {
        /// <summary>Whether the frameless window moves when its surface is dragged (the designers' name of CanbeMove).</summary>
        public bool tbCanMove
        {
            get { return CanbeMove; }
            set { CanbeMove = value; }
        }

        /// <summary>The title painted on the window when tbShowTitleOnForm is set: the window's Text.</summary>
        public string tbTitleText
        {
            get { return Text; }
            set { Text = value; }
        }
    }
}
