Namespace Welmero.AppUnion
''' <summary>Names the file page keeps its fonts and its saved tab by.</summary>
Public NotInheritable Class Define
    Public Const FileManage_lblOtherAppTitle As String = "Microsoft YaHei"
    Public Const FileManage_ArialUnicodeMS As String = "Arial Unicode MS"
    Public Const FileManage_btnDocumentManage As String = "btnDocumentManage"
End Class
End Namespace
