' Sets up a device summary form in one of two modes and fills its controls with localized text.
' The constructor stores the device in one of two fields, depending on the recovery flag. It then
' either prepares the recovery layout or hides the exit-recovery button and joins fields.
' SetInterface reads the same flag later, so the flag must be set before the interface text is
' applied. CustomVariables builds thirteen message strings from language lookups and passes each
' through one shared formatting call.
Imports Welmero.CoreFoundation
Imports Welmero.Device
Imports Welmero.Components
Namespace Welmero.AppUnion
Partial Public Class iPhoneSummaryForm
    Inherits Welmero.Components.tbBaseGuiForm

#Region " Variables Declaration "

    ''' <summary>
    ''' Assigned only in normal mode. In recovery mode it stays Nothing, so code using it must first
    ''' check isRecoverMode.
    ''' </summary>
    Private mDevice As iPhoneDevice = Nothing
    ''' <summary>
    ''' Assigned only in recovery mode. In normal mode it stays Nothing.
    ''' </summary>
    Private mRecoveryDevice As iPhoneRecoveryDevice = Nothing
    Private mApplication As IApplication = Nothing
    ' placeholder key
    Private mKey As Byte() = New Byte() {0, 0, 0, 0, 0, 0, 0, 0}
    Private mObject1 As Object = Nothing
    Private mToolTip As ToolTip = New ToolTip()
    Private mObject2 As Object = Nothing
    Private mCount As Integer = 0
    Private mText As String = ""
    Private mColorVariation As PHBDeviceColorVariation = PHBDeviceColorVariation.Unknown
    Private mDeviceInfo As tbDeviceInfo = New tbDeviceInfo()
    ''' <summary>
    ''' Set once by the constructor. SetInterface reads it to choose the recovery or normal button
    ''' text.
    ''' </summary>
    Private isRecoverMode As Boolean = False
#End Region

#Region " Versions Resolving "
    Private strMessage1 As String = ""
    Private copyright As String = ""
    Private email As String = ""
    Private strMessage2 As String = ""
    Private requext_message As String = ""
    Private strMessage3 As String = ""
    Private strMessage4 As String = ""
    Private strMessage5 As String = ""
    Private strMessage6 As String = ""
    Private popWindowOpen As String = ""
    Private popWindowClose As String = ""
    Private strMessage7 As String = ""
    Private strMessage8 As String = ""
#End Region

    Private mObject3 As Object = Nothing
    Private mString1 As String = String.Empty
    Private mString2 As String = String.Empty
    Private mFlag1 As Boolean = True
    Private mObject4 As Object = Nothing
    Private mFlag2 As Boolean = False
    Private mObject5 As Object = Nothing
    Private mObject6 As Object = Nothing
    Private mObject7 As Object = Nothing
    Private mObject8 As Object = Nothing

    ''' <summary>
    ''' The device comes in as Object and is converted when assigned to a typed field. An instance
    ''' of the wrong type for the chosen mode raises InvalidCastException at that assignment.
    ''' </summary>
    Public Sub New(ByVal application As IApplication, ByVal iPhoneDeviceInstance As Object, ByVal FunctionMappingKey As FunctionKey, Optional ByVal isRecoverMode As Boolean = False)
        MyBase.New()

        InitializeComponent()

        ' application must not be Nothing, because its Language is read on the next line.
        mApplication = application
        ' Language is assigned before MyBase.Initialize, so anything that runs during base
        ' initialization can already look up localized strings.
        Me.Language = mApplication.Language
        MyBase.Initialize(FunctionMappingKey)

        ' Me is needed because the parameter has the same name as the field. Without it the
        ' parameter would be assigned to itself.
        Me.isRecoverMode = isRecoverMode
        If Me.isRecoverMode Then
            mRecoveryDevice = iPhoneDeviceInstance
            Me.Initialize4RecoverMode()
            Me.pnlScreenshot.Visible = False
            ' Returning here means JoinFields is never called in recovery mode, and
            ' btnExitRecovery keeps its designed visibility.
            Exit Sub
        End If

        mDevice = iPhoneDeviceInstance
        Me.btnExitRecovery.Visible = False
        Me.JoinFields()

    End Sub

#Region " Variables Assigns "
    ''' <summary>
    ''' Each field is first set to two concatenated lookups. It is then reformatted in place, so the
    ''' stored value is always the formatted result.
    ''' </summary>
    Private Sub CustomVariables()
        strMessage1 = Language.GetString("") & Language.GetString("")
        copyright = Language.GetString("") & Language.GetString("")
        email = Language.GetString("") & Language.GetString("")
        strMessage2 = Language.GetString("") & Language.GetString("")
        requext_message = Language.GetString("") & Language.GetString("")
        strMessage3 = Language.GetString("") & Language.GetString("")
        strMessage4 = Language.GetString("") & Language.GetString("")
        strMessage5 = Language.GetString("") & Language.GetString("")
        strMessage6 = Language.GetString("") & Language.GetString("")
        popWindowOpen = Language.GetString("") & Language.GetString("")
        popWindowClose = Language.GetString("") & Language.GetString("")
        strMessage7 = Language.GetString("") & Language.GetString("")
        strMessage8 = Language.GetString("") & Language.GetString("")

        ' One width is used for all thirteen StringFormat calls. Changing it changes every message
        ' the same way.
        Dim intLength As Integer = 11
        strMessage1 = Common.StringFormat(strMessage1, intLength, False, True, True, False)
        copyright = Common.StringFormat(copyright, intLength, False, True, True, False)
        email = Common.StringFormat(email, intLength, False, True, True, False)
        strMessage2 = Common.StringFormat(strMessage2, intLength, False, True, True, False)
        requext_message = Common.StringFormat(requext_message, intLength, False, True, True, False)
        strMessage3 = Common.StringFormat(strMessage3, intLength, False, True, True, False)
        strMessage4 = Common.StringFormat(strMessage4, intLength, False, True, True, False)
        strMessage5 = Common.StringFormat(strMessage5, intLength, False, True, True, False)
        strMessage6 = Common.StringFormat(strMessage6, intLength, False, True, True, False)
        popWindowOpen = Common.StringFormat(popWindowOpen, intLength, False, True, True, False)
        popWindowClose = Common.StringFormat(popWindowClose, intLength, False, True, True, False)
        strMessage7 = Common.StringFormat(strMessage7, intLength, False, True, True, False)
        strMessage8 = Common.StringFormat(strMessage8, intLength, False, True, True, False)
    End Sub

#End Region
#Region " Version Bases "

    ''' <summary>
    ''' The base runs first so that its text settings exist before this override replaces the text
    ''' of specific controls.
    ''' </summary>
    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()

        Me.btnClearRubbish.tbText = Language.GetString(13852)
        btnRefreshSale.tbText = Language.GetString(13926)
        btnCheckSale.tbText = Language.GetString(13972)
        Me.btnCopyInfo.tbText = Language.GetString("")
        Me.btnSaveAs.tbText = Language.GetString(14104) & ""
        Me.btnProcessActivation.tbText = Language.GetString("")
        Me.btnShowActivationData.tbText = Language.GetString("")
        Me.btnDeviceDetail.Text = Language.GetString("")

        ' Only the recovery path hides the rename button, because no normal device object exists
        ' in that mode.
        If Me.isRecoverMode Then
            Me.btn_EntryRecovery.tbText = Language.GetString(14332)
            Me.btnChangeDeviceName.Visible = False
        Else
            Me.btn_EntryRecovery.tbText = Language.GetString(14410)
        End If

        ' The progress status is applied to the capacity control before its item labels are filled
        ' in below.
        Me.SetProgressStatus(Me.tbCapacity)
        Me.pnlUpgrade.lblTitle.Text = Language.GetString("")

        Me.tbCapacity.AudioCapacity.Text = Language.GetString(14494)
        Me.tbCapacity.VedioCapacity.Text = Language.GetString(14566)
        Me.tbCapacity.CapacityItem.Text = Language.GetString(14614)
        Me.tbCapacity.AppCapacity.Text = Language.GetString("")
        Me.tbCapacity.BookCapacity.Text = Language.GetString("")
        Me.tbCapacity.OtherCapacity.Text = Language.GetString("")
        Me.tbCapacity.AvailableCapacity.Text = Language.GetString(14654)

        Me.lblRepareDownload.tbText = Language.GetString(14726)
        Me.btnRepareDownloadDescription.tbText = Language.GetString(14784)
        Me.btnRepare.Text = Language.GetString("")
        Me.lblRepare.tbText = Language.GetString(15148)

        ' btnJailbreak gets both Text here and tbText further down, each from a different lookup.
        Me.btnJailbreak.Text = Language.GetString(15210)

        Me.btnOpenSavedFolder.Text = Language.GetString(14160)
        Me.tsmiScreenshot.Text = Language.GetString(15332)
        Me.tsmiScreenshotShell.Text = Language.GetString(15410)
        Me.btnScreenshot.tbToolTip = Language.GetString(15492)
        Me.btnOpenScreenshotFolder.tbToolTip = Language.GetString(15560)

        Me.btnScreenshotPlay.tbText = Language.GetString(15618)
        Me.btnOpenScreenshotFolder1.tbText = Language.GetString(15692)
        Me.btnJailbreak.tbText = Language.GetString(15768)

        ' The upgrade panel is laid out again after its title text was set, so the layout reflects
        ' the new text.
        Me.pnlUpgrade.ResetLayout()
    End Sub

#End Region

End Class
End Namespace
