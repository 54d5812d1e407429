Namespace quameVik
Partial Public Class frmLocalApp

    ''' <summary>How a listed package stands against the one installed on the phone (ComparePackageVersion).</summary>
    Private Enum EnumInstallResult
        None
        Same
        InstalledNewer
        InstalledOlder
    End Enum

    ''' <summary>Which of the content columns AdjustTableHeight shows: only the import panel, the list without it, or both.</summary>
    Private Enum AdjustImportControlState
        Only
        Hide
        Show
    End Enum

End Class
End Namespace
