Namespace Welmero.AppUnion
    ''' <summary>
    ''' What the category buttons of the local software page group the packages by.
    ''' </summary>
    Public Enum CategoryType
        Genre
        AppId
        InstallPath
    End Enum

    ''' <summary>
    ''' The names of the columns of the local software grid (LocalSoftForm and the forms built on
    ''' it); ColSoftSource is the install state cell.
    ''' </summary>
    Public NotInheritable Class ColumnName
        Public Const ColSoftIcon As String = "ColIcon"
        Public Const ColSoftName As String = "ColName"
        Public Const ColSoftVersion As String = "ColVersion"
        Public Const ColSoftType As String = "ColType"
        Public Const ColSoftDate As String = "ColModifyDate"
        Public Const ColSoftID As String = "ColID"
        Public Const ColSoftSource As String = "ColProcess"
        Public Const ColFileSize As String = "ColSize"
        Public Const ColSoftPath As String = "ColPath"
        Public Const ColSoftInstallOtpionJson As String = "ColInstallOptionJson"
        Public Const ColSoftCategory As String = "ColCategory"
        Public Const ColFileHash As String = "ColFileHash"
    End Class

    Public NotInheritable Class Consts
        ''' <summary>The key of the left tree's node that holds the local pages.</summary>
        Public Const WELMERO_APP_UNION_KEY As String = "Application"
    End Class

    ''' <summary>
    ''' The store's genre ids of applications (a package's iTunesMetadata genreId).
    ''' </summary>
    Public Enum UnionAppGenreType
        Business = 6000
        Weather = 6001
        Utilities = 6002
        Travel = 6003
        Sports = 6004
        SocialNetworking = 6005
        Reference = 6006
        Productivity = 6007
        PhotoAndVideo = 6008
        News = 6009
        Navigation = 6010
        Music = 6011
        Lifestyle = 6012
        HealthAndFitness = 6013
        Games = 6014
        Finance = 6015
        Entertainment = 6016
        Education = 6017
        Books = 6018
        Medical = 6020
        Newsstand = 6021
        Catalogs = 6022
        FoodAndDrink = 6023
    End Enum

    ''' <summary>
    ''' The guard the local pages ask before a piece of their work: the work may run unless the
    ''' program is shutting down.
    ''' </summary>
    Public Module RuntimeGuard
        Public Function Check(ByVal id As Integer) As Boolean
            Return Not Environment.HasShutdownStarted
        End Function
    End Module
End Namespace
