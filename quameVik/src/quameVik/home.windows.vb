' Builds a device's sales and coverage summary and checks whether a storage path on the device
' holds files. LoadDeviceInfo starts a background thread running LoadInfo. LoadInfo reads the
' stored sales record for the device's identifier, adds label/value rows to mDeviceSalesInfo and
' saves the record back. BackUpOverSellPara fetches the same kind of record from a URL built from
' the serial number and parses its JSON. LocalizeError and LocalizeSalesInfoDisplay map known
' strings to display text and return unknown ones unchanged.
#Region "Imports"

Imports System.Threading
Imports Welmero.CoreFoundation
Imports System.Globalization
Imports System.Text

#End Region

Namespace quameVik
Partial Public Class frmSummary
    Inherits frmDeviceBase

#Region "Fields"

    ''' <summary>
    ''' Keeps the worker from the last LoadDeviceInfo call so a later call can abort it if it is
    ''' still running.
    ''' </summary>
    Private LoadInfoThread As Thread
    ''' <summary>
    ''' Written only by LocalizeSalesInfoDisplay, so it reflects the most recent string passed
    ''' there.
    ''' </summary>
    Private ProhibitiveSearch As Boolean
    ''' <summary>
    ''' Two-column table of label and value rows; if it is Nothing when LoadInfo runs, Rows.Add
    ''' throws and LoadInfo's outer Catch hides the failure.
    ''' </summary>
    Private mDeviceSalesInfo As DataTable

#End Region

#Region "Methods"

    ''' <summary>
    ''' Callers get an empty string rather than Nothing when LsDirectory does not report the path on
    ''' mDevice.
    ''' </summary>
    Private Function GetStoragePath() As String

        Dim lStringPath As String = RS("s2OlJwR#m2jiVze#42/zuvxj4lGq!TP*Ed28X3u4")

        Return If(Not LsDirectory(mDevice, lStringPath), String.Empty, lStringPath)

    End Function

    Private Function CheckIsJailbroken() As Boolean

        Dim lPath As String = GetStoragePath()

        ' AndAlso short-circuits, so GetFiles is called only when the directory count is above
        ' zero; the If(..., True, False) returns the same value as the condition.
        Return If(GetDirectoryCount(lPath) > 0 AndAlso mDevice.GetFiles(lPath, True).Length > 0, True, False)

    End Function

