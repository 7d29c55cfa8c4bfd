<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class dlgUraOption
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
        chkOptionON = New System.Windows.Forms.CheckBox()
        chkOptionCON = New System.Windows.Forms.CheckBox()
        chkKentou_W2 = New System.Windows.Forms.CheckBox()
        OK_Button = New System.Windows.Forms.Button()
        Cancel_Button = New System.Windows.Forms.Button()
        SuspendLayout()
        ' 
        ' chkOptionON
        ' 
        chkOptionON.AutoSize = True
        chkOptionON.Location = New System.Drawing.Point(12, 12)
        chkOptionON.Name = "chkOptionON"
        chkOptionON.TabIndex = 0
        chkOptionON.Text = "裏オプションを有効にする"
        chkOptionON.UseVisualStyleBackColor = True
        ' 
        ' chkOptionCON
        ' 
        chkOptionCON.AutoSize = True
        chkOptionCON.Location = New System.Drawing.Point(30, 40)
        chkOptionCON.Name = "chkOptionCON"
        chkOptionCON.TabIndex = 1
        chkOptionCON.Text = "次回起動時も有効にする"
        chkOptionCON.UseVisualStyleBackColor = True
        ' 
        ' chkKentou_W2
        ' 
        chkKentou_W2.AutoSize = True
        chkKentou_W2.Location = New System.Drawing.Point(12, 76)
        chkKentou_W2.Name = "chkKentou_W2"
        chkKentou_W2.TabIndex = 2
        chkKentou_W2.Text = "w2 のせん断耐力は常に中央断面のウェブで求める"
        chkKentou_W2.UseVisualStyleBackColor = True
        ' 
        ' OK_Button
        ' 
        OK_Button.Location = New System.Drawing.Point(130, 114)
        OK_Button.Name = "OK_Button"
        OK_Button.Size = New System.Drawing.Size(96, 28)
        OK_Button.TabIndex = 3
        OK_Button.Text = "OK"
        ' 
        ' Cancel_Button
        ' 
        Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Cancel_Button.Location = New System.Drawing.Point(234, 114)
        Cancel_Button.Name = "Cancel_Button"
        Cancel_Button.Size = New System.Drawing.Size(96, 28)
        Cancel_Button.TabIndex = 4
        Cancel_Button.Text = "キャンセル"
        ' 
        ' dlgUraOption
        ' 
        AcceptButton = OK_Button
        CancelButton = Cancel_Button
        ClientSize = New System.Drawing.Size(344, 154)
        Controls.Add(chkOptionON)
        Controls.Add(chkOptionCON)
        Controls.Add(chkKentou_W2)
        Controls.Add(OK_Button)
        Controls.Add(Cancel_Button)
        FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        Name = "dlgUraOption"
        ShowInTaskbar = False
        StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Text = "裏オプション"
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents chkOptionON As CheckBox
    Friend WithEvents chkOptionCON As CheckBox
    Friend WithEvents chkKentou_W2 As CheckBox
    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button
End Class
