' Shows a dialog where the user picks options for automatic icon sorting, with captions filled
' from Language lookup keys. Pressing the sort button copies each checkbox into the
' IntelligentPara settings object and closes the dialog with OK. The caller then reads that object
' through the read-only property.
Imports Welmero.Device


Namespace quameVik
Public Class frmIconSort
    Private mApplication As Welmero.Components.IApplication
    Private intellgentPara As Welmero.Device.IntelligentPara

    ''' <summary>
    ''' Calls the base first, then overrides captions with localized strings.
    ''' </summary>
    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()

        Me.Text = Language.GetString("TEXT_SORT_ICON_WINDOW")
        Me.btnOK.Text = Language.GetString("TEXT_SORT_ICON_AUTO_SORT_BTN")
        Me.btnCancel.text = Language.GetString("TEXT_SORT_ICON_OK_BTN")
        Me.gpbExist.Text = Language.GetString("TEXT_SORT_ICON_SORT_GROUP")

        Me.chkIgnoreFirstPage.Text = Language.GetString("SEL_IGNORE_FIRST_PAGE_TEXT")
        Me.chkIgnoreSencondPage.Text = Language.GetString("SEL_IGNORE_SECOND_PAGE_TEXT")
        Me.chkIgnoreThirdPage.Text = Language.GetString("SEL_IGNORE_THIRD_PAGE_TEXT")
        Me.chkIgnoreFolder.Text = Language.GetString("SEL_IGNORE_SMART_FOLDER_TEXT")
        Me.chkSetFirstPageEmpty.Text = Language.GetString("SEL_SET_EMPTY_TEXT")
        Me.chkAutoRangeUnknownGenre.Text = Language.GetString("SEL_APPLY_PAGE_TEXT")
    End Sub

    ''' <summary>
    ''' Returns the same object btnOK_Click writes into, so it holds the user's choices only after
    ''' OK.
    ''' </summary>
    Public ReadOnly Property IntelligentPara() As Welmero.Device.IntelligentPara
        Get
            Return intellgentPara
        End Get
    End Property

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.intellgentPara.IgnoreFolder = Me.chkIgnoreFolder.Checked
        Me.intellgentPara.IgnoreFirstPage = Me.chkIgnoreFirstPage.Checked
        Me.intellgentPara.IgnoreSecondPage = Me.chkIgnoreSencondPage.Checked
        Me.intellgentPara.IgnoreThirdPage = Me.chkIgnoreThirdPage.Checked
        Me.intellgentPara.AutoRangeUnknownGenre = Me.chkAutoRangeUnknownGenre.Checked
        ' When this checkbox is hidden, the object's existing SetFirstPageEmpty value is kept
        ' rather than overwritten with an unchecked box.
        If chkSetFirstPageEmpty.Visible Then
            Me.intellgentPara.SetFirstPageEmpty = chkSetFirstPageEmpty.Checked
        End If
        ' Setting DialogResult on a modal form closes it, and ShowDialog returns this value.
        Me.DialogResult = DialogResult.OK
    End Sub


    ''' <summary>
    ''' Closes without touching the settings object.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub
End Class
End Namespace
