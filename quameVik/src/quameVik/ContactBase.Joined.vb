Namespace quameVik
''' <summary>
''' What the field boxes need and none of the pieces holds: the constructor that makes a box ready
''' (its tables, menu, sizes, the kind set by InitVariable, and its first row), and the name the
''' contacts page hands the phone's contact list by.
''' </summary>
Partial Public MustInherit Class ContactBase

    Protected Sub New()
        mDicKeyValues = New Dictionary(Of Integer, Dictionary(Of ControlType, Control))
        mListKeys = New List(Of Integer)
        mMenu = New Welmero.Components.tbContextMenuStrip()
        AddHandler mMenu.Opening, AddressOf OnLabelMenuShown
        mImageAdd = My.Resources.contact_btn_3_add
        mImageDel = My.Resources.contact_btn_3_del
        mBtnSize = New Size(16, 16)
        mSpaceWidth = 5
        mSpaceHeight = 4
        mLabelWidth = 80
        mTextBoxWidth = 220
        mItemHeight = 24
        mMinWidth = 120
        mMinHeight = 24
        mLabelText = String.Empty
        mLabelDefault = String.Empty
        mLabelEditText = String.Empty
        mLabelType = Welmero.Device.LabelType.Other
        mCanEdit = True
        InitVariable()
        AddItem()
    End Sub

    ''' <summary>Gives the box the phone's contact list its labels come from.</summary>
    Public Sub Initial(ByVal contactDB As Welmero.Device.iPhoneContact)
        Me.ContactDB = contactDB
    End Sub

End Class
End Namespace
