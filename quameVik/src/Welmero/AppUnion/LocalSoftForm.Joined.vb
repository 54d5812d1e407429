Imports System.IO
Imports System.Text.RegularExpressions
Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
Partial Public Class LocalSoftForm
    Inherits Welmero.Components.tbBaseGuiForm

    ' The designer creates this menu in InitializeComponent.
    Friend WithEvents menuQueryNativeApp As System.Windows.Forms.ContextMenuStrip

    Public Delegate Sub PackageReloadHandler(ByVal package As PackageInfo, ByVal index As Integer, ByVal packagesCount As Integer, ByVal strSource As String)
    Public Delegate Sub OnPackageAddHandler(ByVal package As PackageInfo)
    Public Delegate Sub PackageReloadCompletedEventHandler(ByVal lstPackages As List(Of PackageInfo), ByVal strSource As String)
    Public Delegate Function AddItemHandler(ByVal arrPackages() As PackageInfo, ByVal isAddAtFirst As Boolean, ByVal isLoading As Boolean) As List(Of DataGridViewRow)
    Public Delegate Sub DeleteSoftDelegate(ByVal currentDgv As DataGridView, ByVal lstRows As List(Of DataGridViewRow), ByVal isDeleteFile As Boolean)
    Public Delegate Sub UpdateDataGridviewRowsCountDelegate(ByVal currentDgv As tbDataGridView)

    ''' <summary>
    ''' The font family of the category buttons: the page's own font.
    ''' </summary>
    Protected ReadOnly Property ToolFont() As String
        Get
            Return Me.Font.FontFamily.Name
        End Get
    End Property

    ''' <summary>
    ''' The split of the category buttons' background images (no fixed border).
    ''' </summary>
    Protected ReadOnly Property ToolLine() As String
        Get
            Return "0,0,0,0"
        End Get
    End Property

    Protected Sub SetTitle(ByVal title As String)
        Me.Text = title
    End Sub

    ''' <summary>
    ''' The reader's PackageAdd hands on a list of packages; each goes to OnPackageAdd.
    ''' </summary>
    Private Sub OnPackagesAdd(ByVal packages As List(Of PackageInfo))
        If packages Is Nothing Then Return
        For Each package As PackageInfo In packages
            If package IsNot Nothing Then
                OnPackageAdd(package)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Shows the category panel; its buttons are built from the list once the reader has loaded it.
    ''' </summary>
    Private Sub LoadiTunesCategory()
        flpnlCategoryiTunes.Visible = True
        flpnlCategoryiTunes.BringToFront()
    End Sub

    ''' <summary>
    ''' InitControls starts the timer; its first tick joins the package reader and loads the list.
    ''' </summary>
    Private Sub TmrLoad_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles TmrLoad.Tick
        TmrLoad.Stop()
        If mHasInit Then Return
        mHasInit = True
        InitServices()
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRefresh.Click
        ReloadSoftInfo(True)
    End Sub

    ''' <summary>
    ''' Shows the rows of the chosen category whose name, identifier or pinyin holds the text, then
    ''' applies the device family, date, Apple ID, folder and cracked filters.
    ''' </summary>
    Protected Sub SearchSoft(ByVal text As String)
        If Me.InvokeRequired Then
            Me.Invoke(New Action(Of String)(AddressOf SearchSoft), text)
            Return
        End If

        ' A hidden row may not hold the current cell.
        dgvSoft.CurrentCell = Nothing

        Dim pnl As Panel = Me.GetVisibleCategoryPanel()
        Dim code As String = ""
        If pnl IsNot Nothing Then
            code = Me.GetSelectedCategory(pnl).Name
            If String.IsNullOrEmpty(code) Then
                Dim radio As tbRadioButton = Me.GetSelectSoftCategory(pnl)
                If radio IsNot Nothing Then code = radio.Name
            End If
        End If
        If String.IsNullOrEmpty(code) OrElse pnl Is Nothing Then
            For Each row As DataGridViewRow In dgvSoft.Rows
                row.Visible = True
            Next
        Else
            Me.ReSetSoftVisibleByGenre(pnl, code, PackageType.Game)
        End If

        If text IsNot Nothing AndAlso text.Length > 0 Then
            For Each row As DataGridViewRow In dgvSoft.Rows
                If Not row.Visible Then Continue For
                Dim info As PackageInfo = GetPackageInfoByDataGridViewRow(CType(row, tbDataGridViewRow))
                If info Is Nothing Then Continue For
                If info.Name.IndexOf(text, StringComparison.OrdinalIgnoreCase) < 0 AndAlso _
                   info.Identifier.IndexOf(text, StringComparison.OrdinalIgnoreCase) < 0 AndAlso _
                   info.PinyinSort.IndexOf(text, StringComparison.OrdinalIgnoreCase) < 0 Then
                    row.Visible = False
                End If
            Next
        End If

        SortByDeviceType(dgvSoft)
        SortByDate(dgvSoft)
        FilterByAppleId(dgvSoft)
        FilterByDirectory(dgvSoft)
        FilterByCracked(dgvSoft)

        UpdateDataGridviewRowsCount(dgvSoft)
    End Sub

    ''' <summary>
    ''' Empties a filter drop-down, so it is built again with only the current choice checked.
    ''' </summary>
    Private Sub UnCheckedAllDropDownItem(ByVal items As ToolStripItemCollection)
        For Each item As ToolStripItem In items
            If TypeOf item Is ToolStripMenuItem Then
                CType(item, ToolStripMenuItem).Checked = False
            End If
        Next
        items.Clear()
    End Sub

    Private Sub SetCellStatusText(ByVal cell As tbDataGridViewProgressCell, ByVal text As String)
        If cell Is Nothing Then Return
        cell.tbInstallFailedText = text
    End Sub

    ''' <summary>
    ''' Shows the number of listed (visible) packages on the page's tree node.
    ''' </summary>
    Protected Overridable Sub UpdateDataGridviewRowsCount(Optional ByVal currentDgv As tbDataGridView = Nothing)
        If Me.InvokeRequired Then
            Me.Invoke(New UpdateDataGridviewRowsCountDelegate(AddressOf UpdateDataGridviewRowsCount), New Object() {currentDgv})
            Return
        End If
        If currentDgv Is Nothing Then currentDgv = Me.dgvSoft
        Dim count As Integer = 0
        For Each row As DataGridViewRow In currentDgv.Rows
            If row.Visible Then count += 1
        Next
        If _NodeLocalSoft IsNot Nothing Then
            _NodeLocalSoft.NodeCountNumber = count.ToString()
        End If
        SetInstallButtonText(currentDgv)
    End Sub

    ''' <summary>
    ''' 0 to 100 shows the reader's progress on the page's tree node; a negative value hides it.
    ''' </summary>
    Protected Overridable Sub SetTreeNodeLoadProgress(ByVal value As Integer)
        If _NodeLocalSoft IsNot Nothing Then
            _NodeLocalSoft.ProgressValue = value
        End If
    End Sub

    Private Sub UnselectAllGroup0()
        dgvSoft.ClearSelection()
        SetInstallButtonText(dgvSoft)
    End Sub

    Private Sub UpdateButtonState()
        SetInstallButtonText(dgvSoft)
    End Sub

    ''' <summary>
    ''' The folder of the program's log files, where a failed install is written.
    ''' </summary>
    Private Function GetInstallFailedLogPath() As String
        Return Path.Combine(Path.GetDirectoryName(Folder.ConfigIniFile), "Log")
    End Function

    ''' <summary>
    ''' Whether the list already holds the package at this path; row is its row.
    ''' </summary>
    Protected Function Contain(ByVal packagePath As String, ByRef row As tbDataGridViewRow) As Boolean
        If Not _dictSoft.ContainsKey(packagePath) Then Return False
        row = CType(_dictSoft(packagePath)(1), tbDataGridViewRow)
        Return row IsNot Nothing AndAlso row.Index > -1
    End Function

    ''' <summary>
    ''' True when no category of the panel is chosen, neither a button nor an entry of the more list.
    ''' </summary>
    Private Function NoCategoryChecked(ByVal pnl As Panel) As Boolean
        If Me.GetSelectSoftCategory(pnl) IsNot Nothing Then Return False
        Return String.IsNullOrEmpty(Me.GetSelectedCategory(pnl).Name)
    End Function

    ''' <summary>
    ''' The category text without its count, e.g. "Games (4)" gives "Games".
    ''' </summary>
    Private Function GetRadioButtonText(ByVal text As String) As String
        If text Is Nothing Then Return ""
        Return Regex.Replace(text, "\s*\(\d+\)$", "")
    End Function

    ''' <summary>
    ''' The background of the chosen category button: a plain bar in the page's highlight colour.
    ''' </summary>
    Private Function CreateSoftCategoryImage() As Image
        Dim img As New Bitmap(Math.Max(1, pnlCategory.Width), 23)
        Using g As Graphics = Graphics.FromImage(img)
            g.Clear(Color.FromArgb(18, 150, 219))
        End Using
        Return img
    End Function

    Private Sub dgvSoft_DragEnter(ByVal sender As Object, ByVal e As DragEventArgs)
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        End If
    End Sub

    ''' <summary>
    ''' Packages and folders dropped on the list are added to it (a folder with every package in it).
    ''' </summary>
    Private Sub dgvSoft_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs)
        Dim paths As String() = TryCast(e.Data.GetData(DataFormats.FileDrop), String())
        If paths Is Nothing OrElse _packageReader Is Nothing Then Return
        For Each dropped As String In paths
            _packageReader.CollectLocalSoft(dropped)
        Next
    End Sub

    Protected Function GetDeviceFamilyText(ByVal family As UIDeviceFamily) As String
        Select Case family
            Case UIDeviceFamily.iPhone
                Return "iPhone"
            Case UIDeviceFamily.iPad
                Return "iPad"
            Case UIDeviceFamily.Universal
                Return Language.GetString("deviceuniversal")
            Case Else
                Return ""
        End Select
    End Function

End Class
End Namespace
