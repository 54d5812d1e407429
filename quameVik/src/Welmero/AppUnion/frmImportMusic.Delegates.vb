' Declares two delegate types nested in the music import form: one takes a folder list, one takes
' nothing.
Imports Welmero.CoreFoundation


Namespace Welmero.AppUnion
Partial Public Class frmImportMusic
    Inherits Welmero.Components.tbBaseGuiForm

    ''' <summary>
    ''' ByRef lets the invoked method replace the caller's list variable, not just add to it.
    ''' </summary>
    Private Delegate Sub LoadFolderInfoHandler(ByRef folders As List(Of FolderInfo))

    Public Delegate Sub SaveNotShowGuidFormEventHandlerEventHandler()

End Class
End Namespace
