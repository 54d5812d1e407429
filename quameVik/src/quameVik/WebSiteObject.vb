' Holds one web site entry's name, text, URL, icon URL, icon name and a flag for showing a tab.
Namespace quameVik
Public Class WebSiteObject
    Public Property Name As String
    Public Property Text As String
    Public Property Url As String
    Public Property IconUrl As String
    Public Property ShowTab As Boolean
    Public Property IconName As String
End Class
End Namespace
