using System.Collections.Generic;

namespace Welmero.Device
{
    /// <summary>
    /// The home screen layout through the springboard service: getIconState gives the pages (the
    /// dock first), each a list of icons (application entries, or folders with their iconLists);
    /// setIconState takes the same back.
    /// </summary>
    public partial class iPhoneDevice
    {
        /// <summary>The phone's home screen layout, null when the service does not answer.</summary>
        public object GetIconState()
        {
            bool opened = mSpringboardSocket < 0;
            if (!StartSpringboardservices())
            {
                return null;
            }
            try
            {
                lock (mLock)
                {
                    if (!send_message_managed(mSpringboardSocket, new Dictionary<object, object> { { "command", "getIconState" }, { "formatVersion", "2" } }))
                    {
                        return null;
                    }
                    object state = receive_message(mSpringboardSocket);
                    return state is Dictionary<object, object> ? null : state;
                }
            }
            finally
            {
                if (opened)
                {
                    CloseSpringboardservices();
                }
            }
        }

        /// <summary>
        /// Gives the phone a new home screen layout. The service does not answer setIconState; the
        /// layout asked for after it on the same connection shows that the phone took it.
        /// </summary>
        public bool SetIconState(object iconState)
        {
            bool opened = mSpringboardSocket < 0;
            if (iconState == null || !StartSpringboardservices())
            {
                return false;
            }
            try
            {
                lock (mLock)
                {
                    if (!send_message_managed(mSpringboardSocket, new Dictionary<object, object> { { "command", "setIconState" }, { "iconState", iconState } }))
                    {
                        return false;
                    }
                    if (!send_message_managed(mSpringboardSocket, new Dictionary<object, object> { { "command", "getIconState" }, { "formatVersion", "2" } }))
                    {
                        return false;
                    }
                    return receive_message(mSpringboardSocket) is System.Collections.IList;
                }
            }
            finally
            {
                if (opened)
                {
                    CloseSpringboardservices();
                }
            }
        }
    }
}
