' Sends Win32 edit-control messages to a RichTextBox's window handle to get line numbers, line
' counts and line start offsets, and sets the form's caption and title-bar button images when its
' controls are initialised.
Imports System.Security.AccessControl

Namespace quameVik
Partial Public Class frmPlistEdit
    Inherits Welmero.Components.tbBaseGuiForm

    Private mTitle As String

    ''' <summary>
    ''' The returned line number comes from the control itself, counting from zero, so it follows
    ''' the control's own line breaks.
    ''' </summary>
    Public Function GetLineFromChar(ByVal txtBox As RichTextBox, ByVal CharPos As Long) As Long
        Return CLng(SendMessage(txtBox.Handle, EM_LINEFROMCHAR, CharPos, 0))
    End Function

    Public Function GetLineCount(ByVal txtBox As RichTextBox) As Long
        Return CLng(SendMessage(txtBox.Handle, EM_GETLINECOUNT, 0, 0))
    End Function

    Public Function GetColIndex(ByVal txtBox As RichTextBox, ByVal Lops As Long) As Long
        ' Gives the character offset where line Lops starts.
        Return CLng(SendMessage(txtBox.Handle, EM_LINEINDEX, Lops, 0))
    End Function

#Region "初始化控件样式，事件，文本"
    Protected Overrides Sub InitControls()

        MyBase.InitControls()

        ' A title that is empty or only whitespace leaves the existing caption in place.
        If Me.mTitle.Trim <> String.Empty Then
            Me.Text = Me.mTitle
        End If

        Me.btn_close.tbBackgroundImage = My.Resources.btn_close
        Me.SetButtonImageState(Me.btn_close, Welmero.Components.ImageState.MouseDown)
        Me.btn_normal.tbBackgroundImage = My.Resources.btn_max
        Call Me.SetButtonImageState(Me.btn_normal, Welmero.Components.ImageState.MouseDown)
        Me.btn_minimize.tbBackgroundImage = My.Resources.btn_min
        Me.btn_minimize.tbBackgroundImageState = Welmero.Components.ImageState.MouseDown
    End Sub
#End Region

End Class
End Namespace
