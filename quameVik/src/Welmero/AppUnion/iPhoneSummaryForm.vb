' Declares the state of a designer-generated partial form class that derives from tbBaseGuiForm:
' device objects, thread references, device description strings, helper objects and two WithEvents
' controls. Its Dispose override releases the designer's component container before handing off to
' the base form.
Imports System.Threading
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports System
Imports System.Text


Imports Welmero.Device
Imports Welmero.Device.tbDeviceSummaryItem

Imports Welmero.Security

Imports System.Windows.Forms

Namespace Welmero.AppUnion
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class iPhoneSummaryForm
    Inherits Welmero.Components.tbBaseGuiForm

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is disposed only on an explicit Dispose call (disposing True) and only
        ' when it exists; during finalization the managed components are left alone.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base form's Dispose runs in every case, after the components, so its cleanup is
        ' never skipped.
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods of this class handle these controls' events through Handles clauses.
    ''' </summary>
    Friend WithEvents lblDownloadProgress As Welmero.Components.tbLabel
    Friend WithEvents btnJailbreak As Welmero.Components.tbButton

    '声明
    Dim mi_iPhoneDevice As iPhoneDevice
    ''' <summary>
    ''' Fields declared with Dim are private to the class and hold Nothing until assigned.
    ''' </summary>
    Dim mi_iPhoneDeviceRecovery As iPhoneRecoveryDevice
    Dim mt_connect As Thread
    Dim mi_App As Components.IApplication

    Dim mby_Icon As Byte()


    Dim msb As StringBuilder

    Dim mtt As ToolTip

    Dim iphone_Node As tbTreeNode

    Dim m_nIOSVersion As Integer
    Dim m_strDevicePersistentIDNumber As String

    Dim m_CurrentDeviceColorVariation As PHBDeviceColorVariation

    Dim m_pstrDeviceInfo As tbDeviceInfo
    ''' <summary>
    ''' Boolean flags start False and Integer fields start at 0 until set.
    ''' </summary>
    Dim m_bIPhoneInit As Boolean
    Dim m_ProductType As String
    Dim m_Serial As String
    Dim m_Jailbreak As String
    Dim m_Jailbreak1 As String
    Dim m_MacAddress As String
    Dim m_BarcodeNumber As String
    Dim m_MailAccount As String

    Dim m_ProductVersion As String
    Dim m_ModelName As String
    Dim m_ActivationDate As String
    Dim m_ProductionDate As String
    Dim m_OverProtectionDate As String
    Dim m_ProductColor As String

    Dim m_deviceCapacity As quameVik.DeviceCapacityShow

    Dim str_CurrentName As String
    Dim str_NewName As String

    Dim mi_PluginDownloadManager As PluginDownloadManager

    Dim mt_PluginDownload As Thread

    Dim m_bIsDownloading As Boolean

    Dim btnVerifySystem As Components.tbButton

    ''' <summary>
    ''' DeviceForm is the only Public field, so code outside the class can read or replace it.
    ''' </summary>
    Public DeviceForm As iPhoneDeviceForm

    Dim m_bLoaded As Boolean

    Dim m_ViewImageForm As tbImageViewForm


    Dim mt_Screenshot As Thread

    Dim m_ScreenshotPreviewForm As ScreenshotPreviewForm

    Dim mt_ShareWeibo As Thread

    '新浪微博插件
    Dim mi_PluginSinaWeibo As PluginSinaWeiBo

    Dim mi_ScreenshotImage As Image

    Dim mi_iPhoneAuth As AuthorizeHelper

End Class
End Namespace
