Namespace quameVik

''' <summary>The states the pieces of the contacts screen name and none of them holds.</summary>
Partial Public Class frmContact

    ''' <summary>What the save that runs does to the phone's contacts.</summary>
    Private Enum ImportMode
        None
        Import
        Delete
    End Enum

    ''' <summary>What the screen asks the user before it goes on (the save prompt).</summary>
    Private Enum AskType
        None
        UpdateSource
        ReplaceDestination
        CloseForm
    End Enum

    ''' <summary>Where contacts are imported from: the computer, another phone, a backup.</summary>
    Private Enum ImportSource
        tComputer
        tMachine
        tBackup
    End Enum

    ''' <summary>The job the background worker of the screen runs.</summary>
    Private Enum WorkState
        Save
        SaveGroup
        NewContact
        DeleteGroup
        RemoveFromGroup
        Import
        ImportFile
        ImportOutlook
        Export
        ExportSelected
        ExportOutlook
    End Enum

    ''' <summary>Whether the contact shown is a new one (Add), a changed one (Update) or unchanged.</summary>
    Private Enum SaveType
        None
        Add
        Update
    End Enum

    ''' <summary>The job the screen's worker thread runs.</summary>
    Private Enum ContactThreadType
        None
        AddToGroup
    End Enum

End Class

End Namespace
