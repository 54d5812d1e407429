Namespace quameVik
Public Class frmGuid

    Private cfApplication As Welmero.Components.IApplication = Nothing

    Public Sub New(ByVal application As Welmero.Components.IApplication)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

        cfApplication = application
        ' Taken from the application object before anything reads Me.Language, because
        ' SetInterface and the button's click handler both get their strings and language name
        ' through it.
        Me.Language = cfApplication.Language
        Me.CanbeMove = False

    End Sub

    ''' <summary>
    '''  重载初始化
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub InitControls()
        MyBase.InitControls()
        '
        Me.BackColor = Color.FromArgb(242, 244, 247)

        ' Any exception while creating the fonts is swallowed, so the controls keep their designer
        ' fonts and the form still opens.
        Try
            Me.lblTitle.Font = Welmero.CoreFoundation.Common.CreateFont("Segoe UI", 25.0!, FontStyle.Bold)
            Me.lblUSB.Font = Welmero.CoreFoundation.Common.CreateFont("Segoe UI", 13.0!, FontStyle.Bold)
            Me.lblUsbDescription.Font = Welmero.CoreFoundation.Common.CreateFont("Segoe UI", 12.0!, FontStyle.Bold)
            Me.btnUsb.Font = Welmero.CoreFoundation.Common.CreateFont("Segoe UI", 10.0!, FontStyle.Bold)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' 根据当前的语言，设置好本窗体所使用到的资源
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()
        '
        Me.lblTitle.Text = Me.Language.GetString("frmGuid.Line1")
        ' The resource keys do not follow control order: the USB label uses Line4, its description
        ' Line3 and the button Line2.
        Me.lblUSB.Text = Me.Language.GetString("frmGuid.Line4")
        Me.lblUsbDescription.Text = Me.Language.GetString("frmGuid.Line3")
        Me.btnUsb.tbText = Me.Language.GetString("frmGuid.Line2")

    End Sub

    Private Sub btnUsb_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUsb.Click
        ' NoDeviceUrl is treated as a format template, and its placeholder is filled with the
        ' current language name, so the page opened matches the interface language.
        Dim Url As String = String.Format(Welmero.CoreFoundation.WebUrl.NoDeviceUrl, Me.Language.CurrentLanguage.LangName)
        Welmero.CoreFoundation.Common.OpenExplorer(Url)
    End Sub

End Class
End Namespace
