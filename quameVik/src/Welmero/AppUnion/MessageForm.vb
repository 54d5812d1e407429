' Shows a localized file-conflict prompt and records the user's choice for the caller to read
' after the form closes. Each button handler stores a FileOperate value in mOperate, copies the
' state of the do-not-prompt-again checkbox into mUnPrompt, and then closes the form. Operate and
' UnPrompt therefore reflect a decision only after the dialog has been dismissed through a button.
' Path sets the conflicting location shown to the user, and SetInterface fills in all visible text
' from Language.
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
Public Class MessageForm

    Private mOperate As FileOperate
    Private mUnPrompt As Boolean
    Private mApplication As Welmero.Components.IApplication

    ''' <summary>
    ''' Calls the base implementation first, then overwrites each caption, tooltip and the title
    ''' with localized strings looked up by key.
    ''' </summary>
    Protected Overloads Overrides Sub SetInterface()

        MyBase.SetInterface()

        Me.btnCancel.tbText = Language.GetString("confirm_cancel_upload")
        Me.btnSkip.tbText = Language.GetString("confirm_skip_upload")
        Me.btnCopyNew.tbText = Language.GetString("action_copynew")
        Me.btnCopyNew.tbToolTip = Language.GetString("copy")
        Me.btnNoCopy.tbText = Language.GetString("No_File")
        Me.btnNoCopy.tbToolTip = Language.GetString("No_File")
        Me.btnCopyAndReplace.tbText = Language.GetString("replace_file_without_ask")
        Me.btnCopyAndReplace.tbToolTip = Language.GetString("Copy(Replace)")

        Me.Label2.Text = Language.GetString("Does_the_following_path_already_exist")
        Me.Label1.Text = Language.GetString("This_folder_already_exist")
        Me.cbxUnPrompt.Text = Language.GetString("action_nomore_prompt")

        Me.Text = Language.GetString("file_conflict")

    End Sub

    Public Property Path() As String
        Get
            Return Me.lblPath.Text
        End Get
        Set(ByVal value As String)
            ' The value is appended after two localized prefixes, so the getter returns the whole
            ' composed label text rather than the value that was assigned.
            Me.lblPath.Text = Language.GetString("File_program_on_the_path") & _
            Language.GetString("exist") & _
            value
        End Set
    End Property

    ''' <summary>
    ''' If the form is closed without pressing a button, this keeps whatever value it held before
    ''' the dialog was shown.
    ''' </summary>
    Public Property Operate() As FileOperate
        Get
            Return mOperate
        End Get
        Set(ByVal value As FileOperate)
            mOperate = value
        End Set
    End Property

    Public Property UnPrompt() As Boolean
        Get
            Return mUnPrompt
        End Get
        Set(ByVal value As Boolean)
            mUnPrompt = value
        End Set
    End Property

    Private Sub btnCopyAndReplace_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCopyAndReplace.Click
        Me.mOperate = FileOperate.CopyAndReplace
        Me.mUnPrompt = Me.cbxUnPrompt.Checked
        Me.Close()
    End Sub

    ''' <summary>
    ''' Produces the same Skip result as btnSkip, so the caller cannot tell which of the two buttons
    ''' was pressed.
    ''' </summary>
    Private Sub btnNoCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNoCopy.Click
        Me.mOperate = FileOperate.Skip
        Me.mUnPrompt = Me.cbxUnPrompt.Checked
        Me.Close()
    End Sub

    Private Sub btnCopyNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCopyNew.Click
        Me.mOperate = FileOperate.CopyNew
        Me.mUnPrompt = Me.cbxUnPrompt.Checked
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.mOperate = FileOperate.Cancel
        Me.mUnPrompt = Me.cbxUnPrompt.Checked
        Me.Close()
    End Sub

    Private Sub btnSkip_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSkip.Click
        Me.mUnPrompt = Me.cbxUnPrompt.Checked
        Me.mOperate = FileOperate.Skip
        Me.Close()
    End Sub
End Class
End Namespace
