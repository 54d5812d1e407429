namespace Welmero.CoreFoundation
{
    /// <summary>
    /// Keys of the language file for the texts of the main window and its pages. Each key is the
    /// name of its constant; LanguageInterface.GetString looks the text up by it.
    /// </summary>
    public static class HM_XML
    {
        public const string ContextMenu_LocalMedia_Add = "ContextMenu_LocalMedia_Add";
        public const string Default_Default_TextProfile = "Default_Default_TextProfile";
        public const string Default_Default_notifyicon1_Text = "Default_Default_notifyicon1_Text";
        public const string Default_Default_tbPlayer_tbDownloadText = "Default_Default_tbPlayer_tbDownloadText";
        public const string Default_Default_tbPlayer_tbPlayText = "Default_Default_tbPlayer_tbPlayText";
        public const string LocalMedia_PanelTitle = "LocalMedia_PanelTitle";
        public const string LocalWallpaper_CheckWallpaperLayout = "LocalWallpaper_CheckWallpaperLayout";
        public const string MainForm_Text = "MainForm_Text";
        public const string MainForm_btn_NormalToMini_tbToolTip = "MainForm_btn_NormalToMini_tbToolTip";
        public const string MainForm_btn_SkinSetting_tbToolTip = "MainForm_btn_SkinSetting_tbToolTip";
        public const string MainForm_btn_minimize_tbToolTip = "MainForm_btn_minimize_tbToolTip";
        public const string MainForm_lbl_WelmeRoWeiBo_Text = "MainForm_lbl_WelmeRoWeiBo_Text";
        public const string MainForm_tbLogin_tbTextAchievement = "MainForm_tbLogin_tbTextAchievement";
        public const string MainForm_tbLogin_tbTextAchievement1 = "MainForm_tbLogin_tbTextAchievement1";
        public const string MainForm_tbLogin_tbTextGrade = "MainForm_tbLogin_tbTextGrade";
        public const string MainForm_tbLogin_tbTextRegister = "MainForm_tbLogin_tbTextRegister";
        public const string MainForm_tbLogin_tbTextScore = "MainForm_tbLogin_tbTextScore";
        public const string MainForm_tbPlayer_tbLoopPlayText = "MainForm_tbPlayer_tbLoopPlayText";
        public const string MainForm_tbPlayer_tbOrderPlayText = "MainForm_tbPlayer_tbOrderPlayText";
        public const string MainForm_tbPlayer_tbRandomPlayText = "MainForm_tbPlayer_tbRandomPlayText";
        public const string MainForm_tsm_Open_Text = "MainForm_tsm_Open_Text";
        public const string MainForm_tsm_Prev_Text = "MainForm_tsm_Prev_Text";
        public const string MainForm_tsm_SelectLang_Text = "MainForm_tsm_SelectLang_Text";
        public const string MainForm_tsm_Setting_DisplayText = "MainForm_tsm_Setting_DisplayText";
        public const string MainForm_tsmi_Exist_Text = "MainForm_tsmi_Exist_Text";
        public const string MainForm_weatherMain_Address = "MainForm_weatherMain_Address";
        public const string SplashForm_Status = "SplashForm_Status";
        public const string SplashForm_Text = "SplashForm_Text";
    }
}
