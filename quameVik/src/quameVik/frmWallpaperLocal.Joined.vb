Imports System.IO
Imports Welmero.Components
Imports Welmero.Device
Imports Welmero.CoreFoundation

Namespace quameVik
Partial Public Class frmWallpaperLocal

    ' The folders of the two kinds of wallpaper under the wallpaper folder (the list views match
    ' a file's folder by these names, lower case).
    Private Const strLookPhoneWallpaper As String = "iphone"
    Private Const strLookWallpaper As String = "ipad"
    ' The watcher sees every file: a download is renamed from its temporary name to the picture.
    Private Const strDownloadingIMFileFilter As String = "*.*"

    ''' <summary>
    ''' The local wallpapers page of the photo screen, for the program and the phone it shows
    ''' (the key names the screen's function, the wallpapers).
    ''' </summary>
    Public Sub New(ByVal application As IApplication, ByVal device As iPhoneDevice, ByVal key As FunctionKey)
        MyBase.New(application, device)
        InitializeComponent()
        Me.Language = application.Language
        dictWallpaper = New Dictionary(Of WallpaperLoaclType, WallpaperLoaclObject)
        enumWallType = WallpaperLoaclType.iPhone
        brushItemSelected = New SolidBrush(Color.FromArgb(220, 236, 250))
        penItemSelected = New Pen(Color.FromArgb(18, 150, 219))
        InitWallpapers()
        Folder.CheckFolder(Folder.WallPaperFolder)
        InitFolderWatcher()
    End Sub

    ''' <summary>The separator before the "import to the phone" item of the context menu.</summary>
    Private Sub InitMenu()
        tssDownload = New ToolStripSeparator()
        menuWallpaper.Items.Clear()
        menuWallpaper.Items.AddRange(New ToolStripItem() {tsmiLook, tssLook, tsmiRefresh, tsmiOpenExplorer, tssOpenExplorer, tsmiDelete})
    End Sub

    ''' <summary>Selects every picture of the list, or none when all are selected already.</summary>
    Private Sub SelectOrUnselectAllItems(ByVal lvw As tbListView)
        If lvw Is Nothing Then Return
        Dim selectAll As Boolean = lvw.SelectedItems.Count < lvw.Items.Count
        lvw.BeginUpdate()
        For Each item As ListViewItem In lvw.Items
            item.Selected = selectAll
        Next
        lvw.EndUpdate()
        lvw.Focus()
    End Sub

    ''' <summary>
    ''' The middle of the picture with the proportions of size, scaled to size (the picture is
    ''' cut at its longer side rather than squeezed).
    ''' </summary>
    Private Function CropImageCenter(ByVal img As Image, ByVal size As Size, ByVal highQuality As Boolean) As Image
        Dim scale As Double = Math.Max(size.Width / img.Width, size.Height / img.Height)
        Dim w As Integer = CInt(Math.Min(img.Width, Math.Round(size.Width / scale)))
        Dim h As Integer = CInt(Math.Min(img.Height, Math.Round(size.Height / scale)))
        Dim src As New Rectangle((img.Width - w) \ 2, (img.Height - h) \ 2, w, h)
        Dim bmp As New Bitmap(size.Width, size.Height)
        Using g As Graphics = Graphics.FromImage(bmp)
            If highQuality Then g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            g.DrawImage(img, New Rectangle(0, 0, size.Width, size.Height), src, GraphicsUnit.Pixel)
        End Using
        Return bmp
    End Function

    ''' <summary>The count line of the photo screen this page sits in (Nothing outside one).</summary>
    Private ReadOnly Property mCountInfo As frmWallpaperLocal
        Get
            Return If(mPhotoForm IsNot Nothing, Me, Nothing)
        End Get
    End Property

    ''' <summary>Shows the number of pictures of the shown kind on the photo screen's count line.</summary>
    Private Sub SetTotalCount(ByVal count As Integer)
        mPhotoForm.lblFileCount.TextAlign = ContentAlignment.MiddleCenter
        mPhotoForm.lblFileCount.Text = String.Format(Language.GetString("NUMBEROFPICTURES"), count)
    End Sub

End Class
End Namespace
