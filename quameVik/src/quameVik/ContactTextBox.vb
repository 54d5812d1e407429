' Builds a list control on top of ContactBase in which each row holds a label, a text box, a
' delete button and an add button, stored per integer key in mDicKeyValues with their display
' order kept in mListKeys. Typing into the last row creates a further row through AutoNewItem,
' while leaving or validating a row whose text is empty or equals its tip text deletes that row.
' The line count, background colour and tip text properties push their values into every existing
' text box, and CreateTextBox applies the same settings to rows made later. SetSize sizes each
' row's controls, then SetLocation stacks the rows and resizes the whole control to fit them.
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Drawing

Namespace quameVik
Public Class ContactTextBox
    Inherits ContactBase

    Protected mBackgroundColor As Color
    Protected mTextLineCount As Integer
    Protected mText As String

    ''' <summary>
    ''' Setting ReadonlyList removes every row except the first and last keys, then locks the first
    ''' row's label button and shows only its delete button. Setting NoAddRemoveList strips text
    ''' formatting from every text box.
    ''' </summary>
    Public Overrides Property ItemType() As Welmero.Device.ItemType
        Get
            Return MyBase.ItemType
        End Get
        Set(ByVal value As Welmero.Device.ItemType)
            MyBase.ItemType = value
            If MyBase.ItemType = Welmero.Device.ItemType.ReadonlyList Then
                Dim lstKeys() As Integer = mListKeys.ToArray
                ' The loop runs backwards from the second-to-last key down to the second one; with
                ' keys 3, 5, 8, 9 it deletes 8 and then 5, leaving 3 and 9.
                Dim i As Integer = lstKeys.Length - 2
                While i >= 1
                    DelItem(lstKeys(i))
                    i -= 1
                End While
                mDicKeyValues(mListKeys(0))(ControlType.AddBtn).Visible = False
                mDicKeyValues(mListKeys(0))(ControlType.DelBtn).Visible = True
                DirectCast(mDicKeyValues(mListKeys(0))(ControlType.Label), Welmero.Components.tbButton).tbIconMore = False
                DirectCast(mDicKeyValues(mListKeys(0))(ControlType.Label), Welmero.Components.tbButton).Enabled = False
                DirectCast(mDicKeyValues(mListKeys(0))(ControlType.Label), Welmero.Components.tbButton).tbReadOnly = True
                SetLocation()
            ElseIf MyBase.ItemType = Welmero.Device.ItemType.NoAddRemoveList Then
                For Each dicControls As Dictionary(Of ControlType, Control) In mDicKeyValues.Values
                    For Each control As Control In dicControls.Values
                        If TypeOf (control) Is Welmero.Components.tbTextBox Then
                            DirectCast(control, Welmero.Components.tbTextBox).TextFormat = Welmero.Components.tbTextFormat.ClearFormat '因有些特殊情况，需要处理（需要去除格式）
                        End If
                    Next
                Next
            End If
        End Set
    End Property

    Public Property TextBoxBackColor() As Color
        Get
            Return mBackgroundColor
        End Get
        Set(ByVal value As Color)
            mBackgroundColor = value
            SetColor()
        End Set
    End Property

    ''' <summary>
    ''' Zero, negative or unchanged values are ignored. Otherwise each box gets a height of
    ''' ItemHeight times the count, so ItemHeight 24 and a count of 3 give 72; Multiline is on for
    ''' any count above 1, and the rows are then laid out again.
    ''' </summary>
    Public Property TextLineCount() As Integer
        Get
            Return mTextLineCount
        End Get
        Set(ByVal value As Integer)
            If value <= 0 Then
                Exit Property
            ElseIf value = mTextLineCount Then
                Exit Property
            End If
            mTextLineCount = value
            Dim box As Welmero.Components.tbTextBox
            For Each dicControls As Dictionary(Of ControlType, Control) In mDicKeyValues.Values
                box = CType(dicControls(ControlType.TextBox), Welmero.Components.tbTextBox)
                If mTextLineCount = 1 Then
                    box.Multiline = False
                Else
                    box.Multiline = True
                End If
                box.Size = New Size(box.Width, ItemHeight * mTextLineCount)
            Next
            SetLocation()
        End Set
    End Property

    ''' <summary>
    ''' Shadows Control.Text and serves as the tip text for every row. A null or empty value is
    ''' ignored, so the tip can never be cleared through this property. A box that is empty or still
    ''' shows the old tip is blanked before getting the new tip, while a box with typed text keeps
    ''' it and only its tip changes.
    ''' </summary>
    Public Shadows Property Text() As String
        Get
            Return mText
        End Get
        Set(ByVal value As String)
            If Not String.IsNullOrEmpty(value) Then
                mText = value
                Dim box As Welmero.Components.tbTextBox
                For Each dicControls As Dictionary(Of ControlType, Control) In mDicKeyValues.Values
                    box = CType(dicControls(ControlType.TextBox), Welmero.Components.tbTextBox)
                    If box.Text = box.TextTip OrElse String.IsNullOrEmpty(box.Text) Then
                        box.TextTip = value
                        box.Text = ""
                    Else
                        box.TextTip = value
                    End If
                Next
            End If
        End Set
    End Property

    ''' <summary>
    ''' After the base defaults, the control starts as a NoTitleList with single-line boxes.
    ''' </summary>
    Protected Overrides Sub InitVariable()
        MyBase.InitVariable()
        mType = Welmero.Device.ItemType.NoTitleList
        mTextLineCount = 1
    End Sub

    Private Sub SetColor()
        For Each dicControls As Dictionary(Of ControlType, Control) In mDicKeyValues.Values
            For Each control As Control In dicControls.Values
                If TypeOf (control) Is Welmero.Components.tbTextBox Then
                    DirectCast(control, Welmero.Components.tbTextBox).BackColor = mBackgroundColor
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Deletes the row that owns this box when the box's trimmed text is empty or equals its tip.
    ''' Tag holds the row key set in CreateTextBox. Nothing happens when at most one row exists or
    ''' when the key equals mIndex. Any exception is swallowed.
    ''' </summary>
    Private Sub DeleteLastNullRow(ByVal box As Welmero.Components.tbTextBox)
        Try
            If mDicKeyValues.Count <= 1 Then
                Return
            Else
                If box.Text.Trim().Length = 0 OrElse box.Text = box.TextTip Then
                    Dim index As Integer
                    index = CInt(box.Tag)
                    If index <> mIndex Then
                        Me.DelItem(index)
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

