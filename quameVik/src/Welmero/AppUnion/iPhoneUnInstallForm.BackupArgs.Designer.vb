Namespace Welmero.AppUnion
Partial Class iPhoneUnInstallForm
    Inherits Welmero.Components.tbBaseGuiForm
    Implements Welmero.Components.IAppleIntelligenceBackup

    Partial Private Class BackupArgs
        Private mFilePath As String
        Private mIsBatch As Boolean
        Private mBackupRecord As Boolean
        Private mRemoveAfterBackup As Boolean
        Private mSucceeded As Boolean

        Public Property FilePath As String
            Get
                Return mFilePath
            End Get
            Set(value As String)
                mFilePath = value
            End Set
        End Property

        Public Property IsBatch As Boolean
            Get
                Return mIsBatch
            End Get
            Set(value As Boolean)
                mIsBatch = value
            End Set
        End Property

        Public Property BackupRecord As Boolean
            Get
                Return mBackupRecord
            End Get
            Set(value As Boolean)
                mBackupRecord = value
            End Set
        End Property

        Public Property RemoveAfterBackup As Boolean
            Get
                Return mRemoveAfterBackup
            End Get
            Set(value As Boolean)
                mRemoveAfterBackup = value
            End Set
        End Property

        Public Property Succeeded As Boolean
            Get
                Return mSucceeded
            End Get
            Set(value As Boolean)
                mSucceeded = value
            End Set
        End Property
    End Class
End Class
End Namespace
