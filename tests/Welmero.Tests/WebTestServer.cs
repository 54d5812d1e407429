using System;
using System.IO;
using System.Net;
using System.Reflection;
using Welmero.CoreFoundation;

/// <summary>
/// The web stand-in (stubs/web, built beside the tests) running in this process, with the
/// program pointed at it the way it is when it runs: web requests go through it as their proxy
/// (as http_proxy does), and the settings file names it as the program's server.
/// </summary>
internal sealed class WebTestServer : IDisposable
{
    private static int port;
    private static string stateDir;
    private readonly IWebProxy proxyBefore;
    private readonly string dataBefore = Environment.GetEnvironmentVariable("XDG_DATA_HOME");

    public static string StateDir { get { return stateDir; } }
    public static string Root { get { return "http://127.0.0.1:" + port; } }

    public static WebTestServer Use()
    {
        Start();
        return new WebTestServer();
    }

    private WebTestServer()
    {
        proxyBefore = WebRequest.DefaultWebProxy;
        WebRequest.DefaultWebProxy = new WebProxy(Root);
        // A copy of the settings file of its own (XDG_DATA_HOME): other test processes write the user's too.
        string user = AppSetting.GetConfigIni();
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", Path.Combine(stateDir, Guid.NewGuid().ToString("N")));
        string ini = AppSetting.GetConfigIni();
        Directory.CreateDirectory(Path.GetDirectoryName(ini));
        if (File.Exists(user)) File.Copy(user, ini);
        IniClass.SetIniSectionKey("Server", "Host", Root, ini);
    }

    public void Dispose()
    {
        WebRequest.DefaultWebProxy = proxyBefore;
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", dataBefore);
        File.Delete(Path.Combine(stateDir, "signin-allow.txt"));
    }

    /// <summary>Starts the stand-in once per process; one started by another test class is used as it is.</summary>
    private static void Start()
    {
        if (port != 0)
            return;
        Type program = Assembly.LoadFrom(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "WebStandIn.exe")).GetType("WebStandIn.Program");
        FieldInfo portField = program.GetField("Port"), stateField = program.GetField("StateDir");
        if (stateField.GetValue(null) == null)
        {
            System.Net.Sockets.TcpListener probe = new System.Net.Sockets.TcpListener(IPAddress.Loopback, 0);
            probe.Start();
            int free = ((IPEndPoint)probe.LocalEndpoint).Port;
            probe.Stop();
            string state = Path.Combine(Path.GetTempPath(), "web-tests-" + Guid.NewGuid().ToString("N"));
            MethodInfo main = program.GetMethod("Main", BindingFlags.Static | BindingFlags.NonPublic);
            System.Threading.Thread server = new System.Threading.Thread(() => main.Invoke(null, new object[] { new[] { "--port", free.ToString(), "--state", state } }));
            server.IsBackground = true;
            server.Start();
        }
        for (int i = 0; i < 200; i++)
        {
            int p = (int)portField.GetValue(null);
            try
            {
                if (stateField.GetValue(null) != null)
                {
                    using (new System.Net.Sockets.TcpClient("127.0.0.1", p)) { }
                    port = p;
                    stateDir = (string)stateField.GetValue(null);
                    return;
                }
            }
            catch (System.Net.Sockets.SocketException)
            {
            }
            System.Threading.Thread.Sleep(50);
        }
        throw new InvalidOperationException("the web stand-in did not start");
    }
}
