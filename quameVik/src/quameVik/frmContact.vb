' Declares the private state of a partial form class derived from frmDeviceBase: object
' references, counters, Boolean flags, a timer and a private enum of states, with no methods
' defined here.
Imports Welmero.Device
Imports Welmero.Components
Imports quameVik.Database
Imports quameVik.Database.DBConvertor
Imports System.Data.OleDb
Imports System.Data.SQLite
Imports System.Threading
Imports System.Timers


Namespace quameVik
Partial Public Class frmContact
    Inherits frmDeviceBase

#Region "声名变量"
    Private iPhoneContact As iPhoneContact
    Private cfm As frmContactConfirm
    Private tnUge As tbTreeNode
    Private mSource As String
    Private mTarget As String
    Private mCount As Integer
    Private cmenu As tbContextMenuStrip
    ''' <summary>
    ''' Starts as none, the enum's zero member, until assigned.
    ''' </summary>
    Private mState As iPhoneContactState
    Private mCurrentIndex As Integer
    Private mAddCount As Integer

    Private mBegin As Boolean
    Private blnNeedConfirm As Boolean
    Private bTrue As Boolean
    Private blnSelectAll As Boolean
    Private blnCancelLoad As Boolean
    Private blnLoaded As Boolean
    ''' <summary>
    ''' Fully qualified because System.Threading and System.Timers are both imported and each
    ''' defines a Timer, so a bare Timer would be ambiguous.
    ''' </summary>
    Private tik As System.Timers.Timer
    Private blnPoped As Boolean
    Private Enum iPhoneContactState
        none
        selectGroup
        selectContact
        addGroup
        addContact
        changeGroup
        saveContact
        editContact
    End Enum
#End Region
End Class
End Namespace
