using Welmero.Components;
using Welmero.Device;

namespace Welmero.AppUnion
{
    public partial class RingMakerForm
    {
        /// <summary>The maker for a page of a phone: the ringtone goes to that phone.</summary>
        public RingMakerForm(IApplication application, iPhoneDevice device) : this(application)
        {
            SaveOnDevice = device;
        }
    }
}
