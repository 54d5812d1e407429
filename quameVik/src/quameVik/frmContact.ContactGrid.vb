' Builds and drives the contact list grid: it creates a two-column grid, wires its events, keeps
' the detail panel, select-all box and buttons in step with the current row, and jumps to rows by
' the pinyin initials of a contact's name when a key is typed. The key search keeps state between
' calls. keyCode holds the last key and m_iLastFindIndex holds the row it matched, so pressing the
' same key again cycles through later matches and wraps to the top. A timer-driven progress bar
' completes the file, along with a disconnect handler that empties the grid.
Imports System.IO
Imports Welmero.CoreFoundation.PinYinClass
Imports Welmero.CoreFoundation.PinYinOptions
Imports Welmero.Device
Imports Welmero.CoreFoundation
Imports Welmero.Components

Namespace quameVik
Partial Public Class frmContact
    Inherits quameVik.frmDeviceBase

    ''' <summary>
    ''' Last key passed to SearchRowByKeyCode. When the same key comes again, the search continues
    ''' from m_iLastFindIndex instead of restarting at the top.
    ''' </summary>
    Dim keyCode As String
    ''' <summary>
    ''' Row index of the last key-search hit. EnsureVisibleRow sets it, and it is reset to 0 when a
    ''' repeated search finds nothing.
    ''' </summary>
    Dim m_iLastFindIndex As Integer
    ''' <summary>
    ''' Row that was current at the end of the last CurrentCellChanged, or -1 when the grid had no
    ''' current row. It is read before being overwritten, so the previous row's contact can be
    ''' bound.
    ''' </summary>
    Dim curRowIndex As Integer
    Dim m_bIgnoreSelection As Boolean
    Dim m_bIsCellSelect As Boolean
    ''' <summary>
    ''' Set by a cell mouse down or a cell click and never cleared here, so select-all syncing in
    ''' dgv_SelectionChanged starts only after the first mouse interaction.
    ''' </summary>
    Dim m_bLastCellMouseDown As Boolean

    Dim m_tmrShowProgress As System.Timers.Timer

    ''' <summary>
    ''' Runs on each timer tick and first marshals itself to the UI thread. The bar restarts at 1
    ''' when it becomes visible and rises one step per call. Reaching 98 stops the timer, so the bar
    ''' then waits at 98.
    ''' </summary>
    Private Sub OnShowProgress()
        If Me.InvokeRequired Then
            Me.Invoke(New DeleOnShowProgress(AddressOf OnShowProgress))
            Return
        End If

        If pgbProgress.Visible = False Then
            pgbProgress.tbPlayValue = 1
            pgbProgress.Visible = True
        End If

        pgbProgress.tbPlayValue = pgbProgress.tbPlayValue + 1

        If pgbProgress.tbPlayValue = 98 Then
            m_tmrShowProgress.Stop()
        End If
    End Sub

    Public Overrides Sub OnConnect(ByVal device As iPhoneDevice)
        MyBase.OnConnect(device)
    End Sub

    Public Overrides Sub OnDisconnect(ByVal device As iPhoneDevice)
        MyBase.OnDisconnect(device)
        dgvContacts.Rows.Clear()
    End Sub

    ''' <summary>
    ''' Replaces dgvContacts with a new grid holding a name column and a phone column, hooks its
    ''' events, and places it in tlpMain at column 1, row 3, spanning three rows. Each RemoveHandler
    ''' before AddHandler keeps a handler from being attached twice.
    ''' </summary>
    Private Sub InitDataGridView(ByVal path As String)
        dgvContacts = New tbDataGridView

        With dgvContacts
            .SuspendLayout()

            .ContextMenuStrip = cmsForContact
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
            .RowHeadersVisible = False
            .ColumnHeadersVisible = False
            .AllowDrop = True

            .Dock = DockStyle.Fill
            .Margin = New Padding(0)
            .ForeColor = Color.Black
            .tbShowNoData = False
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(String), My.Resources.Contact_header_fullname, "", 70, True, False, DataGridViewContentAlignment.MiddleLeft, False, DataGridViewTriState.False, SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(String), My.Resources.Contact_header_phone, "", 100, True, True, DataGridViewContentAlignment.MiddleLeft, False, DataGridViewTriState.False, SortOrder.None, Nothing))

            RemoveHandler dgvContacts.CurrentCellChanged, AddressOf dgvContacts_CurrentCellChanged
            AddHandler dgvContacts.CurrentCellChanged, AddressOf dgvContacts_CurrentCellChanged

            RemoveHandler dgvContacts.KeyDown, AddressOf dgv_KeyDown
            AddHandler dgvContacts.KeyDown, AddressOf dgv_KeyDown

            RemoveHandler dgvContacts.CellClick, AddressOf dgv_CellClick
            AddHandler dgvContacts.CellClick, AddressOf dgv_CellClick

            RemoveHandler dgvContacts.SelectionChanged, AddressOf dgv_SelectionChanged
            AddHandler dgvContacts.SelectionChanged, AddressOf dgv_SelectionChanged

            RemoveHandler dgvContacts.CellMouseDown, AddressOf dgv_CellMouseDown
            AddHandler dgvContacts.CellMouseDown, AddressOf dgv_CellMouseDown

            .ResumeLayout()
        End With

        tlpMain.Controls.Add(dgvContacts, 1, 3)
        tlpMain.SetRowSpan(dgvContacts, 3)
    End Sub

    Public Sub dgv_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs)
        m_bLastCellMouseDown = True
    End Sub

    ''' <summary>
    ''' Checks select-all exactly when every row is selected. Nothing happens until a mouse
    ''' interaction has occurred, or while the grid is empty.
    ''' </summary>
    Public Sub dgv_SelectionChanged(sender As Object, e As EventArgs)
        If m_bLastCellMouseDown = False Then
            Return
        End If

        If dgvContacts.Rows.Count() <= 0 Then
            Return
        End If

        If dgvContacts.SelectedRows.Count = dgvContacts.Rows.Count Then
            chkSelectAll.Checked = True
        Else
            chkSelectAll.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Ignored while m_bIgnoreSelection is set. With no current row, the detail view is cleared and
    ''' editing is disabled.
    ''' </summary>
    Private Sub dgvContacts_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If m_bIgnoreSelection = True Then
            Return
        End If

        If dgvContacts.RowCount = 0 OrElse dgvContacts.CurrentRow Is Nothing Then
            DisplayContact(Nothing)
            pnl_Container.Enabled = False
            btnAddField.Enabled = False
            curRowIndex = -1
        Else
            pnl_Container.Enabled = True
            btnCopy.Enabled = True

            ' curRowIndex still holds the previously current row at this point. So when cell
            ' selection is on, that row's contact goes to BindDataToControl before the display
            ' moves to the new row.
            If m_bIsCellSelect = True AndAlso dgvContacts.RowCount > 0 Then
                If curRowIndex >= 0 AndAlso dgvContacts.RowCount > curRowIndex Then
                    Dim dt As Contact = DirectCast(dgvContacts.Rows(curRowIndex).Tag, Contact)
                    If Not dt Is Nothing Then
                        BindDataToControl(False, dt)
                    End If
                End If
            End If

            DisplayContact(GetCurrentSelectContactList)
            curRowIndex = dgvContacts.CurrentRow.Index
        End If
    End Sub

    Public Sub dgv_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        m_bLastCellMouseDown = True

        If dgvContacts.SelectedRows.Count > 0 Then
            tbContacts.Hide()
            tbContacts.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Ctrl and Shift combinations and arrow keys are left to the grid's own handling. Any other
    ''' key becomes one character for the search.
    ''' </summary>
    Private Sub dgv_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        If e.Control = True Then
            Return
        End If

        If e.Shift = True Then
            Return
        End If

        If e.KeyCode = Keys.Down OrElse e.KeyCode = Keys.Up Then
        ElseIf e.KeyCode = Keys.Left Then
        ElseIf e.KeyCode = Keys.Right Then
        Else
            Dim keyChar As String = Chr(e.KeyValue)
            ' Numpad digits map to the main-row digit character. For example, NumPad5 (KeyValue
            ' 101) gives 101 - 96 + 48 = 53, the character '5'. A key outside A–Z whose code maps
            ' to a letter becomes ChrW(0), which the search treats as a non-letter.
            If e.KeyCode >= Keys.NumPad0 AndAlso e.KeyCode <= Keys.NumPad9 Then
                keyChar = Chr(e.KeyValue - CInt(Keys.NumPad0) + CInt(Keys.D0))
            ElseIf Char.IsLetter(keyChar, 0) AndAlso (e.KeyCode < Keys.A OrElse e.KeyCode > Keys.Z) Then
                keyChar = ChrW(0)
            End If
            SearchRowByKeyCode(keyChar)
        End If
    End Sub

    ''' <summary>
    ''' A letter matches rows whose pinyin initials of last name plus first name start with that
    ''' letter, ignoring case. Any other character matches rows whose initials start with a digit. A
    ''' new key searches from the top.
    ''' </summary>
    Private Sub SearchRowByKeyCode(ByVal searchChar As String)
        Dim bLetter As Boolean = False
        Dim strInput As String = searchChar
        Dim strPinyin As String = Nothing
        Dim ddr As Contact
        Dim row As DataGridViewRow

        If Char.IsLetter(strInput, 0) Then
            bLetter = True
        End If

        If strInput <> Me.keyCode Then
            For Each row In dgvContacts.Rows
                ddr = CType(row.Tag, Contact)
                strPinyin = PinYinClass.MakePinYin(ddr.LastName & ddr.FirstName, PinYinOptions.FirstChars)

                If bLetter = True Then
                    If strPinyin.StartsWith(strInput, StringComparison.OrdinalIgnoreCase) Then
                        Me.EnsureVisibleRow(row.Index)
                        Me.keyCode = strInput
                        Return
                    End If
                ElseIf strPinyin IsNot Nothing AndAlso strPinyin.Length > 0 Then
                    Dim firstChar As Char = Convert.ToChar(strPinyin.Substring(0, 1))

                    If Char.IsNumber(firstChar) Then
                        Me.EnsureVisibleRow(row.Index)
                        Me.keyCode = strInput
                        Return
                    End If
                End If
            Next
        Else
            ' When the same key comes again, the search resumes after the last hit and then wraps
            ' to rows 0 through that hit. With initials ZS, ZL and WW, pressing Z three times
            ' selects rows 0, 1, then 0 again.
            For index As Integer = m_iLastFindIndex + 1 To dgvContacts.RowCount - 1
                row = dgvContacts.Rows(index)
                ddr = CType(row.Tag, Contact)
                strPinyin = PinYinClass.MakePinYin(ddr.LastName & ddr.FirstName, PinYinOptions.FirstChars)

                If bLetter = True Then
                    If strPinyin.StartsWith(Me.keyCode, StringComparison.OrdinalIgnoreCase) Then
                        Me.EnsureVisibleRow(row.Index)
                        Me.keyCode = strInput
                        Return
                    End If
                ElseIf strPinyin IsNot Nothing AndAlso strPinyin.Length > 0 Then
                    Dim firstChar As Char = Convert.ToChar(strPinyin.Substring(0, 1))

                    If Char.IsNumber(firstChar) Then
                        Me.EnsureVisibleRow(row.Index)
                        Me.keyCode = strInput
                        Return
                    End If
                End If
            Next

            ' Keeps the wrap-around loop within the current row count.
            If dgvContacts.RowCount > m_iLastFindIndex Then
                For index1 As Integer = 0 To m_iLastFindIndex
                    row = dgvContacts.Rows(index1)
                    ddr = CType(row.Tag, Contact)
                    strPinyin = PinYinClass.MakePinYin(ddr.LastName & ddr.FirstName, PinYinOptions.FirstChars)

                    If bLetter = True Then
                        If strPinyin.StartsWith(Me.keyCode, StringComparison.OrdinalIgnoreCase) Then
                            Me.EnsureVisibleRow(row.Index)
                            Me.keyCode = strInput
                            Return
                        End If
                    ElseIf strPinyin IsNot Nothing AndAlso strPinyin.Length > 0 Then
                        Dim firstChar1 As Char = Convert.ToChar(strPinyin.Substring(0, 1))

                        If Char.IsNumber(firstChar1) Then
                            Me.EnsureVisibleRow(row.Index)
                            Me.keyCode = strInput
                            Return
                        End If
                    End If
                Next index1
            End If

            ' No match anywhere, so the next repeated search starts over from the beginning.
            m_iLastFindIndex = 0
        End If

        ' Recorded even when nothing matched, so pressing the same key again takes the repeat
        ' path.
        Me.keyCode = strInput
    End Sub

    ''' <summary>
    ''' Scrolls the row to the top of the view, selects it and records it as the last hit. Any
    ''' exception is swallowed, which leaves m_iLastFindIndex unchanged if the scroll fails.
    ''' </summary>
    Private Sub EnsureVisibleRow(ByVal RowIndex As Integer)
        Try
            Me.dgvContacts.FirstDisplayedScrollingRowIndex = RowIndex
            dgvContacts.Rows(RowIndex).Selected = True
            m_iLastFindIndex = RowIndex
        Catch ex As Exception
        End Try
    End Sub

End Class
End Namespace