#End Region

    Private Sub LoadDeviceInfo()

        ' Errors from checking or aborting the old thread are swallowed, so a new worker is always
        ' created and started below.
        Try
            If LoadInfoThread IsNot Nothing Then
                If LoadInfoThread.ThreadState <> ThreadState.Stopped Then
                    LoadInfoThread.Abort()
                End If
            End If
        Catch ex As Exception
        End Try

        LoadInfoThread = New Thread(New ParameterizedThreadStart(AddressOf LoadInfo))

        ' A background thread does not stop the process from exiting while a load is unfinished.
        LoadInfoThread.IsBackground = True

        ' Started with no argument, so obj in LoadInfo is Nothing, and LoadInfo never reads it.
        LoadInfoThread.Start()

    End Sub

    ''' <summary>
    ''' Runs on the worker thread and writes to mDeviceSalesInfo from there; any exception ends it
    ''' silently, possibly after only some rows were added.
    ''' </summary>
    Private Sub LoadInfo(ByVal obj As Object)

        Try
            Dim mSalesInfoPara As SalesInfoPara = IniSetting.GetSalesInfo(mDevice.Identifier)

            ' With no stored record, no rows are added and nothing is saved.
            If mSalesInfoPara Is Nothing Then
                Return
            End If

            ' IIf evaluates both branches, so the placeholder text is looked up even when a
            ' purchase date exists.
            Dim PurchaseDatestr As String = CStr(IIf(String.IsNullOrEmpty(mSalesInfoPara.PurchaseDate), Language.GetString(RS("wGxL4tWD6x7h*Em")), mSalesInfoPara.PurchaseDate))


            mDeviceSalesInfo.Rows.Add(Language.GetString(RS("SH2F5muAuHLD7m4B3dnv")) & Language.GetString(RS("LSR2haeZY+UB3U38EUTO")), PurchaseDatestr)


            mDeviceSalesInfo.Rows.Add(Language.GetString(RS("H4vMzf6Q6MV9X+CV53zY")) & Language.GetString(RS("fyr*#XreNKFJjd81bfjG")), If(String.IsNullOrEmpty(mSalesInfoPara.CovEndDate), Language.GetString(RS("2dS60CYdL1+5QTk3NJ3d")), mSalesInfoPara.CovEndDate))

            ' Starts as the raw code so that the row still shows it when RegionInfo rejects the
            ' value; a valid code such as "US" is replaced by its DisplayName.
            Dim strCountryCode As String = mSalesInfoPara.PurchCountry

            Try

                If Not String.IsNullOrEmpty(mSalesInfoPara.PurchCountry) Then
                    Dim reg As New RegionInfo(mSalesInfoPara.PurchCountry)
                    strCountryCode = reg.DisplayName
                End If
            Catch ex As Exception
            End Try

            mDeviceSalesInfo.Rows.Add(Language.GetString(RS("cOiHIJMIn9NPYa2ZWD+Q")) & Language.GetString(RS("6W8U4fZPCQTf96U1GEs2")), strCountryCode)


            ' Saves the same record object that was read, unchanged by this method.
            IniSetting.SetSalesInfo(mDevice.Identifier, mSalesInfoPara)

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Returns Nothing for an empty response, empty or failed JSON, or any exception; otherwise a
    ''' record whose four fields are all set, with "" for absent keys.
    ''' </summary>
    Private Function BackUpOverSellPara() As SalesInfoPara

        Dim mSalesInfoPara As SalesInfoPara = Nothing

        Try

            Dim mSerialNumber As String = mDevice.SerialNumber

            Dim keyValuePairs As JsonObject

            Dim strPath As String = RS("D5Q*yyxzfnQPjNrfDsZUMk+8vwE5p#XhTO0lAVcgp#VCFRALmwse a#thvI5bxYw")

            ' The serial number fills the {0} placeholder of the URL format string.
            Dim strLocalData As String = Utility.GetContentStringFromUrl(String.Format(strPath, mSerialNumber), Encoding.UTF8, 40000)

            If strLocalData Is Nothing OrElse strLocalData.Length = 0 Then
                Return mSalesInfoPara
            End If

            Dim strFlag As String = RS("Lil  kVUYjZ3Jt+r9xsPIg==")

            ' Removes a leading wrapper and then every trailing ')' character, so only the JSON
            ' body reaches the parser.
            If strLocalData.StartsWith(strFlag) Then
                strLocalData = strLocalData.Substring(strFlag.Length, strLocalData.Length - strFlag.Length)
            End If

            If strLocalData.EndsWith(RS("81bigA==")) Then
                strLocalData = strLocalData.TrimEnd(New Char() {")"c})
            End If

            keyValuePairs = JsonParser.ParseString(strLocalData)

            If keyValuePairs Is Nothing OrElse keyValuePairs.Count = 0 Then
                Return mSalesInfoPara
            End If

            mSalesInfoPara = New SalesInfoPara()

            If keyValuePairs.ContainsKey(RS("X7S96bJU8fsyN12AenQE")) Then

                ' CType throws if the value is not a JsonString; the Catch then discards the whole
                ' record, not only this field.
                mSalesInfoPara.PurchaseDate = CType(keyValuePairs.Item(RS("snbzzpe0kHkLwaAThA5D")), JsonString).Value
            Else
                mSalesInfoPara.PurchaseDate = ""

            End If

            If keyValuePairs.ContainsKey(RS("URaqWeGIlp7AXL8JiUTA")) Then
                mSalesInfoPara.LastUnbrickDate = CType(keyValuePairs.Item(RS("ln04DUiGuzrnyboCtYJH")), JsonString).Value

            Else
                mSalesInfoPara.LastUnbrickDate = ""

            End If

            If keyValuePairs.ContainsKey(RS("4e+vLGTAl0JljRBgJrE=")) Then
                mSalesInfoPara.CovEndDate = CType(keyValuePairs.Item(RS("4e+vLGTAl0JljRBgJrE=")), JsonString).Value
            Else
                mSalesInfoPara.CovEndDate = ""
            End If

            If keyValuePairs.ContainsKey(RS("lHSgqqn#zt13/lVBMTbN")) Then
                mSalesInfoPara.PurchCountry = CType(keyValuePairs.Item(RS("lHSgqqn#zt13/lVBMTbN")), JsonString).Value
            Else
                mSalesInfoPara.PurchCountry = ""
            End If

        Catch ex As Exception
            mSalesInfoPara = Nothing
        End Try

        Return mSalesInfoPara
    End Function

