Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
Partial Public Class SoftwareDownloadNotifyForm

    ''' <summary>
    ''' The note in the screen's lower right corner that tells of finished package downloads and
    ''' offers to install them on the connected device; it closes by itself after five seconds
    ''' when no device is connected.
    ''' </summary>
    Public Sub New(ByVal application As IApplication)
        InitializeComponent()
        _app = application
        Me.Language = application.Language
        queuePackage = New Queue(Of PackageInfo)
        cTime = 5
        thumSize = btnIconSmall.Size
        Me.StartPosition = FormStartPosition.Manual
        Dim area As Rectangle = Screen.PrimaryScreen.WorkingArea
        Me.Location = New Point(area.Right - Me.Width, area.Bottom - Me.Height)
        AddHandler Me.SizeChanged, AddressOf NotifyForm_SizeChanged
    End Sub

End Class
End Namespace
