' Defines two event-argument classes and a contact-editing control that adds a DateTimePicker to
' each row built by ContactBase. Rows live in mDicKeyValues, keyed by integers and ordered by
' mListKeys, and each row maps ControlType to its label, delete button, add button and picker.
' CreateDictionary builds a row, SetSize sizes the row controls and then calls SetLocation, and
' SetLocation stacks the rows and fits the control's height to them. A change in the last row's
' picker can add a new row through AutoNewItem, then raises OnValueChanged unless mIsInitData is
' set, while ClearText sets mLabelEditting around its own reset to block that auto-add.
Imports Welmero.Components

Namespace quameVik
Public Class LabelEventArgs
    Inherits EventArgs
    Public Property Label As String
    Public Property Operate As LabelOperate
    Public Property Type As Welmero.Device.LabelType
    ''' <summary>
    ''' When type is omitted, the label type is None.
    ''' </summary>
    Public Sub New(ByVal label As String, ByVal operate As LabelOperate, Optional ByVal type As Welmero.Device.LabelType = Welmero.Device.LabelType.None)
        Me.Label = label
        Me.Operate = operate
        Me.Type = type
    End Sub
End Class

Public Class FieldEventArgs
    Inherits EventArgs
    ''' <summary>
    ''' The only constructor overwrites this initializer with fieldType.
    ''' </summary>
    Public Property Type As Welmero.Device.ItemType = Welmero.Device.ItemType.YouSubScribe
    Public Sub New(ByVal fieldType As Welmero.Device.ItemType)
        Me.Type = fieldType
    End Sub
End Class

Public Class ContactDateTimePicker
    Inherits ContactBase


#Region "字段"
    Protected mDate As Date
    ''' <summary>
    ''' True only while ClearText resets a picker, so the ValueChanged handler does not add a row
    ''' for that change.
    ''' </summary>
    Private mLabelEditting As Boolean

#End Region

