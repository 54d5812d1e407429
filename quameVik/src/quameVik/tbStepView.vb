Imports System.Drawing.Drawing2D

Namespace quameVik

''' <summary>
''' One step of a guide (the iTunes page's download, install and restart steps): a card with its
''' number in a circle at the top; the step being done is outlined in blue, a finished one shows
''' its number in green. The controls of the step are placed on the card.
''' </summary>
Public Class tbStepView
    Inherits Panel

    Private mStepNumber As Integer = 1
    Private mStepSelected As Boolean
    Private mStepCompleted As Boolean

    Private Shared ReadOnly SelectedColor As Color = Color.FromArgb(38, 145, 227)
    Private Shared ReadOnly NormalColor As Color = Color.FromArgb(204, 208, 214)
    Private Shared ReadOnly CompletedColor As Color = Color.FromArgb(82, 176, 73)

    Public Sub New()
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
        Me.BackColor = Color.Transparent
    End Sub

    Public Property StepNumber As Integer
        Get
            Return mStepNumber
        End Get
        Set(ByVal value As Integer)
            mStepNumber = value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>Whether this is the step being done now.</summary>
    Public Property StepSelected As Boolean
        Get
            Return mStepSelected
        End Get
        Set(ByVal value As Boolean)
            mStepSelected = value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>Whether the step is done.</summary>
    Public Property StepCompleted As Boolean
        Get
            Return mStepCompleted
        End Get
        Set(ByVal value As Boolean)
            mStepCompleted = value
            Me.Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim g As Graphics = e.Graphics
        g.SmoothingMode = SmoothingMode.AntiAlias
        Dim border As Color = If(mStepSelected, SelectedColor, NormalColor)
        Dim card As New Rectangle(0, 12, Me.Width - 1, Me.Height - 13)
        Using pen As New Pen(border, If(mStepSelected, 2.0F, 1.0F))
            g.DrawRectangle(pen, card)
        End Using
        Dim circle As New Rectangle((Me.Width - 24) \ 2, 0, 24, 24)
        Using brush As New SolidBrush(If(mStepCompleted, CompletedColor, border))
            g.FillEllipse(brush, circle)
        End Using
        TextRenderer.DrawText(g, mStepNumber.ToString(), Me.Font, circle, Color.White, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
    End Sub

End Class

End Namespace
