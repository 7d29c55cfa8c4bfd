<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgTekiyou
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
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblSoseiN1 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.chkFA = New System.Windows.Forms.CheckBox()
        Me.chkFB = New System.Windows.Forms.CheckBox()
        Me.chkFC = New System.Windows.Forms.CheckBox()
        Me.chkFD = New System.Windows.Forms.CheckBox()
        Me.nudD1500 = New System.Windows.Forms.NumericUpDown()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblSoseiN2 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.nudD3 = New System.Windows.Forms.NumericUpDown()
        Me.nud2D = New System.Windows.Forms.NumericUpDown()
        Me.nudSoseiN = New System.Windows.Forms.NumericUpDown()
        Me.nudP075 = New System.Windows.Forms.NumericUpDown()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.nudSoseiD = New System.Windows.Forms.NumericUpDown()
        Me.nudSoseiL = New System.Windows.Forms.NumericUpDown()
        Me.chkSoseiL = New System.Windows.Forms.CheckBox()
        Me.chkSoseiD = New System.Windows.Forms.CheckBox()
        Me.lblSoseiL = New System.Windows.Forms.Label()
        Me.lblSoseiD = New System.Windows.Forms.Label()
        Me.nudPP30 = New System.Windows.Forms.NumericUpDown()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.btnDefault = New System.Windows.Forms.Button()
        Me.chkNoWeb = New System.Windows.Forms.CheckBox()
        Me.chkMp = New System.Windows.Forms.CheckBox()
        Me.nudWarimasiMp = New System.Windows.Forms.NumericUpDown()
        Me.lblMp1 = New System.Windows.Forms.Label()
        Me.lblMp2 = New System.Windows.Forms.Label()
        Me.chkP075 = New System.Windows.Forms.CheckBox()
        Me.chkG_7D18_D2 = New System.Windows.Forms.CheckBox()
        Me.chkB_7D18_D2 = New System.Windows.Forms.CheckBox()
        Me.chkSaidaiMu = New System.Windows.Forms.CheckBox()
        Me.lblZaitanMu2 = New System.Windows.Forms.Label()
        Me.nudZaitanMu = New System.Windows.Forms.NumericUpDown()
        Me.lblZaitanMu1 = New System.Windows.Forms.Label()
        Me.lblRingMu2 = New System.Windows.Forms.Label()
        Me.nudRingMu = New System.Windows.Forms.NumericUpDown()
        Me.lblRingMu1 = New System.Windows.Forms.Label()
        Me.chkTugiteAlert = New System.Windows.Forms.CheckBox()
        Me.nudTugiteAlert = New System.Windows.Forms.NumericUpDown()
        Me.lblTugiteAlert2 = New System.Windows.Forms.Label()
        Me.lblTugiteAlert1 = New System.Windows.Forms.Label()
        Me.chkSonzaiWarimasi = New System.Windows.Forms.CheckBox()
        Me.chkEntyokuCanti = New System.Windows.Forms.CheckBox()
        Me.nudEntyokuCantiG = New System.Windows.Forms.NumericUpDown()
        Me.lblEntyokuCantiG1 = New System.Windows.Forms.Label()
        Me.lblEntyokuCantiG2 = New System.Windows.Forms.Label()
        Me.lblEntyokuL1 = New System.Windows.Forms.Label()
        Me.nudEntyokuL = New System.Windows.Forms.NumericUpDown()
        Me.lblEntyokuL2 = New System.Windows.Forms.Label()
        Me.chkJJ_AL_Disp = New System.Windows.Forms.CheckBox()
        Me.nudSosei_Add = New System.Windows.Forms.NumericUpDown()
        Me.nudEntyokuHariG = New System.Windows.Forms.NumericUpDown()
        Me.lblEntyokuHariG1 = New System.Windows.Forms.Label()
        Me.chkCHari = New System.Windows.Forms.CheckBox()
        Me.chkBHari = New System.Windows.Forms.CheckBox()
        Me.chkGHari = New System.Windows.Forms.CheckBox()
        Me.chkEntyokuHari = New System.Windows.Forms.CheckBox()
        Me.lblEntyokuHariG2 = New System.Windows.Forms.Label()
        Me.chkTugiteKaburi = New System.Windows.Forms.CheckBox()
        Me.chkEntyokuW5 = New System.Windows.Forms.CheckBox()
        Me.nudSoseiMM = New System.Windows.Forms.NumericUpDown()
        Me.lblSoseiMM = New System.Windows.Forms.Label()
        Me.chkSoseiMM = New System.Windows.Forms.CheckBox()
        Me.btnLogin = New System.Windows.Forms.Button()
        Me.lblLogin = New System.Windows.Forms.Label()
        Me.pnlLogin = New System.Windows.Forms.Panel()
        Me.cmbMaxd = New EGRing3.ComboBoxEx()
        Me.cmbMind = New EGRing3.ComboBoxEx()
        CType(Me.nudD1500, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudD3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nud2D, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudSoseiN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudP075, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudSoseiD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudSoseiL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPP30, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudWarimasiMp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudZaitanMu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudRingMu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudTugiteAlert, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudEntyokuCantiG, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudEntyokuL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudSosei_Add, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudEntyokuHariG, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudSoseiMM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlLogin.SuspendLayout()
        Me.SuspendLayout()
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(215, 705)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(89, 21)
        Me.OK_Button.TabIndex = 22
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(311, 705)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(89, 21)
        Me.Cancel_Button.TabIndex = 23
        Me.Cancel_Button.Text = "キャンセル"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(42, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(66, 12)
        Me.Label1.TabIndex = 100
        Me.Label1.Text = "ウェブ幅厚比"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(29, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(81, 12)
        Me.Label2.TabIndex = 100
        Me.Label2.Text = "最大梁せい（D）"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(37, 62)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(71, 12)
        Me.Label3.TabIndex = 100
        Me.Label3.Text = "貫通孔径（d）"
        '
        'lblSoseiN1
        '
        Me.lblSoseiN1.AutoSize = True
        Me.lblSoseiN1.Location = New System.Drawing.Point(14, 137)
        Me.lblSoseiN1.Name = "lblSoseiN1"
        Me.lblSoseiN1.Size = New System.Drawing.Size(157, 12)
        Me.lblSoseiN1.TabIndex = 100
        Me.lblSoseiN1.Text = "塑性化領域への貫通孔設置数"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(15, 87)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(95, 12)
        Me.Label6.TabIndex = 100
        Me.Label6.Text = "孔の最小ピッチ（P）"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(15, 161)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(99, 12)
        Me.Label7.TabIndex = 100
        Me.Label7.Text = "塑性化領域の範囲"
        '
        'chkFA
        '
        Me.chkFA.AutoSize = True
        Me.chkFA.Location = New System.Drawing.Point(113, 11)
        Me.chkFA.Name = "chkFA"
        Me.chkFA.Size = New System.Drawing.Size(39, 16)
        Me.chkFA.TabIndex = 1
        Me.chkFA.Text = "FA"
        Me.chkFA.UseVisualStyleBackColor = True
        '
        'chkFB
        '
        Me.chkFB.AutoSize = True
        Me.chkFB.Location = New System.Drawing.Point(153, 11)
        Me.chkFB.Name = "chkFB"
        Me.chkFB.Size = New System.Drawing.Size(39, 16)
        Me.chkFB.TabIndex = 2
        Me.chkFB.Text = "FB"
        Me.chkFB.UseVisualStyleBackColor = True
        '
        'chkFC
        '
        Me.chkFC.AutoSize = True
        Me.chkFC.Location = New System.Drawing.Point(193, 11)
        Me.chkFC.Name = "chkFC"
        Me.chkFC.Size = New System.Drawing.Size(39, 16)
        Me.chkFC.TabIndex = 3
        Me.chkFC.Text = "FC"
        Me.chkFC.UseVisualStyleBackColor = True
        '
        'chkFD
        '
        Me.chkFD.AutoSize = True
        Me.chkFD.Location = New System.Drawing.Point(233, 11)
        Me.chkFD.Name = "chkFD"
        Me.chkFD.Size = New System.Drawing.Size(68, 16)
        Me.chkFD.TabIndex = 4
        Me.chkFD.Text = "FD ランク"
        Me.chkFD.UseVisualStyleBackColor = True
        '
        'nudD1500
        '
        Me.nudD1500.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.nudD1500.Increment = New Decimal(New Integer() {50, 0, 0, 0})
        Me.nudD1500.Location = New System.Drawing.Point(113, 34)
        Me.nudD1500.Maximum = New Decimal(New Integer() {3000, 0, 0, 0})
        Me.nudD1500.Minimum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.nudD1500.Name = "nudD1500"
        Me.nudD1500.Size = New System.Drawing.Size(70, 19)
        Me.nudD1500.TabIndex = 5
        Me.nudD1500.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudD1500.Value = New Decimal(New Integer() {1500, 0, 0, 0})
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(114, 62)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(23, 12)
        Me.Label8.TabIndex = 100
        Me.Label8.Text = "d≦"
        '
        'lblSoseiN2
        '
        Me.lblSoseiN2.AutoSize = True
        Me.lblSoseiN2.Location = New System.Drawing.Point(230, 137)
        Me.lblSoseiN2.Name = "lblSoseiN2"
        Me.lblSoseiN2.Size = New System.Drawing.Size(53, 12)
        Me.lblSoseiN2.TabIndex = 100
        Me.lblSoseiN2.Text = "箇所以内"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(210, 61)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(174, 12)
        Me.Label10.TabIndex = 100
        Me.Label10.Text = "かつ              D/              以下"
        '
        'nudD3
        '
        Me.nudD3.Location = New System.Drawing.Point(307, 59)
        Me.nudD3.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudD3.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudD3.Name = "nudD3"
        Me.nudD3.Size = New System.Drawing.Size(47, 19)
        Me.nudD3.TabIndex = 9
        Me.nudD3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudD3.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'nud2D
        '
        Me.nud2D.Location = New System.Drawing.Point(235, 59)
        Me.nud2D.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nud2D.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nud2D.Name = "nud2D"
        Me.nud2D.Size = New System.Drawing.Size(47, 19)
        Me.nud2D.TabIndex = 8
        Me.nud2D.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nud2D.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'nudSoseiN
        '
        Me.nudSoseiN.Location = New System.Drawing.Point(174, 135)
        Me.nudSoseiN.Maximum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.nudSoseiN.Name = "nudSoseiN"
        Me.nudSoseiN.Size = New System.Drawing.Size(54, 19)
        Me.nudSoseiN.TabIndex = 13
        Me.nudSoseiN.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudSoseiN.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'nudP075
        '
        Me.nudP075.DecimalPlaces = 2
        Me.nudP075.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.nudP075.Location = New System.Drawing.Point(113, 84)
        Me.nudP075.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudP075.Minimum = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.nudP075.Name = "nudP075"
        Me.nudP075.Size = New System.Drawing.Size(70, 19)
        Me.nudP075.TabIndex = 10
        Me.nudP075.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudP075.Value = New Decimal(New Integer() {75, 0, 0, 131072})
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(184, 86)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(83, 12)
        Me.Label11.TabIndex = 100
        Me.Label11.Text = "×(d1+d2) 以上"
        '
        'nudSoseiD
        '
        Me.nudSoseiD.DecimalPlaces = 2
        Me.nudSoseiD.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.nudSoseiD.Location = New System.Drawing.Point(134, 184)
        Me.nudSoseiD.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudSoseiD.Name = "nudSoseiD"
        Me.nudSoseiD.Size = New System.Drawing.Size(54, 19)
        Me.nudSoseiD.TabIndex = 17
        Me.nudSoseiD.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudSoseiD.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'nudSoseiL
        '
        Me.nudSoseiL.DecimalPlaces = 2
        Me.nudSoseiL.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudSoseiL.Location = New System.Drawing.Point(134, 159)
        Me.nudSoseiL.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudSoseiL.Minimum = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudSoseiL.Name = "nudSoseiL"
        Me.nudSoseiL.Size = New System.Drawing.Size(54, 19)
        Me.nudSoseiL.TabIndex = 15
        Me.nudSoseiL.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudSoseiL.Value = New Decimal(New Integer() {1, 0, 0, 65536})
        '
        'chkSoseiL
        '
        Me.chkSoseiL.AutoSize = True
        Me.chkSoseiL.Checked = True
        Me.chkSoseiL.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSoseiL.Location = New System.Drawing.Point(118, 161)
        Me.chkSoseiL.Name = "chkSoseiL"
        Me.chkSoseiL.Size = New System.Drawing.Size(15, 14)
        Me.chkSoseiL.TabIndex = 14
        Me.chkSoseiL.UseVisualStyleBackColor = True
        '
        'chkSoseiD
        '
        Me.chkSoseiD.AutoSize = True
        Me.chkSoseiD.Checked = True
        Me.chkSoseiD.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSoseiD.Location = New System.Drawing.Point(118, 186)
        Me.chkSoseiD.Name = "chkSoseiD"
        Me.chkSoseiD.Size = New System.Drawing.Size(15, 14)
        Me.chkSoseiD.TabIndex = 16
        Me.chkSoseiD.UseVisualStyleBackColor = True
        '
        'lblSoseiL
        '
        Me.lblSoseiL.AutoSize = True
        Me.lblSoseiL.Location = New System.Drawing.Point(188, 161)
        Me.lblSoseiL.Name = "lblSoseiL"
        Me.lblSoseiL.Size = New System.Drawing.Size(29, 12)
        Me.lblSoseiL.TabIndex = 100
        Me.lblSoseiL.Text = "×L0"
        '
        'lblSoseiD
        '
        Me.lblSoseiD.AutoSize = True
        Me.lblSoseiD.Location = New System.Drawing.Point(188, 187)
        Me.lblSoseiD.Name = "lblSoseiD"
        Me.lblSoseiD.Size = New System.Drawing.Size(109, 12)
        Me.lblSoseiD.TabIndex = 100
        Me.lblSoseiD.Text = "×D+               mm"
        '
        'nudPP30
        '
        Me.nudPP30.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nudPP30.Location = New System.Drawing.Point(113, 109)
        Me.nudPP30.Maximum = New Decimal(New Integer() {150, 0, 0, 0})
        Me.nudPP30.Name = "nudPP30"
        Me.nudPP30.Size = New System.Drawing.Size(70, 19)
        Me.nudPP30.TabIndex = 12
        Me.nudPP30.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudPP30.Value = New Decimal(New Integer() {15, 0, 0, 0})
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(185, 111)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(47, 12)
        Me.Label12.TabIndex = 100
        Me.Label12.Text = "mm以上"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(18, 112)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(92, 12)
        Me.Label13.TabIndex = 100
        Me.Label13.Text = "リング間距離（PP）"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(185, 36)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(47, 12)
        Me.Label14.TabIndex = 82
        Me.Label14.Text = "mm以下"
        '
        'btnDefault
        '
        Me.btnDefault.Location = New System.Drawing.Point(8, 705)
        Me.btnDefault.Name = "btnDefault"
        Me.btnDefault.Size = New System.Drawing.Size(115, 21)
        Me.btnDefault.TabIndex = 21
        Me.btnDefault.Text = "デフォルトに戻す"
        Me.btnDefault.UseVisualStyleBackColor = True
        '
        'chkNoWeb
        '
        Me.chkNoWeb.AutoSize = True
        Me.chkNoWeb.Checked = True
        Me.chkNoWeb.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkNoWeb.Location = New System.Drawing.Point(39, 419)
        Me.chkNoWeb.Name = "chkNoWeb"
        Me.chkNoWeb.Size = New System.Drawing.Size(237, 16)
        Me.chkNoWeb.TabIndex = 20
        Me.chkNoWeb.Text = "短期検討で曲げ設計時のウェブを考慮しない"
        Me.chkNoWeb.UseVisualStyleBackColor = True
        '
        'chkMp
        '
        Me.chkMp.AutoSize = True
        Me.chkMp.Checked = True
        Me.chkMp.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMp.Location = New System.Drawing.Point(39, 278)
        Me.chkMp.Name = "chkMp"
        Me.chkMp.Size = New System.Drawing.Size(124, 16)
        Me.chkMp.TabIndex = 19
        Me.chkMp.Text = "終局応力を検討する"
        Me.chkMp.UseVisualStyleBackColor = True
        '
        'nudWarimasiMp
        '
        Me.nudWarimasiMp.DecimalPlaces = 1
        Me.nudWarimasiMp.Enabled = False
        Me.nudWarimasiMp.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudWarimasiMp.Location = New System.Drawing.Point(131, 322)
        Me.nudWarimasiMp.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.nudWarimasiMp.Minimum = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.nudWarimasiMp.Name = "nudWarimasiMp"
        Me.nudWarimasiMp.Size = New System.Drawing.Size(71, 19)
        Me.nudWarimasiMp.TabIndex = 18
        Me.nudWarimasiMp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudWarimasiMp.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblMp1
        '
        Me.lblMp1.AutoSize = True
        Me.lblMp1.Enabled = False
        Me.lblMp1.Location = New System.Drawing.Point(84, 325)
        Me.lblMp1.Name = "lblMp1"
        Me.lblMp1.Size = New System.Drawing.Size(44, 12)
        Me.lblMp1.TabIndex = 100
        Me.lblMp1.Text = "Mp割増"
        '
        'lblMp2
        '
        Me.lblMp2.AutoSize = True
        Me.lblMp2.Enabled = False
        Me.lblMp2.Location = New System.Drawing.Point(203, 324)
        Me.lblMp2.Name = "lblMp2"
        Me.lblMp2.Size = New System.Drawing.Size(32, 12)
        Me.lblMp2.TabIndex = 100
        Me.lblMp2.Text = "×Mp"
        '
        'chkP075
        '
        Me.chkP075.AutoSize = True
        Me.chkP075.Location = New System.Drawing.Point(282, 84)
        Me.chkP075.Name = "chkP075"
        Me.chkP075.Size = New System.Drawing.Size(127, 16)
        Me.chkP075.TabIndex = 11
        Me.chkP075.Text = "かつDの小さい方以上"
        Me.chkP075.UseVisualStyleBackColor = True
        '
        'chkG_7D18_D2
        '
        Me.chkG_7D18_D2.AutoSize = True
        Me.chkG_7D18_D2.Checked = True
        Me.chkG_7D18_D2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkG_7D18_D2.Location = New System.Drawing.Point(39, 234)
        Me.chkG_7D18_D2.Name = "chkG_7D18_D2"
        Me.chkG_7D18_D2.Size = New System.Drawing.Size(248, 16)
        Me.chkG_7D18_D2.TabIndex = 101
        Me.chkG_7D18_D2.Text = "塑性化領域外を [ eh ≦ 7D/18-d/2 ] とする "
        Me.chkG_7D18_D2.UseVisualStyleBackColor = True
        '
        'chkB_7D18_D2
        '
        Me.chkB_7D18_D2.AutoSize = True
        Me.chkB_7D18_D2.Checked = True
        Me.chkB_7D18_D2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkB_7D18_D2.Location = New System.Drawing.Point(39, 256)
        Me.chkB_7D18_D2.Name = "chkB_7D18_D2"
        Me.chkB_7D18_D2.Size = New System.Drawing.Size(196, 16)
        Me.chkB_7D18_D2.TabIndex = 102
        Me.chkB_7D18_D2.Text = "小梁を [ eh ≦ 7D/18-d/2 ] とする"
        Me.chkB_7D18_D2.UseVisualStyleBackColor = True
        '
        'chkSaidaiMu
        '
        Me.chkSaidaiMu.AutoSize = True
        Me.chkSaidaiMu.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSaidaiMu.Location = New System.Drawing.Point(68, 347)
        Me.chkSaidaiMu.Name = "chkSaidaiMu"
        Me.chkSaidaiMu.Size = New System.Drawing.Size(164, 16)
        Me.chkSaidaiMu.TabIndex = 103
        Me.chkSaidaiMu.Text = "最大耐力Muで付加検討する"
        Me.chkSaidaiMu.UseVisualStyleBackColor = True
        '
        'lblZaitanMu2
        '
        Me.lblZaitanMu2.AutoSize = True
        Me.lblZaitanMu2.Enabled = False
        Me.lblZaitanMu2.Location = New System.Drawing.Point(214, 371)
        Me.lblZaitanMu2.Name = "lblZaitanMu2"
        Me.lblZaitanMu2.Size = New System.Drawing.Size(32, 12)
        Me.lblZaitanMu2.TabIndex = 105
        Me.lblZaitanMu2.Text = "×Mp"
        '
        'nudZaitanMu
        '
        Me.nudZaitanMu.DecimalPlaces = 1
        Me.nudZaitanMu.Enabled = False
        Me.nudZaitanMu.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudZaitanMu.Location = New System.Drawing.Point(159, 369)
        Me.nudZaitanMu.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.nudZaitanMu.Minimum = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.nudZaitanMu.Name = "nudZaitanMu"
        Me.nudZaitanMu.Size = New System.Drawing.Size(54, 19)
        Me.nudZaitanMu.TabIndex = 104
        Me.nudZaitanMu.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudZaitanMu.Value = New Decimal(New Integer() {12, 0, 0, 65536})
        '
        'lblZaitanMu1
        '
        Me.lblZaitanMu1.AutoSize = True
        Me.lblZaitanMu1.Enabled = False
        Me.lblZaitanMu1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblZaitanMu1.Location = New System.Drawing.Point(84, 372)
        Me.lblZaitanMu1.Name = "lblZaitanMu1"
        Me.lblZaitanMu1.Size = New System.Drawing.Size(68, 12)
        Me.lblZaitanMu1.TabIndex = 106
        Me.lblZaitanMu1.Text = "材端Mu設定"
        '
        'lblRingMu2
        '
        Me.lblRingMu2.AutoSize = True
        Me.lblRingMu2.Enabled = False
        Me.lblRingMu2.Location = New System.Drawing.Point(214, 396)
        Me.lblRingMu2.Name = "lblRingMu2"
        Me.lblRingMu2.Size = New System.Drawing.Size(32, 12)
        Me.lblRingMu2.TabIndex = 108
        Me.lblRingMu2.Text = "×Mp"
        '
        'nudRingMu
        '
        Me.nudRingMu.DecimalPlaces = 1
        Me.nudRingMu.Enabled = False
        Me.nudRingMu.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudRingMu.Location = New System.Drawing.Point(159, 394)
        Me.nudRingMu.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.nudRingMu.Minimum = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.nudRingMu.Name = "nudRingMu"
        Me.nudRingMu.Size = New System.Drawing.Size(54, 19)
        Me.nudRingMu.TabIndex = 107
        Me.nudRingMu.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudRingMu.Value = New Decimal(New Integer() {12, 0, 0, 65536})
        '
        'lblRingMu1
        '
        Me.lblRingMu1.AutoSize = True
        Me.lblRingMu1.Enabled = False
        Me.lblRingMu1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRingMu1.Location = New System.Drawing.Point(84, 397)
        Me.lblRingMu1.Name = "lblRingMu1"
        Me.lblRingMu1.Size = New System.Drawing.Size(69, 12)
        Me.lblRingMu1.TabIndex = 109
        Me.lblRingMu1.Text = "リングMu設定"
        '
        'chkTugiteAlert
        '
        Me.chkTugiteAlert.AutoSize = True
        Me.chkTugiteAlert.Checked = True
        Me.chkTugiteAlert.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTugiteAlert.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTugiteAlert.Location = New System.Drawing.Point(39, 611)
        Me.chkTugiteAlert.Name = "chkTugiteAlert"
        Me.chkTugiteAlert.Size = New System.Drawing.Size(188, 16)
        Me.chkTugiteAlert.TabIndex = 110
        Me.chkTugiteAlert.Text = "継手アラート（JJ_AL）を有効にする"
        Me.chkTugiteAlert.UseVisualStyleBackColor = True
        '
        'nudTugiteAlert
        '
        Me.nudTugiteAlert.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nudTugiteAlert.Location = New System.Drawing.Point(211, 649)
        Me.nudTugiteAlert.Maximum = New Decimal(New Integer() {150, 0, 0, 0})
        Me.nudTugiteAlert.Name = "nudTugiteAlert"
        Me.nudTugiteAlert.Size = New System.Drawing.Size(54, 19)
        Me.nudTugiteAlert.TabIndex = 111
        Me.nudTugiteAlert.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudTugiteAlert.Value = New Decimal(New Integer() {30, 0, 0, 0})
        '
        'lblTugiteAlert2
        '
        Me.lblTugiteAlert2.AutoSize = True
        Me.lblTugiteAlert2.Location = New System.Drawing.Point(266, 653)
        Me.lblTugiteAlert2.Name = "lblTugiteAlert2"
        Me.lblTugiteAlert2.Size = New System.Drawing.Size(23, 12)
        Me.lblTugiteAlert2.TabIndex = 112
        Me.lblTugiteAlert2.Text = "mm"
        '
        'lblTugiteAlert1
        '
        Me.lblTugiteAlert1.AutoSize = True
        Me.lblTugiteAlert1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTugiteAlert1.Location = New System.Drawing.Point(67, 653)
        Me.lblTugiteAlert1.Name = "lblTugiteAlert1"
        Me.lblTugiteAlert1.Size = New System.Drawing.Size(138, 12)
        Me.lblTugiteAlert1.TabIndex = 113
        Me.lblTugiteAlert1.Text = "継手アラートクリアランス寸法"
        '
        'chkSonzaiWarimasi
        '
        Me.chkSonzaiWarimasi.AutoSize = True
        Me.chkSonzaiWarimasi.Checked = True
        Me.chkSonzaiWarimasi.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSonzaiWarimasi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSonzaiWarimasi.Location = New System.Drawing.Point(68, 300)
        Me.chkSonzaiWarimasi.Name = "chkSonzaiWarimasi"
        Me.chkSonzaiWarimasi.Size = New System.Drawing.Size(208, 16)
        Me.chkSonzaiWarimasi.TabIndex = 115
        Me.chkSonzaiWarimasi.Text = "存在応力算定時材端応力を割増する"
        Me.chkSonzaiWarimasi.UseVisualStyleBackColor = True
        '
        'chkEntyokuCanti
        '
        Me.chkEntyokuCanti.AutoSize = True
        Me.chkEntyokuCanti.Checked = True
        Me.chkEntyokuCanti.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEntyokuCanti.Location = New System.Drawing.Point(39, 441)
        Me.chkEntyokuCanti.Name = "chkEntyokuCanti"
        Me.chkEntyokuCanti.Size = New System.Drawing.Size(214, 16)
        Me.chkEntyokuCanti.TabIndex = 116
        Me.chkEntyokuCanti.Text = "片持ち梁検討時に鉛直震度を考慮する"
        Me.chkEntyokuCanti.UseVisualStyleBackColor = True
        '
        'nudEntyokuCantiG
        '
        Me.nudEntyokuCantiG.DecimalPlaces = 1
        Me.nudEntyokuCantiG.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudEntyokuCantiG.Location = New System.Drawing.Point(159, 463)
        Me.nudEntyokuCantiG.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.nudEntyokuCantiG.Minimum = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudEntyokuCantiG.Name = "nudEntyokuCantiG"
        Me.nudEntyokuCantiG.Size = New System.Drawing.Size(54, 19)
        Me.nudEntyokuCantiG.TabIndex = 117
        Me.nudEntyokuCantiG.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudEntyokuCantiG.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblEntyokuCantiG1
        '
        Me.lblEntyokuCantiG1.AutoSize = True
        Me.lblEntyokuCantiG1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEntyokuCantiG1.Location = New System.Drawing.Point(84, 466)
        Me.lblEntyokuCantiG1.Name = "lblEntyokuCantiG1"
        Me.lblEntyokuCantiG1.Size = New System.Drawing.Size(53, 12)
        Me.lblEntyokuCantiG1.TabIndex = 119
        Me.lblEntyokuCantiG1.Text = "鉛直震度"
        '
        'lblEntyokuCantiG2
        '
        Me.lblEntyokuCantiG2.AutoSize = True
        Me.lblEntyokuCantiG2.Location = New System.Drawing.Point(215, 466)
        Me.lblEntyokuCantiG2.Name = "lblEntyokuCantiG2"
        Me.lblEntyokuCantiG2.Size = New System.Drawing.Size(13, 12)
        Me.lblEntyokuCantiG2.TabIndex = 118
        Me.lblEntyokuCantiG2.Text = "G"
        '
        'lblEntyokuL1
        '
        Me.lblEntyokuL1.AutoSize = True
        Me.lblEntyokuL1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEntyokuL1.Location = New System.Drawing.Point(84, 491)
        Me.lblEntyokuL1.Name = "lblEntyokuL1"
        Me.lblEntyokuL1.Size = New System.Drawing.Size(75, 12)
        Me.lblEntyokuL1.TabIndex = 122
        Me.lblEntyokuL1.Text = "検討梁長さ(L)"
        '
        'nudEntyokuL
        '
        Me.nudEntyokuL.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nudEntyokuL.Location = New System.Drawing.Point(159, 488)
        Me.nudEntyokuL.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.nudEntyokuL.Name = "nudEntyokuL"
        Me.nudEntyokuL.Size = New System.Drawing.Size(54, 19)
        Me.nudEntyokuL.TabIndex = 120
        Me.nudEntyokuL.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudEntyokuL.Value = New Decimal(New Integer() {2000, 0, 0, 0})
        '
        'lblEntyokuL2
        '
        Me.lblEntyokuL2.AutoSize = True
        Me.lblEntyokuL2.Location = New System.Drawing.Point(214, 490)
        Me.lblEntyokuL2.Name = "lblEntyokuL2"
        Me.lblEntyokuL2.Size = New System.Drawing.Size(47, 12)
        Me.lblEntyokuL2.TabIndex = 121
        Me.lblEntyokuL2.Text = "mm以上"
        '
        'chkJJ_AL_Disp
        '
        Me.chkJJ_AL_Disp.AutoSize = True
        Me.chkJJ_AL_Disp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkJJ_AL_Disp.Location = New System.Drawing.Point(68, 631)
        Me.chkJJ_AL_Disp.Name = "chkJJ_AL_Disp"
        Me.chkJJ_AL_Disp.Size = New System.Drawing.Size(120, 16)
        Me.chkJJ_AL_Disp.TabIndex = 123
        Me.chkJJ_AL_Disp.Text = "検討書に表示させる"
        Me.chkJJ_AL_Disp.UseVisualStyleBackColor = True
        '
        'nudSosei_Add
        '
        Me.nudSosei_Add.Location = New System.Drawing.Point(218, 184)
        Me.nudSosei_Add.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.nudSosei_Add.Name = "nudSosei_Add"
        Me.nudSosei_Add.Size = New System.Drawing.Size(54, 19)
        Me.nudSosei_Add.TabIndex = 124
        Me.nudSosei_Add.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'nudEntyokuHariG
        '
        Me.nudEntyokuHariG.DecimalPlaces = 1
        Me.nudEntyokuHariG.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudEntyokuHariG.Location = New System.Drawing.Point(120, 42)
        Me.nudEntyokuHariG.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.nudEntyokuHariG.Name = "nudEntyokuHariG"
        Me.nudEntyokuHariG.Size = New System.Drawing.Size(54, 19)
        Me.nudEntyokuHariG.TabIndex = 139
        Me.nudEntyokuHariG.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudEntyokuHariG.Value = New Decimal(New Integer() {2, 0, 0, 65536})
        '
        'lblEntyokuHariG1
        '
        Me.lblEntyokuHariG1.AutoSize = True
        Me.lblEntyokuHariG1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEntyokuHariG1.Location = New System.Drawing.Point(45, 44)
        Me.lblEntyokuHariG1.Name = "lblEntyokuHariG1"
        Me.lblEntyokuHariG1.Size = New System.Drawing.Size(53, 12)
        Me.lblEntyokuHariG1.TabIndex = 140
        Me.lblEntyokuHariG1.Text = "鉛直震度"
        '
        'chkCHari
        '
        Me.chkCHari.AutoSize = True
        Me.chkCHari.Checked = True
        Me.chkCHari.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCHari.Location = New System.Drawing.Point(128, 21)
        Me.chkCHari.Name = "chkCHari"
        Me.chkCHari.Size = New System.Drawing.Size(189, 16)
        Me.chkCHari.TabIndex = 138
        Me.chkCHari.Text = "検討長さ****mm未満の片持ち梁"
        Me.chkCHari.UseVisualStyleBackColor = True
        '
        'chkBHari
        '
        Me.chkBHari.AutoSize = True
        Me.chkBHari.Checked = True
        Me.chkBHari.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBHari.Location = New System.Drawing.Point(79, 21)
        Me.chkBHari.Name = "chkBHari"
        Me.chkBHari.Size = New System.Drawing.Size(48, 16)
        Me.chkBHari.TabIndex = 137
        Me.chkBHari.Text = "小梁"
        Me.chkBHari.UseVisualStyleBackColor = True
        '
        'chkGHari
        '
        Me.chkGHari.AutoSize = True
        Me.chkGHari.Checked = True
        Me.chkGHari.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkGHari.Location = New System.Drawing.Point(29, 21)
        Me.chkGHari.Name = "chkGHari"
        Me.chkGHari.Size = New System.Drawing.Size(48, 16)
        Me.chkGHari.TabIndex = 136
        Me.chkGHari.Text = "大梁"
        Me.chkGHari.UseVisualStyleBackColor = True
        '
        'chkEntyokuHari
        '
        Me.chkEntyokuHari.AutoSize = True
        Me.chkEntyokuHari.Checked = True
        Me.chkEntyokuHari.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEntyokuHari.Location = New System.Drawing.Point(0, 0)
        Me.chkEntyokuHari.Name = "chkEntyokuHari"
        Me.chkEntyokuHari.Size = New System.Drawing.Size(182, 16)
        Me.chkEntyokuHari.TabIndex = 141
        Me.chkEntyokuHari.Text = "建物全体で鉛直震度を考慮する"
        Me.chkEntyokuHari.UseVisualStyleBackColor = True
        '
        'lblEntyokuHariG2
        '
        Me.lblEntyokuHariG2.AutoSize = True
        Me.lblEntyokuHariG2.Location = New System.Drawing.Point(176, 44)
        Me.lblEntyokuHariG2.Name = "lblEntyokuHariG2"
        Me.lblEntyokuHariG2.Size = New System.Drawing.Size(13, 12)
        Me.lblEntyokuHariG2.TabIndex = 142
        Me.lblEntyokuHariG2.Text = "G"
        '
        'chkTugiteKaburi
        '
        Me.chkTugiteKaburi.AutoSize = True
        Me.chkTugiteKaburi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTugiteKaburi.Location = New System.Drawing.Point(39, 677)
        Me.chkTugiteKaburi.Name = "chkTugiteKaburi"
        Me.chkTugiteKaburi.Size = New System.Drawing.Size(288, 16)
        Me.chkTugiteKaburi.TabIndex = 143
        Me.chkTugiteKaburi.Text = "貫通孔が継手に被る場合、Mpの小さい断面で検討する"
        Me.chkTugiteKaburi.UseVisualStyleBackColor = True
        '
        'chkEntyokuW5
        '
        Me.chkEntyokuW5.AutoSize = True
        Me.chkEntyokuW5.Checked = True
        Me.chkEntyokuW5.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEntyokuW5.Location = New System.Drawing.Point(193, 43)
        Me.chkEntyokuW5.Name = "chkEntyokuW5"
        Me.chkEntyokuW5.Size = New System.Drawing.Size(156, 16)
        Me.chkEntyokuW5.TabIndex = 144
        Me.chkEntyokuW5.Text = "鉛直震度の上限をw5とする"
        Me.chkEntyokuW5.UseVisualStyleBackColor = True
        '
        'nudSoseiMM
        '
        Me.nudSoseiMM.Location = New System.Drawing.Point(134, 209)
        Me.nudSoseiMM.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.nudSoseiMM.Name = "nudSoseiMM"
        Me.nudSoseiMM.Size = New System.Drawing.Size(54, 19)
        Me.nudSoseiMM.TabIndex = 148
        Me.nudSoseiMM.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudSoseiMM.Value = New Decimal(New Integer() {300, 0, 0, 0})
        '
        'lblSoseiMM
        '
        Me.lblSoseiMM.AutoSize = True
        Me.lblSoseiMM.Location = New System.Drawing.Point(189, 212)
        Me.lblSoseiMM.Name = "lblSoseiMM"
        Me.lblSoseiMM.Size = New System.Drawing.Size(23, 12)
        Me.lblSoseiMM.TabIndex = 147
        Me.lblSoseiMM.Text = "mm"
        '
        'chkSoseiMM
        '
        Me.chkSoseiMM.AutoSize = True
        Me.chkSoseiMM.Checked = True
        Me.chkSoseiMM.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSoseiMM.Location = New System.Drawing.Point(118, 211)
        Me.chkSoseiMM.Name = "chkSoseiMM"
        Me.chkSoseiMM.Size = New System.Drawing.Size(15, 14)
        Me.chkSoseiMM.TabIndex = 145
        Me.chkSoseiMM.UseVisualStyleBackColor = True
        '
        'btnLogin
        '
        Me.btnLogin.Location = New System.Drawing.Point(39, 511)
        Me.btnLogin.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.btnLogin.Name = "btnLogin"
        Me.btnLogin.Size = New System.Drawing.Size(89, 21)
        Me.btnLogin.TabIndex = 150
        Me.btnLogin.Text = "追加機能"
        Me.btnLogin.UseVisualStyleBackColor = True
        '
        'lblLogin
        '
        Me.lblLogin.AutoSize = True
        Me.lblLogin.ForeColor = System.Drawing.Color.Red
        Me.lblLogin.Location = New System.Drawing.Point(136, 515)
        Me.lblLogin.Name = "lblLogin"
        Me.lblLogin.Size = New System.Drawing.Size(236, 12)
        Me.lblLogin.TabIndex = 151
        Me.lblLogin.Text = "※現在のデータは追加機能で入力されています。"
        '
        'pnlLogin
        '
        Me.pnlLogin.Controls.Add(Me.chkEntyokuHari)
        Me.pnlLogin.Controls.Add(Me.chkGHari)
        Me.pnlLogin.Controls.Add(Me.chkBHari)
        Me.pnlLogin.Controls.Add(Me.chkCHari)
        Me.pnlLogin.Controls.Add(Me.lblEntyokuHariG1)
        Me.pnlLogin.Controls.Add(Me.nudEntyokuHariG)
        Me.pnlLogin.Controls.Add(Me.chkEntyokuW5)
        Me.pnlLogin.Controls.Add(Me.lblEntyokuHariG2)
        Me.pnlLogin.Location = New System.Drawing.Point(39, 539)
        Me.pnlLogin.Name = "pnlLogin"
        Me.pnlLogin.Size = New System.Drawing.Size(353, 66)
        Me.pnlLogin.TabIndex = 152
        '
        'cmbMaxd
        '
        Me.cmbMaxd.BackColor = System.Drawing.SystemColors.Window
        Me.cmbMaxd.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.cmbMaxd.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.cmbMaxd.BorderWidth = 1
        Me.cmbMaxd.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMaxd.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbMaxd.FormattingEnabled = True
        Me.cmbMaxd.Items.AddRange(New Object() {"750", "700", "650", "600", "550", "500", "450", "400", "350", "300", "275", "250", "225", "200", "175", "150", "125", "100"})
        Me.cmbMaxd.Location = New System.Drawing.Point(134, 58)
        Me.cmbMaxd.Name = "cmbMaxd"
        Me.cmbMaxd.Size = New System.Drawing.Size(70, 20)
        Me.cmbMaxd.TabIndex = 7
        '
        'cmbMind
        '
        Me.cmbMind.BackColor = System.Drawing.SystemColors.Window
        Me.cmbMind.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.cmbMind.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.cmbMind.BorderWidth = 1
        Me.cmbMind.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMind.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbMind.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbMind.FormattingEnabled = True
        Me.cmbMind.Items.AddRange(New Object() {"100", "125", "150", "175", "200", "225", "250", "275", "300", "350", "400", "450", "500", "550", "600"})
        Me.cmbMind.Location = New System.Drawing.Point(307, 28)
        Me.cmbMind.Name = "cmbMind"
        Me.cmbMind.Size = New System.Drawing.Size(70, 20)
        Me.cmbMind.TabIndex = 6
        Me.cmbMind.Visible = False
        '
        'dlgTekiyou
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(419, 736)
        Me.Controls.Add(Me.pnlLogin)
        Me.Controls.Add(Me.lblLogin)
        Me.Controls.Add(Me.btnLogin)
        Me.Controls.Add(Me.nudSoseiMM)
        Me.Controls.Add(Me.lblSoseiMM)
        Me.Controls.Add(Me.chkSoseiMM)
        Me.Controls.Add(Me.chkTugiteKaburi)
        Me.Controls.Add(Me.nudSosei_Add)
        Me.Controls.Add(Me.chkJJ_AL_Disp)
        Me.Controls.Add(Me.nudEntyokuCantiG)
        Me.Controls.Add(Me.lblEntyokuCantiG1)
        Me.Controls.Add(Me.lblEntyokuCantiG2)
        Me.Controls.Add(Me.lblEntyokuL1)
        Me.Controls.Add(Me.nudEntyokuL)
        Me.Controls.Add(Me.lblEntyokuL2)
        Me.Controls.Add(Me.chkEntyokuCanti)
        Me.Controls.Add(Me.nudZaitanMu)
        Me.Controls.Add(Me.lblZaitanMu1)
        Me.Controls.Add(Me.chkSonzaiWarimasi)
        Me.Controls.Add(Me.lblZaitanMu2)
        Me.Controls.Add(Me.lblRingMu1)
        Me.Controls.Add(Me.nudTugiteAlert)
        Me.Controls.Add(Me.nudRingMu)
        Me.Controls.Add(Me.lblTugiteAlert2)
        Me.Controls.Add(Me.lblRingMu2)
        Me.Controls.Add(Me.lblTugiteAlert1)
        Me.Controls.Add(Me.chkTugiteAlert)
        Me.Controls.Add(Me.chkSaidaiMu)
        Me.Controls.Add(Me.chkB_7D18_D2)
        Me.Controls.Add(Me.chkG_7D18_D2)
        Me.Controls.Add(Me.chkP075)
        Me.Controls.Add(Me.lblMp2)
        Me.Controls.Add(Me.nudWarimasiMp)
        Me.Controls.Add(Me.lblMp1)
        Me.Controls.Add(Me.chkMp)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.chkNoWeb)
        Me.Controls.Add(Me.btnDefault)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.nudPP30)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.lblSoseiD)
        Me.Controls.Add(Me.lblSoseiL)
        Me.Controls.Add(Me.cmbMaxd)
        Me.Controls.Add(Me.cmbMind)
        Me.Controls.Add(Me.nudSoseiD)
        Me.Controls.Add(Me.nudSoseiL)
        Me.Controls.Add(Me.nudP075)
        Me.Controls.Add(Me.nudSoseiN)
        Me.Controls.Add(Me.nudD3)
        Me.Controls.Add(Me.nud2D)
        Me.Controls.Add(Me.lblSoseiN2)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.nudD1500)
        Me.Controls.Add(Me.chkFD)
        Me.Controls.Add(Me.chkFC)
        Me.Controls.Add(Me.chkFB)
        Me.Controls.Add(Me.chkFA)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lblSoseiN1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.chkSoseiL)
        Me.Controls.Add(Me.chkSoseiD)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgTekiyou"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "適用範囲"
        CType(Me.nudD1500, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudD3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nud2D, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudSoseiN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudP075, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudSoseiD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudSoseiL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPP30, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudWarimasiMp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudZaitanMu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudRingMu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudTugiteAlert, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudEntyokuCantiG, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudEntyokuL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudSosei_Add, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudEntyokuHariG, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudSoseiMM, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlLogin.ResumeLayout(False)
        Me.pnlLogin.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents lblSoseiN1 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents chkFA As CheckBox
    Friend WithEvents chkFB As CheckBox
    Friend WithEvents chkFC As CheckBox
    Friend WithEvents chkFD As CheckBox
    Friend WithEvents nudD1500 As NumericUpDown
    Friend WithEvents Label8 As Label
    Friend WithEvents lblSoseiN2 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents nudD3 As NumericUpDown
    Friend WithEvents nud2D As NumericUpDown
    Friend WithEvents nudSoseiN As NumericUpDown
    Friend WithEvents nudP075 As NumericUpDown
    Friend WithEvents Label11 As Label
    Friend WithEvents nudSoseiD As NumericUpDown
    Friend WithEvents nudSoseiL As NumericUpDown
    Friend WithEvents chkSoseiL As CheckBox
    Friend WithEvents chkSoseiD As CheckBox
    Friend WithEvents cmbMind As ComboBoxEx
    Friend WithEvents cmbMaxd As ComboBoxEx
    Friend WithEvents lblSoseiL As Label
    Friend WithEvents lblSoseiD As Label
    Friend WithEvents nudPP30 As NumericUpDown
    Friend WithEvents Label12 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents btnDefault As Button
    Friend WithEvents chkNoWeb As CheckBox
    Friend WithEvents chkMp As CheckBox
    Friend WithEvents nudWarimasiMp As NumericUpDown
    Friend WithEvents lblMp1 As Label
    Friend WithEvents lblMp2 As Label
    Friend WithEvents chkP075 As CheckBox
    Friend WithEvents chkG_7D18_D2 As CheckBox
    Friend WithEvents chkB_7D18_D2 As CheckBox
    Friend WithEvents chkSaidaiMu As CheckBox
    Friend WithEvents lblZaitanMu2 As Label
    Friend WithEvents nudZaitanMu As NumericUpDown
    Friend WithEvents lblZaitanMu1 As Label
    Friend WithEvents lblRingMu2 As Label
    Friend WithEvents nudRingMu As NumericUpDown
    Friend WithEvents lblRingMu1 As Label
    Friend WithEvents chkTugiteAlert As CheckBox
    Friend WithEvents nudTugiteAlert As NumericUpDown
    Friend WithEvents lblTugiteAlert2 As Label
    Friend WithEvents lblTugiteAlert1 As Label
    Friend WithEvents chkSonzaiWarimasi As CheckBox
    Friend WithEvents chkEntyokuCanti As CheckBox
    Friend WithEvents nudEntyokuCantiG As NumericUpDown
    Friend WithEvents lblEntyokuCantiG1 As Label
    Friend WithEvents lblEntyokuCantiG2 As Label
    Friend WithEvents lblEntyokuL1 As Label
    Friend WithEvents lblEntyokuL2 As Label
    Private WithEvents nudEntyokuL As NumericUpDown
    Friend WithEvents chkJJ_AL_Disp As CheckBox
    Friend WithEvents nudSosei_Add As NumericUpDown
    Friend WithEvents nudEntyokuHariG As NumericUpDown
    Friend WithEvents lblEntyokuHariG1 As Label
    Friend WithEvents chkCHari As CheckBox
    Friend WithEvents chkBHari As CheckBox
    Friend WithEvents chkGHari As CheckBox
    Friend WithEvents chkEntyokuHari As CheckBox
    Friend WithEvents lblEntyokuHariG2 As Label
    Friend WithEvents chkTugiteKaburi As CheckBox
    Friend WithEvents chkEntyokuW5 As CheckBox
    Friend WithEvents nudSoseiMM As NumericUpDown
    Friend WithEvents lblSoseiMM As Label
    Friend WithEvents chkSoseiMM As CheckBox
    Public WithEvents btnLogin As Button
    Friend WithEvents lblLogin As Label
    Friend WithEvents pnlLogin As Panel
End Class
