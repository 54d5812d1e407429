' Looks up the connected device's sales record by serial number and shows its purchase date,
' activation date, protection date and purchase country on the summary form. The parameterless
' GetSalesInfo downloads JSON and maps four keys into a SalesInfoPara. It returns Nothing on any
' failure. The ByRef GetSalesInfo gets a SalesInfoPara from GetDevice, passes it to
' UpdateProfilelable, and then stores it with IniSetting. The label and button methods can be
' called from worker threads because each one re-invokes itself on the UI thread when needed.
#Region " Imports "

Imports System.Globalization
Imports System.Text

Imports Welmero.SystemSettings
Imports Welmero.CoreFoundation
Imports Welmero.Components
Imports Welmero.Device
Imports Welmero.Resources
Imports Welmero.Utility
Imports Welmero.Images
Imports Welmero.Database

#End Region

Namespace Welmero.AppUnion
Partial Public Class iPhoneSummaryForm
    Inherits Welmero.Components.tbBaseGuiForm

#Region " Private Members "

    ''' <summary>
    ''' Prefix placed before the sale text in lblSaleValue by UpdateProfilelable and ShowSaleValue.
    ''' </summary>
    Private saleCaption As String

#End Region

#Region " Private Methods "

    Private Sub GetSalesInfo(ByRef saleValue As String, ByRef saleStatus As String)
        Dim salesinfoPara As SalesInfoPara = Nothing

        ' The labels are refreshed even when the lookup gives Nothing, so they fall back to N/A
        ' and the refresh button appears.
        salesinfoPara = GetDevice(physicalDevice.SerialNumber)
        UpdateProfilelable(salesinfoPara)

        ' Only a non-Nothing result is saved, keyed by the device Identifier, so a failed lookup
        ' never overwrites stored sales info.
        If salesinfoPara IsNot Nothing Then
            IniSetting.SetSalesInfo(physicalDevice.Identifier, salesinfoPara)
        End If

        salesinfoPara = Nothing
    End Sub

    ''' <summary>
    ''' Gives Nothing for a Nothing or empty response and for any exception. If the parsed JSON is
    ''' Nothing or has no keys, it returns a new SalesInfoPara before any field is set.
    ''' </summary>
    Private Function GetSalesInfo() As SalesInfoPara
        Dim strAPISalesInforUrl As String = ""
        Dim strSalesInfoContent As String = ""
        Dim salesInfoPara As SalesInfoPara = Nothing
        Try
            Dim serial As String = physicalDevice.SerialNumber
            strAPISalesInforUrl = ""
            strSalesInfoContent = CoreFoundation.Common.GetContentStringFromUrl(String.Format(strAPISalesInforUrl, serial), System.Text.Encoding.UTF8, 40000)
            ' A Nothing response and an empty response both count as no data.
            If strSalesInfoContent Is Nothing Then
                Return salesInfoPara
            ElseIf strSalesInfoContent.Length = 0 Then
                Return salesInfoPara
            Else
                Dim strPrefix As String = ""
                If strSalesInfoContent.StartsWith(strPrefix) Then
                    ' Keeps everything after the prefix; it is the same as
                    ' Substring(strPrefix.Length).
                    strSalesInfoContent = strSalesInfoContent.Substring(strPrefix.Length, strSalesInfoContent.Length - strPrefix.Length)
                End If
                If strSalesInfoContent.EndsWith("") Then
                    ' TrimEnd removes every trailing ')' character, not just one, so "{...}))"
                    ' becomes "{...}".
                    strSalesInfoContent = strSalesInfoContent.TrimEnd(New Char() {")"c})
                End If

                salesInfoPara = New SalesInfoPara
                ' If the parsed root is not a JsonObject, CType throws, and the Catch turns the
                ' whole result into Nothing.
                Dim itemsProfile As JsonObject = CType(Json.ParseJson(strSalesInfoContent), JsonObject)
                If itemsProfile Is Nothing Then
                    Return salesInfoPara
                End If
                If itemsProfile.Count = 0 Then
                    Return salesInfoPara
                End If
                ' The JSON keys do not match the field names. "Purchased Boot Up" fills
                ' LastUnbrickDate, which feeds the activation label. "Activation Date" fills
                ' CovEndDate, which feeds the protection label. A missing key becomes "", and a
                ' value that is not a JsonString throws.
                If itemsProfile.ContainsKey("Original Purchase Date") Then
                    salesInfoPara.PurchaseDate = (CType(itemsProfile("Original Purchase Date"), JsonString)).Value
                Else
                    salesInfoPara.PurchaseDate = ""
                End If

                If (itemsProfile.ContainsKey("Purchased Boot Up")) Then
                    salesInfoPara.LastUnbrickDate = (CType(itemsProfile("Purchased Boot Up"), JsonString)).Value
                Else
                    salesInfoPara.LastUnbrickDate = ""
                End If

                If itemsProfile.ContainsKey("Activation Date") Then
                    salesInfoPara.CovEndDate = (CType(itemsProfile("Activation Date"), JsonString)).Value
                Else
                    salesInfoPara.CovEndDate = ""
                End If

                If itemsProfile.ContainsKey("Purchased Country") Then
                    salesInfoPara.PurchCountry = (CType(itemsProfile("Purchased Country"), JsonString)).Value
                Else
                    salesInfoPara.PurchCountry = ""
                End If
            End If

            Return salesInfoPara
        Catch ex As Exception
            ' Any parse or cast failure discards partial results, so callers see either a full
            ' object or Nothing.
            salesInfoPara = Nothing
        End Try
        Return salesInfoPara
    End Function

    Private Sub UpdateProfilelable(ByVal itemInfo As SalesInfoPara)
        Dim prodDate As DateTime
        Dim activationDate As DateTime
        Dim expirationDate As DateTime

        ' Controls may only be touched on their UI thread, so calls from other threads are
        ' marshalled through Invoke and then return.
        If Me.InvokeRequired Then
            Me.Invoke(New UpdateProfileLabelHandler(AddressOf UpdateProfilelable), itemInfo)
            Return
        End If

        Try
            ' Start every label at N/A so that a field that fails below never keeps old text.
            Me.lblProductionDate.Text = purchaseCaption & Language.GetString("N/A")
            Me.lblOverProtectionDate.Text = protectionCaption & Language.GetString("N/A")
            Me.lblActivationDate.Text = activationDateCaption & Language.GetString("N/A")
            Me.lblSaleValue.Text = saleCaption & Language.GetString("N/A")
            ' The refresh button shows when the info is Nothing or any one of the four fields is
            ' empty, so the user can retry a partial result.
            If itemInfo Is Nothing OrElse itemInfo.CovEndDate.Length = 0 OrElse itemInfo.LastUnbrickDate.Length = 0 OrElse itemInfo.PurchaseDate.Length = 0 OrElse itemInfo.PurchCountry.Length = 0 Then
                btnRefreshSale.Visible = True
            Else
                btnRefreshSale.Visible = False
            End If

            If itemInfo Is Nothing Then
                Me.lblProductionDate.Text = purchaseCaption & Language.GetString("N/A")
                Me.lblOverProtectionDate.Text = protectionCaption & Language.GetString("N/A")
                Me.lblActivationDate.Text = activationDateCaption & Language.GetString("N/A")
                Me.lblSaleValue.Text = saleCaption & Language.GetString("N/A")
                Return
            End If

            ' When all four fields are empty, every label stays N/A.
            If itemInfo.CovEndDate.Length = 0 AndAlso itemInfo.LastUnbrickDate.Length = 0 AndAlso itemInfo.PurchaseDate.Length = 0 AndAlso itemInfo.PurchCountry.Length = 0 Then
                lblProductionDate.Text = purchaseCaption & Language.GetString("N/A")
                lblOverProtectionDate.Text = protectionCaption & Language.GetString("N/A")
                lblActivationDate.Text = activationDateCaption & Language.GetString("N/A")
                lblSaleValue.Text = saleCaption & Language.GetString("N/A")
                Return
            End If

            ' CDate parses with the current culture. A date it cannot parse throws into the
            ' Catch, so the labels after it stay N/A and the refresh button is shown.
            If String.IsNullOrEmpty(itemInfo.PurchaseDate) OrElse DateTime.Compare(CDate(itemInfo.PurchaseDate), CDate(DateTime.MinValue.ToShortDateString())) = 0 Then
                lblProductionDate.Text = purchaseCaption & Language.GetString("N/A")
            Else
                ' For example, 2020-03-05 under en-US gives "Mar. 05, 2020", because MMM uses the
                ' current culture's abbreviated month name.
                prodDate = CDate(itemInfo.PurchaseDate)
                lblProductionDate.Text = purchaseCaption & prodDate.ToString("MMM. dd, yyyy", CultureInfo.CurrentCulture)
            End If

            ' A date equal to DateTime.MinValue after the short-date round trip is treated as
            ' unset, as with the purchase date.
            If String.IsNullOrEmpty(itemInfo.LastUnbrickDate) OrElse DateTime.Compare(CDate(itemInfo.LastUnbrickDate), CDate(DateTime.MinValue.ToShortDateString())) = 0 Then
                lblActivationDate.Text = activationDateCaption & Language.GetString("N/A")
            Else
                activationDate = CDate(itemInfo.LastUnbrickDate)
                lblActivationDate.Text = activationDateCaption & activationDate.ToString("MMM. dd, yyyy", CultureInfo.CurrentCulture)
            End If

            ' The protection label is filled from CovEndDate.
            If String.IsNullOrEmpty(itemInfo.CovEndDate) OrElse DateTime.Compare(CDate(itemInfo.CovEndDate), CDate(DateTime.MinValue.ToShortDateString())) = 0 Then
                Me.lblOverProtectionDate.Text = protectionCaption & Language.GetString("N/A")
            Else
                expirationDate = CDate(itemInfo.CovEndDate)
                Me.lblOverProtectionDate.Text = protectionCaption & expirationDate.ToString("MMM. dd, yyyy", CultureInfo.CurrentCulture)
            End If

            ' A country that is only whitespace is treated as missing.
            If Trim(itemInfo.PurchCountry).Length <= 0 Then
                lblSaleValue.Text = saleCaption & Language.GetString("N/A")
            Else
                lblSaleValue.Text = saleCaption & GetCountryName(itemInfo.PurchCountry)
            End If

        Catch ex As Exception
            ' Labels after the failing step keep the N/A text set at the top.
            btnRefreshSale.Visible = True
        End Try
    End Sub

    ''' <summary>
    ''' The flag is inverted. True disables the panel and the refresh button while a refresh runs,
    ''' and False re-enables them.
    ''' </summary>
    Private Sub SetRefreshState(ByVal bEnabled As Boolean)

        If Me.InvokeRequired Then
            Invoke(New SetRefreshStateHandler(AddressOf SetRefreshState), bEnabled)

        Else
            ' Nothing in the Else runs on a worker thread, because the Invoke branch has already
            ' done the work on the UI thread.
            Me.tweakFlowPanel.Enabled = Not bEnabled
            Me.btnRefreshSale.Enabled = Not bEnabled
        End If
    End Sub

    Private Sub ShowSaleValue(ByVal salesValue As String, ByVal saleStatus As String)

        If Me.InvokeRequired Then
            Me.Invoke(New ShowSaleValueHandler(AddressOf ShowSaleValue), salesValue, saleStatus)
            Return
        End If

        Me.lblSaleValue.Text = saleCaption & salesValue
        ' Only the exact status "Activated:" leaves the panel and button in their current state.
        ' Any other status re-enables them through SetRefreshState(False).
        If saleStatus = "Activated:" Then
            Return
        End If
        SetRefreshState(False)

    End Sub


#End Region

End Class
End Namespace
