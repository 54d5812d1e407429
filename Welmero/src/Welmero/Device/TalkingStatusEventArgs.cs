using System;

namespace Welmero.Device
{
    public delegate void TalkingStatusEventHandler(TalkingStatusEventArgs e);

    /// <summary>
    /// A status message of the installation service while it archives, restores or removes an
    /// application.
    /// </summary>
    public class TalkingStatusEventArgs : EventArgs
    {
        public TalkingStatusEventArgs(string identifier, kApplicationStatus status, int progress, string errMsg)
        {
            Identifier = identifier;
            ApplicationStatus = status;
            Progress = progress;
            ErrMsg = errMsg;
        }

        public string Identifier { get; private set; }

        public kApplicationStatus ApplicationStatus { get; private set; }

        public kApplicationStatus State { get { return ApplicationStatus; } }

        /// <summary>Percent complete.</summary>
        public int Progress { get; private set; }

        public int Current { get { return Progress; } }

        public string ErrMsg { get; private set; }
    }
}
