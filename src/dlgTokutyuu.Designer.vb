<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class dlgTokutyuu
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()>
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

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        lblKeiT = New System.Windows.Forms.Label()
        txtKeiT = New System.Windows.Forms.TextBox()
        lblEda = New System.Windows.Forms.Label()
        txtEda = New System.Windows.Forms.TextBox()
        lblKei = New System.Windows.Forms.Label()
        nudKei = New System.Windows.Forms.NumericUpDown()
        lblOutSize = New System.Windows.Forms.Label()
        nudOutSize = New System.Windows.Forms.NumericUpDown()
        lblRing_Fw = New System.Windows.Forms.Label()
        nudRing_Fw = New System.Windows.Forms.NumericUpDown()
        lblRing_t = New System.Windows.Forms.Label()
        nudRing_t = New System.Windows.Forms.NumericUpDown()
        lblRing_w = New System.Windows.Forms.Label()
        nudRing_w = New System.Windows.Forms.NumericUpDown()
        dgvRing = New System.Windows.Forms.DataGridView()
        clmRingUse = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        clmRing_t = New System.Windows.Forms.DataGridViewTextBoxColumn()
        clmRing_w = New System.Windows.Forms.DataGridViewTextBoxColumn()
        clmRingWtMin = New System.Windows.Forms.DataGridViewTextBoxColumn()
        clmRingWtMax = New System.Windows.Forms.DataGridViewTextBoxColumn()
        dgvDan = New System.Windows.Forms.DataGridView()
        clmDanUse = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        clmDanKei = New System.Windows.Forms.DataGridViewTextBoxColumn()
        clmDanWtMin = New System.Windows.Forms.DataGridViewTextBoxColumn()
        clmDanWtMax = New System.Windows.Forms.DataGridViewTextBoxColumn()
        OK_Button = New System.Windows.Forms.Button()
        Cancel_Button = New System.Windows.Forms.Button()
        CType(nudKei, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(nudOutSize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(nudRing_Fw, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(nudRing_t, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(nudRing_w, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(dgvRing, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(dgvDan, System.ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' lblKeiT
        ' 
        lblKeiT.AutoSize = True
        lblKeiT.Location = New System.Drawing.Point(12, 15)
        lblKeiT.Name = "lblKeiT"
        lblKeiT.TabIndex = 0
        lblKeiT.Text = "呼び名"
        ' 
        ' txtKeiT
        ' 
        txtKeiT.Location = New System.Drawing.Point(120, 12)
        txtKeiT.Name = "txtKeiT"
        txtKeiT.Size = New System.Drawing.Size(90, 25)
        txtKeiT.TabIndex = 1
        ' 
        ' lblEda
        ' 
        lblEda.AutoSize = True
        lblEda.Location = New System.Drawing.Point(230, 15)
        lblEda.Name = "lblEda"
        lblEda.TabIndex = 2
        lblEda.Text = "枝番"
        ' 
        ' txtEda
        ' 
        txtEda.Location = New System.Drawing.Point(280, 12)
        txtEda.Name = "txtEda"
        txtEda.Size = New System.Drawing.Size(50, 25)
        txtEda.TabIndex = 3
        ' 
        ' lblKei
        ' 
        lblKei.AutoSize = True
        lblKei.Location = New System.Drawing.Point(12, 51)
        lblKei.Name = "lblKei"
        lblKei.TabIndex = 4
        lblKei.Text = "孔径 d (mm)"
        ' 
        ' nudKei
        ' 
        nudKei.DecimalPlaces = 1
        nudKei.Location = New System.Drawing.Point(120, 48)
        nudKei.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        nudKei.Name = "nudKei"
        nudKei.Size = New System.Drawing.Size(90, 25)
        nudKei.TabIndex = 5
        ' 
        ' lblOutSize
        ' 
        lblOutSize.AutoSize = True
        lblOutSize.Location = New System.Drawing.Point(12, 83)
        lblOutSize.Name = "lblOutSize"
        lblOutSize.TabIndex = 6
        lblOutSize.Text = "外郭寸法 (mm)"
        ' 
        ' nudOutSize
        ' 
        nudOutSize.DecimalPlaces = 1
        nudOutSize.Location = New System.Drawing.Point(120, 80)
        nudOutSize.Maximum = New Decimal(New Integer() {3000, 0, 0, 0})
        nudOutSize.Name = "nudOutSize"
        nudOutSize.Size = New System.Drawing.Size(90, 25)
        nudOutSize.TabIndex = 7
        ' 
        ' lblRing_Fw
        ' 
        lblRing_Fw.AutoSize = True
        lblRing_Fw.Location = New System.Drawing.Point(12, 115)
        lblRing_Fw.Name = "lblRing_Fw"
        lblRing_Fw.TabIndex = 8
        lblRing_Fw.Text = "リング F値 (N/mm²)"
        ' 
        ' nudRing_Fw
        ' 
        nudRing_Fw.DecimalPlaces = 1
        nudRing_Fw.Location = New System.Drawing.Point(120, 112)
        nudRing_Fw.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        nudRing_Fw.Name = "nudRing_Fw"
        nudRing_Fw.Size = New System.Drawing.Size(90, 25)
        nudRing_Fw.TabIndex = 9
        ' 
        ' lblRing_t
        ' 
        lblRing_t.AutoSize = True
        lblRing_t.Location = New System.Drawing.Point(12, 147)
        lblRing_t.Name = "lblRing_t"
        lblRing_t.TabIndex = 10
        lblRing_t.Text = "リング 板厚 t (mm)"
        ' 
        ' nudRing_t
        ' 
        nudRing_t.DecimalPlaces = 1
        nudRing_t.Location = New System.Drawing.Point(120, 144)
        nudRing_t.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        nudRing_t.Name = "nudRing_t"
        nudRing_t.Size = New System.Drawing.Size(90, 25)
        nudRing_t.TabIndex = 11
        ' 
        ' lblRing_w
        ' 
        lblRing_w.AutoSize = True
        lblRing_w.Location = New System.Drawing.Point(12, 179)
        lblRing_w.Name = "lblRing_w"
        lblRing_w.TabIndex = 12
        lblRing_w.Text = "リング 幅 w (mm)"
        ' 
        ' nudRing_w
        ' 
        nudRing_w.DecimalPlaces = 1
        nudRing_w.Location = New System.Drawing.Point(120, 176)
        nudRing_w.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        nudRing_w.Name = "nudRing_w"
        nudRing_w.Size = New System.Drawing.Size(90, 25)
        nudRing_w.TabIndex = 13
        ' 
        ' dgvRing
        ' 
        dgvRing.AllowUserToAddRows = False
        dgvRing.AllowUserToDeleteRows = False
        dgvRing.AllowUserToResizeRows = False
        dgvRing.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        dgvRing.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {clmRingUse, clmRing_t, clmRing_w, clmRingWtMin, clmRingWtMax})
        dgvRing.Location = New System.Drawing.Point(12, 232)
        dgvRing.Name = "dgvRing"
        dgvRing.RowHeadersWidth = 70
        dgvRing.Size = New System.Drawing.Size(460, 80)
        dgvRing.TabIndex = 14
        ' 
        ' clmRingUse
        ' 
        clmRingUse.HeaderText = "使用"
        clmRingUse.Name = "clmRingUse"
        clmRingUse.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        clmRingUse.Width = 40
        ' 
        ' clmRing_t
        ' 
        clmRing_t.HeaderText = "板厚 t"
        clmRing_t.Name = "clmRing_t"
        clmRing_t.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        clmRing_t.ValueType = GetType(Double)
        clmRing_t.Width = 80
        ' 
        ' clmRing_w
        ' 
        clmRing_w.HeaderText = "幅 w"
        clmRing_w.Name = "clmRing_w"
        clmRing_w.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        clmRing_w.ValueType = GetType(Double)
        clmRing_w.Width = 80
        ' 
        ' clmRingWtMin
        ' 
        clmRingWtMin.HeaderText = "ウェブ厚 下限"
        clmRingWtMin.Name = "clmRingWtMin"
        clmRingWtMin.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        clmRingWtMin.ValueType = GetType(Double)
        clmRingWtMin.Width = 90
        ' 
        ' clmRingWtMax
        ' 
        clmRingWtMax.HeaderText = "ウェブ厚 上限"
        clmRingWtMax.Name = "clmRingWtMax"
        clmRingWtMax.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        clmRingWtMax.ValueType = GetType(Double)
        clmRingWtMax.Width = 90
        ' 
        ' dgvDan
        ' 
        dgvDan.AllowUserToAddRows = False
        dgvDan.AllowUserToDeleteRows = False
        dgvDan.AllowUserToResizeRows = False
        dgvDan.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        dgvDan.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {clmDanUse, clmDanKei, clmDanWtMin, clmDanWtMax})
        dgvDan.Location = New System.Drawing.Point(12, 322)
        dgvDan.Name = "dgvDan"
        dgvDan.RowHeadersWidth = 70
        dgvDan.Size = New System.Drawing.Size(460, 124)
        dgvDan.TabIndex = 15
        ' 
        ' clmDanUse
        ' 
        clmDanUse.HeaderText = "使用"
        clmDanUse.Name = "clmDanUse"
        clmDanUse.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        clmDanUse.Width = 40
        ' 
        ' clmDanKei
        ' 
        clmDanKei.HeaderText = "孔径"
        clmDanKei.Name = "clmDanKei"
        clmDanKei.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        clmDanKei.ValueType = GetType(Double)
        clmDanKei.Width = 80
        ' 
        ' clmDanWtMin
        ' 
        clmDanWtMin.HeaderText = "ウェブ厚 下限"
        clmDanWtMin.Name = "clmDanWtMin"
        clmDanWtMin.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        clmDanWtMin.ValueType = GetType(Double)
        clmDanWtMin.Width = 90
        ' 
        ' clmDanWtMax
        ' 
        clmDanWtMax.HeaderText = "ウェブ厚 上限"
        clmDanWtMax.Name = "clmDanWtMax"
        clmDanWtMax.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        clmDanWtMax.ValueType = GetType(Double)
        clmDanWtMax.Width = 90
        ' 
        ' OK_Button
        ' 
        OK_Button.Location = New System.Drawing.Point(272, 458)
        OK_Button.Name = "OK_Button"
        OK_Button.Size = New System.Drawing.Size(96, 28)
        OK_Button.TabIndex = 16
        OK_Button.Text = "OK"
        ' 
        ' Cancel_Button
        ' 
        Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Cancel_Button.Location = New System.Drawing.Point(376, 458)
        Cancel_Button.Name = "Cancel_Button"
        Cancel_Button.Size = New System.Drawing.Size(96, 28)
        Cancel_Button.TabIndex = 17
        Cancel_Button.Text = "キャンセル"
        ' 
        ' dlgTokutyuu
        ' 
        AcceptButton = OK_Button
        CancelButton = Cancel_Button
        ClientSize = New System.Drawing.Size(484, 498)
        Controls.Add(lblKeiT)
        Controls.Add(txtKeiT)
        Controls.Add(lblEda)
        Controls.Add(txtEda)
        Controls.Add(lblKei)
        Controls.Add(nudKei)
        Controls.Add(lblOutSize)
        Controls.Add(nudOutSize)
        Controls.Add(lblRing_Fw)
        Controls.Add(nudRing_Fw)
        Controls.Add(lblRing_t)
        Controls.Add(nudRing_t)
        Controls.Add(lblRing_w)
        Controls.Add(nudRing_w)
        Controls.Add(dgvRing)
        Controls.Add(dgvDan)
        Controls.Add(OK_Button)
        Controls.Add(Cancel_Button)
        FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        Name = "dlgTokutyuu"
        ShowInTaskbar = False
        StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Text = "特注リング設定"
        CType(nudKei, System.ComponentModel.ISupportInitialize).EndInit()
        CType(nudOutSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(nudRing_Fw, System.ComponentModel.ISupportInitialize).EndInit()
        CType(nudRing_t, System.ComponentModel.ISupportInitialize).EndInit()
        CType(nudRing_w, System.ComponentModel.ISupportInitialize).EndInit()
        CType(dgvRing, System.ComponentModel.ISupportInitialize).EndInit()
        CType(dgvDan, System.ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents lblKeiT As Label
    Friend WithEvents txtKeiT As TextBox
    Friend WithEvents lblEda As Label
    Friend WithEvents txtEda As TextBox
    Friend WithEvents lblKei As Label
    Friend WithEvents nudKei As NumericUpDown
    Friend WithEvents lblOutSize As Label
    Friend WithEvents nudOutSize As NumericUpDown
    Friend WithEvents lblRing_Fw As Label
    Friend WithEvents nudRing_Fw As NumericUpDown
    Friend WithEvents lblRing_t As Label
    Friend WithEvents nudRing_t As NumericUpDown
    Friend WithEvents lblRing_w As Label
    Friend WithEvents nudRing_w As NumericUpDown
    Friend WithEvents dgvRing As DataGridView
    Friend WithEvents clmRingUse As DataGridViewCheckBoxColumn
    Friend WithEvents clmRing_t As DataGridViewTextBoxColumn
    Friend WithEvents clmRing_w As DataGridViewTextBoxColumn
    Friend WithEvents clmRingWtMin As DataGridViewTextBoxColumn
    Friend WithEvents clmRingWtMax As DataGridViewTextBoxColumn
    Friend WithEvents dgvDan As DataGridView
    Friend WithEvents clmDanUse As DataGridViewCheckBoxColumn
    Friend WithEvents clmDanKei As DataGridViewTextBoxColumn
    Friend WithEvents clmDanWtMin As DataGridViewTextBoxColumn
    Friend WithEvents clmDanWtMax As DataGridViewTextBoxColumn
    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button
End Class
