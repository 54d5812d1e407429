Imports System.IO
Imports System.Runtime.CompilerServices
Imports Welmero.Components
Imports Welmero.Device

Namespace quameVik

''' <summary>String helpers of the other version's screens.</summary>
Friend Module StringExtension

    ''' <summary>The string as a format filled with the values (String.Format).</summary>
    <Extension()>
    Friend Function tbFormat(ByVal format As String, ByVal ParamArray args() As Object) As String
        Return String.Format(format, args)
    End Function

    ''' <summary>Whether the two strings are the same, ignoring case (identifiers, GUIDs).</summary>
    Friend Function Equals(ByVal a As String, ByVal b As String) As Boolean
        Return String.Equals(a, b, StringComparison.OrdinalIgnoreCase)
    End Function

End Module

''' <summary>Paths of the phone's file system as the photo screens name them.</summary>
Friend Module iPhoneFileSystem

    ''' <summary>The AFC connection to the phone's media folder.</summary>
    Friend Function OpenDirectory(ByVal device As iPhoneDevice) As IntPtr
        Return device.DefaultAfcHandle
    End Function

    ''' <summary>The last part of a path on the phone ("/DCIM/100APPLE/IMG_1.JPG" gives "IMG_1.JPG").</summary>
    Friend Function GetName(ByVal path As String) As String
        Dim text As String = If(path, String.Empty).TrimEnd("/"c)
        Return text.Substring(text.LastIndexOf("/"c) + 1)
    End Function

End Module

''' <summary>Folders of the phone's media folder.</summary>
Friend Class iPhoneHFolder
    ''' <summary>The camera roll.</summary>
    Public Const cDCIM As String = "/DCIM/"
End Class

''' <summary>Places of the camera roll's thumbnails (GetCameraThumnailPath makes them).</summary>
Friend Class CommonObject
    Public Const COM_CAMERA_PATH As String = "PhotoData/Thumbnails/100APPLE"
    Public Const COM_CAMERA_PATH_OLD As String = "PhotoData/Thumbs/100APPLE"
End Class

''' <summary>The data formats a list hands on when its items are dragged out.</summary>
Friend Class HDataFormats
    ''' <summary>The files (paths on the computer).</summary>
    Public Shared ReadOnly FileDrop As String = DataFormats.FileDrop
    ''' <summary>The files the drag wrote on the computer.</summary>
    Public Const welmeroFiledownloaded As String = "welmeroFiledownloaded"
End Class

''' <summary>File sizes as the screens show them.</summary>
Friend Class tbFile
    Public Shared Function GetFileSize(ByVal bytes As Long) As String
        Return Welmero.CoreFoundation.Utility.FormatFileSize(bytes)
    End Function
End Class

''' <summary>A choice button that also carries a line of detail (shown as its tip).</summary>
Public Class tbToggleButton
    Inherits tbRadioButton

    Public Sub SetDetailInfo(ByVal info As String)
        Me.tbToolTip = info
    End Sub
End Class

End Namespace
