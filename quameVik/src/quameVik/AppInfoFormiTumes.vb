' Fills an object with one app's metadata from a JSON lookup response that has a "resultCount"
' number and a "results" array. The constructor sets the defaults: empty strings, Nothing lists,
' Succeed False and IsGameCenterEnabled True. Load parses the text and sets Succeed when the count
' is positive. It then copies fields from only the first element of "results", using two helpers
' that write straight into the auto-property backing fields by reference. Keys that are missing or
' cannot be read leave the defaults in place.
Option Strict Off
Option Explicit On

Imports Welmero.CoreFoundation
Imports System.Collections.Generic
Namespace quameVik
Public Class AppInfoFormiTumes

#Region "Attributes, Get & Set Function"

    Public Property Succeed() As Boolean

    Public Property Kind() As String

    Public Property Features() As List(Of String)

    Public Property SupportedDevices() As List(Of String)

    Public Property IsGameCenterEnabled() As Boolean

    Public Property ArtistViewUrl() As String

    Public Property ArtworkUrl60() As String

    Public Property ScreenshotUrls() As List(Of String)

    Public Property iPadScreenshotUrls() As List(Of String)

    Public Property ArtworkUrl512() As String

    Public Property ArtistId() As String

    Public Property ArtistName() As String

    Public Property Price() As String

    Public Property Version() As String

    Public Property Description() As String

    Public Property GenreIds() As List(Of String)

    Public Property ReleaseDate() As String

    Public Property SellerName() As String

    Public Property Currency() As String

    Public Property Genres() As List(Of String)

    Public Property BundleId() As String

    Public Property TrackId() As String

    Public Property TrackName() As String

    Public Property PrimaryGenreName() As String

    Public Property PrimaryGenreId() As String

    Public Property ReleaseNotes() As String

    Public Property WrapperType() As String

    Public Property TrackCensoredName() As String

    Public Property TrackViewUrl() As String

    Public Property ContentAdvisoryRating() As String

    Public Property ArtworkUrl100() As String

    Public Property LanguageCodesISO2A() As List(Of String)

    Public Property FileSizeBytes() As String

    Public Property FormattedPrice() As String

    Public Property AverageUserRatingForCurrentVersion() As String

    Public Property UserRatingCountForCurrentVersion() As String

    Public Property TrackContentRating() As String

    Public Property AverageUserRating() As String

    Public Property UserRatingCount() As String

#End Region

    ''' <summary>
    ''' List properties stay Nothing until Load finds their key, so callers must check for Nothing
    ''' before iterating.
    ''' </summary>
    Public Sub New()
        Me.Succeed = False
        Me.Kind = ""
        Me.Features = Nothing
        Me.SupportedDevices = Nothing
        Me.IsGameCenterEnabled = True
        Me.ArtistViewUrl = ""
        Me.ArtworkUrl60 = ""
        Me.ScreenshotUrls = Nothing
        Me.iPadScreenshotUrls = Nothing
        Me.ArtworkUrl512 = ""
        Me.ArtistId = ""
        Me.ArtistName = ""
        Me.Price = ""
        Me.Version = ""
        Me.Description = ""
        Me.GenreIds = Nothing
        Me.ReleaseDate = ""
        Me.SellerName = ""
        Me.Currency = ""
        Me.Genres = Nothing
        Me.BundleId = ""
        Me.TrackId = ""
        Me.TrackName = ""
        Me.PrimaryGenreName = ""
        Me.PrimaryGenreId = ""
        Me.ReleaseNotes = ""
        Me.WrapperType = ""
        Me.TrackCensoredName = ""
        Me.TrackViewUrl = ""
        Me.ContentAdvisoryRating = ""
        Me.ArtworkUrl100 = ""
        Me.LanguageCodesISO2A = Nothing
        Me.FileSizeBytes = ""
        Me.FormattedPrice = ""
        Me.AverageUserRatingForCurrentVersion = ""
        Me.UserRatingCountForCurrentVersion = ""
        Me.TrackContentRating = ""
        Me.AverageUserRating = ""
        Me.UserRatingCount = ""
    End Sub

