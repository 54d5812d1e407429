' Creates styled top-bar radio buttons for the main form and handles their hover tips.
' CreateRadioButton configures each button, records it in mListRadioButton and adds it to the
' form's controls, so that list must be created before the first call. Buttons given a read-only
' icon become read-only, and only those show a tip on mouse enter and hide it on mouse leave.
Imports System.Data.SQLite
Imports quameVik.Android
Imports System.Text
Imports System.Collections.Generic
Imports Welmero.Components
Imports System.Runtime.InteropServices

Namespace quameVik
Partial Public Class MainForm
    Inherits tbBaseGuiForm
    Implements Welmero.Components.IApplication


    Public Shared CONSTAPP As String = "1000iT"

    ''' <summary>
    ''' Holds every button CreateRadioButton makes, in creation order; nothing here creates the
    ''' list.
    ''' </summary>
    Private mListRadioButton As List(Of tbRadioButton)

#Region "窗体最小化/最大化/关闭按钮"

#End Region

    Private Function CreateRadioButton(ByVal strName As String, ByVal strText As String, ByVal imgIcon As Image, ByVal typeForm As Type, ByVal sizeButton As Size, Optional ByVal imgReadOnly As Image = Nothing, Optional ByVal moreClick As EventHandler = Nothing, Optional ByVal objTag As Object = Nothing) As tbRadioButton
        Dim rdo As New tbRadioButton()
        With rdo
            ' The form type's full name is the default Tag, and objTag replaces it when given;
            ' typeForm is still read first, so it cannot be Nothing.
            .Tag = typeForm.FullName
            .Text = strText
            .tbIconImage = imgIcon
            .Size = sizeButton
            .tbIconImageState = ImageState.TwoState
            .tbIconPlaceText = 5
            .tbIconImageAlign = ContentAlignment.MiddleLeft
            .tbImageCheckedMouseLeave = My.Resources.top_bg_select
            .tbImageCheckedMouseHover = My.Resources.top_bg_select
            .tbImageChecked = My.Resources.top_bg_select
            .tbImageUnCheckedMouseHover = My.Resources.top_bg_hover
            .ForeColor = Color.White
            .ForeColor_Checked = Color.White
            .tbIconReadOnly = imgReadOnly
            .BackColor = Color.Transparent
            .Name = strName
            If objTag IsNot Nothing Then
                .Tag = objTag
            End If
            ' Passing a read-only icon is the only way to mark a button read-only, which turns on
            ' the hover tip handlers below.
            If imgReadOnly IsNot Nothing Then
                .tbReadOnly = True
            End If
            ' A more-click handler adds the extra icon and one more pixel of right padding, 6
            ' instead of 5.
            If moreClick IsNot Nothing Then
                AddHandler .tbIconMoreClick, moreClick
                .tbIconMore = True
                .tbAutoSizeEx = True
                .Padding = New Padding(5, 5, 6, 5)
            Else
                .tbIconMore = False
                .tbAutoSizeEx = True
                .Padding = New Padding(5, 5, 5, 5)
            End If
            ' Auto-sizing can grow the button, but this stops it from shrinking below the
            ' requested size.
            .MinimumSize = sizeButton
            .Font = Welmero.CoreFoundation.Common.CreateFont("", 9.0F, FontStyle.Regular)
            .TextAlign = ContentAlignment.MiddleLeft
        End With
        AddHandler rdo.CheckedChanged, AddressOf rdo_CheckedChanged
        AddHandler rdo.MouseEnter, AddressOf rdo_MouseEnter
        AddHandler rdo.MouseLeave, AddressOf rdo_MouseLeave
        mListRadioButton.Add(rdo)
        Me.Controls.Add(rdo)
        Return rdo
    End Function

    Private Sub rdo_MouseEnter(ByVal sender As Object, ByVal e As EventArgs)
        ' The cast holds because this handler is only attached to tbRadioButton instances in
        ' CreateRadioButton.
        If CType(sender, tbRadioButton).tbReadOnly Then
            frmTipInfo.ShowTip(Me.Language.GetString(""), CType(sender, Control), HorizontalAlignment.Center, 5)
        End If
    End Sub

    Private Sub rdo_MouseLeave(ByVal sender As Object, ByVal e As EventArgs)
        ' Uses the same read-only check as MouseEnter, so a tip is only hidden for buttons that
        ' could have shown one.
        If CType(sender, tbRadioButton).tbReadOnly Then
            frmTipInfo.HideTip(CType(sender, Control))
        End If
    End Sub

End Class
End Namespace
