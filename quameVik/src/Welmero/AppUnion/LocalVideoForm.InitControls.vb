' Shows the video files kept in a local folder in a grid and keeps that grid in step with the
' disk. InitControls fixes the order of setup: it resolves and checks the folder, configures the
' grid's columns and event handlers, places the grid in its panel, resolves the device manager
' from mApplication, starts a FileSystemWatcher on the folder, and reloads the rows last. The grid
' and the download panel share the same drag-and-drop handlers, and a double-click opens the file
' whose path sits in a hidden column.
Imports System.IO
Imports Welmero.Components

Namespace Welmero.AppUnion
Partial Class LocalVideoForm
    Inherits Welmero.Components.tbBaseGuiForm

    ''' <summary>
    ''' Host application, used here only as a service provider to resolve the mobile device manager.
    ''' </summary>
    Private mApplication As Welmero.Components.IApplication
    ''' <summary>
    ''' Watches mVideoFolder and its subfolders and reports renamed, created and deleted entries to
    ''' the mfileWatcher_* handlers.
    ''' </summary>
    Private mFileWatcher As FileSystemWatcher
    ''' <summary>
    ''' Root folder shown by the form, taken from Folder.VideoFolder in InitControls.
    ''' </summary>
    Private mVideoFolder As String
    Private mDeviceManager As Welmero.Device.IMobileDeviceManager
    Private dgvVideo As Welmero.Components.tbDataGridView
    Private mFileList As List(Of String)

#Region " Windows ӵ úɵĴ"

