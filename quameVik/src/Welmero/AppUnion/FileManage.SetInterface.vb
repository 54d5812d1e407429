' Localizes the file manager form by looking up each display string by key through
' Language.GetString and assigning it to the form's buttons, context menu items, labels and search
' boxes. The base SetInterface runs first, then this override sets the form's own controls. Three
' looked-up strings go into private fields rather than onto controls. The last step positions
' btnGettbTui next to lbltbTui once that label's text is final.
Imports Welmero.Database
Imports Welmero.DownLoadFileJs
Imports Welmero.Utils
Imports System.Text
Imports Welmero.Components
Imports Welmero.Services
Imports Welmero.Skin

Namespace Welmero.AppUnion
Partial Public Class FileManage
    Inherits tbBaseGuiForm
    ''' <summary>
    ''' Filled in SetInterface from the tbui_title key; no control on this form is set from it here.
    ''' </summary>
    Private tbui_title As String
    Private loading_tbui As String
    Private loading_document As String

    ''' <summary>
    ''' Calls the base implementation before any assignment here, so base form setup is done before
    ''' these controls get their strings.
    ''' </summary>
    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()
        tbui_title = Language.GetString("tbui_title")
        Me.loading_tbui = Language.GetString("lblLoadingtbui")
        Me.btnUpload.tbText = Language.GetString("btn_upload")
        Me.btnNewFolder.tbText = Language.GetString("btn_createFolder")

        Me.btnGoToPath.tbText = Language.GetString("btn_goto_path")
        Me.btnDelete.tbText = Language.GetString("btn_delete")
        Me.btnRefresh.tbText = Language.GetString("btn_refresh")
        Me.btnBack.tbText = Language.GetString("tooltip_back")
        Me.btnDownload.tbText = Language.GetString("btn_download")
        Me.btnForward.tbText = Language.GetString("tooltip_forward")
        Me.btnShowPic.tbText = Language.GetString("btnShowPic")
        Me.lblFilePath.Text = Language.GetString("lblpath")
        Me.loading_document = Language.GetString("lblLoadingDocumentSharing")
        Me.btnGoUp.tbText = Language.GetString("tooltip_up")

        Me.tsmiOpen.Text = Language.GetString("tsmi_open")
        Me.tsmiOpenFolder.Text = Language.GetString("tsmi_openfolder")
        Me.tsmiUploadToPhone.Text = Language.GetString("tsmi_uploadtophone")
        Me.tsmiUploadFile.Text = Language.GetString("tsmi_uploadfile")
        Me.tsmiDownLoadToPC.Text = Language.GetString("tsmi_downloadtopc")
        Me.tsmiRefresh.Text = Language.GetString("tsmi_refresh")
        Me.tsmiOpenFile.Text = Language.GetString("tsmi_openfile")
        Me.tsmiCopyPath.Text = Language.GetString("tsmi_copypath")
        Me.tsmiRename.Text = Language.GetString("tsmi_rename")
        Me.tsmiNewFolder.Text = Language.GetString("tsmi_newfolder")
        Me.tsmiMoveTo.Text = Language.GetString("tsmi_moveto")
        Me.tsmiDelete.Text = Language.GetString("tsmi_delete")
        Me.tsmiSelectAll.Text = Language.GetString("tsmi_select_all")
        Me.tsmiSelectInv.Text = Language.GetString("tsmi_invert_select")
        Me.tsmiSelectNone.Text = Language.GetString("tsmi_select_none")
        Me.tsmiProperty.Text = Language.GetString("tsmi_property")
        Me.tsmiShowHidden.Text = Language.GetString("tsmi_showhidden")
        Me.tsmiSearchApp.Text = Language.GetString("tsmi_search_app")

        ' Search boxes get their strings through SearchTipText, not Text.
        Me.txtGoToPath.SearchTipText = Language.GetString("folder_path")
        Me.tbSearch.SearchTipText = Language.GetString("txt_search_app")

        Me.tsmiCopyFromPC.Text = Language.GetString("tsmi_copyfrompc")
        Me.menuUploadFiles.Text = Language.GetString("menuUploadFiles")
        Me.menuUploadFolder.Text = Language.GetString("menuUploadfolder")
        Me.lbltbTuiTitle.Text = Language.GetString("lbltbtui_title")
        Me.lbltbTuiDescription.Text = Language.GetString("lbltbtui_description")
        Me.lbltbTui.Text = Language.GetString("lbltbtui")
        Me.Label2.Text = (Language.GetString("btnUploadApp"))

        Me.lbltbTui.Text = String.Format(Language.GetString("lbltbtui_format"), Language.GetString("tbui"))
        Me.btnChecktbTui.Text = Language.GetString("btn_checktbui")
        Me.lblLoadingDocumentSharing.Text = Language.GetString("lblloadingdocumentsharing")
        Me.btnDocumentManage.Text = Language.GetString("btn_document_management")
        Me.btnTouchuan.Text = Language.GetString("btn_touchuan")
        Me.btnUseOtherApp.Text = Language.GetString("btn_useotherapp")

        Me.btnSearchCancel.Text = Language.GetString("btn_search_cancel")
        Me.btnJiaoliu.Text = Language.GetString("btn_jiaoliu")
        Me.lblLoadingtbui.Text = Language.GetString("lblLoadingtbui")
        Me.lblLoading.Text = Language.GetString("lblloading")

        Me.btnGetDocumentApp.Text = Language.GetString("btn_getDocumentApp")
        Me.btnDownloadApp.Text = Language.GetString("btn_downloadapp")
        Me.lblDownloadApp.Text = String.Format(Language.GetString("lbldownloadapp"), Language.GetString("tbui"))

        ' The folder and file count template is filled with the literal "0".
        Me.lblTotalCount.Text = String.Format(Language.GetString("label_folder_file_total_count"), "0")
        Me.txtSearchApp.SearchTipText = Language.GetString("search_file")
        Me.Label1.Text = Language.GetString("filemanage_path")
        Me.btnReloadDocFileSharing.Text = Language.GetString("btn_reload_document")

        ' Puts the button 5 pixels to the right of the label's right edge, on the same Y. For
        ' example, a label at X 20 that is 150 wide puts the button at X 175. This step comes last
        ' so it reads the label's Width after all of the text above has been set.
        Me.btnGettbTui.Location = New Point(Me.lbltbTui.Location.X + Me.lbltbTui.Width + 5, Me.lbltbTui.Location.Y)
    End Sub


End Class
End Namespace
