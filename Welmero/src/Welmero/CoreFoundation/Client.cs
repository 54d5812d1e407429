using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Text;

namespace Welmero.CoreFoundation
{
    /// <summary>
    /// A client of the micro-blog service: signs in (/weibo/login: user, password; answer
    /// {"uid","token"}), reads a user's profile (/weibo/user: uid, token) and posts a message with
    /// an optional picture (/weibo/send: token, text, picture as Base64 JPEG; answer "1" when posted).
    /// </summary>
    public class Client
    {
        public Client()
        {
            OAuth = new ClientOAuth();
        }

        public ClientOAuth OAuth { get; private set; }

        /// <summary>The signed-in account's token and names.</summary>
        public class SinaAccount
        {
            public string UID { get; set; }
            public string Token { get; set; }
            public string NickName { get; set; }
        }

        /// <summary>Signing in.</summary>
        public class ClientOAuth
        {
            public ClientOAuth()
            {
                SinaToken = new SinaAccount();
            }

            public SinaAccount SinaToken { get; private set; }

            /// <summary>Signs in; true when the service accepted the account (the token is then kept).</summary>
            public bool ClientLogin(string user, string password)
            {
                JsonObject answer = JsonParser.ParseString(HtmlHelper.Post("/weibo/login", "user", user, "password", password));
                JsonString token = answer == null || !answer.ContainsKey("token") ? null : answer["token"] as JsonString;
                if (token == null || string.IsNullOrEmpty(token.Value))
                    return false;
                JsonString uid = answer.ContainsKey("uid") ? answer["uid"] as JsonString : null;
                SinaToken.Token = token.Value;
                SinaToken.UID = uid == null ? string.Empty : uid.Value;
                return true;
            }
        }

        /// <summary>The profile of the user as the service gives it (JSON text; "" when it cannot be had).</summary>
        public string GetUserInfo(string uid)
        {
            return HtmlHelper.Post("/weibo/user", "uid", uid, "token", OAuth.SinaToken.Token);
        }

        /// <summary>Posts the message (with the picture, when there is one); true when it was posted.</summary>
        public bool SendMessage(string text, Image picture)
        {
            if (string.IsNullOrEmpty(OAuth.SinaToken.Token))
                return false;
            string data = string.Empty;
            if (picture != null)
            {
                using (MemoryStream ms = new MemoryStream())
                {
                    using (Bitmap copy = new Bitmap(picture))
                        copy.Save(ms, ImageFormat.Jpeg);
                    data = Convert.ToBase64String(ms.ToArray());
                }
            }
            return HtmlHelper.Post("/weibo/send", "token", OAuth.SinaToken.Token, "text", text, "picture", data).Trim() == "1";
        }
    }
}
