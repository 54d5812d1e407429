' Holds one shared set of regular-expression patterns plus a version string, and uses them to pull
' download links out of fetched share pages. GetInstance builds the instance once, loads values
' from an INI file through InitRegular, then RunUpdate starts a background thread. That thread
' downloads a fresh set, applies it through InitUpdate, and writes it back to the INI file through
' CheckAppVirsion when ReqRegular finds its version higher. Analyse115DownloadUrl fetches a page
' and feeds each stored pattern to RegexParse, which turns the matches into a sorted DataTable.
Imports System.Text.RegularExpressions
Imports System.Threading
Imports System.Text
Imports System.Web
Imports System.IO
Imports Welmero.CoreFoundation
Namespace Welmero.AppUnion
''' <summary>
''' All state lives in the single instance returned by GetInstance; the update thread writes the
''' properties while callers of Analyse115DownloadUrl may be reading them.
''' </summary>
Public Class RegularClass

#Region "单例实现"
    Shared _instance As RegularClass = Nothing
    ''' <summary>
    ''' Guards only creation of the instance; reads of _instance after it is set take no lock.
    ''' </summary>
    Shared ReadOnly lock As New Object
#End Region

#Region " 获取单例 "

    '同步实现单例
    Public Shared Function GetInstance() As RegularClass
        ' The outer check skips the lock once the instance exists; the inner check stops two
        ' threads that both passed the outer one from building two instances.
        If _instance Is Nothing Then
            '加锁，创建实例
            SyncLock lock
                If _instance Is Nothing Then
                    ' _instance is assigned before InitRegular and RunUpdate run, because
                    ' InitUpdate, ReqRegular and CheckAppVirsion read and write through _instance
                    ' rather than Me.
                    _instance = New RegularClass
                    _instance.InitRegular()
                    ' RunUpdate returns at once and the downloaded values arrive later on the
                    ' background thread, so the first callers see only what InitRegular loaded.
                    _instance.RunUpdate()
                End If
            End SyncLock
        End If

        Return _instance
    End Function

#End Region

#Region "脚本更新"
    Private updateThread As Thread
    ''' <summary>
    ''' The INI file read by InitRegular and written by CheckAppVirsion; when it names no existing
    ''' file, InitRegular loads nothing and GetUrl writes the file regardless of version.
    ''' </summary>
    Private iniFilePath As String
#End Region

#Region "属性"
    ''' <summary>
    ''' Must parse as a System.Version, such as "1.2.3", for ReqRegular to report an update; Nothing
    ''' or unparseable text makes ReqRegular return False.
    ''' </summary>
    Property Version() As String
    ''' <summary>
    ''' The four pattern properties are each used by Analyse115DownloadUrl as a single regex with
    ''' one named group.
    ''' </summary>
    Property RegularFor115Telecom() As String
    Property RegularFor115Unicom() As String
    Property RegularFor115CNC() As String
    Property RegularFor115Backup() As String
#End Region

#Region "初始化正则表达式脚本"
    ''' <summary>
    ''' 初始化正则脚本
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitRegular()
        Dim arrKeys() As String
        Dim IniSectionKey As String

        '读取默认正则内容
        Dim dic As Dictionary(Of String, String) = (New Dictionary(Of String, String))
        ' With no file, the properties stay Nothing until the background download fills them.
        If Not File.Exists(iniFilePath) Then Exit Sub
        arrKeys = IniClass.GetIniSectionAllKey(FeatureGate.StringTable.GetString(243656), iniFilePath)
        For Each IniSectionKey In arrKeys '依次读取各个Key
            ' Keys that InitUpdate's Select does not recognise are carried along and ignored
            ' there.
            dic.Add(IniSectionKey, IniClass.GetIniSectionKey(FeatureGate.StringTable.GetString(243674), IniSectionKey, iniFilePath))
        Next

        ' Values from the file are applied when no version is held yet or their version is newer
        ' than the one currently held.
        If String.IsNullOrEmpty(Version) OrElse ReqRegular(dic) Then
            ' The OrElse short-circuit matters: with Version still empty, ReqRegular's Version
            ' constructor would throw and it would return False, so the empty check is what lets
            ' the first load through.
            InitUpdate(dic)
        End If

        dic.Clear()
        dic = Nothing
    End Sub
#End Region

#Region "检查程序版本更新"
    ''' <summary>
    ''' 检查程序版本更新
    ''' </summary>
    ''' <remarks></remarks>
    Private Function CheckAppVirsion() As Boolean
        ' It checks nothing. It writes the five current values into one INI section and always
        ' returns False.
        Dim dic As Dictionary(Of String, String)
        dic = New Dictionary(Of String, String)

        '版本号
        dic.Add(FeatureGate.StringTable.GetString(243692), _instance.Version)

        '电信下载地址
        dic.Add(FeatureGate.StringTable.GetString(243710), _instance.RegularFor115Telecom)

        '联通下载地址
        dic.Add(FeatureGate.StringTable.GetString(243754), _instance.RegularFor115Unicom)

        'CNC下载地址
        dic.Add(FeatureGate.StringTable.GetString(243796), _instance.RegularFor115CNC)

        '备用下载地址
        dic.Add(FeatureGate.StringTable.GetString(243832), _instance.RegularFor115Backup)

        CheckAppVirsion = False

        For Each keyvalues As KeyValuePair(Of String, String) In dic
            IniClass.SetIniSectionKey(FeatureGate.StringTable.GetString(243874), keyvalues.Key, keyvalues.Value, iniFilePath)
        Next
    End Function
#End Region

#Region "更新正则表达式"
    ''' <summary>
    ''' 更新正则表达式
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub RunUpdate()

        '如果线程没有创建，创建线程
        If updateThread Is Nothing OrElse updateThread.ThreadState = Threading.ThreadState.Stopped Then
            ' A thread is created only when none exists or the previous one has stopped, so
            ' repeated calls do not run two downloads at once.
            updateThread = New Thread(AddressOf GetUrl)
            With updateThread
                ' Marked as a background thread so a pending download does not keep the process
                ' alive at exit.
                .IsBackground = True
                .Start()
            End With
        End If
    End Sub
#End Region

#Region "[Function] 获取更新数据"
    ''' <summary>
    ''' 获取更新数据
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GetUrl()
        Dim strContent As String
        Dim dic As Dictionary(Of String, String)
        Dim arrStatic As String()
        Dim strLine As String
        Try
            ' Everything from download to INI write sits in one Try with an empty Catch, so a
            ' network, parse or duplicate-key failure before InitUpdate silently leaves the
            ' startup values in place.
            strContent = Common.GetContentStringFromUrl(WebUrl.GetRegularUrl, Encoding.UTF8)
            ' CChar(vbCrLf) keeps only the first character, a carriage return, so the split is on
            ' CR and each piece after the first still starts with the LF that the next step
            ' strips.
            arrStatic = strContent.Split(CChar(vbCrLf))

            dic = New Dictionary(Of String, String)
            For Each strItem As String In arrStatic
                strLine = strItem.TrimStart(ControlChars.Cr).TrimStart(ControlChars.Lf)
                ' Each recognised line prefix maps to one key, and Replace removes every
                ' occurrence of the marker text, not just the leading one; a second line with the
                ' same prefix makes dic.Add throw and abandons the whole update.
                If strLine.StartsWith(FeatureGate.StringTable.GetString(243892)) Then
                    dic.Add(FeatureGate.StringTable.GetString(243912), strLine.Replace(FeatureGate.StringTable.GetString(243930), ""))
                End If
                If strLine.StartsWith(FeatureGate.StringTable.GetString(243950)) Then
                    dic.Add(FeatureGate.StringTable.GetString(243996), strLine.Replace(FeatureGate.StringTable.GetString(244040), ""))
                End If
                If strLine.StartsWith(FeatureGate.StringTable.GetString(244086)) Then
                    dic.Add(FeatureGate.StringTable.GetString(244130), strLine.Replace(FeatureGate.StringTable.GetString(244172), ""))
                End If
                If strLine.StartsWith(FeatureGate.StringTable.GetString(244216)) Then
                    dic.Add(FeatureGate.StringTable.GetString(244254), strLine.Replace(FeatureGate.StringTable.GetString(244290), ""))
                End If
                If strLine.StartsWith(FeatureGate.StringTable.GetString(244328)) Then
                    dic.Add(FeatureGate.StringTable.GetString(244372), strLine.Replace(FeatureGate.StringTable.GetString(244414), ""))
                End If
            Next

            ' ReqRegular must run before InitUpdate because it compares against the Version still
            ' held; once InitUpdate copies the downloaded version in, the two would be equal.
            Dim isUpdate As Boolean = ReqRegular(dic)
            ' Downloaded values are applied even when they are not newer; only the INI write below
            ' depends on isUpdate.
            InitUpdate(dic)
            ' A missing INI file is written whatever the version, so the next start has values to
            ' load.
            If isUpdate OrElse Not File.Exists(iniFilePath) Then
                CheckAppVirsion()
            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "[Function] 初始化更新数据"
    ''' <summary>
    ''' 初始化更新数据
    ''' </summary>
    ''' <param name="objPlist">更新数据</param>
    ''' <remarks></remarks>
    Private Sub InitUpdate(ByVal objPlist As Dictionary(Of String, String))
        Dim item As KeyValuePair(Of String, String)
        ' Keys that match none of the five cases are ignored, and a property whose key is absent
        ' keeps its value, so a partial set overwrites only what it contains.
        For Each item In objPlist
            Dim strKey As String
            strKey = item.Key.ToString()
            Select Case strKey
                Case FeatureGate.StringTable.GetString(244458)
                    _instance.Version = item.Value
                Case FeatureGate.StringTable.GetString(244476)
                    _instance.RegularFor115Telecom = item.Value
                Case FeatureGate.StringTable.GetString(244520)
                    _instance.RegularFor115Unicom = item.Value
                Case FeatureGate.StringTable.GetString(244562)
                    _instance.RegularFor115CNC = item.Value
                Case FeatureGate.StringTable.GetString(244598)
                    _instance.RegularFor115Backup = item.Value

            End Select
        Next
    End Sub
