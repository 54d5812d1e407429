using System.Globalization;
using Welmero.CoreFoundation;
using Welmero.FuncHelper;
using Xunit;

/// <summary>Net-disk share links (WelmeroFuncHelper's Analyse115DownloadUrlForm) against the web stand-in.</summary>
public class WebNetDiskTests
{
    [Fact]
    public void ShareLinkResolvesToTheCarriersDownloadAddress()
    {
        using (WebTestServer.Use())
        using (Analyse115DownloadUrlForm form = new Analyse115DownloadUrlForm(NetDiskSource.DiskGo115, "http://115.com/file/k7Qm2x",
            new LanguageInterface(Folder.LangFolder, new CultureInfo("zh-CN")), null, "", ""))
        {
            form.ShowDialog();

            Assert.True(form.IsDownload);
            // stubs/web/data/shares.txt: k7Qm2x is BlockPuzzle-2.0.1.ipa; the first link of the page is Telecom's
            Assert.Equal("http://115.com/netdisk/dl/telecom/k7Qm2x/BlockPuzzle-2.0.1.ipa", form.Url);
        }
    }
}
