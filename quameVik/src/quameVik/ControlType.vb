' Lists kinds of form controls and address fields, numbered from zero.
Namespace quameVik

    Public Enum ControlType
        Label = 0
        TextBox
        ComboBox
        DateTimePicker
        DelBtn
        AddBtn
        City
        Province
        PostalCode
        Country
    End Enum

End Namespace