#End Region

#Region "[Bool] 获取更新"
    ''' <summary>
    ''' 获取更新
    ''' </summary>
    ''' <param name="dicRegular">更新数据</param>
    ''' <returns>[Boolean]是否有脚本更新</returns>
    ''' <remarks></remarks>
    Private Function ReqRegular(ByVal dicRegular As Dictionary(Of String, String)) As Boolean
        Dim IsUpdate As Boolean
        Dim strVersion As String
        Dim dicItems As KeyValuePair(Of String, String)

        strVersion = ""
        IsUpdate = False

        '判断是否有新版本
        Try
            If dicRegular IsNot Nothing Then
                For Each dicItems In dicRegular
                    Dim strKey As String
                    strKey = dicItems.Key.ToString()
                    ' Only the first key that matches is used.
                    If strKey = FeatureGate.StringTable.GetString(244640) Then
                        strVersion = dicItems.Value
                        Exit For

                    End If
                Next
                ' System.Version compares component by component as numbers, so "1.2.10" is newer
                ' than "1.2.9" where a string comparison would say otherwise. If no version key
                ' was found, strVersion stays "" and New Version("") throws, as it does when the
                ' held Version is Nothing; the Catch turns both cases into False.
                If New Version(strVersion) > New Version( _
                            _instance.Version) Then IsUpdate = True
            End If

        Catch ex As Exception

        End Try

        Return IsUpdate
    End Function
