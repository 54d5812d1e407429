Namespace Welmero.AppUnion.ImageSearch

    ''' <summary>A picture that can be marked as chosen: a checked one is framed.</summary>
    Public Class tbPicBox
        Inherits System.Windows.Forms.PictureBox

        Private mIsChecked As Boolean

        Public Sub New()
            Me.BackgroundImageLayout = ImageLayout.Stretch
        End Sub

        Public Property IsChecked() As Boolean
            Get
                Return mIsChecked
            End Get
            Set(ByVal value As Boolean)
                mIsChecked = value
                Me.Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnPaint(ByVal pe As PaintEventArgs)
            MyBase.OnPaint(pe)
            If mIsChecked Then
                Using pen As New Pen(Color.FromArgb(0, 120, 215), 2)
                    pe.Graphics.DrawRectangle(pen, 1, 1, Me.Width - 2, Me.Height - 2)
                End Using
            End If
        End Sub
    End Class

End Namespace
