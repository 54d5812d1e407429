namespace Welmero.Components
{
    /// <summary>Order in which the player goes through its list.</summary>
    public enum UserPlayMode
    {
        None = 0,
        OrderPlay = 1,
        squene = OrderPlay,
        LoopPlay = 2,
        cycle = LoopPlay,
        SingleCycle = 3,
        single = SingleCycle,
        RandomPlay = 4,
        random = RandomPlay,
    }

    /// <summary>Where the media the player plays comes from.</summary>
    public enum PlaySource
    {
        Undefined = 0,
        Local = 1,
        LocalPlayer = 2,
        MusicLocal = 3,
        MyMusic = 4,
        MyResource = 5,
        Media_File = 6,
        FileList = 7,
        PlayList = 8,
        Ringtone = 9,
        iTunes = 10,
        Web = 11,
        OnlinePlay = 12,
        InternetUrl = 13,
        Radio = 14,
        Other = 15,
    }

    /// <summary>State the play button shows.</summary>
    public enum PlayStatus
    {
        Ready = 0,
        Play = 1,
        Playing = Play,
        PlayStatus = Play,
        Pause = 2,
        PauseStatus = Pause,
    }
}
