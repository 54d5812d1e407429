using System;
using System.Collections.Generic;
using System.IO;
using System.Text;
using System.Threading;
using ICSharpCode.SharpZipLib.Zip;
using Welmero.CoreFoundation;
using Welmero.Device;
using Xunit;

/// <summary>
/// The device layer over the device stand-in (stubs/device): a phone that is a temp folder named
/// by WELMERO_DEVICE_DIR, with its values in the property list beside it.
/// </summary>
[Collection("device")]
public class DeviceTests : IDisposable
{
    private readonly string mRoot = Path.Combine(Path.GetTempPath(), "device-" + Guid.NewGuid().ToString("N"));
    private readonly string mPhone;
    private readonly MobileDeviceManager mManager = new MobileDeviceManager();
    private readonly List<ConnectionChangedEventArgs> mEvents = new List<ConnectionChangedEventArgs>();

    public DeviceTests()
    {
        mPhone = Path.Combine(mRoot, "phone");
        Directory.CreateDirectory(mPhone);
        File.WriteAllText(mPhone + ".plist", "<?xml version=\"1.0\" encoding=\"UTF-8\"?><plist version=\"1.0\"><dict>"
            + "<key>DeviceName</key><string>Test Phone</string><key>ProductType</key><string>iPhone4,1</string>"
            + "<key>ProductVersion</key><string>5.1.1</string><key>SerialNumber</key><string>C39TEST</string>"
            + "<key>UniqueChipID</key><integer>4660</integer>"
            + "<key>com.apple.disk_usage</key><dict><key>TotalDataCapacity</key><integer>100000000</integer></dict>"
            + "</dict></plist>");
        mManager.ConnectionChanged += (s, e) => { lock (mEvents) { mEvents.Add(e); } };
    }

    public void Dispose()
    {
        Environment.SetEnvironmentVariable("WELMERO_DEVICE_DIR", null);
        mManager.StopListen();
        try { Directory.Delete(mRoot, true); } catch (IOException) { }
    }

    private static void WaitFor(Func<bool> condition)
    {
        DateTime until = DateTime.Now.AddSeconds(10);
        while (!condition())
        {
            Assert.True(DateTime.Now < until, "timed out");
            Thread.Sleep(50);
        }
    }

    private iPhoneDevice Connect()
    {
        Environment.SetEnvironmentVariable("WELMERO_DEVICE_DIR", mPhone);
        mManager.StartListen();
        ConnectionChangedEventArgs alive = null;
        WaitFor(() => { lock (mEvents) { alive = mEvents.Find(e => e.Action == DeviceAction.Alive && e.Device.SerialNumber == "C39TEST"); } return alive != null; });
        return alive.Device;
    }

    private string MakeIpa(string id, string name, string version)
    {
        string ipa = Path.Combine(mRoot, name + ".ipa");
        using (ZipOutputStream zip = new ZipOutputStream(File.Create(ipa)))
        {
            Add(zip, "Payload/" + name + ".app/Info.plist", "<?xml version=\"1.0\" encoding=\"UTF-8\"?><plist version=\"1.0\"><dict>"
                + "<key>CFBundleIdentifier</key><string>" + id + "</string><key>CFBundleExecutable</key><string>" + name + "</string>"
                + "<key>CFBundlePackageType</key><string>APPL</string><key>CFBundleShortVersionString</key><string>" + version + "</string><key>UIFileSharingEnabled</key><true/>"
                + "<key>UIDeviceFamily</key><array><integer>1</integer><integer>2</integer></array></dict></plist>");
            Add(zip, "Payload/" + name + ".app/" + name, "program of " + name);
        }
        return ipa;
    }

    private static void Add(ZipOutputStream zip, string name, string text)
    {
        zip.PutNextEntry(new ZipEntry(name));
        byte[] bytes = Encoding.UTF8.GetBytes(text);
        zip.Write(bytes, 0, bytes.Length);
    }

