using System;

namespace Welmero.Device
{
    public delegate void UninstallApplicationCompletedEventHandler(object sender, UninstallApplicationCompletedEventArgs e);

    public class UninstallApplicationCompletedEventArgs : EventArgs
    {
        public UninstallApplicationCompletedEventArgs(string identifier)
        {
            Identifier = identifier;
        }

        public string Identifier { get; private set; }
    }
}
