// Stand-in for the maker's web services, which can't be had: software store pages and their
// download links, ringtone / wallpaper / video / music pages, update checks, sign-in (refuses),
// weather, lyrics and covers, net-disk share links, the SOAP statistics service and the usage
// and crash report uploads. Every answer is computed from the request and the files in data/.
//
// One HttpListener serves as a plain HTTP proxy endpoint (absolute-URI requests such as
// "GET http://updates.example/GetLastVersionFlag.aspx?version=1.0 HTTP/1.1", which Mono sends
// when http_proxy points here) and as an ordinary server (path requests, host from Host:).
//
//   mono WebStandIn.exe [--port 18080] [--data DIR] [--state DIR] [--rate BYTES_PER_SECOND]
//
// 18080 is where the program's WebUrl.ServerHost points when its settings name no other host.
// Mono sends requests for local addresses straight to them and the rest to http_proxy, so one
// server on 18080 with http_proxy=http://127.0.0.1:18080 answers both kinds.
//
// --data   folder with the data files (default: data/ beside the exe)
// --state  folder for what the server records (reports.log) and for test switches such as
//          signin-allow.txt (default: a temp folder named after the port)
// --rate   slows file downloads down, so a test can watch progress or stop a task
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;
using System.Threading;
using System.Web;

namespace WebStandIn
{
    internal sealed class Request
    {
        public HttpListenerRequest Raw;
        public string Method = "GET";
        public string Host = "";        // as asked for, with a port if one was given
        public string HostName = "";    // lower case, no port
        public string Path = "/";
        public string PathLower = "/";
        public string RawQuery = "";
        public NameValueCollection Query = new NameValueCollection(StringComparer.OrdinalIgnoreCase);
        public NameValueCollection Form = new NameValueCollection(StringComparer.OrdinalIgnoreCase);
        public byte[] Body = new byte[0];

        public string BodyText { get { return Encoding.UTF8.GetString(Body); } }

        /// <summary>A query or form value, "" when absent.</summary>
        public string this[string key] { get { return Query[key] ?? Form[key] ?? ""; } }

        /// <summary>The base of links this reply hands out, so they come back here the same way.</summary>
        public string Root { get { return "http://" + Host; } }

        public string Url { get { return Root + Path + (RawQuery.Length > 0 ? "?" + RawQuery : ""); } }

        public bool HostIs(params string[] names)
        {
            return names.Any(n => HostName == n || HostName.EndsWith("." + n));
        }
    }

    internal sealed class Reply
    {
        public int Status = 200;
        public string ContentType = "text/plain; charset=utf-8";
        public byte[] Body = new byte[0];
        public string FilePath;
        public NameValueCollection Headers = new NameValueCollection();

        public static Reply Text(string text, string type = "text/plain", Encoding enc = null)
        {
            enc = enc ?? Encoding.UTF8;
            return new Reply { Body = enc.GetBytes(text), ContentType = type + "; charset=" + enc.WebName };
        }
        public static Reply Html(string html, Encoding enc = null) { return Text(html, "text/html", enc); }
        public static Reply Xml(string xml, Encoding enc = null) { return Text(xml, "text/xml", enc); }
        public static Reply Bytes(byte[] data, string type) { return new Reply { Body = data, ContentType = type }; }
        public static Reply File(string path)
        {
            if (!System.IO.File.Exists(path)) return NotFound("no such file: " + System.IO.Path.GetFileName(path));
            return new Reply { FilePath = path, ContentType = Program.MimeType(path) };
        }
        public static Reply Redirect(string url)
        {
            var r = Text("moved to " + url);
            r.Status = 302;
            r.Headers["Location"] = url;
            return r;
        }
        public static Reply NotFound(string why)
        {
            var r = Text(why);
            r.Status = 404;
            return r;
        }
    }

    internal static class Program
    {
        public static int Port = 18080;
        public static string DataDir;
        public static string StateDir;
        public static int Rate;
        public static readonly Encoding GB2312 = Encoding.GetEncoding("GB2312");
        static readonly object recordLock = new object();