#Region "Json Load Function"

    ''' <summary>
    ''' If parsing gives Nothing, or either top-level key is missing, nothing changes and Succeed
    ''' stays False.
    ''' </summary>
    Public Sub Load(ByVal strContect As String)
        Dim value As JsonObject = JsonParser.ParseString(strContect)

        Dim resultCount As JsonNumber = Nothing

        If value IsNot Nothing AndAlso value.ContainsKey("resultCount") AndAlso value.ContainsKey("results") Then

            ' This cast is outside any Try, so a "resultCount" that is not a JsonNumber throws an
            ' InvalidCastException out of Load.
            resultCount = DirectCast(value("resultCount"), JsonNumber)

            ' A count of zero or less leaves Succeed False, and the "results" array is then never
            ' read.
            If resultCount.Value > 0 Then
                Me.Succeed = True
            End If

            If Me.Succeed Then

                ' If "results" is not a JsonArray, or its first element is not a JsonObject, the
                ' cast throws to the caller just like the count check.
                Dim results As JsonArray = DirectCast(value("results"), JsonArray)

                If results.Count > 0 Then

                    Dim itemValue As JsonObject = DirectCast(CType(results(0), JsonObject), JsonObject)

                    ' Each call passes a compiler-generated backing field ByRef, so the helper
                    ' assigns the property's storage directly. A key that fails to load keeps the
                    ' constructor default.
                    Me.LoadString(itemValue, _Kind, "kind")
                    Me.LoadStringList(itemValue, _Features, "features")
                    Me.LoadStringList(itemValue, _SupportedDevices, "supportedDevices")
                    ' Because Option Strict Off allows the type mismatch, VB copies the Boolean
                    ' field into a temporary String, passes that in, and converts the result back
                    ' to Boolean on return. A JSON true therefore round-trips as "True" and then
                    ' True.
                    Me.LoadString(itemValue, _IsGameCenterEnabled, "isGameCenterEnabled")
                    Me.LoadString(itemValue, _ArtistViewUrl, "artistViewUrl")
                    Me.LoadString(itemValue, _ArtworkUrl60, "artworkUrl60")
                    Me.LoadStringList(itemValue, _ScreenshotUrls, "screenshotUrls")
                    Me.LoadStringList(itemValue, _iPadScreenshotUrls, "ipadScreenshotUrls")
                    Me.LoadString(itemValue, _ArtworkUrl512, "artworkUrl512")
                    Me.LoadString(itemValue, _ArtistId, "artistId")
                    Me.LoadString(itemValue, _ArtistName, "artistName")
                    Me.LoadString(itemValue, _Price, "price")
                    Me.LoadString(itemValue, _Version, "version")
                    Me.LoadString(itemValue, _Description, "description")
                    Me.LoadStringList(itemValue, _GenreIds, "genreIds")
                    Me.LoadString(itemValue, _ReleaseDate, "releaseDate")
                    Me.LoadString(itemValue, _SellerName, "sellerName")
                    Me.LoadString(itemValue, _Currency, "currency")
                    Me.LoadStringList(itemValue, _Genres, "genres")
                    Me.LoadString(itemValue, _BundleId, "bundleId")
                    Me.LoadString(itemValue, _TrackId, "trackId")

                    Me.LoadString(itemValue, _TrackName, "trackName")
                    Me.LoadString(itemValue, _PrimaryGenreName, "primaryGenreName")
                    Me.LoadString(itemValue, _PrimaryGenreId, "primaryGenreId")
                    Me.LoadString(itemValue, _ReleaseNotes, "releaseNotes")
                    Me.LoadString(itemValue, _WrapperType, "wrapperType")
                    Me.LoadString(itemValue, _TrackCensoredName, "trackCensoredName")
                    Me.LoadString(itemValue, _TrackViewUrl, "trackViewUrl")
                    Me.LoadString(itemValue, _ContentAdvisoryRating, "contentAdvisoryRating")
                    Me.LoadString(itemValue, _ArtworkUrl100, "artworkUrl100")
                    Me.LoadStringList(itemValue, _LanguageCodesISO2A, "languageCodesISO2A")
                    Me.LoadString(itemValue, _FileSizeBytes, "fileSizeBytes")
                    Me.LoadString(itemValue, _FormattedPrice, "formattedPrice")
                    Me.LoadString(itemValue, _AverageUserRatingForCurrentVersion, "averageUserRatingForCurrentVersion")
                    Me.LoadString(itemValue, _UserRatingCountForCurrentVersion, "userRatingCountForCurrentVersion")
                    Me.LoadString(itemValue, _TrackContentRating, "trackContentRating")
                    Me.LoadString(itemValue, _AverageUserRating, "averageUserRating")
                    Me.LoadString(itemValue, _UserRatingCount, "userRatingCount")

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only boolean, number and string JSON values are taken, each converted implicitly into the
    ''' String. A null, array or object value, or a missing key, leaves data unchanged. Any
    ''' exception inside is swallowed, so this helper never throws.
    ''' </summary>
    Private Sub LoadString(ByVal value As JsonObject, ByRef data As String, ByVal key As String)
        Try
            If value.ContainsKey(key) Then

                If TypeOf value(key) Is JsonBoolean Then

                    Dim typeValue As JsonBoolean = DirectCast(value(key), JsonBoolean)
                    data = typeValue.Value

                ElseIf TypeOf value(key) Is JsonNumber Then

                    Dim typeValue As JsonNumber = DirectCast(value(key), JsonNumber)
                    data = typeValue.Value

                ElseIf TypeOf value(key) Is JsonString Then

                    Dim typeValue As JsonString = DirectCast(value(key), JsonString)
                    data = typeValue.Value
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Reads a JSON array of strings into data. The list is created only when data is Nothing, so
    ''' an existing list gets the new items appended rather than replaced.
    ''' </summary>
    Private Sub LoadStringList(ByVal value As JsonObject, ByRef data As List(Of String), ByVal key As String)
        Try
            If value.ContainsKey(key) Then

                ' A value that is not an array throws here, before the list is created, so data
                ' stays Nothing after the exception is swallowed.
                Dim arrayValue As JsonArray = DirectCast(value(key), JsonArray)

                If data Is Nothing Then
                    data = New List(Of String)()
                End If

                ' The loop variable's type is checked on each element. For ["a", 1, "b"], "a" is
                ' added, then the number throws and the catch ends the loop, so data holds only
                ' "a".
                For Each itemValue As JsonString In arrayValue
                    data.Add(itemValue.Value)
                Next

            End If
        Catch ex As Exception

        End Try
    End Sub

#End Region

End Class
End Namespace
