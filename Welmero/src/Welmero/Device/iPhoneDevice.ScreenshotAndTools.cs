using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using DeviceInterop;

namespace Welmero.Device
{
    /// <summary>
    /// The screen of the phone (the screenshot service, a DeviceLink exchange), the developer
    /// disk image the service needs on a real phone, and the authorization helper.
    /// </summary>
    public partial class iPhoneDevice
    {
        private const string ScreenshotService = "com.apple.mobile.screenshotr";
        private const string ImageMounterService = "com.apple.mobile.mobile_image_mounter";

        /// <summary>Opens the screenshot service and says hello; -1 when the phone refuses it.</summary>
        private int OpenScreenshot()
        {
            int socket = StartService(ScreenshotService);
            if (socket < 0)
            {
                return -1;
            }
            // The phone opens with its versions; the host agrees and the phone says it is ready.
            object[] hello = receive_message(socket) as object[];
            if (hello == null || hello.Length < 2 || Convert.ToString(hello[0]) != "DLMessageVersionExchange")
            {
                MobileDeviceInterop.SocketClose(socket);
                return -1;
            }
            send_message_managed(socket, new object[] { "DLMessageVersionExchange", "DLVersionsOk", hello[1] });
            object[] ready = receive_message(socket) as object[];
            if (ready == null || ready.Length < 1 || Convert.ToString(ready[0]) != "DLMessageDeviceReady")
            {
                MobileDeviceInterop.SocketClose(socket);
                return -1;
            }
            return socket;
        }

        private void CloseScreenshot(int socket)
        {
            send_message_managed(socket, new object[] { "DLMessageDisconnect", "___EmptyParameterString___" });
            MobileDeviceInterop.SocketClose(socket);
        }

        /// <summary>Whether the phone runs its screenshot service (a real phone needs the developer disk image for it).</summary>
        public bool StartScreenshot()
        {
            int socket = OpenScreenshot();
            if (socket < 0)
            {
                return false;
            }
            CloseScreenshot(socket);
            return true;
        }

        /// <summary>A picture of the phone's screen, null when the phone gives none.</summary>
        public Image GetScreenshotImage()
        {
            int socket = OpenScreenshot();
            if (socket < 0)
            {
                return null;
            }
            try
            {
                send_message_managed(socket, new object[] { "DLMessageProcessMessage", new Dictionary<object, object> { { "MessageType", "ScreenShotRequest" } } });
                object[] reply = receive_message(socket) as object[];
                if (reply == null || reply.Length < 2 || !(reply[1] is Dictionary<object, object> answer)
                    || !answer.TryGetValue("ScreenShotData", out object data) || !(data is byte[] bytes) || bytes.Length == 0)
                {
                    return null;
                }
                try
                {
                    using (MemoryStream stream = new MemoryStream(bytes))
                    {
                        return new Bitmap(Image.FromStream(stream));
                    }
                }
                catch (ArgumentException)
                {
                    return null;
                }
            }
            finally
            {
                CloseScreenshot(socket);
            }
        }

        /// <summary>
        /// Puts a developer disk image (and its signature) on the phone and mounts it, so that
        /// services such as the screenshot service run; false when the phone did not mount it.
        /// </summary>
        public bool SendMobileImageMounter(string imageFile, string signatureFile)
        {
            if (!File.Exists(imageFile) || !File.Exists(signatureFile))
            {
                return false;
            }
            const string staging = "/PublicStaging/staging.dimage";
            CreateDirectory(MobileAfcHandle, "/PublicStaging");
            if (!CopyToPhone(MobileAfcHandle, imageFile, staging))
            {
                return false;
            }
            int socket = StartService(ImageMounterService);
            if (socket < 0)
            {
                return false;
            }
            try
            {
                send_message_managed(socket, new Dictionary<object, object>
                {
                    { "Command", "MountImage" },
                    { "ImagePath", "/var/mobile/Media" + staging },
                    { "ImageSignature", File.ReadAllBytes(signatureFile) },
                    { "ImageType", "Developer" }
                });
                Dictionary<object, object> reply = receive_message(socket) as Dictionary<object, object>;
                return reply != null && reply.TryGetValue("Status", out object status) && Convert.ToString(status) == "Complete";
            }
            finally
            {
                MobileDeviceInterop.SocketClose(socket);
            }
        }

        /// <summary>
        /// Where a resigning tool puts the package it made of an application (on a jailbroken
        /// phone, under /var/mobile/Library/ResignTool).
        /// </summary>
        public string GetInstallResigntoolPath(string identifier)
        {
            return "/var/mobile/Library/ResignTool/" + identifier + ".ipa";
        }

        /// <summary>Whether such a package is there (only a jailbroken phone can hold one).</summary>
        public bool IsInstallResigntool(string path)
        {
            return Jailbreaked && !string.IsNullOrEmpty(path) && Exists(path);
        }

        /// <summary>The authorization helper of this phone.</summary>
        public AuthorizeHelper GetAuthorizeHelper()
        {
            return AuthorizeHelper.GetInstance(this);
        }
    }
}
