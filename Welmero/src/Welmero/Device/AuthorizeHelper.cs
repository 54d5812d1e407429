using System;
using System.Collections.Generic;
using System.IO;
using System.Text;
using System.Threading;
using Welmero.CoreFoundation;

namespace Welmero.Device
{
    public enum AuthorizeResult
    {
        AuthorizeOK = 0,
        Complete = AuthorizeOK,
        Failed = 1,
        // the other version's names (quameVik frmDeviceApp.FileSharingAndRepair, frmLocalApp.Authorize)
        Success = AuthorizeOK,
        Succeed = AuthorizeOK,
        Authorizing = 2,
        Refused = 3,
        Cancel = 4,
        Timeout = 5,
        Repaired = 6,
        RepairedNeedReboot = 7,
        NotLogin = 8,
        NoAppleId = 9,
        // the other version's names (quameVik frmSummary.AuthAndTui)
        Failure = Failed,
        NetworkError = 10,
        AuthServerNotResponse = 11,
        InvalidServerResponse = 12
    }

    public class AuthorizeEventArgs : EventArgs
    {
        public AuthorizeEventArgs(AuthorizeResult result, string message)
        {
            Result = result;
            Message = message ?? string.Empty;
        }

        public AuthorizeResult Result { get; private set; }

        public string Message { get; private set; }
    }

    /// <summary>
    /// Authorizes a phone to run the applications bought with other Apple IDs: the maker's
    /// server hands out the authorization data for the phone (its UDID), which is written to the
    /// phone as iTunes_Control/iTunes/IC-Info.sidv (the tag). It also puts the push helper, a web
    /// clip in a configuration profile (TuiMC), on the phone through the profile service.
    /// </summary>
    public partial class AuthorizeHelper
    {
        private const string TagPath = "/iTunes_Control/iTunes/IC-Info.sidv";
        private const string ProfileService = "com.apple.mobile.MCInstall";
        private const string TuiProfileIdentifier = "com.welmero.tui.webclip";

        private readonly iPhoneDevice mDevice;
        private bool? mHasTag;

        public event EventHandler<AuthorizeEventArgs> AuthorizeCompleted;

        private AuthorizeHelper(iPhoneDevice device)
        {
            mDevice = device;
        }

        /// <summary>A new helper for the phone (what it knows is read from the phone again).</summary>
        public static AuthorizeHelper GetInstance(iPhoneDevice device)
        {
            return new AuthorizeHelper(device);
        }

        /// <summary>Whether the phone carries the authorization tag; refresh reads the phone again.</summary>
        public bool CheckHasAuthorizeTag(bool refresh)
        {
            if (refresh || !mHasTag.HasValue)
            {
                mHasTag = mDevice.Exists(mDevice.MobileAfcHandle, TagPath);
            }
            return mHasTag.Value;
        }

        /// <summary>
        /// Authorizes the phone on a worker thread (unless it already is and force is not set) and
        /// raises AuthorizeCompleted with the result.
        /// </summary>
        public void Authorize(bool force)
        {
            OnAuthorizeStarting();
            Thread worker = new Thread(() =>
            {
                AuthorizeEventArgs args;
                if (!force && CheckHasAuthorizeTag(true))
                {
                    args = new AuthorizeEventArgs(AuthorizeResult.AuthorizeOK, string.Empty);
                }
                else
                {
                    args = AuthorizeNow();
                }
                OnAuthorizeEnded(args);
                AuthorizeCompleted?.Invoke(this, args);
            });
            worker.IsBackground = true;
            worker.Start();
        }

