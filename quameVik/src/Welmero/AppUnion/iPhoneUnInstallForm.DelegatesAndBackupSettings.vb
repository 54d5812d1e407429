' Declares delegate types for the form and a nested holder whose five private values are set in
' its constructor. The delegates only define parameter shapes, and none are created or invoked
' here. BackupSettings has no other members in this part, and its fields are private, so only code
' inside BackupSettings can read them.
Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
    Partial Public Class iPhoneUnInstallForm
        Inherits Welmero.Components.tbBaseGuiForm
        Implements Welmero.Components.IAppleIntelligenceBackup

        ''' <summary>
        ''' These two are Friend, so other code in the assembly can name them; every other delegate
        ''' here is private to the form.
        ''' </summary>
        Friend Delegate Sub StringPairHandler(value1 As String, value2 As String)
        Friend Delegate Sub IntegerValueHandler(value As Integer)
        ''' <summary>
        ''' NoArgsHandler and its numbered variants share one empty signature but are distinct
        ''' types, so an instance of one cannot be assigned to another's variable without wrapping.
        ''' </summary>
        Private Delegate Sub NoArgsHandler()
        Private Delegate Sub TwoFlagsHandler(flag1 As Boolean, flag2 As Boolean)
        Private Delegate Sub NoArgsHandler2()
        Private Delegate Sub NoArgsHandler3()
        Private Delegate Sub PackageDictionaryHandler(dict As Dictionary(Of String, FileSharingPackageInfo))
        Private Delegate Sub PackageProgressHandler(fileInfo As FileSharingPackageInfo, printStuffStart As Integer, printStuffEnd As Integer)
        Private Delegate Sub NoArgsHandler4()
        Private Delegate Sub GridRowHandler(row As DataGridViewRow)
        ''' <summary>
        ''' In the same way, tbGridRowHandler and tbGridRowHandler2 have identical signatures but
        ''' are separate types.
        ''' </summary>
        Private Delegate Sub tbGridRowHandler(row As tbDataGridViewRow)
        Private Delegate Sub tbGridRowHandler2(row As tbDataGridViewRow)
        Private Delegate Sub SearchHandler(sender As Object)

        Partial Private Class BackupSettings

            Private targetFile As String = ""
            Private batchMode As Boolean = False
            Private installResignPackage As Boolean = False
            Private removeAfter As Boolean = False
            Private isDone As Boolean = False

            ''' <summary>
            ''' This constructor overwrites all five fields, so the defaults above are replaced once
            ''' construction finishes. Passing Nothing for backupPath stores Nothing instead of the empty
            ''' string.
            ''' </summary>
            Public Sub New(backupPath As String, batch As Boolean, resignPackage As Boolean, removeLater As Boolean, done As Boolean)
                Me.targetFile = backupPath
                Me.batchMode = batch
                Me.installResignPackage = resignPackage
                Me.removeAfter = removeLater
                Me.isDone = done
            End Sub
        End Class
    End Class
End Namespace
