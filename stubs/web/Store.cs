// Site pages and downloads of the stand-in (see Program.cs): the software store, ringtone,
// wallpaper and video pages whose links the program turns into download tasks, the files
// themselves (/files/NAME with Content-Length and ranges; a store app's package also as
// /download/NAME.ipa), net-disk share pages with their
// per-carrier download links, and the captcha-guarded download page. Data: apps.txt,
// ringtones.txt, wallpapers.txt, videos.txt, shares.txt, netdisk.txt, files/.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Linq;
using System.Text;
using System.Web;

namespace WebStandIn
{
    internal static class Store
    {
        static readonly string[] Carriers = { "Telecom", "Unicom", "CNC", "Backup" };
        static readonly Random random = new Random();

        // apps.txt columns
        const int Id = 0, Bundle = 1, Name = 2, Version = 3, Category = 5, Developer = 6, FileName = 7, Icon = 8, Source = 9;

        public static List<string[]> Apps() { return Program.Table("apps.txt"); }

        public static long FileSize(string name)
        {
            var fi = new FileInfo(Program.DataFile("files", name));
            return fi.Exists ? fi.Length : 0;
        }

        public static string ShareUrl(string code) { return "http://115.com/file/" + code; }

        public static Reply Handle(Request req)
        {
            string p = req.PathLower;
            if (p.StartsWith("/files/")) return Reply.File(Program.DataFile("files", req.Path.Substring(7)));
            // A store app's package: the program takes links with "download" and ".ipa" as downloads.
            if (p.StartsWith("/download/") && p.EndsWith(".ipa")) return Reply.File(Program.DataFile("files", req.Path.Substring(10)));
            if (req.HostIs("115.com") && (p.StartsWith("/file/") || p.StartsWith("/s/"))) return SharePage(req, req.Path.Substring(p.IndexOf('/', 1) + 1));
            if (p.StartsWith("/netdisk/s/")) return SharePage(req, req.Path.Substring(11));
            if (p.StartsWith("/netdisk/dl/")) return ShareFile(req);
            if (p.EndsWith("/checkcodecreate.aspx")) return CheckCodePost(req);
            if (p.StartsWith("/screenshot/shell/")) return ScreenshotShell(req.Path.Substring(18));
            switch (p)
            {
                case "/tui":
                case "/home":
                    return StoreIndex(req);
                case "/app/detail":
                case "/app/itunes":
                    return AppPage(req, req["id"]);
                case "/store/all": return req["appid"].Length > 0 ? AppPage(req, req["appid"]) : StoreIndex(req);
                case "/app/down": return AppDownload(req);
                case "/app/get": return AppPage(req, LoadUrlId(req["q"]));
                case "/api/loadurl": return LoadUrl(req);
                case "/ringtone": return Ringtones(req);
                case "/wallpaper": return Wallpapers(req);
                case "/wallpaper/download": return Reply.Redirect(req["DonwloadUrl"]);
                case "/video": return Videos(req);
                case "/videodownload": return Reply.Redirect(req["fileUrl"]);
                case "/netdisk/isp": return Isp(req);
                case "/regular":
                    return Reply.Text(string.Join("\r\n", Program.Table("netdisk.txt").Where(r => r[0] != "isp").Select(r => r[0] + "=" + r[1])) + "\r\n");
                case "/netdisk/login": return Reply.Html(Program.Page("Sign in", "<div class=\"login-failed\">Sign-in is not available (stand-in).</div>"));
                case "/netdisk/account": return Reply.Text("");
                case "/apptrackr/download.aspx": return CheckCodePage(req);
                case "/apptrackr/checkcode.aspx": return CheckCodeImage(req["sessionid"]);
            }
            return null;
        }

        static bool Matches(string query, params string[] fields)
        {
            return query.Length == 0 || fields.Any(f => f.IndexOf(query, StringComparison.OrdinalIgnoreCase) >= 0);
        }

        static string DownloadUrl(Request req, string[] app)
        {
            return app[Source].StartsWith("115:") ? ShareUrl(app[Source].Substring(4)) : req.Root + "/download/" + Uri.EscapeDataString(app[FileName]);
        }

