' A dialog that asks how to handle a file that already exists. The caller sets Path before showing
' the form. Each button stores a FileOperate choice in Operate and the checkbox state in UnPrompt,
' then closes the form, so the caller reads those two properties after the dialog returns.
' SetInterface fills every caption and tooltip from Language lookups.
Namespace quameVik
Public Class frmFileExist

#Region "****************************************属性****************************************"
    Public Property Path() As String
        Get
            ' The getter returns the whole label text, including the two localized prefixes the
            ' setter adds, so reading Path back does not return the value that was assigned.
            Return lblPath.Text
        End Get
        Set(ByVal value As String)
            lblPath.Text = Language.GetString("ipad.gui.sync.message6") + Language.GetString("注意文件路径不正确，则可能以下文件路径从中断") + value
        End Set
    End Property

    ''' <summary>
    ''' Keeps its default FileOperate value until a button sets it, so closing the form any other
    ''' way leaves it unchanged.
    ''' </summary>
    Private _operate As FileOperate
    Public Property Operate() As FileOperate
        Get
            Return _operate
        End Get
        Set(ByVal value As FileOperate)
            _operate = value
        End Set
    End Property

    ''' <summary>
    ''' Copied from the checkbox only when a button is pressed, so it reflects the box's state at
    ''' that moment.
    ''' </summary>
    Private _UnPrompt As Boolean
    Public Property UnPrompt() As Boolean
        Get
            Return _UnPrompt
        End Get
        Set(ByVal value As Boolean)
            _UnPrompt = value
        End Set
    End Property

    Private _application As Welmero.Components.IApplication

#End Region

#Region "****************************************覆盖事件****************************************"
    ''' <summary>
    ''' Runs the base setup first, then overwrites the captions and tooltips with localized strings.
    ''' </summary>
    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()

        Me.Text = Language.GetString("ipad.gui.sync.message12")
        Label1.Text = Language.GetString("ipad.gui.sync.message9")
        Label2.Text = Language.GetString("ipad.gui.sync.message10")

        btnCopyAndReplace.tbText = Language.GetString("ipad.gui.sync.message7")
        btnCopyAndReplace.tbToolTip = Language.GetString("generic.text.update")

        btnNoCopy.tbText = Language.GetString("ipad.gui.sync.message8")
        btnNoCopy.tbToolTip = Language.GetString("ipad.gui.sync.message19")

        btnCopyNew.tbText = Language.GetString("ipad.gui.sync.message13")
        btnCopyNew.tbToolTip = Language.GetString("ipad.gui.sync.message14")

        cbxUnPrompt.Text = Language.GetString("ipad.gui.sync.message15")

        btnSkip.tbText = Language.GetString("ipad.gui.sync.message4")
        btnCancel.tbText = Language.GetString("generic.text.cancel")
    End Sub
#End Region

#Region "****************************************组件事件****************************************"
    Private Sub btnCopyAndReplace_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCopyAndReplace.Click
        _operate = FileOperate.CopyAndReplace
        _UnPrompt = cbxUnPrompt.Checked
        Me.Close()
    End Sub

    ''' <summary>
    ''' Yields the same Skip result as btnSkip, so the caller cannot tell which of the two buttons
    ''' was pressed.
    ''' </summary>
    Private Sub btnNoCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNoCopy.Click
        _operate = FileOperate.Skip
        _UnPrompt = cbxUnPrompt.Checked
        Me.Close()
    End Sub

    Private Sub btnCopyNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCopyNew.Click
        _operate = FileOperate.CopyNew
        _UnPrompt = cbxUnPrompt.Checked
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        _operate = FileOperate.Cancel
        _UnPrompt = cbxUnPrompt.Checked
        Me.Close()
    End Sub

    Private Sub btnSkip_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSkip.Click
        _UnPrompt = cbxUnPrompt.Checked
        _operate = FileOperate.Skip
        Me.Close()
    End Sub
#End Region

End Class
End Namespace