        // Each area answers the requests it knows and returns null for the rest.
        static readonly Func<Request, Reply>[] Areas =
        {
            Updates.Handle, Store.Handle, Account.Handle, Weather.Handle, Music.Handle, Reports.Handle
        };

        static int Main(string[] args)
        {
            DataDir = System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data");
            for (int i = 0; i + 1 < args.Length; i += 2)
            {
                switch (args[i])
                {
                    case "--port": Port = int.Parse(args[i + 1]); break;
                    case "--data": DataDir = System.IO.Path.GetFullPath(args[i + 1]); break;
                    case "--state": StateDir = System.IO.Path.GetFullPath(args[i + 1]); break;
                    case "--rate": Rate = int.Parse(args[i + 1]); break;
                    default: Console.Error.WriteLine("unknown option " + args[i]); return 2;
                }
            }
            StateDir = StateDir ?? System.IO.Path.Combine(System.IO.Path.GetTempPath(), "WebStandIn-" + Port);
            Directory.CreateDirectory(StateDir);
            if (!Directory.Exists(DataDir))
            {
                Console.Error.WriteLine("data folder not found: " + DataDir);
                return 2;
            }

            // Throttled downloads sleep on pool threads; enough threads keep parallel parts moving.
            ThreadPool.SetMinThreads(32, 32);
            var listener = new HttpListener();
            listener.Prefixes.Add("http://*:" + Port + "/");
            listener.Start();
            Console.WriteLine("WebStandIn listening on port {0}; data {1}; state {2}", Port, DataDir, StateDir);
            Console.WriteLine("Point programs at it with http_proxy=http://127.0.0.1:{0}", Port);
            while (listener.IsListening)
            {
                HttpListenerContext ctx = listener.GetContext();
                ThreadPool.QueueUserWorkItem(_ => Serve(ctx));
            }
            return 0;
        }

        static void Serve(HttpListenerContext ctx)
        {
            Request req = null;
            try
            {
                req = Parse(ctx.Request);
                Reply reply = null;
                foreach (var area in Areas)
                {
                    reply = area(req);
                    if (reply != null) break;
                }
                reply = reply ?? Reply.NotFound("the stand-in has no answer for " + req.Url);
                Console.WriteLine("{0} {1} -> {2}", req.Method, req.Url, reply.Status);
                Send(ctx, req, reply);
            }
            catch (Exception ex)
            {
                Console.Error.WriteLine("{0}: {1}", req == null ? ctx.Request.RawUrl : req.Url, ex.Message);
                try
                {
                    ctx.Response.StatusCode = 500;
                    ctx.Response.Close();
                }
                catch (Exception) { }
            }
        }

        static Request Parse(HttpListenerRequest raw)
        {
            var req = new Request { Raw = raw, Method = raw.HttpMethod.ToUpperInvariant() };
            string target = raw.RawUrl;
            // A proxy request names the host in the request line; a plain one in Host:.
            if (target.StartsWith("http://", StringComparison.OrdinalIgnoreCase))
            {
                string rest = target.Substring(7);
                int slash = rest.IndexOf('/');
                req.Host = slash < 0 ? rest : rest.Substring(0, slash);
                target = slash < 0 ? "/" : rest.Substring(slash);
            }
            else
            {
                req.Host = raw.Headers["Host"] ?? ("127.0.0.1:" + Port);
            }
            req.HostName = req.Host.Split(':')[0].ToLowerInvariant();
            int q = target.IndexOf('?');
            req.Path = Uri.UnescapeDataString(q < 0 ? target : target.Substring(0, q));
            req.PathLower = req.Path.ToLowerInvariant();
            req.RawQuery = q < 0 ? "" : target.Substring(q + 1);
            ParsePairs(req.RawQuery, req.Query);

            if (raw.HasEntityBody)
            {
                using (var ms = new MemoryStream())
                {
                    raw.InputStream.CopyTo(ms);
                    req.Body = ms.ToArray();
                }
                string type = (raw.ContentType ?? "").ToLowerInvariant();
                if (type.Contains("x-www-form-urlencoded") || (type.Length == 0 && req.Body.Length > 0 && req.Body[0] != '<'))
                    ParsePairs(Encoding.ASCII.GetString(req.Body), req.Form);
            }
            return req;
        }