        /// <summary>
        /// The download link of the store's list: a store app's package itself; for a net-disk app
        /// the link the program hands to its download interface (q= the interface address that
        /// answers the share link, appname=), which sends the share link to the net-disk analyser.
        /// </summary>
        static string IndexLink(Request req, string[] app)
        {
            if (!app[Source].StartsWith("115:")) return DownloadUrl(req, app);
            return req.Root + "/app/get?q=" + HttpUtility.UrlEncode(req.Root + "/api/loadurl?id=" + app[Id]) + "&appname=" + HttpUtility.UrlEncode(app[Name]);
        }

        /// <summary>The store's list: ?q= searches name, developer and bundle id, ?cat= picks a category.</summary>
        static Reply StoreIndex(Request req)
        {
            string q = req["q"], cat = req["cat"];
            var apps = Apps().Where(a => Matches(q, a[Name], a[Developer], a[Bundle]) && (cat.Length == 0 || a[Category].Equals(cat, StringComparison.OrdinalIgnoreCase))).ToList();
            var sb = new StringBuilder();
            sb.AppendFormat("<form action=\"{0}{1}\"><input name=\"q\" value=\"{2}\"/></form>\n", req.Root, req.Path, Program.Esc(q));
            sb.AppendFormat("<p id=\"count\">{0}</p>\n<ul id=\"apps\">\n", apps.Count);
            foreach (var app in apps)
            {
                sb.AppendFormat("<li><img src=\"{0}\"/> <a class=\"detail\" href=\"{1}/app/detail?id={2}\">{3}</a> {4} <a class=\"download\" href=\"{5}\">Download</a></li>\n",
                    Program.FileUrl(req, app[Icon]), req.Root, app[Id], Program.Esc(app[Name]), Program.Esc(app[Version]), Program.Esc(IndexLink(req, app)));
            }
            sb.Append("</ul>");
            return Reply.Html(Program.Page(q.Length > 0 ? "Search: " + q : "Software", sb.ToString()));
        }

        /// <summary>An app's page with the elements the program reads when it makes the download task.</summary>
        static Reply AppPage(Request req, string id)
        {
            // The program's install links name a store app "pkgid" and its id.
            if (id.StartsWith("pkgid", StringComparison.OrdinalIgnoreCase)) id = id.Substring(5);
            var app = Apps().FirstOrDefault(x => x[Id] == id || x[Bundle] == id);
            if (app == null) return Reply.NotFound("no app " + id);
            string body = string.Format(
                "<img src=\"{0}\"/>\n<input type=\"hidden\" id=\"mainclassification\" value=\"{1}\"/>\n" +
                "<input type=\"hidden\" id=\"game-version\" value=\"{2}\"/>\n<span id=\"game-developer\">{3}</span>\n" +
                "<input type=\"hidden\" id=\"game-size\" value=\"{4}\"/>\n<input type=\"hidden\" id=\"game-identifier\" value=\"{5}\"/>\n" +
                "<a id=\"installFile\" downurl=\"{6}\" href=\"{6}\">Download</a>\n",
                Program.FileUrl(req, app[Icon]), Program.Esc(app[Category]), app[Version], Program.Esc(app[Developer]),
                FileSize(app[FileName]), Program.Esc(app[Bundle]), Program.Esc(DownloadUrl(req, app)));
            return Reply.Html(Program.Page(app[Name], body));
        }

        /// <summary>?id= : redirects to the app's file; with format=text answers the URL itself.</summary>
        static Reply AppDownload(Request req)
        {
            var app = Apps().FirstOrDefault(x => x[Id] == req["id"] || x[Bundle] == req["id"]);
            if (app == null) return Reply.NotFound("no app " + req["id"]);
            string url = DownloadUrl(req, app);
            return req["format"] == "text" ? Reply.Text(url) : Reply.Redirect(url);
        }

        /// <summary>The app id in an interface address (its id= value).</summary>
        static string LoadUrlId(string url)
        {
            var inner = new System.Collections.Specialized.NameValueCollection(StringComparer.OrdinalIgnoreCase);
            Program.ParsePairs(url.Contains("?") ? url.Substring(url.IndexOf('?') + 1) : "", inner);
            return inner["id"] ?? "";
        }