        private AuthorizeEventArgs AuthorizeNow()
        {
            string url = WebUrl.ServerHost + "/api/authorize?udid=" + Uri.EscapeDataString(mDevice.Identifier) + "&type=" + Uri.EscapeDataString(mDevice.ProductType);
            if (!string.IsNullOrEmpty(AuthVersion))
                url += "&version=" + Uri.EscapeDataString(AuthVersion);
            byte[] data = Http.GetBytes(url, 30000);
            if (data == null || data.Length == 0)
            {
                return new AuthorizeEventArgs(AuthorizeResult.Failed, "The authorization server gave nothing.");
            }
            string local = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"));
            try
            {
                File.WriteAllBytes(local, data);
                mDevice.CreateDirectory(mDevice.MobileAfcHandle, "/iTunes_Control/iTunes");
                bool written = mDevice.CopyToPhone(mDevice.MobileAfcHandle, local, TagPath);
                mHasTag = written;
                return new AuthorizeEventArgs(written ? AuthorizeResult.AuthorizeOK : AuthorizeResult.Failed, written ? string.Empty : "The phone did not take the authorization.");
            }
            finally
            {
                File.Delete(local);
            }
        }

        private Dictionary<object, object> TalkToProfiles(Dictionary<object, object> request)
        {
            int socket = mDevice.StartService(ProfileService);
            if (socket < 0)
            {
                return null;
            }
            try
            {
                if (!mDevice.send_message_managed(socket, request))
                {
                    return null;
                }
                return mDevice.receive_message(socket) as Dictionary<object, object>;
            }
            finally
            {
                DeviceInterop.MobileDeviceInterop.SocketClose(socket);
            }
        }

        /// <summary>
        /// Whether the push helper is on the phone. When the phone's profile list cannot be read
        /// it cannot be told, and the phone is not asked to take it again (true).
        /// </summary>
        public bool CheckTuiMC()
        {
            Dictionary<object, object> reply = TalkToProfiles(new Dictionary<object, object> { { "RequestType", "GetProfileList" } });
            if (reply == null || !reply.TryGetValue("OrderedIdentifiers", out object ids) || !(ids is object[] list))
            {
                return true;
            }
            foreach (object id in list)
            {
                if (Convert.ToString(id) == TuiProfileIdentifier)
                {
                    return true;
                }
            }
            return false;
        }

        /// <summary>Puts the push helper (a web clip of the maker's push page) on the phone; false when the phone did not take it.</summary>
        public bool InstallTuiMC()
        {
            string page = string.Format(WebUrl.WelmeroTuiUrl, "phone", mDevice.ProductVersion, "zh-CN");
            string profile =
                "<?xml version=\"1.0\" encoding=\"UTF-8\"?><plist version=\"1.0\"><dict>" +
                "<key>PayloadContent</key><array><dict>" +
                "<key>PayloadType</key><string>com.apple.webClip.managed</string>" +
                "<key>PayloadIdentifier</key><string>" + TuiProfileIdentifier + ".clip</string>" +
                "<key>PayloadUUID</key><string>" + Guid.NewGuid().ToString().ToUpper() + "</string>" +
                "<key>PayloadVersion</key><integer>1</integer>" +
                "<key>Label</key><string>Tui</string>" +
                "<key>URL</key><string>" + System.Security.SecurityElement.Escape(page) + "</string>" +
                "<key>IsRemovable</key><true/></dict></array>" +
                "<key>PayloadType</key><string>Configuration</string>" +
                "<key>PayloadIdentifier</key><string>" + TuiProfileIdentifier + "</string>" +
                "<key>PayloadUUID</key><string>" + Guid.NewGuid().ToString().ToUpper() + "</string>" +
                "<key>PayloadDisplayName</key><string>Tui</string>" +
                "<key>PayloadVersion</key><integer>1</integer></dict></plist>";
            Dictionary<object, object> reply = TalkToProfiles(new Dictionary<object, object>
            {
                { "RequestType", "InstallProfile" },
                { "Payload", Encoding.UTF8.GetBytes(profile) }
            });
            return reply != null && reply.TryGetValue("Status", out object status) && Convert.ToString(status) == "Acknowledged";
        }
    }
}
