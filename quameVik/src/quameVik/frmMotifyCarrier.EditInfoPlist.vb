' Unpacks a .tsch archive into a folder named after it without the extension, rewrites carrier
' keys in two property lists inside that folder, and packs the folder back to the original archive
' path. Both functions follow the same order: delete any old folder, unzip, delete the archive,
' choose plist paths by CarrierLanguage, edit and write each list, then repack. EditInfoPlist also
' copies three images and their @2x variants into the folder before editing. A missing list or key
' returns False before packing, so the archive stays deleted and the folder stays unpacked.
Namespace quameVik
Partial Public Class frmMotifyCarrier
    Inherits frmDeviceBase

    ''' <summary>
    ''' Sets CarrierName to package &amp; "_1" and CFBundleIdentifier to package in both lists; with
    ''' package "ctc", CarrierName becomes "ctc_1".
    ''' </summary>
    Private Function EditInfoPlist_English(ByVal strTSName As String, ByVal strPic As String) As Boolean
        ' Removes every ".tsch" in the path, so "C:\x\ctc.tsch" becomes the folder "C:\x\ctc".
        Dim newTSName As String = strTSName.Replace(".tsch", "")
        Dim strInfo_TS As String = ""
        Dim strInfo_FSO As String = ""

        ' Clears earlier unpacked contents so the unzip starts from an empty folder.
        If System.IO.Directory.Exists(newTSName) Then
            System.IO.Directory.Delete(newTSName, True)
        End If

        ' A zero result counts as failure, and the archive is not deleted in that case.
        If Welmero.CoreFoundation.Utility.unzip(strTSName, newTSName) = 0 Then
            Return False
        End If
        ' The archive is removed here and only recreated by PackFiles at the end.
        System.IO.File.Delete(strTSName)

        ' The two paths differ only in letter case; the language decides which one goes to
        ' ReadPlist_managed and which to ReadPlist.
        If CarrierLanguage = "English" Then
            strInfo_TS = System.IO.Path.Combine(newTSName, "Info.plist")
            strInfo_FSO = System.IO.Path.Combine(newTSName, "info.plist")
        ElseIf CarrierLanguage = "Chinese" Then
            strInfo_TS = System.IO.Path.Combine(newTSName, "info.plist")
            strInfo_FSO = System.IO.Path.Combine(newTSName, "Info.plist")
        End If

        ' DirectCast passes Nothing through to the check below, but a non-dictionary result throws
        ' instead of returning False.
        Dim dicCarrierBundleInfoArray As Dictionary(Of Object, Object) =
            DirectCast(Welmero.Device.CoreFoundation.ReadPlist_managed(strInfo_TS), Dictionary(Of Object, Object))
        If dicCarrierBundleInfoArray Is Nothing Then Return False

        If dicCarrierBundleInfoArray.ContainsKey("CarrierName") Then
            dicCarrierBundleInfoArray.Item("CarrierName") = package & "_1"
        Else
            Return False
        End If

        If dicCarrierBundleInfoArray.ContainsKey("CFBundleIdentifier") Then
            dicCarrierBundleInfoArray.Item("CFBundleIdentifier") = package
        Else
            Return False
        End If
        ' This list is written before the second one is checked, so a later False leaves it
        ' already changed on disk.
        Welmero.Device.CoreFoundation.WritePlist(dicCarrierBundleInfoArray, strInfo_TS)

        Dim dicCarrierInfoArray As Dictionary(Of Object, Object) =
            DirectCast(Welmero.Device.CoreFoundation.ReadPlist(strInfo_FSO), Dictionary(Of Object, Object))
        If dicCarrierInfoArray Is Nothing Then Return False

        If dicCarrierInfoArray.ContainsKey("CarrierName") Then
            dicCarrierInfoArray.Item("CarrierName") = package & "_1"
        Else
            Return False
        End If

        If dicCarrierInfoArray.ContainsKey("CFBundleIdentifier") Then
            dicCarrierInfoArray.Item("CFBundleIdentifier") = package
        Else
            Return False
        End If
        Welmero.Device.CoreFoundation.WritePlist(dicCarrierInfoArray, strInfo_FSO)

        ' Rebuilds the archive at its original path from the edited folder.
        Welmero.CoreFoundation.Utility.PackFiles(strTSName, newTSName)

        Return True
    End Function

    ''' <summary>
    ''' 修改Info.Plist
    ''' </summary>
    ''' <param name="strTSPath"></param>
    ''' <param name="strTSFolder"></param>
    ''' <param name="strPic"></param>
    ''' <param name="strFSOPIcPath"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function EditInfoPlist(ByVal strTSPath As String, ByVal strTSFolder As String, ByVal strPic As String,
                                   ByVal strFSOPIcPath As String, ByVal strTutSettingPath As String) As Boolean
        ' Used both as the unzip target and as the folder that is repacked.
        Dim savePath As String = strTSPath.Replace(".tsch", "")
        Dim strInfo_TS As String = ""
        Dim strInfo_FSO As String = ""
        Dim strTSName As String = ""
        Dim newFsoImageName As String = ""
        Dim strTutSettingName As String = ""

        If System.IO.Directory.Exists(savePath) Then
            System.IO.Directory.Delete(savePath, True)
        End If

        '解包ctc.tsch
        If Welmero.CoreFoundation.Utility.unzip(strTSPath, savePath) = 0 Then
            Return False
        End If
        System.IO.File.Delete(strTSPath)

        If CarrierLanguage = "English" Then
            strInfo_TS = System.IO.Path.Combine(savePath, "Info.plist")
            strInfo_FSO = System.IO.Path.Combine(savePath, "info.plist")
            strTSName = "CarrierIcon.png"
            newFsoImageName = "FSO_Carrier.png"
            strTutSettingName = "TutorialSetting.png"
        ElseIf CarrierLanguage = "Chinese" Then
            strInfo_TS = System.IO.Path.Combine(savePath, "info.plist")
            strInfo_FSO = System.IO.Path.Combine(savePath, "Info.plist")
            strTSName = "CarrierIcon.png"
            newFsoImageName = "FSO_Carrier.png"
            strTutSettingName = "TutorialSetting.png"
        End If

        System.IO.File.Copy(strPic, System.IO.Path.Combine(savePath, strTSName), True)
        System.IO.File.Copy(strPic.Replace(".png", "@2x.png"), System.IO.Path.Combine(savePath, strTSName.Replace(".png", "@2x.png")), True)
        System.IO.File.Copy(strFSOPIcPath, System.IO.Path.Combine(savePath, newFsoImageName), True)
        System.IO.File.Copy(strFSOPIcPath.Replace(".png", "@2x.png"), System.IO.Path.Combine(savePath, newFsoImageName.Replace(".png", "@2x.png")), True)
        System.IO.File.Copy(strTutSettingPath, System.IO.Path.Combine(savePath, strTutSettingName), True)
        System.IO.File.Copy(strTutSettingPath.Replace(".png", "@2x.png"), System.IO.Path.Combine(savePath, strTutSettingName.Replace(".png", "@2x.png")), True)

        'Replace CarrierName
        Dim oDicTS As Dictionary(Of Object, Object) = DirectCast(Welmero.Device.CoreFoundation.ReadPlist_managed(strInfo_TS),
            Dictionary(Of Object, Object))
        If oDicTS Is Nothing Then Return False

        If oDicTS.ContainsKey("CarrierName") Then
            oDicTS.Item("CarrierName") = package & "_1"
        Else
            Return False
        End If

        ' Unlike EditInfoPlist_English, this function requires and sets CFBundleName, not
        ' CFBundleIdentifier.
        If oDicTS.ContainsKey("CFBundleName") Then
            oDicTS.Item("CFBundleName") = package
        Else
            Return False
        End If
        Welmero.Device.CoreFoundation.WritePlist(oDicTS, strInfo_TS)

        ' The second list is read with ReadPlist, not the managed reader, and must pass the same
        ' key checks.
        Dim dicCarrierInfoArray As Dictionary(Of Object, Object) =
            DirectCast(Welmero.Device.CoreFoundation.ReadPlist(strInfo_FSO), Dictionary(Of Object, Object))
        If dicCarrierInfoArray Is Nothing Then Return False

        If dicCarrierInfoArray.ContainsKey("CarrierName") Then
            dicCarrierInfoArray.Item("CarrierName") = package & "_1"
        Else
            Return False
        End If

        If dicCarrierInfoArray.ContainsKey("CFBundleName") Then
            dicCarrierInfoArray.Item("CFBundleName") = package
        Else
            Return False
        End If

        Welmero.Device.CoreFoundation.WritePlist(dicCarrierInfoArray, strInfo_FSO)
        ' Packing happens only after both lists were written, so the images and edits go into the
        ' archive together.
        Welmero.CoreFoundation.Utility.PackFiles(strTSPath, savePath)

        Return True
    End Function

End Class

End Namespace
