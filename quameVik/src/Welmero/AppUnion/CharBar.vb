Namespace Welmero.AppUnion

    ''' <summary>
    ''' The letter bar beside the contact list: "#" and A to Z, one cell each, top to bottom.
    ''' Clicking a cell selects its character and raises SelectedCharChanged, by which the list jumps
    ''' to the contacts whose names begin with it.
    ''' </summary>
    Public Class CharBar
        Inherits Control

        Private Const Letters As String = "#ABCDEFGHIJKLMNOPQRSTUVWXYZ"
        Private mSelectedIndex As Integer = -1

        Public Event SelectedCharChanged As EventHandler(Of CharSelectedChangeEventArgs)

        Public Sub New()
            Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
            Me.Width = 20
        End Sub

        Private ReadOnly Property CellHeight() As Single
            Get
                Return CSng(Math.Max(1, Me.ClientSize.Height)) / Letters.Length
            End Get
        End Property

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Using fmt As New StringFormat()
                fmt.Alignment = StringAlignment.Center
                fmt.LineAlignment = StringAlignment.Center
                For i As Integer = 0 To Letters.Length - 1
                    Dim cell As New RectangleF(0, i * Me.CellHeight, Me.ClientSize.Width, Me.CellHeight)
                    If i = mSelectedIndex Then
                        e.Graphics.FillRectangle(Brushes.LightSteelBlue, cell)
                    End If
                    Using brush As New SolidBrush(Me.ForeColor)
                        e.Graphics.DrawString(Letters(i), Me.Font, brush, cell, fmt)
                    End Using
                Next
            End Using
        End Sub

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            If e.Button <> MouseButtons.Left Then Return
            Dim index As Integer = CInt(Math.Floor(e.Y / Me.CellHeight))
            If index < 0 OrElse index >= Letters.Length Then Return
            mSelectedIndex = index
            Me.Invalidate()
            Dim args As New CharSelectedChangeEventArgs()
            args.SelectedChar = Letters(index)
            RaiseEvent SelectedCharChanged(Me, args)
        End Sub
    End Class

    ''' <summary>
    ''' A page that shows one contact and saves it when asked (isManual: the user asked, rather
    ''' than the page on leaving it).
    ''' </summary>
    Public Interface IContactPreview
        Sub DoSaved(ByVal isManual As Boolean)
    End Interface

    ''' <summary>The kinds of record a preview page undoes or prints.</summary>
    Public Class dynamicClass
        Public Enum EnumObjectType
            Contact
            Group
        End Enum
    End Class

End Namespace
