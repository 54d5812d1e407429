using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.Threading;

namespace Welmero.Device
{
    /// <summary>
    /// What every connected device offers the screens that are not the device's own page: its
    /// icon for menus and installing packages in the background.
    /// </summary>
    public abstract partial class DeviceFunction
    {
        /// <summary>
        /// The device's icon (an iPad or an iPhone).
        /// </summary>
        public abstract Image FuncDeviceIcon();

        /// <summary>
        /// Installs one package (a path) or several (a list or an array of paths) one after
        /// another on a worker thread; returns at once.
        /// </summary>
        public void FuncInstallApplication(object packages)
        {
            List<string> paths = new List<string>();
            if (packages is string single)
            {
                paths.Add(single);
            }
            else if (packages is IEnumerable list)
            {
                foreach (object item in list)
                {
                    if (item != null)
                    {
                        paths.Add(item.ToString());
                    }
                }
            }
            if (paths.Count == 0)
            {
                return;
            }
            Thread worker = new Thread(() =>
            {
                foreach (string path in paths)
                {
                    InstallPackage(path);
                }
            });
            worker.IsBackground = true;
            worker.Start();
        }

        protected abstract bool InstallPackage(string packagePath);
    }
}
