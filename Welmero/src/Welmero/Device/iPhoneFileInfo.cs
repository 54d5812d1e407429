using System;

namespace Welmero.Device
{
    /// <summary>
    /// What the phone's file service tells about one path (st_size, st_ifmt, st_mtime,
    /// st_birthtime, LinkTarget).
    /// </summary>
    public class iPhoneFileInfo
    {
        private static readonly DateTime Epoch = new DateTime(1970, 1, 1, 0, 0, 0, DateTimeKind.Utc);

        public long st_size;
        public long st_blocks;
        public int st_nlink;
        public string st_ifmt = string.Empty;
        public DateTime st_mtime;
        public DateTime st_birthtime;
        public string LinkTarget = string.Empty;

        internal void SetValue(string key, string value)
        {
            switch (key)
            {
                case "st_size": long.TryParse(value, out st_size); break;
                case "st_blocks": long.TryParse(value, out st_blocks); break;
                case "st_nlink": int.TryParse(value, out st_nlink); break;
                case "st_ifmt": st_ifmt = value; break;
                case "st_mtime": st_mtime = FromNanoseconds(value); break;
                case "st_birthtime": st_birthtime = FromNanoseconds(value); break;
                case "LinkTarget": LinkTarget = value ?? string.Empty; break;
            }
        }

        private static DateTime FromNanoseconds(string value)
        {
            long.TryParse(value, out long ns);
            return Epoch.AddTicks(ns / 100).ToLocalTime();
        }

        public bool isDirectory { get { return st_ifmt == "S_IFDIR"; } }

        public bool isLink { get { return st_ifmt == "S_IFLNK"; } }

        public long FileSize { get { return st_size; } }

        public long GetFileSize { get { return st_size; } }

        public DateTime ModifyTime { get { return st_mtime; } }

        public DateTime BirthTime { get { return st_birthtime; } }

        public DateTime dwCreationTime { get { return st_birthtime; } }
    }
}
