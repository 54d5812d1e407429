using System;
using System.IO;
using System.Linq;
using System.Threading;
using Welmero.CoreFoundation;
using Xunit;

/// <summary>The reports the program uploads (HtmlHelper) reach the web stand-in, which records them.</summary>
public class WebReportsTests
{
    [Fact]
    public void CrashReportIsRecordedByTheServer()
    {
        using (WebTestServer.Use())
        {
            string text = "crash " + Guid.NewGuid().ToString("N");
            HtmlHelper.UploadBugLog(HtmlHelper.ErrorType.DeviceConnect, text, "extra");
            string log = Path.Combine(WebTestServer.StateDir, "reports.log");
            string line = null;
            for (int i = 0; i < 100 && line == null; i++)
            {
                Thread.Sleep(100);
                if (File.Exists(log))
                    line = File.ReadAllLines(log).FirstOrDefault(l => l.Contains(text));
            }
            Assert.NotNull(line);
            Assert.Equal("bug", line.Split('\t')[1]);
            Assert.Contains("type=DeviceConnect", line);
        }
    }
}
