Imports System.Runtime.CompilerServices
Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
''' <summary>
''' Stand-in for the store's package decryption: a store package is decrypted only with the
''' store's keys for a paid account, which this program doesn't have; so it refuses: the file
''' stays as it is and the answer is False.
''' </summary>
Public NotInheritable Class AppHelper
    Public Shared Function Decrypt(ByVal packagePath As String) As Boolean
        Return False
    End Function
End Class

''' <summary>What the software page (PageSoftware) asks of the package reader and the web plugin.</summary>
Public Module PageSoftwareExtensions

    ''' <summary>
    ''' Fills the package (found by its Identifier) with what the reader knows of it: name,
    ''' version and file. False when the reader holds no package of that identifier.
    ''' </summary>
    <Extension()>
    Public Function Read(ByVal reader As IApplePackageReader, ByVal package As PackageInfo) As Boolean
        For Each known As PackageInfo In reader.Packages(False)
            If String.Compare(known.Identifier, package.Identifier, True) = 0 Then
                package.Name = known.Name
                package.DisplayName = known.DisplayName
                package.Version = known.Version
                package.PackagePath = known.PackagePath
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>Opens the package's page of the web site in the program's browser.</summary>
    <Extension()>
    Public Sub ShowAppInfo(ByVal web As IPluginWebSite, ByVal package As PackageInfo)
        web.NavigateInTonbutui(String.Format(WebUrl.AppDetailUrl, System.Web.HttpUtility.UrlEncode(package.Identifier), "", LanguageInterface.Instance().CurrentLanguage.LangName))
    End Sub

End Module
End Namespace
