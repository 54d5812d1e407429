Namespace quameVik

    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Class frmSetting
        Inherits quameVik.Components.tbBaseGuiForm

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

        Friend WithEvents btn_close As quameVik.Components.tbButton
        Friend WithEvents btniTunesFolder As quameVik.Components.tbButton
        Friend WithEvents lbliTunesFolder As System.Windows.Forms.Label
        Friend WithEvents btnDownloadFolder As quameVik.Components.tbButton
        Friend WithEvents lblDownloadFolder As System.Windows.Forms.Label
        Friend WithEvents btnCancel As quameVik.Components.tbButton
        Friend WithEvents btnOK As quameVik.Components.tbButton
        Friend WithEvents txtDownloadFolder As quameVik.Components.tbTextBox
        Friend WithEvents txtiTunesFolder As quameVik.Components.tbTextBox
        Friend WithEvents rdbExist As quameVik.Components.tbRadioButton
        Friend WithEvents rdbMini As quameVik.Components.tbRadioButton
        Friend WithEvents chkLinkIPAPackage As quameVik.Components.tbCheckBox
        Friend WithEvents chkRemember As quameVik.Components.tbCheckBox
        Friend WithEvents txtMusicFolder As quameVik.Components.tbTextBox
        Friend WithEvents lblMusicFolder As System.Windows.Forms.Label
        Friend WithEvents txtRingtoneFolder As quameVik.Components.tbTextBox
        Friend WithEvents lblRingtoneFolder As System.Windows.Forms.Label
        Friend WithEvents txtWallpaperFolder As quameVik.Components.tbTextBox
        Friend WithEvents lblWallpaperFolder As System.Windows.Forms.Label
        Friend WithEvents lblApp As System.Windows.Forms.Label
        Friend WithEvents txtOtherFolder As quameVik.Components.tbTextBox
        Friend WithEvents lblOtherFolder As System.Windows.Forms.Label
        Friend WithEvents lblCommon As System.Windows.Forms.Label
        Friend WithEvents lblLanguage As System.Windows.Forms.Label
        Friend WithEvents cbxLanguage As System.Windows.Forms.ComboBox
        Friend WithEvents lblFolder As System.Windows.Forms.Label
        Friend WithEvents TbButton1 As quameVik.Components.tbButton

        Private mDownloadFolder As String
        Private mITunesFolder As String
        Private mMusicFolder As String
        Private mRingtoneFolder As String
        Private mWallpaperFolder As String
        Private mOtherFolder As String
        Private mIsLoaded As Boolean
    End Class

End Namespace
