/*
 * Reads one section from the stream. A generic header is read first, and its version value picks
 * the concrete record type. The record takes over that header and then reads the rest of its data.
 * Kinds not listed fall back to a raw section. The constructor runs two start-up hooks in a fixed
 * order.
 */
using System.IO;
using SharePodLib.Parsers;

namespace ItemReaders {
    partial class ElementReader
    {
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static PodSections.SectionHeader ReadElement(SharePodLib.IPod cPod, BinaryReader cFile)
        {
            // This header object only holds the header bytes; the record built below takes it
            // over.
            PodSections.SectionHeader header = new PodSections.SectionHeader();
            header.Read(cPod, cFile);
            PodSections.SectionHeader record;
            // The kind is the header's GetVersion value; for example, 52 selects the track index
            // table.
            int kind = ElementReader.GetKind(header);
            switch (kind)
            {
            // These twelve kinds all share the Unicode data record.
            case 0:
            case 1:
            case 2:
            case 3:
            case 4:
            case 5:
            case 6:
            case 8:
            case 12:
            case 14:
            case 22:
            case 23:
            record = new SharePodLib.Records.UnicodeDataRecord();
            break;

            case 52:
            record = new TrackIndexing.TrackIndexTable();
            break;

            case 100:
            record = new SharePodLib.Headers.BinaryDataRecord();
            break;

            // Any kind not listed, such as 7 or 99, is kept as a raw section, so unknown data is
            // still read.
            default:
            record = new RawSections.RawSection();
            break;
            }

            // The header is handed over before Read, after its bytes are consumed, so the record
            // reads on from the position after the header.
            ElementReader.AddChild(record, header);
            record.Read(cPod, cFile);
            return record;
        }
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public ElementReader()
        {
            // Defaults run before the reader-specific start-up.
            InitializeDefaults();
            InitializeReader(this);
        }
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal static int GetKind(object header)
        {
            return ((PodSections.SectionHeader)header).GetVersion();
        }
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal static void AddChild(object element, object header)
        {
            ((PodSections.SectionHeader)element).AdoptHeader((PodSections.SectionHeader)header);
        }
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal static void InitializeDefaults()
        {
            Bootstrap.Initializer.Run();
        }
        /// <summary>The set-up a new reader runs: the library's start-up hook.</summary>
        internal static void InitializeReader(object reader)
        {
            App.Startup.StartupHelper.Initialize();
        }
    }
}
