using System;
using System.Collections.Generic;
using Welmero.CoreFoundation;

namespace Welmero.Components
{
    /// <summary>Stage of backing up a device's apps before an update.</summary>
    public enum IntelligenceBackupStatus
    {
        Ready,
        Checking,
        ReadPc,
        ReadServer,
        CheckDone,
        StartBackup,
        BackingUp,
        BackupSuccess,
        Failed,
        Finished,
        Finish = Finished,
    }

    public class IntelligenceBackupEventArgs : EventArgs
    {
        private readonly string mMessage;
        private readonly double mProgress;
        private readonly IntelligenceBackupStatus mStatus;
        private List<FileSharingPackageInfo> mBackupList;

        /// <summary>progress is the done part, 0..1.</summary>
        public IntelligenceBackupEventArgs(string message, double progress, IntelligenceBackupStatus status)
        {
            mMessage = message;
            mProgress = progress;
            mStatus = status;
        }

        public string Message
        {
            get { return mMessage; }
        }

        public double Progress
        {
            get { return mProgress; }
        }

        public IntelligenceBackupStatus ProgressStatus
        {
            get { return mStatus; }
        }

        /// <summary>The apps that were backed up.</summary>
        public List<FileSharingPackageInfo> BackupList
        {
            get { return mBackupList; }
            set { mBackupList = value; }
        }
    }

    /// <summary>Finds the apps of a device worth backing up and backs them up.</summary>
    public interface IAppleIntelligenceBackup
    {
        delegate void UpdateStatusEventHandler(object sender, IntelligenceBackupEventArgs e);

        event UpdateStatusEventHandler UpdateStatus;

        bool IsBackuping { get; set; }
        void CheckSoft2Backup();
        void IntelligenceBackup(List<FileSharingPackageInfo> lstBackup);
    }
}
