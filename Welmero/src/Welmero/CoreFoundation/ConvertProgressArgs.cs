using System;

namespace Welmero.CoreFoundation
{
    /// <summary>The kind of media a conversion makes.</summary>
    public enum ConvertMediaType
    {
        AUDIO = 0,
        VIDEO = 1
    }

    /// <summary>Progress of a media conversion (a video made fit for the device, a song encoded).</summary>
    public class ConvertProgressArgs : EventArgs
    {
        public ConvertProgressArgs(ConvertMediaType mediaType, string inputPath, string filePath, int progress, double timeRemaining)
        {
            MediaType = mediaType;
            InputPath = inputPath;
            FilePath = filePath;
            Progress = progress;
            TimeRemaining = timeRemaining;
        }

        public ConvertMediaType MediaType { get; private set; }

        /// <summary>The file converted.</summary>
        public string InputPath { get; private set; }

        /// <summary>The file the conversion writes.</summary>
        public string FilePath { get; private set; }

        /// <summary>Per cent done (0 - 100).</summary>
        public int Progress { get; private set; }

        /// <summary>Another name of <see cref="Progress"/>.</summary>
        public int ProgressValue
        {
            get { return Progress; }
        }

        /// <summary>Seconds still to go.</summary>
        public double TimeRemaining { get; private set; }
    }
}
