Namespace quameVik

''' <summary>What the user asks the photo screen to do (CheckCanOperate weighs it).</summary>
Public Enum PhotoOperateType
    None
    Import
    Export
    Delete
End Enum

''' <summary>Which of the four files of a wallpaper a name is made for.</summary>
Public Enum FilePathType
    ProtraitNormalSource
    LadscapeNormalSource
    ProtraitThumbnailSourceFile
    LadscapeThumbnailSourceFile
End Enum

End Namespace