#Region "控件事件"

    ''' <summary>
    ''' Creates the shared label editor only on first use. Removing each handler before adding it
    ''' keeps a single subscription. The editor is then moved and resized to cover control c.
    ''' </summary>
    Private Sub SetLabelTextBoxEvent(ByVal c As Control)
        If mLabelTextBox Is Nothing Then
            mLabelTextBox = New Welmero.Components.tbTextBox
            RemoveHandler mLabelTextBox.Validating, AddressOf OnLabel_Validating
            AddHandler mLabelTextBox.Validating, AddressOf OnLabel_Validating
            RemoveHandler mLabelTextBox.LostFocus, AddressOf OnLabel_LostFocus
            AddHandler mLabelTextBox.LostFocus, AddressOf OnLabel_LostFocus
            Me.Controls.Add(mLabelTextBox)
        End If
        mLabelTextBox.Size = c.Size
        mLabelTextBox.Location = c.Location
    End Sub

#End Region

    ''' <summary>
    ''' LostFocus and Validating both run the same empty-row check.
    ''' </summary>
    Protected Sub OnTextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        DeleteLastNullRow(CType(sender, Welmero.Components.tbTextBox))
    End Sub

    Protected Sub OnTextBox_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        DeleteLastNullRow(CType(sender, Welmero.Components.tbTextBox))
    End Sub

    ''' <summary>
    ''' The Tag identifies the row; a box whose key is no longer in mListKeys is ignored.
    ''' </summary>
    Protected Sub OnTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim index As Integer = CInt(CType(sender, Welmero.Components.tbTextBox).Tag)
            If Not mListKeys.Contains(index) Then
                Exit Sub
            End If
            Dim dicControls As Dictionary(Of ControlType, Control) = mDicKeyValues.Item(index)
            If dicControls IsNot Nothing Then
                Dim box As Welmero.Components.tbTextBox = CType(dicControls(ControlType.TextBox), Welmero.Components.tbTextBox)
                ' Real text shows the delete button. If editing is allowed, the list is not
                ' read-only and this row is the last in display order, a new row is appended, so
                ' typing always leaves one spare row at the end.
                If box.Text.Length > 0 AndAlso box.Text <> box.TextTip Then
                    CType(dicControls(ControlType.DelBtn), Welmero.Components.tbButton).Visible = True
                    If mCanEdit AndAlso mType <> Welmero.Device.ItemType.ReadonlyList Then
                        If index = mListKeys(mListKeys.Count - 1) Then
                            AutoNewItem(index)
                        End If
                    End If
                End If
            End If
            ' OnValueChanged fires for every handled change, including changes to empty text,
            ' unless data is being initialised. Exceptions are swallowed.
            If Not mIsInitData Then
                OnValueChanged(Me, e)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' NoAddRemoveList and NoTitleList hide both buttons instead of taking the base behaviour; in
    ''' every case the row's text box is then emptied.
    ''' </summary>
    Protected Overrides Sub ClearText(ByVal index As Integer)
        If mType = Welmero.Device.ItemType.NoAddRemoveList OrElse mType = Welmero.Device.ItemType.NoTitleList Then
            mDicKeyValues.Item(index)(ControlType.AddBtn).Visible = False
            mDicKeyValues.Item(index)(ControlType.DelBtn).Visible = False
        Else
            MyBase.ClearText(index)
        End If
        Dim dic As Dictionary(Of ControlType, Control) = mDicKeyValues.Item(index)
        dic(ControlType.TextBox).Text = ""
    End Sub

    ''' <summary>
    ''' With AutoSize, the text box takes whatever width remains. For example, a Width of 400, a
    ''' Padding.Horizontal of 10, a SpaceWidth of 5 (three gaps, so 15), a label of 80 and buttons
    ''' of 20 each leave 400-10-15-80-20-20 = 255.
    ''' </summary>
    Protected Overrides Sub SetSize()
        SuspendLayout()
        For Each dic In mDicKeyValues.Values
            dic(ControlType.AddBtn).Size = mBtnSize
            dic(ControlType.DelBtn).Size = mBtnSize
            dic(ControlType.Label).Size = New Size(mLabelWidth, dic(ControlType.Label).Height)
            If Not AutoSize Then
                dic(ControlType.TextBox).Size = New Size(mTextBoxWidth, dic(ControlType.TextBox).Height)
            Else
                dic(ControlType.TextBox).Size = New Size(Width - Padding.Horizontal - SpaceWidth * 3 - _
                                                    dic(ControlType.Label).Width - dic(ControlType.AddBtn).Width - _
                                                    dic(ControlType.DelBtn).Width, _
                                                    dic(ControlType.TextBox).Height)
            End If
        Next
        ' Layout is already suspended here, so SetLocation is told not to suspend it again.
        Me.SetLocation(False)
        ResumeLayout()
    End Sub

    Protected Overrides Sub SetLocation()
        Me.SetLocation(True)
    End Sub

    ''' <summary>
    ''' The control's height is the padding, plus the gaps between rows, plus each row's line-count
    ''' height. With 3 rows, a gap of 4, an item height of 24, 2 lines and Padding.Vertical 10, this
    ''' gives 10 + 2*4 + 3*24*2 = 162. The count comes from mDicKeyValues, while the order comes
    ''' from mListKeys.
    ''' </summary>
    Protected Overrides Sub SetLocation(ByVal blnLayout As Boolean)
        If blnLayout Then
            SuspendLayout()
        End If
        Dim count As Integer = mDicKeyValues.Count
        Dim index As Integer = 0

        Me.Size = New Size(Width, Padding.Vertical + (count - 1) * mSpaceHeight + count * mItemHeight * mTextLineCount)
        For Each indexKey In mListKeys
            Dim dic = mDicKeyValues.Item(indexKey)
            dic.Item(ControlType.Label).Location = New Point(Padding.Left, Padding.Top + index * (mItemHeight * mTextLineCount + mSpaceHeight))
            dic.Item(ControlType.TextBox).Location = New Point(dic.Item(ControlType.Label).Right + mSpaceWidth, _
                                                               dic.Item(ControlType.Label).Top)
            ' Buttons are centred on the first text line only, not on the full multi-line height.
            ' An item height of 24 with 16-pixel buttons gives an offset of (24-16)\2 = 4.
            dic.Item(ControlType.DelBtn).Location = New Point(dic.Item(ControlType.TextBox).Right + mSpaceWidth, dic.Item(ControlType.Label).Top + (mItemHeight - mBtnSize.Height) \ 2)
            dic.Item(ControlType.AddBtn).Location = New Point(dic.Item(ControlType.DelBtn).Right + mSpaceWidth, dic.Item(ControlType.Label).Top + (mItemHeight - mBtnSize.Height) \ 2)
            index += 1
        Next
        If blnLayout Then
            ResumeLayout()
        End If
    End Sub

    Protected Overridable Function CreateTextBox(ByVal index As Integer) As Welmero.Components.tbTextBox
        Return CreateTextBox(index, mTextLineCount)
    End Function

    ''' <summary>
    ''' The initial width is mLabelWidth; SetSize later replaces it. The Tag carries the row key
    ''' that the event handlers use to find the row, and removing each handler before adding it
    ''' prevents duplicate subscriptions.
    ''' </summary>
    Protected Overridable Function CreateTextBox(ByVal index As Integer, ByVal lineCount As Integer) As Welmero.Components.tbTextBox
        Dim box As Welmero.Components.tbTextBox
        box = New Welmero.Components.tbTextBox
        box.Tag = index
        box.Multiline = lineCount > 1
        box.Size = New Size(mLabelWidth, mItemHeight * lineCount)
        box.BackColor = Color.White
        box.tbReadOnly = Welmero.Components.tbTextBox.ReadOnlyType.None
        If mType = Welmero.Device.ItemType.NoAddRemoveList Then
            box.TextFormat = Welmero.Components.tbTextFormat.ClearFormat
        End If
        If Not String.IsNullOrEmpty(mText) Then
            box.TextTip = mText
        End If
        RemoveHandler box.LostFocus, AddressOf OnTextBox_LostFocus
        AddHandler box.LostFocus, AddressOf OnTextBox_LostFocus
        RemoveHandler box.Validating, AddressOf OnTextBox_Validating
        AddHandler box.Validating, AddressOf OnTextBox_Validating
        RemoveHandler box.TextChanged, AddressOf OnTextBox_TextChanged
        AddHandler box.TextChanged, AddressOf OnTextBox_TextChanged
        Me.Controls.Add(box)
        Return box
    End Function

    ''' <summary>
    ''' Adds the TextBox entry to the base row dictionary. Other methods index
    ''' dic(ControlType.TextBox) directly and rely on this entry being present in every row.
    ''' </summary>
    Protected Overrides Function CreateDictionary(ByVal index As Integer) As Dictionary(Of ControlType, Control)
        Dim dicControls As Dictionary(Of ControlType, Control) = MyBase.CreateDictionary(index)
        dicControls.Add(ControlType.TextBox, CreateTextBox(index))
        Return dicControls
    End Function

End Class
End Namespace
