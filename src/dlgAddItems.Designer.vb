<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class dlgAddItems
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

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        OK_Button = New System.Windows.Forms.Button()
        Cancel_Button = New System.Windows.Forms.Button()
        chkOpt_NS = New System.Windows.Forms.CheckBox()
        chkOpt_Tokutyuu = New System.Windows.Forms.CheckBox()
        chkOpt_Tadasi = New System.Windows.Forms.CheckBox()
        chkOpt_Kobetu = New System.Windows.Forms.CheckBox()
        chkOpt_F = New System.Windows.Forms.CheckBox()
        chkOpt_KAP = New System.Windows.Forms.CheckBox()
        chkOpt_Excel = New System.Windows.Forms.CheckBox()
        SuspendLayout()
        ' 
        ' OK_Button
        ' 
        OK_Button.Location = New System.Drawing.Point(76, 181)
        OK_Button.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        OK_Button.Name = "OK_Button"
        OK_Button.Size = New System.Drawing.Size(78, 26)
        OK_Button.TabIndex = 0
        OK_Button.Text = "OK"
        ' 
        ' Cancel_Button
        ' 
        Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Cancel_Button.Location = New System.Drawing.Point(161, 181)
        Cancel_Button.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Cancel_Button.Name = "Cancel_Button"
        Cancel_Button.Size = New System.Drawing.Size(78, 26)
        Cancel_Button.TabIndex = 1
        Cancel_Button.Text = "キャンセル"
        ' 
        ' chkOpt_NS
        ' 
        chkOpt_NS.AutoSize = True
        chkOpt_NS.Location = New System.Drawing.Point(12, 133)
        chkOpt_NS.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        chkOpt_NS.Name = "chkOpt_NS"
        chkOpt_NS.Size = New System.Drawing.Size(277, 29)
        chkOpt_NS.TabIndex = 10
        chkOpt_NS.Text = "起動時製品タイプ選択画面表示"
        chkOpt_NS.UseVisualStyleBackColor = True
        ' 
        ' chkOpt_Tokutyuu
        ' 
        chkOpt_Tokutyuu.AutoSize = True
        chkOpt_Tokutyuu.Location = New System.Drawing.Point(12, 87)
        chkOpt_Tokutyuu.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        chkOpt_Tokutyuu.Name = "chkOpt_Tokutyuu"
        chkOpt_Tokutyuu.Size = New System.Drawing.Size(110, 29)
        chkOpt_Tokutyuu.TabIndex = 9
        chkOpt_Tokutyuu.Text = "特注設定"
        chkOpt_Tokutyuu.UseVisualStyleBackColor = True
        ' 
        ' chkOpt_Tadasi
        ' 
        chkOpt_Tadasi.AutoSize = True
        chkOpt_Tadasi.Location = New System.Drawing.Point(12, 61)
        chkOpt_Tadasi.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        chkOpt_Tadasi.Name = "chkOpt_Tadasi"
        chkOpt_Tadasi.Size = New System.Drawing.Size(110, 29)
        chkOpt_Tadasi.TabIndex = 8
        chkOpt_Tadasi.Text = "但書表⽰"
        chkOpt_Tadasi.UseVisualStyleBackColor = True
        ' 
        ' chkOpt_Kobetu
        ' 
        chkOpt_Kobetu.AutoSize = True
        chkOpt_Kobetu.Location = New System.Drawing.Point(12, 37)
        chkOpt_Kobetu.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        chkOpt_Kobetu.Name = "chkOpt_Kobetu"
        chkOpt_Kobetu.Size = New System.Drawing.Size(146, 29)
        chkOpt_Kobetu.TabIndex = 7
        chkOpt_Kobetu.Text = "個別応⼒設定"
        chkOpt_Kobetu.UseVisualStyleBackColor = True
        ' 
        ' chkOpt_F
        ' 
        chkOpt_F.AutoSize = True
        chkOpt_F.Location = New System.Drawing.Point(12, 11)
        chkOpt_F.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        chkOpt_F.Name = "chkOpt_F"
        chkOpt_F.Size = New System.Drawing.Size(146, 29)
        chkOpt_F.TabIndex = 6
        chkOpt_F.Text = "Ｆ値⼿動設定"
        chkOpt_F.UseVisualStyleBackColor = True
        ' 
        ' chkOpt_KAP
        ' 
        chkOpt_KAP.AutoSize = True
        chkOpt_KAP.Location = New System.Drawing.Point(12, 110)
        chkOpt_KAP.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        chkOpt_KAP.Name = "chkOpt_KAP"
        chkOpt_KAP.Size = New System.Drawing.Size(192, 29)
        chkOpt_KAP.TabIndex = 12
        chkOpt_KAP.Text = "KAPメニュー制限解除"
        chkOpt_KAP.UseVisualStyleBackColor = True
        ' 
        ' chkOpt_Excel
        ' 
        chkOpt_Excel.AutoSize = True
        chkOpt_Excel.Location = New System.Drawing.Point(12, 156)
        chkOpt_Excel.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        chkOpt_Excel.Name = "chkOpt_Excel"
        chkOpt_Excel.Size = New System.Drawing.Size(148, 29)
        chkOpt_Excel.TabIndex = 13
        chkOpt_Excel.Text = "Excel出力表示"
        chkOpt_Excel.UseVisualStyleBackColor = True
        ' 
        ' dlgAddItems
        ' 
        AcceptButton = OK_Button
        AutoScaleDimensions = New System.Drawing.SizeF(10F, 25F)
        AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        CancelButton = Cancel_Button
        ClientSize = New System.Drawing.Size(253, 218)
        Controls.Add(chkOpt_Excel)
        Controls.Add(chkOpt_KAP)
        Controls.Add(OK_Button)
        Controls.Add(chkOpt_NS)
        Controls.Add(Cancel_Button)
        Controls.Add(chkOpt_Tokutyuu)
        Controls.Add(chkOpt_Tadasi)
        Controls.Add(chkOpt_Kobetu)
        Controls.Add(chkOpt_F)
        Font = New System.Drawing.Font("Yu Gothic UI", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(128))
        FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        MaximizeBox = False
        MinimizeBox = False
        Name = "dlgAddItems"
        ShowInTaskbar = False
        StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Text = "追加項目"
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button
    Friend WithEvents chkOpt_NS As CheckBox
    Friend WithEvents chkOpt_Tokutyuu As CheckBox
    Friend WithEvents chkOpt_Tadasi As CheckBox
    Friend WithEvents chkOpt_Kobetu As CheckBox
    Friend WithEvents chkOpt_F As CheckBox
    Friend WithEvents chkOpt_KAP As CheckBox
    Friend WithEvents chkOpt_Excel As CheckBox
End Class
