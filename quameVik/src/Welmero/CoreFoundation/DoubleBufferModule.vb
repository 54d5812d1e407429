Imports System.Reflection

Namespace Welmero.CoreFoundation

''' <summary>
''' Welmero.CoreFoundation.SetDoubleBuffered(control, value), as the screens call it: turns a
''' control's (protected) double buffering on or off, which cuts flicker when it repaints.
''' </summary>
Public Module DoubleBufferModule

    Public Sub SetDoubleBuffered(ByVal ctl As System.Windows.Forms.Control, ByVal value As Boolean)
        If ctl Is Nothing Then Return
        Dim prop As PropertyInfo = GetType(System.Windows.Forms.Control).GetProperty("DoubleBuffered", BindingFlags.Instance Or BindingFlags.NonPublic)
        prop.SetValue(ctl, value, Nothing)
    End Sub

End Module

End Namespace
