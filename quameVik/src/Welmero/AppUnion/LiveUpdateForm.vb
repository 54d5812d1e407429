Imports System.IO
Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
''' <summary>
''' Tells that a newer version of the program was downloaded and offers to install it: the notes
''' of the new version (its settings file, when the package holds one) and two buttons. Update
''' now unpacks the package and starts its updater on the program (LiveUpdateHelper).
''' </summary>
Public Class LiveUpdateForm
    Inherits tbBaseGuiForm

    Private ReadOnly mExePath As String
    Private ReadOnly mVersion As String
    Private ReadOnly mConfigFile As String
    Private ReadOnly mZipFile As String
    Private ReadOnly mUpdatePath As String

    Private ReadOnly lblTitle As New Label()
    Private ReadOnly txtNotes As New TextBox()
    Private WithEvents btnUpdate As New Button()
    Private WithEvents btnLater As New Button()

    ''' <param name="exePath">The program to update.</param>
    ''' <param name="version">The new version.</param>
    ''' <param name="configFile">The update's settings or notes, from the package.</param>
    ''' <param name="zipFile">The downloaded package.</param>
    ''' <param name="updatePath">The folder the package is unpacked into.</param>
    Public Sub New(ByVal exePath As String, ByVal version As String, ByVal configFile As String, ByVal zipFile As String, ByVal updatePath As String)
        mExePath = exePath
        mVersion = version
        mConfigFile = configFile
        mZipFile = zipFile
        mUpdatePath = updatePath
        Language = LanguageInterface.Instance()
        ClientSize = New Size(420, 260)
        StartPosition = FormStartPosition.CenterScreen
        lblTitle.SetBounds(16, 14, 388, 22)
        lblTitle.Font = New Font(Font, FontStyle.Bold)
        txtNotes.SetBounds(16, 44, 388, 160)
        txtNotes.Multiline = True
        txtNotes.ReadOnly = True
        txtNotes.ScrollBars = ScrollBars.Vertical
        btnUpdate.SetBounds(224, 218, 88, 28)
        btnLater.SetBounds(316, 218, 88, 28)
        Controls.AddRange(New Control() {lblTitle, txtNotes, btnUpdate, btnLater})
        AcceptButton = btnUpdate
        CancelButton = btnLater
        If File.Exists(configFile) Then
            txtNotes.Text = File.ReadAllText(configFile)
        End If
    End Sub

    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()
        Text = Language.GetString("common_updateavaible")
        lblTitle.Text = Language.GetString("common_updateavaible") & " " & mVersion
        btnUpdate.Text = Language.GetString("UpdateNow")
        btnLater.Text = Language.GetString("UpdateLater")
    End Sub

    Private Sub btnUpdate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnUpdate.Click
        Try
            Folder.CheckFolder(mUpdatePath)
            LiveUpdateHelper.StartLiveUpdateExe(mZipFile, mUpdatePath, mExePath, mVersion)
            DialogResult = DialogResult.OK
        Catch ex As Exception
            Common.LogException("LiveUpdateForm: " & ex.ToString())
            txtNotes.Text = ex.Message
            Return
        End Try
        Close()
    End Sub

    Private Sub btnLater_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLater.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub
End Class
End Namespace
