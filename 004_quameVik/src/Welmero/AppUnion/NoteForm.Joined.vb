Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace Welmero.AppUnion
''' <summary>
''' What the pieces of the notes page call and none of them holds: the states they name, the state
''' they keep under several names kept in step, and the helpers they share.
''' </summary>
Partial Public Class NoteForm
    Inherits Welmero.Components.tbBaseGuiForm

#Region "What the page is doing"
    ''' <summary>Which save is running (the same as ESaveType).</summary>
    Private Enum NoteState
        Inserting = 0
        Saving = 1
        Deleting = 2
        Exporting = 3
    End Enum

    ''' <summary>Which save is running, under the names the save worker uses.</summary>
    Private Enum ESaveType
        Insert = NoteState.Inserting
        UpDate = NoteState.Saving
        Delete = NoteState.Deleting
        Export = NoteState.Exporting
    End Enum

    ''' <summary>What the background worker does.</summary>
    Private Enum DeviceTask
        Load
        Save
        Import
        Export
    End Enum

    ''' <summary>Where the notes being written come from.</summary>
    Private Enum DeviceOperateDataState
        None
        Import
        Edit
    End Enum

    ''' <summary>Where the notes are exported to: a folder and the notes to write there.</summary>
    Private Class tbExport
        Public Property Folder As String
        Public Property Notes As List(Of Note)
    End Class
#End Region

End Class
End Namespace