#Region "属性"
    ''' <summary>
    ''' 选择框的长度
    ''' </summary>
    Public Shadows Property ComboBoxWidth() As Integer
        Get
            Return mDateTimePickerWidth
        End Get
        Set(ByVal value As Integer)
            ' Non-positive and unchanged widths are ignored; the stored width only affects SetSize
            ' when AutoSize is False.
            If value <= 0 OrElse mDateTimePickerWidth = value Then
                Exit Property
            End If
            mDateTimePickerWidth = value
            Call SetSize()
        End Set
    End Property
    Protected mDateTimePickerWidth As Integer

    Public Overrides Property ItemType() As Welmero.Device.ItemType
        Get
            Return MyBase.ItemType
        End Get
        Set(ByVal value As Welmero.Device.ItemType)
            MyBase.ItemType = value
            ' Group and DateTimePicker both show the first row's delete button, but only Group
            ' also trims and locks the rows.
            Select Case MyBase.ItemType
                Case Welmero.Device.ItemType.Group, Welmero.Device.ItemType.DateTimePicker
                    MyBase.ItemType = value
                    DirectCast(Me.mDicKeyValues(Me.mListKeys(0))(ControlType.DelBtn), tbButton).Visible = True
                    If MyBase.ItemType = Welmero.Device.ItemType.Group Then
                        Dim keys As Integer() = Me.mListKeys.ToArray()
                        ' Walks a copy of the keys from the second-to-last index down to 1, so the
                        ' first and last rows stay; for keys {3,5,7,9} it deletes 7, then 5.
                        For direct As Integer = keys.Length - 2 To 1 Step -1
                            Call Me.DelItem(keys(direct))
                        Next
                        With DirectCast(Me.mDicKeyValues(Me.mListKeys(0))(ControlType.Label), tbButton)
                            .Enabled = False
                            .tbIconMore = False
                            .tbReadOnly = True
                        End With
                        ' After the first row's add button is hidden, SetLocation re-stacks the
                        ' remaining rows and shrinks the height.
                        Me.mDicKeyValues(Me.mListKeys(0))(ControlType.AddBtn).Visible = False
                        Call Me.SetLocation()
                    End If
            End Select
        End Set
    End Property


    Public Property [Date] As Date
        Get
            Return Me.mDate
        End Get
        Set(ByVal value As Date)
            ' Only mDate is stored; no picker is updated.
            If value = Me.mDate Then Exit Property
            Me.mDate = value
            Return
        End Set
    End Property

#End Region

#Region "初始化"
    ''' <summary>
    ''' 初始化变量
    ''' </summary>
    Protected Overrides Sub InitVariable()
        mType = Welmero.Device.ItemType.DateTimePicker
        ' Vertical gap between rows, used in SetLocation's height formula.
        mSpaceHeight = 8
    End Sub

    ''' <summary>
    ''' 设置控件大小
    ''' </summary>
    Protected Overrides Sub SetSize()
        Call Me.SuspendLayout()
        For Each dic As Dictionary(Of ControlType, Control) In Me.mDicKeyValues.Values
            dic(ControlType.AddBtn).Size = Me.mBtnSize
            dic(ControlType.DelBtn).Size = Me.mBtnSize
            dic(ControlType.Label).Size = New Size(mLabelWidth, dic(ControlType.Label).Height)
            If Me.AutoSize Then
                ' Fills the leftover width; with Width 400, horizontal padding 10, SpaceWidth 5,
                ' label 80 and buttons 20 each, the picker gets 400-10-15-80-20-20 = 255.
                dic(ControlType.DateTimePicker).Size = New Size(Me.Width - Me.Padding.Horizontal - Me.SpaceWidth * 3 - dic(ControlType.Label).Width - dic(ControlType.AddBtn).Width - dic(ControlType.DelBtn).Width, dic(ControlType.DateTimePicker).Height)
            Else
                dic(ControlType.DateTimePicker).Size = New Size(mDateTimePickerWidth, dic(ControlType.DateTimePicker).Height)
            End If
        Next
        ' Passes False because layout is already suspended here and resumed below.
        Call Me.SetLocation(False)
        Call Me.ResumeLayout()
    End Sub

    ''' <summary>
    ''' 设置排列位置
    ''' </summary>
    Protected Overrides Sub SetLocation()
        Call Me.SetLocation(True)
    End Sub

    Protected Overrides Sub SetLocation(ByVal blnLayout As Boolean)
        If blnLayout Then
            Call Me.SuspendLayout()
        End If
        Dim count As Integer = Me.mDicKeyValues.Count
        Dim index As Integer = 0
        ' With 3 rows, vertical padding 10, spacing 8 and item height 24, the height is
        ' 10+2*8+3*24 = 98.
        Me.Size = New Size(Me.Width, Me.Padding.Vertical + (count - 1) * Me.mSpaceHeight + count * Me.mItemHeight)
        For Each key As Integer In Me.mListKeys
            Dim dic As Dictionary(Of ControlType, Control) = Me.mDicKeyValues(key)
            dic(ControlType.Label).Location = New Point(Me.Padding.Left, Me.Padding.Top + index * (Me.mItemHeight + Me.mSpaceHeight))
            dic(ControlType.DateTimePicker).Location = New Point(dic(ControlType.Label).Right + Me.mSpaceWidth, dic(ControlType.Label).Top)
            ' Buttons sit right of the picker and are centred vertically; item height 24 with
            ' button height 16 gives an offset of 4.
            dic(ControlType.DelBtn).Location = New Point(dic(ControlType.DateTimePicker).Right + Me.mSpaceWidth, dic(ControlType.Label).Top + (Me.mItemHeight - mBtnSize.Height) \ 2)
            dic(ControlType.AddBtn).Location = New Point(dic(ControlType.DelBtn).Right + Me.mSpaceWidth, dic(ControlType.Label).Top + (Me.mItemHeight - mBtnSize.Height) \ 2)
            index += 1
        Next
        If blnLayout Then Me.ResumeLayout()

    End Sub

    ''' <summary>
    ''' 删除一组输入框
    ''' </summary>
    Protected Overrides Sub DelItem(ByVal index As Integer)
        Dim txt As DateTimePicker = DirectCast(Me.mDicKeyValues(index)(ControlType.DateTimePicker), DateTimePicker)
        ' AccessibleDescription holds the picker's value text, and the empty string marks it unset
        ' before the base removes the row.
        txt.AccessibleDescription = ""
        MyBase.DelItem(index)
    End Sub

    ''' <summary>
    ''' 值发生变化
    ''' </summary>
    Protected Overridable Sub dtPicker_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Tag is the row key assigned in CreateDateTimePicker.
        Dim key As Integer = CInt(DirectCast(sender, DateTimePicker).Tag)
        Dim dic As Dictionary(Of ControlType, Control) = Me.mDicKeyValues(key)
        Dim dtp As DateTimePicker = DirectCast(sender, DateTimePicker)
        If key = Me.mListKeys(Me.mListKeys.Count - 1) Then
            ' Auto-add needs no ClearText reset in progress, editing enabled and a non-Group type.
            If Not (Me.mLabelEditting OrElse (Not Me.mCanEdit)) AndAlso Me.mType <> Welmero.Device.ItemType.Group Then
                AutoNewItem(key)
            End If
        End If
        ' The value text is recorded even during initial loading; mIsInitData only suppresses the
        ' outward event.
        dtp.AccessibleDescription = dtp.Value.ToString
        If Me.mIsInitData Then Exit Sub
        Call Me.OnValueChanged(Me, e)
    End Sub

    ''' <summary>
    ''' 创建DateTimePicker
    ''' </summary>
    Protected Overridable Function CreateDateTimePicker(ByVal index As Integer) As DateTimePicker
        Dim txt As DateTimePicker = New DateTimePicker
        txt.Size = New Size(Me.mDateTimePickerWidth, Me.mItemHeight)
        txt.Tag = index
        ' Removing before adding keeps the handler attached exactly once.
        RemoveHandler txt.ValueChanged, AddressOf dtPicker_ValueChanged
        AddHandler txt.ValueChanged, AddressOf dtPicker_ValueChanged
        Me.Controls.Add(txt)
        Return txt
    End Function


    Protected Overrides Function CreateDictionary(ByVal index As Integer) As Dictionary(Of ControlType, Control)
        Dim dic As Dictionary(Of ControlType, Control) = MyBase.CreateDictionary(index)
        ' Group rows get the same locked label and visible delete button as the ItemType setter
        ' applies.
        If mType = Welmero.Device.ItemType.Group Then
            With DirectCast(dic(ControlType.Label), tbButton)
                .Enabled = False
                .tbIconMore = False
                .tbReadOnly = True
            End With
            DirectCast(dic(ControlType.DelBtn), tbButton).Visible = True
        End If
        ' The picker is added after the base row, so each dictionary has the DateTimePicker entry
        ' that SetSize and SetLocation read.
        dic.Add(ControlType.DateTimePicker, Me.CreateDateTimePicker(index))
        Return dic
    End Function

    ''' <summary>
    ''' 清空文本
    ''' </summary>
    Protected Overrides Sub ClearText(ByVal index As Integer)
        Call MyBase.ClearText(index)
        Dim dic As Dictionary(Of ControlType, Control) = Me.mDicKeyValues(index)
        Dim txt As DateTimePicker = DirectCast(dic(ControlType.DateTimePicker), DateTimePicker)
        ' Setting Value can raise ValueChanged; the flag stops AutoNewItem, and the description is
        ' cleared afterward because the handler would have filled it.
        Me.mLabelEditting = True
        txt.Value = Now().Date
        txt.AccessibleDescription = ""
        Me.mLabelEditting = False
    End Sub

#End Region

End Class
End Namespace
