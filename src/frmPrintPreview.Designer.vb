<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrintPreview
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrintPreview))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.tscZoom = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel3 = New System.Windows.Forms.ToolStripLabel()
        Me.tsbP1 = New System.Windows.Forms.ToolStripButton()
        Me.tsbP2Y = New System.Windows.Forms.ToolStripButton()
        Me.tsbP2T = New System.Windows.Forms.ToolStripButton()
        Me.tsbP4 = New System.Windows.Forms.ToolStripButton()
        Me.tsbP6 = New System.Windows.Forms.ToolStripButton()
        Me.tsbP9 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.tsbDN = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripTextBox1 = New System.Windows.Forms.ToolStripLabel()
        Me.tstPage = New System.Windows.Forms.ToolStripTextBox()
        Me.tsbUP = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbClose = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbPrint = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.PrintPreviewControl1 = New System.Windows.Forms.PrintPreviewControl()
        Me.ExPrintPreviewControl = New EGRing3.ExPrintPreviewControl()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel2, Me.tscZoom, Me.ToolStripSeparator4, Me.ToolStripLabel3, Me.tsbP1, Me.tsbP2Y, Me.tsbP2T, Me.tsbP4, Me.tsbP6, Me.tsbP9, Me.ToolStripSeparator2, Me.ToolStripLabel1, Me.tsbDN, Me.ToolStripTextBox1, Me.tstPage, Me.tsbUP, Me.ToolStripSeparator3, Me.tsbClose, Me.ToolStripSeparator1, Me.tsbPrint, Me.ToolStripSeparator5})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(892, 25)
        Me.ToolStrip1.TabIndex = 4
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(45, 22)
        Me.ToolStripLabel2.Text = "ズーム："
        '
        'tscZoom
        '
        Me.tscZoom.AutoSize = False
        Me.tscZoom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tscZoom.Items.AddRange(New Object() {"自動", "500%", "200%", "150%", "100%", "75%", "50%", "25%", "10%"})
        Me.tscZoom.Name = "tscZoom"
        Me.tscZoom.Size = New System.Drawing.Size(75, 23)
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripLabel3
        '
        Me.ToolStripLabel3.Name = "ToolStripLabel3"
        Me.ToolStripLabel3.Size = New System.Drawing.Size(79, 22)
        Me.ToolStripLabel3.Text = "表示パターン："
        '
        'tsbP1
        '
        Me.tsbP1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbP1.Image = CType(resources.GetObject("tsbP1.Image"), System.Drawing.Image)
        Me.tsbP1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbP1.Name = "tsbP1"
        Me.tsbP1.Size = New System.Drawing.Size(23, 22)
        Me.tsbP1.Text = "ToolStripButton2"
        Me.tsbP1.ToolTipText = "1ページ"
        '
        'tsbP2Y
        '
        Me.tsbP2Y.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbP2Y.Image = CType(resources.GetObject("tsbP2Y.Image"), System.Drawing.Image)
        Me.tsbP2Y.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbP2Y.Name = "tsbP2Y"
        Me.tsbP2Y.Size = New System.Drawing.Size(23, 22)
        Me.tsbP2Y.Text = "ToolStripButton3"
        Me.tsbP2Y.ToolTipText = "横2ページ"
        '
        'tsbP2T
        '
        Me.tsbP2T.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbP2T.Image = CType(resources.GetObject("tsbP2T.Image"), System.Drawing.Image)
        Me.tsbP2T.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbP2T.Name = "tsbP2T"
        Me.tsbP2T.Size = New System.Drawing.Size(23, 22)
        Me.tsbP2T.Text = "ToolStripButton4"
        Me.tsbP2T.ToolTipText = "縦2ページ"
        '
        'tsbP4
        '
        Me.tsbP4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbP4.Image = CType(resources.GetObject("tsbP4.Image"), System.Drawing.Image)
        Me.tsbP4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbP4.Name = "tsbP4"
        Me.tsbP4.Size = New System.Drawing.Size(23, 22)
        Me.tsbP4.Text = "ToolStripButton2"
        Me.tsbP4.ToolTipText = "4ページ"
        '
        'tsbP6
        '
        Me.tsbP6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbP6.Image = CType(resources.GetObject("tsbP6.Image"), System.Drawing.Image)
        Me.tsbP6.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbP6.Name = "tsbP6"
        Me.tsbP6.Size = New System.Drawing.Size(23, 22)
        Me.tsbP6.Text = "ToolStripButton3"
        Me.tsbP6.ToolTipText = "6ページ"
        '
        'tsbP9
        '
        Me.tsbP9.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbP9.Image = CType(resources.GetObject("tsbP9.Image"), System.Drawing.Image)
        Me.tsbP9.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbP9.Name = "tsbP9"
        Me.tsbP9.Size = New System.Drawing.Size(23, 22)
        Me.tsbP9.Text = "ToolStripButton4"
        Me.tsbP9.ToolTipText = "9ページ"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(71, 22)
        Me.ToolStripLabel1.Text = "表示ページ："
        '
        'tsbDN
        '
        Me.tsbDN.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbDN.Enabled = False
        Me.tsbDN.Image = CType(resources.GetObject("tsbDN.Image"), System.Drawing.Image)
        Me.tsbDN.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbDN.Name = "tsbDN"
        Me.tsbDN.Size = New System.Drawing.Size(23, 22)
        Me.tsbDN.Text = "ToolStripButton5"
        Me.tsbDN.ToolTipText = "前ページ"
        '
        'ToolStripTextBox1
        '
        Me.ToolStripTextBox1.Name = "ToolStripTextBox1"
        Me.ToolStripTextBox1.Size = New System.Drawing.Size(0, 22)
        '
        'tstPage
        '
        Me.tstPage.AutoSize = False
        Me.tstPage.Name = "tstPage"
        Me.tstPage.Size = New System.Drawing.Size(75, 25)
        Me.tstPage.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'tsbUP
        '
        Me.tsbUP.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbUP.Image = CType(resources.GetObject("tsbUP.Image"), System.Drawing.Image)
        Me.tsbUP.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbUP.Name = "tsbUP"
        Me.tsbUP.Size = New System.Drawing.Size(23, 22)
        Me.tsbUP.Text = "ToolStripButton6"
        Me.tsbUP.ToolTipText = "次ページ"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'tsbClose
        '
        Me.tsbClose.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsbClose.AutoSize = False
        Me.tsbClose.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbClose.Image = CType(resources.GetObject("tsbClose.Image"), System.Drawing.Image)
        Me.tsbClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbClose.Name = "tsbClose"
        Me.tsbClose.Size = New System.Drawing.Size(75, 22)
        Me.tsbClose.Text = "閉じる(&C)"
        Me.tsbClose.ToolTipText = "閉じる"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'tsbPrint
        '
        Me.tsbPrint.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsbPrint.AutoSize = False
        Me.tsbPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbPrint.Image = CType(resources.GetObject("tsbPrint.Image"), System.Drawing.Image)
        Me.tsbPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbPrint.Name = "tsbPrint"
        Me.tsbPrint.Size = New System.Drawing.Size(75, 22)
        Me.tsbPrint.Text = "印刷(&P)"
        Me.tsbPrint.ToolTipText = "印刷"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'PrintPreviewControl1
        '
        Me.PrintPreviewControl1.Location = New System.Drawing.Point(323, 76)
        Me.PrintPreviewControl1.Name = "PrintPreviewControl1"
        Me.PrintPreviewControl1.Size = New System.Drawing.Size(568, 385)
        Me.PrintPreviewControl1.TabIndex = 6
        '
        'ExPrintPreviewControl
        '
        Me.ExPrintPreviewControl.AutoZoom = False
        Me.ExPrintPreviewControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExPrintPreviewControl.Location = New System.Drawing.Point(0, 25)
        Me.ExPrintPreviewControl.Name = "ExPrintPreviewControl"
        Me.ExPrintPreviewControl.Size = New System.Drawing.Size(892, 611)
        Me.ExPrintPreviewControl.TabIndex = 7
        '
        'frmPrintPreview
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(892, 636)
        Me.Controls.Add(Me.ExPrintPreviewControl)
        Me.Controls.Add(Me.PrintPreviewControl1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "frmPrintPreview"
        Me.Text = "印刷プレビュー"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents PrintPreviewControl1 As System.Windows.Forms.PrintPreviewControl
    Friend WithEvents tsbPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents tscZoom As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents tsbP1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbP2Y As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbP2T As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbDN As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripTextBox1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tsbUP As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbP4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbP6 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbP9 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tstPage As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents tsbClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLabel3 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ExPrintPreviewControl As EGRing3.ExPrintPreviewControl
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
End Class
