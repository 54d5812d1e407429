Namespace quameVik
    Partial Public Class tbMessageBox

        ''' <summary>Builds the box: its buttons in the given set (relabelled by arrButtonText), the checkbox when a text is given, and its size.</summary>
        Public Sub New(ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon, ByVal defaultButton As MessageBoxDefaultButton, _
                       ByVal strCheckText As String, ByVal blnChecked As Boolean, ByVal arrButtonText As String(), ByVal blnDelFile As Boolean)
            Me.strText = text
            Me.btns = buttons
            Me.icn = icon
            Me.df = defaultButton
            ' The checkbox warns with a tool tip only when it is the one that also deletes the files.
            Me.blnShowToolTips = blnDelFile
            Me.arr = New List(Of Welmero.Components.tbButton)
            Me.nSizeButton = New Size(80, 26)
            Me.FormBorderStyle = FormBorderStyle.None
            Init()
            Me.Text = caption
            Me.imgIcon = GetMessageBoxImage()
            InitButtons(arrButtonText)
            InitCheckBox(strCheckText, blnChecked)
            InitSize()
        End Sub

        ''' <summary>
        ''' Sizes the box to its text (wrapped at 360 pixels), its icon and its row of buttons:
        ''' the icon at the left under the title, the text beside it, the buttons (and the
        ''' checkbox) along the bottom.
        ''' </summary>
        Private Sub InitSize()
            If fntText Is Nothing OrElse arr Is Nothing Then
                Return
            End If
            Const margin As Integer = 20
            Const titleHeight As Integer = 32
            Const iconSize As Integer = 32

            Dim textLeft As Integer = margin
            If imgIcon IsNot Nothing AndAlso icn <> MessageBoxIcon.None Then
                rctIcon = New Rectangle(margin, titleHeight + margin, iconSize, iconSize)
                textLeft = rctIcon.Right + 10
            Else
                rctIcon = Rectangle.Empty
            End If
            nSizeText = TextRenderer.MeasureText(strText & "", fntText, New Size(360, 0), TextFormatFlags.WordBreak)
            rctText = New Rectangle(textLeft, titleHeight + margin, nSizeText.Width, Math.Max(nSizeText.Height, rctIcon.Height))

            Dim buttonsWidth As Integer = 15
            For Each btn As Welmero.Components.tbButton In arr
                buttonsWidth += btn.Width + 5
            Next
            nSizeCheck = Size.Empty
            If cb IsNot Nothing Then
                nSizeCheck = cb.PreferredSize
                buttonsWidth += nSizeCheck.Width + margin
            End If

            Dim width As Integer = Math.Max(260, Math.Max(rctText.Right + margin, buttonsWidth + margin))
            Dim height As Integer = rctText.Bottom + margin + nSizeButton.Height + 10
            Me.ClientSize = New Size(width, height)
            ButtonLocation()
        End Sub

    End Class
End Namespace
