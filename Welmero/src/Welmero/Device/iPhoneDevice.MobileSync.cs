using System;
using System.Collections.Generic;
using DeviceInterop;

namespace Welmero.Device
{
    /// <summary>
    /// The sync service (mobilesync), which speaks in DeviceLink messages: arrays whose first
    /// item names the message (DLMessageVersionExchange, SDMessageProcessChanges ...). The last
    /// message received on it is kept and read with the members below.
    /// </summary>
    public partial class iPhoneDevice
    {
        private int mSyncSocket = -1;
        private object[] mSyncMessage = new object[0];

        /// <summary>
        /// The socket of the sync service, started on first use; -1 when the phone refuses.
        /// </summary>
        internal int MobileSyncSocket
        {
            get
            {
                lock (mLock)
                {
                    if (mSyncSocket < 0)
                    {
                        mSyncSocket = StartService("com.apple.mobilesync");
                    }
                    return mSyncSocket;
                }
            }
        }

        private void KeepSyncMessage(int sock, object message)
        {
            if (sock == mSyncSocket && sock >= 0)
            {
                mSyncMessage = message as object[] ?? new object[0];
            }
        }

        /// <summary>
        /// Forgets the last sync message.
        /// </summary>
        internal void ResetState()
        {
            mSyncMessage = new object[0];
        }

        /// <summary>
        /// Whether the last sync message is the one named.
        /// </summary>
        internal bool CheckKey(string key)
        {
            return mSyncMessage.Length > 0 && string.Equals(mSyncMessage[0] as string, key, StringComparison.Ordinal);
        }

        internal object GetItem(int index)
        {
            return index >= 0 && index < mSyncMessage.Length ? mSyncMessage[index] : null;
        }

        internal List<object> GetItemRange(int start, int count)
        {
            List<object> items = new List<object>();
            for (int i = Math.Max(0, start); i < mSyncMessage.Length && i < start + count; i++)
            {
                items.Add(mSyncMessage[i]);
            }
            return items;
        }

        /// <summary>
        /// An item of the last sync message as text (empty when it is none).
        /// </summary>
        internal object ReadValueAt(int index)
        {
            object item = GetItem(index);
            return item == null || item is Dictionary<object, object> || item is object[] ? string.Empty : Convert.ToString(item);
        }

        /// <summary>
        /// A value of the dictionary at an index of the last sync message.
        /// </summary>
        internal object ReadObject(int index, string key)
        {
            return GetItem(index) is Dictionary<object, object> dict && dict.TryGetValue(key, out object value) ? value : null;
        }

        internal object ReadValue(int index, string key)
        {
            object value = ReadObject(index, key);
            return value == null ? string.Empty : Convert.ToString(value);
        }

        /// <summary>
        /// The value of a key in the first dictionary of the last sync message that has it.
        /// </summary>
        internal object GetValue(string key)
        {
            foreach (object item in mSyncMessage)
            {
                if (item is Dictionary<object, object> dict && dict.TryGetValue(key, out object value))
                {
                    return value;
                }
            }
            return null;
        }

        /// <summary>
        /// Ends the talk with the sync service.
        /// </summary>
        internal bool CloseMobileSync()
        {
            lock (mLock)
            {
                if (mSyncSocket < 0)
                {
                    return false;
                }
                send_message_managed(mSyncSocket, new object[] { "DLMessageDisconnect", "All done, thanks for the memories" });
                MobileDeviceInterop.SocketClose(mSyncSocket);
                mSyncSocket = -1;
                ResetState();
                return true;
            }
        }
    }
}
