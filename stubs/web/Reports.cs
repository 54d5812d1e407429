// Uploads and the SOAP statistics service of the stand-in (see Program.cs). Usage, crash and
// status reports posted to /report/KIND are recorded in the state folder's reports.log. SOAP
// calls of the web-service proxies (WebReference/Reference.vb operations) are answered by
// operation name: the *Log operations are recorded like reports, GetInstallList and
// GetTBSuccDownloadOrInstall count what was recorded, the download-URL operations and
// SoftUpdate answer from apps.txt.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Xml;

namespace WebStandIn
{
    internal static class Reports
    {
        const string Soap11 = "http://schemas.xmlsoap.org/soap/envelope/";
        const string Soap12 = "http://www.w3.org/2003/05/soap-envelope";

        public static Reply Handle(Request req)
        {
            string kind = null;
            if (req.PathLower.StartsWith("/report/")) kind = req.PathLower.Substring(8).Trim('/');
            // Uploads the program's WebUrl names on paths of their own.
            if (req.PathLower == "/startup") kind = "startup";
            if (req.PathLower.StartsWith("/music/") && req.PathLower.EndsWith("image") && req.PathLower != "/music/image") kind = req.PathLower.Substring(7);
            // A song's fingerprint: taken ("1") when it names the song's DNA.
            if (req.PathLower == "/music/wave")
            {
                Program.Record("wave", req);
                return Reply.Text(req["dna"].Length > 0 ? "1" : "0");
            }
            if (kind != null)
            {
                Program.Record(kind, req);
                return Reply.Text("ok " + Program.Records(kind).Count);
            }
            if (req.Method == "POST" && req.Body.Length > 0 && req.BodyText.Contains("Envelope"))
                return Soap(req);
            return null;
        }

        static Reply Soap(Request req)
        {
            var doc = new XmlDocument();
            doc.LoadXml(req.BodyText);
            XmlElement envelope = doc.DocumentElement;
            string soapNs = envelope.NamespaceURI == Soap12 ? Soap12 : Soap11;
            XmlElement body = envelope.ChildNodes.OfType<XmlElement>().FirstOrDefault(e => e.LocalName == "Body");
            XmlElement call = body == null ? null : body.ChildNodes.OfType<XmlElement>().FirstOrDefault();
            if (call == null) return Fault(soapNs, "no operation in the SOAP body");

            // Leaf elements by name, so a parameter is found whether it is passed alone or
            // inside an entity such as TBSuccIntallEntity.
            var args = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
            foreach (XmlElement element in call.GetElementsByTagName("*"))
                if (!element.ChildNodes.OfType<XmlElement>().Any() && !args.ContainsKey(element.LocalName)) args[element.LocalName] = element.InnerText;
            string detail = string.Join("&", args.Select(a => a.Key + "=" + a.Value));
            string op = call.LocalName, result;

            if (op.EndsWith("Log") || op.EndsWith("Log2") || op.EndsWith("Log3"))
            {
                Program.Record("soap:" + op, req, detail);
                result = Program.Records("soap:" + op).Count.ToString();
            }
            else if (op == "GetInstallList")
            {
                string device = Find(args, "udid", "sn");
                result = string.Join(",", Installs().Where(i => device.Length == 0 || i.Contains("=" + device)).Select(i => Field(i, "AppCode")).Where(c => c.Length > 0).Distinct());
            }
            else if (op == "GetTBSuccDownloadOrInstall")
            {
                string app = Find(args, "appcode"), device = Find(args, "udid", "sn");
                result = Installs().Count(i => (app.Length == 0 || Field(i, "AppCode") == app) && (device.Length == 0 || i.Contains("=" + device))).ToString();
            }
            else if (op.StartsWith("GetTuiVer_DownloadUrl") || op.StartsWith("GetTuiStoreDownloadUrl"))
            {
                string[] helper = Store.Apps().FirstOrDefault(a => a[1] == "com.example.tbtui");
                string have = Find(args, "version", "ver");
                result = helper == null || (have.Length > 0 && Program.CompareVersions(helper[3], have) <= 0) ? "" : Program.FileUrl(req, helper[7]);
            }
            else if (op == "SoftUpdate")
            {
                string id = Find(args, "identifier", "appcode", "bundle"), have = Find(args, "version", "ver");
                string[] app = Store.Apps().FirstOrDefault(a => a[1] == id || a[0] == id);
                result = app == null || Program.CompareVersions(app[3], have) <= 0 ? "" : app[3] + "|" + req.Root + "/app/down?id=" + app[0];
            }
            else
            {
                return Fault(soapNs, "unknown operation " + op);
            }

            string xml = string.Format("<?xml version=\"1.0\" encoding=\"utf-8\"?>\n<soap:Envelope xmlns:soap=\"{0}\" xmlns:xsi=\"http://www.w3.org/2001/XMLSchema-instance\" xmlns:xsd=\"http://www.w3.org/2001/XMLSchema\"><soap:Body><{1}Response xmlns=\"{2}\"><{1}Result>{3}</{1}Result></{1}Response></soap:Body></soap:Envelope>",
                soapNs, op, call.NamespaceURI, Program.Esc(result));
            return Reply.Text(xml, soapNs == Soap12 ? "application/soap+xml" : "text/xml");
        }

        /// <summary>The first argument whose name contains one of the words.</summary>
        static string Find(Dictionary<string, string> args, params string[] words)
        {
            return args.FirstOrDefault(a => words.Any(w => a.Key.IndexOf(w, StringComparison.OrdinalIgnoreCase) >= 0)).Value ?? "";
        }

        /// <summary>The recorded details of every SuccInstallLog call.</summary>
        static IEnumerable<string> Installs()
        {
            return new[] { "SuccInstallLog", "SuccInstallLog2", "SuccInstallLog3" }.SelectMany(op => Program.Records("soap:" + op)).Select(f => f[3]);
        }

        static string Field(string detail, string name)
        {
            foreach (string pair in detail.Split('&'))
                if (pair.StartsWith(name + "=", StringComparison.OrdinalIgnoreCase)) return pair.Substring(name.Length + 1);
            return "";
        }

        static Reply Fault(string soapNs, string text)
        {
            var r = Reply.Text(string.Format("<?xml version=\"1.0\" encoding=\"utf-8\"?>\n<soap:Envelope xmlns:soap=\"{0}\"><soap:Body><soap:Fault><faultcode>soap:Client</faultcode><faultstring>{1}</faultstring></soap:Fault></soap:Body></soap:Envelope>",
                soapNs, Program.Esc(text)), "text/xml");
            r.Status = 500;
            return r;
        }
    }
}
