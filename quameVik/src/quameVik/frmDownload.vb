' Declares the designer-side part of a download form built on a base GUI form, holding its state
' fields and releasing designer components on disposal.
Namespace quameVik
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmDownload
    Inherits Welmero.Components.tbBaseGuiForm

#Region "fields&properties"
    ' Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Private _task As CoreUpdateHelper
    Private _download As Welmero.CoreFoundation.MultiThreadDownload
    Private _canDrag As Boolean
    Private _selectAll As Boolean
    Private _deviceIds As List(Of Long)
    Private _ignoreTaskIds As List(Of Long)
    Private _desiredSizeLayout As Size
    Private _mainApp As Welmero.Components.IApplication
    ''' <summary>
    ''' Shared, so this one reference belongs to the class rather than to each form.
    ''' </summary>
    Private Shared _instance As frmDownload
#End Region

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only when disposing is true; either way the base dispose still
        ' runs afterwards.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
End Namespace