#Region "Methods"

    ''' <summary>
    ''' Nothing or empty input returns String.Empty before the Select runs; matched values map to
    ''' fixed text, and any other value is returned unchanged.
    ''' </summary>
    Private Function LocalizeError(ByVal error_str As String) As String

        Dim ret_str As String = String.Empty

        If String.IsNullOrEmpty(error_str) Then
            Return ret_str
        End If

        Select Case error_str

            Case RS("tf4 h0dXOmpl6JLh5gOXb7Gbkuxx4YuNt01Ln5H 9W85svXwL_cke85BJfjJT2Y")
                ret_str = RS("0NAGVx    WHuyigJzybKo")
            Case RS("BxYKfWq6e2s9P*9i9tyj4DQor/9zO8ca")
                ret_str = RS("rVfBSwn 022whh5tj6MRW")

            Case RS("iYw5qFiZKYczQXWLKULKSQ==")
                ret_str = RS("AXt+lrGH67 ZB5MpeE0 Q")

            Case RS("Z7BM0/w5CG3B4hP3+5GPfv*7M72t170 tsNoB+e /L+6O24fHYp4m40eq2y5/lC13U ")
                ret_str = RS("m7DSV6I5wG00*SjiFvtC")
            Case RS("Akq6rgcB NC    RemU R=")
                ret_str = RS("mbaWQqPUw92veRchTqBm")
            Case RS("XKisVVKUgycMMZfE818gbg==")
                ret_str = RS("A8Tx1URZ*DGm2MvS1yoR")
            Case RS("wfCa*sB+uCcL08jYYEZmXjuBB4VJBBgv3syzgjk5V25v")
                ret_str = RS("IAzZ/K8+CxvkBtctbkSl")

            Case RS("NBv33Vc6cb3C127YLO+5Ww==")
                ret_str = RS("NjWRtO/fBqQ/9UI73ZdU")

            Case ""
                ret_str = ""
            Case ""
                ret_str = ""
            Case ""
                ret_str = ""
            Case ""
                ret_str = ""
            Case ""
                ret_str = ""
            Case ""
                ret_str = ""
            Case ""
                ret_str = ""
            Case ""
                ret_str = ""
            Case ""
                ret_str = ""
            Case ""
                ret_str = ""
            Case ""
                ret_str = ""
            Case ""
                ret_str = ""
            Case ""
                ret_str = ""
            Case ""
                ret_str = ""
            Case ""
                ret_str = ""
            Case ""
                ret_str = ""
            Case ""
                ret_str = ""
            Case ""
                ret_str = ""
            Case ""
                ret_str = ""

            Case Else

                ret_str = error_str

        End Select

        Return ret_str

    End Function

#End Region

    Private Function LocalizeSalesInfoDisplay(ByVal lstr As String) As String

        Dim ret_str As String = ""

        ' Reset on every call; only the fourth case below clears it, so any other input, including
        ' an unmatched one, leaves it True.
        ProhibitiveSearch = True

        Select Case lstr

            Case RS("HoPx9A==")

                ret_str = Language.GetString(RS("i+bveEQ54JimnX7grTyNK2mikB28C1SG0Vd2YY1 /k="))

            Case RS("HIKoXj/8G/OPe RxIayG")

                ret_str = Language.GetString(RS("+pFgky8Ol1fSaX51o8b9tJ5NkyQdPewcBmoI0xk="))

            Case RS("ljiSJI+8k7wH1jjqAHD2")

                ret_str = Language.GetString(RS("XV62XaSYMRYhwYbIm3PhGq+WMtnX867k"))

            Case RS("24 LxKb6mL WSDEwjURohS1gKmT84HfiP/NBM=")

                ret_str = Language.GetString(RS("QLXamcfxqOULHVqdMO7P4pWERU070l1/BF0="))

                ProhibitiveSearch = False

            Case Else

                ' Unmatched values are displayed as given, without a Language lookup.
                ret_str = lstr

        End Select

        Return ret_str

    End Function

End Class
End Namespace
