' Shows a set of update packages as items in a flow panel, one item per package, and lets the user
' click an item to hand it back to the parent update form. Assigning ListPackages rebuilds the
' whole panel. Each item's click tells the parent form to show that package again, then removes
' the item. Icons are read from the connected device when the form is built for a device update,
' and otherwise from each package's icon path.
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace quameVik
Public Class frmUpdateIgnore : Inherits tbBaseGuiForm

#Region " FIELDS "

    Private mDataGridView As tbDataGridView

    Private mFormUpdate As frmUpdate = Nothing

    Private mPackages As List(Of UpdatePackageInfo)

    Private mIsDeviceUpdate As Boolean = False

    Private mDevice As iPhoneDevice = Nothing

#End Region

#Region " CONSTRUCTOR "

    Public Sub New(ByVal application As IApplication, ByVal frmUpdate As frmUpdate, ByVal Device As Welmero.Device.iPhoneDevice, ByVal isDeviceUpdate As Boolean)

        Me.InitializeComponent()
        Me.Language = application.Language

        Me.Icon = My.Resources.quameVik
        Me.FilletRadius = 6

        mFormUpdate = frmUpdate

        mDevice = Device
        mIsDeviceUpdate = isDeviceUpdate

    End Sub

#End Region

#Region " PROPERTIES "

    Public Property ListPackages() As List(Of UpdatePackageInfo)
        Get
            Return mPackages
        End Get
        Set(ByVal value As List(Of UpdatePackageInfo))
            mPackages = value
            ' The list must not be Nothing, since RefreshInterface reads its Count right away.
            Me.RefreshInterface()
        End Set
    End Property

#End Region

#Region " METHODS "

    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()

        Me.Text = Language.GetString("ignore.list.string")
    End Sub

    Private Sub btnIgnore_Click(ByVal sender As Object, ByVal e As AppItemEventArgs)

        ' The parent form is told first, by identifier, and only then is the clicked item taken
        ' out of the panel.
        mFormUpdate.ShowItemByIdentifier(e.SKU)

        flpIgnore.Controls.Remove(CType(sender, Control))

        With CType(sender, AppItemIgnore)

            If .Icon IsNot Nothing Then
                .Icon.Dispose()
            End If

            lblState.Text = String.Format(Language.GetString("ignore.list.state"), mPackages.Count)
        End With

    End Sub

    Private Function CreateIgnoreAppItem(ByVal szName As String, ByVal szSKU As String, ByVal szIcon As Image) As Object
        Dim Icon As AppItemIgnore = New AppItemIgnore(szName, Language.GetString("label.version"), szSKU, szIcon)
        With Icon
            If Not mIsDeviceUpdate Then
                ' The shadow is drawn only for items that are not from a device update.
                Icon.IconShadow = True
            End If
            ' Removing the handler before adding it keeps it attached once, so one click raises
            ' one call.
            RemoveHandler Icon.ButtonClick, AddressOf btnIgnore_Click
            AddHandler Icon.ButtonClick, AddressOf btnIgnore_Click
        End With
        Return Icon
    End Function

    Private Sub RefreshInterface()
        If mPackages.Count > 0 Then
            flpIgnore.SuspendLayout()

            ' Clearing first stops repeated assignments from piling up duplicate items.
            flpIgnore.Controls.Clear()

            For Each Package As UpdatePackageInfo In mPackages
                Dim icon As Image = Nothing
                If mIsDeviceUpdate Then
                    ' Device icons are fetched by identifier and version, then scaled to 57 by 57
                    ' pixels.
                    icon = Utility.GetThumbnail(iPhoneDeviceHelper.GetDevicePNGData(mDevice, Package.Identifier, Package.Version), New Size(57, 57))
                Else
                    icon = iPhonePNG.ImageFromFile(Package.AppIconUrl)
                End If
                Me.flpIgnore.Controls.Add(CreateIgnoreAppItem(Package.Name, Package.Identifier, icon))
            Next

            flpIgnore.ResumeLayout()
        Else
            ' An empty list just clears the panel, and the status label below still shows a count
            ' of zero.
            flpIgnore.Controls.Clear()
        End If

        lblState.Text = String.Format(Language.GetString("all.updated.list.state"), mPackages.Count)

    End Sub

#End Region

End Class
End Namespace
