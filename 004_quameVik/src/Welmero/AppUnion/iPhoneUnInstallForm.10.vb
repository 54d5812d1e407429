Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
    Partial Public Class iPhoneUnInstallForm
        Inherits Welmero.Components.tbBaseGuiForm
        Implements Welmero.Components.IAppleIntelligenceBackup

        ''' <summary>
        ''' Callback signatures for the window's cross-thread updates. The Friend ones can be used
        ''' elsewhere in the assembly; the Private ones only inside this form.
        ''' </summary>
        Friend Delegate Sub JKCVapJKxOFM7HMLg62(value1 As String, value2 As String)
        Friend Delegate Sub u(value As Integer)
        Private Delegate Sub LyjKcJJhjS0fqNeLHQf()
        Private Delegate Sub YWvsH1JBBRAty0167pJ(flag1 As Boolean, flag2 As Boolean)
        Private Delegate Sub ZBp8XdJRfnwWe1mTPBX()
        Private Delegate Sub abT18yJqHorEUYRmB9y()
        Private Delegate Sub EfVcW9JrnA6TdXZ3vyW(dict As Dictionary(Of String, FileSharingPackageInfo))
        Private Delegate Sub QeF5vRJ8GilAhILKTLQ(fileInfo As FileSharingPackageInfo, printStuffStart As Integer, printStuffEnd As Integer)
        Private Delegate Sub gbaK5JJau17kxBUCP2q()
        Private Delegate Sub pKKep5JnCHmTgvx3ynB(row As DataGridViewRow)
        Private Delegate Sub FVPcFhJC8aucFVAYtVJ(row As tbDataGridViewRow)
        Private Delegate Sub mEOWE2JuMBYtQEVVrOp(row As tbDataGridViewRow)
        Private Delegate Sub SearchHandler(sender As Object)

        Partial Private Class BackupSettings

            Private targetFile As String = ""
            Private batchMode As Boolean = False
            Private bbb As Boolean = False
            Private removeAfter As Boolean = False
            Private isDone As Boolean = False

            ''' <summary>
            ''' This constructor overwrites all five fields, so the defaults above are replaced once
            ''' construction finishes. Passing Nothing for text stores Nothing instead of the empty
            ''' string.
            ''' </summary>
            Public Sub New(text As String, flag1 As Boolean, flag2 As Boolean, flag3 As Boolean, flag4 As Boolean)
                Me.targetFile = text
                Me.batchMode = flag1
                Me.bbb = flag2
                Me.removeAfter = flag3
                Me.isDone = flag4
            End Sub
        End Class
    End Class
End Namespace
