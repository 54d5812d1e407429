Imports Welmero.Components

Namespace Welmero.AppUnion
Partial Public Class ScreenshotPreviewForm

    ''' <summary>The preview of a device's screen; ReGetScreenshot asks the page for a new one.</summary>
    Public Sub New(ByVal application As IApplication)
        MyBase.New()
        Me.InitializeComponent()
        Me._Application = application
        Me.Language = application.Language
    End Sub

End Class
End Namespace