        /// <summary>
        /// The download interface behind a store link (?id= or a url= holding id=): the query the
        /// program reads, q=download URL and LoadId=the app id.
        /// </summary>
        static Reply LoadUrl(Request req)
        {
            string id = req["id"];
            if (id.Length == 0)
            {
                var inner = new System.Collections.Specialized.NameValueCollection(StringComparer.OrdinalIgnoreCase);
                string url = req["url"];
                Program.ParsePairs(url.Contains("?") ? url.Substring(url.IndexOf('?') + 1) : "", inner);
                id = inner["id"] ?? "";
            }
            var app = Apps().FirstOrDefault(x => x[Id] == id || x[Bundle] == id);
            if (app == null) return Reply.Text("");
            // The address as it is: the program reads q= without decoding (it holds no "&").
            return Reply.Text("q=" + DownloadUrl(req, app) + "&LoadId=" + app[Id] + "&ManagerUrl=&AutoInstall=0&CancelLog=0");
        }

        /// <summary>
        /// Ringtones matching ?q=; each row has a listen and a download link in the form the
        /// program splits: welmero://ringtone/listen?songurl=URL?id=N&amp;soucename=NAME (or
        /// .../download?...), several entries joined by five %7C. The song URL carries a query
        /// so the program can add its quality argument (&amp;quality=20).
        /// </summary>
        static Reply Ringtones(Request req)
        {
            var rows = Program.Table("ringtones.txt").Where(r => Matches(req["q"], r[1], r[2])).ToList();
            Func<IEnumerable<string[]>, string> entries = list => string.Join("%7C%7C%7C%7C%7C",
                list.Select(r => "songurl=" + Program.FileUrl(req, r[3]) + "?id=" + r[0] + "&soucename=" + Uri.EscapeDataString(r[1])));
            var sb = new StringBuilder("<table id=\"ringtones\">\n");
            foreach (var r in rows)
            {
                sb.AppendFormat("<tr><td>{0}</td><td>{1}</td><td><a class=\"listen\" href=\"welmero://ringtone/listen?{2}\">Listen</a></td><td><a class=\"download\" href=\"welmero://ringtone/download?{2}\">Download</a></td></tr>\n",
                    Program.Esc(r[1]), Program.Esc(r[2]), Program.Esc(entries(new[] { r })));
            }
            sb.Append("</table>\n");
            if (rows.Count > 0)
                sb.AppendFormat("<a id=\"listenall\" href=\"welmero://ringtone/listen?{0}\">Listen to all</a> <a id=\"downloadall\" href=\"welmero://ringtone/download?{0}\">Download all</a>\n", Program.Esc(entries(rows)));
            return Reply.Html(Program.Page("Ringtones", sb.ToString()));
        }

        /// <summary>
        /// Wallpapers for ?device= (retina: 640x960 only, normal: 320x480 only, else all); links
        /// carry DonwloadUrl= (as it is: the program reads it without decoding) and FileSize=
        /// (1 = 320x480, 2 = 640x960) as the program reads them.
        /// </summary>
        static Reply Wallpapers(Request req)
        {
            string device = req["device"].ToLowerInvariant();
            var sb = new StringBuilder("<ul id=\"wallpapers\">\n");
            foreach (var r in Program.Table("wallpapers.txt"))
            {
                if ((device == "retina" && r[2] != "2") || (device == "normal" && r[2] != "1")) continue;
                string url = Program.FileUrl(req, r[3]);
                sb.AppendFormat("<li><img src=\"{0}\" width=\"80\"/> <a class=\"download\" href=\"{1}/wallpaper/download?DonwloadUrl={2}&amp;FileSize={3}&amp;name={4}\">{5}</a></li>\n",
                    url, req.Root, url, r[2], Uri.EscapeDataString(r[1]), Program.Esc(r[1]));
            }
            return Reply.Html(Program.Page("Wallpapers", sb + "</ul>"));
        }

