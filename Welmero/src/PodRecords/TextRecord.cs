/*
 * Reads and writes a record holding one UTF-16 text string, a version and two more integer fields,
 * plus any bytes left after the text inside the section. Read takes the stored byte length of the
 * text. Write stores the length of the current text instead. GetSize counts the same bytes Write
 * emits after the header, so the section size follows any change to Data.
 */
using System;
using System.Text;

using SharePodLib;
using SharePodLib.Exceptions;
using System.IO;
using System.Runtime.CompilerServices;
using App.Chunks.Base;

namespace PodRecords
{
    internal class TextRecord : DataChunk
    {
        /// <summary>
        /// Размер первого текстового поля
        /// </summary>
        private int size1;

        /// <summary>
        /// размер второго текстового поля
        /// </summary>
        private int size2;

        /// <summary>
        /// Размер еще одного поля
        /// </summary>
        private int size3;

        /// <summary>
        /// сами данные
        /// </summary>
        private string data;

        /// <summary>
        /// Еще данные
        /// </summary>
        private byte[] extraData;

        /// <summary>
        /// Текстовые данные
        /// </summary>
        public override string Data
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get { return data; }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set { data = value; }
        }

        protected int version;

        public int Version
        {
            get { return version; }
            set { version = value; }
        }

        override internal void Read(IPod iPod, BinaryReader reader)
        {
            version = reader.ReadInt32();
            size2 = reader.ReadInt32();
            size1 = reader.ReadInt32();
            size3 = reader.ReadInt32();
            byte[] textBytes = reader.ReadBytes(size2);
            data = Encoding.Unicode.GetString(textBytes);
            // Whatever lies after the four integers and the text, up to the section end, is kept
            // raw; e.g. a section size of 60 with a header size of 24 and 10 text bytes leaves 60
            // - (10 + 24 + 16) = 10 extra bytes.
            int remaining = _sectionSize - (size2 + _headerSize + 16);
            if (remaining > 0)
                extraData = reader.ReadBytes(remaining);
        }

        override internal void Write(BinaryWriter writer)
        {
            base.Write(writer);
            byte[] textBytes = new byte[0];
            if (data != null)
                textBytes = Encoding.Unicode.GetBytes(data);
            writer.Write(version);
            // The length written here is recomputed from the current text, so size2 as read is not
            // reused and the stored length always matches the bytes that follow.
            writer.Write(textBytes.Length);
            writer.Write(size1);
            writer.Write(size3);
            writer.Write(textBytes);
            if (extraData != null)
                writer.Write(extraData);
        }

        /// <summary>
        /// Подсчитывает общую длину сессии
        /// </summary>
        /// <returns></returns>
        override internal int GetSize()
        {
            int i = _headerSize;
            if (data != null)
                i = i + System.Text.Encoding.Unicode.GetByteCount(data);
            // 16 covers the four Int32 fields written before the text.
            i = i + 16;
            if (extraData != null)
                i = i + extraData.GetLength(0);
            return i;
        }
    }
}
