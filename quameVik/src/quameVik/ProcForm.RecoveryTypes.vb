' Declares, inside the partial form class, a private structure shaped for passing to native code
' and a delegate type for connection-failure callbacks.
#Region "Imports"

Imports System.Threading
Imports System.Runtime.InteropServices

Imports Welmero.CoreFoundation
Imports Welmero.Device
Imports Welmero.Components
Imports quameVik.iMedia.MusicManagement
Imports quameVik.iWork.ApplicationManagement
Imports Microsoft.Win32
Imports quameVik.Core
Imports quameVik.Android

#End Region ' Imports

#Region "MainForm"

Namespace quameVik

    Partial Public Class ProcForm
        Inherits tbBaseGuiForm

        ''' <summary>
        ''' Structures default to sequential layout, so reordering these fields changes the native
        ''' memory layout.
        ''' </summary>
        Private Structure RECOVERYCLIENT_T
            Dim Pointer As IntPtr
            Dim Number As Integer
            ''' <summary>
            ''' Marshalled as a pointer to a null-terminated ANSI string.
            ''' </summary>
            <MarshalAs(UnmanagedType.LPStr)> Dim Text As String
        End Structure

        ''' <summary>
        ''' Same shape as the standard EventHandler, taking a sender and an EventArgs.
        ''' </summary>
        Public Delegate Sub OnConnectFailedHandler(ByVal sender As Object, ByVal args As EventArgs)

    End Class

End Namespace

#End Region ' MainForm
