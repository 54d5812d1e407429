' Declares private delegate signatures for the wallpaper form: parameterless callbacks plus ones
' carrying a file path.
Imports System.IO
Imports System.Drawing.Imaging
Imports Welmero.Components

Namespace Welmero.AppUnion
Partial Public Class LocalWallpaperForm
    Inherits Components.tbBaseGuiForm


    Private Delegate Sub RefreshListHandler()

    Private Delegate Sub FileChangedHandler(ByVal path As String)

    Private Delegate Sub LoadListHandler()

    Private Delegate Sub UpdateViewHandler()

    ''' <summary>
    ''' Carries both paths, so a handler receives the previous and current file locations together.
    ''' </summary>
    Private Delegate Sub FileRenamedHandler(ByVal oldPath As String, ByVal newPath As String)

End Class
End Namespace
