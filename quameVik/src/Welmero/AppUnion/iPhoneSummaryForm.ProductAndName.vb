' Part of the device summary form that turns raw device properties into display text and lets the
' user edit the device name in place. The lookup functions map product type, value codes, color
' and serial number to localized strings through the form's Language object. Two of them also
' record state in form fields: GetValueText sets mValueFlag, and GetColorText sets
' mColorVariation. GetProductionDate reads a year digit and a two-digit week from the serial
' number and asks GetWeekDate for a matching calendar date. The rename handlers swap the info
' group for an edit box, and Enter, a panel click or Cancel hand off to ApplyNameChanged.
Imports Welmero.AppUnion.Helper
Imports System.Text
Imports System.Web.HttpUtility
Imports Welmero.Components
Imports Welmero.SharpZips

Namespace Welmero.AppUnion
Partial Public Class iPhoneSummaryForm
    Inherits Welmero.Components.tbBaseGuiForm

#Region "pirvate"

    ''' <summary>
    ''' Set to True at the start of every GetValueText call and cleared by only one of its cases, so
    ''' it records whether that case matched the most recent value.
    ''' </summary>
    Private mValueFlag As Boolean

#End Region

#Region "device info"

    Private Function GetProductName(ByVal productType As String) As String
        Dim strName As String = ""
        ' Null or empty input returns an empty name before the Select is reached.
        If String.IsNullOrEmpty(productType) Then
            Return strName
        End If

        Select Case productType
            Case ""
                strName = ""
            Case ""
                strName = ""
            Case ""
                strName = ""
            Case ""
                strName = ""
            Case ""
                strName = ""
            Case ""
                strName = ""
            Case ""
                strName = ""
            Case ""
                strName = ""
            Case ""
                strName = ""
            Case ""
                strName = ""
            Case ""
                strName = ""
            Case ""
                strName = ""
            Case ""
                strName = ""
            Case ""
                strName = ""
            Case ""
                strName = ""
            Case ""
                strName = ""
            Case ""
                strName = ""
            Case ""
                strName = ""
            Case ""
                strName = ""
            Case ""
                strName = ""
            ' Unrecognised product types are returned unchanged, so the raw type is shown instead
            ' of a blank.
            Case Else
                strName = productType
        End Select

        Return strName
    End Function

    Private Function GetValueText(ByVal value As String) As String
        Dim strText As String = ""
        Me.mValueFlag = True

        Select Case value
            Case ""
                strText = Me.Language.GetString("")
            Case ""
                strText = Me.Language.GetString("")
            Case ""
                strText = Me.Language.GetString("")
            Case ""
                strText = Me.Language.GetString("")
                Me.mValueFlag = False
            ' Values matching no case are shown exactly as given.
            Case Else
                strText = value
        End Select

        Return strText
    End Function

    Private Function GetColorText(ByVal color As String) As String
        Dim strColor As String = ""
        ' The variation field is stored before the text is chosen, so it always follows the last
        ' color looked up.
        Me.mColorVariation = CType(CInt(color), Welmero.Device.PHBDeviceColorVariation)

        Select Case color
            ' The comparison is against the text "1", so an input such as "01" falls through to
            ' Case Else.
            Case CStr(1)
                strColor = Me.Language.GetString("")
            Case CStr(2)
                strColor = Me.Language.GetString("")
            Case Else
                strColor = Me.Language.GetString("")
        End Select

        Return strColor
    End Function

    Private Function GetProductionDate(ByVal serialNumber As String) As String
        Dim strDate As String = ""

        ' Without a device or a serial number, the result stays empty.
        If Not String.IsNullOrEmpty(serialNumber) AndAlso Me.mDevice IsNot Nothing Then
            Dim chars As Char() = serialNumber.ToCharArray()
            ' For a serial whose characters at indexes 2, 3 and 4 are '8', '2' and '3', the year
            ' character is '8' and the week is "23".
            If chars IsNot Nothing AndAlso chars.Length > 5 Then
                If Not Char.IsDigit(chars(2)) OrElse Not Char.IsDigit(chars(3)) OrElse Not Char.IsDigit(chars(4)) Then
                    Return ""
                End If

                Dim yearChar As Char = chars(2)
                Dim strWeek As String = CStr(chars(3)) & CStr(chars(4))

                ' The year character is compared as text, and the branch taken sets the prefix
                ' placed before that digit.
                If CStr(yearChar) > "" Then
                    strDate = "" & CStr(yearChar)
                Else
                    strDate = "" & CStr(yearChar)
                End If

                strDate = String.Format(Me.Language.GetString(""), strDate, strWeek, Me.GetWeekDate(strDate, strWeek))
            End If
        End If

        ' The outer wrapping is applied only when a date was built, so invalid serials still
        ' return an empty string.
        If Len(strDate) > 0 Then
            strDate = String.Format("", strDate)
        End If

        Return strDate
    End Function

    Private Function GetWeekDate(ByVal year As String, ByVal week As String) As String
        Dim strResult As String = ""
        Try
            ' Val("23") gives 23, which adds 23 weeks to the date parsed from the year text. Any
            ' parse or range exception is swallowed, leaving the result empty.
            Dim dtDate As Date = DateAdd(DateInterval.WeekOfYear, Val(week), CDate(CStr(Val(year)) & ""))
            strResult = dtDate.ToString("")
        Catch ex As Exception
        End Try
        Return strResult
    End Function

#End Region

#Region "changer device name"

    ''' <summary>
    ''' Hides the name display and shows the edit box, seeded with the group box title as the
    ''' current name.
    ''' </summary>
    Private Sub btnChangeDeviceName_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnChangeDeviceName.Click
        Me.grpInfo.Visible = False
        Me.btnChangeDeviceName.Visible = False
        Me.pnlChangeNameValue.Visible = True
        Me.txtNameValue.Visible = True
        Me.txtNameValue.Text = Me.grpInfo.Text.ToString()
        Me.txtNameValue.Focus()

        Me.btnChangeCancel.Visible = True
    End Sub

    ''' <summary>
    ''' Only Enter commits the new name; every other key is ignored.
    ''' </summary>
    Private Sub txtNameValue_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)

        If e.KeyCode = Keys.Enter Then
            Me.ApplyNameChanged(False)
        End If
    End Sub

    ''' <summary>
    ''' Clicking the base panel commits the edit the same way Enter does.
    ''' </summary>
    Private Sub pnlBase_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pnlBase.Click
        Me.ApplyNameChanged(False)
    End Sub

    ''' <summary>
    ''' Cancel passes True, while Enter and the panel click pass False.
    ''' </summary>
    Private Sub btnChangeCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnChangeCancel.Click
        Me.ApplyNameChanged(True)
    End Sub

#End Region

End Class
End Namespace
