' Dialog for intelligent-arrangement options: captions are set from localized strings, and on OK
' each checkbox state is copied into an IntelligentPara object that the IntelligentPara property
' then exposes. Cancel closes the dialog without writing anything.
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
Partial Public Class IconSort
    Inherits Welmero.Components.tbBaseGuiForm
    Dim IApp As Welmero.Components.IApplication

    ''' <summary>
    ''' Returns the same object btnOK_Click writes into, so callers should read it after the dialog
    ''' ends with OK.
    ''' </summary>
    Public ReadOnly Property IntelligentPara() As Welmero.Device.IntelligentPara
        Get
            Return m_IntelligentPara
        End Get
    End Property

    Protected Overrides Sub SetInterface()
        ' Runs the base setup before replacing the captions with strings looked up by key.
        MyBase.SetInterface()
        Me.Text = Language.GetString("title_Intelligent")

        btnOK.Text = Language.GetString("btn_OK")
        btnCancel.Text = Language.GetString("checkbox_notIntelligent")
        gpbExist.Text = Language.GetString("group_WhenExist")
        chkIgnoreFirstPage.Text = Language.GetString("checkbox_ignoreFirst")
        chkIgnoreSencondPage.Text = Language.GetString("checkbox_ignoreSencond")
        chkIgnoreThirdPage.Text = Language.GetString("checkbox_ignoreThird")

        chkIgnoreFolder.Text = Language.GetString("checkbox_ignoreFolder")
        chkSetFirstPageEmpty.Text = Language.GetString("checkbox_setFirstPageEmpty")
        chkAutoRangeUnknownGenre.Text = Language.GetString("checkbox_autoRangeUnknownGenre")

    End Sub
    Private m_IntelligentPara As Welmero.Device.IntelligentPara
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.m_IntelligentPara.IgnoreFolder = Me.chkIgnoreFolder.Checked
        Me.m_IntelligentPara.IgnoreFirstPage = Me.chkIgnoreFirstPage.Checked
        m_IntelligentPara.IgnoreSecondPage = Me.chkIgnoreSencondPage.Checked
        m_IntelligentPara.IgnoreThirdPage = Me.chkIgnoreThirdPage.Checked
        Me.m_IntelligentPara.AutoRangeUnknownGenre = Me.chkAutoRangeUnknownGenre.Checked
        ' SetFirstPageEmpty is written only while its checkbox is visible, so a hidden option
        ' keeps whatever value the object already held.
        If Me.chkSetFirstPageEmpty.Visible Then
            Me.m_IntelligentPara.SetFirstPageEmpty = Me.chkSetFirstPageEmpty.Checked
        End If
        ' Setting DialogResult on a modal form closes it, and ShowDialog returns this value.
        Me.DialogResult = DialogResult.OK

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' No field of m_IntelligentPara is changed here.
        DialogResult = DialogResult.Cancel
    End Sub
End Class
End Namespace
