Namespace quameVik
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmApp
    Inherits frmDeviceBase

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not Me.components Is Nothing Then
            Me.components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tvwApp = New Welmero.Components.tbTreeView
        Me.pnlContainer = New Welmero.Components.tbPanel
        Me.lblInfo = New System.Windows.Forms.Label
        Me.pnlDrop = New Welmero.Components.tbPanel
        Me.tpnlContent = New System.Windows.Forms.TableLayoutPanel
        Me.pnlDrop.SuspendLayout()
        Me.tpnlContent.SuspendLayout()
        Me.SuspendLayout()
        '
        'btn_close
        '
        Me.btn_close.Location = New System.Drawing.Point(776, 0)
        '
        'btn_normal
        '
        Me.btn_normal.Location = New System.Drawing.Point(752, 0)
        '
        'btn_minimize
        '
        Me.btn_minimize.Location = New System.Drawing.Point(728, 0)
        '
        'tvwApp
        '
        Me.tvwApp.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tvwApp.AutoScroll = True
        Me.tvwApp.BackColor = System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(243, Byte), Integer))
        Me.tvwApp.ImageList = Nothing
        Me.tvwApp.Indent = 13
        Me.tvwApp.Location = New System.Drawing.Point(0, 0)
        Me.tvwApp.Margin = New System.Windows.Forms.Padding(0)
        Me.tvwApp.Name = "tvwApp"
        Me.tvwApp.Padding = New System.Windows.Forms.Padding(0, 10, 0, 10)
        Me.tvwApp.PathSeparator = "\"
        Me.tvwApp.SelectedNode = Nothing
        Me.tvwApp.Size = New System.Drawing.Size(195, 400)
        Me.tvwApp.TabIndex = 0
        Me.tvwApp.TabStop = True
        Me.tvwApp.tbBackgroundImage = Nothing
        Me.tvwApp.tbSplit = "0,0,0,0"
        Me.tvwApp.WrapContents = False
        '
        'pnlContainer
        '
        Me.pnlContainer.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlContainer.BackColor = System.Drawing.SystemColors.Control
        Me.pnlContainer.Location = New System.Drawing.Point(196, 0)
        Me.pnlContainer.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlContainer.Name = "pnlContainer"
        Me.pnlContainer.Size = New System.Drawing.Size(604, 600)
        Me.pnlContainer.SizeMode = Welmero.Components.tbPanel.tbSizeMode.Split
        Me.pnlContainer.TabIndex = 1
        Me.pnlContainer.tbBackgroundImage = Nothing
        Me.pnlContainer.tbShowWatermark = False
        Me.pnlContainer.tbSplit = "splitter_3.png"
        Me.pnlContainer.tbWatermark = Nothing
        Me.pnlContainer.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.pnlContainer.tbWatermarkLocation = New System.Drawing.Point(0, 0)
        '
        'lblInfo
        '
        Me.lblInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblInfo.Font = New System.Drawing.Font("Arial", 11.25!)
        Me.lblInfo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(129, Byte), Integer), CType(CType(168, Byte), Integer))
        Me.lblInfo.Location = New System.Drawing.Point(3, 60)
        Me.lblInfo.Name = "label1"
        Me.lblInfo.Size = New System.Drawing.Size(154, 41)
        Me.lblInfo.TabIndex = 0
        Me.lblInfo.Text = "???????"
        Me.lblInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlDrop
        '
        Me.pnlDrop.AllowDrop = True
        Me.pnlDrop.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pnlDrop.BackColor = System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(243, Byte), Integer))
        Me.pnlDrop.Controls.Add(Me.lblInfo)
        Me.pnlDrop.Location = New System.Drawing.Point(17, 420)
        Me.pnlDrop.Name = "pnlDrop"
        Me.pnlDrop.Size = New System.Drawing.Size(160, 160)
        Me.pnlDrop.SizeMode = Welmero.Components.tbPanel.tbSizeMode.Split
        Me.pnlDrop.TabIndex = 2
        Me.pnlDrop.tbBackgroundImage = My.Resources.app_drop_bg
        Me.pnlDrop.tbShowWatermark = False
        Me.pnlDrop.tbSplit = "0,0,0,0"
        Me.pnlDrop.tbWatermark = Nothing
        Me.pnlDrop.tbWatermarkAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.pnlDrop.tbWatermarkLocation = New System.Drawing.Point(0, 0)
        '
        'tpnlContent
        '
        Me.tpnlContent.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tpnlContent.BackColor = System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(243, Byte), Integer))
        Me.tpnlContent.ColumnCount = 1
        Me.tpnlContent.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tpnlContent.Controls.Add(Me.tvwApp, 0, 0)
        Me.tpnlContent.Controls.Add(Me.pnlDrop, 0, 1)
        Me.tpnlContent.Location = New System.Drawing.Point(0, 0)
        Me.tpnlContent.Name = "tpnlContent"
        Me.tpnlContent.RowCount = 2
        Me.tpnlContent.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tpnlContent.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 200.0!))
        Me.tpnlContent.Size = New System.Drawing.Size(195, 600)
        Me.tpnlContent.TabIndex = 0
        '
        'frmApp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(206, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.CanbeMove = False
        Me.ClientSize = New System.Drawing.Size(800, 600)
        Me.Controls.Add(Me.tpnlContent)
        Me.Controls.Add(Me.pnlContainer)
        Me.Name = "frmApp"
        Me.Text = "frmApp"
        Me.Controls.SetChildIndex(Me.pnlContainer, 0)
        Me.Controls.SetChildIndex(Me.tpnlContent, 0)
        Me.Controls.SetChildIndex(Me.btn_minimize, 0)
        Me.Controls.SetChildIndex(Me.btn_normal, 0)
        Me.Controls.SetChildIndex(Me.btn_close, 0)
        Me.pnlDrop.ResumeLayout(False)
        Me.tpnlContent.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tvwApp As Welmero.Components.tbTreeView
    Friend WithEvents pnlContainer As Welmero.Components.tbPanel
    Friend WithEvents pnlDrop As Welmero.Components.tbPanel
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents tpnlContent As System.Windows.Forms.TableLayoutPanel
End Class
End Namespace
