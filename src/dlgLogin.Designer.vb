<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class dlgLogin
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
        lblSerial = New System.Windows.Forms.Label()
        txtSerial = New System.Windows.Forms.TextBox()
        lblReleaseKey = New System.Windows.Forms.Label()
        txtReleaseKey = New System.Windows.Forms.TextBox()
        OK_Button = New System.Windows.Forms.Button()
        Cancel_Button = New System.Windows.Forms.Button()
        SuspendLayout()
        ' 
        ' lblSerial
        ' 
        lblSerial.AutoSize = True
        lblSerial.Location = New System.Drawing.Point(12, 15)
        lblSerial.Name = "lblSerial"
        lblSerial.TabIndex = 0
        lblSerial.Text = "シリアル番号"
        ' 
        ' txtSerial
        ' 
        txtSerial.Location = New System.Drawing.Point(110, 12)
        txtSerial.Name = "txtSerial"
        txtSerial.Size = New System.Drawing.Size(200, 25)
        txtSerial.TabIndex = 1
        ' 
        ' lblReleaseKey
        ' 
        lblReleaseKey.AutoSize = True
        lblReleaseKey.Location = New System.Drawing.Point(12, 48)
        lblReleaseKey.Name = "lblReleaseKey"
        lblReleaseKey.TabIndex = 2
        lblReleaseKey.Text = "解除キー"
        ' 
        ' txtReleaseKey
        ' 
        txtReleaseKey.Location = New System.Drawing.Point(110, 45)
        txtReleaseKey.Name = "txtReleaseKey"
        txtReleaseKey.Size = New System.Drawing.Size(200, 25)
        txtReleaseKey.TabIndex = 3
        ' 
        ' OK_Button
        ' 
        OK_Button.Location = New System.Drawing.Point(110, 84)
        OK_Button.Name = "OK_Button"
        OK_Button.Size = New System.Drawing.Size(96, 28)
        OK_Button.TabIndex = 4
        OK_Button.Text = "ログイン"
        ' 
        ' Cancel_Button
        ' 
        Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Cancel_Button.Location = New System.Drawing.Point(214, 84)
        Cancel_Button.Name = "Cancel_Button"
        Cancel_Button.Size = New System.Drawing.Size(96, 28)
        Cancel_Button.TabIndex = 5
        Cancel_Button.Text = "キャンセル"
        ' 
        ' dlgLogin
        ' 
        AcceptButton = OK_Button
        CancelButton = Cancel_Button
        ClientSize = New System.Drawing.Size(324, 124)
        Controls.Add(lblSerial)
        Controls.Add(txtSerial)
        Controls.Add(lblReleaseKey)
        Controls.Add(txtReleaseKey)
        Controls.Add(OK_Button)
        Controls.Add(Cancel_Button)
        FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        Name = "dlgLogin"
        ShowInTaskbar = False
        StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Text = "ログイン（追加機能）"
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents lblSerial As Label
    Friend WithEvents txtSerial As TextBox
    Friend WithEvents lblReleaseKey As Label
    Friend WithEvents txtReleaseKey As TextBox
    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button
End Class
