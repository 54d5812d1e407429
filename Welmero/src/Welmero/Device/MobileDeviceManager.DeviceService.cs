using System;

namespace Welmero.Device
{
    public partial class MobileDeviceManager
    {
        /// <summary>
        /// The device service changed for the program: the manager started or stopped listening
        /// to the device library (see <see cref="IsListening"/>).
        /// </summary>
        public event EventHandler DeviceServiceChanged;

        /// <summary>Whether the manager listens to the device library.</summary>
        public bool IsListening
        {
            get
            {
                lock (mLock)
                {
                    return mListening;
                }
            }
        }

        private void OnDeviceServiceChanged()
        {
            EventHandler handler = DeviceServiceChanged;
            if (handler != null)
                handler(this, EventArgs.Empty);
        }
    }
}
