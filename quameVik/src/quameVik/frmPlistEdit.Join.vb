Imports System.IO

Namespace quameVik
Partial Public Class frmPlistEdit
    Inherits Welmero.Components.tbBaseGuiForm

    Private mTitalHeight As Integer

    ''' <summary>The editor of a property list (or text) file of the phone, opened over the main window.</summary>
    Public Sub New(ByVal application As Welmero.Components.IApplication)
        MyBase.New()
        InitializeComponent()
        Me.app = application
        Me.mTitle = ""
        Me.rtFindStyle = RichTextBoxFinds.None
    End Sub

    ''' <summary>
    ''' Opens a file of the phone: it is copied to the PC through the given file service
    ''' connection (the phone's, or an app's), shown, and saved back the same way.
    ''' </summary>
    Public Sub InitEdit(ByVal pathOnPhone As String, ByVal device As Welmero.Device.iPhoneDevice, ByVal hAfc As IntPtr)
        Me.filePath = pathOnPhone
        Me.fileName = device.GetFileName(pathOnPhone)
        Me._device = device
        Me._tbateOld = hAfc
        Dim folder As String = Path.Combine(Welmero.CoreFoundation.Folder.TempFolder, "PlistEdit", Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Me.strFilePath = Path.Combine(folder, Welmero.CoreFoundation.Common.ReplaceWinIllegalName(Me.fileName))
        If Not device.DownFromPhone(hAfc, pathOnPhone, Me.strFilePath) Then
            MessageBox.Show(String.Format(Language.GetString("File_InfoCopyToPcFail") & " {0}", pathOnPhone), Language.GetString("Error"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        Me.mTitle = Me.fileName
        Me.InitFile(Me.strFilePath)
        Me.fileChanged = False
        Dim owner As Form = Nothing
        If Me.app IsNot Nothing Then owner = TryCast(Me.app.MainForm, Form)
        If owner IsNot Nothing AndAlso Not owner.IsDisposed Then
            Me.Show(owner)
        Else
            Me.Show()
        End If
    End Sub

    ''' <summary>Writes the text to the PC copy and copies it back to where it came from on the phone.</summary>
    Private Function SaveToDevice() As Boolean
        If Me._device Is Nothing OrElse Not Me.SaveFileUseStreamWriter(Me.strFilePath) Then Return False
        If Not Me._device.CopyToPhone(Me._tbateOld, Me.strFilePath, Me.filePath) Then
            MessageBox.Show(Me, Language.GetString("SaveFileError") & Me.filePath, Language.GetString("Error"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        Me.fileChanged = False
        Me.lblStatus.Text = Language.GetString("SaveFileSucceed")
        Return True
    End Function

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Me.SaveToDevice()
    End Sub

    ''' <summary>The "more" button opens the menu of the other ways to save.</summary>
    Private Sub btnSaveToDevice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveToDevice.Click
        Me.munSave.Show(Me.btnSaveToDevice, New Point(0, Me.btnSaveToDevice.Height))
    End Sub

    Private Sub menuSaveAndClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuSaveAndClose.Click
        If Me.SaveToDevice() Then
            Me.blCloseWindow = True
            Me.Close()
        End If
    End Sub

    ''' <summary>Which state of a title button's picture is drawn.</summary>
    Private Sub SetButtonImageState(ByVal button As Welmero.Components.tbButton, ByVal state As Welmero.Components.ImageState)
        button.tbBackgroundImageState = state
    End Sub

    ''' <summary>The height of the title bar; the title is drawn in its middle.</summary>
    <System.ComponentModel.DefaultValue(0)>
    Public Property tbTitalHeight As Integer
        Get
            Return mTitalHeight
        End Get
        Set(ByVal value As Integer)
            mTitalHeight = value
            Me.tbTitleLocation = New Point(Me.tbTitleLocation.X, Math.Max(0, (value - Me.tbTitleFont.Height) \ 2))
        End Set
    End Property
End Class
End Namespace
