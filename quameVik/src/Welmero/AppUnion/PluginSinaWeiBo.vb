Namespace Welmero.AppUnion
''' <summary>
''' Sharing a text and a picture to the micro-blog. Stands in for the maker's micro-blog service,
''' which needs a signed-in account: a page hands over its content (through the handler it sets,
''' which calls SetWeiBoContent), and the share is then refused, as no account can sign in here.
''' </summary>
Public Class PluginSinaWeiBo
    Implements Welmero.Components.IPluginSinaWeiBo

    Private mApplication As Welmero.Components.IApplication
    Private mTextImgHandler As Welmero.Components.SinaWeiBoHandler
    Private mText As String = ""
    Private mImagePath As String = ""

    Public Sub New(ByVal application As Welmero.Components.IApplication)
        mApplication = application
    End Sub

    Public ReadOnly Property Application() As Welmero.Components.IApplication Implements Welmero.Components.IPlugin.Application
        Get
            Return mApplication
        End Get
    End Property

    Public ReadOnly Property Name() As String Implements Welmero.Components.IPlugin.Name
        Get
            Return "PluginSinaWeiBo"
        End Get
    End Property

    ''' <summary>The page's callback that fills in the content when the share window opens.</summary>
    Public Sub SetTextImgHander(ByVal handler As Welmero.Components.SinaWeiBoHandler)
        mTextImgHandler = handler
    End Sub

    ''' <summary>The text and the picture file to share.</summary>
    Public Sub SetWeiBoContent(ByVal text As String, ByVal imagePath As String, ByVal action As Welmero.Components.ScoreAction, ByVal scoreType As String)
        mText = text & ""
        mImagePath = imagePath & ""
    End Sub

    ''' <summary>Asks the page for its content, then refuses the share: no account is signed in.</summary>
    Public Sub Show()
        If mTextImgHandler IsNot Nothing Then
            mTextImgHandler.Invoke()
        End If
        Dim message As String = Welmero.CoreFoundation.LanguageInterface.Instance().GetString("Login.Failed")
        If mApplication IsNot Nothing Then
            mApplication.ShowMessage(message)
        End If
    End Sub

    Private mUpdateForm As FrmTUpdate

    ''' <summary>The share window, made the first time it is asked for.</summary>
    Public ReadOnly Property weiboUpFrm As FrmTUpdate
        Get
            If mUpdateForm Is Nothing OrElse mUpdateForm.IsDisposed Then mUpdateForm = New FrmTUpdate(Me)
            Return mUpdateForm
        End Get
    End Property

    ''' <summary>The content to share, put in the share window as well.</summary>
    Public Sub ReadySendMessage(ByVal text As String, ByVal imagePath As String, ByVal action As Welmero.Components.ScoreAction, ByVal extra As String)
        Me.SetWeiBoContent(text, imagePath, action, extra)
        Me.weiboUpFrm.SetContent(text, imagePath)
    End Sub

    ''' <summary>Shares the picture the page hands over (the same as Show).</summary>
    Public Sub CommitImage()
        Me.Show()
    End Sub
End Class
End Namespace
