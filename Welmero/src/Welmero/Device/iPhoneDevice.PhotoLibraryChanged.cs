using System;

namespace Welmero.Device
{
    public partial class iPhoneDevice
    {
        /// <summary>Raised when the phone's photo database was written (its albums or photos changed).</summary>
        public event EventHandler PhotoLibraryChanged;

        /// <summary>Tells the pages showing the phone's photos that its photo database changed.</summary>
        public void RaisePhotoLibraryChanged()
        {
            EventHandler handler = PhotoLibraryChanged;
            if (handler != null) handler(this, EventArgs.Empty);
        }
    }
}
