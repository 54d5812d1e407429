namespace Welmero.Components
{
    public partial class tbRadioButton
    {
        /// <summary>The button's caption (the other version's name of Text).</summary>
        public string Title
        {
            get { return Text; }
            set { Text = value; }
        }
    }
}