#End Region

#Region "[Dic(Of String,String)] 获取115更新"

    ''' <summary>
    ''' 从115分享页面分析115下载地址(文件下载地址，分享码页面获取无需运行此过程)
    ''' </summary>
    ''' <param name="url">具体文件的分享地址</param>
    ''' <returns>连接类型-下载地址</returns>
    ''' <remarks></remarks>
    Public Function Analyse115DownloadUrl(ByVal url As String, ByRef isOutTime As Boolean) As Dictionary(Of String, String)
        Dim dtResult As DataTable
        Dim strResult As String
        Dim dicResult As New Dictionary(Of String, String)
        ' A URL without the marker text returns an empty dictionary without any download, and
        ' isOutTime is left untouched.
        If url.Contains(FeatureGate.StringTable.GetString(244658)) = False Then
            Return dicResult
        Else
            strResult = Common.GetContentStringFromUrl(url, Encoding.UTF8)
        End If

        '通过正则解析，获取下载地址
        dtResult = RegexParse(strResult, New String() {_RegularFor115Telecom}, New String() {FeatureGate.StringTable.GetString(244678)})
        ' An unset pattern property is skipped inside RegexParse, which gives an empty table and
        ' no entry for that type. Otherwise, the first row whose decoded group value is not blank
        ' becomes that type's link.
        If Not dtResult Is Nothing AndAlso dtResult.Rows.Count > 0 Then
            For Each row As DataRow In dtResult.Rows
                Dim strUrl As String
                ' The captured text is URL-decoded before use, so percent-escaped links come back
                ' in plain form.
                strUrl = HttpUtility.UrlDecode(row(FeatureGate.StringTable.GetString(244696)).ToString)
                If strUrl.Trim().Length > 0 AndAlso Not dicResult.ContainsKey(Download115Type.Telecom.ToString) Then
                    dicResult.Add(Download115Type.Telecom.ToString(), strUrl)
                    Exit For
                End If
            Next
        End If

        '通过正则解析，获取下载地址
        dtResult = RegexParse(strResult, New String() {_RegularFor115Unicom}, New String() {FeatureGate.StringTable.GetString(244714)})
        ' Same steps as the block above, for the Unicom pattern and key.
        If Not dtResult Is Nothing AndAlso dtResult.Rows.Count > 0 Then
            For Each row As DataRow In dtResult.Rows
                Dim strUrl As String
                strUrl = HttpUtility.UrlDecode(row(FeatureGate.StringTable.GetString(244732)).ToString)
                If strUrl.Trim.Length > 0 AndAlso Not dicResult.ContainsKey(Download115Type.Unicom.ToString) Then
                    dicResult.Add(Download115Type.Unicom.ToString(), strUrl)
                    Exit For
                End If
            Next
        End If

        '通过正则解析，获取下载地址
        dtResult = RegexParse(strResult, New String() {_RegularFor115CNC}, New String() {FeatureGate.StringTable.GetString(244750)})
        ' Same steps again, for the CNC pattern and key.
        If Not dtResult Is Nothing AndAlso dtResult.Rows.Count > 0 Then
            For Each row As DataRow In dtResult.Rows
                Dim strUrl As String
                strUrl = HttpUtility.UrlDecode(row(FeatureGate.StringTable.GetString(244768)).ToString)
                If strUrl.Trim.Length > 0 AndAlso Not dicResult.ContainsKey(Download115Type.CNC.ToString) Then
                    dicResult.Add(Download115Type.CNC.ToString(), strUrl)
                    Exit For
                End If
            Next
        End If

        '通过正则解析，获取下载地址
        dtResult = RegexParse(strResult, New String() {_RegularFor115Backup}, New String() {FeatureGate.StringTable.GetString(244786)})
        ' Same steps again, for the backup pattern and key.
        If Not dtResult Is Nothing AndAlso dtResult.Rows.Count > 0 Then
            For Each row As DataRow In dtResult.Rows
                Dim strUrl As String
                strUrl = HttpUtility.UrlDecode(row(FeatureGate.StringTable.GetString(244804)).ToString)
                If strUrl.Trim.Length > 0 AndAlso Not dicResult.ContainsKey(Download115Type.Backup.ToString) Then
                    dicResult.Add(Download115Type.Backup.ToString(), strUrl)
                    Exit For
                End If
            Next
        End If

        '检查此115连接是否过期
        If dicResult.Count = 0 AndAlso strResult.IndexOf(FeatureGate.StringTable.GetString(244822)) > 0 Then
            ' isOutTime is only ever set to True here, so otherwise it keeps the caller's value;
            ' because of IndexOf > 0, a marker at the very start of the page does not count.
            isOutTime = True
        End If

        ' Holds up to four entries keyed by Download115Type names, and is empty when nothing
        ' matched.
        Return dicResult
    End Function

