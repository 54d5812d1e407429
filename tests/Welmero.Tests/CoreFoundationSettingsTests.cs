using System;
using System.Globalization;
using System.IO;
using Welmero.CoreFoundation;
using Xunit;

public class CoreFoundationSettingsTests : IDisposable
{
    private readonly string mDir = Path.Combine(Path.GetTempPath(), "corefnd-" + Guid.NewGuid().ToString("N"));

    public CoreFoundationSettingsTests()
    {
        Directory.CreateDirectory(mDir);
    }

    public void Dispose()
    {
        Directory.Delete(mDir, true);
    }

    [Fact]
    public void IniValuesRoundTripAndKeepTheRestOfTheFile()
    {
        string ini = Path.Combine(mDir, "Setting.ini");
        File.WriteAllText(ini, "; comment\n[Folder]\nOther=x\n\n[LRC]\nLyricsFont=Arial\n");

        Assert.True(IniClass.SetIniSectionKey("folder", "DownloadMusicFolder", "/music/下载", ini));
        Assert.True(IniClass.SetIniSectionKey("LRC", "lyricsfont", "SimSun", ini));
        Assert.True(IniClass.SetIniSectionKey("Window", "MinizedOnClose", "No", ini));

        Assert.Equal("/music/下载", IniClass.GetIniSectionKey("Folder", "DownloadMusicFolder", ini));
        Assert.Equal("SimSun", IniClass.GetIniSectionKey("LRC", "LyricsFont", ini));
        Assert.Equal("No", IniClass.GetIniSectionKey("WINDOW", "minizedonclose", ini));
        Assert.Equal(new[] { "Other", "DownloadMusicFolder" }, IniClass.GetIniSectionAllKey("Folder", ini));
        Assert.StartsWith("; comment", File.ReadAllText(ini));

        IniClass.DeleteSectionKey("Folder", "Other", ini);
        IniClass.DeleteSection("LRC", ini);
        Assert.Equal("", IniClass.GetIniSectionKey("Folder", "Other", ini));
        Assert.Equal("", IniClass.GetIniSectionKey("LRC", "LyricsFont", ini));
        Assert.Equal("/music/下载", IniClass.GetIniSectionKey("Folder", "DownloadMusicFolder", ini));
    }

    [Fact]
    public void MissingIniFileReadsEmpty()
    {
        string ini = Path.Combine(mDir, "none.ini");
        Assert.Equal("", IniClass.GetIniSectionKey("Folder", "X", ini));
        Assert.Empty(IniClass.GetIniSectionAllKey("Folder", ini));
    }

    private void WriteLanguage(string name, string local, string key, string text)
    {
        File.WriteAllText(Path.Combine(mDir, name + ".xml"),
            "<?xml version=\"1.0\" encoding=\"utf-8\"?>\n<Language LangName=\"" + name + "\" LocalName=\"" + local + "\" DisplayName=\"" + local + "\">\n" +
            "  <String Key=\"" + key + "\">" + text + "</String>\n</Language>\n");
    }

    [Fact]
    public void LanguageLooksUpTheCultureFileAndFallsBackToTheKey()
    {
        WriteLanguage("en-US", "English", HM_XML.SplashForm_Text, "Starting");
        WriteLanguage("zh-CN", "简体中文", HM_XML.SplashForm_Text, "正在启动");

        LanguageInterface zh = new LanguageInterface(mDir, new CultureInfo("zh-CN"));
        Assert.Equal("zh-CN", zh.CurrentLanguage.LangName);
        Assert.Equal("正在启动", zh.GetString(HM_XML.SplashForm_Text));
        Assert.Equal("没有的键", zh.GetString("没有的键"));
        Assert.Equal(2, zh.Languages.Count);

        // No file of the culture: one of the same language, else the first file.
        Assert.Equal("en-US", new LanguageInterface(mDir, new CultureInfo("en-GB")).CurrentLanguage.LangName);
        Assert.Equal("en-US", new LanguageInterface(mDir, new CultureInfo("fr-FR")).CurrentLanguage.LangName);
    }
}
