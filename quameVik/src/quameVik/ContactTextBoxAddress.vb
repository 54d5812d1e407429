' Extends the contact entry list so each entry holds a postal address. Besides the base label,
' main text box and add/delete buttons, each entry's control dictionary gets city, state/province,
' postal code and country boxes. CreateDictionary builds these boxes with the hints held in the
' four fields. SetSize divides the main box width among them and then calls SetLocation to stack
' each entry into rows, and the Text properties push new hints into every existing entry. Typing
' in any of these boxes reveals the entry's buttons and raises the value-changed event, and
' AutoNewItem, ClearText and DelItem keep the extra boxes and buttons in step with the base list.
Namespace quameVik
Public Class ContactTextBoxAddress
    Inherits ContactTextBox

    ''' <summary>
    ''' Hint texts for the four extra boxes. CreateDictionary reads them when it builds an entry, so
    ''' a later change reaches existing boxes only through the matching Text property setter.
    ''' </summary>
    Private mCity As String
    Private mTextProvince As String
    Private mTextPostalCode As String
    Private mTextCountry As String

    Public Property TextCity() As String
        Get
            Return mCity
        End Get
        Set(ByVal value As String)
            ' A null or empty hint is ignored, which leaves both the field and every box's hint
            ' unchanged.
            If String.IsNullOrEmpty(value) Then Exit Property
            mCity = value
            For Each keyValues As Dictionary(Of ControlType, Control) In mDicKeyValues.Values
                Dim nCity As Welmero.Components.tbTextBox = CType(keyValues.Item(ControlType.City), Welmero.Components.tbTextBox)
                ' The test runs before the hint is replaced. A box that is blank, or whose text
                ' still equals the old hint, is cleared; typed text is kept and only its hint
                ' changes.
                If String.IsNullOrEmpty(nCity.Text) OrElse nCity.Text = nCity.TextTip Then
                    nCity.TextTip = value
                    nCity.Text = ""
                Else
                    nCity.TextTip = value
                End If
            Next
        End Set
    End Property
    Public Property TextProvince() As String
        Get
            Return mTextProvince
        End Get
        Set(ByVal value As String)
            If String.IsNullOrEmpty(value) Then Exit Property
            mTextProvince = value
            For Each keyValues As Dictionary(Of ControlType, Control) In mDicKeyValues.Values
                ' Same hint update as TextCity, applied to the Province box of each entry.
                Dim nProvine As Welmero.Components.tbTextBox = CType(keyValues.Item(ControlType.Province), Welmero.Components.tbTextBox)
                If String.IsNullOrEmpty(nProvine.Text) OrElse nProvine.Text = nProvine.TextTip Then
                    nProvine.TextTip = value
                    nProvine.Text = ""
                Else
                    nProvine.TextTip = value
                End If
            Next
        End Set
    End Property
    Public Property TextPostalCode() As String
        Get
            Return mTextPostalCode
        End Get
        Set(ByVal value As String)
            If String.IsNullOrEmpty(value) Then Exit Property
            mTextPostalCode = value
            For Each keyValues As Dictionary(Of ControlType, Control) In mDicKeyValues.Values
                ' Same hint update as TextCity, applied to the PostalCode box of each entry.
                Dim nPostalCode As Welmero.Components.tbTextBox = CType(keyValues.Item(ControlType.PostalCode), Welmero.Components.tbTextBox)
                If String.IsNullOrEmpty(nPostalCode.Text) OrElse nPostalCode.Text = nPostalCode.TextTip Then
                    nPostalCode.TextTip = value
                    nPostalCode.Text = ""
                Else
                    nPostalCode.TextTip = value
                End If
            Next
        End Set
    End Property
    Public Property TextCountry() As String
        Get
            Return mTextCountry
        End Get
        Set(ByVal value As String)
            If String.IsNullOrEmpty(value) Then Exit Property
            mTextCountry = value
            For Each keyValues As Dictionary(Of ControlType, Control) In mDicKeyValues.Values
                ' Same hint update as TextCity, applied to the Country box of each entry.
                Dim nCountry As Welmero.Components.tbTextBox = CType(keyValues.Item(ControlType.Country), Welmero.Components.tbTextBox)
                If String.IsNullOrEmpty(nCountry.Text) OrElse nCountry.Text = nCountry.TextTip Then
                    nCountry.TextTip = value
                    nCountry.Text = ""
                Else
                    nCountry.TextTip = value
                End If
            Next
        End Set
    End Property

    ''' <summary>The hints of the city, state, postal code and country boxes, under the names the contacts page sets them by.</summary>
    Public Property LabelEditText2() As String
        Get
            Return TextCity
        End Get
        Set(ByVal value As String)
            TextCity = value
        End Set
    End Property
    Public Property LabelEditText3() As String
        Get
            Return TextProvince
        End Get
        Set(ByVal value As String)
            TextProvince = value
        End Set
    End Property
    Public Property LabelEditText4() As String
        Get
            Return TextPostalCode
        End Get
        Set(ByVal value As String)
            TextPostalCode = value
        End Set
    End Property
    Public Property LabelEditText5() As String
        Get
            Return TextCountry
        End Get
        Set(ByVal value As String)
            TextCountry = value
        End Set
    End Property

    ''' <summary>
    ''' These defaults are the hints CreateDictionary hands to new boxes. An mTextLineCount of 3
    ''' makes SetLocation give each entry five rows of mItemHeight.
    ''' </summary>
    Protected Overrides Sub InitVariable()
        MyBase.InitVariable()
        mType = Welmero.Device.ItemType.ContactAddress
        mTextLineCount = 3
        mText = "Address"
        mCity = "City"
        mTextProvince = "State/Province"
        mTextPostalCode = "Postal code"
        mTextCountry = "Country"
    End Sub
    Protected Overrides Sub SetSize()
        Dim dicKeyValues As Dictionary(Of ControlType, Control)
        Dim nCityWidth As Integer
        Me.SuspendLayout()
        For Each dicKeyValues In mDicKeyValues.Values
            dicKeyValues(ControlType.AddBtn).Size = mBtnSize
            dicKeyValues(ControlType.DelBtn).Size = mBtnSize
            dicKeyValues(ControlType.Label).Size = New Size(mLabelWidth, dicKeyValues(ControlType.Label).Height)
            ' With AutoSize, the main box fills the control's width after padding, the label, both
            ' buttons and three gaps are taken out; otherwise it uses the fixed mTextBoxWidth.
            If AutoSize Then
                dicKeyValues(ControlType.TextBox).Size = New Size(Me.Width - Padding.Horizontal - SpaceWidth * 3 - dicKeyValues(ControlType.Label).Width - dicKeyValues(ControlType.AddBtn).Width - dicKeyValues(ControlType.DelBtn).Width, dicKeyValues(ControlType.TextBox).Height)
            Else
                dicKeyValues(ControlType.TextBox).Size = New Size(mTextBoxWidth, dicKeyValues(ControlType.TextBox).Height)
            End If
            ' The city row shares the main box width less two gaps: city gets half, state and
            ' postal code a quarter each, and country the full width. For example, a 210 wide box
            ' with SpaceWidth 5 gives 200, so 100, 50 and 50, which with the two gaps fill 210
            ' again. Integer division can leave a few pixels over, and these end up in the gap
            ' before the right-aligned postal code box.
            nCityWidth = dicKeyValues(ControlType.TextBox).Width - SpaceWidth * 2
            dicKeyValues(ControlType.City).Size = New Size(nCityWidth \ 2, dicKeyValues(ControlType.City).Height)
            dicKeyValues(ControlType.Province).Size = New Size(nCityWidth \ 4, dicKeyValues(ControlType.Province).Height)
            dicKeyValues(ControlType.PostalCode).Size = New Size(nCityWidth \ 4, dicKeyValues(ControlType.PostalCode).Height)
            dicKeyValues(ControlType.Country).Size = New Size(dicKeyValues(ControlType.TextBox).Width, dicKeyValues(ControlType.Country).Height)
        Next
        ' Positions are recomputed from the new sizes. False is passed because layout is already
        ' suspended here.
        SetLocation(False)
        Me.ResumeLayout()
    End Sub
    Protected Overrides Sub SetLocation(ByVal blnLayout As Boolean)
        Dim nCount, nItemCount As Integer
        Dim dicKeyValues As Dictionary(Of ControlType, Control)
        Dim nAddressHeight As Integer
        If blnLayout Then Me.SuspendLayout()
        nItemCount = mDicKeyValues.Count
        nCount = 0
        ' Each entry is 2 + mTextLineCount rows of mItemHeight plus two mSpaceWidth gaps between
        ' its three rows, and entries are separated by mSpaceHeight. For example, mItemHeight 20,
        ' mSpaceWidth 5, mSpaceHeight 10 and two entries with no padding give 5 * 20 + 10 = 110
        ' per entry and a total height of 230.
        Me.Size = New Size(Me.Width, Padding.Vertical + (nItemCount - 1) * mSpaceHeight + nItemCount * (mItemHeight * (2 + mTextLineCount) + mSpaceWidth * 2))
        ' Entries are placed in mListKeys order, not dictionary order, so the list decides the
        ' display order.
        For Each nIndex As Integer In mListKeys
            dicKeyValues = mDicKeyValues.Item(nIndex)
            'address
            nAddressHeight = nCount * (mItemHeight * (2 + mTextLineCount) + mSpaceWidth * 2 + mSpaceHeight)

            ' The offset is the entry's position times one entry block plus mSpaceHeight. With the
            ' numbers above, the second entry starts 120 below the top padding.
            dicKeyValues(ControlType.Label).Location = New Point(Padding.Left, Padding.Top + nAddressHeight)
            dicKeyValues(ControlType.TextBox).Location = New Point(dicKeyValues(ControlType.Label).Right + mSpaceWidth, dicKeyValues(ControlType.Label).Top)
            ' Both buttons sit to the right of the main box, centred vertically within the first
            ' mItemHeight of the entry.
            dicKeyValues(ControlType.DelBtn).Location = New Point(dicKeyValues(ControlType.TextBox).Right + mSpaceWidth, dicKeyValues(ControlType.Label).Top + (mItemHeight - mBtnSize.Height) \ 2)
            dicKeyValues(ControlType.AddBtn).Location = New Point(dicKeyValues(ControlType.DelBtn).Right + mSpaceWidth, dicKeyValues(ControlType.Label).Top + (mItemHeight - mBtnSize.Height) \ 2)

            ' The city row starts mSpaceWidth below the main box. The postal code box is aligned
            ' to the main box's right edge rather than placed after the state box, and country
            ' takes the next row.
            dicKeyValues(ControlType.City).Location = New Point(dicKeyValues(ControlType.TextBox).Left, dicKeyValues(ControlType.TextBox).Bottom + mSpaceWidth)
            dicKeyValues(ControlType.Province).Location = New Point(dicKeyValues(ControlType.City).Right + mSpaceWidth, dicKeyValues(ControlType.City).Top)
            dicKeyValues(ControlType.PostalCode).Location = New Point(dicKeyValues(ControlType.TextBox).Right - dicKeyValues(ControlType.PostalCode).Width, dicKeyValues(ControlType.City).Top)
            dicKeyValues(ControlType.Country).Location = New Point(dicKeyValues(ControlType.TextBox).Left, dicKeyValues(ControlType.City).Bottom + mSpaceWidth)
            nCount += 1
        Next
        If blnLayout Then ResumeLayout()
    End Sub

    Protected Sub OnTextBoxAddress_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Changes made while mIsInitData is set are ignored, so loading data neither shows buttons
        ' nor raises the value-changed event.
        If Not Me.mIsInitData Then
            '如果最后一个空填时，添加一行
            Dim nTextBox As Welmero.Components.tbTextBox = CType(sender, Welmero.Components.tbTextBox)
            ' The sender's Tag is read as the entry key. The delete button appears for that entry,
            ' and the add button appears only when the entry is the last one in mListKeys.
            CType(Me.mDicKeyValues(CInt(nTextBox.Tag))(ControlType.DelBtn), Welmero.Components.tbButton).Visible = True
            If CInt(nTextBox.Tag) = mListKeys.Item(mListKeys.Count - 1) Then CType(Me.mDicKeyValues(CInt(nTextBox.Tag))(ControlType.AddBtn), Welmero.Components.tbButton).Visible = True
            OnValueChanged(Me, e)
        End If
    End Sub
    Protected Overridable Function CreateTextBoxAddress(ByVal index As Integer, ByVal tip As String) As Welmero.Components.tbTextBox
        Return CreateTextBoxAddress(index, tip, Nothing)
    End Function
    Protected Overridable Function CreateTextBoxAddress(ByVal index As Integer, ByVal tip As String, ByVal format As Welmero.Components.tbTextFormat) As Welmero.Components.tbTextBox
        Dim nObj As New Welmero.Components.tbTextBox()
        nObj.Tag = index
        ' This starting size is provisional; SetSize later sets the real width and keeps this
        ' height.
        nObj.Size = New Size(mLabelWidth, mItemHeight)
        nObj.BackColor = Color.White
        nObj.TextTip = tip
        nObj.TextFormat = format
        ' Removing the handler first keeps it from being attached twice, so one text change raises
        ' only one event.
        RemoveHandler nObj.TextChanged, AddressOf OnTextBoxAddress_TextChanged
        AddHandler nObj.TextChanged, AddressOf OnTextBoxAddress_TextChanged
        Me.Controls.Add(nObj)
        Return nObj
    End Function
    Protected Overrides Function CreateDictionary(ByVal index As Integer) As Dictionary(Of ControlType, Control)
        Dim nDic As Dictionary(Of ControlType, Control)
        nDic = MyBase.CreateDictionary(index)
        ' The main box from the base dictionary gets the address hint and the same change handler
        ' as the extra boxes. The handler is removed first so it is attached only once.
        With CType(nDic.Item(ControlType.TextBox), Welmero.Components.tbTextBox)
            .TextTip = mText
            '添加事件
            RemoveHandler .TextChanged, AddressOf OnTextBoxAddress_TextChanged
            AddHandler .TextChanged, AddressOf OnTextBoxAddress_TextChanged
        End With
        ' Dictionary.Add throws if a key is already present, so these four keys must not already
        ' be in the base dictionary. The postal code box is given the Num text format.
        nDic.Add(ControlType.City, CreateTextBoxAddress(index, mCity))
        nDic.Add(ControlType.Province, CreateTextBoxAddress(index, mTextProvince))
        nDic.Add(ControlType.PostalCode, CreateTextBoxAddress(index, mTextPostalCode, Welmero.Components.tbTextFormat.Num))
        nDic.Add(ControlType.Country, CreateTextBoxAddress(index, mTextCountry))
        Return nDic
    End Function
    ''' <summary>
    ''' A new entry starts with both buttons hidden; OnTextBoxAddress_TextChanged shows them once
    ''' its text changes.
    ''' </summary>
    Protected Overrides Sub AutoNewItem(ByVal index As Integer)
        With mDicKeyValues.Item(index)
            CType(.Item(ControlType.DelBtn), Welmero.Components.tbButton).Visible = False
            CType(.Item(ControlType.AddBtn), Welmero.Components.tbButton).Visible = False
        End With
    End Sub
    Protected Overrides Sub ClearText(ByVal index As Integer)
        ' After the base clearing, the four address boxes are emptied too, so no part of the entry
        ' keeps old text.
        MyBase.ClearText(index)
        With mDicKeyValues.Item(index)
            .Item(ControlType.City).Text = ""
            .Item(ControlType.Province).Text = ""
            .Item(ControlType.PostalCode).Text = ""
            .Item(ControlType.Country).Text = ""
        End With
    End Sub
    Protected Overrides Sub DelItem(ByVal index As Integer)
        MyBase.DelItem(index)
        ' When only one entry remains, its add button is made visible again, even if it had been
        ' hidden.
        If mListKeys.Count = 1 Then mDicKeyValues(mListKeys(0))(ControlType.AddBtn).Visible = True
    End Sub
End Class
End Namespace
