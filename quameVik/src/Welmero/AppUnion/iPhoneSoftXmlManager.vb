' Writes identifier strings to an XML file and reads such a file back as a dictionary keyed by
' identifier. Both methods share one layout: xmlData elements under an allxmlData root.
Imports System.Collections.Generic
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
Public Class iPhoneSoftXmlManager
    Public Shared Sub MakeXmlFromList(ByVal lstIdentifier As List(Of String), ByVal strXmlPath As String)
		If True Then

			Dim document As System.Xml.XmlDocument = New System.Xml.XmlDocument()
			Dim declaration As System.Xml.XmlDeclaration = document.CreateXmlDeclaration("1.0", "UTF-8", Nothing)
			Dim root As System.Xml.XmlElement = document.CreateElement("allxmlData")
			document.AppendChild(root)
			Dim xmlNodeX As System.Xml.XmlElement
			For Each uniStr As String In lstIdentifier
				xmlNodeX = document.CreateElement("xmlData")
				xmlNodeX.InnerText = uniStr
				root.AppendChild(xmlNodeX)
				' Lets Windows Forms process pending messages once per element, keeping the UI
				' responsive on long lists.
				Application.DoEvents()
			Next
			'保存好当前文档  
			document.Save(strXmlPath)
		End If
    End Sub

    Public Shared Function GetSoftDictoryFromXml(ByVal strXmlPath As String) As Dictionary(Of String, PackageInfo)
        Dim lstSoft As New Dictionary(Of String, PackageInfo)
        Dim strid = ""
        Dim doc As New System.Xml.XmlDocument()
        ' With no resolver, Load does not fetch external DTDs or entities that the file
        ' references.
        doc.XmlResolver = Nothing
        doc.Load(strXmlPath)
        If Not (doc Is Nothing) Then
            Dim mXmlNodeRoot As System.Xml.XmlElement = DirectCast(doc.SelectSingleNode("allxmlData"), System.Xml.XmlElement)
            If mXmlNodeRoot IsNot Nothing Then
                For Each MXmlNode As System.Xml.XmlNode In mXmlNodeRoot.ChildNodes
                    ' Trimming and lowercasing make " ABC " and "abc" the same key; the
                    ' ContainsKey check keeps the first and skips later duplicates, because Add
                    ' would throw.
                    strid = MXmlNode.InnerText.Trim().ToLower()
                    If lstSoft.ContainsKey(strid) = False Then
                        ' Only the keys carry data; every PackageInfo value stays Nothing.
                        lstSoft.Add(strid, Nothing)
                    End If
                Next

            End If
        End If
        Return lstSoft
    End Function
End Class
End Namespace