        /// <summary>
        /// Videos matching ?q=; links carry fileName=, fileUrl= (whose own query holds
        /// videoImageUrl=; both addresses as they are, the program reads them without decoding),
        /// videoName= and ranging= as the program reads them.
        /// </summary>
        static Reply Videos(Request req)
        {
            var sb = new StringBuilder("<ul id=\"videos\">\n");
            foreach (var r in Program.Table("videos.txt").Where(v => Matches(req["q"], v[1])))
            {
                string fileUrl = Program.FileUrl(req, r[2]) + "?videoImageUrl=" + Program.FileUrl(req, r[3]);
                sb.AppendFormat("<li><img src=\"{0}\"/> <a class=\"download\" href=\"{1}/videodownload?fileName={2}&amp;fileUrl={3}&amp;videoName={2}&amp;ranging={4}\">{5}</a></li>\n",
                    Program.FileUrl(req, r[3]), req.Root, Uri.EscapeDataString(r[1]), fileUrl, Uri.EscapeDataString(r[4]), Program.Esc(r[1]));
            }
            return Reply.Html(Program.Page("Videos", sb + "</ul>"));
        }

        /// <summary>
        /// A share page: for a live share one download link per carrier; an expired or missing
        /// share shows the marker text share-expired / share-not-exist instead.
        /// </summary>
        static Reply SharePage(Request req, string code)
        {
            code = code.Trim('/');
            var share = Program.Table("shares.txt").FirstOrDefault(r => r[0] == code);
            string state = share == null ? "missing" : share[1];
            if (state == "expired") return Reply.Html(Program.Page("Share " + code, "<div class=\"share-expired\">This share has expired.</div>"));
            if (state != "ok") return Reply.Html(Program.Page("Share " + code, "<div class=\"share-not-exist\">This share does not exist.</div>"));
            var sb = new StringBuilder();
            sb.AppendFormat("<div class=\"file-info\"><span class=\"file-name\">{0}</span> <span class=\"file-size\">{1}</span></div>\n<ul class=\"download-list\">\n",
                Program.Esc(share[3]), FileSize(share[2]));
            foreach (string carrier in Carriers)
            {
                sb.AppendFormat("<li><a class=\"btn-download\" data-isp=\"{0}\" href=\"{1}/netdisk/dl/{2}/{3}/{4}\">{0}</a></li>\n",
                    carrier, req.Root, carrier.ToLowerInvariant(), code, Uri.EscapeDataString(share[2]));
            }
            return Reply.Html(Program.Page("Share " + code, sb + "</ul>"));
        }

        /// <summary>/netdisk/dl/CARRIER/CODE/FILE: the shared file, while the share is live.</summary>
        static Reply ShareFile(Request req)
        {
            string[] parts = req.Path.Split('/');
            if (parts.Length < 6) return Reply.NotFound("bad link");
            var share = Program.Table("shares.txt").FirstOrDefault(r => r[0] == parts[4]);
            if (share == null || share[1] != "ok") return Reply.NotFound("share gone: " + parts[4]);
            return Reply.File(Program.DataFile("files", share[2]));
        }

        /// <summary>The caller's carrier, by the first isp row of netdisk.txt whose address prefix fits.</summary>
        static Reply Isp(Request req)
        {
            string ip = req.Raw.RemoteEndPoint.Address.ToString();
            var row = Program.Table("netdisk.txt").FirstOrDefault(r => r[0] == "isp" && ip.StartsWith(r[1]));
            return Reply.Text(row == null ? "{\"State\":false,\"Data\":\"\"}" : "{\"State\":true,\"Data\":\"" + row[2] + "\"}", "application/json");
        }

