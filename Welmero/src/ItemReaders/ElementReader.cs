using System.IO;
using SharePodLib.Parsers;

namespace ItemReaders {
    partial class ElementReader
    {
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public static PodSections.SectionHeader ReadElement(SharePodLib.IPod cPod, BinaryReader cFile)
        {
            PodSections.SectionHeader cDataObj = new PodSections.SectionHeader();
            cDataObj.Read(cPod, cFile);
            PodSections.SectionHeader cDataObj2;
            // The kind code is the header's GetVersion value.
            int num = ElementReader.GetKind(cDataObj);
            switch (num)
            {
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
            // All these kind codes are read as text records. Codes in the gaps, such as 7 or 9,
            // fall through to the raw section.
            cDataObj2 = new SharePodLib.Records.UnicodeDataRecord();
            break;

            case 52:
            cDataObj2 = new TrackIndexing.TrackIndexTable();
            break;

            case 100:
            cDataObj2 = new SharePodLib.Headers.BinaryDataRecord();
            break;

            default:
            // Any unlisted kind is still read as a raw section rather than rejected.
            cDataObj2 = new RawSections.RawSection();
            break;
            }

            // The header that was already read is handed to the typed record before the record
            // reads its own body.
            ElementReader.AddChild(cDataObj2, cDataObj);
            cDataObj2.Read(cPod, cFile);
            // The caller gets the typed record, not the generic header.
            return cDataObj2;
        }
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public ElementReader()
        {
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
