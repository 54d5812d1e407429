' Points a desktop shortcut, found through Shell COM automation, at the running executable, or
' gives it a generated icon that shows a number. ModifyShutcut finds the shortcut and chooses a
' branch from intNumber. On the icon branch, ModifyIcon builds a multi-size icon file from frames
' that CreateIconImage draws, and the shortcut is pointed at that file. ModifyShutcut ignores
' every error, while ModifyIcon logs its failures and returns False.
Imports System.Drawing.IconLib
Imports System.IO
Imports Welmero.CoreFoundation
Imports Welmero.Components

Namespace quameVik
Public Class DesktopLink

    ''' <summary>
    '''  Modify Desktop Shutcut
    ''' </summary>
    ''' <param name="intNumber"></param>
    ''' <remarks>v2 to v3 modify shutcut</remarks>
    Public Shared Sub ModifyShutcut(Optional ByVal intNumber As Integer = -1)
        Try
            ' Every shell call below is late-bound on Object, so member names are resolved only at
            ' run time.
            Dim shell As Object = CreateObject("Shell.Application", "")
            Dim desktopFolder As Object = shell.[Namespace](25)
            Dim lnkItem As Object = desktopFolder.ParseName("quameVikCinema.lnk")
            Dim sch As Object = Nothing
            ' If every lookup returns Nothing, the method changes nothing.
            If lnkItem Is Nothing Then
                lnkItem = desktopFolder.ParseName("quameVikCinema.lnk")
                If lnkItem Is Nothing Then
                    lnkItem = desktopFolder.ParseName("")
                    If lnkItem Is Nothing Then
                        lnkItem = desktopFolder.ParseName("")
                    End If
                End If
            End If

            If lnkItem IsNot Nothing Then
                sch = lnkItem.GetLink
                ' A negative value, the default, only repoints the target. Zero and positive
                ' values take the icon branch, and zero gives the plain logo with no badge.
                If intNumber < 0 Then
                    Dim strTmp As String = Application.ExecutablePath
                    ' Appending an empty string turns a Nothing path into a string, so the
                    ' comparison below cannot fail on it.
                    Dim strTmp2 As String = CStr(sch.Path & "")
                    ' The shortcut is saved only when its target differs, so a correct shortcut is
                    ' left as it is.
                    If strTmp <> strTmp2 Then
                        sch.Path = strTmp
                        sch.Save()
                    End If
                ElseIf Common.RunInChina Then
                    Dim Apppath As String = Folder.AppFolder & "Icon"
                    ' Each call writes an icon file with a new random ten-character name, so the
                    ' older files can be told apart and deleted below.
                    Dim NewFileName As String = String.Format("{0}.ico", Guid.NewGuid().ToString("N").Substring(0, 10))
                    Dim iconPath As String = Path.Combine(Apppath, NewFileName)

                    Folder.CheckFolder(Apppath)
                    ' If building the icon fails, the shortcut keeps its old icon and no files are
                    ' deleted.
                    If ModifyIcon(intNumber, iconPath) Then
                        sch.SetIconLocation(iconPath, 0)
                        sch.Save()
                        ' All other files in the icon folder are removed, and a failed delete is
                        ' ignored so the loop goes on.
                        Dim strPathlist As String() = Directory.GetFiles(Apppath, "*", SearchOption.TopDirectoryOnly)
                        For Each FilePath As String In strPathlist
                            If FilePath.EndsWith(NewFileName, StringComparison.OrdinalIgnoreCase) Then
                                Continue For
                            End If
                            Try
                                File.Delete(FilePath)
                            Catch ex As Exception
                            End Try
                        Next
                    End If
                End If
            End If

            ' Releases the COM references held in this method.
            sch = Nothing
            lnkItem = Nothing
            desktopFolder = Nothing
            shell = Nothing
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when every frame is built and the file is saved; any exception is logged
    ''' and gives False.
    ''' </summary>
    Private Shared Function ModifyIcon(ByVal intNumber As Integer, ByVal strIconPath As String) As Boolean
        Dim IconOK As Boolean = False
        Try
            Dim multiIcon As New MultiIcon
            Dim singleIcon As SingleIcon = multiIcon.Add(Path.GetFileNameWithoutExtension(Application.ExecutablePath))
            Dim iconImage As Image = Nothing
            Dim iconSize As Size

            iconSize = New Size(256, 256)
            ' The larger frames get a font size, background, split values and padding scaled to
            ' their size; for example, the 256 frame uses font 32 and padding 16.
            iconImage = CreateIconImage(iconSize, intNumber, 32, My.Resources.welmero_bg_256, New tbSplitStructure(36, 36, 37, 38), 16)
            singleIcon.CreateFrom256x256(CType(iconImage, Bitmap), IconOutputFormat.Vista Or IconOutputFormat.WinXP Or IconOutputFormat.Win95 Or IconOutputFormat.Win31)
            iconImage.Dispose()

            iconSize = New Size(48, 48)
            iconImage = CreateIconImage(iconSize, intNumber, 8, My.Resources.welmero_bg_48, New tbSplitStructure(8, 8, 9, 10), 4)
            singleIcon.CreateFrom48x48(CType(iconImage, Bitmap), IconOutputFormat.Vista Or IconOutputFormat.WinXP Or IconOutputFormat.Win95 Or IconOutputFormat.Win31)
            iconImage.Dispose()

            iconSize = New Size(32, 32)
            iconImage = CreateIconImage(iconSize, intNumber, 7, My.Resources.welmero_bg_32, New tbSplitStructure(6, 6, 6, 7), 2)
            singleIcon.CreateFrom32x32(CType(iconImage, Bitmap), IconOutputFormat.Vista Or IconOutputFormat.WinXP Or IconOutputFormat.Win95 Or IconOutputFormat.Win31)
            iconImage.Dispose()

            iconSize = New Size(24, 24)
            ' The 24 and 16 pixel frames show only the logo, with no number, and are written in
            ' WinXP format alone.
            iconImage = CreateEmptyIconImage(iconSize)
            singleIcon.CreateFrom24x24(CType(iconImage, Bitmap), IconOutputFormat.WinXP)
            iconImage.Dispose()

            iconSize = New Size(16, 16)
            iconImage = CreateEmptyIconImage(iconSize)
            singleIcon.CreateFrom16x16(CType(iconImage, Bitmap), IconOutputFormat.WinXP)
            iconImage.Dispose()

            singleIcon.Save(strIconPath)
            singleIcon.Clear()
            multiIcon.Clear()

            IconOK = True
        Catch ex As System.Exception
            Common.LogException(ex.ToString(), "")
        End Try
        Return IconOK
    End Function

    Private Shared Function CreateEmptyIconImage(ByVal iconSize As Drawing.Size) As Drawing.Image
        ' Passing zero makes CreateIconImage skip the badge, so the Nothing background is never
        ' read.
        Return CreateIconImage(iconSize, 0, 0, Nothing, tbSplitStructure.Empty, 0)
    End Function

    Private Shared Function CreateIconImage(ByVal iconSize As Drawing.Size, ByVal i As Integer, ByVal fontSize As Single, ByVal bg As Image, ByVal split As tbSplitStructure, ByVal iconWidth As Integer) As Drawing.Image
        Dim imgLogo As Image = My.Resources.welmero_256x256
        ' The canvas starts transparent, and the logo is scaled to fill it.
        Dim newBitmap As New Bitmap(iconSize.Width, iconSize.Height)
        Dim g As Graphics = Graphics.FromImage(newBitmap)
        g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
        g.Clear(Color.Transparent)
        g.DrawImage(imgLogo, New Rectangle(0, 0, newBitmap.Width, newBitmap.Height), New Rectangle(0, 0, imgLogo.Width, imgLogo.Height), GraphicsUnit.Pixel)

        ' A badge is drawn only for positive numbers.
        If i > 0 Then
            Dim fontText As Font = Nothing
            Try
                ' If this font cannot be created, Verdana is used instead.
                fontText = New Font("微软雅黑", fontSize, FontStyle.Regular)
            Catch ex As System.Exception
                fontText = New Font("Verdana", fontSize, FontStyle.Regular)
            End Try

            Dim fontTextSize As Drawing.SizeF = g.MeasureString(i.ToString(), fontText)
            Dim fontWidth As Integer = Math.Ceiling(fontTextSize.Width)
            Dim fontHeight As Integer = Math.Ceiling(fontTextSize.Height)
            ' The badge width is the larger of the background width and the text width plus
            ' padding on both sides. For example, with a 48 frame (padding 4), text 20 wide and a
            ' background 30 wide, 20+8=28, so 30 is used.
            Dim rectWidth As Integer = CInt(IIf(bg.Width > iconWidth * 2 + fontWidth, bg.Width, fontWidth + iconWidth * 2))
            ' The badge sits at the top-right corner and is as tall as the taller of the
            ' background and the text.
            Dim bgRect As New Rectangle(newBitmap.Width - rectWidth, 0, rectWidth, CInt(IIf(bg.Height > fontHeight, bg.Height, fontHeight)))
            ' The text area starts at the badge's left edge. Its width and height are reduced by
            ' the differences between the split's right and left widths and its bottom and top
            ' heights.
            Dim fontRect As New Rectangle(bgRect.Left, 0, bgRect.Width - (split.WidthRight - split.WidthLeft), bgRect.Height - (split.HeightBottom - split.HeightTop))
            GuiHelper.DrawImage(g, bgRect, split, bg)
            GuiHelper.DrawString(g, i.ToString(), fontText, fontRect, Color.White, ContentAlignment.MiddleCenter)
            fontText.Dispose()
        End If

        ' The caller owns the returned bitmap and must dispose it; ModifyIcon does so after each
        ' frame.
        g.Dispose()
        Return newBitmap
    End Function

End Class

End Namespace
