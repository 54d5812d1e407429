namespace Welmero.Components
{
    /// <summary>
    /// How many mouse states an image holds side by side (the image is cut into that many equal
    /// parts: normal, hover, pressed, disabled). The other names the forms use stand for the same
    /// counts.
    /// </summary>
    public enum ImageState
    {
        OneState = 1,
        TwoState = 2,
        ThreeState = 3,
        FourState = 4,

        OneImage = OneState,
        Normal = OneState,
        ImageNormal = OneState,
        Default = OneState,
        Enable = OneState,
        Enabled = OneState,
        Stretch = OneState,
        Cover = OneState,
        Checked = OneState,
        NoActive = OneState,
        Opacity30Percent = OneState,
        Disabled = OneState,
        Disable = OneState,
        Hover = OneState,
        Hovered = OneState,
        HoverState = OneState,
        MouseHover = OneState,
        MouseOver = OneState,
        Over = OneState,
        RollOver = OneState,
        MouseLeave = OneState,
        LeaveFocusState = OneState,
        Pressed = OneState,
        MouseDown = OneState,
        Down = OneState,
        Dowm = OneState,
        During = OneState,
        NeedUpdate = OneState,
        Close = OneState,
        ImageStateMouseProof = OneState,
        TwoImage = TwoState,
        Three = ThreeState,
        ThreeImage = ThreeState,
        ThreeSliceVertical = ThreeState,
        HMD = ThreeState,
        HoveredAndPressed = ThreeState,
        Four = FourState,
        FourImage = FourState,
        ImageState_4_Status = FourState,
        FourImageOrientation_m_m = FourState,
    }

    /// <summary>
    /// Mouse state of an owner-drawn part; its value is the index of the part of a state image
    /// (normal, hover, pressed, disabled) that is drawn for it.
    /// </summary>
    public enum MouseStates
    {
        MouseLeave = 0,
        Normal = MouseLeave,
        None = MouseLeave,
        Up = MouseLeave,
        enmMouseLeave = MouseLeave,
        MouseHover = 1,
        Hover = MouseHover,
        MouseOver = MouseHover,
        Over = MouseHover,
        Selected = MouseHover,
        MouseDown = 2,
        Down = MouseDown,
        Click = MouseDown,
        ClickBtn = MouseDown,
        Disabled = 3,
    }

    public enum HoverState
    {
        Leave = 0,
        Enter = 1,
    }

    /// <summary>How an image is fitted into a rectangle.</summary>
    public enum ImageSizeMode
    {
        Normal = 0,
        Stretch = 1,
        Zoom = 2,
        Center = 3,
    }

    /// <summary>Border a tbTextBox or tbSearch draws around its edit box.</summary>
    public enum tbBorderStyle
    {
        Non = 0,
        FixedSingle = 1,
        Single = FixedSingle,
        Line = FixedSingle,
        Rectangle = FixedSingle,
        Sharp = FixedSingle,
        QQFashion = 2,
    }

    /// <summary>Which characters a tbTextBox accepts.</summary>
    public enum tbTextFormat
    {
        General = 0,
        Normal = General,
        Common = General,
        None = General,
        TextFormat_None = General,
        tfNormal = General,
        All = General,
        ClearFormat = General,
        Number = 1,
        Num = Number,
        AllNumeric = Number,
    }

    /// <summary>Where a tbButton's text moves to while the button is pressed.</summary>
    public enum TextPlace
    {
        Center = 0,
        Down = 1,
    }

    /// <summary>Play state of a player, in the numbering of the media player it stands for.</summary>
    public enum WMPPlayState
    {
        wmppsUndefined = 0,
        wmppsStopped = 1,
        wmppsPaused = 2,
        Paused = wmppsPaused,
        wmppsPlaying = 3,
        Playing = wmppsPlaying,
        wmppsBuffering = 6,
        wmppsReady = 10,
    }
}
