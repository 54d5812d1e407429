Namespace quameVik

''' <summary>What the label edit of a file list item stands for: a new folder's name or a rename.</summary>
Public Enum LabelEditType
    None
    NewFolder
    Rename
End Enum

''' <summary>The kind of phone the file screen shows; None until one is set.</summary>
Public Enum DeviceType
    None
End Enum

''' <summary>The file-sharing side of the file screen.</summary>
Public Class FileShareHelper

    ''' <summary>The state of the file-sharing side (frmFile keeps one; none is set yet).</summary>
    Public Enum State
        None
    End Enum

End Class

End Namespace
