' Shows a list of contact rows, each with a five-choice drop-down added beside the text box to the
' label, text box and add/delete buttons that the base class supplies. Each row's controls are
' kept in a dictionary keyed by ControlType inside mDicKeyValues, and mListKeys sets the order in
' which rows are drawn. CreateDictionary adds the combo box when a row is built, SetSize fixes the
' widths and then calls SetLocation to place every row, and changing a selection raises
' OnValueChanged unless mIsInitData is set.
Namespace quameVik
    Public Class ContactTextBoxIM
        Inherits ContactTextBox

        Protected mComboBoxWidth As Integer

        Public Property ComboBoxWidth() As Integer
            Get
                Return mComboBoxWidth
            End Get
            Set(ByVal value As Integer)
                ' Equal and non-positive widths are ignored, so only a real change to a positive
                ' width triggers a relayout through SetSize.
                If mComboBoxWidth = value Then Return
                If value > 0 Then
                    mComboBoxWidth = value
                    SetSize()
                End If
            End Set
        End Property

        Protected Overrides Sub InitVariable()
            MyBase.InitVariable()
            ' These defaults are set after the base call, so they replace anything the base set.
            mComboBoxWidth = 80
            mType = Welmero.Device.ItemType.IM
        End Sub

        Protected Overrides Sub SetSize()
            ' Layout stays suspended across the whole resize, and SetLocation gets False because
            ' this method already holds the suspension.
            Me.SuspendLayout()
            For Each value As Dictionary(Of ControlType, Control) In mDicKeyValues.Values
                value(ControlType.AddBtn).Size = mBtnSize
                value(ControlType.DelBtn).Size = mBtnSize
                value(ControlType.ComboBox).Size = New Size(mComboBoxWidth, value(ControlType.ComboBox).Height)
                value(ControlType.Label).Size = New Size(mLabelWidth, value(ControlType.Label).Height)
                If AutoSize Then
                    ' With AutoSize the text box takes the width left after the padding, the four
                    ' gaps between five controls and the other four controls; for example 400 - 6
                    ' - 16 - 60 - 20 - 20 - 80 = 198.
                    value(ControlType.TextBox).Size = New Size(Me.Width - Padding.Horizontal - SpaceWidth * 4 - value(ControlType.Label).Width _
                                                        - value(ControlType.AddBtn).Width - value(ControlType.DelBtn).Width - value(ControlType.ComboBox).Width, _
                                                               value(ControlType.TextBox).Height)
                Else
                    ' Otherwise mTextBoxWidth covers the text box, the combo box and one gap, so
                    ' for example 200 - 80 - 4 leaves a text box 116 wide.
                    value(ControlType.TextBox).Size = New Size(mTextBoxWidth - value(ControlType.ComboBox).Width - mSpaceWidth, value(ControlType.TextBox).Height)
                End If
            Next
            SetLocation(False)
            Me.ResumeLayout()
        End Sub

        Protected Overrides Sub SetLocation(ByVal blnLayout As Boolean)
            If blnLayout Then Me.SuspendLayout()
            Dim intCount As Integer = mDicKeyValues.Count
            Dim index As Integer = 0
            ' The height fits every row, for example 3 rows with padding 4, gap 2 and item height
            ' 20 on one line give 4 + 4 + 60 = 68.
            Me.Size = New Size(Me.Width, Me.Padding.Vertical + (intCount - 1) * mSpaceHeight + _
                                                intCount * mItemHeight * mTextLineCount)
            For Each key As Integer In mListKeys
                Dim value As Dictionary(Of ControlType, Control) = mDicKeyValues(key)
                value(ControlType.Label).Location = New Point(Me.Padding.Left, Me.Padding.Top + index * (mItemHeight * mTextLineCount + mSpaceHeight))
                value(ControlType.TextBox).Location = New Point(value(ControlType.Label).Right + mSpaceWidth, value(ControlType.Label).Top)

                ' Controls are chained from the label's right edge one gap apart, and the combo
                ' box and buttons are centred within one item height by integer division.
                value(ControlType.ComboBox).Location = New Point(value(ControlType.TextBox).Right + mSpaceWidth, value(ControlType.Label).Top + (mItemHeight - value(ControlType.ComboBox).Height) \ 2)
                value(ControlType.DelBtn).Location = New Point(value(ControlType.ComboBox).Right + mSpaceWidth, value(ControlType.Label).Top + (mItemHeight - mBtnSize.Height) \ 2)
                value(ControlType.AddBtn).Location = New Point(value(ControlType.DelBtn).Right + mSpaceWidth, value(ControlType.Label).Top + (mItemHeight - mBtnSize.Height) \ 2)
                index += 1
            Next
            If blnLayout Then Me.ResumeLayout()
        End Sub

        Protected Sub OnComboBox_SelelctIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
            If Not mIsInitData Then OnValueChanged(Me, e)
        End Sub

        Protected Overridable Function CreateComboBox(ByVal index As Integer) As ComboBox
            Dim value As New ComboBox
            value.Tag = index
            value.Size = New Size(mComboBoxWidth, mItemHeight)
            value.DropDownWidth = 110
            value.DropDownHeight = 130
            value.DropDownStyle = ComboBoxStyle.DropDownList
            value.Items.Add(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(83290))
            value.Items.Add(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(83300))
            value.Items.Add(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(83336))
            value.Items.Add(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(83366))
            value.Items.Add(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(83376))
            ' The first item is selected before the handler is attached, so this initial selection
            ' raises no value change.
            value.SelectedIndex = 0
            ' Removing the handler before adding it keeps it attached at most once.
            RemoveHandler value.SelectedIndexChanged, AddressOf OnComboBox_SelelctIndexChanged
            AddHandler value.SelectedIndexChanged, AddressOf OnComboBox_SelelctIndexChanged
            Me.Controls.Add(value)
            Return value
        End Function

        Protected Overrides Function CreateDictionary(ByVal index As Integer) As Dictionary(Of ControlType, Control)
            Dim value As Dictionary(Of ControlType, Control) = MyBase.CreateDictionary(index)
            value.Add(ControlType.ComboBox, CreateComboBox(index))
            Return value
        End Function


        Protected Overrides Sub ClearText(ByVal index As Integer)
            MyBase.ClearText(index)

            Dim value As Dictionary(Of ControlType, Control) = mDicKeyValues(index)
            ' If the index changes, SelectedIndexChanged fires, so clearing a row reports a value
            ' change unless mIsInitData is set.
            CType(value(ControlType.ComboBox), ComboBox).SelectedIndex = 0
        End Sub

    End Class

End Namespace
