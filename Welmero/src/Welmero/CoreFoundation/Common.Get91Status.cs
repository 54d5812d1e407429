using System;
using Microsoft.Win32;

namespace Welmero.CoreFoundation
{
    public static partial class Common
    {
        /// <summary>
        /// Whether the 91 phone assistant is installed on this computer, for the usage report:
        /// "1" when an uninstall entry of the system names it, else "0".
        /// </summary>
        public static string Get91Status()
        {
            foreach (string root in new[] { @"SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall", @"SOFTWARE\Wow6432Node\Microsoft\Windows\CurrentVersion\Uninstall" })
            {
                try
                {
                    using (RegistryKey key = Registry.LocalMachine.OpenSubKey(root, false))
                    {
                        if (key == null)
                            continue;
                        foreach (string name in key.GetSubKeyNames())
                        {
                            using (RegistryKey sub = key.OpenSubKey(name, false))
                            {
                                string display = sub == null ? null : sub.GetValue("DisplayName") as string;
                                if (display != null && display.StartsWith("91", StringComparison.OrdinalIgnoreCase))
                                    return "1";
                            }
                        }
                    }
                }
                catch (Exception)
                {
                    // A key that cannot be read counts as no entry.
                }
            }
            return "0";
        }
    }
}
