' Runs a scan-and-repair pass over files on a connected device as a background worker, reporting
' each phase through progress events. OnDoWork lists device files and checks each one with
' GetSpringboardVersion, then gathers unresolved paths with ListOrphanedFiles, and after the user
' confirms it deletes flagged files and rewrites lists on the device with CopyBackupToPhone. The
' three helpers share one pattern: download a device file to a unique temp path, read it as text,
' pull a value by key with Utility.SearchXmlByKey, test paths with mDevice.Exists, then delete the
' temp copy. The device handle mDevice comes from the base worker.
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports System.IO
Imports Welmero.Device


Namespace quameVik

Public Class RepairSpringboard
	Inherits tbBackgroundWorker

	Public Sub New(ByVal app As Welmero.Components.IApplication, ByVal device As Welmero.Device.iPhoneDevice, ByVal item As Welmero.Components.tbButton)
		MyBase.New(app, device, item)
	End Sub
	''' <summary>
	''' Reads a path from the downloaded file under one key, trying a second key if the first yields
	''' nothing, and returns that path only when it is absent from the device. If the download fails
	''' or no path is found, bRet stays True and the result is an empty string.
	''' </summary>
	Private Function GetSpringboardVersion(ByVal backupname As String) As String
		Dim bRet As Boolean = True
		Dim ver As String = ""
		' A fresh Guid gives every call its own temp file, so repeated calls never overwrite each
		' other's downloaded copy.
		Dim tmppath As String = Folder.TempFolder & Guid.NewGuid.ToString("")
		Dim tmp As String = ""
		If backupname.EndsWith("", StringComparison.OrdinalIgnoreCase) AndAlso mDevice.DownFromPhone(backupname, tmppath) Then
			Dim content As String = ""
			Using sr As New StreamReader(tmppath)
				content = sr.ReadToEnd()
			End Using
			tmp = Utility.SearchXmlByKey(content, "")
			If tmp.Length = 0 Then
				tmp = Utility.SearchXmlByKey(content, "")
			End If
			If tmp.Length = 0 Then
				bRet = True
			Else
				bRet = mDevice.Exists(tmp)
			End If
		End If
		' Cleanup runs whether or not the download succeeded, so no temp copy is left behind.
		If File.Exists(tmppath) Then
			File.Delete(tmppath)
		End If
		If Not bRet Then
			ver = tmp
		End If

		Return ver

	End Function
	''' <summary>
	''' Returns the colon-separated paths stored under one key that no longer exist on the device. A
	''' path not ending in ".pod", a failed download or an empty value gives an empty array. For
	''' example, a value "a:b:c" where only b exists returns {"a", "c"}.
	''' </summary>
	Private Function ListOrphanedFiles(ByVal pbpath As String) As String()
		Dim files As New List(Of String)
		Dim GTMDPath As String = Folder.TempFolder & Guid.NewGuid.ToString("")
		Dim filestring As String = ""

		If pbpath.EndsWith(".pod", StringComparison.OrdinalIgnoreCase) AndAlso mDevice.DownFromPhone(pbpath, GTMDPath) Then
			Dim content As String = ""
			Using sr As New StreamReader(GTMDPath)
				content = sr.ReadToEnd()
			End Using
			filestring = Utility.SearchXmlByKey(content, "")
			If filestring.Length > 0 Then
				Dim items() As String
				items = filestring.Split(":"c)
				For Each item As String In items
					If Not mDevice.Exists(item) Then
						files.Add(item)
					End If
				Next
			End If

			Try
				File.Delete(GTMDPath)
			Catch ex As Exception
			End Try
		End If
		' Repeats the delete in case the copy is still present; exceptions are swallowed so
		' cleanup never aborts the scan.
		If File.Exists(GTMDPath) Then
			Try
				File.Delete(GTMDPath)
			Catch ex As Exception
			End Try
		End If
		Return files.ToArray
	End Function
	''' <summary>
	''' Applies the opposite filter to ListOrphanedFiles: keeps only the listed paths that exist,
	''' writes the edited text back and uploads it over the original device file. Returns True only
	''' when the download, a non-empty value and the upload all succeed.
	''' </summary>
	Private Function CopyBackupToPhone(ByVal backupfile As String, ByVal files As Collection) As Boolean
		Dim bRet As Boolean = False
		Dim GTMDPath As String = Folder.TempFolder & Guid.NewGuid.ToString("")
		Dim filestring As String = ""

		If mDevice IsNot Nothing AndAlso mDevice.IsConnected AndAlso mDevice.DownFromPhone(backupfile, GTMDPath) Then
			Dim content As String = ""
			Using sr As New StreamReader(GTMDPath)
				content = sr.ReadToEnd()
			End Using
			filestring = Utility.SearchXmlByKey(content, "")
			If filestring.Length > 0 Then

				Dim newfilestring As String = ""
				Dim items() As String
				items = filestring.Split(":"c)
				For Each item As String In items
					If mDevice.Exists(item) Then
						newfilestring &= item & ":"
					End If
				Next
				' The loop appends a colon after every kept item, so the final one is trimmed;
				' "a:b:c" with a and c present becomes "a:c".
				newfilestring = newfilestring.TrimEnd(":"c)
				' Replace changes every occurrence of the old value text in the document, not just
				' the one under the key.
				content = content.Replace(filestring, newfilestring)
				Using sw As New StreamWriter(GTMDPath, False, System.Text.Encoding.UTF8)
					sw.Write(content)
				End Using
				bRet = mDevice.CopyToPhone(GTMDPath, backupfile)
			End If
		End If
		If File.Exists(GTMDPath) Then
			File.Delete(GTMDPath)
		End If
		Return bRet
	End Function
	''' <summary>
	''' Collects three candidate sets, asks once for confirmation, then deletes the first set and
	''' rewrites the two lists. Progress percentages are fixed per phase and do not follow n or
	''' count.
	''' </summary>
	Protected Overrides Sub OnDoWork(ByVal e As System.ComponentModel.DoWorkEventArgs)
		MyBase.OnDoWork(e)
		Try

			Dim originalpath As String = ""
			Dim sourcepath As String = ""

			Dim missedCursors As New Collection
			Dim missedIcons As New Collection
			Dim brokenFiles As New Collection
			Dim rebuiltGTMD As Boolean = False
			Dim total As Integer
			Try


				Dim fileList() As String = mDevice.GetFiles(sourcepath)
				Dim n As Integer = 0
				' The extra two account for the two list checks that run after the per-file loop.
				Dim count As Integer = fileList.Length + 2
				For Each f As String In fileList
					originalpath = f
					n += 1
					Dim isMissed As Boolean = True
					If f.ToLower.StartsWith("") OrElse GetSpringboardVersion(sourcepath & f).Length = 0 Then
						isMissed = True
					Else
						missedCursors.Add(f)
						isMissed = False
					End If
					OnProgressChanged(New System.ComponentModel.ProgressChangedEventArgs(5, String.Format("", f, IIf(isMissed, "", ""))))
				Next
				originalpath = ""
				n += 1
				OnProgressChanged(New System.ComponentModel.ProgressChangedEventArgs(10, String.Format("", "", "")))
				Dim files() As String = Me.ListOrphanedFiles(originalpath)
				For Each strPath As String In files
					missedIcons.Add(strPath)
					OnProgressChanged(New System.ComponentModel.ProgressChangedEventArgs(10, strPath & ""))
				Next
				If files.Length = 0 Then
					OnProgressChanged(New System.ComponentModel.ProgressChangedEventArgs(15, ""))
				End If
				originalpath = ""

				n += 1
				OnProgressChanged(New System.ComponentModel.ProgressChangedEventArgs(20, String.Format("", "", "")))
				files = Me.ListOrphanedFiles(originalpath)
				For Each strPath As String In files
					brokenFiles.Add(strPath)
					OnProgressChanged(New System.ComponentModel.ProgressChangedEventArgs(25, strPath & ""))
				Next
				If files.Length = 0 Then
					OnProgressChanged(New System.ComponentModel.ProgressChangedEventArgs(30, ""))
				End If
				sourcepath = ""
				Dim removeIcon As Boolean = False
				If removeIcon Then
					If mDevice IsNot Nothing AndAlso mDevice.IsConnected Then
						If mDevice.Exists(sourcepath) Then


							Dim allicons() As String = mDevice.GetFiles(sourcepath)
							OnProgressChanged(New System.ComponentModel.ProgressChangedEventArgs(35, String.Format("", "", "")))

							count = allicons.Length + 2
							n = 0
							If allicons IsNot Nothing AndAlso allicons.Length > 0 Then

								If tbMessageBox.Show("", _
								"Confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk, _
								 MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
									Dim deleted As Boolean = False

									For Each filename As String In allicons
										n += 1
										' Existence is checked again after each delete, so the
										' progress message reports the real outcome rather than
										' assuming success.
										mDevice.DeleteFile(sourcepath.TrimEnd("/"c) & "/" & filename)
										If Not mDevice.Exists(sourcepath.TrimEnd("/"c) & "/" & filename) Then
											deleted = True
											OnProgressChanged(New System.ComponentModel.ProgressChangedEventArgs(40, String.Format("", filename)))
										Else
											OnProgressChanged(New System.ComponentModel.ProgressChangedEventArgs(40, String.Format("", filename)))
										End If
										Application.DoEvents()
									Next

									rebuiltGTMD = deleted
								Else
									OnProgressChanged(New System.ComponentModel.ProgressChangedEventArgs(40, String.Format("", originalpath)))
								End If
							Else
								OnProgressChanged(New System.ComponentModel.ProgressChangedEventArgs(40, String.Format("", originalpath)))
							End If
						End If
					End If
				End If
				' A single prompt covers all three sets; with zero candidates no prompt appears
				' and nothing on the device changes.
				total = missedCursors.Count + missedIcons.Count + brokenFiles.Count
				If total > 0 AndAlso tbMessageBox.Show(String.Format("", total), "Info", MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
						MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
					OnProgressChanged(New System.ComponentModel.ProgressChangedEventArgs(45, ""))

					n = 0
					count = total
					For Each filename As String In missedCursors
						n += 1
						OnProgressChanged(New System.ComponentModel.ProgressChangedEventArgs(45, String.Format("", filename)))
						mDevice.DeleteFile(sourcepath & filename)

					Next
					n += 1
					OnProgressChanged(New System.ComponentModel.ProgressChangedEventArgs(50, String.Format("", "")))

					originalpath = ""
					' Drops the missing entries from the stored list instead of restoring the
					' files themselves.
					Me.CopyBackupToPhone(originalpath, missedIcons)
					n += missedIcons.Count
					OnProgressChanged(New System.ComponentModel.ProgressChangedEventArgs(50, String.Format("", "")))

					originalpath = ""
					Me.CopyBackupToPhone(originalpath, brokenFiles)

					rebuiltGTMD = True
				End If


			Catch ex As Exception
				' The inner handler sends the final 100 report and returns, so that report is not
				' sent a second time below; the outer handler only logs.
				Common.LogException(ex.ToString(), "")
				OnProgressChanged(New System.ComponentModel.ProgressChangedEventArgs(100, ""))
				Return
			End Try

			OnProgressChanged(New System.ComponentModel.ProgressChangedEventArgs(100, ""))
		Catch ex As Exception
			Common.LogException(ex.ToString(), "")
		End Try
	End Sub
End Class
End Namespace
