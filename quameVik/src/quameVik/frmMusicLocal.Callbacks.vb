Imports Welmero.Components

Namespace quameVik
Partial Public Class frmMusicLocal
    Inherits quameVik.frmDeviceBase

    Private Delegate Sub SetPnlStatusCallBack(ByVal blnSendToBack As Boolean)
    Private Delegate Sub ProecessLabelCallBack(ByVal context As String)
    Private Delegate Sub BooleanHandler(ByVal value As Boolean)
    Private Delegate Sub delegate_Load_MusicLocal(ByVal isSearch As Boolean)
    Private Delegate Sub SetLbTextCallBack(ByVal ctl As Control, ByVal text As String)

    ''' <summary>Set by the abort button: the running load stops.</summary>
    Private mStopLoad As Boolean

    Private mTabText As String = String.Empty

    ''' <summary>The page's caption on its tab (set by InitializeComponent).</summary>
    Public Property TabText As String
        Get
            Return mTabText
        End Get
        Set(ByVal value As String)
            mTabText = value
        End Set
    End Property

    ''' <summary>Shows the text on the loading panel's label (marshalled onto the control's thread).</summary>
    Private Sub SetLbText(ByVal ctl As Control, ByVal text As String)
        If ctl.InvokeRequired Then
            ctl.Invoke(New SetLbTextCallBack(AddressOf SetLbText), ctl, text)
            Return
        End If
        Me.lblLoading.Text = text
    End Sub

    ''' <summary>Opens the named web page of the program's site list.</summary>
    Private Sub OpenWebPage(ByVal application As IApplication, ByVal url As String, ByVal name As String)
        application.GotoSite(name, url)
    End Sub

End Class
End Namespace