        /// <summary>
        /// Splits a=b&amp;c=d. The program encodes some values as GB2312 and others as UTF-8, so a
        /// value whose bytes are not valid UTF-8 is read as GB2312.
        /// </summary>
        public static void ParsePairs(string text, NameValueCollection into)
        {
            foreach (string pair in text.Split('&'))
            {
                if (pair.Length == 0) continue;
                int eq = pair.IndexOf('=');
                string key = Decode(eq < 0 ? pair : pair.Substring(0, eq));
                into.Add(key, eq < 0 ? "" : Decode(pair.Substring(eq + 1)));
            }
        }

        public static string Decode(string s)
        {
            byte[] bytes = HttpUtility.UrlDecodeToBytes(s);
            try
            {
                return new UTF8Encoding(false, true).GetString(bytes);
            }
            catch (ArgumentException)
            {
                return GB2312.GetString(bytes);
            }
        }

        static void Send(HttpListenerContext ctx, Request req, Reply reply)
        {
            var resp = ctx.Response;
            resp.StatusCode = reply.Status;
            resp.ContentType = reply.ContentType;
            foreach (string key in reply.Headers)
                foreach (string value in reply.Headers.GetValues(key)) resp.AppendHeader(key, value);
            if (reply.FilePath != null)
            {
                SendFile(resp, req, reply.FilePath);
                return;
            }
            resp.ContentLength64 = reply.Body.Length;
            if (req.Method != "HEAD") resp.OutputStream.Write(reply.Body, 0, reply.Body.Length);
            resp.Close();
        }

        /// <summary>Serves a file with Content-Length and byte ranges, so progress and resuming work.</summary>
        static void SendFile(HttpListenerResponse resp, Request req, string path)
        {
            long length = new FileInfo(path).Length;
            long from = 0, to = length - 1;
            string range = req.Raw.Headers["Range"];
            if (!string.IsNullOrEmpty(range) && range.StartsWith("bytes="))
            {
                string[] ends = range.Substring(6).Split(',')[0].Split('-');
                if (ends[0].Length > 0)
                {
                    from = long.Parse(ends[0]);
                    if (ends.Length > 1 && ends[1].Length > 0) to = Math.Min(long.Parse(ends[1]), length - 1);
                }
                else if (ends.Length > 1 && ends[1].Length > 0)
                {
                    from = Math.Max(0, length - long.Parse(ends[1]));
                }
                if (from > to || from >= length)
                {
                    resp.StatusCode = 416;
                    resp.AddHeader("Content-Range", "bytes */" + length);
                    resp.Close();
                    return;
                }
                resp.StatusCode = 206;
                resp.AddHeader("Content-Range", string.Format("bytes {0}-{1}/{2}", from, to, length));
            }
            resp.AddHeader("Accept-Ranges", "bytes");
            resp.AddHeader("Last-Modified", System.IO.File.GetLastWriteTimeUtc(path).ToString("R"));
            resp.AddHeader("Content-Disposition", "attachment; filename=\"" + System.IO.Path.GetFileName(path) + "\"");
            resp.ContentLength64 = to - from + 1;
            if (req.Method != "HEAD")
            {
                using (var fs = System.IO.File.OpenRead(path))
                {
                    fs.Seek(from, SeekOrigin.Begin);
                    long left = to - from + 1;
                    var buffer = new byte[Rate > 0 ? Math.Max(1, Math.Min(Rate / 10, 8192)) : 65536];
                    while (left > 0)
                    {
                        int n = fs.Read(buffer, 0, (int)Math.Min(buffer.Length, left));
                        if (n <= 0) break;
                        resp.OutputStream.Write(buffer, 0, n);
                        left -= n;
                        if (Rate > 0) Thread.Sleep((int)(1000L * n / Rate));
                    }
                }
            }
            resp.Close();
        }

