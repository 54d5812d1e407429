using System;
using System.Collections.Generic;
using DeviceInterop;

namespace Welmero.Device
{
    /// <summary>
    /// The records of a data class of the sync service (com.apple.mobilesync): the phone's contacts
    /// (com.apple.Contacts) and notes (com.apple.Notes). Each call is one sync session: the
    /// DeviceLink version exchange, the data class named, the records read or the changes sent,
    /// the session finished and the connection closed.
    /// </summary>
    public partial class iPhoneDevice
    {
        /// <summary>
        /// All records of the data class, record id to record (a dictionary); null when the phone
        /// could not be reached.
        /// </summary>
        public Dictionary<object, object> GetSyncRecords(string dataClass)
        {
            Dictionary<object, object> records = null;
            SyncSession(dataClass, sock =>
            {
                if (!send_message_managed(sock, new object[] { "SDMessageGetAllRecordsFromDevice", dataClass }))
                {
                    return false;
                }
                records = new Dictionary<object, object>();
                while (true)
                {
                    object[] reply = receive_message(sock) as object[];
                    if (reply == null || reply.Length < 3 || !"SDMessageProcessChanges".Equals(reply[0]))
                    {
                        return false;
                    }
                    if (reply[2] is Dictionary<object, object> batch)
                    {
                        foreach (KeyValuePair<object, object> record in batch)
                        {
                            records[record.Key] = record.Value;
                        }
                    }
                    bool more = reply.Length > 3 && reply[3] is bool b && b;
                    if (!more)
                    {
                        return true;
                    }
                    send_message_managed(sock, new object[] { "SDMessageAcknowledgeChangesFromDevice", dataClass });
                }
            });
            return records;
        }

        /// <summary>
        /// Writes records to the data class: record id to record; an empty string as the record
        /// removes that record from the phone. False when the phone could not be reached or
        /// refused.
        /// </summary>
        public bool SendSyncChanges(string dataClass, Dictionary<object, object> changes)
        {
            return SyncSession(dataClass, sock =>
            {
                if (!send_message_managed(sock, new object[] { "SDMessageProcessChanges", dataClass, changes, false, new Dictionary<object, object>() }))
                {
                    return false;
                }
                object[] reply = receive_message(sock) as object[];
                return reply != null && reply.Length > 0 && "SDMessageRemapRecordIdentifiers".Equals(reply[0]);
            });
        }

        /// <summary>
        /// The size in MB of the computer's backups of this phone (the sync program's backup
        /// folder named by the phone's identifier); 0 when there is none.
        /// </summary>
        public long BackupFolderSize()
        {
            string folder = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Apple Computer", "MobileSync", "Backup", Identifier ?? string.Empty);
            if (string.IsNullOrEmpty(Identifier) || !System.IO.Directory.Exists(folder))
            {
                return 0;
            }
            long bytes = 0;
            foreach (string file in System.IO.Directory.GetFiles(folder, "*", System.IO.SearchOption.AllDirectories))
            {
                bytes += new System.IO.FileInfo(file).Length;
            }
            return bytes / (1024 * 1024);
        }

        private bool SyncSession(string dataClass, Func<int, bool> work)
        {
            int sock = StartService("com.apple.mobilesync");
            if (sock < 0)
            {
                return false;
            }
            try
            {
                // The phone opens with its versions; the computer agrees and the phone says it is ready.
                object[] hello = receive_message(sock) as object[];
                if (hello == null || hello.Length == 0 || !"DLMessageVersionExchange".Equals(hello[0]))
                {
                    return false;
                }
                send_message_managed(sock, new object[] { "DLMessageVersionExchange", "DLVersionsOk", hello.Length > 1 ? hello[1] : 100 });
                object[] ready = receive_message(sock) as object[];
                if (ready == null || ready.Length == 0 || !"DLMessageDeviceReady".Equals(ready[0]))
                {
                    return false;
                }
                string anchor = DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss zzz");
                send_message_managed(sock, new object[] { "SDMessageSyncDataClassWithDevice", dataClass, "---", anchor, 106, "___EmptyParameterString___" });
                object[] answer = receive_message(sock) as object[];
                if (answer == null || answer.Length == 0 || !"SDMessageSyncDataClassWithComputer".Equals(answer[0]))
                {
                    return false;
                }
                bool ok = work(sock);
                send_message_managed(sock, new object[] { "SDMessageFinishSessionOnDevice", dataClass });
                object[] finished = receive_message(sock) as object[];
                return ok && finished != null && finished.Length > 0 && "SDMessageDeviceFinishedSession".Equals(finished[0]);
            }
            finally
            {
                send_message_managed(sock, new object[] { "DLMessageDisconnect", "All done, thanks for the memories" });
                MobileDeviceInterop.SocketClose(sock);
            }
        }
    }
}