    [Fact]
    public void ConnectAnnouncesTheDeviceAndClearingTheSettingItsDeparture()
    {
        iPhoneDevice device = Connect();
        Assert.Equal("Test Phone", device.DeviceName);
        Assert.Contains(mManager.ConnectedDevices, d => d.Identifier == device.Identifier);

        Environment.SetEnvironmentVariable("WELMERO_DEVICE_DIR", "");
        WaitFor(() => { lock (mEvents) { return mEvents.Exists(e => e.Action == DeviceAction.Death && e.DeviceSerialNumber == "C39TEST"); } });
        Assert.DoesNotContain(mManager.ConnectedDevices, d => d.Identifier == device.Identifier);
        Assert.False(device.IsConnected);
    }

    [Fact]
    public void DeviceValuesComeFromThePropertyListAndRenamingWritesIt()
    {
        iPhoneDevice device = Connect();
        Assert.Equal("iPhone4,1", device.ProductType);
        Assert.Equal(511, device.VersionNumber);
        Assert.Equal(4660, device.GetDeviceValue(DeviceInfoKey.UniqueChipID));

        File.WriteAllBytes(Path.Combine(mPhone, "song.m4a"), new byte[5000]);
        Assert.Equal(100000000L - 5000, device.GetDeviceUsageCapacity(CapacityInfoKey.TotalDataAvailable));

        bool renamed = false;
        device.DeviceNameChanged += (s, e) => renamed = true;
        device.DeviceName = "Renamed";
        Assert.True(renamed);
        Assert.Equal("Renamed", ((Dictionary<object, object>)CoreFoundation.ReadPlist(mPhone + ".plist"))["DeviceName"]);
    }

    [Fact]
    public void FilesAreWrittenListedReadRenamedAndDeletedOnThePhone()
    {
        iPhoneDevice device = Connect();
        string local = Path.Combine(mRoot, "note.txt");
        File.WriteAllText(local, "hello phone");

        Assert.True(device.CreateDirectory("/Docs/Sub"));
        Assert.True(device.CopyToPhone(local, "/Docs/note.txt"));
        Assert.Equal("hello phone", File.ReadAllText(Path.Combine(mPhone, "Docs", "note.txt")));
        Assert.Equal(new[] { "note.txt" }, device.GetFiles("/Docs"));
        Assert.Equal(new[] { "note.txt", "Sub" }, device.GetFiles("/Docs", true));
        Assert.True(device.IsDirectory("/Docs/Sub"));

        string back = Path.Combine(mRoot, "back.txt");
        Assert.True(device.DownFromPhone("/Docs/note.txt", back));
        Assert.Equal("hello phone", File.ReadAllText(back));

        Assert.True(device.Rename(device.DefaultAfcHandle, "/Docs/note.txt", "/Docs/renamed.txt"));
        Assert.True(device.Exists("/Docs/renamed.txt"));
        Assert.True(device.DeleteFile("/Docs/renamed.txt"));
        Assert.False(device.Exists("/Docs/renamed.txt"));
        Assert.False(device.DownFromPhone("/Docs/renamed.txt", back));

        Assert.False(device.CopyToPhone(local, "/../outside.txt"));
        Assert.False(File.Exists(Path.Combine(mRoot, "outside.txt")));
    }

    [Fact]
    public void AnInstalledPackageIsListedAndItsDocumentsServed()
    {
        iPhoneDevice device = Connect();
        List<InstallapplicationProgress> steps = new List<InstallapplicationProgress>();
        Assert.True(device.InstallApplication(MakeIpa("com.example.demo", "Demo", "1.2"), (s, e) => steps.Add(e.InstallProgress), null));
        Assert.Contains(InstallapplicationProgress.Succeed, steps);

        FileSharingPackageInfo app = device.InstalledApplications(ApplicationType.User, true)["com.example.demo"];
        Assert.Equal("Demo", app.Name);
        Assert.Equal("1.2", app.Version);
        Assert.True(device.InstalledApplications(ApplicationType.FileSharing, true).ContainsKey("com.example.demo"));

        string local = Path.Combine(mRoot, "doc.txt");
        File.WriteAllText(local, "for the app");
        IntPtr documents = device.GetAfcByFileSharing("com.example.demo");
        Assert.True(device.CopyToPhone(documents, local, "/Documents/doc.txt"));
        Assert.True(File.Exists(Path.Combine(mPhone, "Applications", "com.example.demo", "Documents", "doc.txt")));
        Assert.Equal(IntPtr.Zero, device.GetAfcByFileSharing("com.example.missing"));
    }

