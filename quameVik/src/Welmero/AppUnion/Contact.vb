' Holds one contact's names, company, picture and lists of labelled items such as phone numbers,
' e-mails and addresses, and orders contacts by their Identifier. The constructor fills every
' string field with an empty string and every list with a new empty list, so callers can add items
' without first checking for null. It also gives each new contact a fresh identifier below 0 from
' a counter shared by all contacts. A second set of properties reads and writes the same fields
' under other names, so a field and its alias never disagree.
Imports System.Collections.Generic

Namespace Welmero.Device

Partial Public Class Contact
    Implements IComparer(Of Contact)

#Region "CPFC0"


    ''' <summary>
    ''' Brithday and Picture stay at their defaults, and ChangeType is not set here, so it keeps its
    ''' enum's default value.
    ''' </summary>
    Public Sub New()
        Me.Identifier = NewIdentifier()
        Me.Brithday = Nothing
        Me.CompanyName = String.Empty
        Me.Department = String.Empty
        Me.FirstName = String.Empty
        Me.FirstNamePinyin = String.Empty
        Me.Picture = Nothing
        Me.JobTitle = String.Empty
        Me.LastName = String.Empty
        Me.LastNamePinyin = String.Empty
        Me.MiddleName = String.Empty
        Me.NickName = String.Empty
        Me.Notes = String.Empty
        Me.Suffix = String.Empty
        Me.Prefix = String.Empty
        Me.PhoneNumbers = New List(Of ContactItem)
        Me.Emails = New List(Of ContactItem)
        Me.URLs = New List(Of ContactItem)
        Me.Dates = New List(Of ContactItem)
        Me.Addresses = New List(Of AddressItem)
        Me.IMs = New List(Of IMItem)
        Me.Relateds = New List(Of ContactItem)
        Me.CompanyNamePinyin = String.Empty
        Me.NamePinyin = String.Empty
        Me.CustomName = String.Empty
    End Sub
#End Region

    Public Property Identifier As String
    Public Property Brithday As Date
    Public Property CompanyName As String
    Public Property Department As String
    Public Property FirstName As String
    Public Property FirstNamePinyin As String
    Public Property Picture As Image
    Public Property JobTitle As String
    Public Property LastName As String
    Public Property LastNamePinyin As String
    Public Property MiddleName As String
    Public Property NickName As String
    Public Property Notes As String
    Public Property Suffix As String
    Public Property Prefix As String
    Public Property PhoneNumbers As List(Of ContactItem)
    Public Property Emails As List(Of ContactItem)
    Public Property URLs As List(Of ContactItem)
    Public Property Dates As List(Of ContactItem)
    Public Property Addresses As List(Of AddressItem)
    Public Property IMs As List(Of IMItem)
    Public Property Relateds As List(Of ContactItem)
    Public Property ChangeType As ChangeType
    Public Property CompanyNamePinyin As String
    ''' <summary>The letters of the whole name, as a card gives them.</summary>
    Public Property NamePinyin As String
    ''' <summary>A name of its own for a contact that has no first or last name.</summary>
    Public Property CustomName As String

#Region "The same fields under the names other screens use"
    ''' <summary>
    ''' These properties hold nothing of their own: each one passes straight through to Brithday,
    ''' Picture, FirstName, FirstNamePinyin or CompanyName.
    ''' </summary>
    Public Property Birthday As Date
        Get
            Return Me.Brithday
        End Get
        Set(ByVal value As Date)
            Me.Brithday = value
        End Set
    End Property
    Public Property Photo As Image
        Get
            Return Me.Picture
        End Get
        Set(ByVal value As Image)
            Me.Picture = value
        End Set
    End Property
    Public Property Name As String
        Get
            Return Me.FirstName
        End Get
        Set(ByVal value As String)
            Me.FirstName = value
        End Set
    End Property
    ''' <summary>
    ''' This maps to FirstNamePinyin, not to a nick-name field, so writing it also changes
    ''' FirstNamePinyin.
    ''' </summary>
    Public Property NickNamePinyin As String
        Get
            Return Me.FirstNamePinyin
        End Get
        Set(ByVal value As String)
            Me.FirstNamePinyin = value
        End Set
    End Property
    Public Property Company As String
        Get
            Return Me.CompanyName
        End Get
        Set(ByVal value As String)
            Me.CompanyName = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' A contact made here is numbered below 0 until it is written to the phone, which numbers its
    ''' people from 1 up: the number tells it apart and still reads as an Integer.
    ''' </summary>
    Private Shared mLastNewIdentifier As Integer
    ''' <summary>
    ''' Interlocked.Decrement changes the shared counter atomically, so contacts built on different
    ''' threads never get the same number. The counter starts at 0, so the first contact gets "-1"
    ''' and the next "-2".
    ''' </summary>
    Private Shared Function NewIdentifier() As String
        Return CStr(System.Threading.Interlocked.Decrement(mLastNewIdentifier))
    End Function


    ''' <summary>
    ''' Identifiers are converted from text to Integer implicitly, so one that is not a whole number
    ''' throws. For "-3" and "5" the result is -8, which puts the unsaved contact first.
    ''' </summary>
    Public Overridable Function Compare(ByVal objX As Contact, ByVal objY As Contact) As Integer Implements System.Collections.Generic.IComparer(Of Contact).Compare
        Dim xNumber As Integer = objX.Identifier
        Dim yNumber As Integer = objY.Identifier
        Return xNumber - yNumber
    End Function


End Class

End Namespace
