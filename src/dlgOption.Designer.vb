<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class dlgOption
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
        lblRingF = New System.Windows.Forms.Label()
        cmbRingF = New System.Windows.Forms.ComboBox()
        OK_Button = New System.Windows.Forms.Button()
        Cancel_Button = New System.Windows.Forms.Button()
        SuspendLayout()
        ' 
        ' lblRingF
        ' 
        lblRingF.AutoSize = True
        lblRingF.Location = New System.Drawing.Point(12, 15)
        lblRingF.Name = "lblRingF"
        lblRingF.TabIndex = 0
        lblRingF.Text = "大梁フランジの限界サイズ（リングF値）"
        ' 
        ' cmbRingF
        ' 
        cmbRingF.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cmbRingF.Items.AddRange(New Object() {"リング表の値", "半 325", "広 355", "超広 385", "特広 440"})
        cmbRingF.Location = New System.Drawing.Point(15, 42)
        cmbRingF.Name = "cmbRingF"
        cmbRingF.Size = New System.Drawing.Size(200, 25)
        cmbRingF.TabIndex = 1
        ' 
        ' OK_Button
        ' 
        OK_Button.Location = New System.Drawing.Point(60, 84)
        OK_Button.Name = "OK_Button"
        OK_Button.Size = New System.Drawing.Size(96, 28)
        OK_Button.TabIndex = 2
        OK_Button.Text = "OK"
        ' 
        ' Cancel_Button
        ' 
        Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Cancel_Button.Location = New System.Drawing.Point(164, 84)
        Cancel_Button.Name = "Cancel_Button"
        Cancel_Button.Size = New System.Drawing.Size(96, 28)
        Cancel_Button.TabIndex = 3
        Cancel_Button.Text = "キャンセル"
        ' 
        ' dlgOption
        ' 
        AcceptButton = OK_Button
        CancelButton = Cancel_Button
        ClientSize = New System.Drawing.Size(274, 124)
        Controls.Add(lblRingF)
        Controls.Add(cmbRingF)
        Controls.Add(OK_Button)
        Controls.Add(Cancel_Button)
        FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        Name = "dlgOption"
        ShowInTaskbar = False
        StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Text = "オプション"
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents lblRingF As Label
    Friend WithEvents cmbRingF As ComboBox
    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button
End Class
