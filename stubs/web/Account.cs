// Sign-in stand-in (see Program.cs): login, logout, user info, score and the register /
// forgotten-password / profile pages. It REFUSES every sign-in unless the state folder holds
// signin-allow.txt, which only a test writes: one line "account TAB uid TAB nickname TAB score".
// The login request's credentials are encrypted with keys this stand-in does not hold, so an
// allowed sign-in is that account whatever was typed.
using System;
using System.IO;
using System.Linq;
using System.Web;

namespace WebStandIn
{
    internal static class Account
    {
        public static Reply Handle(Request req)
        {
            switch (req.PathLower)
            {
                case "/login": return Login(req);
                case "/logout": return Reply.Text("1");
                case "/userinfo": return Info(req);
                case "/score/add": return AddScore();
                case "/register":
                case "/reg":
                case "/sendpass":
                    return Reply.Html(Program.Page("Account", "<div class=\"refused\">New accounts and password mail are not available (stand-in).</div>\n<a id=\"close\" href=\"welmero://login/close\">Close</a>"));
                case "/profile": return Profile(req);
                case "/user/avatar.png": return Reply.File(Program.DataFile("files", "avatar.png"));
            }
            return null;
        }

        /// <summary>The allowed account: account, uid, nickname, score; null while sign-in is refused.</summary>
        static string[] Allowed()
        {
            string path = Path.Combine(Program.StateDir, "signin-allow.txt");
            if (!File.Exists(path)) return null;
            string line = File.ReadAllLines(path).FirstOrDefault(l => l.Trim().Length > 0);
            string[] f = line == null ? new string[0] : line.Split('\t');
            return f.Length >= 4 ? f : null;
        }

        static int Score(string[] user)
        {
            string path = Path.Combine(Program.StateDir, "score-" + user[1] + ".txt");
            return File.Exists(path) ? int.Parse(File.ReadAllText(path).Trim()) : int.Parse(user[3]);
        }

        /// <summary>Flat JSON of the user, the form the program's ParseResult splits at , and :.</summary>
        static Reply UserReply(Request req, string[] user)
        {
            if (user == null) return Reply.Text("{\"code\":\"-1\",\"msg\":\"" + HttpUtility.UrlEncode("sign-in refused (stand-in)") + "\"}", "application/json");
            var reply = Reply.Text(string.Format(
                "{{\"code\":\"1\",\"uid\":\"{0}\",\"nickname\":\"{1}\",\"picture\":\"{2}\",\"country\":\"\",\"province\":\"\",\"city\":\"\",\"score\":\"{3}\",\"scoreused\":\"0\",\"msg\":\"\",\"newmsg\":\"0\"}}",
                user[1], HttpUtility.UrlEncode(user[2]), HttpUtility.UrlEncode(req.Root + "/user/avatar.png?uid=" + user[1]), Score(user)), "application/json");
            reply.Headers.Add("Set-Cookie", "uid=" + user[1] + "; path=/");
            reply.Headers.Add("Set-Cookie", "account=" + HttpUtility.UrlEncode(user[0]) + "; path=/");
            return reply;
        }

        static Reply Login(Request req)
        {
            string[] user = Allowed();
            Program.Record("signin", req, user == null ? "refused" : "allowed " + user[0]);
            return UserReply(req, user);
        }

        /// <summary>The user's info when the posted uid is the allowed account's.</summary>
        static Reply Info(Request req)
        {
            string[] user = Allowed();
            bool same = user != null && (req["uid"] == user[1] || req.Form.AllKeys.Any(k => req.Form[k] == user[1]) || req.BodyText.Contains(user[1]));
            return UserReply(req, same ? user : null);
        }

        /// <summary>Adds a point to the allowed account ("1"); "0" while sign-in is refused.</summary>
        static Reply AddScore()
        {
            string[] user = Allowed();
            if (user == null) return Reply.Text("0");
            File.WriteAllText(Path.Combine(Program.StateDir, "score-" + user[1] + ".txt"), (Score(user) + 1).ToString());
            return Reply.Text("1");
        }

        static Reply Profile(Request req)
        {
            string[] user = Allowed();
            if (user == null) return Reply.Html(Program.Page("Profile", "<div class=\"refused\">Not signed in.</div>"));
            return Reply.Html(Program.Page("Profile", string.Format(
                "<img src=\"{0}/user/avatar.png?uid={1}\"/>\n<dl><dt>Account</dt><dd id=\"account\">{2}</dd><dt>Name</dt><dd id=\"nickname\">{3}</dd><dt>Score</dt><dd id=\"score\">{4}</dd></dl>",
                req.Root, user[1], Program.Esc(user[0]), Program.Esc(user[2]), Score(user))));
        }
    }
}
