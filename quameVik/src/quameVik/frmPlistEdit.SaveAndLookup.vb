' Shows a plist-style file as editable text in a rich text box, saves the edited text back, and
' adds a find panel with next and previous search. InitFile turns binary plists and .pkg or .apip
' files into XML text through CoreFoundation, and reads any other file as plain text.
' SaveFileUseStreamWriter collapses doubled string tags and writes the text as UTF-8. The find
' handlers share rtFindStyle, which the match-case checkbox sets. The lookup panel's visibility is
' kept in step with the height of row 1 of tlpMain.
Imports System.Windows
Imports System.IO
Namespace quameVik
Partial Public Class frmPlistEdit
    Inherits Welmero.Components.tbBaseGuiForm

    ''' <summary>
    ''' InitFile checks the extension of this field, not its own parameter, so the field must be set
    ''' before InitFile runs.
    ''' </summary>
    Private strFilePath As String
    Private blCloseWindow As Boolean
    ''' <summary>
    ''' Starts as None until the checkbox changes it, and is used by both FindNext and FindPrevious.
    ''' </summary>
    Private rtFindStyle As System.Windows.Forms.RichTextBoxFinds

#Region "Save"
    Private Function SaveFileUseStreamWriter(ByVal filename As String) As Boolean
        Dim blSave As Boolean

        ' For example, "<string><string>a</string></string>" becomes "<string>a</string></string>"
        ' here, and its closing pair is collapsed too unless the target is .apip.
        Dim strReview As String = rtbShowFile.Text.Replace("<string><string>", "<string>")
        ' The extension is compared in lowercase, so ".APIP" also skips the closing-tag cleanup.
        If Path.GetExtension(filename).ToLower & "" <> ".apip" Then
            strReview = strReview.Replace("</string></string>", "</string>")
        End If
        Try
            ' False overwrites any existing file, and Encoding.UTF8 writes a byte order mark
            ' first.
            Using sw As StreamWriter = New StreamWriter(filename, False, System.Text.Encoding.UTF8)
                sw.Write(strReview)
            End Using
            ' Set only after the write completes, so any failure shows a message and returns
            ' False.
            blSave = True
        Catch ex As Exception
            MessageBox.Show(Me, Language.GetString("SaveFileError") & ex.Message, Language.GetString("Error"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return blSave
    End Function
#End Region

    ''' <summary>
    ''' 是否是二进制plist
    ''' </summary>
    ''' <param name="filename"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function IsBinaryPlist(ByVal filename As String) As Boolean
        Dim isPlist As Boolean = False
        Try
            If File.Exists(filename) Then

                Using w As FileStream = New FileStream(filename, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                    ' New Byte(5) holds six bytes, the length of the "bplist" header.
                    Dim b As Byte() = New Byte(5) {}
                    ' The count read is ignored, but a file shorter than six bytes leaves zero
                    ' bytes in the buffer, so the comparison fails.
                    w.Read(b, 0, b.Length)
                    If b Is Nothing = False Then

                        Dim s = System.Text.Encoding.ASCII.GetString(b)
                        If b.Length > 0 AndAlso s.Equals("bplist", StringComparison.OrdinalIgnoreCase) Then
                            isPlist = True
                        End If
                    End If
                End Using
            End If

        Catch ex As Exception

        End Try
        Return isPlist
    End Function

    ''' <summary>
    ''' 初始化文件
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitFile(ByVal filepath As String)
        Dim strContent As String
        strContent = ""
        If Me.strFilePath.ToLower.EndsWith(".pkg") OrElse Me.strFilePath.ToLower.EndsWith(".apip") OrElse IsBinaryPlist(filepath) Then
            ' This conversion sits outside the Try below, so its failures are not caught there.
            strContent = System.Text.Encoding.UTF8.GetString(Welmero.Device.CoreFoundation.ToPlistXml(Welmero.Device.CoreFoundation.ReadPlist(filepath)))
        End If
        Try
            ' A read failure is reported and the box is left unfilled with saving turned off, so the
            ' file is not overwritten.
            If strContent Is Nothing OrElse strContent.Length = 0 Then
                Using reader As StreamReader = New StreamReader(filepath, Welmero.CoreFoundation.Utility.CheckFileEncoding(filepath))
                    strContent = reader.ReadToEnd()
                End Using
            End If

        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, Language.GetString("Error"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.btnSave.Enabled = False
            Me.btnSaveToDevice.Enabled = False
            Return
        End Try
        rtbShowFile.Text = strContent
        ' Moving the caret to 0 and scrolling shows the file from its top.
        rtbShowFile.SelectionStart = 0
        rtbShowFile.ScrollToCaret()
        Me.blCloseWindow = False
    End Sub

#Region "初始化窗口控件"

#Region "Lookup"

    ''' <summary>
    ''' True always opens the panel with the current selection; False toggles it.
    ''' </summary>
    Private Sub ShowLookUp(Optional ByVal blShow As Boolean = False)
        If blShow Then
            Me.txtLookUp.Text = Me.rtbShowFile.SelectedText
            Me.pnlLookUp.Visible = True
            ' Row 1 of tlpMain holds the panel, so height 39 shows it and 0 collapses it.
            Me.tlpMain.RowStyles(1).Height = 39
            Me.txtLookUp.Focus()
            Return
        End If

        Me.pnlLookUp.Visible = CBool(IIf(Me.pnlLookUp.Visible, False, True))
        If Me.pnlLookUp.Visible Then
            Me.txtLookUp.Text = Me.rtbShowFile.SelectedText
            Me.txtLookUp.Focus()
            Me.tlpMain.RowStyles(1).Height = 39
        Else
            Me.rtbShowFile.Focus()
            Me.tlpMain.RowStyles(1).Height = 0
        End If
    End Sub

    Private Function CleanText(ByVal strText As String) As String
        Return strText.Replace("UNREADABLE_TEXT_1", "").Replace("UNREADABLE_TEXT_2", "")
    End Function

    Private Sub OnLookUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        ShowLookUp(False)
    End Sub