    [Fact]
    public void APackageWithoutAnApplicationDoesNotInstall()
    {
        iPhoneDevice device = Connect();
        string bad = Path.Combine(mRoot, "bad.ipa");
        using (ZipOutputStream zip = new ZipOutputStream(File.Create(bad)))
        {
            Add(zip, "readme.txt", "no application here");
        }
        InstallApplicationEventArgs last = null;
        Assert.False(device.InstallApplication(bad, (s, e) => last = e, null));
        Assert.Equal(InstallapplicationProgress.InstallFailed, last.InstallProgress);
        Assert.Empty(device.InstalledApplications(ApplicationType.User, true));
    }

    [Fact]
    public void UninstallRemovesTheApplication()
    {
        iPhoneDevice device = Connect();
        Assert.True(device.InstallApplication(MakeIpa("com.example.gone", "Gone", "1.0"), null, null));
        string message = null;
        Assert.True(device.UninstallApplication("com.example.gone", ref message));
        Assert.False(device.InstalledApplications(ApplicationType.User, true).ContainsKey("com.example.gone"));
        Assert.False(Directory.Exists(Path.Combine(mPhone, "Applications", "com.example.gone")));
        Assert.False(device.UninstallApplication("com.example.gone", ref message));
        Assert.NotEmpty(message);
    }

    [Fact]
    public void ArchiveBacksTheApplicationUpAsAPackage()
    {
        iPhoneDevice device = Connect();
        Assert.True(device.InstallApplication(MakeIpa("com.example.keep", "Keep", "3.0"), null, null));
        string saveDir = Path.Combine(mRoot, "backup");
        Directory.CreateDirectory(saveDir);

        Assert.True(device.ArchiveApplication("com.example.keep", kArchiveType.ApplicationOnly, "Keep", saveDir, null, null));
        PackageInfo backup = PackageInfo.Create(Path.Combine(saveDir, "Keep.ipa"));
        Assert.Equal("com.example.keep", backup.Identifier);
        Assert.Equal("3.0", backup.Version);
        Assert.True(device.InstalledApplications(ApplicationType.User, true).ContainsKey("com.example.keep"));
        Assert.Empty(device.LookupArchive());
    }

    [Fact]
    public void RecoveryIsEnteredAndLeft()
    {
        iPhoneDevice device = Connect();
        List<RecoveryConnectionChangedEventArgs> recovery = new List<RecoveryConnectionChangedEventArgs>();
        mManager.RecoveryConnectionChanged += (s, e) => { lock (recovery) { recovery.Add(e); } };
        lock (mEvents) { mEvents.Clear(); }

        Assert.True(device.DeviceEnterRecovery());
        WaitFor(() => { lock (recovery) { return recovery.Exists(e => e.Action == DeviceAction.Alive); } });
        iPhoneRecoveryDevice inRecovery = recovery.Find(e => e.Action == DeviceAction.Alive).Device;
        Assert.Equal("C39TEST", inRecovery.SerialNumber);
        Assert.Equal("1234", inRecovery.ECID);
        WaitFor(() => { lock (mEvents) { return mEvents.Exists(e => e.Action == DeviceAction.Death); } });

        Assert.True(inRecovery.exitRecovery());
        WaitFor(() => { lock (mEvents) { return mEvents.Exists(e => e.Action == DeviceAction.Alive); } });
        WaitFor(() => { lock (recovery) { return recovery.Exists(e => e.Action == DeviceAction.Death); } });
    }
}
