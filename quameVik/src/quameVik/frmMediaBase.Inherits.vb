Imports System.Data.SqlClient

Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports System.Threading
Imports SharePodLib.Parsers.Artwork


Imports SharePodLib.Parsers.iTunesDB
Imports SharePodLib
Imports SharePodLib.Functions

Namespace quameVik
Partial Public Class frmMediaBase
    Inherits frmDeviceBase

#Region " 变量定义 "

#End Region

End Class
End Namespace