#Region "RemoveLookUp"

    Private Sub btnCloseLookUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCloseLookUp.Click
        Me.pnlLookUp.Visible = False
        Me.tlpMain.RowStyles(1).Height = 0
    End Sub

#End Region

    Private Sub FindNext(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        ' Does nothing when the search text would run past the end of the text.
        If rtbShowFile.SelectionStart + Me.txtLookUp.Text.Length > rtbShowFile.Text.Length Then Return
        ' With no selection, the search starts at 0; otherwise it starts past the current match,
        ' e.g. selection at 10 with "key" starts at 13.
        Me.rtbShowFile.Find(Me.txtLookUp.Text, CInt(IIf(Me.rtbShowFile.SelectionLength = 0, 0, Me.rtbShowFile.SelectionStart + Me.txtLookUp.Text.Length)), Me.rtFindStyle)
    End Sub

    Private Sub FindPrevious(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrevious.Click

        Dim iStartIndex As Integer, iIndex As Integer, iEndIndex As Integer

        If Me.txtLookUp.Text.Length <= 0 Then Return

        If Me.rtbShowFile.Text.Length > 0 Then
            ' Only text before the caret is searched, so the match starting at the caret is not
            ' found again.
            Dim textBeforeCaret As String = Me.rtbShowFile.Text.Substring(0, Me.rtbShowFile.SelectionStart)
            iStartIndex = 0
            iEndIndex = Me.rtbShowFile.TextLength

            iIndex = 0
            ' Any style other than exactly MatchCase lowercases both strings, so "Key" finds
            ' "KEY".
            If Me.rtFindStyle = System.Windows.Forms.RichTextBoxFinds.MatchCase Then
                iIndex = textBeforeCaret.LastIndexOf(Me.txtLookUp.Text)
            Else
                iIndex = textBeforeCaret.ToLower().LastIndexOf(Me.txtLookUp.Text.ToLower())
            End If

            If iIndex >= 0 Then

                iStartIndex = iIndex
                ' Starting Find at the found index selects that earlier match.
                Me.rtbShowFile.Find(Me.txtLookUp.Text, iStartIndex, iEndIndex, Me.rtFindStyle)

            End If
        End If

    End Sub

    Private Sub IsCaseSensitive(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxMatchCase.CheckedChanged

        If Me.cbxMatchCase.Checked Then

            Me.rtFindStyle = RichTextBoxFinds.MatchCase
        Else
            Me.rtFindStyle = RichTextBoxFinds.None
        End If
    End Sub

#End Region

#End Region

End Class
End Namespace
