using SharePodLib;
using SharePodLib.Exceptions;
using System.IO;
using System.Runtime.CompilerServices;
using App.Chunks;

namespace BlobRecords
{
    internal class BlobRecord : ChunkHeader
    {
        /// <summary>
        /// не имею понятия, чё оно такое
        /// </summary>
        private byte[] data;

        /// <summary>
        /// и это тоже
        /// </summary>
        protected int count;

        public int Count
        {
            get { return count; }
            set { count = value; }
        }

        override internal void Read(IPod iPod, BinaryReader reader)
        {
            if (_sectionSize != _headerSize)
            {
                count = reader.ReadInt32();
                data = reader.ReadBytes(_sectionSize - (_headerSize + 4));
            }
        }

        /// <summary>
        /// Задача метода создать массив заглушек для хранения информации о длине комментария
        /// </summary>
        public void CreateEmptyData()
        {
            data = new byte[16];
        }

        override internal void Write(BinaryWriter writer)
        {
            long position = writer.BaseStream.Position;
            base.Write(writer);
            writer.Write(count);
            if (data != null)
                writer.Write(data);
        }

        /// <summary>
        /// Метод подсчета коммента
        /// </summary>
        /// <returns></returns>
        override internal int GetSize()
        {
            int r = _headerSize + 4;
            if (data != null)
                r = r + data.Length;
            return r;
        }
    }
}
