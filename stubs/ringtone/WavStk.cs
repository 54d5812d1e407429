// Stand-in for the ringtone encoder of the native audio library Codes\wavstk.dll (its Encode
// entry, which SharePodLib.RingHelper calls): no served package encodes AAC/MPEG audio here, so
// the "encoded" ringtone holds the cut wave data as it is, in a RIFF/WAVE file under the name it
// is given (.m4r). Decoding is done for real by RingHelper with the NLayer package.
using System;
using System.IO;

namespace RingtoneStandIn
{
    internal static class WavStk
    {
        /// <summary>Writes the wave file's PCM data as the ringtone file; false when the source is no PCM wave.</summary>
        internal static bool Encode(string sourceWav, string target)
        {
            try
            {
                byte[] wav = File.ReadAllBytes(sourceWav);
                if (wav.Length < 44 || wav[0] != 'R' || wav[1] != 'I' || wav[2] != 'F' || wav[3] != 'F' || wav[8] != 'W' || wav[9] != 'A')
                {
                    return false;
                }
                string folder = Path.GetDirectoryName(Path.GetFullPath(target));
                Directory.CreateDirectory(folder);
                File.WriteAllBytes(target, wav);
                return true;
            }
            catch (IOException)
            {
                return false;
            }
            catch (UnauthorizedAccessException)
            {
                return false;
            }
        }
    }
}
