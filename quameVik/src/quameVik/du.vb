Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace quameVik

''' <summary>
''' The message helper of frmSummary.AuthAndTui's AuthComplete: ShowTaskDialog tells
''' the user the outcome of a job of the device (the function key names the job) in a message box
''' over the main window.
''' </summary>
Friend Module DeviceTaskDialog

    Public Sub ShowTaskDialog(ByVal owner As IApplication, ByVal key As FunctionKey, ByVal message As String)
        Dim caption As String = key.ToString()
        If owner IsNot Nothing AndAlso owner.Language IsNot Nothing Then
            caption = owner.Language.GetString("common_info")
        End If
        tbMessageBox.Show(owner, message, caption, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

End Module
End Namespace
