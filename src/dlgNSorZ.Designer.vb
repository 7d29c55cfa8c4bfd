<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgNSorZ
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgNSorZ))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnZ = New System.Windows.Forms.Button()
        Me.btnNS = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("メイリオ", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(60, 33)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(350, 31)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "検討するタイプを選択してください"
        '
        'btnZ
        '
        Me.btnZ.Font = New System.Drawing.Font("Yu Gothic UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnZ.Image = CType(resources.GetObject("btnZ.Image"), System.Drawing.Image)
        Me.btnZ.Location = New System.Drawing.Point(29, 80)
        Me.btnZ.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnZ.Name = "btnZ"
        Me.btnZ.Size = New System.Drawing.Size(200, 160)
        Me.btnZ.TabIndex = 1
        Me.btnZ.Text = "Zタイプ"
        Me.btnZ.UseVisualStyleBackColor = True
        '
        'btnNS
        '
        Me.btnNS.Font = New System.Drawing.Font("Yu Gothic UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnNS.Image = CType(resources.GetObject("btnNS.Image"), System.Drawing.Image)
        Me.btnNS.Location = New System.Drawing.Point(247, 80)
        Me.btnNS.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnNS.Name = "btnNS"
        Me.btnNS.Size = New System.Drawing.Size(200, 160)
        Me.btnNS.TabIndex = 0
        Me.btnNS.Text = "NSタイプ"
        Me.btnNS.UseVisualStyleBackColor = True
        '
        'dlgNSorZ
        '
        Me.AcceptButton = Me.btnZ
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(472, 275)
        Me.Controls.Add(Me.btnNS)
        Me.Controls.Add(Me.btnZ)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgNSorZ"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "タイプ選択"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As Label
    Friend WithEvents btnZ As Button
    Friend WithEvents btnNS As Button
End Class
