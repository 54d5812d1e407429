' Declares the main form's two timers, a helper that releases references, and the shared
' constructor that sets shared defaults.
Imports System.Threading
Imports Welmero.Components
Imports System.ComponentModel.ComponentResourceManager
Imports Welmero.Utils.SystemUtils
Imports Welmero.Utils.StringUtils

Namespace Welmero.AppUnion
Partial Public Class MainForm

    Inherits tbBaseGuiForm
    Implements IApplication

    ''' <summary>
    ''' Because obj is ByRef, setting it to Nothing clears the caller's own variable; when collect
    ''' is False, nothing happens.
    ''' </summary>
    Private Sub ReleaseObject(ByRef obj As Object, Optional ByVal collect As Boolean = True, Optional ByVal tag As String = "")
        If collect Then
            obj = Nothing
            GC.Collect()
        End If
    End Sub

    Private WithEvents tmrTimer As System.Windows.Forms.Timer
    Private WithEvents tmrUpgrade As System.Windows.Forms.Timer

    ''' <summary>
    ''' Runs once, before the type is first used, so these shared values are set before any instance
    ''' is created.
    ''' </summary>
    Shared Sub New()
        mLanguageInterface = Nothing
        STRNOFRAMEIDENTIFIER = "noframe"
        IsNoFrame = False
    End Sub
End Class
End Namespace
