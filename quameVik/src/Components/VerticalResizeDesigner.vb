Imports System.Data.SQLite

Imports System.Web
Imports System.Security.Cryptography
Imports System.ComponentModel


Namespace Components
''' <summary>
''' Limits which edges the designer lets the user drag, based on a Boolean property of the
''' component.
''' </summary>
Friend Class VerticalResizeDesigner
    Inherits System.Windows.Forms.Design.ControlDesigner
    ' You can change the ControlDesigner to ParentControlDesigner if you want to allow
    ' additional controls to be placed on your component.  In most cases this should 
    ' not be necessary.

    Public Overrides ReadOnly Property SelectionRules() As Global.System.Windows.Forms.Design.SelectionRules
        Get
            Dim pd As PropertyDescriptor
            ' Starting from the base rules means they are returned unchanged when no property
            ' descriptor is found.
            Dim rules As Global.System.Windows.Forms.Design.SelectionRules = MyBase.SelectionRules
            ' Get the property descriptor for the control's property. Returns Nothing if the property is not found
            pd = TypeDescriptor.GetProperties(Component)("")
            If pd IsNot Nothing Then
                If CType(pd.GetValue(Component), Boolean) Then
                    ' Without the left and right flags the width stays fixed, while moving and
                    ' height changes remain allowed.
                    rules = Global.System.Windows.Forms.Design.SelectionRules.Moveable Or Global.System.Windows.Forms.Design.SelectionRules.Visible Or Global.System.Windows.Forms.Design.SelectionRules.TopSizeable Or Global.System.Windows.Forms.Design.SelectionRules.BottomSizeable
                Else    ' the property is off, so the user can still resize the control in every direction
                    ' This replaces the base rules, so any base flag not listed here is dropped.
                    rules = Global.System.Windows.Forms.Design.SelectionRules.Moveable Or Global.System.Windows.Forms.Design.SelectionRules.Visible Or Global.System.Windows.Forms.Design.SelectionRules.TopSizeable Or Global.System.Windows.Forms.Design.SelectionRules.BottomSizeable Or Global.System.Windows.Forms.Design.SelectionRules.LeftSizeable Or Global.System.Windows.Forms.Design.SelectionRules.RightSizeable
                End If
            End If
            Return rules
        End Get
    End Property
End Class
End Namespace
