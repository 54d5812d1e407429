namespace Welmero.Components
{
    /// <summary>
    /// The icon-to-text placings a form designer of the other version gives tbIconPlaceText
    /// (quameVik/frmLocalApp.InitializeComponent.Designer.vb). The one framework's tbIconPlaceText is
    /// the gap in pixels between icon and text, so each placing stands for the gap it leaves: None none,
    /// Left one pixel, Right the controls' default two, Up three.
    /// </summary>
    public enum ButtonIconPlaceText
    {
        None = 0,
        Left = 1,
        Right = 2,
        Up = 3,
    }
}
