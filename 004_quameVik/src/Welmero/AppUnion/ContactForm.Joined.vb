Imports quameVik
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace Welmero.AppUnion
''' <summary>
''' What the pieces of the contacts page call and none of them holds: the states they name, the
''' state they keep under several names kept in step, and the helpers they share.
''' </summary>
Partial Public Class ContactForm
    Inherits Welmero.Components.tbBaseGuiForm

#Region "What the page is doing"
    ''' <summary>How a load or save runs: shown with the loading panel, or in the background.</summary>
    Private Enum LoadType
        Normal
        Background
        Importing
        Exporting
    End Enum

    ''' <summary>Which save is running.</summary>
    Private Enum SaveMode
        None
        Update
        Delete
        DeleteContacts
        DeleteGroup
    End Enum

    ''' <summary>What the last contact event was.</summary>
    Private Enum ContactEventType
        Plain
        RemoveFromGroup
        Import
        ImportByManual
        Restore
    End Enum

    ''' <summary>What the save button does: add the quick-entry contact or save the one shown.</summary>
    Private Enum Action
        Add
        Update
    End Enum

    ''' <summary>Where the photo shown comes from.</summary>
    Private Enum IMG_TYPE
        None
        Contact
        File
    End Enum
#End Region

End Class
End Namespace
