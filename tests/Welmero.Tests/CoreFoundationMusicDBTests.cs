using System;
using System.Collections.Generic;
using System.IO;
using System.Threading;
using Welmero.CoreFoundation;
using Xunit;

public class CoreFoundationMusicDBTests
{
    [Fact]
    public void SongsAreStoredAndFoundByFolderAndFile()
    {
        MusicDB db = MusicDB.Instance();
        string folder = Path.Combine(Path.GetTempPath(), "corefnd-music-" + Guid.NewGuid().ToString("N"));
        MusicInfo song = new MusicInfo();
        song.FilePath = Path.Combine(folder, "a.mp3");
        song.Title = "标题";
        song.Artist = "Artist";
        song.Album = "Album";
        song.Duration = 215;
        MusicInfo other = new MusicInfo();
        other.FilePath = Path.Combine(folder + "x", "b.mp3");
        other.Title = "B";
        try
        {
            Assert.True(db.Insert_MusicInfo(song));
            Assert.True(db.Insert_MusicInfo(other));

            List<MusicInfo> inFolder = db.GetAll_MusicInfo(folders: folder);
            Assert.Single(inFolder);
            Assert.Equal("标题", inFolder[0].Title);
            Assert.Equal(215, inFolder[0].Duration);
            Assert.Equal(new List<string> { song.FilePath }, db.Get_MusicInfo_FilePath_byFolders(new List<string> { folder }));

            db.Update_MusicInfo_Lrc(song.FilePath, "/lrc/a.lrc");
            Assert.Equal("/lrc/a.lrc", db.Get_LrcPath(song.FilePath));
            Assert.Equal("Artist", db.Get_MusicInfo_ByFilePath(MusicState.List, song.FilePath).Artist);
        }
        finally
        {
            db.Update_MusicInfo_MusicBaseInfo_DelFile(new List<string> { song.FilePath, other.FilePath });
        }
        Assert.Null(db.Get_MusicInfo_ByFilePath(MusicState.List, song.FilePath));
    }

    [Fact]
    public void SavedWeatherCityIsReadBack()
    {
        MusicDB db = MusicDB.Instance();
        string old = db.Get_DBInfo(DBInfoKey.WeatherCityName);
        try
        {
            db.SaveWeatherCity("北京");
            Assert.Equal("北京", db.Get_DBInfo(DBInfoKey.WeatherCityName));
        }
        finally
        {
            db.Insert_DBInfo(DBInfoKey.WeatherCityName, old);
        }
    }

    [Fact]
    public void ImportedFolderIsScannedIntoTheLibrary()
    {
        string folder = Path.Combine(Path.GetTempPath(), "corefnd-import-" + Guid.NewGuid().ToString("N"));
        Directory.CreateDirectory(Path.Combine(folder, "sub"));
        File.WriteAllBytes(Path.Combine(folder, "one.mp3"), new byte[16]);
        File.WriteAllBytes(Path.Combine(folder, "sub", "two.m4a"), new byte[16]);
        File.WriteAllText(Path.Combine(folder, "cover.txt"), "not a song");
        MusicManage manage = new MusicManage();
        ManualResetEvent done = new ManualResetEvent(false);
        List<int> progress = new List<int>();
        Dictionary<string, CategoryInfo> categories = null;
        manage.MusicAnalysisProgress += (s, e) => progress.Add(e.Current);
        manage.InitMusicTreeNode += (s, e) => categories = e.DicCategory;
        manage.SubThreadDone += (s, e) => done.Set();
        FolderInfo info = new FolderInfo("Test" + Guid.NewGuid().ToString("N"), folder);
        try
        {
            manage.FirstImportMusic(new List<FolderInfo> { info });
            Assert.True(done.WaitOne(30000));

            Assert.True(manage.CheckMusicFolderExist(folder));
            List<MusicInfo> songs = manage.MusicDB.GetAll_MusicInfo(category: info.Category);
            songs.Sort((a, b) => string.Compare(a.Title, b.Title, StringComparison.Ordinal));
            Assert.Equal(new[] { "one", "two" }, songs.ConvertAll(m => m.Title).ToArray());
            Assert.Equal(new List<int> { 1, 2 }, progress);
            Assert.Equal(2, categories[info.Category].Count);
        }
        finally
        {
            manage.MusicDB.Update_MusicInfo_MusicBaseInfo_DelFile(manage.MusicDB.Get_MusicInfo_FilePath_byFolders(folder));
            manage.MusicDB.Update_MonitoredFolderNotExist(new List<string> { folder });
            Directory.Delete(folder, true);
        }
    }
}
