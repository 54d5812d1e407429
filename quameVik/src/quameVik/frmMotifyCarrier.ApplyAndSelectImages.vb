' Builds the carrier images from one of two sources: two chosen .bmp files, or text rendered into
' bitmaps. Either way it writes six image files into a freshly recreated "Carrier" temp folder,
' locks the form and hands three of those paths plus mCarrierType to mReplaceWorker.
' RestoreDefault locks the same controls and runs mRestoreWorker with only mCarrierType. Both
' workers report to the same completion handler, bgwReplace_RunWorkerCompleted. SelectFsoImage and
' SelectTsImage fill the path boxes and previews, and btnOK_Click reads those boxes back when the
' user confirms.
Imports System.Drawing.Imaging
Imports Welmero.Components

Namespace quameVik
Partial Public Class frmMotifyCarrier
    Inherits frmDeviceBase

    ''' <summary>
    ''' Handlers are detached and re-attached before each run, so repeated clicks never stack
    ''' duplicate DoWork or completion subscriptions.
    ''' </summary>
    Private mReplaceWorker As System.ComponentModel.BackgroundWorker
    Private mRestoreWorker As System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' Set by the Select methods but overwritten from the text boxes in btnOK_Click, so the box
    ''' contents are what counts at submit time.
    ''' </summary>
    Private mFsoImagePath As String
    Private mTsImagePath As String
    ''' <summary>
    ''' Only read here: it is the fourth element of the replace worker's argument array and the sole
    ''' argument of the restore worker.
    ''' </summary>
    Private mCarrierType As String

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' The folder is deleted and recreated on every click so that no files from an earlier run
        ' remain; File.Copy below has no overwrite flag and would throw if a target already
        ' existed.
        Dim tmpDir As String = IO.Path.Combine(Welmero.CoreFoundation.Folder.TempFolder, "Carrier")

        If IO.Directory.Exists(tmpDir) Then
            IO.Directory.Delete(tmpDir, True)
        End If
        IO.Directory.CreateDirectory(tmpDir)

        Dim contextPath As String = IO.Path.Combine(tmpDir, "text.bmp")
        Dim contextBKPath As String = IO.Path.Combine(tmpDir, "textbackground.bmp")
        Dim contextPath_T1 As String = IO.Path.Combine(tmpDir, "t1.png")
        ' Derived by swapping the file name, e.g. "...\Carrier\text.bmp" becomes
        ' "...\Carrier\d2.png"; the result is the same as combining tmpDir with "d2.png".
        Dim contextPath_D2 As String = contextPath.Replace("text.bmp", "d2.png")
        Dim contextBKPath_D1 As String = contextBKPath.Replace("textbackground.bmp", "d1.bmp")
        Dim contextBKPath_FSO As String = IO.Path.Combine(tmpDir, "textbackground.png")

        mFsoImagePath = txtFsoPath.Text
        mTsImagePath = txtTSPath.Text

        If rdoSetPicture.Checked Then

            ' The comparison ignores case, so ".BMP" passes; an empty path has an empty extension
            ' and fails here. A .png accepted by SelectFsoImage's filter is also rejected at this
            ' point.
            If String.Compare(IO.Path.GetExtension(mFsoImagePath), ".bmp", True) <> 0 Then
                MessageBox.Show(Me, "请选择 .bmp 格式的胶片载波图片", Language.GetString(Localization.Constants.LBL_MESSAGEBOX_TITLE_WARNING), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If

            If String.Compare(IO.Path.GetExtension(mTsImagePath), ".bmp", True) <> 0 Then
                MessageBox.Show(Me, "请选择 .bmp 格式的光滑载波图片", Language.GetString(Localization.Constants.LBL_MESSAGEBOX_TITLE_WARNING), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If

            If Not IO.File.Exists(mFsoImagePath) Then
                tbMessageBox.Show(Me, String.Format("胶片图片{0}不存在，请重新选择。", mFsoImagePath), Language.GetString(Localization.Constants.LBL_MESSAGEBOX_TITLE_WARNING), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If

            If Not IO.File.Exists(mTsImagePath) Then
                tbMessageBox.Show(Me, String.Format("光滑图片{0}不存在，请重新选择。", mTsImagePath), Language.GetString(Localization.Constants.LBL_MESSAGEBOX_TITLE_WARNING), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If

            ' The FSO image goes to two names and the TS image to four; copying keeps the source
            ' bytes, so the .png-named targets hold BMP data.
            Try
                IO.File.Copy(mFsoImagePath, contextPath)
                IO.File.Copy(mFsoImagePath, contextPath_D2)
                IO.File.Copy(mTsImagePath, contextPath_T1)
                IO.File.Copy(mTsImagePath, contextBKPath_FSO)
                IO.File.Copy(mTsImagePath, contextBKPath)
                IO.File.Copy(mTsImagePath, contextBKPath_D1)
            Catch ex As Exception
                Me.pnlMessage.Visible = True
                Me.lblMessage.Text = "复制文件失败..."
                Me.lblMessage.ForeColor = Color.Red
                Me.pnlMessage.tbBackgroundImage = My.Resources.tool_label_message_fail
                Me.picResultTip.Image = My.Resources.therapy_result_fail
                Return
            End Try

        Else

            Dim success As Boolean = True

            ' Both strings are required: txtText feeds the text, background, T1 and D1 images,
            ' while txtCarrierString feeds the text.bmp, D2 and FSO images.
            If txtText.Text = "" OrElse txtCarrierString.Text = "" Then
                tbMessageBox.Show(Me, Localization.Constants.TIP_ENTER_COMMON_TEXT, Language.GetString(Localization.Constants.LBL_MESSAGEBOX_TITLE_WARNING), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If

            ' The form's Graphics is used for measuring and is passed to each Bitmap constructor
            ' so the new bitmaps take its resolution.
            Dim g As Graphics = Me.CreateGraphics()
            ' Two point sizes give two sets of images: 9.5pt for the three small bitmaps and 19pt
            ' for the three large ones.
            Dim fontTextFSO As Font = New Font(cboTextFont.Text, 9.5F, FontStyle.Regular, GraphicsUnit.Point)
            Dim fontText As Font = New Font(cboTextFont.Text, 19.0F, FontStyle.Regular, GraphicsUnit.Point)
            Dim fsoSize As SizeF = g.MeasureString(txtText.Text, fontTextFSO)
            Dim tsSize As SizeF = g.MeasureString(txtCarrierString.Text, fontText)
            ' The extra height gives room for the downward offsets used when drawing below, e.g.
            ' the shadow at y=3.0 in the small set.
            fsoSize.Height += 3
            tsSize.Height += 6

            ' CInt rounds the measured float, e.g. a width of 40.6 becomes 41 pixels.
            Dim bmText As Bitmap = New Bitmap(CInt(fsoSize.Width), CInt(fsoSize.Height), g)
            Dim bmTextBK As Bitmap = New Bitmap(CInt(fsoSize.Width), CInt(fsoSize.Height), g)
            Dim bmTextT1 As Bitmap = New Bitmap(CInt(fsoSize.Width), CInt(fsoSize.Height), g)
            Dim bmCarrierD2 As Bitmap = New Bitmap(CInt(tsSize.Width), CInt(tsSize.Height), g)
            Dim bmCarrierD1 As Bitmap = New Bitmap(CInt(tsSize.Width), CInt(tsSize.Height), g)
            Dim bmCarrierFSO As Bitmap = New Bitmap(CInt(tsSize.Width), CInt(tsSize.Height), g)

            Dim g1 As Graphics = Graphics.FromImage(bmText)
            Dim g2 As Graphics = Graphics.FromImage(bmTextBK)
            Dim g3 As Graphics = Graphics.FromImage(bmTextT1)
            Dim g4 As Graphics = Graphics.FromImage(bmCarrierD2)
            Dim g5 As Graphics = Graphics.FromImage(bmCarrierD1)
            Dim g6 As Graphics = Graphics.FromImage(bmCarrierFSO)

            ' The small set is drawn with single-bit-per-pixel text and no anti-aliasing; the
            ' large set below uses anti-aliased, high-quality rendering.
            g1.SmoothingMode = Drawing2D.SmoothingMode.Default
            g1.TextRenderingHint = System.Drawing.Text.TextRenderingHint.SingleBitPerPixel
            g2.SmoothingMode = Drawing2D.SmoothingMode.Default
            g2.TextRenderingHint = System.Drawing.Text.TextRenderingHint.SingleBitPerPixel
            g3.SmoothingMode = Drawing2D.SmoothingMode.Default
            g3.TextRenderingHint = System.Drawing.Text.TextRenderingHint.SingleBitPerPixel
            g4.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            g4.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias
            g5.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            g5.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias
            g6.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            g6.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias

            Dim brWhite As SolidBrush = New SolidBrush(Color.FromArgb(255, 255, 255, 255))
            Dim brDark20 As SolidBrush = New SolidBrush(Color.FromArgb(255, 20, 20, 20))
            Dim brDark10 As SolidBrush = New SolidBrush(Color.FromArgb(255, 10, 10, 10))

            ' In g2 and g5 the dark copy is drawn first and slightly lower (0.5px and 2px), then
            ' the white copy on top, which leaves a dark shadow under white text; reversing the
            ' two calls would cover the white text. g3 and g6 draw dark text only.
            g1.DrawString(txtCarrierString.Text, fontTextFSO, brWhite, 0, 2.5F)
            g2.DrawString(txtText.Text, fontTextFSO, brDark20, 0, 3.0F)
            g2.DrawString(txtText.Text, fontTextFSO, brWhite, 0, 2.5F)
            g3.DrawString(txtText.Text, fontTextFSO, brDark10, 0, 2.5F)
            g4.DrawString(txtCarrierString.Text, fontText, brWhite, 0, 5.0F)
            g5.DrawString(txtText.Text, fontText, brDark20, 0, 7.0F)
            g5.DrawString(txtText.Text, fontText, brWhite, 0, 5.0F)
            g6.DrawString(txtCarrierString.Text, fontText, brDark10, 0, 5.0F)

            ' The encoder passed to Save, not the file extension, decides the format, e.g.
            ' textbackground.bmp receives PNG data and d1.bmp receives BMP data.
            Try
                bmText.Save(contextPath, ImageFormat.Bmp)
                bmTextBK.Save(contextBKPath, ImageFormat.Png)
                bmCarrierD2.Save(contextPath_D2, ImageFormat.Png)
                bmCarrierD1.Save(contextBKPath_D1, ImageFormat.Bmp)
                bmTextT1.Save(contextPath_T1, ImageFormat.Png)
                bmCarrierFSO.Save(contextBKPath_FSO, ImageFormat.Png)
            Catch ex As Exception
                ' Any save failure only sets the flag; the Finally block still releases every
                ' Graphics, Bitmap, Font and Brush, including the form Graphics from
                ' CreateGraphics.
                success = False
            Finally
                g.Dispose()
                g1.Dispose()
                g2.Dispose()
                g3.Dispose()
                bmText.Dispose()
                bmTextBK.Dispose()
                bmTextT1.Dispose()
                g4.Dispose()
                g5.Dispose()
                g6.Dispose()
                bmCarrierD2.Dispose()
                bmCarrierD1.Dispose()
                bmCarrierFSO.Dispose()
                fontTextFSO.Dispose()
                fontText.Dispose()
                brWhite.Dispose()
                brDark20.Dispose()
                brDark10.Dispose()
            End Try

            ' On failure the form is left unlocked and no worker is started.
            If Not success Then
                Me.pnlMessage.Visible = True
                Me.lblMessage.Text = "验证载波文件失败，可能已损坏..."
                Me.lblMessage.ForeColor = Color.Red
                Me.pnlMessage.tbBackgroundImage = My.Resources.tool_label_message_fail
                Me.picResultTip.Image = My.Resources.therapy_result_fail
                Return
            End If

        End If

        ' The inputs and buttons are locked while the worker runs so the files in the temp folder
        ' cannot be regenerated mid-run; RestoreDefault locks the same set.
        btnFirstStep.Enabled = False
        btnOK.Enabled = False
        btnToDefault.Enabled = False
        txtCarrierString.Enabled = False
        txtTSPath.Enabled = False
        txtFsoPath.Enabled = False
        Me.rdoSetPicture.Enabled = False
        Me.rdoSetText.Enabled = False
        pnlMessage.Visible = True
        picResultTip.Visible = False
        pnlMessage.tbBackgroundImage = My.Resources.tool_label_message
        lblMessage.Text = "正在获取载波文件路径.."
        lblMessage.ForeColor = Color.FromArgb(255, 116, 91, 1)

        ' Only three of the six written paths are passed on; d2.png, d1.bmp and textbackground.png
        ' stay in the folder.
        Dim arguments As String() = {contextPath, contextBKPath, contextPath_T1, mCarrierType}

        ' RemoveHandler of a handler that was never attached does nothing, so this pair leaves
        ' exactly one subscription.
        RemoveHandler mReplaceWorker.DoWork, AddressOf backgroundWorker_doWork
        AddHandler mReplaceWorker.DoWork, AddressOf backgroundWorker_doWork
        RemoveHandler mReplaceWorker.RunWorkerCompleted, AddressOf bgwReplace_RunWorkerCompleted
        AddHandler mReplaceWorker.RunWorkerCompleted, AddressOf bgwReplace_RunWorkerCompleted

        ' When the worker is already busy this returns after the files were rewritten and the
        ' controls locked.
        If mReplaceWorker.IsBusy Then Return

        mReplaceWorker.RunWorkerAsync(arguments)
    End Sub

    ''' <summary>
    ''' Locks the same controls as btnOK_Click and starts the second worker with mCarrierType as its
    ''' argument.
    ''' </summary>
    Private Sub RestoreDefault(ByVal sender As Object, ByVal e As System.EventArgs)
        btnFirstStep.Enabled = False
        btnOK.Enabled = False
        btnToDefault.Enabled = False
        txtCarrierString.Enabled = False
        txtTSPath.Enabled = False
        txtFsoPath.Enabled = False
        Me.rdoSetPicture.Enabled = False
        Me.rdoSetText.Enabled = False
        pnlMessage.Visible = True
        picResultTip.Visible = False
        lblMessage.Text = "正在恢复默认载波.."
        ' Unlike btnOK_Click, this path sets a black message colour and does not change the
        ' panel's background image.
        lblMessage.ForeColor = Color.Black

        ' This worker shares its completion handler with the replace worker, so that handler
        ' serves both operations.
        RemoveHandler mRestoreWorker.DoWork, AddressOf backgroundWorker_Payload_DoWork
        AddHandler mRestoreWorker.DoWork, AddressOf backgroundWorker_Payload_DoWork
        RemoveHandler mRestoreWorker.RunWorkerCompleted, AddressOf bgwReplace_RunWorkerCompleted
        AddHandler mRestoreWorker.RunWorkerCompleted, AddressOf bgwReplace_RunWorkerCompleted

        ' A busy worker means this run is skipped and the controls stay locked.
        If Not mRestoreWorker.IsBusy Then
            mRestoreWorker.RunWorkerAsync(mCarrierType)
        End If
    End Sub

    '读取 FSO 光滑载波
    Private Sub SelectFsoImage(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim fileDialog As OpenFileDialog = New OpenFileDialog

        With fileDialog
            ' The filter also admits .png files, which btnOK_Click's .bmp check later refuses.
            .Filter = "FinderCarrier图片(FSO_*.bmp;*.bmp;*.png)|FSO_*.bmp;*.bmp;*.png"
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                Me.txtFsoPath.Text = .FileName
                mFsoImagePath = .FileName

                Try
                    ' The preview Bitmap is loaded straight from the file; if decoding fails, the
                    ' path box and field are cleared, so btnOK_Click stops at its extension check.
                    Me.cprFSO.ContextImage = New Bitmap(mFsoImagePath)
                Catch ex As Exception
                    Me.cprFSO.ContextImage = Nothing
                    Me.txtFsoPath.Text = ""
                    mFsoImagePath = ""
                    tbMessageBox.Show(Me, "读取FinderCarrier图片失败，预览无法显示。", Language.GetString(Localization.Constants.LBL_MESSAGEBOX_TITLE_WARNING), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End Try
            End If
        End With
    End Sub

    '读取 TS 光滑载波
    Private Sub SelectTsImage(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim fileDialog As OpenFileDialog = New OpenFileDialog

        With fileDialog
            ' Only files whose names start with "TS_" and end in .bmp are listed.
            .Filter = "TS载波图片(TS_*.bmp)|TS_*.bmp"
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                txtTSPath.Text = .FileName
                mTsImagePath = .FileName

                Try
                    ' On a failed load the same clearing as in SelectFsoImage applies, so an
                    ' unreadable TS image cannot reach the copy step.
                    Me.cprTS.ContextImage = New Bitmap(mTsImagePath)
                Catch ex As Exception
                    Me.cprTS.ContextImage = Nothing
                    Me.txtTSPath.Text = ""
                    mTsImagePath = ""
                    tbMessageBox.Show(Me, "读取Ts载波图片失败，预览无法显示。", Language.GetString(Localization.Constants.LBL_MESSAGEBOX_TITLE_WARNING), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End Try
            End If
        End With
    End Sub
End Class
End Namespace
