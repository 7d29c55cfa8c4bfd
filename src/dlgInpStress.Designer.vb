<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgInpStress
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
        Me.components = New System.ComponentModel.Container()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.lblMhl = New System.Windows.Forms.Label()
        Me.lblQhl = New System.Windows.Forms.Label()
        Me.lblMhy1 = New System.Windows.Forms.Label()
        Me.lblQhy1 = New System.Windows.Forms.Label()
        Me.lblMhy2 = New System.Windows.Forms.Label()
        Me.lblQhy2 = New System.Windows.Forms.Label()
        Me.lblMhp1 = New System.Windows.Forms.Label()
        Me.lblQhp1 = New System.Windows.Forms.Label()
        Me.lblQhp2 = New System.Windows.Forms.Label()
        Me.lblMhp2 = New System.Windows.Forms.Label()
        Me.btnRelease = New System.Windows.Forms.Button()
        Me.nudMhl = New System.Windows.Forms.NumericUpDown()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.nudQhl = New System.Windows.Forms.NumericUpDown()
        Me.nudQhy1 = New System.Windows.Forms.NumericUpDown()
        Me.nudMhy1 = New System.Windows.Forms.NumericUpDown()
        Me.nudQhy2 = New System.Windows.Forms.NumericUpDown()
        Me.nudMhy2 = New System.Windows.Forms.NumericUpDown()
        Me.nudMhp1 = New System.Windows.Forms.NumericUpDown()
        Me.nudQhp1 = New System.Windows.Forms.NumericUpDown()
        Me.nudMhp2 = New System.Windows.Forms.NumericUpDown()
        Me.nudQhp2 = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblhu2 = New System.Windows.Forms.Label()
        Me.lblhu1 = New System.Windows.Forms.Label()
        Me.nudQhu2 = New System.Windows.Forms.NumericUpDown()
        Me.nudMhu2 = New System.Windows.Forms.NumericUpDown()
        Me.nudQhu1 = New System.Windows.Forms.NumericUpDown()
        Me.nudMhu1 = New System.Windows.Forms.NumericUpDown()
        Me.lblMhu2 = New System.Windows.Forms.Label()
        Me.lblQhu2 = New System.Windows.Forms.Label()
        Me.lblQhu1 = New System.Windows.Forms.Label()
        Me.lblMhu1 = New System.Windows.Forms.Label()
        CType(Me.nudMhl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudQhl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudQhy1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMhy1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudQhy2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMhy2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMhp1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudQhp1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMhp2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudQhp2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudQhu2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMhu2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudQhu1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMhu1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(185, 161)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 21)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(258, 161)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 21)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "キャンセル"
        '
        'lblMhl
        '
        Me.lblMhl.AutoSize = True
        Me.lblMhl.ForeColor = System.Drawing.Color.Green
        Me.lblMhl.Location = New System.Drawing.Point(40, 9)
        Me.lblMhl.Name = "lblMhl"
        Me.lblMhl.Size = New System.Drawing.Size(29, 12)
        Me.lblMhl.TabIndex = 1
        Me.lblMhl.Text = "dMhl"
        '
        'lblQhl
        '
        Me.lblQhl.AutoSize = True
        Me.lblQhl.ForeColor = System.Drawing.Color.Green
        Me.lblQhl.Location = New System.Drawing.Point(107, 9)
        Me.lblQhl.Name = "lblQhl"
        Me.lblQhl.Size = New System.Drawing.Size(28, 12)
        Me.lblQhl.TabIndex = 2
        Me.lblQhl.Text = "dQhl"
        '
        'lblMhy1
        '
        Me.lblMhy1.AutoSize = True
        Me.lblMhy1.ForeColor = System.Drawing.Color.Red
        Me.lblMhy1.Location = New System.Drawing.Point(40, 46)
        Me.lblMhy1.Name = "lblMhy1"
        Me.lblMhy1.Size = New System.Drawing.Size(38, 12)
        Me.lblMhy1.TabIndex = 3
        Me.lblMhy1.Text = "dMhy+"
        '
        'lblQhy1
        '
        Me.lblQhy1.AutoSize = True
        Me.lblQhy1.ForeColor = System.Drawing.Color.Red
        Me.lblQhy1.Location = New System.Drawing.Point(107, 46)
        Me.lblQhy1.Name = "lblQhy1"
        Me.lblQhy1.Size = New System.Drawing.Size(37, 12)
        Me.lblQhy1.TabIndex = 4
        Me.lblQhy1.Text = "dQhy+"
        '
        'lblMhy2
        '
        Me.lblMhy2.AutoSize = True
        Me.lblMhy2.ForeColor = System.Drawing.Color.Red
        Me.lblMhy2.Location = New System.Drawing.Point(199, 46)
        Me.lblMhy2.Name = "lblMhy2"
        Me.lblMhy2.Size = New System.Drawing.Size(38, 12)
        Me.lblMhy2.TabIndex = 5
        Me.lblMhy2.Text = "dMhy-"
        '
        'lblQhy2
        '
        Me.lblQhy2.AutoSize = True
        Me.lblQhy2.ForeColor = System.Drawing.Color.Red
        Me.lblQhy2.Location = New System.Drawing.Point(266, 46)
        Me.lblQhy2.Name = "lblQhy2"
        Me.lblQhy2.Size = New System.Drawing.Size(37, 12)
        Me.lblQhy2.TabIndex = 6
        Me.lblQhy2.Text = "dQhy-"
        '
        'lblMhp1
        '
        Me.lblMhp1.AutoSize = True
        Me.lblMhp1.ForeColor = System.Drawing.Color.Blue
        Me.lblMhp1.Location = New System.Drawing.Point(40, 84)
        Me.lblMhp1.Name = "lblMhp1"
        Me.lblMhp1.Size = New System.Drawing.Size(38, 12)
        Me.lblMhp1.TabIndex = 7
        Me.lblMhp1.Text = "dMhp+"
        '
        'lblQhp1
        '
        Me.lblQhp1.AutoSize = True
        Me.lblQhp1.ForeColor = System.Drawing.Color.Blue
        Me.lblQhp1.Location = New System.Drawing.Point(107, 84)
        Me.lblQhp1.Name = "lblQhp1"
        Me.lblQhp1.Size = New System.Drawing.Size(37, 12)
        Me.lblQhp1.TabIndex = 8
        Me.lblQhp1.Text = "dQhp+"
        '
        'lblQhp2
        '
        Me.lblQhp2.AutoSize = True
        Me.lblQhp2.ForeColor = System.Drawing.Color.Blue
        Me.lblQhp2.Location = New System.Drawing.Point(266, 84)
        Me.lblQhp2.Name = "lblQhp2"
        Me.lblQhp2.Size = New System.Drawing.Size(37, 12)
        Me.lblQhp2.TabIndex = 9
        Me.lblQhp2.Text = "dQhp-"
        '
        'lblMhp2
        '
        Me.lblMhp2.AutoSize = True
        Me.lblMhp2.ForeColor = System.Drawing.Color.Blue
        Me.lblMhp2.Location = New System.Drawing.Point(199, 84)
        Me.lblMhp2.Name = "lblMhp2"
        Me.lblMhp2.Size = New System.Drawing.Size(38, 12)
        Me.lblMhp2.TabIndex = 10
        Me.lblMhp2.Text = "dMhp-"
        '
        'btnRelease
        '
        Me.btnRelease.Location = New System.Drawing.Point(112, 161)
        Me.btnRelease.Name = "btnRelease"
        Me.btnRelease.Size = New System.Drawing.Size(67, 21)
        Me.btnRelease.TabIndex = 31
        Me.btnRelease.Text = "解除"
        '
        'nudMhl
        '
        Me.nudMhl.DecimalPlaces = 1
        Me.nudMhl.ForeColor = System.Drawing.Color.Green
        Me.nudMhl.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudMhl.Location = New System.Drawing.Point(32, 24)
        Me.nudMhl.Maximum = New Decimal(New Integer() {10000000, 0, 0, 0})
        Me.nudMhl.Name = "nudMhl"
        Me.nudMhl.Size = New System.Drawing.Size(66, 19)
        Me.nudMhl.TabIndex = 32
        '
        'nudQhl
        '
        Me.nudQhl.DecimalPlaces = 1
        Me.nudQhl.ForeColor = System.Drawing.Color.Green
        Me.nudQhl.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudQhl.Location = New System.Drawing.Point(99, 24)
        Me.nudQhl.Maximum = New Decimal(New Integer() {10000000, 0, 0, 0})
        Me.nudQhl.Name = "nudQhl"
        Me.nudQhl.Size = New System.Drawing.Size(66, 19)
        Me.nudQhl.TabIndex = 33
        '
        'nudQhy1
        '
        Me.nudQhy1.DecimalPlaces = 1
        Me.nudQhy1.ForeColor = System.Drawing.Color.Red
        Me.nudQhy1.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudQhy1.Location = New System.Drawing.Point(99, 61)
        Me.nudQhy1.Maximum = New Decimal(New Integer() {10000000, 0, 0, 0})
        Me.nudQhy1.Name = "nudQhy1"
        Me.nudQhy1.Size = New System.Drawing.Size(66, 19)
        Me.nudQhy1.TabIndex = 35
        '
        'nudMhy1
        '
        Me.nudMhy1.DecimalPlaces = 1
        Me.nudMhy1.ForeColor = System.Drawing.Color.Red
        Me.nudMhy1.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudMhy1.Location = New System.Drawing.Point(32, 61)
        Me.nudMhy1.Maximum = New Decimal(New Integer() {10000000, 0, 0, 0})
        Me.nudMhy1.Name = "nudMhy1"
        Me.nudMhy1.Size = New System.Drawing.Size(66, 19)
        Me.nudMhy1.TabIndex = 34
        '
        'nudQhy2
        '
        Me.nudQhy2.DecimalPlaces = 1
        Me.nudQhy2.ForeColor = System.Drawing.Color.Red
        Me.nudQhy2.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudQhy2.Location = New System.Drawing.Point(258, 61)
        Me.nudQhy2.Maximum = New Decimal(New Integer() {10000000, 0, 0, 0})
        Me.nudQhy2.Name = "nudQhy2"
        Me.nudQhy2.Size = New System.Drawing.Size(66, 19)
        Me.nudQhy2.TabIndex = 37
        '
        'nudMhy2
        '
        Me.nudMhy2.DecimalPlaces = 1
        Me.nudMhy2.ForeColor = System.Drawing.Color.Red
        Me.nudMhy2.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudMhy2.Location = New System.Drawing.Point(191, 61)
        Me.nudMhy2.Maximum = New Decimal(New Integer() {10000000, 0, 0, 0})
        Me.nudMhy2.Name = "nudMhy2"
        Me.nudMhy2.Size = New System.Drawing.Size(66, 19)
        Me.nudMhy2.TabIndex = 36
        '
        'nudMhp1
        '
        Me.nudMhp1.DecimalPlaces = 1
        Me.nudMhp1.ForeColor = System.Drawing.Color.Blue
        Me.nudMhp1.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudMhp1.Location = New System.Drawing.Point(32, 99)
        Me.nudMhp1.Maximum = New Decimal(New Integer() {10000000, 0, 0, 0})
        Me.nudMhp1.Name = "nudMhp1"
        Me.nudMhp1.Size = New System.Drawing.Size(66, 19)
        Me.nudMhp1.TabIndex = 38
        '
        'nudQhp1
        '
        Me.nudQhp1.DecimalPlaces = 1
        Me.nudQhp1.ForeColor = System.Drawing.Color.Blue
        Me.nudQhp1.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudQhp1.Location = New System.Drawing.Point(99, 99)
        Me.nudQhp1.Maximum = New Decimal(New Integer() {10000000, 0, 0, 0})
        Me.nudQhp1.Name = "nudQhp1"
        Me.nudQhp1.Size = New System.Drawing.Size(66, 19)
        Me.nudQhp1.TabIndex = 39
        '
        'nudMhp2
        '
        Me.nudMhp2.DecimalPlaces = 1
        Me.nudMhp2.ForeColor = System.Drawing.Color.Blue
        Me.nudMhp2.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudMhp2.Location = New System.Drawing.Point(191, 99)
        Me.nudMhp2.Maximum = New Decimal(New Integer() {10000000, 0, 0, 0})
        Me.nudMhp2.Name = "nudMhp2"
        Me.nudMhp2.Size = New System.Drawing.Size(66, 19)
        Me.nudMhp2.TabIndex = 40
        '
        'nudQhp2
        '
        Me.nudQhp2.DecimalPlaces = 1
        Me.nudQhp2.ForeColor = System.Drawing.Color.Blue
        Me.nudQhp2.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudQhp2.Location = New System.Drawing.Point(258, 99)
        Me.nudQhp2.Maximum = New Decimal(New Integer() {10000000, 0, 0, 0})
        Me.nudQhp2.Name = "nudQhp2"
        Me.nudQhp2.Size = New System.Drawing.Size(66, 19)
        Me.nudQhp2.TabIndex = 41
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Green
        Me.Label1.Location = New System.Drawing.Point(12, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(19, 19)
        Me.Label1.TabIndex = 42
        Me.Label1.Text = "○"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(12, 61)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(19, 19)
        Me.Label2.TabIndex = 43
        Me.Label2.Text = "■"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Red
        Me.Label3.Location = New System.Drawing.Point(171, 61)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(19, 19)
        Me.Label3.TabIndex = 44
        Me.Label3.Text = "●"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.Location = New System.Drawing.Point(171, 99)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(19, 19)
        Me.Label4.TabIndex = 46
        Me.Label4.Text = "●"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.Location = New System.Drawing.Point(12, 99)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(19, 19)
        Me.Label5.TabIndex = 45
        Me.Label5.Text = "■"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblhu2
        '
        Me.lblhu2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblhu2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblhu2.ForeColor = System.Drawing.Color.Magenta
        Me.lblhu2.Location = New System.Drawing.Point(171, 136)
        Me.lblhu2.Name = "lblhu2"
        Me.lblhu2.Size = New System.Drawing.Size(19, 19)
        Me.lblhu2.TabIndex = 56
        Me.lblhu2.Text = "○"
        Me.lblhu2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblhu1
        '
        Me.lblhu1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblhu1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblhu1.ForeColor = System.Drawing.Color.Magenta
        Me.lblhu1.Location = New System.Drawing.Point(12, 136)
        Me.lblhu1.Name = "lblhu1"
        Me.lblhu1.Size = New System.Drawing.Size(19, 19)
        Me.lblhu1.TabIndex = 55
        Me.lblhu1.Text = "□"
        Me.lblhu1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'nudQhu2
        '
        Me.nudQhu2.DecimalPlaces = 1
        Me.nudQhu2.ForeColor = System.Drawing.Color.Magenta
        Me.nudQhu2.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudQhu2.Location = New System.Drawing.Point(258, 136)
        Me.nudQhu2.Maximum = New Decimal(New Integer() {10000000, 0, 0, 0})
        Me.nudQhu2.Name = "nudQhu2"
        Me.nudQhu2.Size = New System.Drawing.Size(66, 19)
        Me.nudQhu2.TabIndex = 54
        '
        'nudMhu2
        '
        Me.nudMhu2.DecimalPlaces = 1
        Me.nudMhu2.ForeColor = System.Drawing.Color.Magenta
        Me.nudMhu2.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudMhu2.Location = New System.Drawing.Point(191, 136)
        Me.nudMhu2.Maximum = New Decimal(New Integer() {10000000, 0, 0, 0})
        Me.nudMhu2.Name = "nudMhu2"
        Me.nudMhu2.Size = New System.Drawing.Size(66, 19)
        Me.nudMhu2.TabIndex = 53
        '
        'nudQhu1
        '
        Me.nudQhu1.DecimalPlaces = 1
        Me.nudQhu1.ForeColor = System.Drawing.Color.Magenta
        Me.nudQhu1.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudQhu1.Location = New System.Drawing.Point(99, 136)
        Me.nudQhu1.Maximum = New Decimal(New Integer() {10000000, 0, 0, 0})
        Me.nudQhu1.Name = "nudQhu1"
        Me.nudQhu1.Size = New System.Drawing.Size(66, 19)
        Me.nudQhu1.TabIndex = 52
        '
        'nudMhu1
        '
        Me.nudMhu1.DecimalPlaces = 1
        Me.nudMhu1.ForeColor = System.Drawing.Color.Magenta
        Me.nudMhu1.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudMhu1.Location = New System.Drawing.Point(32, 136)
        Me.nudMhu1.Maximum = New Decimal(New Integer() {10000000, 0, 0, 0})
        Me.nudMhu1.Name = "nudMhu1"
        Me.nudMhu1.Size = New System.Drawing.Size(66, 19)
        Me.nudMhu1.TabIndex = 51
        '
        'lblMhu2
        '
        Me.lblMhu2.AutoSize = True
        Me.lblMhu2.ForeColor = System.Drawing.Color.Magenta
        Me.lblMhu2.Location = New System.Drawing.Point(199, 121)
        Me.lblMhu2.Name = "lblMhu2"
        Me.lblMhu2.Size = New System.Drawing.Size(38, 12)
        Me.lblMhu2.TabIndex = 50
        Me.lblMhu2.Text = "dMhu-"
        '
        'lblQhu2
        '
        Me.lblQhu2.AutoSize = True
        Me.lblQhu2.ForeColor = System.Drawing.Color.Magenta
        Me.lblQhu2.Location = New System.Drawing.Point(266, 121)
        Me.lblQhu2.Name = "lblQhu2"
        Me.lblQhu2.Size = New System.Drawing.Size(37, 12)
        Me.lblQhu2.TabIndex = 49
        Me.lblQhu2.Text = "dQhu-"
        '
        'lblQhu1
        '
        Me.lblQhu1.AutoSize = True
        Me.lblQhu1.ForeColor = System.Drawing.Color.Magenta
        Me.lblQhu1.Location = New System.Drawing.Point(107, 121)
        Me.lblQhu1.Name = "lblQhu1"
        Me.lblQhu1.Size = New System.Drawing.Size(37, 12)
        Me.lblQhu1.TabIndex = 48
        Me.lblQhu1.Text = "dQhu+"
        '
        'lblMhu1
        '
        Me.lblMhu1.AutoSize = True
        Me.lblMhu1.ForeColor = System.Drawing.Color.Magenta
        Me.lblMhu1.Location = New System.Drawing.Point(40, 121)
        Me.lblMhu1.Name = "lblMhu1"
        Me.lblMhu1.Size = New System.Drawing.Size(38, 12)
        Me.lblMhu1.TabIndex = 47
        Me.lblMhu1.Text = "dMhu+"
        '
        'dlgInpStress
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(336, 192)
        Me.Controls.Add(Me.lblhu2)
        Me.Controls.Add(Me.lblhu1)
        Me.Controls.Add(Me.nudQhu2)
        Me.Controls.Add(Me.nudMhu2)
        Me.Controls.Add(Me.nudQhu1)
        Me.Controls.Add(Me.nudMhu1)
        Me.Controls.Add(Me.lblMhu2)
        Me.Controls.Add(Me.lblQhu2)
        Me.Controls.Add(Me.lblQhu1)
        Me.Controls.Add(Me.lblMhu1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.nudQhp2)
        Me.Controls.Add(Me.nudMhp2)
        Me.Controls.Add(Me.nudQhp1)
        Me.Controls.Add(Me.nudMhp1)
        Me.Controls.Add(Me.nudQhy2)
        Me.Controls.Add(Me.nudMhy2)
        Me.Controls.Add(Me.nudQhy1)
        Me.Controls.Add(Me.nudMhy1)
        Me.Controls.Add(Me.nudQhl)
        Me.Controls.Add(Me.nudMhl)
        Me.Controls.Add(Me.btnRelease)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.lblMhp2)
        Me.Controls.Add(Me.lblQhp2)
        Me.Controls.Add(Me.lblQhp1)
        Me.Controls.Add(Me.lblMhp1)
        Me.Controls.Add(Me.lblQhy2)
        Me.Controls.Add(Me.lblMhy2)
        Me.Controls.Add(Me.lblQhy1)
        Me.Controls.Add(Me.lblMhy1)
        Me.Controls.Add(Me.lblQhl)
        Me.Controls.Add(Me.lblMhl)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgInpStress"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "個別応力設定"
        CType(Me.nudMhl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudQhl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudQhy1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMhy1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudQhy2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMhy2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMhp1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudQhp1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMhp2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudQhp2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudQhu2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMhu2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudQhu1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMhu1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents lblMhl As System.Windows.Forms.Label
    Friend WithEvents lblQhl As System.Windows.Forms.Label
    Friend WithEvents lblMhy1 As System.Windows.Forms.Label
    Friend WithEvents lblQhy1 As System.Windows.Forms.Label
    Friend WithEvents lblMhy2 As System.Windows.Forms.Label
    Friend WithEvents lblQhy2 As System.Windows.Forms.Label
    Friend WithEvents lblMhp1 As System.Windows.Forms.Label
    Friend WithEvents lblQhp1 As System.Windows.Forms.Label
    Friend WithEvents lblQhp2 As System.Windows.Forms.Label
    Friend WithEvents lblMhp2 As System.Windows.Forms.Label
    Friend WithEvents btnRelease As System.Windows.Forms.Button
    Friend WithEvents nudMhl As System.Windows.Forms.NumericUpDown
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents nudQhl As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudQhy1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudMhy1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudQhy2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudMhy2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudMhp1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudQhp1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudMhp2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudQhp2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblhu2 As System.Windows.Forms.Label
    Friend WithEvents lblhu1 As System.Windows.Forms.Label
    Friend WithEvents nudQhu2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudMhu2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudQhu1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudMhu1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblMhu2 As System.Windows.Forms.Label
    Friend WithEvents lblQhu2 As System.Windows.Forms.Label
    Friend WithEvents lblQhu1 As System.Windows.Forms.Label
    Friend WithEvents lblMhu1 As System.Windows.Forms.Label

End Class
