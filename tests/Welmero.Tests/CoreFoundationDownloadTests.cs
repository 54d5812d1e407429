using System;
using System.Collections.Generic;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Threading;
using Welmero.CoreFoundation;
using Xunit;

/// <summary>Downloads from a small HTTP server of the test, on this machine.</summary>
public class CoreFoundationDownloadTests : IDisposable
{
    private readonly string mDir = Path.Combine(Path.GetTempPath(), "corefnd-dl-" + Guid.NewGuid().ToString("N"));
    private readonly HttpListener mServer = new HttpListener();
    private readonly string mBase;
    private readonly byte[] mPayload = new byte[3 * 1024 * 1024 + 123];
    private int mRangeRequests;

    public CoreFoundationDownloadTests()
    {
        Directory.CreateDirectory(mDir);
        new Random(7).NextBytes(mPayload);
        TcpListener probe = new TcpListener(IPAddress.Loopback, 0);
        probe.Start();
        int port = ((IPEndPoint)probe.LocalEndpoint).Port;
        probe.Stop();
        mBase = "http://127.0.0.1:" + port + "/";
        mServer.Prefixes.Add(mBase);
        mServer.Start();
        Thread t = new Thread(Serve) { IsBackground = true };
        t.Start();
    }

    public void Dispose()
    {
        mServer.Close();
        Directory.Delete(mDir, true);
    }

    private void Serve()
    {
        while (mServer.IsListening)
        {
            HttpListenerContext ctx;
            try { ctx = mServer.GetContext(); }
            catch (Exception) { return; }
            try
            {
                if (ctx.Request.Url.AbsolutePath != "/song.mp3")
                {
                    ctx.Response.StatusCode = 404;
                    ctx.Response.Close();
                    continue;
                }
                long from = 0, to = mPayload.Length - 1;
                string range = ctx.Request.Headers["Range"];
                if (!string.IsNullOrEmpty(range))
                {
                    Interlocked.Increment(ref mRangeRequests);
                    string[] p = range.Substring("bytes=".Length).Split('-');
                    from = long.Parse(p[0]);
                    if (p[1].Length > 0)
                        to = Math.Min(to, long.Parse(p[1]));
                    ctx.Response.StatusCode = 206;
                    ctx.Response.AddHeader("Content-Range", "bytes " + from + "-" + to + "/" + mPayload.Length);
                }
                ctx.Response.ContentLength64 = to - from + 1;
                ctx.Response.OutputStream.Write(mPayload, (int)from, (int)(to - from + 1));
                ctx.Response.Close();
            }
            catch (Exception)
            {
            }
        }
    }

    private MultiThreadDownloadCompletedEventArgs Download(MultiThreadDownload dl, string url, List<int> progress)
    {
        ManualResetEvent done = new ManualResetEvent(false);
        MultiThreadDownloadCompletedEventArgs result = null;
        MultiThreadDownloadItem item = null;
        dl.DownloadItemCallBack += (s, e) => { if (s == item) lock (progress) progress.Add(e.Progress); };
        dl.DownloadItemCompleted += (s, e) => { if (s == item) { result = e; done.Set(); } };
        MultiThreadDownloadItemInfo info = new MultiThreadDownloadItemInfo();
        info.Url = url;
        info.Name = "song.mp3";
        info.SavePath = mDir;
        info.Class = ResourceClass.Song;
        item = dl.NewTask(info);
        Assert.True(done.WaitOne(30000), "the download did not end");
        dl.Delete(item);
        return result;
    }

    [Fact]
    public void TaskFetchesTheFileInPartsWithProgress()
    {
        MultiThreadDownload dl = new MultiThreadDownload();
        List<int> progress = new List<int>();

        MultiThreadDownloadCompletedEventArgs e = Download(dl, mBase + "song.mp3", progress);

        Assert.False(e.Cancel);
        Assert.Equal(TaskState.Completed, e.State);
        Assert.Equal(mPayload.Length, e.ResourceSize);
        Assert.Equal(e.ResourceSize, e.ReceiveSize);
        Assert.Equal(Path.Combine(mDir, "song.mp3"), e.FilePath);
        Assert.Equal(mPayload, File.ReadAllBytes(e.FilePath));
        Assert.False(File.Exists(e.FilePath + ".tmp"));
        Assert.Equal(100, progress[progress.Count - 1]);
        Assert.True(mRangeRequests > 2, "fetched with " + mRangeRequests + " range requests");
    }

    [Fact]
    public void MissingFileEndsAsFailure()
    {
        MultiThreadDownload dl = new MultiThreadDownload();

        MultiThreadDownloadCompletedEventArgs e = Download(dl, mBase + "gone.mp3", new List<int>());

        Assert.False(e.Cancel);
        Assert.Equal(TaskState.Failure, e.State);
        Assert.False(File.Exists(Path.Combine(mDir, "song.mp3")));
    }
}
