Namespace quameVik

    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Class frmSetting
        Inherits Welmero.Components.tbBaseGuiForm

        'Form 重写 Dispose，以清理组件列表。
        <System.Diagnostics.DebuggerNonUserCode()> _
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
            MyBase.Dispose(disposing)
        End Sub

        'Windows 窗体设计器所必需的
        Private components As System.ComponentModel.IContainer

        Friend WithEvents btn_close As Welmero.Components.tbButton
        Friend WithEvents btniTunesFolder As Welmero.Components.tbButton
        Friend WithEvents lbliTunesFolder As System.Windows.Forms.Label
        Friend WithEvents btnDownloadFolder As Welmero.Components.tbButton
        Friend WithEvents lblDownloadFolder As System.Windows.Forms.Label
        Friend WithEvents btnCancel As Welmero.Components.tbButton
        Friend WithEvents btnOK As Welmero.Components.tbButton
        Friend WithEvents txtDownloadFolder As Welmero.Components.tbTextBox
        Friend WithEvents txtiTunesFolder As Welmero.Components.tbTextBox
        Friend WithEvents rdbExist As Welmero.Components.tbRadioButton
        Friend WithEvents rdbMini As Welmero.Components.tbRadioButton
        Friend WithEvents chkLinkIPAPackage As Welmero.Components.tbCheckBox
        Friend WithEvents chkRemember As Welmero.Components.tbCheckBox
        Friend WithEvents txtMusicFolder As Welmero.Components.tbTextBox
        Friend WithEvents lblMusicFolder As System.Windows.Forms.Label
        Friend WithEvents txtRingtoneFolder As Welmero.Components.tbTextBox
        Friend WithEvents lblRingtoneFolder As System.Windows.Forms.Label
        Friend WithEvents txtWallpaperFolder As Welmero.Components.tbTextBox
        Friend WithEvents lblWallpaperFolder As System.Windows.Forms.Label
        Friend WithEvents lblApp As System.Windows.Forms.Label
        Friend WithEvents txtOtherFolder As Welmero.Components.tbTextBox
        Friend WithEvents lblOtherFolder As System.Windows.Forms.Label
        Friend WithEvents lblCommon As System.Windows.Forms.Label
        Friend WithEvents lblLanguage As System.Windows.Forms.Label
        Friend WithEvents cbxLanguage As System.Windows.Forms.ComboBox
        Friend WithEvents lblFolder As System.Windows.Forms.Label
        Friend WithEvents TbButton1 As Welmero.Components.tbButton
        Friend WithEvents btnMusicFolder As Welmero.Components.tbButton
        Friend WithEvents btnRingtoneFolder As Welmero.Components.tbButton
        Friend WithEvents btnWallpaperFolder As Welmero.Components.tbButton
        Friend WithEvents btnOtherFolder As Welmero.Components.tbButton
        Friend WithEvents btnSplitCommon As Welmero.Components.tbButton
        Friend WithEvents Label1 As System.Windows.Forms.Label
        Friend WithEvents Label7 As System.Windows.Forms.Label
        Friend WithEvents Label8 As System.Windows.Forms.Label
        Friend WithEvents Label9 As System.Windows.Forms.Label
        Friend WithEvents Label_MusicLibraryFolder As System.Windows.Forms.Label
        Friend WithEvents Label_LaunguageTip As System.Windows.Forms.Label
        Friend WithEvents lblOtherTip As System.Windows.Forms.Label
        Friend WithEvents lblTip As System.Windows.Forms.Label
        Friend WithEvents Button_OpenItunesLocationDirectory As Welmero.Components.tbButton
        Friend WithEvents btnPickFolder As Welmero.Components.tbButton
        Friend WithEvents btnOutputFolder As Welmero.Components.tbButton

        Private mDownloadFolder As String
        Private mITunesFolder As String
        Private mMusicFolder As String
        Private mRingtoneFolder As String
        Private mWallpaperFolder As String
        Private mOtherFolder As String
        Private mIsLoaded As Boolean
    End Class

End Namespace
