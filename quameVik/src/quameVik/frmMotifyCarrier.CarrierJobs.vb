Imports Welmero.Components
Imports Welmero.Device

Namespace quameVik

Partial Public Class frmMotifyCarrier

    ''' <summary>The carrier screen of a phone; frmMore opens it as (application, device).</summary>
    Public Sub New(ByVal application As IApplication, ByVal device As iPhoneDevice)
        MyBase.New(application, device)
        InitializeComponent()
        ' The workers of the carrier jobs: OK (custom carrier), restore default, and the replace
        ' and download jobs closing the window asks about.
        mReplaceWorker = New System.ComponentModel.BackgroundWorker()
        mRestoreWorker = New System.ComponentModel.BackgroundWorker()
        bgwReplace = New System.ComponentModel.BackgroundWorker()
        bgwDownload = New System.ComponentModel.BackgroundWorker()
    End Sub

    ''' <summary>
    ''' The name of the carrier package being built (its file name without ".tsch", so
    ''' "C:\x\ctc.tsch" is "ctc"); the package's plists take it as their names.
    ''' </summary>
    Private package As String

    ''' <summary>
    ''' The English name of the screen's language ("English", "Chinese", ...): the carrier
    ''' package's two plists are named by it.
    ''' </summary>
    Private ReadOnly Property CarrierLanguage As String
        Get
            Dim lang As Welmero.CoreFoundation.LangInfo = Language.CurrentLanguage
            If lang Is Nothing OrElse String.IsNullOrEmpty(lang.LangName) Then Return String.Empty
            Try
                Return New Globalization.CultureInfo(lang.LangName).EnglishName.Split(" "c)(0)
            Catch ex As ArgumentException
                Return lang.LangName
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Builds a carrier package from its pictures (EditInfoPlist): the package at strTSPath is
    ''' unpacked, takes the carrier icon, the FSO picture and the tutorial picture, gets its name
    ''' in its plists and is packed again. True when built.
    ''' </summary>
    Private Function BuildCarrier(ByVal strTSPath As String, ByVal strTSFolder As String, ByVal strPic As String, ByVal strFSOPicPath As String, ByVal strTutSettingPath As String) As Boolean
        package = IO.Path.GetFileNameWithoutExtension(strTSPath)
        Return EditInfoPlist(strTSPath, strTSFolder, strPic, strFSOPicPath, strTutSettingPath)
    End Function

    ''' <summary>The carrier file sTarget is replaced by a copy of sSource; True when done.</summary>
    Private Function ReplaceCarrierFile(ByVal sSource As String, ByVal sTarget As String) As Boolean
        If Not IO.File.Exists(sSource) Then Return False
        Dim folder As String = IO.Path.GetDirectoryName(sTarget)
        If Not String.IsNullOrEmpty(folder) AndAlso Not IO.Directory.Exists(folder) Then IO.Directory.CreateDirectory(folder)
        IO.File.Copy(sSource, sTarget, True)
        Return True
    End Function

End Class

End Namespace
