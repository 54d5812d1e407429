using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Threading;
using Welmero.Device;
using Xunit;

/// <summary>
/// The phone's screenshot service over the device stand-in: the screen is the folder's
/// .screen.png, else its wallpaper; with neither the phone gives no picture.
/// </summary>
[Collection("device")]
public class DeviceScreenshotTests : IDisposable
{
    private readonly string mRoot = Path.Combine(Path.GetTempPath(), "devshot-" + Guid.NewGuid().ToString("N"));
    private readonly string mPhone;
    private readonly MobileDeviceManager mManager = new MobileDeviceManager();

    public DeviceScreenshotTests()
    {
        mPhone = Path.Combine(mRoot, "phone");
        Directory.CreateDirectory(mPhone);
        File.WriteAllText(mPhone + ".plist", "<?xml version=\"1.0\" encoding=\"UTF-8\"?><plist version=\"1.0\"><dict>"
            + "<key>DeviceName</key><string>Shot Phone</string><key>ProductType</key><string>iPhone4,1</string>"
            + "<key>ProductVersion</key><string>5.1.1</string><key>SerialNumber</key><string>C39SHOT</string></dict></plist>");
    }

    public void Dispose()
    {
        Environment.SetEnvironmentVariable("WELMERO_DEVICE_DIR", null);
        mManager.StopListen();
        try { Directory.Delete(mRoot, true); } catch (IOException) { }
    }

    private iPhoneDevice Connect()
    {
        Environment.SetEnvironmentVariable("WELMERO_DEVICE_DIR", mPhone);
        mManager.StartListen();
        DateTime until = DateTime.Now.AddSeconds(10);
        while (true)
        {
            foreach (iPhoneDevice d in mManager.ConnectedDevices)
                if (d.SerialNumber == "C39SHOT") return d;
            Assert.True(DateTime.Now < until, "no phone");
            Thread.Sleep(50);
        }
    }

    private static void SavePicture(string file, int width, int height)
    {
        using (Bitmap b = new Bitmap(width, height)) b.Save(file, ImageFormat.Png);
    }

    [Fact]
    public void ScreenshotIsTheScreenElseTheWallpaperElseNone()
    {
        iPhoneDevice device = Connect();
        Assert.True(device.StartScreenshot());
        Assert.Null(device.GetScreenshotImage());

        SavePicture(mPhone + ".wallpaper.png", 32, 48);
        using (Image shot = device.GetScreenshotImage())
            Assert.Equal(new Size(32, 48), shot.Size);

        SavePicture(mPhone + ".screen.png", 64, 96);
        using (Image shot = device.GetScreenshotImage())
            Assert.Equal(new Size(64, 96), shot.Size);
    }
}