        public static string MimeType(string path)
        {
            switch (System.IO.Path.GetExtension(path).ToLowerInvariant())
            {
                case ".jpg": case ".jpeg": return "image/jpeg";
                case ".png": return "image/png";
                case ".mp3": return "audio/mpeg";
                case ".m4r": case ".m4a": return "audio/mp4";
                case ".mp4": return "video/mp4";
                case ".lrc": case ".txt": case ".ini": return "text/plain; charset=utf-8";
                case ".zip": return "application/zip";
                case ".ipa": return "application/octet-stream";
                default: return "application/octet-stream";
            }
        }

        /// <summary>Rows of a tab-separated data file; lines starting with # are comments.</summary>
        public static List<string[]> Table(string name)
        {
            return System.IO.File.ReadAllLines(System.IO.Path.Combine(DataDir, name), Encoding.UTF8)
                .Where(l => l.Trim().Length > 0 && !l.StartsWith("#"))
                .Select(l => l.Split('\t').Select(c => c.Trim()).ToArray())
                .ToList();
        }

        public static string DataFile(string folder, string name)
        {
            return System.IO.Path.Combine(DataDir, folder, System.IO.Path.GetFileName(name));
        }

        /// <summary>A link to a file in data/files, on the host the request came to.</summary>
        public static string FileUrl(Request req, string name)
        {
            return req.Root + "/files/" + Uri.EscapeDataString(name);
        }

        /// <summary>Appends one line to reports.log in the state folder.</summary>
        public static void Record(string kind, Request req, string detail = null)
        {
            string body = detail ?? (req.Form.Count > 0
                ? string.Join("&", req.Form.AllKeys.Select(k => k + "=" + req.Form[k]))
                : req.BodyText);
            string line = string.Join("\t", DateTime.Now.ToString("s"), kind, req.Method + " " + req.Url,
                body.Replace("\r", "\\r").Replace("\n", "\\n"));
            lock (recordLock)
            {
                System.IO.File.AppendAllText(System.IO.Path.Combine(StateDir, "reports.log"), line + "\n", new UTF8Encoding(false));
            }
        }

        /// <summary>The lines of reports.log of one kind, each split at tabs.</summary>
        public static List<string[]> Records(string kind)
        {
            string path = System.IO.Path.Combine(StateDir, "reports.log");
            lock (recordLock)
            {
                if (!System.IO.File.Exists(path)) return new List<string[]>();
                return System.IO.File.ReadAllLines(path, Encoding.UTF8).Select(l => l.Split('\t'))
                    .Where(f => f.Length >= 4 && f[1] == kind).ToList();
            }
        }

        /// <summary>Compares dotted versions part by part; a missing part counts as 0.</summary>
        public static int CompareVersions(string a, string b)
        {
            string[] x = (a ?? "").Split('.'), y = (b ?? "").Split('.');
            for (int i = 0; i < Math.Max(x.Length, y.Length); i++)
            {
                int p = 0, r = 0;
                if (i < x.Length) int.TryParse(x[i], out p);
                if (i < y.Length) int.TryParse(y[i], out r);
                if (p != r) return p.CompareTo(r);
            }
            return 0;
        }

        /// <summary>Text made safe for HTML and XML.</summary>
        public static string Esc(string s) { return System.Security.SecurityElement.Escape(s ?? ""); }

        /// <summary>A page with a title and a body, in the site's plain layout.</summary>
        public static string Page(string title, string body)
        {
            return "<!DOCTYPE html>\n<html><head><meta charset=\"utf-8\"><title>" + Esc(title) +
                   "</title></head>\n<body>\n<h1>" + Esc(title) + "</h1>\n" + body + "\n</body></html>\n";
        }
    }
}
