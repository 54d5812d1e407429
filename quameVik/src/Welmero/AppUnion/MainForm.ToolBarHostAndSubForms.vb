' Manages the main window's named toolbars and the sub-forms hosted in its form container panel.
' The toolbar methods look up a tbMainToolBar by name in Toolbarlist, add or remove items on it,
' and resize the toolbar to the summed widths of its items. Sub-forms are added to
' pnlFormContainer with Utility.AddForm2Panel, looked up by control name, and ShowSubForm shows
' one at a time by stretching every child to the panel and hiding all but the target.
' SubThreadCompleted closes the window only after StartCompleted is set, marshalling to the UI
' thread first.
Imports System.Data.SQLite
Imports System.Threading
Imports Welmero.Components
Imports System.ComponentModel.Design
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
Partial Public Class MainForm
    Inherits Welmero.Components.tbBaseGuiForm
    Implements IApplication
    ''' <summary>
    ''' Filled only by the AddForm2MainContainer overload that takes a service type, which registers
    ''' the sub-form as that service.
    ''' </summary>
    Dim _servicecontainer As ServiceContainer
    ''' <summary>
    ''' Toolbars keyed by name; every toolbar method returns Nothing or does nothing when the name
    ''' is not a key here.
    ''' </summary>
    Dim Toolbarlist As Dictionary(Of String, tbMainToolBar)
    Dim IPlayerPlugin As IPluginPlayer
    ''' <summary>
    ''' Gates SubThreadCompleted: while False, completion calls are ignored and the window stays
    ''' open.
    ''' </summary>
    Dim StartCompleted As Boolean
    ''' <summary>
    ''' Raised by the default click handler that buttons get when no click handler is passed in.
    ''' </summary>
    Public Event OnExit As EventHandler

    Public Function CreateNewToolBarItem(ByVal toolBarName As String, ByVal bindingForm As System.Windows.Forms.Form, ByVal index As Integer, ByVal itemName As String, ByVal itemText As String, ByVal itemIcon As System.Drawing.Image, ByVal AddressofClickEvent As System.EventHandler) As Welmero.Components.tbButton Implements Welmero.Components.IToolBarHost.CreateNewToolBarItem
        Dim ItsToolbar As tbMainToolBar
        ' An unknown toolbar yields Nothing, and an existing item name returns the existing item
        ' untouched, so repeated calls do not create duplicates.
        If Toolbarlist.ContainsKey(toolBarName) Then
            ItsToolbar = Toolbarlist.Item(toolBarName)
            If ItsToolbar.Contains(itemName) Then
                Return ItsToolbar.Items.Item(itemName)
            End If
        Else
            Return Nothing
        End If
        Dim NewTBItem As New tbButton

        With NewTBItem
            .BackColor = Color.Transparent
            .Margin = New System.Windows.Forms.Padding(2, 2, 2, 2)
            ' An empty item name gets no top margin, while a named item gets 5 pixels above and
            ' below.
            If itemName = "" Then
                .Margin = New System.Windows.Forms.Padding(2, 0, 2, 5)
            Else
                .Margin = New System.Windows.Forms.Padding(2, 5, 2, 5)
            End If
            .Size = New System.Drawing.Size(72, 66)
            .tbAutoSize = False
            .tbIconHoldPlace = True
            .tbIconPlaceText = 10
            .tbIconMore = False
            .tbShadow = True
            .tbShadowColor = Color.FromArgb(22, 74, 160)
            .tbShadowOffset = New Point(0, -1)
            .tbShowToolTipOnButton = False
            .tbTextAlign = ContentAlignment.BottomCenter
            .tbTextColor = Color.White
            .tbTextAlign = ContentAlignment.TopCenter
            .tbImageMouseDown = Nothing
            .tbImageMouseEnter = Nothing
            .tbImageMouseLeave = Nothing
            .BindingForm = bindingForm
            .tbBackgroundImage = My.Resources.settings
            .tbBackgroundImageState = ImageState.FourState
            .tbSplit = "/"
            .Name = itemName
            .Text = itemText
            .tbIconImage = itemIcon
            ' The button starts visible only when its bound form is the active child form.
            .Visible = ActiveChildForm Is bindingForm
        End With

        ' Removing before adding keeps the handler attached once; buttons without a handler fall
        ' back to ToolBarItem_Click.
        If Not AddressofClickEvent Is Nothing Then
            RemoveHandler NewTBItem.Click, AddressofClickEvent
            AddHandler NewTBItem.Click, AddressofClickEvent
        Else
            RemoveHandler NewTBItem.Click, AddressOf ToolBarItem_Click
            AddHandler NewTBItem.Click, AddressOf ToolBarItem_Click
        End If

        '推入道具欄
        ItsToolbar.Controls.Add(NewTBItem)

        ' The width starts from the toolbar's own horizontal margin and adds each control's margin
        ' plus width. For example, a margin of 6 and two 72-pixel buttons with 2-pixel side
        ' margins gives 6 + 2 × (4 + 72) = 158.
        Dim itemswidth As Integer = ItsToolbar.Margin.Horizontal

        '計算道具欄所有項目所佔總長度
        For Each x As Control In ItsToolbar.Controls
            itemswidth += x.Margin.Horizontal + x.Width
        Next

        ItsToolbar.Size() = New System.Drawing.Size(itemswidth, ItsToolbar.Height)

        ' A negative index leaves the item where Add put it, at the end. If SetChildIndex throws,
        ' the exception is swallowed and the item also stays at the end.
        If index >= 0 Then
            Try
                ItsToolbar.Controls.SetChildIndex(NewTBItem, index)
            Catch ex As Exception 'exception when conflict with other object index, never mind 

            End Try
        End If
        Return NewTBItem


    End Function
    ''' <summary>
    ''' Same lookup and resize as the button overload, but a caller-made control is inserted. Its
    ''' bound form is stored in Tag, and its visibility is left as given.
    ''' </summary>
    Public Function CreateNewToolBarItem(ByVal toolBarName As String, ByVal bindingForm As System.Windows.Forms.Form, ByVal index As Integer, ByVal itemName As String, ByVal ctl As System.Windows.Forms.Control) As System.Windows.Forms.Control Implements Welmero.Components.IToolBarHost.CreateNewToolBarItem
        Dim ItsToolbar As tbMainToolBar
        Dim itemswidth As Integer = 0
        If Toolbarlist.ContainsKey(toolBarName) Then
            ItsToolbar = Toolbarlist.Item(toolBarName)

            If ItsToolbar.Contains(itemName) Then
                Return ItsToolbar.Items.Item(itemName)
            Else
                ctl.Name = itemName
                ctl.Tag = bindingForm
            End If
        Else
            Return Nothing

        End If

        '推入道具欄
        ItsToolbar.Controls.Add(ctl)

        itemswidth = ItsToolbar.Margin.Horizontal

        '計算道具欄所有項目所佔總長度
        For Each x As Control In ItsToolbar.Controls
            itemswidth += x.Margin.Horizontal + x.Width
        Next

        ItsToolbar.Size() = New System.Drawing.Size(itemswidth, ItsToolbar.Height)

        If index >= 0 Then
            Try
                ItsToolbar.Controls.SetChildIndex(ctl, index)
            Catch ex As Exception


            End Try
        End If

        Return ctl
    End Function

    Public Sub RemoveToolBar(ByVal toolBarName As String) Implements Welmero.Components.IToolBarHost.RemoveToolBar
        If Toolbarlist.ContainsKey(toolBarName) Then

            ' ToList takes a snapshot so items can be removed from the toolbar while looping. Each
            ' item is disposed before the toolbar itself is disposed and dropped from the
            ' dictionary.
            For Each itm As tbButton In Toolbarlist.Item(toolBarName).Items.Cast(Of tbButton)().ToList()
                Toolbarlist.Item(toolBarName).Items.Remove(itm)
                itm.Dispose()
            Next
            Toolbarlist.Item(toolBarName).Dispose()
            Toolbarlist.Remove(toolBarName)
        End If
    End Sub

    Public Sub RemoveToolBarItem(ByVal toolBarName As String, ByVal itemName As String) Implements Welmero.Components.IToolBarHost.RemoveToolBarItem
        Dim tmpItem, ItsToolbar As Control
        If Toolbarlist.ContainsKey(toolBarName) Then
            If Toolbarlist.Item(toolBarName).Contains(itemName) Then
                ItsToolbar = Toolbarlist.Item(toolBarName)
                tmpItem = ItsToolbar.Controls.Item(itemName)
                Toolbarlist.Item(toolBarName).Remove(itemName)
                ' The toolbar shrinks by the removed item's margin plus width, matching how the
                ' creation methods grew it.
                ItsToolbar.Size() = New System.Drawing.Size((ItsToolbar.Width - (tmpItem.Margin.Horizontal + tmpItem.Width)), ItsToolbar.Height)
            End If
        End If
    End Sub

    Public Sub ShowToolBar(ByVal toolBarName As String)
        For Each item As tbMainToolBar In Toolbarlist.Values
            ' Matching is case-insensitive against each toolbar's Name, not its dictionary key.
            ' Every other toolbar is hidden, so a name with no match hides them all.
            item.Visible = item.Name.ToLower = toolBarName.ToLower
        Next

    End Sub

    Private Sub ToolBarItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The clicked item is passed as the sender, so OnExit handlers can tell which item fired.
        RaiseEvent OnExit(sender, e)
    End Sub

    Public Function AddForm2MainContainer(ByVal subform As Object) As Object Implements Welmero.Components.IApplication.AddForm2MainContainer
        Utility.AddForm2Panel(subform, pnlFormContainer, False)
        Return subform
    End Function

    Public Function AddForm2MainContainer(ByVal subform As Object, ByVal name As String) As Object
        ' Name is set through late binding on Object, so the sub-form must expose a writable Name
        ' member.
        subform.Name = name
        Return AddForm2MainContainer(subform)
    End Function
    Public Function AddForm2MainContainer(ByVal subform As Object, ByVal serviceType As Type) As Object
        Utility.AddForm2Panel(subform, Me.pnlFormContainer, False)
        ' The sub-form becomes retrievable from _servicecontainer by serviceType; it is still
        ' added to the panel without a name being set.
        Me._servicecontainer.AddService(serviceType, subform)
        Return subform
    End Function
    Public Function AddForm2MainContainer(ByVal dllfile As String, ByVal subformName As String, ByVal ParamArray args() As Object) As Object
        ' The sub-form class is created from the given DLL and type name by Utility.LoadClass,
        ' with args passed along.
        Dim subform As Object = Utility.LoadClass(dllfile, subformName, args)
        Return AddForm2MainContainer(subform)
    End Function

    Public Function AddForm2MainContainer(ByVal dllfile As String, ByVal subformName As String, ByVal name As String, ByVal ParamArray args() As Object) As Object
        Dim subform As Object = Utility.LoadClass(dllfile, subformName, args)

        subform.Name = name
        Return AddForm2MainContainer(subform)
    End Function

    Public Function ContainsSubForm(ByVal subFormName As String) As Form Implements Welmero.Components.IApplication.ContainsSubForm
        Dim val As Form = Nothing
        ' Returns Nothing when no child has that name. A matching child is returned as a Form, so
        ' a non-Form control under that name cannot be returned as a Form.
        If pnlFormContainer.Controls.ContainsKey(subFormName) Then
            val = pnlFormContainer.Controls.Item(subFormName)
        End If
        Return val
    End Function
    Public Sub RemovefromMainContainer(ByVal subformName As String) Implements Welmero.Components.IApplication.RemovefromMainContainer
        Dim subform As Object = pnlFormContainer.Controls.Item(subformName)
        If Not subform Is Nothing Then
            ' Forms are closed and other controls are disposed. Either way the panel entry is then
            ' removed by key, which does nothing for an unknown name.
            If TypeOf subform Is System.Windows.Forms.Form Then
                If Not CType(subform, Form).IsDisposed Then
                    CType(subform, Form).Close()
                End If
            ElseIf Not CType(subform, Control).IsDisposed Then
                CType(subform, Control).Dispose()
            End If
        End If
        pnlFormContainer.Controls.RemoveByKey(subformName)
    End Sub
    Public Sub ShowSubForm(ByVal subFormName As String) Implements Welmero.Components.IApplication.ShowSubForm

        Dim subform As Control = pnlFormContainer.Controls.Item(subFormName)
        ' An unknown name returns early, so the currently visible sub-form stays shown.
        If subform Is Nothing Then Return

        For Each ctl As Control In pnlFormContainer.Controls
            With ctl
                ' Every child is placed at the origin and sized to the panel's client area, so the
                ' newly shown form fills the container.
                .Location = New Point(0, 0)
                .Size = pnlFormContainer.ClientRectangle.Size
                .Visible = ctl Is subform
            End With
        Next
    End Sub

    Public Sub SubThreadCompleted() Implements Welmero.Components.IApplication.SubThreadCompleted
        If Not StartCompleted Then Return
        ' Invoke runs this same method on the UI thread, where the StartCompleted check repeats
        ' before Close.
        If Me.InvokeRequired Then
            Me.Invoke(New ThreadStart(AddressOf SubThreadCompleted))
            Return
        End If
        Me.Close()
    End Sub

    Public Sub StopLocalPlayer() Implements Welmero.Components.IApplication.StopLocalPlayer
        ' Playback is paused rather than stopped, and only when a player plugin exists and is not
        ' already stopped.
        If Not IPlayerPlugin Is Nothing AndAlso Me.IPlayerPlugin.PlayState <> WMPPlayState.wmppsStopped Then
            IPlayerPlugin.Pause()
        End If
    End Sub

End Class
End Namespace