#End Region

    ''' <summary>
    ''' Applies localized text to the buttons, labels, search tip and menu items, then positions
    ''' btnGetVideo against its label.
    ''' </summary>
    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()
        btnImport.Text = Language.GetString("")
        btnDelete.Text = Language.GetString("")
        btnAllSelect.Text = Language.GetString("")
        btnSelectRev.Text = Language.GetString("")
        btnRefresh.Text = Language.GetString("")
        txtSearch.SearchTipText = Language.GetString("")
        lblVideoTitle.Text = Language.GetString("")
        lblVideoCount.Text = Language.GetString("")
        lblVideo.Text = Language.GetString("")
        lblDescription.Text = Language.GetString("")
        lblGetVideo.Text = Language.GetString("")
        tsmiLook.Text = Language.GetString("")
        tsmiDelete.Text = Language.GetString("")
        tsmiOpenExplorer.Text = Language.GetString("")
        btnGetVideo.Text = Language.GetString("")
        ' The button sits 3 pixels right of the label, with bottom edges aligned: with a label at
        ' Top 10 and Height 20 and a button of Height 24, the button's Top is 10 + (20 - 24) = 6,
        ' so both bottoms land at 30.
        btnGetVideo.Left = lblGetVideo.Right + 3
        btnGetVideo.Top = lblGetVideo.Top + (lblGetVideo.Height - btnGetVideo.Height)
    End Sub

    Protected Overrides Sub InitControls()
        MyBase.InitControls()
        mFileList = New List(Of String)
        mVideoFolder = Welmero.CoreFoundation.Folder.VideoFolder
        ' Runs before the FileSystemWatcher is built on this path, because that constructor throws
        ' if the directory does not exist.
        Welmero.CoreFoundation.Folder.CheckFolder(mVideoFolder)
        ' Columns and handlers are set up before the grid joins pnl_Container and before
        ' ReloadGridView runs at the end.
        InitDataGridView()

        pnl_Container.Controls.Add(dgvVideo)
        mDeviceManager = CType(mApplication.GetService(GetType(Welmero.Device.IMobileDeviceManager)), Welmero.Device.IMobileDeviceManager)

        ' Subdirectories are included, so changes in nested folders also raise events.
        mFileWatcher = New FileSystemWatcher(mVideoFolder)
        mFileWatcher.Filter = ""
        mFileWatcher.IncludeSubdirectories = True
        mFileWatcher.EnableRaisingEvents = True
        ' Removing each handler before adding it keeps it attached only once, even if this setup
        ' runs again. RemoveHandler on a handler that is not attached does nothing.
        RemoveHandler mFileWatcher.Renamed, AddressOf mfileWatcher_Renamed
        AddHandler mFileWatcher.Renamed, AddressOf mfileWatcher_Renamed
        RemoveHandler mFileWatcher.Created, AddressOf mfileWatcher_Created
        AddHandler mFileWatcher.Created, AddressOf mfileWatcher_Created
        RemoveHandler mFileWatcher.Deleted, AddressOf mfileWatcher_Deleted
        AddHandler mFileWatcher.Deleted, AddressOf mfileWatcher_Deleted

        Try
            lblVideo.Font = New Font("", 28.0F)
        Catch ex As Exception
            lblVideo.Font = New Font("", 28.0F)
        End Try

        ' Runs last, once the columns and the watcher are in place.
        ReloadGridView()
    End Sub

    ''' <summary>
    ''' Builds a read-only, non-sortable image column with centered header and cells. Fill sizing is
    ''' used only when isFill is True; otherwise the column keeps its given Width.
    ''' </summary>
    Private Shared Function CreateImageColumn(ByVal columnName As String, ByVal headerText As String, ByVal columnWidth As Integer, Optional ByVal isVisible As Boolean = True, Optional ByVal isFill As Boolean = False, Optional ByVal alignment As DataGridViewContentAlignment = DataGridViewContentAlignment.MiddleCenter, Optional ByVal resizable As DataGridViewTriState = DataGridViewTriState.NotSet) As tbDataGridViewImageColumnEX
        Dim column As tbDataGridViewImageColumnEX = New tbDataGridViewImageColumnEX()
        column.HeaderText = headerText
        column.Name = columnName
        column.Width = columnWidth
        column.ReadOnly = True
        column.SortMode = DataGridViewColumnSortMode.NotSortable
        column.Visible = isVisible
        column.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        column.Resizable = resizable
        If isFill Then
            column.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        End If
        Return column
    End Function

    Protected Overridable Sub InitDataGridView()
        ' Only the bottom border is drawn, so rows are separated by single horizontal lines.
        Dim cellBorderStyle As DataGridViewAdvancedBorderStyle = New DataGridViewAdvancedBorderStyle()
        cellBorderStyle.Bottom = DataGridViewAdvancedCellBorderStyle.Single

        With dgvVideo
            ' SuspendLayout and ResumeLayout batch the many property and column changes into one
            ' layout pass.
            .SuspendLayout()
            ' Rows are 85 pixels tall, leaving room for the 110-pixel-wide image column.
            .RowTemplate.Height = 85
            .ContextMenuStrip = menuVideo
            .AllowDrop = True
            .Dock = DockStyle.Fill
            .tbSelectBorderColor = Color.Red
            .tbAdvancedCellBorderStyle = cellBorderStyle
            .GridColor = Color.Gainsboro
            .tbSelectGridColor = Color.Gainsboro

            ' Column names are the keys other code uses to read cells. For example, the
            ' double-click handler reads "path" by name.
            .Columns.Add(CreateImageColumn("article", Language.GetString(""), 110, True, False, DataGridViewContentAlignment.MiddleCenter, DataGridViewTriState.False))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.tbTextBox, "album", Language.GetString(""), 200, True, False, DataGridViewContentAlignment.MiddleLeft, False, DataGridViewTriState.NotSet, SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.tbTextBox, "size", Language.GetString(""), 100, True, False, DataGridViewContentAlignment.MiddleRight, False, DataGridViewTriState.NotSet, SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.tbTextBox, "resolution", Language.GetString(""), 100, True, False, DataGridViewContentAlignment.MiddleRight, False, DataGridViewTriState.NotSet, SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.tbTextBox, "date", Language.GetString(""), 130, True, False, DataGridViewContentAlignment.MiddleCenter, False, DataGridViewTriState.NotSet, SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.tbButton, "selected", Language.GetString(""), 110, True, False, DataGridViewContentAlignment.MiddleCenter, False, DataGridViewTriState.False, SortOrder.None, Nothing))
            ' Hidden column that holds each row's full file path.
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.tbTextBox, "path", "", 10, False, False, DataGridViewContentAlignment.MiddleLeft, False, DataGridViewTriState.NotSet, SortOrder.None, Nothing))
            ' The last column fills whatever width remains after the fixed columns.
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.tbTextBox, "child", "", 100, True, True, DataGridViewContentAlignment.MiddleLeft, False, DataGridViewTriState.NotSet, SortOrder.None, Nothing))

            RemoveHandler dgvVideo.KeyDown, AddressOf dgvVideo_KeyDown
            AddHandler dgvVideo.KeyDown, AddressOf dgvVideo_KeyDown
            RemoveHandler dgvVideo.CellDoubleClick, AddressOf dgvVideo_CellDoubleClick
            AddHandler dgvVideo.CellDoubleClick, AddressOf dgvVideo_CellDoubleClick
            RemoveHandler dgvVideo.DragEnter, AddressOf Video_DragEnter
            AddHandler dgvVideo.DragEnter, AddressOf Video_DragEnter
            RemoveHandler dgvVideo.DragDrop, AddressOf Video_DragDrop
            AddHandler dgvVideo.DragDrop, AddressOf Video_DragDrop
            RemoveHandler dgvVideo.ItemDrag, AddressOf dgvVideo_ItemDrag
            AddHandler dgvVideo.ItemDrag, AddressOf dgvVideo_ItemDrag
            RemoveHandler dgvVideo.CellClick, AddressOf dgvVideo_CellClick
            AddHandler dgvVideo.CellClick, AddressOf dgvVideo_CellClick
            RemoveHandler dgvVideo.CellMouseEnter, AddressOf dgvVideo_CellMouseEnter
            AddHandler dgvVideo.CellMouseEnter, AddressOf dgvVideo_CellMouseEnter
            RemoveHandler dgvVideo.CellMouseLeave, AddressOf dgvVideo_CellMouseLeave
            AddHandler dgvVideo.CellMouseLeave, AddressOf dgvVideo_CellMouseLeave
            .ResumeLayout()
        End With

        ' The download panel uses the same drag handlers as the grid, so a drop on either one goes
        ' through the same code.
        RemoveHandler pnlDownloadVideo.DragEnter, AddressOf Video_DragEnter
        AddHandler pnlDownloadVideo.DragEnter, AddressOf Video_DragEnter
        RemoveHandler pnlDownloadVideo.DragDrop, AddressOf Video_DragDrop
        AddHandler pnlDownloadVideo.DragDrop, AddressOf Video_DragDrop
    End Sub

    ''' <summary>
    ''' Setting SuppressKeyPress also marks the key as handled, so the arrow keys do not move the
    ''' grid's current row.
    ''' </summary>
    Private Sub dgvVideo_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        If e.KeyCode = Keys.Up OrElse e.KeyCode = Keys.Down Then
            e.SuppressKeyPress = True
        End If
    End Sub

    Private Sub dgvVideo_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
        ' A RowIndex of -1 means the header was double-clicked, and that case is ignored. The file
        ' path is read from CurrentRow rather than from e.RowIndex.
        If dgvVideo.CurrentRow IsNot Nothing AndAlso e.RowIndex >= 0 Then
            Dim strFile As String = CStr(dgvVideo.CurrentRow.Cells("path").Value)
            Try
                ' Opens the file with the program associated with its type. Any failure shows the
                ' exception message together with the path instead of propagating.
                Process.Start(strFile)
            Catch ex As Exception
                MessageBox.Show(ex.Message & "" & strFile, Language.GetString(""), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            End Try
        End If
    End Sub

    Private Sub Video_DragEnter(ByVal sender As Object, ByVal e As DragEventArgs)
        ' Accepts a drag as a copy only when one of two data formats is present. Otherwise the
        ' effect keeps its default, and the drop is refused.
        If e.Data.GetDataPresent("") OrElse e.Data.GetDataPresent("") Then
            e.Effect = DragDropEffects.Copy
        End If
    End Sub

End Class
End Namespace
