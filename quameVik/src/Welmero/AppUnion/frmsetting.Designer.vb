Namespace Welmero.AppUnion
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmsetting
    Inherits Welmero.Components.tbBaseGuiForm

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btn_close As Welmero.Components.tbButton
    Friend WithEvents pnlMain As Welmero.Components.tbPanel
    Friend WithEvents btnOK As Welmero.Components.tbButton
    Friend WithEvents btnCancel As Welmero.Components.tbButton
    Friend WithEvents btnLyrics As Welmero.Components.tbRadioButton
    Friend WithEvents btnMusic As Welmero.Components.tbRadioButton
    Friend WithEvents btnCommon As Welmero.Components.tbRadioButton
    Friend WithEvents pnlBg As System.Windows.Forms.Panel
    Friend WithEvents pnlCommon As System.Windows.Forms.Panel
    Friend WithEvents lblCommon As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents lblFolder As System.Windows.Forms.Label
    Friend WithEvents rdbExist As System.Windows.Forms.RadioButton
    Friend WithEvents rdbMini As System.Windows.Forms.RadioButton
    Friend WithEvents lbliTunes As System.Windows.Forms.Label
    Friend WithEvents txtiTunes As Welmero.Components.tbTextBox
    Friend WithEvents pnlMusic As System.Windows.Forms.Panel
    Friend WithEvents txtOther As Welmero.Components.tbTextBox
    Friend WithEvents lblOther As System.Windows.Forms.Label
    Friend WithEvents lvwDetail As System.Windows.Forms.ListView
    Friend WithEvents colPath As System.Windows.Forms.ColumnHeader
    Friend WithEvents colInstruction As System.Windows.Forms.ColumnHeader
    Friend WithEvents colCount As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnDel As Welmero.Components.tbButton
    Friend WithEvents btnAdd As Welmero.Components.tbButton
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents pnlLyrics As System.Windows.Forms.Panel
    Friend WithEvents btnFolderiTunes As Welmero.Components.tbButton
    Friend WithEvents btnFolderOther As Welmero.Components.tbButton
    Friend WithEvents btnDownloadMusic As Welmero.Components.tbButton
    Friend WithEvents btnDownloadSoft As Welmero.Components.tbButton
    Friend WithEvents txtDownloadSoftFolder As Welmero.Components.tbTextBox
    Friend WithEvents txtDownloadMusicFolder As Welmero.Components.tbTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents picPreview As System.Windows.Forms.PictureBox
    Friend WithEvents lblOpacityBg As System.Windows.Forms.Label
    Friend WithEvents lblOpacityFont As System.Windows.Forms.Label
    Friend WithEvents tkbOpacityBg As System.Windows.Forms.TrackBar
    Friend WithEvents tkbOpacityFont As System.Windows.Forms.TrackBar
    Friend WithEvents lblFontSize As System.Windows.Forms.Label
    Friend WithEvents lblFontFamily As System.Windows.Forms.Label
    Friend WithEvents cboFontSize As System.Windows.Forms.ComboBox
    Friend WithEvents cboFontFamily As System.Windows.Forms.ComboBox
    Friend WithEvents cboBolderColor As System.Windows.Forms.ComboBox
    Friend WithEvents chkBackgroundColor As System.Windows.Forms.CheckBox
    Friend WithEvents chkBolderColor As System.Windows.Forms.CheckBox
    Friend WithEvents lblFontColor As System.Windows.Forms.Label
    Friend WithEvents cboFontColor As System.Windows.Forms.ComboBox
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents lblPreview As System.Windows.Forms.Label
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents lblOpacity As System.Windows.Forms.Label
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents lblColor As System.Windows.Forms.Label
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents lblDisplay As System.Windows.Forms.Label
    Friend WithEvents cboBackgroundColor As System.Windows.Forms.ComboBox
    Friend WithEvents btnDefault As Welmero.Components.tbButton
    Friend WithEvents btnApply As Welmero.Components.tbButton
    Friend WithEvents picSplitLeft As System.Windows.Forms.PictureBox
    Friend WithEvents cbxLinkIPAPackage As System.Windows.Forms.CheckBox
    Friend WithEvents chkRemember As System.Windows.Forms.CheckBox
    Friend WithEvents btnApp As Welmero.Components.tbRadioButton
    Friend WithEvents pnlApp As System.Windows.Forms.Panel
    Friend WithEvents chkCheckDeviceAppUpdate As System.Windows.Forms.CheckBox
    Friend WithEvents chkCheckLocalAppUpdate As System.Windows.Forms.CheckBox
    Friend WithEvents btnRecreateIPATemp As Welmero.Components.tbButton
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents lblSoftUpgrade As System.Windows.Forms.Label
    Friend WithEvents lblRecreateMessage As Welmero.Components.tbLabel
    Friend WithEvents gopRecreatePackageTemp As System.Windows.Forms.GroupBox
    Friend WithEvents lblRecreateIPATempDescription As System.Windows.Forms.Label
    Friend WithEvents rdbAllDirectory As System.Windows.Forms.RadioButton
    Friend WithEvents rdbExceptiTunes As System.Windows.Forms.RadioButton
    Friend WithEvents lblLanguage As System.Windows.Forms.Label
    Friend WithEvents cbxLanguage As System.Windows.Forms.ComboBox
    Friend WithEvents pnlSoftRemove As System.Windows.Forms.Panel
    Friend WithEvents gbLocalSoftSetting As System.Windows.Forms.GroupBox
    Friend WithEvents lblScanStatus As System.Windows.Forms.Label
    Friend WithEvents lblcbHoldiTunesSoftDescription As System.Windows.Forms.Label
    Friend WithEvents cbHoldiTunesSoft As System.Windows.Forms.CheckBox
    Friend WithEvents btnClearLowVersionStartScan As Welmero.Components.tbButton
    Friend WithEvents btnSoftRemove As Welmero.Components.tbRadioButton
    Friend WithEvents lblClearLowVersionStatus As System.Windows.Forms.Label
    Friend WithEvents lvwLowVersionResult As System.Windows.Forms.ListView
    Friend WithEvents btnClearLowVersion As Welmero.Components.tbButton
    Friend WithEvents imgLstIcon As System.Windows.Forms.ImageList
    Friend WithEvents pnlNetDisk As System.Windows.Forms.Panel
    Friend WithEvents btnNetDisk As Welmero.Components.tbRadioButton
    Friend WithEvents PictureBox10 As System.Windows.Forms.PictureBox
    Friend WithEvents lblDBank As System.Windows.Forms.Label
    Friend WithEvents PictureBox9 As System.Windows.Forms.PictureBox
    Friend WithEvents lbl115 As System.Windows.Forms.Label
    Friend WithEvents lbl115Account As System.Windows.Forms.Label
    Friend WithEvents txtDBankPwd As Welmero.Components.tbTextBox
    Friend WithEvents lblDBankPwd As System.Windows.Forms.Label
    Friend WithEvents txtDBankAccount As Welmero.Components.tbTextBox
    Friend WithEvents lblDBankAccount As System.Windows.Forms.Label
    Friend WithEvents txt115Pwd As Welmero.Components.tbTextBox
    Friend WithEvents lbl115Pwd As System.Windows.Forms.Label
    Friend WithEvents txt115Account As Welmero.Components.tbTextBox
    Friend WithEvents lblNetDiskDescription As System.Windows.Forms.Label
    Friend WithEvents chkLoadAppIcon As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox11 As System.Windows.Forms.PictureBox
    Friend WithEvents lblAppList As System.Windows.Forms.Label

    Private mApplication As Welmero.Components.IApplication
    Private mLyricsDraw As LyricsDrawDouble
    Private mIsLoading As Boolean
    Private mColorForm As frmColor
    Private mIsChanged As Boolean
    Private mIsScanning As Boolean
End Class
End Namespace
