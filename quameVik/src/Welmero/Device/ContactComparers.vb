Namespace Welmero.Device
    ''' <summary>Orders a contact's fields as ContactItem.Compare does: by label, then by value.</summary>
    Public Class ContactItemComparer
        Implements IComparer(Of ContactItem)

        Public Function Compare(ByVal x As ContactItem, ByVal y As ContactItem) As Integer Implements IComparer(Of ContactItem).Compare
            Return x.Compare(x, y)
        End Function
    End Class

    ''' <summary>Orders messenger ids as IMItem.Compare does: by label, service, then value.</summary>
    Public Class IMItemComparer
        Implements IComparer(Of IMItem)

        Public Function Compare(ByVal x As IMItem, ByVal y As IMItem) As Integer Implements IComparer(Of IMItem).Compare
            Return x.Compare(x, y)
        End Function
    End Class

    ''' <summary>Orders addresses by label, then by street.</summary>
    Public Class AddressItemComparer
        Implements IComparer(Of AddressItem)

        Public Function Compare(ByVal x As AddressItem, ByVal y As AddressItem) As Integer Implements IComparer(Of AddressItem).Compare
            Dim result As Integer = CInt(x.LabelType) - CInt(y.LabelType)
            If result = 0 Then result = String.Compare(x.Street, y.Street)
            Return result
        End Function
    End Class

    ''' <summary>How ContactComparer orders contacts.</summary>
    Public Enum SortMode
        ''' <summary>By the phone's numbering (Contact.Compare).</summary>
        ById
        ''' <summary>By last name and first name, as their letters read.</summary>
        ByName
        Ascending = ByName
    End Enum

    Public Class ContactComparer
        Implements IComparer(Of Contact)

        Private ReadOnly mMode As SortMode

        Public Sub New(ByVal mode As SortMode)
            mMode = mode
        End Sub

        Public Function Compare(ByVal x As Contact, ByVal y As Contact) As Integer Implements IComparer(Of Contact).Compare
            If mMode = SortMode.ById Then Return x.Compare(x, y)
            Return String.Compare(Welmero.CoreFoundation.PinYinClass.MakePinYin(x.LastName & x.FirstName, Welmero.CoreFoundation.PinYinOptions.Default), _
                                  Welmero.CoreFoundation.PinYinClass.MakePinYin(y.LastName & y.FirstName, Welmero.CoreFoundation.PinYinOptions.Default), StringComparison.OrdinalIgnoreCase)
        End Function
    End Class
End Namespace