#End Region

#Region "[DataTable] 正则解析字符串"
    ''' <summary>
    ''' 正则解析字符串
    ''' </summary>
    ''' <param name="content">需要解析的字符串</param>
    ''' <param name="arrReg">使用的正则</param>
    ''' <param name="arrCols">列名</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function RegexParse(ByVal content As String, ByVal arrReg() As String, ByVal arrCols() As String) As DataTable
        Dim dtResult As DataTable '作为结果返回
        Dim regPattern As String
        Dim mchMatch As Match
        Dim rowNew As DataRow
        Dim groups As GroupCollection
        Dim strCol As String

        ' The table has three fixed columns: an Integer for the match position, then the pattern
        ' and the full match text. It gets one more column recording which named group captured,
        ' added only when arrCols is non-empty, and one column per non-blank name.
        dtResult = New DataTable(FeatureGate.StringTable.GetString(244844))
        dtResult.Columns.Add(New DataColumn(FeatureGate.StringTable.GetString(244874), GetType(Integer)))
        dtResult.Columns.Add(New DataColumn(FeatureGate.StringTable.GetString(244888), GetType(String)))
        dtResult.Columns.Add(New DataColumn(FeatureGate.StringTable.GetString(244906), GetType(String)))

        If arrCols.Length > 0 Then
            dtResult.Columns.Add(New DataColumn(FeatureGate.StringTable.GetString(244922), GetType(String)))
        End If

        For Each strCol In arrCols
            If Not strCol.Trim() = String.Empty Then
                ' A name equal to an existing column name makes Columns.Add throw.
                dtResult.Columns.Add(New DataColumn(strCol, GetType(String)))
            End If
        Next

        For Each regPattern In arrReg

            ' In VB, comparing Nothing with String.Empty gives True, so an unset pattern is
            ' skipped rather than passed to Regex.
            If Not regPattern = String.Empty Then
                ' IgnorePatternWhitespace makes unescaped spaces and # comments in a pattern
                ' insignificant, so literal spaces must be escaped. Multiline lets ^ and $ match
                ' at each line of the page, and Compiled builds a new compiled regex on every
                ' call.
                Dim reg As New Regex(regPattern, RegexOptions.Compiled Or RegexOptions.IgnorePatternWhitespace Or RegexOptions.Multiline)
                mchMatch = reg.Match(content)

                ' Matches are walked with NextMatch, one row each, so a pattern matching in three
                ' places gives three rows.
                While mchMatch.Success
                    groups = mchMatch.Groups

                    rowNew = dtResult.NewRow
                    rowNew.Item(FeatureGate.StringTable.GetString(244934)) = mchMatch.Index
                    rowNew.Item(FeatureGate.StringTable.GetString(244948)) = regPattern
                    rowNew.Item(FeatureGate.StringTable.GetString(244966)) = mchMatch.ToString()

                    For Each strCol In arrCols
                        If Not strCol.Trim() = String.Empty Then
                            ' For a name the pattern does not define, groups(name) returns an
                            ' unsuccessful group with empty text, so the column gets "" rather
                            ' than an exception.
                            rowNew.Item(strCol) = groups(strCol).ToString()
                            If Not groups(strCol).ToString() = String.Empty Then
                                ' This column ends up holding the last listed name whose group
                                ' captured non-empty text; with one name per call, as in
                                ' Analyse115DownloadUrl, it holds that name or stays DBNull.
                                rowNew.Item(FeatureGate.StringTable.GetString(244982)) = strCol
                            End If
                        End If
                    Next
                    dtResult.Rows.Add(rowNew)


                    mchMatch = mchMatch.NextMatch

                End While
            End If
        Next

        ' Sorting through DefaultView and copying with ToTable returns a new table in view order,
        ' so callers walking Rows see that order rather than the order in which matches were
        ' found.
        dtResult.DefaultView.Sort = FeatureGate.StringTable.GetString(244994)
        dtResult = dtResult.DefaultView.ToTable

        Return dtResult
    End Function
#End Region


End Class
End Namespace
