' Holds shared enumerations and callback delegate signatures for the namespace, with no behavior
' of its own. The enums give fixed integer codes to stages, choices and kinds, and the delegates
' fix the shapes of callbacks that pass download lists, music lists and background image state.
Imports Welmero.AppUnion.Resources
Imports Welmero.AppUnion.WebReference

Namespace Welmero.AppUnion
    ''' <summary>
    ''' An unassigned ActionType field or variable defaults to 0, which is Unkonwn.
    ''' </summary>
    Public Enum ActionType
        Unkonwn = 0
        ImportPrepare = 1
        Importing = 2
        Imported = 3
        ExportPrepare = 4
        Exporting = 5
        Exported = 6
    End Enum
    ''' <summary>
    ''' No member has the value 2, so converting the integer 2 gives a FileOperate that matches none
    ''' of the names.
    ''' </summary>
    Public Enum FileOperate
        None = 0
        CopyAndReplace = 1
        CopyNew = 3
        Skip = 4
        Cancel = 5
    End Enum
    Public Enum ButtonSelect
        None = 0
        Camera = 1
        Screenshot = 2
        Vedio = 3
        Wallpaper = 4
        PhotoLib = 5
    End Enum
    ''' <summary>
    ''' Here 0 is Label, so an unassigned ControlType reads as Label rather than as a missing value.
    ''' </summary>
    Public Enum ControlType
        Label = 0
        TextBox = 1
        ComboBox = 2
        DateTimePicker = 3
        DelBtn = 4
        AddBtn = 5
        City = 6
        Province = 7
        PostalCode = 8
        Country = 9
    End Enum
    Public Enum CheckFamilySharingStatus
        CheckStart = 0
        CheckEnd = 1
        UnPass = 2
    End Enum
    Public Enum CloseAction
        Close = 0
        Minize = 1
        Cancel = 2
    End Enum
    Public Enum ExtensionType
        PNG = 0
        JPG = 1
        JPEG = 2
        MOV = 3
        MP4 = 4
        M4V = 5
    End Enum
    Public Enum ImportFolderStatus
        ImportFirstTime = 0
        ImportFolders = 1
        ReScanFolders = 2
    End Enum
    Public Enum HandleType
        Zero = 0
        DefaultAfcHandle = 1
        Socket = 2
        iTunesFileSharing = 3
    End Enum


    ''' <summary>
    ''' The list is passed ByRef, so a handler may assign a new list and the caller sees that new
    ''' list.
    ''' </summary>
    Public Delegate Sub DownloadAddHandler(ByRef list As List(Of Welmero.CoreFoundation.MultiThreadDownloadItem), ByVal blnInsertBegin As Boolean)
    Public Delegate Sub DownloadUpdateHandler(ByRef listTask As List(Of Welmero.CoreFoundation.MultiThreadDownloadItem))
    Public Delegate Sub DownloadAddOneItemHandler(ByVal item As Welmero.CoreFoundation.MultiThreadDownloadItem, ByVal index As Integer)
    Public Delegate Sub AddMusicFileHandler(ByRef list As List(Of String))
    Public Delegate Sub AddMusicHandler(ByRef list As List(Of Welmero.CoreFoundation.MusicInfo), ByVal blnInsertBegin As Boolean)
    ''' <summary>
    ''' opacity is a Byte, so only values 0 through 255 can be passed.
    ''' </summary>
    Public Delegate Sub BackgroundImageUpdateHandler(ByVal bmp As Bitmap, ByVal opacity As Byte)
    ''' <summary>
    ''' The flag is ByRef so the handler can write its answer back to the caller.
    ''' </summary>
    Public Delegate Sub BackgroundImageCheckHandler(ByRef blnShowBackground As Boolean)
End Namespace
