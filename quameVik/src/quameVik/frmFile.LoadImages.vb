' Fills the form's image lists with keyed pictures taken from the project resources, then builds
' the tree nodes. LoadImages clears and reloads three ImageList controls: a large list, a small
' list and a document-only small list. Forms of the Document type also get the same document
' images registered on the left tree view. InitTreeNodes runs last, so the tree is built only
' after every image key has been registered.
Imports System.Drawing
Imports System.Windows.Forms.ListViewItem
Imports Microsoft.Win32

Namespace quameVik
Partial Public Class frmFile
    Inherits frmFileBase

    ''' <summary>
    ''' Rebuilds all image sets from scratch. Each Add pairs a lookup key with a resource name, and
    ''' the two often differ: the key "Book" loads the "Contact" resource, while the key "Contact"
    ''' loads "Contacts". Code that shows an image must use the key, not the resource name.
    ''' </summary>
    Private Sub LoadImages()
        ' Clearing first means a repeat call starts from an empty list instead of appending a
        ' second copy of every entry. The large list gets 22 keyed images in a fixed order.
        With imlLarge
            .Images.Clear()
            .Images.Add("Book", My.Resources.ResourceManager.GetObject("Contact"))
            .Images.Add("SMS", My.Resources.ResourceManager.GetObject("Message"))
            .Images.Add("Calendar", My.Resources.ResourceManager.GetObject("Calendar"))
            .Images.Add("Contact", My.Resources.ResourceManager.GetObject("Contacts"))
            .Images.Add("Note", My.Resources.ResourceManager.GetObject("Note"))
            .Images.Add("Device", My.Resources.ResourceManager.GetObject("Device"))
            .Images.Add("ShortcutDesktop", My.Resources.ResourceManager.GetObject("Desktop"))
            .Images.Add("FileManangerDesktop", My.Resources.ResourceManager.GetObject("filemanagerdesktop"))
            .Images.Add("Settings", My.Resources.ResourceManager.GetObject("settings"))
            .Images.Add("photo", My.Resources.ResourceManager.GetObject("photo"))
            .Images.Add("Transfer", My.Resources.ResourceManager.GetObject("Transfer"))
            .Images.Add("recent", My.Resources.ResourceManager.GetObject("Recent"))
            ' "Sugg" and "Contact" both load the "Contacts" resource. They hold the same picture
            ' under two keys, so either key can change its image later without affecting the
            ' other.
            .Images.Add("Sugg", My.Resources.ResourceManager.GetObject("Contacts"))
            .Images.Add("Lost", My.Resources.ResourceManager.GetObject("LostFoundContacts"))
            .Images.Add("Bookm", My.Resources.ResourceManager.GetObject("Bookmark"))
            .Images.Add("Restore", My.Resources.ResourceManager.GetObject("fileSearch"))
            .Images.Add("Ringtone", My.Resources.ResourceManager.GetObject("Ringtone"))
            .Images.Add("Photos", My.Resources.ResourceManager.GetObject("PhotosFolder"))
            .Images.Add("Docu", My.Resources.ResourceManager.GetObject("doclibr"))
            .Images.Add("Dow", My.Resources.ResourceManager.GetObject("dowsmall"))
            .Images.Add("Fold", My.Resources.ResourceManager.GetObject("Folders"))
            .Images.Add("Foldo", My.Resources.ResourceManager.GetObject("Foldero"))
        End With

        ' The first 22 entries repeat the large list's keys and order exactly. A ListView that
        ' switches between its large and small image lists therefore finds the matching picture at
        ' the same index and under the same key in both.
        With imlSmall
            .Images.Clear()
            .Images.Add("Book", My.Resources.ResourceManager.GetObject("Contact"))
            .Images.Add("SMS", My.Resources.ResourceManager.GetObject("Message"))
            .Images.Add("Calendar", My.Resources.ResourceManager.GetObject("Calendar"))
            .Images.Add("Contact", My.Resources.ResourceManager.GetObject("Contacts"))
            .Images.Add("Note", My.Resources.ResourceManager.GetObject("Note"))
            .Images.Add("Device", My.Resources.ResourceManager.GetObject("Device"))
            .Images.Add("ShortcutDesktop", My.Resources.ResourceManager.GetObject("Desktop"))
            .Images.Add("FileManangerDesktop", My.Resources.ResourceManager.GetObject("filemanagerdesktop"))
            .Images.Add("Settings", My.Resources.ResourceManager.GetObject("settings"))
            .Images.Add("photo", My.Resources.ResourceManager.GetObject("photo"))
            .Images.Add("Transfer", My.Resources.ResourceManager.GetObject("Transfer"))
            .Images.Add("recent", My.Resources.ResourceManager.GetObject("Recent"))
            .Images.Add("Sugg", My.Resources.ResourceManager.GetObject("Contacts"))
            .Images.Add("Lost", My.Resources.ResourceManager.GetObject("LostFoundContacts"))
            .Images.Add("Bookm", My.Resources.ResourceManager.GetObject("Bookmark"))
            .Images.Add("Restore", My.Resources.ResourceManager.GetObject("fileSearch"))
            .Images.Add("Ringtone", My.Resources.ResourceManager.GetObject("Ringtone"))
            .Images.Add("Photos", My.Resources.ResourceManager.GetObject("PhotosFolder"))
            .Images.Add("Docu", My.Resources.ResourceManager.GetObject("doclibr"))
            .Images.Add("Dow", My.Resources.ResourceManager.GetObject("dowsmall"))
            .Images.Add("Fold", My.Resources.ResourceManager.GetObject("Folders"))
            .Images.Add("Foldo", My.Resources.ResourceManager.GetObject("Foldero"))
            ' "Fold1" exists only in the small list, at index 22. A large-icon view given this key
            ' or index has no matching entry in imlLarge.
            .Images.Add("Fold1", My.Resources.ResourceManager.GetObject("Folder1"))
        End With

        ' Holds a nine-image subset with device, download, folder, document, search, photo and
        ' ringtone entries. Its order differs from the other two lists, so only keys, not indexes,
        ' carry over between them.
        With imlDocumentSmall
            .Images.Clear()
            .Images.Add("Device", My.Resources.ResourceManager.GetObject("Device"))
            .Images.Add("Dow", My.Resources.ResourceManager.GetObject("dowsmall"))
            .Images.Add("Fold", My.Resources.ResourceManager.GetObject("Folders"))
            .Images.Add("Docu", My.Resources.ResourceManager.GetObject("doclibr"))
            .Images.Add("Foldo", My.Resources.ResourceManager.GetObject("Foldero"))
            .Images.Add("Fold1", My.Resources.ResourceManager.GetObject("Folder1"))
            .Images.Add("Restore", My.Resources.ResourceManager.GetObject("fileSearch"))
            .Images.Add("Photos", My.Resources.ResourceManager.GetObject("PhotosFolder"))
            .Images.Add("Ringtone", My.Resources.ResourceManager.GetObject("Ringtone"))
        End With

        ' Only Document forms register images on the tree. The nine keys and resources match
        ' imlDocumentSmall, so tree nodes and list items can share key names. The explicit CType
        ' converts each resource object to Drawing.Image for ImageAdd.
        If mFormType = FileFormType.Document Then
            Me.tvwLeft.ImageAdd("Device", CType(My.Resources.ResourceManager.GetObject("Device"), Drawing.Image))
            Me.tvwLeft.ImageAdd("Dow", CType(My.Resources.ResourceManager.GetObject("dowsmall"), Drawing.Image))
            Me.tvwLeft.ImageAdd("Fold", CType(My.Resources.ResourceManager.GetObject("Folders"), Drawing.Image))
            Me.tvwLeft.ImageAdd("Docu", CType(My.Resources.ResourceManager.GetObject("doclibr"), Drawing.Image))
            Me.tvwLeft.ImageAdd("Foldo", CType(My.Resources.ResourceManager.GetObject("Foldero"), Drawing.Image))
            Me.tvwLeft.ImageAdd("Fold1", CType(My.Resources.ResourceManager.GetObject("Folder1"), Drawing.Image))
            Me.tvwLeft.ImageAdd("Restore", CType(My.Resources.ResourceManager.GetObject("fileSearch"), Drawing.Image))
            Me.tvwLeft.ImageAdd("Photos", CType(My.Resources.ResourceManager.GetObject("PhotosFolder"), Drawing.Image))
            Me.tvwLeft.ImageAdd("Ringtone", CType(My.Resources.ResourceManager.GetObject("Ringtone"), Drawing.Image))
        End If

        ' Must stay after all image loading, so every key is already registered when the tree
        ' nodes are built.
        Me.InitTreeNodes()
    End Sub

End Class
End Namespace
