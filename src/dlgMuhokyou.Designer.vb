<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgMuhokyou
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgMuhokyou))
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.dgvMuhokyou = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn29 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmKai = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmHokyouType = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Zone1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Zone2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Zone3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column8 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.nudP150 = New System.Windows.Forms.NumericUpDown()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.nudP_D = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.dgvHokyouType = New System.Windows.Forms.DataGridView()
        Me.clmHoType = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmHoSetugou = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.clmHoZone1 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.clmHoZone2 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.clmHoZone3 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.cmbMinD1 = New EGRing3.ComboBoxEx()
        Me.cmbMinD6 = New EGRing3.ComboBoxEx()
        Me.cmbMinD5 = New EGRing3.ComboBoxEx()
        Me.cmbMinD4 = New EGRing3.ComboBoxEx()
        Me.cmbMinD3 = New EGRing3.ComboBoxEx()
        Me.cmbMinD2 = New EGRing3.ComboBoxEx()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.btnDel = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btn123 = New System.Windows.Forms.Button()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.btnDef = New System.Windows.Forms.Button()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.dgvMuhokyou, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudP150, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudP_D, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvHokyouType, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.SuspendLayout()
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(878, 610)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(89, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(983, 610)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(89, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "キャンセル"
        '
        'dgvMuhokyou
        '
        Me.dgvMuhokyou.AllowUserToAddRows = False
        Me.dgvMuhokyou.AllowUserToDeleteRows = False
        Me.dgvMuhokyou.AllowUserToResizeColumns = False
        Me.dgvMuhokyou.AllowUserToResizeRows = False
        Me.dgvMuhokyou.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvMuhokyou.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvMuhokyou.ColumnHeadersHeight = 22
        Me.dgvMuhokyou.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn29, Me.clmKai, Me.Column2, Me.Column1, Me.clmHokyouType, Me.Zone1, Me.Zone2, Me.Zone3, Me.Column8})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.LightSkyBlue
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvMuhokyou.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgvMuhokyou.EnableHeadersVisualStyles = False
        Me.dgvMuhokyou.Location = New System.Drawing.Point(9, 18)
        Me.dgvMuhokyou.MultiSelect = False
        Me.dgvMuhokyou.Name = "dgvMuhokyou"
        Me.dgvMuhokyou.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvMuhokyou.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dgvMuhokyou.RowHeadersVisible = False
        Me.dgvMuhokyou.RowTemplate.Height = 21
        Me.dgvMuhokyou.Size = New System.Drawing.Size(589, 563)
        Me.dgvMuhokyou.TabIndex = 73
        '
        'DataGridViewTextBoxColumn29
        '
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        Me.DataGridViewTextBoxColumn29.DefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridViewTextBoxColumn29.HeaderText = "梁符号"
        Me.DataGridViewTextBoxColumn29.Name = "DataGridViewTextBoxColumn29"
        Me.DataGridViewTextBoxColumn29.ReadOnly = True
        Me.DataGridViewTextBoxColumn29.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn29.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn29.Width = 75
        '
        'clmKai
        '
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        Me.clmKai.DefaultCellStyle = DataGridViewCellStyle5
        Me.clmKai.HeaderText = "階"
        Me.clmKai.Name = "clmKai"
        Me.clmKai.ReadOnly = True
        Me.clmKai.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.clmKai.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmKai.Width = 45
        '
        'Column2
        '
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        Me.Column2.DefaultCellStyle = DataGridViewCellStyle6
        Me.Column2.HeaderText = "接合部"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column2.Width = 120
        '
        'Column1
        '
        Me.Column1.HeaderText = "n"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column1.Visible = False
        Me.Column1.Width = 30
        '
        'clmHokyouType
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.clmHokyouType.DefaultCellStyle = DataGridViewCellStyle7
        Me.clmHokyouType.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.clmHokyouType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.clmHokyouType.HeaderText = "補強タイプ"
        Me.clmHokyouType.Items.AddRange(New Object() {"－", "A", "B", "C", "D", "E", "F", "G", "H", "I", "J", "K"})
        Me.clmHokyouType.Name = "clmHokyouType"
        Me.clmHokyouType.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.clmHokyouType.Width = 75
        '
        'Zone1
        '
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Control
        Me.Zone1.DefaultCellStyle = DataGridViewCellStyle8
        Me.Zone1.HeaderText = "Ⅰ"
        Me.Zone1.Name = "Zone1"
        Me.Zone1.ReadOnly = True
        Me.Zone1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Zone1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Zone1.Width = 60
        '
        'Zone2
        '
        Me.Zone2.HeaderText = "Ⅱ"
        Me.Zone2.Name = "Zone2"
        Me.Zone2.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Zone2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Zone2.Width = 60
        '
        'Zone3
        '
        Me.Zone3.HeaderText = "Ⅲ"
        Me.Zone3.Name = "Zone3"
        Me.Zone3.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Zone3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Zone3.Width = 60
        '
        'Column8
        '
        Me.Column8.HeaderText = "ハンチ考慮"
        Me.Column8.Name = "Column8"
        Me.Column8.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column8.Width = 75
        '
        'nudP150
        '
        Me.nudP150.DecimalPlaces = 2
        Me.nudP150.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.nudP150.Location = New System.Drawing.Point(40, 21)
        Me.nudP150.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudP150.Minimum = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.nudP150.Name = "nudP150"
        Me.nudP150.Size = New System.Drawing.Size(58, 19)
        Me.nudP150.TabIndex = 101
        Me.nudP150.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudP150.Value = New Decimal(New Integer() {150, 0, 0, 131072})
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(101, 24)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(55, 12)
        Me.Label11.TabIndex = 104
        Me.Label11.Text = "×(d1+d2)"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        Me.GroupBox1.Controls.Add(Me.Label19)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Location = New System.Drawing.Point(185, 442)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(292, 157)
        Me.GroupBox1.TabIndex = 105
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "梁天からの下がり(E)"
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(84, 64)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(192, 82)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 133
        Me.PictureBox1.TabStop = False
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(36, 23)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(240, 12)
        Me.Label19.TabIndex = 125
        Me.Label19.Text = "d ≦ D/3 の場合：100+d/2 ≦ E ≦ D-100-d/2"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(6, 43)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(170, 12)
        Me.Label18.TabIndex = 124
        Me.Label18.Text = "D/3 < d ≦ D/2 の場合：E = D/2"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(6, 151)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(45, 12)
        Me.Label12.TabIndex = 117
        Me.Label12.Text = "450 < D"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(6, 125)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(79, 12)
        Me.Label10.TabIndex = 116
        Me.Label10.Text = "400 < D ≦450"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(6, 99)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(79, 12)
        Me.Label9.TabIndex = 115
        Me.Label9.Text = "350 < D ≦400"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 73)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(79, 12)
        Me.Label7.TabIndex = 114
        Me.Label7.Text = "300 < D ≦350"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 47)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(79, 12)
        Me.Label5.TabIndex = 113
        Me.Label5.Text = "250 < D ≦300"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(38, 21)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(47, 12)
        Me.Label4.TabIndex = 112
        Me.Label4.Text = "D ≦250"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(101, 63)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(81, 12)
        Me.Label2.TabIndex = 107
        Me.Label2.Text = "×D の小さい方"
        '
        'nudP_D
        '
        Me.nudP_D.DecimalPlaces = 2
        Me.nudP_D.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.nudP_D.Location = New System.Drawing.Point(37, 60)
        Me.nudP_D.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.nudP_D.Name = "nudP_D"
        Me.nudP_D.Size = New System.Drawing.Size(58, 19)
        Me.nudP_D.TabIndex = 106
        Me.nudP_D.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudP_D.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(74, 47)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(24, 12)
        Me.Label1.TabIndex = 105
        Me.Label1.Text = "かつ"
        '
        'btnRefresh
        '
        Me.btnRefresh.Location = New System.Drawing.Point(574, 610)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(209, 21)
        Me.btnRefresh.TabIndex = 133
        Me.btnRefresh.Text = "更新"
        Me.btnRefresh.UseVisualStyleBackColor = True
        Me.btnRefresh.Visible = False
        '
        'dgvHokyouType
        '
        Me.dgvHokyouType.AllowUserToAddRows = False
        Me.dgvHokyouType.AllowUserToDeleteRows = False
        Me.dgvHokyouType.AllowUserToResizeColumns = False
        Me.dgvHokyouType.AllowUserToResizeRows = False
        Me.dgvHokyouType.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle9.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvHokyouType.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.dgvHokyouType.ColumnHeadersHeight = 22
        Me.dgvHokyouType.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvHokyouType.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clmHoType, Me.clmHoSetugou, Me.clmHoZone1, Me.clmHoZone2, Me.clmHoZone3})
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle10.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.Color.LightSkyBlue
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvHokyouType.DefaultCellStyle = DataGridViewCellStyle10
        Me.dgvHokyouType.EnableHeadersVisualStyles = False
        Me.dgvHokyouType.Location = New System.Drawing.Point(6, 18)
        Me.dgvHokyouType.MultiSelect = False
        Me.dgvHokyouType.Name = "dgvHokyouType"
        Me.dgvHokyouType.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle11.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvHokyouType.RowHeadersDefaultCellStyle = DataGridViewCellStyle11
        Me.dgvHokyouType.RowHeadersVisible = False
        Me.dgvHokyouType.RowHeadersWidth = 25
        Me.dgvHokyouType.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvHokyouType.RowTemplate.Height = 21
        Me.dgvHokyouType.Size = New System.Drawing.Size(456, 253)
        Me.dgvHokyouType.TabIndex = 134
        '
        'clmHoType
        '
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle12.BackColor = System.Drawing.SystemColors.Control
        Me.clmHoType.DefaultCellStyle = DataGridViewCellStyle12
        Me.clmHoType.HeaderText = "タイプ"
        Me.clmHoType.Name = "clmHoType"
        Me.clmHoType.ReadOnly = True
        Me.clmHoType.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.clmHoType.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmHoType.Width = 45
        '
        'clmHoSetugou
        '
        Me.clmHoSetugou.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.clmHoSetugou.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.clmHoSetugou.HeaderText = "種別/接合部"
        Me.clmHoSetugou.Items.AddRange(New Object() {"大梁/剛-剛", "大梁/剛-ピン", "大梁/ピン-ピン", "小梁/剛-剛", "小梁/剛-ピン", "小梁/ピン-ピン", "片持ち梁/片持ち"})
        Me.clmHoSetugou.Name = "clmHoSetugou"
        Me.clmHoSetugou.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.clmHoSetugou.Width = 110
        '
        'clmHoZone1
        '
        DataGridViewCellStyle13.NullValue = "0"
        Me.clmHoZone1.DefaultCellStyle = DataGridViewCellStyle13
        Me.clmHoZone1.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.clmHoZone1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.clmHoZone1.HeaderText = "Ⅰ"
        Me.clmHoZone1.Items.AddRange(New Object() {"無補強", "補強", "不可", "下記【※】参照", "－"})
        Me.clmHoZone1.Name = "clmHoZone1"
        Me.clmHoZone1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'clmHoZone2
        '
        DataGridViewCellStyle14.NullValue = "0"
        Me.clmHoZone2.DefaultCellStyle = DataGridViewCellStyle14
        Me.clmHoZone2.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.clmHoZone2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.clmHoZone2.HeaderText = "Ⅱ"
        Me.clmHoZone2.Items.AddRange(New Object() {"無補強", "補強", "不可", "下記【※】参照", "－"})
        Me.clmHoZone2.Name = "clmHoZone2"
        Me.clmHoZone2.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'clmHoZone3
        '
        DataGridViewCellStyle15.NullValue = "0"
        Me.clmHoZone3.DefaultCellStyle = DataGridViewCellStyle15
        Me.clmHoZone3.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.clmHoZone3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.clmHoZone3.HeaderText = "Ⅲ"
        Me.clmHoZone3.Items.AddRange(New Object() {"無補強", "補強", "不可", "下記【※】参照", "－"})
        Me.clmHoZone3.Name = "clmHoZone3"
        Me.clmHoZone3.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(161, 282)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(287, 12)
        Me.Label13.TabIndex = 135
        Me.Label13.Text = "【※】d≦D/3 の場合：無補強　D/3<d≦D/2 の場合：補強"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cmbMinD1)
        Me.GroupBox2.Controls.Add(Me.cmbMinD6)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.cmbMinD5)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.cmbMinD4)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.cmbMinD3)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.cmbMinD2)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 346)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(171, 253)
        Me.GroupBox2.TabIndex = 134
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "梁せいと最大貫通径（d）の関係"
        '
        'cmbMinD1
        '
        Me.cmbMinD1.BackColor = System.Drawing.SystemColors.Window
        Me.cmbMinD1.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.cmbMinD1.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.cmbMinD1.BorderWidth = 1
        Me.cmbMinD1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMinD1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbMinD1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbMinD1.FormattingEnabled = True
        Me.cmbMinD1.Items.AddRange(New Object() {"不可", "100", "125", "150", "175", "200", "250", "300", "350", "400", "D/2", "D/3", "2D/3"})
        Me.cmbMinD1.Location = New System.Drawing.Point(89, 18)
        Me.cmbMinD1.Name = "cmbMinD1"
        Me.cmbMinD1.Size = New System.Drawing.Size(67, 20)
        Me.cmbMinD1.TabIndex = 128
        '
        'cmbMinD6
        '
        Me.cmbMinD6.BackColor = System.Drawing.SystemColors.Window
        Me.cmbMinD6.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.cmbMinD6.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.cmbMinD6.BorderWidth = 1
        Me.cmbMinD6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMinD6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbMinD6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbMinD6.FormattingEnabled = True
        Me.cmbMinD6.Items.AddRange(New Object() {"不可", "100", "125", "150", "175", "200", "250", "300", "350", "400", "D/2", "D/3", "2D/3"})
        Me.cmbMinD6.Location = New System.Drawing.Point(89, 148)
        Me.cmbMinD6.Name = "cmbMinD6"
        Me.cmbMinD6.Size = New System.Drawing.Size(67, 20)
        Me.cmbMinD6.TabIndex = 108
        '
        'cmbMinD5
        '
        Me.cmbMinD5.BackColor = System.Drawing.SystemColors.Window
        Me.cmbMinD5.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.cmbMinD5.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.cmbMinD5.BorderWidth = 1
        Me.cmbMinD5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMinD5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbMinD5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbMinD5.FormattingEnabled = True
        Me.cmbMinD5.Items.AddRange(New Object() {"不可", "100", "125", "150", "175", "200", "250", "300", "350", "400", "D/2", "D/3", "2D/3"})
        Me.cmbMinD5.Location = New System.Drawing.Point(89, 122)
        Me.cmbMinD5.Name = "cmbMinD5"
        Me.cmbMinD5.Size = New System.Drawing.Size(67, 20)
        Me.cmbMinD5.TabIndex = 132
        '
        'cmbMinD4
        '
        Me.cmbMinD4.BackColor = System.Drawing.SystemColors.Window
        Me.cmbMinD4.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.cmbMinD4.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.cmbMinD4.BorderWidth = 1
        Me.cmbMinD4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMinD4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbMinD4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbMinD4.FormattingEnabled = True
        Me.cmbMinD4.Items.AddRange(New Object() {"不可", "100", "125", "150", "175", "200", "250", "300", "350", "400", "D/2", "D/3", "2D/3"})
        Me.cmbMinD4.Location = New System.Drawing.Point(89, 96)
        Me.cmbMinD4.Name = "cmbMinD4"
        Me.cmbMinD4.Size = New System.Drawing.Size(67, 20)
        Me.cmbMinD4.TabIndex = 131
        '
        'cmbMinD3
        '
        Me.cmbMinD3.BackColor = System.Drawing.SystemColors.Window
        Me.cmbMinD3.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.cmbMinD3.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.cmbMinD3.BorderWidth = 1
        Me.cmbMinD3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMinD3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbMinD3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbMinD3.FormattingEnabled = True
        Me.cmbMinD3.Items.AddRange(New Object() {"不可", "100", "125", "150", "175", "200", "250", "300", "350", "400", "D/2", "D/3", "2D/3"})
        Me.cmbMinD3.Location = New System.Drawing.Point(89, 70)
        Me.cmbMinD3.Name = "cmbMinD3"
        Me.cmbMinD3.Size = New System.Drawing.Size(67, 20)
        Me.cmbMinD3.TabIndex = 130
        '
        'cmbMinD2
        '
        Me.cmbMinD2.BackColor = System.Drawing.SystemColors.Window
        Me.cmbMinD2.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.cmbMinD2.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.cmbMinD2.BorderWidth = 1
        Me.cmbMinD2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMinD2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbMinD2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbMinD2.FormattingEnabled = True
        Me.cmbMinD2.Items.AddRange(New Object() {"不可", "100", "125", "150", "175", "200", "250", "300", "350", "400", "D/2", "D/3", "2D/3"})
        Me.cmbMinD2.Location = New System.Drawing.Point(89, 44)
        Me.cmbMinD2.Name = "cmbMinD2"
        Me.cmbMinD2.Size = New System.Drawing.Size(67, 20)
        Me.cmbMinD2.TabIndex = 129
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Button1)
        Me.GroupBox3.Controls.Add(Me.btnDel)
        Me.GroupBox3.Controls.Add(Me.btnAdd)
        Me.GroupBox3.Controls.Add(Me.btn123)
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Controls.Add(Me.dgvHokyouType)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 7)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(469, 333)
        Me.GroupBox3.TabIndex = 135
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "補強タイプ"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(235, 302)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(94, 23)
        Me.Button1.TabIndex = 142
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'btnDel
        '
        Me.btnDel.Location = New System.Drawing.Point(76, 277)
        Me.btnDel.Name = "btnDel"
        Me.btnDel.Size = New System.Drawing.Size(64, 23)
        Me.btnDel.TabIndex = 141
        Me.btnDel.Text = "削除"
        Me.btnDel.UseVisualStyleBackColor = True
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(6, 277)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(64, 23)
        Me.btnAdd.TabIndex = 140
        Me.btnAdd.Text = "追加"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'btn123
        '
        Me.btn123.Location = New System.Drawing.Point(335, 302)
        Me.btn123.Name = "btn123"
        Me.btn123.Size = New System.Drawing.Size(127, 23)
        Me.btn123.TabIndex = 139
        Me.btn123.Text = "Ⅰ,Ⅱ,Ⅲ の説明"
        Me.btn123.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.nudP150)
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Controls.Add(Me.Label1)
        Me.GroupBox4.Controls.Add(Me.nudP_D)
        Me.GroupBox4.Controls.Add(Me.Label2)
        Me.GroupBox4.Location = New System.Drawing.Point(185, 346)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(292, 90)
        Me.GroupBox4.TabIndex = 136
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "孔の最小ピッチ（P）"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.dgvMuhokyou)
        Me.GroupBox5.Location = New System.Drawing.Point(483, 7)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(608, 592)
        Me.GroupBox5.TabIndex = 137
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "領域設定"
        '
        'btnDef
        '
        Me.btnDef.Location = New System.Drawing.Point(12, 610)
        Me.btnDef.Name = "btnDef"
        Me.btnDef.Size = New System.Drawing.Size(127, 23)
        Me.btnDef.TabIndex = 138
        Me.btnDef.Text = "デフォルトに戻す"
        Me.btnDef.UseVisualStyleBackColor = True
        '
        'DataGridViewTextBoxColumn1
        '
        DataGridViewCellStyle16.BackColor = System.Drawing.SystemColors.Control
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle16
        Me.DataGridViewTextBoxColumn1.HeaderText = "梁符号"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn1.Width = 75
        '
        'DataGridViewTextBoxColumn2
        '
        DataGridViewCellStyle17.BackColor = System.Drawing.SystemColors.Control
        Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle17
        Me.DataGridViewTextBoxColumn2.HeaderText = "階"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn2.Width = 45
        '
        'DataGridViewTextBoxColumn3
        '
        DataGridViewCellStyle18.BackColor = System.Drawing.SystemColors.Control
        Me.DataGridViewTextBoxColumn3.DefaultCellStyle = DataGridViewCellStyle18
        Me.DataGridViewTextBoxColumn3.HeaderText = "接合部"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn3.Width = 120
        '
        'DataGridViewTextBoxColumn4
        '
        DataGridViewCellStyle19.BackColor = System.Drawing.SystemColors.Control
        Me.DataGridViewTextBoxColumn4.DefaultCellStyle = DataGridViewCellStyle19
        Me.DataGridViewTextBoxColumn4.HeaderText = "n"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        Me.DataGridViewTextBoxColumn4.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn4.Visible = False
        Me.DataGridViewTextBoxColumn4.Width = 30
        '
        'DataGridViewTextBoxColumn5
        '
        DataGridViewCellStyle20.BackColor = System.Drawing.SystemColors.Control
        Me.DataGridViewTextBoxColumn5.DefaultCellStyle = DataGridViewCellStyle20
        Me.DataGridViewTextBoxColumn5.HeaderText = "Ⅰ"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        Me.DataGridViewTextBoxColumn5.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn5.Visible = False
        Me.DataGridViewTextBoxColumn5.Width = 60
        '
        'DataGridViewTextBoxColumn6
        '
        DataGridViewCellStyle21.BackColor = System.Drawing.SystemColors.Control
        Me.DataGridViewTextBoxColumn6.DefaultCellStyle = DataGridViewCellStyle21
        Me.DataGridViewTextBoxColumn6.HeaderText = "Ⅱ"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        Me.DataGridViewTextBoxColumn6.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn6.Width = 60
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.HeaderText = "Ⅲ"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn7.Width = 60
        '
        'DataGridViewTextBoxColumn8
        '
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle22.BackColor = System.Drawing.SystemColors.Control
        Me.DataGridViewTextBoxColumn8.DefaultCellStyle = DataGridViewCellStyle22
        Me.DataGridViewTextBoxColumn8.HeaderText = "補強タイプ"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.ReadOnly = True
        Me.DataGridViewTextBoxColumn8.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn8.Width = 75
        '
        'dlgMuhokyou
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(1098, 640)
        Me.Controls.Add(Me.btnDef)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.btnRefresh)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgMuhokyou"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "区分設定"
        CType(Me.dgvMuhokyou, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudP150, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudP_D, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvHokyouType, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents dgvMuhokyou As System.Windows.Forms.DataGridView
    Friend WithEvents nudP150 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents nudP_D As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbMinD6 As EGRing3.ComboBoxEx
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents cmbMinD5 As EGRing3.ComboBoxEx
    Friend WithEvents cmbMinD4 As EGRing3.ComboBoxEx
    Friend WithEvents cmbMinD3 As EGRing3.ComboBoxEx
    Friend WithEvents cmbMinD2 As EGRing3.ComboBoxEx
    Friend WithEvents cmbMinD1 As EGRing3.ComboBoxEx
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents dgvHokyouType As System.Windows.Forms.DataGridView
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents btnDef As System.Windows.Forms.Button
    Friend WithEvents btn123 As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnDel As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents clmHoType As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmHoSetugou As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents clmHoZone1 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents clmHoZone2 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents clmHoZone3 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn29 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmKai As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmHokyouType As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Zone1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Zone2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Zone3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column8 As System.Windows.Forms.DataGridViewCheckBoxColumn
End Class
