' Shows a read-only key/value detail list from DataTable_Detail and lets the user copy it to the
' clipboard. InitControls builds the grid and fills it from the table, so DataTable_Detail must be
' set before that runs. The copy button exports every row as text. The context menu copies the
' selected row, or only its value. On close, focus goes back to the owning form.
Imports System.Text

Namespace quameVik
Public Partial Class frmDetail
    Inherits Welmero.Components.tbBaseGuiForm

#Region "Member"

    ''' <summary>
    ''' Built in InitComponentDetailDataGridView. The copy handlers look up its cells by the column
    ''' names "key" and "value", so renaming those columns breaks copying.
    ''' </summary>
    Private dgvDetail As Welmero.Components.tbDataGridView

    ''' <summary>
    ''' Must hold "value" and "key" columns and be assigned before InitControls, because the grid
    ''' load loop reads its Rows directly.
    ''' </summary>
    Private DataTable_Detail As DataTable

#End Region

#Region "Interface"

    ''' <summary>
    ''' Calls the base first so that inherited controls such as pnlMain and cmsCopy exist before the
    ''' grid is built and attached.
    ''' </summary>
    Protected Overrides Sub InitControls()
        MyBase.InitControls()

        Me.InitComponentDetailDataGridView()
    End Sub

    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()

        Me.btnCopy.Text = "btnCopy"
        Me.tsmiCopyValue.Text = Language.GetString("cmsCopyRow")

        Me.tsmiCopyRow.Text = Language.GetString("tsmiCopyRow")
    End Sub

    Private Sub InitComponentDetailDataGridView()

        dgvDetail = New Welmero.Components.tbDataGridView
        With dgvDetail
            .SuspendLayout()

            .ColumnHeadersVisible = False
            .RowHeadersVisible = False
            .MultiSelect = False

            Dim dataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
            With dataGridViewCellStyle2
                .BackColor = System.Drawing.Color.White
                .Font = Welmero.CoreFoundation.Common.CreateFont("Deja Vu Sans Mono", 9.0F, FontStyle.Bold)
                .ForeColor = System.Drawing.Color.Black
            End With

            ' The value column comes first, is right-aligned and has its own bold style, which
            ' overrides the grid's regular default font set below.
            Dim dgvDetailColumnValue As Welmero.Components.tbDataGridViewColumn = Welmero.Components.tbDataGridViewHelper.CreateDataGridColumn(GetType(String), "value", "dgvDetailHeaderValue", 160, True, False, DataGridViewContentAlignment.MiddleRight, True, DataGridViewTriState.False, SortOrder.None, Nothing)
            dgvDetailColumnValue.DefaultCellStyle = dataGridViewCellStyle2

            .DefaultCellStyle.Font = Welmero.CoreFoundation.Common.CreateFont("Deja Vu Sans Mono", 9.0F, FontStyle.Regular)
            .DefaultCellStyle.ForeColor = Color.Black
            .DefaultCellStyle.SelectionBackColor = Color.FromArgb(75, 149, 229)
            .DefaultCellStyle.SelectionForeColor = Color.White
            .RowTemplate.Height = 26

            .Columns.Add(dgvDetailColumnValue)
            .Columns.Add(Welmero.Components.tbDataGridViewHelper.CreateDataGridColumn(GetType(String), "key", "dgvDetailHeaderKey", 285, True, False, DataGridViewContentAlignment.MiddleLeft, True, DataGridViewTriState.False, SortOrder.None, Nothing))
            ' A 2-pixel separator column whose header is the full-width colon also used in the
            ' copied text.
            .Columns.Add(Welmero.Components.tbDataGridViewHelper.CreateDataGridColumn(GetType(String), "division", "：", 2, True, True, DataGridViewContentAlignment.MiddleLeft, True, DataGridViewTriState.NotSet, SortOrder.None, Nothing))

            .ContextMenuStrip = Me.cmsCopy

            ' Load data
            For Each rowDetail As DataRow In Me.DataTable_Detail.Rows
                ' Appending "" turns a DBNull or Nothing field into an empty string. The array
                ' order value, key, "" matches the column order.
                .Rows.Add(New Object() {rowDetail.Item("value") & "", rowDetail.Item("key") & "", ""})
            Next
            ' MultiSelect is off, so at most one row is selected. Clearing it leaves no row
            ' highlighted after loading.
            If .SelectedRows.Count > 0 Then
                .SelectedRows(0).Selected = False
            End If

            .ResumeLayout()
        End With

        Me.pnlMain.Controls.Add(dgvDetail)
    End Sub

#End Region

#Region "EventHandler"

    Private Sub btnCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCopy.Click
        Try
            Dim sb As New System.Text.StringBuilder

            For Each dgvrDetail As DataGridViewRow In dgvDetail.Rows
                ' Each line holds the key (passed through StringFormat with width 30), a
                ' full-width colon, then the value.
                sb.AppendLine(String.Format("{0}：{1}", Welmero.CoreFoundation.Common.StringFormat(dgvrDetail.Cells("key").Value, 30, True, True, True), dgvrDetail.Cells("value").Value))
            Next
            System.Windows.Forms.Clipboard.SetText(sb.ToString())

            Me.lblState.Visible = True

        Catch ex As Exception

        End Try
    End Sub

    Private Sub tsmiCopyRow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiCopyRow.Click
        Try
            ' Acts only on the single selected row. With no selection nothing is copied.
            If dgvDetail.SelectedRows.Count > 0 Then
                System.Windows.Forms.Clipboard.SetText(String.Format("{0}{1}{2}", dgvDetail.SelectedRows(0).Cells("key").Value, "：", dgvDetail.SelectedRows(0).Cells("value").Value))
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub tsmiCopyValue_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiCopyValue.Click
        Try
            If dgvDetail.SelectedRows.Count > 0 Then
                System.Windows.Forms.Clipboard.SetText(CStr(dgvDetail.SelectedRows(0).Cells("value").Value))
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmComputerInfo_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCopy.SizeChanged
        ' Pins the button 11 px from the right edge and 6 px from the bottom. For example, a
        ' 400×300 form and a 75×23 button give the location (314, 271).
        Me.btnCopy.Location = New Point(Me.Width - Me.btnCopy.Width - 11, Me.Height - Me.btnCopy.Height - 6)
    End Sub

    Protected Overrides Sub BeforeFormClose(ByRef pblnCancelClose As Boolean)
        ' Owner is Nothing when the form was shown without an owner, so the check avoids a null
        ' dereference.
        If Not Me.Owner Is Nothing Then
            Me.Owner.BringToFront()
        End If

        MyBase.BeforeFormClose(pblnCancelClose)
    End Sub

#End Region

End Class
End Namespace
