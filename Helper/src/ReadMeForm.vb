' The dialog that Main shows with no argument: History.rtf, loaded into RichTextBox1.
Public Class ReadMeForm
    Inherits Form

    Friend WithEvents RichTextBox1 As RichTextBox

    Public Sub New()
        Me.RichTextBox1 = New RichTextBox()
        Me.RichTextBox1.Dock = DockStyle.Fill
        Me.RichTextBox1.ReadOnly = True
        Me.Controls.Add(Me.RichTextBox1)
        Me.ClientSize = New Size(560, 420)
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Text = "History"
    End Sub
End Class
