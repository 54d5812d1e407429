' Shows a small dialog that asks for a photo order and offers an album option, then closes with OK
' when the yes button is pressed. The constructor stores the caption and size flag, which
' InitControls and SetInterface later read. The form is taller when the flag is set, and all
' visible text comes from Language lookups.
Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
Public Class PhotoOrderInfoForm
    Inherits tbBaseGuiForm

#Region "Private Members Definitions"

    Private _app As IApplication
    Private _strFormText As String = ""

    ''' <summary>
    ''' When True, InitControls uses a 235-pixel height instead of 177. It comes from
    ''' showPhotoLibMessage, which defaults to True.
    ''' </summary>
    Private _isMiniForm As Boolean = False

#End Region

#Region "Constructors etc."

    ''' <summary>The order dialog of an upload: caption is its title; showPhotoLibMessage shows the album choice too.</summary>
    Public Sub New(ByVal app As IApplication, ByVal caption As String, Optional ByVal showPhotoLibMessage As Boolean = True)
        MyBase.New()
        InitializeComponent()
        _app = app
        _strFormText = caption
        _isMiniForm = showPhotoLibMessage
    End Sub

#End Region

#Region "Public Properties etc."

#End Region

#Region "Private Helpfer Methods"

    Protected Overrides Sub InitControls()
        MyBase.InitControls()

        If _isMiniForm Then
            Me.Size = New System.Drawing.Size(335, 235)
        Else
            Me.Size = New System.Drawing.Size(335, 177)
        End If

    End Sub

    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()

        ' The window title comes from the constructor's caption, not from a Language key.
        Me.Text = _strFormText
        Me.btnYes.Text = Language.GetString("PhotoOrderInfoForm_PhotoOrderInfoForm_tbButton")
        Me.lblOrderBy.Text = Language.GetString("lblOrderBy")
        Me.rbtnOrderByName.Text = Language.GetString("rbtnOrderByName")
        Me.rbtnOrderByTime.Text = Language.GetString("rbtnOrderByTime")
        Me.lblPhotLib.Text = Language.GetString("PhotoOrderInfoForm_lblPhotLib")
        Me.cbxCreatePhotoLib.Text = Language.GetString("PhotoOrderInfoForm_cbxCreatePhotoLib")
    End Sub

    Private Sub BtnOkClicked(ByVal sender As Object, ByVal e As EventArgs) Handles btnYes.Click
        ' Setting OK before Close lets a ShowDialog caller tell this button apart from other ways
        ' of closing.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Protected Overrides Sub OnShown(ByVal e As System.EventArgs)
        MyBase.OnShown(e)
    End Sub

#End Region

End Class
End Namespace
