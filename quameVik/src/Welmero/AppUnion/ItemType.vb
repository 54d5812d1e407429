Namespace Welmero.Device
''' <summary>
''' None is 7, not 0, so an unassigned ItemType reads as Address. The kinds of a contact's fields,
''' each also under the other names the screens give it, and after them the kinds of field box.
''' </summary>
Public Enum ItemType
    Address = 0
    IM = 1
    Email = 2
    PhoneNumber = 3
    URL = 4
    Birthday = 5
    [Date] = 6
    None = 7
    ContactAddress = Address
    ''' <summary>The postal code is a line of the address box.</summary>
    Postalcode = Address
    即时通讯 = IM
    MSN = IM
    Phone = PhoneNumber
    网址 = URL
    HomePage = URL
    生日 = Birthday
    日期 = [Date]
    DateTime = [Date]
    Anniversary = [Date]
    Dates = [Date]
    [Event] = [Date]
    ''' <summary>Related people (father, friend ...).</summary>
    Related = 8
    关联人 = Related
    RelatedName = Related
    ''' <summary>The notes about a contact.</summary>
    Note = 9
    Notes = Note
    Message = Note
    ''' <summary>The whole contact; its name; its company and department.</summary>
    Contact = 10
    Name = 11
    ''' <summary>The salutation (name prefix) is edited with the name.</summary>
    Solution1 = Name
    Organization = 12
    Org = Organization
    ''' <summary>The groups a contact is in.</summary>
    Group = 13
    ''' <summary>Kinds of field box: a date box, a list without titles, without add and remove buttons, read only.</summary>
    DateTimePicker = 14
    YouSubScribe = 15
    NoTitleList = 16
    NoAddRemoveList = 17
    ReadonlyList = 18
End Enum
End Namespace
