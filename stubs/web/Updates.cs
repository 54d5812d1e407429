// Update checks and settings files of the stand-in (see Program.cs): the program's and the
// net-disk helper's version check, the helper app check (update.example/tbtui), the app update
// check and app information for the local library and the device, and the settings files the
// program downloads (server.ini, mounter.ini). Data: versions.txt, apps.txt, mounter.txt,
// server.ini.
using System;
using System.IO;
using System.Linq;
using System.Security.Cryptography;
using System.Text;

namespace WebStandIn
{
    internal static class Updates
    {
        public static Reply Handle(Request req)
        {
            switch (req.PathLower)
            {
                case "/getlastversionflag.aspx": return VersionFlag(req, "netdisk-client");
                case "/update":
                case "/update/global":
                    return VersionFlag(req, req["product"].Length > 0 ? req["product"] : "client");
                case "/api/softupdate": return SoftUpdate(req);
                case "/api/appinfo": return AppInfo(req);
                case "/settings":
                    return Reply.Text(File.ReadAllText(Path.Combine(Program.DataDir, "server.ini")));
                case "/plugin/mounter.ini":
                    return Mounter(req);
            }
            if (req.HostIs("update.example") && req.PathLower == "/tbtui") return HelperApp(req);
            return null;
        }

        /// <summary>
        /// "true:" + the latest version in five characters + the download URL when the data's
        /// latest is newer than ?version=, else "false". The parsers take the URL from index 10
        /// and the version from index 5.
        /// </summary>
        static Reply VersionFlag(Request req, string product)
        {
            string[] row = Program.Table("versions.txt").FirstOrDefault(r => r[0] == product);
            if (row == null) return Reply.NotFound("no product " + product);
            if (Program.CompareVersions(row[1], req["version"]) <= 0) return Reply.Text("false");
            string version = row[1].Length >= 5 ? row[1].Substring(0, 5) : row[1].PadRight(5);
            return Reply.Text("true:" + version + Program.FileUrl(req, row[2]));
        }

        /// <summary>"version|url" of the helper app when the device's iOS (?version=) can run it, else "".</summary>
        static Reply HelperApp(Request req)
        {
            string[] app = Store.Apps().FirstOrDefault(a => a[1] == "com.example.tbtui");
            if (app == null) return Reply.Text("");
            string ios = req["version"];
            if (ios.Length > 0 && Program.CompareVersions(ios, app[4]) < 0) return Reply.Text("");
            return Reply.Text(app[3] + "|" + Program.FileUrl(req, app[7]));
        }

        /// <summary>
        /// apps=bundle,version;bundle,version (GET or POST), optional ios= and product=. Lists the
        /// apps of the data that are newer than the given version and run on that iOS; a store
        /// app's url answers the package's address as text (type Node), a net-disk app's url is
        /// its share link (type p115).
        /// </summary>
        static Reply SoftUpdate(Request req)
        {
            var sb = new StringBuilder();
            sb.AppendFormat("<?xml version=\"1.0\" encoding=\"utf-8\"?>\n<updates product=\"{0}\" ios=\"{1}\">\n",
                Program.Esc(req["product"]), Program.Esc(req["ios"]));
            string ios = req["ios"];
            foreach (string entry in req["apps"].Split(new[] { ';', '\n', '\r' }, StringSplitOptions.RemoveEmptyEntries))
            {
                string[] parts = entry.Split(new[] { ',', '=' }, 2);
                string bundle = parts[0].Trim(), current = parts.Length > 1 ? parts[1].Trim() : "";
                string[] app = Store.Apps().FirstOrDefault(a => a[1] == bundle);
                if (app == null || Program.CompareVersions(app[3], current) <= 0) continue;
                if (ios.Length > 0 && Program.CompareVersions(ios, app[4]) < 0) continue;
                bool netDisk = app[9].StartsWith("115:");
                sb.AppendFormat("  <app identifier=\"{0}\" name=\"{1}\" current=\"{2}\" version=\"{3}\" type=\"{4}\" url=\"{5}\" size=\"{6}\" icon=\"{7}\" backinfo=\"0\" />\n",
                    Program.Esc(bundle), Program.Esc(app[2]), Program.Esc(current), Program.Esc(app[3]),
                    netDisk ? "p115" : "Node",
                    Program.Esc(netDisk ? Store.ShareUrl(app[9].Substring(4)) : req.Root + "/app/down?id=" + app[0] + "&format=text"),
                    Store.FileSize(app[7]), Program.Esc(Program.FileUrl(req, app[8])));
            }
            sb.Append("</updates>\n");
            return Reply.Xml(sb.ToString());
        }

        /// <summary>ids=a,b (bundle ids or store ids): what the store knows of each; unknown ids are left out.</summary>
        static Reply AppInfo(Request req)
        {
            var ids = req["ids"].Split(new[] { ',', ';', '\n', '\r' }, StringSplitOptions.RemoveEmptyEntries).Select(s => s.Trim()).ToList();
            var sb = new StringBuilder("<?xml version=\"1.0\" encoding=\"utf-8\"?>\n<apps>\n");
            foreach (string[] app in Store.Apps().Where(a => ids.Contains(a[0]) || ids.Contains(a[1])))
            {
                sb.AppendFormat("  <app id=\"{0}\" identifier=\"{1}\" name=\"{2}\" version=\"{3}\" minos=\"{4}\" category=\"{5}\" developer=\"{6}\" size=\"{7}\" icon=\"{8}\" url=\"{9}\" />\n",
                    app[0], Program.Esc(app[1]), Program.Esc(app[2]), app[3], app[4], Program.Esc(app[5]), Program.Esc(app[6]),
                    Store.FileSize(app[7]), Program.Esc(Program.FileUrl(req, app[8])), Program.Esc(req.Root + "/app/detail?id=" + app[0]));
            }
            sb.Append("</apps>\n");
            return Reply.Xml(sb.ToString());
        }

        /// <summary>
        /// One section per iOS version of mounter.txt: url= the image's download URL, DES-encrypted
        /// (key and IV: the first 8 bytes of the key the program passes), and filename=.
        /// </summary>
        static Reply Mounter(Request req)
        {
            byte[] key = Encoding.UTF8.GetBytes("YOUR_DES_KEY".Substring(0, 8));
            var sb = new StringBuilder();
            foreach (string[] row in Program.Table("mounter.txt"))
            {
                byte[] plain = Encoding.UTF8.GetBytes(Program.FileUrl(req, row[1]));
                using (var des = new DESCryptoServiceProvider())
                using (var enc = des.CreateEncryptor(key, key))
                {
                    string url = Convert.ToBase64String(enc.TransformFinalBlock(plain, 0, plain.Length));
                    sb.AppendFormat("[{0}]\r\nurl={1}\r\nfilename={2}\r\n", row[0], url, row[1]);
                }
            }
            return Reply.Text(sb.ToString());
        }
    }
}
