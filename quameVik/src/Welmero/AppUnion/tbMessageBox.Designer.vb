Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
Partial Public Class tbMessageBox : Inherits tbBaseGuiForm

    Private Sub InitializeComponent()
        Me.TopMost = True
        Me.ShowInTaskbar = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = Windows.Forms.FormStartPosition.CenterScreen
        Me.Icon = My.Resources.welmero

        Me.BackColor = Color.FromArgb(156, 156, 156)
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None

        Me.tbTitleBackColor = Color.Transparent
        Me.tbShowWatermark = False
        Me.tbShowTitleOnForm = True

        Me.tbSplit = "888777666111"
        Me.tbGuiBackground = My.Resources.subForm_bg
        Me.tbTitleFont = Common.CreateFont("宋体", 9.0!, System.Drawing.FontStyle.Bold)
        Me.tbTitleForeColor = Color.White
        Me.FormRoundValue = 3

        Dim wnd As New tbButton
        With wnd
            .Name = "closeBtn"
            .tbBackgroundImage = My.Resources.btn_close
            .tbBackgroundImageState = ImageState.Three
            .tbAutoSize = True
            .tbSplit = "888777666115"
        End With
        Me.Controls.Add(wnd)

    End Sub

End Class
End Namespace
