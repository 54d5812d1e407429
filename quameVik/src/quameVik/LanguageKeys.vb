Namespace quameVik

''' <summary>Language keys of the photo screens' texts (frmPhotoBase.SetInterface, the screenshot messages).</summary>
Friend Class LNG
    Public Const LNG_ADD_TO_PHOTO_LIBRARY As String = "LNG_ADD_TO_PHOTO_LIBRARY"
    Public Const LNG_REMOVE_FROM_PHOTO_LIBRARY As String = "LNG_REMOVE_FROM_PHOTO_LIBRARY"
    Public Const LNG_PhotoBase As String = "LNG_PhotoBase"
    Public Const LNG_Export As String = "LNG_Export"
    Public Const LNG_DELETE As String = "LNG_DELETE"
    Public Const LNG_SELECT_ALL As String = "LNG_SELECT_ALL"
    Public Const LNG_Info As String = "LNG_Info"
    Public Const LNG_BY_DATE_ORDER As String = "LNG_BY_DATE_ORDER"
    Public Const LNG_BY_YEARMONTH As String = "LNG_BY_YEARMONTH"
    Public Const LNG_ImportFolder As String = "LNG_ImportFolder"
    Public Const LNG_ImportOnePhoto As String = "LNG_ImportOnePhoto"
    Public Const LNG_NO_PHOTOS As String = "LNG_NO_PHOTOS"
    Public Const LNG_LOADING_PHOTO_LIBRARY As String = "LNG_LOADING_PHOTO_LIBRARY"
    Public Const FullScreenshot_Screenshot_Error_Manual_Message As String = "FullScreenshot_Screenshot_Error_Manual_Message"
    Public Const Screenshot_Failed As String = "Screenshot_Failed"
End Class

''' <summary>Language keys of the photo details line (frmPhotoBase).</summary>
Friend Class LMSG
    Public Const BaseT8 As String = "BaseT8"
    Public Const BaseT9 As String = "BaseT9"
    Public Const BaseT10 As String = "BaseT10"
    Public Const BaseT11 As String = "BaseT11"
    Public Const BaseT13 As String = "BaseT13"
    Public Const BaseT14 As String = "BaseT14"
    Public Const BaseT18 As String = "BaseT18"
    Public Const BaseT19 As String = "BaseT19"
    Public Const BaseT20 As String = "BaseT20"
    Public Const BaseT22 As String = "BaseT22"
End Class

''' <summary>Language keys of the photo screen's prompts (frmPhoto).</summary>
Friend Class LS
    Public Const MEDIATYPE_PHOTO As String = "MEDIATYPE_PHOTO"
    Public Const MEDIATYPE_VIDEO As String = "MEDIATYPE_VIDEO"
    Public Const PHOTO_DELETE_WARN2 As String = "PHOTO_DELETE_WARN2"
    Public Const PHOTO_DELETE_WARN3 As String = "PHOTO_DELETE_WARN3"
    Public Const PHOTO_DELETE_WARN4 As String = "PHOTO_DELETE_WARN4"
    Public Const quameVik_ALL_IMAGE_FILE As String = "quameVik_ALL_IMAGE_FILE"
    Public Const quameVik_ALL_VIDEO_FILE As String = "quameVik_ALL_VIDEO_FILE"
    Public Const quameVik_IMAGE_FILE As String = "quameVik_IMAGE_FILE"
    Public Const quameVik_NO_DEL_DB_FILES As String = "quameVik_NO_DEL_DB_FILES"
    Public Const quameVik_UPLOAD_TITLE As String = "quameVik_UPLOAD_TITLE"
    Public Const quameVik_VIDEO_FILE As String = "quameVik_VIDEO_FILE"
    Public Const quameVik_WARNING_DLG_TITLE As String = "quameVik_WARNING_DLG_TITLE"
End Class

''' <summary>Language keys of the photo tree's nodes (frmPhoto).</summary>
Friend Class LanguageItem
    Public Const MenuPhoto As String = "MenuPhoto"
    Public Const Album_All As String = "Album_All"
End Class

End Namespace
