<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgKankyou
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgKankyou))
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.chkKAP = New System.Windows.Forms.CheckBox()
        Me.chkSType = New System.Windows.Forms.CheckBox()
        Me.chkPinHari = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PasswordTextBox = New System.Windows.Forms.TextBox()
        Me.UsernameTextBox = New System.Windows.Forms.TextBox()
        Me.PasswordLabel = New System.Windows.Forms.Label()
        Me.UsernameLabel = New System.Windows.Forms.Label()
        Me.btnSet = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.picLogo = New System.Windows.Forms.PictureBox()
        Me.btnLogin = New System.Windows.Forms.Button()
        Me.cmbZonePitch = New EGRing3.ComboBoxEx()
        Me.chkProviso = New System.Windows.Forms.CheckBox()
        Me.chkbSJ = New System.Windows.Forms.CheckBox()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(53, 191)
        Me.OK_Button.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(148, 32)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(208, 191)
        Me.Cancel_Button.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(148, 32)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "キャンセル"
        '
        'chkKAP
        '
        Me.chkKAP.AutoSize = True
        Me.chkKAP.Location = New System.Drawing.Point(20, 18)
        Me.chkKAP.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.chkKAP.Name = "chkKAP"
        Me.chkKAP.Size = New System.Drawing.Size(198, 22)
        Me.chkKAP.TabIndex = 1
        Me.chkKAP.Text = "KAPメニューを表示する"
        Me.chkKAP.UseVisualStyleBackColor = True
        '
        'chkSType
        '
        Me.chkSType.AutoSize = True
        Me.chkSType.Enabled = False
        Me.chkSType.Location = New System.Drawing.Point(20, 79)
        Me.chkSType.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.chkSType.Name = "chkSType"
        Me.chkSType.Size = New System.Drawing.Size(165, 22)
        Me.chkSType.TabIndex = 2
        Me.chkSType.Text = "S,Nタイプ指定する"
        Me.chkSType.UseVisualStyleBackColor = True
        '
        'chkPinHari
        '
        Me.chkPinHari.AutoSize = True
        Me.chkPinHari.Location = New System.Drawing.Point(20, 112)
        Me.chkPinHari.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.chkPinHari.Name = "chkPinHari"
        Me.chkPinHari.Size = New System.Drawing.Size(295, 22)
        Me.chkPinHari.TabIndex = 3
        Me.chkPinHari.Text = "接合部ピンの元端梁の幅を入力する"
        Me.chkPinHari.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(19, 290)
        Me.Label1.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(159, 18)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "可否ゾーン検討ピッチ"
        Me.Label1.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(304, 280)
        Me.Label2.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(34, 18)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "mm"
        Me.Label2.Visible = False
        '
        'PasswordTextBox
        '
        Me.PasswordTextBox.Location = New System.Drawing.Point(512, 69)
        Me.PasswordTextBox.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.PasswordTextBox.Name = "PasswordTextBox"
        Me.PasswordTextBox.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.PasswordTextBox.Size = New System.Drawing.Size(176, 25)
        Me.PasswordTextBox.TabIndex = 12
        '
        'UsernameTextBox
        '
        Me.UsernameTextBox.Location = New System.Drawing.Point(418, 147)
        Me.UsernameTextBox.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.UsernameTextBox.Name = "UsernameTextBox"
        Me.UsernameTextBox.Size = New System.Drawing.Size(266, 25)
        Me.UsernameTextBox.TabIndex = 10
        '
        'PasswordLabel
        '
        Me.PasswordLabel.AutoSize = True
        Me.PasswordLabel.Location = New System.Drawing.Point(415, 74)
        Me.PasswordLabel.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.PasswordLabel.Name = "PasswordLabel"
        Me.PasswordLabel.Size = New System.Drawing.Size(79, 18)
        Me.PasswordLabel.TabIndex = 11
        Me.PasswordLabel.Text = "パスワード"
        Me.PasswordLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'UsernameLabel
        '
        Me.UsernameLabel.AutoSize = True
        Me.UsernameLabel.Location = New System.Drawing.Point(418, 124)
        Me.UsernameLabel.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.UsernameLabel.Name = "UsernameLabel"
        Me.UsernameLabel.Size = New System.Drawing.Size(86, 18)
        Me.UsernameLabel.TabIndex = 9
        Me.UsernameLabel.Text = "ユーザー名"
        Me.UsernameLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnSet
        '
        Me.btnSet.Location = New System.Drawing.Point(558, 30)
        Me.btnSet.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.btnSet.Name = "btnSet"
        Me.btnSet.Size = New System.Drawing.Size(132, 34)
        Me.btnSet.TabIndex = 13
        Me.btnSet.Text = "設定入力"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(415, 38)
        Me.Label3.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(116, 18)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "補強領域設定"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'picLogo
        '
        Me.picLogo.Image = CType(resources.GetObject("picLogo.Image"), System.Drawing.Image)
        Me.picLogo.InitialImage = Nothing
        Me.picLogo.Location = New System.Drawing.Point(297, 18)
        Me.picLogo.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Size = New System.Drawing.Size(32, 32)
        Me.picLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picLogo.TabIndex = 15
        Me.picLogo.TabStop = False
        Me.picLogo.Visible = False
        '
        'btnLogin
        '
        Me.btnLogin.Location = New System.Drawing.Point(82, 246)
        Me.btnLogin.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.btnLogin.Name = "btnLogin"
        Me.btnLogin.Size = New System.Drawing.Size(88, 32)
        Me.btnLogin.TabIndex = 17
        Me.btnLogin.Text = "ログイン"
        Me.btnLogin.UseVisualStyleBackColor = True
        Me.btnLogin.Visible = False
        '
        'cmbZonePitch
        '
        Me.cmbZonePitch.BackColor = System.Drawing.SystemColors.Window
        Me.cmbZonePitch.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.cmbZonePitch.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.cmbZonePitch.BorderWidth = 1
        Me.cmbZonePitch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbZonePitch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbZonePitch.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbZonePitch.FormattingEnabled = True
        Me.cmbZonePitch.Items.AddRange(New Object() {"50", "5", "1"})
        Me.cmbZonePitch.Location = New System.Drawing.Point(204, 280)
        Me.cmbZonePitch.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.cmbZonePitch.Name = "cmbZonePitch"
        Me.cmbZonePitch.Size = New System.Drawing.Size(87, 26)
        Me.cmbZonePitch.TabIndex = 7
        Me.cmbZonePitch.Visible = False
        '
        'chkProviso
        '
        Me.chkProviso.AutoSize = True
        Me.chkProviso.Checked = True
        Me.chkProviso.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkProviso.Location = New System.Drawing.Point(20, 145)
        Me.chkProviso.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.chkProviso.Name = "chkProviso"
        Me.chkProviso.Size = New System.Drawing.Size(135, 22)
        Me.chkProviso.TabIndex = 18
        Me.chkProviso.Text = "但書表示する"
        Me.chkProviso.UseVisualStyleBackColor = True
        '
        'chkbSJ
        '
        Me.chkbSJ.AutoSize = True
        Me.chkbSJ.Location = New System.Drawing.Point(20, 48)
        Me.chkbSJ.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.chkbSJ.Name = "chkbSJ"
        Me.chkbSJ.Size = New System.Drawing.Size(195, 22)
        Me.chkbSJ.TabIndex = 19
        Me.chkbSJ.Text = "bSJメニューを表示する"
        Me.chkbSJ.UseVisualStyleBackColor = True
        '
        'dlgKankyou
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(370, 244)
        Me.Controls.Add(Me.chkbSJ)
        Me.Controls.Add(Me.chkProviso)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.btnLogin)
        Me.Controls.Add(Me.picLogo)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btnSet)
        Me.Controls.Add(Me.PasswordTextBox)
        Me.Controls.Add(Me.UsernameTextBox)
        Me.Controls.Add(Me.PasswordLabel)
        Me.Controls.Add(Me.UsernameLabel)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmbZonePitch)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.chkPinHari)
        Me.Controls.Add(Me.chkSType)
        Me.Controls.Add(Me.chkKAP)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgKankyou"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "環境設定"
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents chkKAP As System.Windows.Forms.CheckBox
    Friend WithEvents chkSType As System.Windows.Forms.CheckBox
    Friend WithEvents chkPinHari As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbZonePitch As EGRing3.ComboBoxEx
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PasswordTextBox As System.Windows.Forms.TextBox
    Friend WithEvents UsernameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents PasswordLabel As System.Windows.Forms.Label
    Friend WithEvents UsernameLabel As System.Windows.Forms.Label
    Friend WithEvents btnSet As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents picLogo As System.Windows.Forms.PictureBox
    Friend WithEvents btnLogin As System.Windows.Forms.Button
    Friend WithEvents chkProviso As System.Windows.Forms.CheckBox
    Friend WithEvents chkbSJ As System.Windows.Forms.CheckBox
End Class