        /// <summary>
        /// A download page guarded by a check code: hidden fields SAVEURL, SESSIONID, __VIEWSTATE,
        /// __EVENTVALIDATION and the image checkcode_url. The code is the first four digits of
        /// the session id.
        /// </summary>
        static Reply CheckCodePage(Request req)
        {
            var app = Apps().FirstOrDefault(x => x[Id] == req["id"] || x[Bundle] == req["id"]);
            if (app == null) return Reply.NotFound("no app " + req["id"]);
            string session;
            lock (random) session = random.Next(10000000, 99999999).ToString();
            string state = Convert.ToBase64String(Encoding.UTF8.GetBytes(app[Id]));
            string body = string.Format(
                "<form method=\"post\" action=\"CheckCodeCreate.aspx?sessionid={0}\">\n" +
                "<input type=\"hidden\" name=\"SAVEURL\" id=\"SAVEURL\" value=\"{1}\"/>\n" +
                "<input type=\"hidden\" name=\"SESSIONID\" id=\"SESSIONID\" value=\"{0}\"/>\n" +
                "<input type=\"hidden\" name=\"__VIEWSTATE\" id=\"__VIEWSTATE\" value=\"{2}\"/>\n" +
                "<input type=\"hidden\" name=\"__EVENTVALIDATION\" id=\"__EVENTVALIDATION\" value=\"{2}\"/>\n" +
                "<img id=\"checkcode_url\" src=\"{3}/apptrackr/CheckCode.aspx?sessionid={0}\"/>\n" +
                "<input name=\"checkcode\"/> <input type=\"submit\"/>\n</form>",
                session, Program.Esc(Program.FileUrl(req, app[FileName])), state, req.Root);
            return Reply.Html(Program.Page(app[Name], body));
        }

        /// <summary>
        /// The device frame a screenshot is put in, named after the screenshot file: a name with
        /// "ipad" gets a tablet frame (600x800), else a phone frame (380x720), screen left clear.
        /// </summary>
        static Reply ScreenshotShell(string name)
        {
            bool tablet = name.IndexOf("ipad", StringComparison.OrdinalIgnoreCase) >= 0;
            Size size = tablet ? new Size(600, 800) : new Size(380, 720);
            int border = tablet ? 44 : 30, top = tablet ? 60 : 100;
            using (var bmp = new Bitmap(size.Width, size.Height))
            using (var g = Graphics.FromImage(bmp))
            using (var clear = new SolidBrush(Color.Transparent))
            using (var ms = new MemoryStream())
            {
                g.Clear(Color.FromArgb(40, 40, 40));
                var screen = new Rectangle(border, top, size.Width - 2 * border, size.Height - 2 * top);
                g.CompositingMode = System.Drawing.Drawing2D.CompositingMode.SourceCopy;
                g.FillRectangle(clear, screen);
                g.CompositingMode = System.Drawing.Drawing2D.CompositingMode.SourceOver;
                g.FillEllipse(Brushes.Gray, size.Width / 2 - 20, size.Height - top / 2 - 20, 40, 40);
                bmp.Save(ms, ImageFormat.Png);
                return Reply.Bytes(ms.ToArray(), "image/png");
            }
        }

        static Reply CheckCodeImage(string session)
        {
            if (session.Length < 4) return Reply.NotFound("no session");
            using (var bmp = new Bitmap(80, 30))
            using (var g = Graphics.FromImage(bmp))
            using (var font = new Font(FontFamily.GenericMonospace, 16, FontStyle.Bold))
            using (var ms = new MemoryStream())
            {
                g.Clear(Color.White);
                g.DrawString(session.Substring(0, 4), font, Brushes.Black, 4, 2);
                bmp.Save(ms, ImageFormat.Png);
                return Reply.Bytes(ms.ToArray(), "image/png");
            }
        }

        /// <summary>
        /// The posted check code (any field holding the first four digits of ?sessionid=) opens
        /// the page with the download link url=...; a wrong code gives a page without it.
        /// </summary>
        static Reply CheckCodePost(Request req)
        {
            string session = req["sessionid"];
            string code = session.Length >= 4 ? session.Substring(0, 4) : "?";
            bool right = req.Form.AllKeys.Any(k => k != "SESSIONID" && req.Form[k] == code);
            if (!right || req.Form["SAVEURL"] == null)
                return Reply.Html(Program.Page("Check code", "<div class=\"error\">The check code is wrong.</div>"));
            string url = req.Form["SAVEURL"];
            return Reply.Html(Program.Page("Download", string.Format("<a id=\"download\" href=\"{0}\">url={1}</a>", Program.Esc(url), HttpUtility.UrlEncode(url))));
        }
    }
}
