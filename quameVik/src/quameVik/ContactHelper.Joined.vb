Imports System.IO
Imports System.Runtime.InteropServices
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace quameVik
''' <summary>
''' What the pieces of ContactHelper call and none of them holds: the mail program's contact folders
''' (reached late bound through CreateObject), the helpers its import and export share, and the
''' label helpers of the card reader.
''' </summary>
Partial Public Class ContactHelper

#Region "The mail program"
    ''' <summary>The constants of the mail program's object model that the pieces name.</summary>
    Private NotInheritable Class Outlook
        Public Enum OlDefaultFolders
            olFolderContacts = 10
        End Enum
        Public Enum OlItemType
            olContactItem = 2
        End Enum
    End Class

    ''' <summary>
    ''' The default contacts folder as the pieces use it: its items (OutlookContacts, Items) and its
    ''' subfolders (OutlookContactFolders), one folder per group.
    ''' </summary>
    Private NotInheritable Class OutlookContacts
        Private ReadOnly mFolder As Object
        Public Sub New(ByVal folder As Object)
            mFolder = folder
        End Sub
        Public ReadOnly Property Items() As Object
            Get
                Return mFolder.Items
            End Get
        End Property
        Public ReadOnly Property OutlookContacts() As Object
            Get
                Return mFolder.Items
            End Get
        End Property
        Public ReadOnly Property OutlookContactFolders() As Object
            Get
                Return mFolder.Folders
            End Get
        End Property
    End Class

    ''' <summary>Reaches the mail program and its default contacts folder; False when there is none.</summary>
    Private Shared Function StartUp() As Boolean
        If Not LoadOutlook() Then Return False
        Try
            mContactFolder = _session.GetDefaultFolder(Outlook.OlDefaultFolders.olFolderContacts)
            If mContactFolder Is Nothing Then Return False
            mOutlook = New OutlookContacts(mContactFolder)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>Starts the progress over for total contacts.</summary>
    Private Shared Sub ShootProgress(ByVal e As SyncEventArgs, ByVal total As Integer)
        e.Current = 0
        e.Total = total
    End Sub

    ''' <summary>Keeps a copy of the phone's contacts in the backup folder before they are changed.</summary>
    Private Shared Sub DoBackup(ByVal contactDB As iPhoneContact)
        Try
            Dim strFile As String = Path.Combine(Folder.BackupFolder, String.Format("Contact_Backup_{0}.db", DateTime.Now.ToString("yyyyMMddHHmmss")))
            contactDB.SaveToDB(strFile)
        Catch ex As Exception
            Common.Log(ex.ToString())
        End Try
    End Sub

    ''' <summary>A contact of the mail program made into a phone contact (ParseVCard reads its fields).</summary>
    Private Shared Function CreateContact(ByVal item As Object) As Contact
        Return ParseVCard(item)
    End Function

    ''' <summary>The mail program's contact of the same name as c, in folder (or anywhere); Nothing when there is none.</summary>
    Private Shared Function CreateContact(ByVal c As Contact, ByVal folder As Object) As Object
        Return FindContactItem(c, folder)
    End Function

    ''' <summary>Writes a phone contact into the mail program's contact outlookContact.</summary>
    Private Shared Sub SetValue(ByVal outlookContact As Object, ByVal phoneContact As Contact)
        AddContactToComObject(outlookContact, phoneContact)
    End Sub

    Private Shared Sub DoEvents()
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>Shows the mail program's contacts in front.</summary>
    Private Shared Sub ShowOutlookOnTop()
        Try
            mContactFolder.Display()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>Lets go of the mail program's objects; the next call reaches it anew.</summary>
    Private Shared Sub ReleaseComObject()
        For Each obj As Object In New Object() {mContactFolder, _session, _application, _outlookMeta}
            Try
                If obj IsNot Nothing AndAlso Marshal.IsComObject(obj) Then Marshal.ReleaseComObject(obj)
            Catch ex As Exception
            End Try
        Next
        mContactFolder = Nothing
        mOutlook = Nothing
        _session = Nothing
        _application = Nothing
        _outlookMeta = Nothing
    End Sub
#End Region

#Region "Labels"
    ''' <summary>The label of a field as text: its own text for a label of the user's, else the label's name.</summary>
    Private Shared Function GetLabelItemText(ByVal item As Object) As String
        Dim type As LabelType = CType(item.LabelType, LabelType)
        Dim label As String = CStr(item.Label)
        If (type = LabelType.Custom OrElse type = LabelType.Other) AndAlso Not String.IsNullOrEmpty(label) Then Return label
        Return type.ToString()
    End Function

    ''' <summary>The street of an address as it reads.</summary>
    Private Shared Function GetReadString(ByVal address As AddressItem) As String
        Return If(address.Street, String.Empty)
    End Function

    Private Shared Function GetFilenameWithoutExtension(ByVal strFilename As String) As String
        Return Path.GetFileNameWithoutExtension(strFilename)
    End Function

    ''' <summary>
    ''' How many of the phone's label keys ("_$!&lt;Name&gt;!$_") a card's label text holds; such
    ''' a label names no type of its own.
    ''' </summary>
    Private Shared Function DetectTextContainsKey(ByVal strLabel As String) As Integer
        If String.IsNullOrEmpty(strLabel) Then Return 0
        Dim count As Integer = 0
        Dim index As Integer = strLabel.IndexOf("_$!<", StringComparison.Ordinal)
        While index >= 0
            Dim last As Integer = strLabel.IndexOf(">!$_", index, StringComparison.Ordinal)
            If last < 0 Then Exit While
            count += 1
            index = strLabel.IndexOf("_$!<", last, StringComparison.Ordinal)
        End While
        Return count
    End Function

    ''' <summary>A card's TYPE parameter ("CELL", "HOME,FAX" ...) as a label.</summary>
    Private Shared Function ParseLabelType(ByVal strType As String) As LabelType
        Dim parts As New List(Of String)(strType.ToUpper().Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries))
        If parts.Contains("IPHONE") Then Return LabelType.iPhone
        If parts.Contains("FAX") Then Return If(parts.Contains("WORK"), LabelType.WorkFax, LabelType.HomeFax)
        If parts.Contains("CELL") Then Return LabelType.Mobile
        If parts.Contains("PAGER") Then Return LabelType.Pager
        If parts.Contains("MAIN") Then Return LabelType.Main
        If parts.Contains("HOME") Then Return LabelType.Home
        If parts.Contains("WORK") Then Return LabelType.Work
        Return LabelType.Other
    End Function

    ''' <summary>A card's LABEL parameter as text: the phone's key "_$!&lt;Name&gt;!$_" gives Name.</summary>
    Private Shared Function ParseLabel(ByVal strLabel As String) As String
        If strLabel.StartsWith("_$!<", StringComparison.Ordinal) AndAlso strLabel.EndsWith(">!$_", StringComparison.Ordinal) Then
            Return strLabel.Substring(4, strLabel.Length - 8)
        End If
        Return strLabel
    End Function

    ''' <summary>A card's SERVICE-TYPE parameter as a messenger service.</summary>
    Private Shared Function ParseIMType(ByVal strType As String) As IMType
        Dim item As New IMItem()
        item.Service = strType
        Return item.IMType
    End Function
#End Region

End Class

''' <summary>Writes what went wrong to the program's log.</summary>
Friend NotInheritable Class LogManager
    Public Shared Sub LogError(ByVal ex As Exception)
        Common.Log(ex.ToString())
    End Sub
End Class

''' <summary>Where the contact helpers put a photo for a moment, and in which format.</summary>
Friend NotInheritable Class HelperUII
    Public Shared ReadOnly Property GetTempPath() As String
        Get
            Return Path.GetTempPath()
        End Get
    End Property
    Public Shared ReadOnly IMG_FORMAT As Drawing.Imaging.ImageFormat = Drawing.Imaging.ImageFormat.Jpeg
End Class
End Namespace
