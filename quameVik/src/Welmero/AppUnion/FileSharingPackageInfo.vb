' Extends the core PackageInfo with what a file-sharing view of an app needs: a container path, a
' handle and two icons. Each property only reads or writes its private backing field.
Imports System.Runtime
Imports System.Runtime.CompilerServices
Imports System.Xml.Serialization
Imports System.Security.Cryptography
Imports System.Drawing
Namespace Welmero.AppUnion
Public Class FileSharingPackageInfo
    Inherits Welmero.CoreFoundation.PackageInfo

    Private mContainerPath As String
    ''' <summary>
    ''' The property is typed as Object but stored as a String, so setting a value that CType cannot
    ''' turn into a String throws.
    ''' </summary>
    Public Property ContainerPath() As Object
        Get
            Return mContainerPath
        End Get
        Set(ByVal Value As Object)
            mContainerPath = CType(Value, String)
        End Set
    End Property

    ''' <summary>
    ''' The IntPtr is held exactly as given; this class neither opens nor frees what it points to.
    ''' </summary>
    Private mHandle As IntPtr
    Public Property Handle() As IntPtr
        Get
            Return mHandle
        End Get
        Set(ByVal Value As IntPtr)
            mHandle = Value
        End Set
    End Property

    Private mFileSharingAppIcon As Image
    Public Property FileSharingAppIcon() As Image
        Get
            Return mFileSharingAppIcon
        End Get
        Set(ByVal Value As Image)
            mFileSharingAppIcon = Value
        End Set
    End Property
    Private mFileSharingAppIconOriginal As Image
    Public Property FileSharingAppIconOriginal() As Image
        Get
            Return mFileSharingAppIconOriginal
        End Get
        Set(ByVal Value As Image)
            mFileSharingAppIconOriginal = Value
        End Set
    End Property

End Class

End Namespace
