' Finishes the contact form's control setup after the base class: Outlook menu items are disabled
' when Outlook isn't detected, the grid and an iPhoneContact for the device are built, events are
' wired, and fonts get a fallback path.
Imports Welmero.Device

Namespace Welmero.AppUnion
Partial Public Class ContactForm
    Inherits Components.tbBaseGuiForm

    Private WithEvents btnHide As Components.tbButton

    Private iphone As iPhoneDevice
    Private contact As iPhoneContact
    Private cmsContacts As ContextMenuStrip

    Protected Overloads Overrides Sub InitControls()
        MyBase.InitControls()
        ' All four Outlook import and export entries are turned off together, so none stays
        ' reachable without Outlook.
        If Not IsOutlookInstalled() Then
            Me.tsmiImportFromOutlook.Enabled = False
            Me.tsmiFromOutlook.Enabled = False
            Me.tsmiExportToOutlook.Enabled = False
            Me.tsmiToOutlook.Enabled = False
        End If
        Me.pnlProgress.Location = Point.Empty
        Me.pnlProgress.Size = New Size(400, Me.pnlBaseBottom.Height)
        Me.cmsContacts = New ContextMenuStrip()
        ' Adding the menu to components lets it be disposed with the form.
        Me.components.Add(Me.cmsContacts)
        Me.InitTitle(Language(55))
        Me.InitGrid()
        ' The iphone field must already be set here, and its Identifier is read again at the end.
        Me.contact = New iPhoneContact(Me.iphone)
        Me.InitContactEvents()
        AttachConfirmQuitEvent(Me)
        Try
            Me.keyCharBar.Font = New Font(Language(439), 9, FontStyle.Bold)
        Catch ex As Exception
            Me.keyCharBar.Font = New Font(Language(454), 9, FontStyle.Bold)
        End Try
        Try
            Me.lblContactTitle.Font = New Font(Language(205), 28)
            Me.txtFirstName.Font = New Font(Language(211), 14)
            Me.txtLastName.Font = New Font(Language(213), 14)
        Catch ex As Exception
            Me.lblContactTitle.Font = New Font(Language(502), 28)
            Me.txtFirstName.Font = New Font(Language(211), 12)
            Me.txtLastName.Font = New Font(Language(454), 12)
        End Try
        Me.picImage.BackgroundImage = CType(Me.GetImage(Me.picImage.BackgroundImage, Language(421)), Image)
        Me.SetiCloudNotifyVisible(IniSetting.GetShowiCloudContactNotify(Me.iphone.Identifier))
    End Sub
End Class
End Namespace
