Partial Class frmShowRing
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.picM_Q = New System.Windows.Forms.PictureBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.lblU_HR5 = New System.Windows.Forms.Label()
        Me.lbl_RQhu = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.lbl_RQhl = New System.Windows.Forms.Label()
        Me.lbl_RQhy = New System.Windows.Forms.Label()
        Me.lbl_RQhp = New System.Windows.Forms.Label()
        Me.lblU_HR4 = New System.Windows.Forms.Label()
        Me.lbl_Mhtu = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.lbl_Mhtl = New System.Windows.Forms.Label()
        Me.lbl_Mhty = New System.Windows.Forms.Label()
        Me.lbl_Mhtp = New System.Windows.Forms.Label()
        Me.lblP22 = New System.Windows.Forms.Label()
        Me.lbl_UQKT = New System.Windows.Forms.Label()
        Me.lblP21 = New System.Windows.Forms.Label()
        Me.lbl_UMKT = New System.Windows.Forms.Label()
        Me.lblUSimbola = New System.Windows.Forms.Label()
        Me.lblUSimbolb = New System.Windows.Forms.Label()
        Me.lblU_Q = New System.Windows.Forms.Label()
        Me.lblU_M = New System.Windows.Forms.Label()
        Me.lbl_dQhu2 = New System.Windows.Forms.Label()
        Me.lblU_HR1 = New System.Windows.Forms.Label()
        Me.lbl_dMhu2 = New System.Windows.Forms.Label()
        Me.lblU_HR3 = New System.Windows.Forms.Label()
        Me.lblU_HH1a = New System.Windows.Forms.Label()
        Me.lblU_HR2 = New System.Windows.Forms.Label()
        Me.lblU_HH2a = New System.Windows.Forms.Label()
        Me.lblDecision15b = New System.Windows.Forms.Label()
        Me.lbl_Mhu = New System.Windows.Forms.Label()
        Me.lbl_Mhfu = New System.Windows.Forms.Label()
        Me.lbl_Qhu = New System.Windows.Forms.Label()
        Me.lblU_HH2b = New System.Windows.Forms.Label()
        Me.lblU_HH1b = New System.Windows.Forms.Label()
        Me.lbl_dMhu1 = New System.Windows.Forms.Label()
        Me.lbl_dQhu1 = New System.Windows.Forms.Label()
        Me.btnInpStress = New System.Windows.Forms.Button()
        Me.lbl_EQKT = New System.Windows.Forms.Label()
        Me.lblLSimbol = New System.Windows.Forms.Label()
        Me.lbl_EMKT = New System.Windows.Forms.Label()
        Me.lblPSimbola = New System.Windows.Forms.Label()
        Me.lbl_SQKT = New System.Windows.Forms.Label()
        Me.lblPSimbolb = New System.Windows.Forms.Label()
        Me.lbl_SMKT = New System.Windows.Forms.Label()
        Me.lblYSimbolb = New System.Windows.Forms.Label()
        Me.lbl_LQKT = New System.Windows.Forms.Label()
        Me.lblYSimbola = New System.Windows.Forms.Label()
        Me.lbl_LMKT = New System.Windows.Forms.Label()
        Me.lblSouHantei = New System.Windows.Forms.Label()
        Me.lblL_Q = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.lblL_M = New System.Windows.Forms.Label()
        Me.lblP_Q = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lblP_M = New System.Windows.Forms.Label()
        Me.lbl_dQhp2 = New System.Windows.Forms.Label()
        Me.lblY_Q = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblY_M = New System.Windows.Forms.Label()
        Me.lblY_HR2 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.lblDecision04 = New System.Windows.Forms.Label()
        Me.lblY_HR3 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.lblY_HR1 = New System.Windows.Forms.Label()
        Me.lblStress = New System.Windows.Forms.Label()
        Me.lblP_HR1 = New System.Windows.Forms.Label()
        Me.lbl_dMhp2 = New System.Windows.Forms.Label()
        Me.lblP_HR3 = New System.Windows.Forms.Label()
        Me.lblDecision08 = New System.Windows.Forms.Label()
        Me.lblL_HR2 = New System.Windows.Forms.Label()
        Me.lblP_HH1a = New System.Windows.Forms.Label()
        Me.lblP_HR2 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.lblL_HR3 = New System.Windows.Forms.Label()
        Me.lblP_HH2a = New System.Windows.Forms.Label()
        Me.lblL_HR1 = New System.Windows.Forms.Label()
        Me.lblDecision15 = New System.Windows.Forms.Label()
        Me.lbl_Mhl = New System.Windows.Forms.Label()
        Me.lbl_dQhy2 = New System.Windows.Forms.Label()
        Me.lbl_Mhfl = New System.Windows.Forms.Label()
        Me.lblDecision11 = New System.Windows.Forms.Label()
        Me.lbl_Qhl = New System.Windows.Forms.Label()
        Me.lblY_HH2a = New System.Windows.Forms.Label()
        Me.lbl_Mhy = New System.Windows.Forms.Label()
        Me.lblDecision10 = New System.Windows.Forms.Label()
        Me.lbl_Mhfy = New System.Windows.Forms.Label()
        Me.lblY_HH1a = New System.Windows.Forms.Label()
        Me.lbl_Qhy = New System.Windows.Forms.Label()
        Me.lblDecision09 = New System.Windows.Forms.Label()
        Me.lbl_Mhp = New System.Windows.Forms.Label()
        Me.lbl_dMhy2 = New System.Windows.Forms.Label()
        Me.lbl_Mhfp = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.lbl_Qhp = New System.Windows.Forms.Label()
        Me.lblL_HH2 = New System.Windows.Forms.Label()
        Me.lblDecision14 = New System.Windows.Forms.Label()
        Me.lblL_HH1 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.lblP_HH2b = New System.Windows.Forms.Label()
        Me.lblDecision13 = New System.Windows.Forms.Label()
        Me.lbl_dMhl = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.lbl_dQhl = New System.Windows.Forms.Label()
        Me.lblDecision12 = New System.Windows.Forms.Label()
        Me.lblP_HH1b = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.lbl_dMhy1 = New System.Windows.Forms.Label()
        Me.lbl_dQhy1 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.lblY_HH2b = New System.Windows.Forms.Label()
        Me.lbl_dMhp1 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.lbl_dQhp1 = New System.Windows.Forms.Label()
        Me.lblY_HH1b = New System.Windows.Forms.Label()
        Me.lblDecision07 = New System.Windows.Forms.Label()
        Me.lblDecision06 = New System.Windows.Forms.Label()
        Me.lblDecision05 = New System.Windows.Forms.Label()
        Me.lblDecision03 = New System.Windows.Forms.Label()
        Me.lblDecision02 = New System.Windows.Forms.Label()
        Me.lblDecision01 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblY = New System.Windows.Forms.Label()
        Me.lblL = New System.Windows.Forms.Label()
        Me.lblP2 = New System.Windows.Forms.Label()
        Me.lblP = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lblHariSyubetu = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.lblHariLo = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lblHariFW = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lblHariSize = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lblHariSign = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblRingNo = New System.Windows.Forms.Label()
        Me.BbtnClstRev = New System.Windows.Forms.Button()
        Me.BbtnClstAllOff = New System.Windows.Forms.Button()
        Me.BbtnClstAllOn = New System.Windows.Forms.Button()
        Me.btnClstNGOn = New System.Windows.Forms.Button()
        Me.btnRingPrint = New System.Windows.Forms.Button()
        Me.clstRingNo = New System.Windows.Forms.CheckedListBox()
        Me.lblRingFW = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.lblRingd = New System.Windows.Forms.Label()
        Me.lblRingE = New System.Windows.Forms.Label()
        Me.lblRingLh = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblKatasiki = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lblLh = New System.Windows.Forms.Label()
        Me.lblRSize = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.btnCapture = New System.Windows.Forms.Button()
        Me.OK_Button = New System.Windows.Forms.Button()
        CType(Me.picM_Q, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'picM_Q
        '
        Me.picM_Q.BackColor = System.Drawing.Color.White
        Me.picM_Q.Location = New System.Drawing.Point(13, 27)
        Me.picM_Q.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.picM_Q.Name = "picM_Q"
        Me.picM_Q.Size = New System.Drawing.Size(485, 339)
        Me.picM_Q.TabIndex = 152
        Me.picM_Q.TabStop = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lblU_HR5)
        Me.GroupBox3.Controls.Add(Me.lbl_RQhu)
        Me.GroupBox3.Controls.Add(Me.Label28)
        Me.GroupBox3.Controls.Add(Me.Label29)
        Me.GroupBox3.Controls.Add(Me.Label30)
        Me.GroupBox3.Controls.Add(Me.lbl_RQhl)
        Me.GroupBox3.Controls.Add(Me.lbl_RQhy)
        Me.GroupBox3.Controls.Add(Me.lbl_RQhp)
        Me.GroupBox3.Controls.Add(Me.lblU_HR4)
        Me.GroupBox3.Controls.Add(Me.lbl_Mhtu)
        Me.GroupBox3.Controls.Add(Me.Label22)
        Me.GroupBox3.Controls.Add(Me.Label23)
        Me.GroupBox3.Controls.Add(Me.Label25)
        Me.GroupBox3.Controls.Add(Me.lbl_Mhtl)
        Me.GroupBox3.Controls.Add(Me.lbl_Mhty)
        Me.GroupBox3.Controls.Add(Me.lbl_Mhtp)
        Me.GroupBox3.Controls.Add(Me.lblP22)
        Me.GroupBox3.Controls.Add(Me.lbl_UQKT)
        Me.GroupBox3.Controls.Add(Me.lblP21)
        Me.GroupBox3.Controls.Add(Me.lbl_UMKT)
        Me.GroupBox3.Controls.Add(Me.lblUSimbola)
        Me.GroupBox3.Controls.Add(Me.lblUSimbolb)
        Me.GroupBox3.Controls.Add(Me.lblU_Q)
        Me.GroupBox3.Controls.Add(Me.lblU_M)
        Me.GroupBox3.Controls.Add(Me.lbl_dQhu2)
        Me.GroupBox3.Controls.Add(Me.lblU_HR1)
        Me.GroupBox3.Controls.Add(Me.lbl_dMhu2)
        Me.GroupBox3.Controls.Add(Me.lblU_HR3)
        Me.GroupBox3.Controls.Add(Me.lblU_HH1a)
        Me.GroupBox3.Controls.Add(Me.lblU_HR2)
        Me.GroupBox3.Controls.Add(Me.lblU_HH2a)
        Me.GroupBox3.Controls.Add(Me.lblDecision15b)
        Me.GroupBox3.Controls.Add(Me.lbl_Mhu)
        Me.GroupBox3.Controls.Add(Me.lbl_Mhfu)
        Me.GroupBox3.Controls.Add(Me.lbl_Qhu)
        Me.GroupBox3.Controls.Add(Me.lblU_HH2b)
        Me.GroupBox3.Controls.Add(Me.lblU_HH1b)
        Me.GroupBox3.Controls.Add(Me.lbl_dMhu1)
        Me.GroupBox3.Controls.Add(Me.lbl_dQhu1)
        Me.GroupBox3.Controls.Add(Me.btnInpStress)
        Me.GroupBox3.Controls.Add(Me.lbl_EQKT)
        Me.GroupBox3.Controls.Add(Me.lblLSimbol)
        Me.GroupBox3.Controls.Add(Me.lbl_EMKT)
        Me.GroupBox3.Controls.Add(Me.lblPSimbola)
        Me.GroupBox3.Controls.Add(Me.lbl_SQKT)
        Me.GroupBox3.Controls.Add(Me.lblPSimbolb)
        Me.GroupBox3.Controls.Add(Me.lbl_SMKT)
        Me.GroupBox3.Controls.Add(Me.lblYSimbolb)
        Me.GroupBox3.Controls.Add(Me.lbl_LQKT)
        Me.GroupBox3.Controls.Add(Me.lblYSimbola)
        Me.GroupBox3.Controls.Add(Me.lbl_LMKT)
        Me.GroupBox3.Controls.Add(Me.lblSouHantei)
        Me.GroupBox3.Controls.Add(Me.lblL_Q)
        Me.GroupBox3.Controls.Add(Me.Label18)
        Me.GroupBox3.Controls.Add(Me.lblL_M)
        Me.GroupBox3.Controls.Add(Me.picM_Q)
        Me.GroupBox3.Controls.Add(Me.lblP_Q)
        Me.GroupBox3.Controls.Add(Me.Label15)
        Me.GroupBox3.Controls.Add(Me.lblP_M)
        Me.GroupBox3.Controls.Add(Me.lbl_dQhp2)
        Me.GroupBox3.Controls.Add(Me.lblY_Q)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.lblY_M)
        Me.GroupBox3.Controls.Add(Me.lblY_HR2)
        Me.GroupBox3.Controls.Add(Me.Label26)
        Me.GroupBox3.Controls.Add(Me.lblDecision04)
        Me.GroupBox3.Controls.Add(Me.lblY_HR3)
        Me.GroupBox3.Controls.Add(Me.Label36)
        Me.GroupBox3.Controls.Add(Me.lblY_HR1)
        Me.GroupBox3.Controls.Add(Me.lblStress)
        Me.GroupBox3.Controls.Add(Me.lblP_HR1)
        Me.GroupBox3.Controls.Add(Me.lbl_dMhp2)
        Me.GroupBox3.Controls.Add(Me.lblP_HR3)
        Me.GroupBox3.Controls.Add(Me.lblDecision08)
        Me.GroupBox3.Controls.Add(Me.lblL_HR2)
        Me.GroupBox3.Controls.Add(Me.lblP_HH1a)
        Me.GroupBox3.Controls.Add(Me.lblP_HR2)
        Me.GroupBox3.Controls.Add(Me.Label24)
        Me.GroupBox3.Controls.Add(Me.lblL_HR3)
        Me.GroupBox3.Controls.Add(Me.lblP_HH2a)
        Me.GroupBox3.Controls.Add(Me.lblL_HR1)
        Me.GroupBox3.Controls.Add(Me.lblDecision15)
        Me.GroupBox3.Controls.Add(Me.lbl_Mhl)
        Me.GroupBox3.Controls.Add(Me.lbl_dQhy2)
        Me.GroupBox3.Controls.Add(Me.lbl_Mhfl)
        Me.GroupBox3.Controls.Add(Me.lblDecision11)
        Me.GroupBox3.Controls.Add(Me.lbl_Qhl)
        Me.GroupBox3.Controls.Add(Me.lblY_HH2a)
        Me.GroupBox3.Controls.Add(Me.lbl_Mhy)
        Me.GroupBox3.Controls.Add(Me.lblDecision10)
        Me.GroupBox3.Controls.Add(Me.lbl_Mhfy)
        Me.GroupBox3.Controls.Add(Me.lblY_HH1a)
        Me.GroupBox3.Controls.Add(Me.lbl_Qhy)
        Me.GroupBox3.Controls.Add(Me.lblDecision09)
        Me.GroupBox3.Controls.Add(Me.lbl_Mhp)
        Me.GroupBox3.Controls.Add(Me.lbl_dMhy2)
        Me.GroupBox3.Controls.Add(Me.lbl_Mhfp)
        Me.GroupBox3.Controls.Add(Me.Label31)
        Me.GroupBox3.Controls.Add(Me.lbl_Qhp)
        Me.GroupBox3.Controls.Add(Me.lblL_HH2)
        Me.GroupBox3.Controls.Add(Me.lblDecision14)
        Me.GroupBox3.Controls.Add(Me.lblL_HH1)
        Me.GroupBox3.Controls.Add(Me.Label32)
        Me.GroupBox3.Controls.Add(Me.lblP_HH2b)
        Me.GroupBox3.Controls.Add(Me.lblDecision13)
        Me.GroupBox3.Controls.Add(Me.lbl_dMhl)
        Me.GroupBox3.Controls.Add(Me.Label33)
        Me.GroupBox3.Controls.Add(Me.lbl_dQhl)
        Me.GroupBox3.Controls.Add(Me.lblDecision12)
        Me.GroupBox3.Controls.Add(Me.lblP_HH1b)
        Me.GroupBox3.Controls.Add(Me.Label21)
        Me.GroupBox3.Controls.Add(Me.lbl_dMhy1)
        Me.GroupBox3.Controls.Add(Me.lbl_dQhy1)
        Me.GroupBox3.Controls.Add(Me.Label20)
        Me.GroupBox3.Controls.Add(Me.lblY_HH2b)
        Me.GroupBox3.Controls.Add(Me.lbl_dMhp1)
        Me.GroupBox3.Controls.Add(Me.Label19)
        Me.GroupBox3.Controls.Add(Me.lbl_dQhp1)
        Me.GroupBox3.Controls.Add(Me.lblY_HH1b)
        Me.GroupBox3.Controls.Add(Me.lblDecision07)
        Me.GroupBox3.Controls.Add(Me.lblDecision06)
        Me.GroupBox3.Controls.Add(Me.lblDecision05)
        Me.GroupBox3.Controls.Add(Me.lblDecision03)
        Me.GroupBox3.Controls.Add(Me.lblDecision02)
        Me.GroupBox3.Controls.Add(Me.lblDecision01)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.lblY)
        Me.GroupBox3.Controls.Add(Me.lblL)
        Me.GroupBox3.Controls.Add(Me.lblP2)
        Me.GroupBox3.Controls.Add(Me.lblP)
        Me.GroupBox3.Location = New System.Drawing.Point(20, 261)
        Me.GroupBox3.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.GroupBox3.Size = New System.Drawing.Size(1260, 642)
        Me.GroupBox3.TabIndex = 151
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "判定"
        '
        'lblU_HR5
        '
        Me.lblU_HR5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblU_HR5.ForeColor = System.Drawing.Color.Magenta
        Me.lblU_HR5.Location = New System.Drawing.Point(397, 574)
        Me.lblU_HR5.Name = "lblU_HR5"
        Me.lblU_HR5.Size = New System.Drawing.Size(89, 26)
        Me.lblU_HR5.TabIndex = 206
        Me.lblU_HR5.Text = "λQhu"
        Me.lblU_HR5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_RQhu
        '
        Me.lbl_RQhu.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_RQhu.ForeColor = System.Drawing.Color.Magenta
        Me.lbl_RQhu.Location = New System.Drawing.Point(397, 600)
        Me.lbl_RQhu.Name = "lbl_RQhu"
        Me.lbl_RQhu.Size = New System.Drawing.Size(89, 29)
        Me.lbl_RQhu.TabIndex = 207
        Me.lbl_RQhu.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label28
        '
        Me.Label28.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label28.ForeColor = System.Drawing.Color.Red
        Me.Label28.Location = New System.Drawing.Point(397, 464)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(89, 26)
        Me.Label28.TabIndex = 201
        Me.Label28.Text = "λQhy"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label29
        '
        Me.Label29.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label29.ForeColor = System.Drawing.Color.Blue
        Me.Label29.Location = New System.Drawing.Point(397, 519)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(89, 26)
        Me.Label29.TabIndex = 202
        Me.Label29.Text = "λQhp"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label30
        '
        Me.Label30.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label30.ForeColor = System.Drawing.Color.Green
        Me.Label30.Location = New System.Drawing.Point(397, 408)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(89, 26)
        Me.Label30.TabIndex = 200
        Me.Label30.Text = "λQhl"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_RQhl
        '
        Me.lbl_RQhl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_RQhl.ForeColor = System.Drawing.Color.Green
        Me.lbl_RQhl.Location = New System.Drawing.Point(397, 434)
        Me.lbl_RQhl.Name = "lbl_RQhl"
        Me.lbl_RQhl.Size = New System.Drawing.Size(89, 29)
        Me.lbl_RQhl.TabIndex = 203
        Me.lbl_RQhl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_RQhy
        '
        Me.lbl_RQhy.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_RQhy.ForeColor = System.Drawing.Color.Red
        Me.lbl_RQhy.Location = New System.Drawing.Point(397, 489)
        Me.lbl_RQhy.Name = "lbl_RQhy"
        Me.lbl_RQhy.Size = New System.Drawing.Size(89, 29)
        Me.lbl_RQhy.TabIndex = 204
        Me.lbl_RQhy.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_RQhp
        '
        Me.lbl_RQhp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_RQhp.ForeColor = System.Drawing.Color.Blue
        Me.lbl_RQhp.Location = New System.Drawing.Point(397, 544)
        Me.lbl_RQhp.Name = "lbl_RQhp"
        Me.lbl_RQhp.Size = New System.Drawing.Size(89, 29)
        Me.lbl_RQhp.TabIndex = 205
        Me.lbl_RQhp.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblU_HR4
        '
        Me.lblU_HR4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblU_HR4.ForeColor = System.Drawing.Color.Magenta
        Me.lblU_HR4.Location = New System.Drawing.Point(218, 574)
        Me.lblU_HR4.Name = "lblU_HR4"
        Me.lblU_HR4.Size = New System.Drawing.Size(89, 26)
        Me.lblU_HR4.TabIndex = 198
        Me.lblU_HR4.Text = "Mhtu"
        Me.lblU_HR4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_Mhtu
        '
        Me.lbl_Mhtu.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Mhtu.ForeColor = System.Drawing.Color.Magenta
        Me.lbl_Mhtu.Location = New System.Drawing.Point(218, 600)
        Me.lbl_Mhtu.Name = "lbl_Mhtu"
        Me.lbl_Mhtu.Size = New System.Drawing.Size(89, 29)
        Me.lbl_Mhtu.TabIndex = 199
        Me.lbl_Mhtu.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label22
        '
        Me.Label22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label22.ForeColor = System.Drawing.Color.Red
        Me.Label22.Location = New System.Drawing.Point(218, 464)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(89, 26)
        Me.Label22.TabIndex = 193
        Me.Label22.Text = "Mhty"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label23
        '
        Me.Label23.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label23.ForeColor = System.Drawing.Color.Blue
        Me.Label23.Location = New System.Drawing.Point(218, 519)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(89, 26)
        Me.Label23.TabIndex = 194
        Me.Label23.Text = "Mhtp"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label25
        '
        Me.Label25.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label25.ForeColor = System.Drawing.Color.Green
        Me.Label25.Location = New System.Drawing.Point(218, 408)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(89, 26)
        Me.Label25.TabIndex = 192
        Me.Label25.Text = "Mhtl"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_Mhtl
        '
        Me.lbl_Mhtl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Mhtl.ForeColor = System.Drawing.Color.Green
        Me.lbl_Mhtl.Location = New System.Drawing.Point(218, 434)
        Me.lbl_Mhtl.Name = "lbl_Mhtl"
        Me.lbl_Mhtl.Size = New System.Drawing.Size(89, 29)
        Me.lbl_Mhtl.TabIndex = 195
        Me.lbl_Mhtl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_Mhty
        '
        Me.lbl_Mhty.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Mhty.ForeColor = System.Drawing.Color.Red
        Me.lbl_Mhty.Location = New System.Drawing.Point(218, 489)
        Me.lbl_Mhty.Name = "lbl_Mhty"
        Me.lbl_Mhty.Size = New System.Drawing.Size(89, 29)
        Me.lbl_Mhty.TabIndex = 196
        Me.lbl_Mhty.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_Mhtp
        '
        Me.lbl_Mhtp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Mhtp.ForeColor = System.Drawing.Color.Blue
        Me.lbl_Mhtp.Location = New System.Drawing.Point(218, 544)
        Me.lbl_Mhtp.Name = "lbl_Mhtp"
        Me.lbl_Mhtp.Size = New System.Drawing.Size(89, 29)
        Me.lbl_Mhtp.TabIndex = 197
        Me.lbl_Mhtp.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblP22
        '
        Me.lblP22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblP22.ForeColor = System.Drawing.Color.Magenta
        Me.lblP22.Location = New System.Drawing.Point(98, 574)
        Me.lblP22.Name = "lblP22"
        Me.lblP22.Size = New System.Drawing.Size(30, 54)
        Me.lblP22.TabIndex = 191
        Me.lblP22.Text = "最大"
        Me.lblP22.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_UQKT
        '
        Me.lbl_UQKT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_UQKT.ForeColor = System.Drawing.Color.Magenta
        Me.lbl_UQKT.Location = New System.Drawing.Point(1090, 600)
        Me.lbl_UQKT.Name = "lbl_UQKT"
        Me.lbl_UQKT.Size = New System.Drawing.Size(89, 29)
        Me.lbl_UQKT.TabIndex = 188
        Me.lbl_UQKT.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblP21
        '
        Me.lblP21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblP21.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblP21.ForeColor = System.Drawing.Color.Blue
        Me.lblP21.Location = New System.Drawing.Point(98, 519)
        Me.lblP21.Name = "lblP21"
        Me.lblP21.Size = New System.Drawing.Size(30, 54)
        Me.lblP21.TabIndex = 190
        Me.lblP21.Text = "全塑性"
        Me.lblP21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_UMKT
        '
        Me.lbl_UMKT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_UMKT.ForeColor = System.Drawing.Color.Magenta
        Me.lbl_UMKT.Location = New System.Drawing.Point(1002, 600)
        Me.lbl_UMKT.Name = "lbl_UMKT"
        Me.lbl_UMKT.Size = New System.Drawing.Size(89, 29)
        Me.lbl_UMKT.TabIndex = 187
        Me.lbl_UMKT.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblUSimbola
        '
        Me.lblUSimbola.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblUSimbola.ForeColor = System.Drawing.Color.Magenta
        Me.lblUSimbola.Location = New System.Drawing.Point(575, 600)
        Me.lblUSimbola.Name = "lblUSimbola"
        Me.lblUSimbola.Size = New System.Drawing.Size(35, 29)
        Me.lblUSimbola.TabIndex = 186
        Me.lblUSimbola.Text = "□"
        Me.lblUSimbola.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblUSimbolb
        '
        Me.lblUSimbolb.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblUSimbolb.ForeColor = System.Drawing.Color.Magenta
        Me.lblUSimbolb.Location = New System.Drawing.Point(788, 600)
        Me.lblUSimbolb.Name = "lblUSimbolb"
        Me.lblUSimbolb.Size = New System.Drawing.Size(35, 29)
        Me.lblUSimbolb.TabIndex = 184
        Me.lblUSimbolb.Text = "○"
        Me.lblUSimbolb.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblU_Q
        '
        Me.lblU_Q.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblU_Q.ForeColor = System.Drawing.Color.Magenta
        Me.lblU_Q.Location = New System.Drawing.Point(1090, 574)
        Me.lblU_Q.Name = "lblU_Q"
        Me.lblU_Q.Size = New System.Drawing.Size(89, 26)
        Me.lblU_Q.TabIndex = 185
        Me.lblU_Q.Text = "Q検定"
        Me.lblU_Q.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblU_M
        '
        Me.lblU_M.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblU_M.ForeColor = System.Drawing.Color.Magenta
        Me.lblU_M.Location = New System.Drawing.Point(1002, 574)
        Me.lblU_M.Name = "lblU_M"
        Me.lblU_M.Size = New System.Drawing.Size(89, 26)
        Me.lblU_M.TabIndex = 183
        Me.lblU_M.Text = "M検定"
        Me.lblU_M.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_dQhu2
        '
        Me.lbl_dQhu2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_dQhu2.ForeColor = System.Drawing.Color.Magenta
        Me.lbl_dQhu2.Location = New System.Drawing.Point(912, 600)
        Me.lbl_dQhu2.Name = "lbl_dQhu2"
        Me.lbl_dQhu2.Size = New System.Drawing.Size(89, 29)
        Me.lbl_dQhu2.TabIndex = 182
        Me.lbl_dQhu2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblU_HR1
        '
        Me.lblU_HR1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblU_HR1.ForeColor = System.Drawing.Color.Magenta
        Me.lblU_HR1.Location = New System.Drawing.Point(130, 574)
        Me.lblU_HR1.Name = "lblU_HR1"
        Me.lblU_HR1.Size = New System.Drawing.Size(89, 26)
        Me.lblU_HR1.TabIndex = 171
        Me.lblU_HR1.Text = "Mhu"
        Me.lblU_HR1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_dMhu2
        '
        Me.lbl_dMhu2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_dMhu2.ForeColor = System.Drawing.Color.Magenta
        Me.lbl_dMhu2.Location = New System.Drawing.Point(823, 600)
        Me.lbl_dMhu2.Name = "lbl_dMhu2"
        Me.lbl_dMhu2.Size = New System.Drawing.Size(89, 29)
        Me.lbl_dMhu2.TabIndex = 181
        Me.lbl_dMhu2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblU_HR3
        '
        Me.lblU_HR3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblU_HR3.ForeColor = System.Drawing.Color.Magenta
        Me.lblU_HR3.Location = New System.Drawing.Point(485, 574)
        Me.lblU_HR3.Name = "lblU_HR3"
        Me.lblU_HR3.Size = New System.Drawing.Size(89, 26)
        Me.lblU_HR3.TabIndex = 172
        Me.lblU_HR3.Text = "Qhu"
        Me.lblU_HR3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblU_HH1a
        '
        Me.lblU_HH1a.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblU_HH1a.ForeColor = System.Drawing.Color.Magenta
        Me.lblU_HH1a.Location = New System.Drawing.Point(575, 574)
        Me.lblU_HH1a.Name = "lblU_HH1a"
        Me.lblU_HH1a.Size = New System.Drawing.Size(124, 26)
        Me.lblU_HH1a.TabIndex = 169
        Me.lblU_HH1a.Text = "dMhu+  "
        Me.lblU_HH1a.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblU_HR2
        '
        Me.lblU_HR2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblU_HR2.ForeColor = System.Drawing.Color.Magenta
        Me.lblU_HR2.Location = New System.Drawing.Point(307, 574)
        Me.lblU_HR2.Name = "lblU_HR2"
        Me.lblU_HR2.Size = New System.Drawing.Size(89, 26)
        Me.lblU_HR2.TabIndex = 173
        Me.lblU_HR2.Text = "Mhfu"
        Me.lblU_HR2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblU_HH2a
        '
        Me.lblU_HH2a.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblU_HH2a.ForeColor = System.Drawing.Color.Magenta
        Me.lblU_HH2a.Location = New System.Drawing.Point(698, 574)
        Me.lblU_HH2a.Name = "lblU_HH2a"
        Me.lblU_HH2a.Size = New System.Drawing.Size(89, 26)
        Me.lblU_HH2a.TabIndex = 170
        Me.lblU_HH2a.Text = "dQhu+"
        Me.lblU_HH2a.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDecision15b
        '
        Me.lblDecision15b.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDecision15b.Location = New System.Drawing.Point(1180, 574)
        Me.lblDecision15b.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblDecision15b.Name = "lblDecision15b"
        Me.lblDecision15b.Size = New System.Drawing.Size(70, 54)
        Me.lblDecision15b.TabIndex = 168
        Me.lblDecision15b.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_Mhu
        '
        Me.lbl_Mhu.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Mhu.ForeColor = System.Drawing.Color.Magenta
        Me.lbl_Mhu.Location = New System.Drawing.Point(130, 600)
        Me.lbl_Mhu.Name = "lbl_Mhu"
        Me.lbl_Mhu.Size = New System.Drawing.Size(89, 29)
        Me.lbl_Mhu.TabIndex = 176
        Me.lbl_Mhu.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_Mhfu
        '
        Me.lbl_Mhfu.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Mhfu.ForeColor = System.Drawing.Color.Magenta
        Me.lbl_Mhfu.Location = New System.Drawing.Point(307, 600)
        Me.lbl_Mhfu.Name = "lbl_Mhfu"
        Me.lbl_Mhfu.Size = New System.Drawing.Size(89, 29)
        Me.lbl_Mhfu.TabIndex = 177
        Me.lbl_Mhfu.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_Qhu
        '
        Me.lbl_Qhu.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Qhu.ForeColor = System.Drawing.Color.Magenta
        Me.lbl_Qhu.Location = New System.Drawing.Point(485, 600)
        Me.lbl_Qhu.Name = "lbl_Qhu"
        Me.lbl_Qhu.Size = New System.Drawing.Size(89, 29)
        Me.lbl_Qhu.TabIndex = 178
        Me.lbl_Qhu.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblU_HH2b
        '
        Me.lblU_HH2b.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblU_HH2b.ForeColor = System.Drawing.Color.Magenta
        Me.lblU_HH2b.Location = New System.Drawing.Point(912, 574)
        Me.lblU_HH2b.Name = "lblU_HH2b"
        Me.lblU_HH2b.Size = New System.Drawing.Size(89, 26)
        Me.lblU_HH2b.TabIndex = 180
        Me.lblU_HH2b.Text = "dQhu-"
        Me.lblU_HH2b.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblU_HH1b
        '
        Me.lblU_HH1b.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblU_HH1b.ForeColor = System.Drawing.Color.Magenta
        Me.lblU_HH1b.Location = New System.Drawing.Point(788, 574)
        Me.lblU_HH1b.Name = "lblU_HH1b"
        Me.lblU_HH1b.Size = New System.Drawing.Size(124, 26)
        Me.lblU_HH1b.TabIndex = 179
        Me.lblU_HH1b.Text = "dMhu-  "
        Me.lblU_HH1b.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_dMhu1
        '
        Me.lbl_dMhu1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_dMhu1.ForeColor = System.Drawing.Color.Magenta
        Me.lbl_dMhu1.Location = New System.Drawing.Point(610, 600)
        Me.lbl_dMhu1.Name = "lbl_dMhu1"
        Me.lbl_dMhu1.Size = New System.Drawing.Size(89, 29)
        Me.lbl_dMhu1.TabIndex = 174
        Me.lbl_dMhu1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_dQhu1
        '
        Me.lbl_dQhu1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_dQhu1.ForeColor = System.Drawing.Color.Magenta
        Me.lbl_dQhu1.Location = New System.Drawing.Point(698, 600)
        Me.lbl_dQhu1.Name = "lbl_dQhu1"
        Me.lbl_dQhu1.Size = New System.Drawing.Size(89, 29)
        Me.lbl_dQhu1.TabIndex = 175
        Me.lbl_dQhu1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnInpStress
        '
        Me.btnInpStress.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnInpStress.Location = New System.Drawing.Point(520, 338)
        Me.btnInpStress.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.btnInpStress.Name = "btnInpStress"
        Me.btnInpStress.Size = New System.Drawing.Size(133, 33)
        Me.btnInpStress.TabIndex = 167
        Me.btnInpStress.Text = "個別応力"
        Me.btnInpStress.UseVisualStyleBackColor = True
        '
        'lbl_EQKT
        '
        Me.lbl_EQKT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_EQKT.ForeColor = System.Drawing.Color.Blue
        Me.lbl_EQKT.Location = New System.Drawing.Point(1090, 544)
        Me.lbl_EQKT.Name = "lbl_EQKT"
        Me.lbl_EQKT.Size = New System.Drawing.Size(89, 29)
        Me.lbl_EQKT.TabIndex = 166
        Me.lbl_EQKT.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblLSimbol
        '
        Me.lblLSimbol.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLSimbol.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblLSimbol.ForeColor = System.Drawing.Color.Green
        Me.lblLSimbol.Location = New System.Drawing.Point(575, 434)
        Me.lblLSimbol.Name = "lblLSimbol"
        Me.lblLSimbol.Size = New System.Drawing.Size(35, 29)
        Me.lblLSimbol.TabIndex = 160
        Me.lblLSimbol.Text = "○"
        Me.lblLSimbol.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_EMKT
        '
        Me.lbl_EMKT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_EMKT.ForeColor = System.Drawing.Color.Blue
        Me.lbl_EMKT.Location = New System.Drawing.Point(1002, 544)
        Me.lbl_EMKT.Name = "lbl_EMKT"
        Me.lbl_EMKT.Size = New System.Drawing.Size(89, 29)
        Me.lbl_EMKT.TabIndex = 165
        Me.lbl_EMKT.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPSimbola
        '
        Me.lblPSimbola.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPSimbola.ForeColor = System.Drawing.Color.Blue
        Me.lblPSimbola.Location = New System.Drawing.Point(575, 544)
        Me.lblPSimbola.Name = "lblPSimbola"
        Me.lblPSimbola.Size = New System.Drawing.Size(35, 29)
        Me.lblPSimbola.TabIndex = 158
        Me.lblPSimbola.Text = "■"
        Me.lblPSimbola.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_SQKT
        '
        Me.lbl_SQKT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_SQKT.ForeColor = System.Drawing.Color.Red
        Me.lbl_SQKT.Location = New System.Drawing.Point(1090, 489)
        Me.lbl_SQKT.Name = "lbl_SQKT"
        Me.lbl_SQKT.Size = New System.Drawing.Size(89, 29)
        Me.lbl_SQKT.TabIndex = 164
        Me.lbl_SQKT.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPSimbolb
        '
        Me.lblPSimbolb.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPSimbolb.ForeColor = System.Drawing.Color.Blue
        Me.lblPSimbolb.Location = New System.Drawing.Point(788, 544)
        Me.lblPSimbolb.Name = "lblPSimbolb"
        Me.lblPSimbolb.Size = New System.Drawing.Size(35, 29)
        Me.lblPSimbolb.TabIndex = 157
        Me.lblPSimbolb.Text = "●"
        Me.lblPSimbolb.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_SMKT
        '
        Me.lbl_SMKT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_SMKT.ForeColor = System.Drawing.Color.Red
        Me.lbl_SMKT.Location = New System.Drawing.Point(1002, 489)
        Me.lbl_SMKT.Name = "lbl_SMKT"
        Me.lbl_SMKT.Size = New System.Drawing.Size(89, 29)
        Me.lbl_SMKT.TabIndex = 163
        Me.lbl_SMKT.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblYSimbolb
        '
        Me.lblYSimbolb.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblYSimbolb.ForeColor = System.Drawing.Color.Red
        Me.lblYSimbolb.Location = New System.Drawing.Point(788, 489)
        Me.lblYSimbolb.Name = "lblYSimbolb"
        Me.lblYSimbolb.Size = New System.Drawing.Size(35, 29)
        Me.lblYSimbolb.TabIndex = 156
        Me.lblYSimbolb.Text = "●"
        Me.lblYSimbolb.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_LQKT
        '
        Me.lbl_LQKT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_LQKT.ForeColor = System.Drawing.Color.Green
        Me.lbl_LQKT.Location = New System.Drawing.Point(1090, 434)
        Me.lbl_LQKT.Name = "lbl_LQKT"
        Me.lbl_LQKT.Size = New System.Drawing.Size(89, 29)
        Me.lbl_LQKT.TabIndex = 162
        Me.lbl_LQKT.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblYSimbola
        '
        Me.lblYSimbola.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblYSimbola.ForeColor = System.Drawing.Color.Red
        Me.lblYSimbola.Location = New System.Drawing.Point(575, 489)
        Me.lblYSimbola.Name = "lblYSimbola"
        Me.lblYSimbola.Size = New System.Drawing.Size(35, 29)
        Me.lblYSimbola.TabIndex = 155
        Me.lblYSimbola.Text = "■"
        Me.lblYSimbola.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_LMKT
        '
        Me.lbl_LMKT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_LMKT.ForeColor = System.Drawing.Color.Green
        Me.lbl_LMKT.Location = New System.Drawing.Point(1002, 434)
        Me.lbl_LMKT.Name = "lbl_LMKT"
        Me.lbl_LMKT.Size = New System.Drawing.Size(89, 29)
        Me.lbl_LMKT.TabIndex = 161
        Me.lbl_LMKT.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSouHantei
        '
        Me.lblSouHantei.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSouHantei.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSouHantei.Location = New System.Drawing.Point(1005, 24)
        Me.lblSouHantei.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblSouHantei.Name = "lblSouHantei"
        Me.lblSouHantei.Size = New System.Drawing.Size(70, 29)
        Me.lblSouHantei.TabIndex = 154
        Me.lblSouHantei.Text = "OK"
        Me.lblSouHantei.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblL_Q
        '
        Me.lblL_Q.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblL_Q.ForeColor = System.Drawing.Color.Green
        Me.lblL_Q.Location = New System.Drawing.Point(1090, 408)
        Me.lblL_Q.Name = "lblL_Q"
        Me.lblL_Q.Size = New System.Drawing.Size(89, 26)
        Me.lblL_Q.TabIndex = 160
        Me.lblL_Q.Text = "Q検定"
        Me.lblL_Q.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label18.Location = New System.Drawing.Point(668, 32)
        Me.Label18.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(106, 23)
        Me.Label18.TabIndex = 153
        Me.Label18.Text = "総合判定"
        '
        'lblL_M
        '
        Me.lblL_M.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblL_M.ForeColor = System.Drawing.Color.Green
        Me.lblL_M.Location = New System.Drawing.Point(1002, 408)
        Me.lblL_M.Name = "lblL_M"
        Me.lblL_M.Size = New System.Drawing.Size(89, 26)
        Me.lblL_M.TabIndex = 159
        Me.lblL_M.Text = "M検定"
        Me.lblL_M.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblP_Q
        '
        Me.lblP_Q.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblP_Q.ForeColor = System.Drawing.Color.Blue
        Me.lblP_Q.Location = New System.Drawing.Point(1090, 519)
        Me.lblP_Q.Name = "lblP_Q"
        Me.lblP_Q.Size = New System.Drawing.Size(89, 26)
        Me.lblP_Q.TabIndex = 158
        Me.lblP_Q.Text = "Q検定"
        Me.lblP_Q.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(680, 144)
        Me.Label15.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(62, 18)
        Me.Label15.TabIndex = 72
        Me.Label15.Text = "④孔径"
        '
        'lblP_M
        '
        Me.lblP_M.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblP_M.ForeColor = System.Drawing.Color.Blue
        Me.lblP_M.Location = New System.Drawing.Point(1002, 519)
        Me.lblP_M.Name = "lblP_M"
        Me.lblP_M.Size = New System.Drawing.Size(89, 26)
        Me.lblP_M.TabIndex = 157
        Me.lblP_M.Text = "M検定"
        Me.lblP_M.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_dQhp2
        '
        Me.lbl_dQhp2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_dQhp2.ForeColor = System.Drawing.Color.Blue
        Me.lbl_dQhp2.Location = New System.Drawing.Point(912, 544)
        Me.lbl_dQhp2.Name = "lbl_dQhp2"
        Me.lbl_dQhp2.Size = New System.Drawing.Size(89, 29)
        Me.lbl_dQhp2.TabIndex = 149
        Me.lbl_dQhp2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblY_Q
        '
        Me.lblY_Q.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblY_Q.ForeColor = System.Drawing.Color.Red
        Me.lblY_Q.Location = New System.Drawing.Point(1090, 464)
        Me.lblY_Q.Name = "lblY_Q"
        Me.lblY_Q.Size = New System.Drawing.Size(89, 26)
        Me.lblY_Q.TabIndex = 156
        Me.lblY_Q.Text = "Q検定"
        Me.lblY_Q.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label3.Location = New System.Drawing.Point(130, 378)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(444, 29)
        Me.Label3.TabIndex = 104
        Me.Label3.Text = "リング耐力"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblY_M
        '
        Me.lblY_M.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblY_M.ForeColor = System.Drawing.Color.Red
        Me.lblY_M.Location = New System.Drawing.Point(1002, 464)
        Me.lblY_M.Name = "lblY_M"
        Me.lblY_M.Size = New System.Drawing.Size(89, 26)
        Me.lblY_M.TabIndex = 155
        Me.lblY_M.Text = "M検定"
        Me.lblY_M.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblY_HR2
        '
        Me.lblY_HR2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblY_HR2.ForeColor = System.Drawing.Color.Red
        Me.lblY_HR2.Location = New System.Drawing.Point(307, 464)
        Me.lblY_HR2.Name = "lblY_HR2"
        Me.lblY_HR2.Size = New System.Drawing.Size(89, 26)
        Me.lblY_HR2.TabIndex = 115
        Me.lblY_HR2.Text = "Mhfy"
        Me.lblY_HR2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label26
        '
        Me.Label26.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label26.Location = New System.Drawing.Point(1002, 378)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(177, 29)
        Me.Label26.TabIndex = 154
        Me.Label26.Text = "検定比"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDecision04
        '
        Me.lblDecision04.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDecision04.Location = New System.Drawing.Point(1005, 138)
        Me.lblDecision04.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblDecision04.Name = "lblDecision04"
        Me.lblDecision04.Size = New System.Drawing.Size(70, 20)
        Me.lblDecision04.TabIndex = 71
        Me.lblDecision04.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblY_HR3
        '
        Me.lblY_HR3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblY_HR3.ForeColor = System.Drawing.Color.Red
        Me.lblY_HR3.Location = New System.Drawing.Point(485, 464)
        Me.lblY_HR3.Name = "lblY_HR3"
        Me.lblY_HR3.Size = New System.Drawing.Size(89, 26)
        Me.lblY_HR3.TabIndex = 114
        Me.lblY_HR3.Text = "Qhy"
        Me.lblY_HR3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(680, 246)
        Me.Label36.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(239, 18)
        Me.Label36.TabIndex = 70
        Me.Label36.Text = "⑧塑性化領域の貫通孔設置数"
        '
        'lblY_HR1
        '
        Me.lblY_HR1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblY_HR1.ForeColor = System.Drawing.Color.Red
        Me.lblY_HR1.Location = New System.Drawing.Point(130, 464)
        Me.lblY_HR1.Name = "lblY_HR1"
        Me.lblY_HR1.Size = New System.Drawing.Size(89, 26)
        Me.lblY_HR1.TabIndex = 113
        Me.lblY_HR1.Text = "Mhy"
        Me.lblY_HR1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblStress
        '
        Me.lblStress.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStress.Location = New System.Drawing.Point(575, 378)
        Me.lblStress.Name = "lblStress"
        Me.lblStress.Size = New System.Drawing.Size(425, 29)
        Me.lblStress.TabIndex = 103
        Me.lblStress.Text = "孔位置応力"
        Me.lblStress.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblP_HR1
        '
        Me.lblP_HR1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblP_HR1.ForeColor = System.Drawing.Color.Blue
        Me.lblP_HR1.Location = New System.Drawing.Point(130, 519)
        Me.lblP_HR1.Name = "lblP_HR1"
        Me.lblP_HR1.Size = New System.Drawing.Size(89, 26)
        Me.lblP_HR1.TabIndex = 118
        Me.lblP_HR1.Text = "Mhp"
        Me.lblP_HR1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_dMhp2
        '
        Me.lbl_dMhp2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_dMhp2.ForeColor = System.Drawing.Color.Blue
        Me.lbl_dMhp2.Location = New System.Drawing.Point(823, 544)
        Me.lbl_dMhp2.Name = "lbl_dMhp2"
        Me.lbl_dMhp2.Size = New System.Drawing.Size(89, 29)
        Me.lbl_dMhp2.TabIndex = 148
        Me.lbl_dMhp2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblP_HR3
        '
        Me.lblP_HR3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblP_HR3.ForeColor = System.Drawing.Color.Blue
        Me.lblP_HR3.Location = New System.Drawing.Point(485, 519)
        Me.lblP_HR3.Name = "lblP_HR3"
        Me.lblP_HR3.Size = New System.Drawing.Size(89, 26)
        Me.lblP_HR3.TabIndex = 119
        Me.lblP_HR3.Text = "Qhp"
        Me.lblP_HR3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDecision08
        '
        Me.lblDecision08.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDecision08.Location = New System.Drawing.Point(1005, 240)
        Me.lblDecision08.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblDecision08.Name = "lblDecision08"
        Me.lblDecision08.Size = New System.Drawing.Size(70, 20)
        Me.lblDecision08.TabIndex = 69
        Me.lblDecision08.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblL_HR2
        '
        Me.lblL_HR2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblL_HR2.ForeColor = System.Drawing.Color.Green
        Me.lblL_HR2.Location = New System.Drawing.Point(307, 408)
        Me.lblL_HR2.Name = "lblL_HR2"
        Me.lblL_HR2.Size = New System.Drawing.Size(89, 26)
        Me.lblL_HR2.TabIndex = 110
        Me.lblL_HR2.Text = "Mhfl"
        Me.lblL_HR2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblP_HH1a
        '
        Me.lblP_HH1a.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblP_HH1a.ForeColor = System.Drawing.Color.Blue
        Me.lblP_HH1a.Location = New System.Drawing.Point(575, 519)
        Me.lblP_HH1a.Name = "lblP_HH1a"
        Me.lblP_HH1a.Size = New System.Drawing.Size(124, 26)
        Me.lblP_HH1a.TabIndex = 116
        Me.lblP_HH1a.Text = "dMhp+  "
        Me.lblP_HH1a.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblP_HR2
        '
        Me.lblP_HR2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblP_HR2.ForeColor = System.Drawing.Color.Blue
        Me.lblP_HR2.Location = New System.Drawing.Point(307, 519)
        Me.lblP_HR2.Name = "lblP_HR2"
        Me.lblP_HR2.Size = New System.Drawing.Size(89, 26)
        Me.lblP_HR2.TabIndex = 120
        Me.lblP_HR2.Text = "Mhfp"
        Me.lblP_HR2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(680, 348)
        Me.Label24.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(116, 18)
        Me.Label24.TabIndex = 66
        Me.Label24.Text = "⑫軸力梁適用"
        '
        'lblL_HR3
        '
        Me.lblL_HR3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblL_HR3.ForeColor = System.Drawing.Color.Green
        Me.lblL_HR3.Location = New System.Drawing.Point(485, 408)
        Me.lblL_HR3.Name = "lblL_HR3"
        Me.lblL_HR3.Size = New System.Drawing.Size(89, 26)
        Me.lblL_HR3.TabIndex = 109
        Me.lblL_HR3.Text = "Qhl"
        Me.lblL_HR3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblP_HH2a
        '
        Me.lblP_HH2a.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblP_HH2a.ForeColor = System.Drawing.Color.Blue
        Me.lblP_HH2a.Location = New System.Drawing.Point(698, 519)
        Me.lblP_HH2a.Name = "lblP_HH2a"
        Me.lblP_HH2a.Size = New System.Drawing.Size(89, 26)
        Me.lblP_HH2a.TabIndex = 117
        Me.lblP_HH2a.Text = "dQhp+"
        Me.lblP_HH2a.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblL_HR1
        '
        Me.lblL_HR1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblL_HR1.ForeColor = System.Drawing.Color.Green
        Me.lblL_HR1.Location = New System.Drawing.Point(130, 408)
        Me.lblL_HR1.Name = "lblL_HR1"
        Me.lblL_HR1.Size = New System.Drawing.Size(89, 26)
        Me.lblL_HR1.TabIndex = 108
        Me.lblL_HR1.Text = "Mhl"
        Me.lblL_HR1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDecision15
        '
        Me.lblDecision15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDecision15.Location = New System.Drawing.Point(1180, 519)
        Me.lblDecision15.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblDecision15.Name = "lblDecision15"
        Me.lblDecision15.Size = New System.Drawing.Size(70, 54)
        Me.lblDecision15.TabIndex = 63
        Me.lblDecision15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_Mhl
        '
        Me.lbl_Mhl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Mhl.ForeColor = System.Drawing.Color.Green
        Me.lbl_Mhl.Location = New System.Drawing.Point(130, 434)
        Me.lbl_Mhl.Name = "lbl_Mhl"
        Me.lbl_Mhl.Size = New System.Drawing.Size(89, 29)
        Me.lbl_Mhl.TabIndex = 126
        Me.lbl_Mhl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_dQhy2
        '
        Me.lbl_dQhy2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_dQhy2.ForeColor = System.Drawing.Color.Red
        Me.lbl_dQhy2.Location = New System.Drawing.Point(912, 489)
        Me.lbl_dQhy2.Name = "lbl_dQhy2"
        Me.lbl_dQhy2.Size = New System.Drawing.Size(89, 29)
        Me.lbl_dQhy2.TabIndex = 147
        Me.lbl_dQhy2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_Mhfl
        '
        Me.lbl_Mhfl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Mhfl.ForeColor = System.Drawing.Color.Green
        Me.lbl_Mhfl.Location = New System.Drawing.Point(307, 434)
        Me.lbl_Mhfl.Name = "lbl_Mhfl"
        Me.lbl_Mhfl.Size = New System.Drawing.Size(89, 29)
        Me.lbl_Mhfl.TabIndex = 127
        Me.lbl_Mhfl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDecision11
        '
        Me.lblDecision11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDecision11.Location = New System.Drawing.Point(1005, 316)
        Me.lblDecision11.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblDecision11.Name = "lblDecision11"
        Me.lblDecision11.Size = New System.Drawing.Size(70, 20)
        Me.lblDecision11.TabIndex = 62
        Me.lblDecision11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_Qhl
        '
        Me.lbl_Qhl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Qhl.ForeColor = System.Drawing.Color.Green
        Me.lbl_Qhl.Location = New System.Drawing.Point(485, 434)
        Me.lbl_Qhl.Name = "lbl_Qhl"
        Me.lbl_Qhl.Size = New System.Drawing.Size(89, 29)
        Me.lbl_Qhl.TabIndex = 128
        Me.lbl_Qhl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblY_HH2a
        '
        Me.lblY_HH2a.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblY_HH2a.ForeColor = System.Drawing.Color.Red
        Me.lblY_HH2a.Location = New System.Drawing.Point(698, 464)
        Me.lblY_HH2a.Name = "lblY_HH2a"
        Me.lblY_HH2a.Size = New System.Drawing.Size(89, 26)
        Me.lblY_HH2a.TabIndex = 112
        Me.lblY_HH2a.Text = "dQhy+"
        Me.lblY_HH2a.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_Mhy
        '
        Me.lbl_Mhy.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Mhy.ForeColor = System.Drawing.Color.Red
        Me.lbl_Mhy.Location = New System.Drawing.Point(130, 489)
        Me.lbl_Mhy.Name = "lbl_Mhy"
        Me.lbl_Mhy.Size = New System.Drawing.Size(89, 29)
        Me.lbl_Mhy.TabIndex = 131
        Me.lbl_Mhy.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDecision10
        '
        Me.lblDecision10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDecision10.Location = New System.Drawing.Point(1005, 291)
        Me.lblDecision10.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblDecision10.Name = "lblDecision10"
        Me.lblDecision10.Size = New System.Drawing.Size(70, 20)
        Me.lblDecision10.TabIndex = 61
        Me.lblDecision10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_Mhfy
        '
        Me.lbl_Mhfy.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Mhfy.ForeColor = System.Drawing.Color.Red
        Me.lbl_Mhfy.Location = New System.Drawing.Point(307, 489)
        Me.lbl_Mhfy.Name = "lbl_Mhfy"
        Me.lbl_Mhfy.Size = New System.Drawing.Size(89, 29)
        Me.lbl_Mhfy.TabIndex = 132
        Me.lbl_Mhfy.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblY_HH1a
        '
        Me.lblY_HH1a.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblY_HH1a.ForeColor = System.Drawing.Color.Red
        Me.lblY_HH1a.Location = New System.Drawing.Point(575, 464)
        Me.lblY_HH1a.Name = "lblY_HH1a"
        Me.lblY_HH1a.Size = New System.Drawing.Size(124, 26)
        Me.lblY_HH1a.TabIndex = 111
        Me.lblY_HH1a.Text = "dMhy+  "
        Me.lblY_HH1a.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_Qhy
        '
        Me.lbl_Qhy.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Qhy.ForeColor = System.Drawing.Color.Red
        Me.lbl_Qhy.Location = New System.Drawing.Point(485, 489)
        Me.lbl_Qhy.Name = "lbl_Qhy"
        Me.lbl_Qhy.Size = New System.Drawing.Size(89, 29)
        Me.lbl_Qhy.TabIndex = 133
        Me.lbl_Qhy.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDecision09
        '
        Me.lblDecision09.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDecision09.Location = New System.Drawing.Point(1005, 266)
        Me.lblDecision09.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblDecision09.Name = "lblDecision09"
        Me.lblDecision09.Size = New System.Drawing.Size(70, 20)
        Me.lblDecision09.TabIndex = 60
        Me.lblDecision09.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_Mhp
        '
        Me.lbl_Mhp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Mhp.ForeColor = System.Drawing.Color.Blue
        Me.lbl_Mhp.Location = New System.Drawing.Point(130, 544)
        Me.lbl_Mhp.Name = "lbl_Mhp"
        Me.lbl_Mhp.Size = New System.Drawing.Size(89, 29)
        Me.lbl_Mhp.TabIndex = 136
        Me.lbl_Mhp.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_dMhy2
        '
        Me.lbl_dMhy2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_dMhy2.ForeColor = System.Drawing.Color.Red
        Me.lbl_dMhy2.Location = New System.Drawing.Point(823, 489)
        Me.lbl_dMhy2.Name = "lbl_dMhy2"
        Me.lbl_dMhy2.Size = New System.Drawing.Size(89, 29)
        Me.lbl_dMhy2.TabIndex = 146
        Me.lbl_dMhy2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_Mhfp
        '
        Me.lbl_Mhfp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Mhfp.ForeColor = System.Drawing.Color.Blue
        Me.lbl_Mhfp.Location = New System.Drawing.Point(307, 544)
        Me.lbl_Mhfp.Name = "lbl_Mhfp"
        Me.lbl_Mhfp.Size = New System.Drawing.Size(89, 29)
        Me.lbl_Mhfp.TabIndex = 137
        Me.lbl_Mhfp.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(680, 322)
        Me.Label31.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(152, 18)
        Me.Label31.TabIndex = 59
        Me.Label31.Text = "⑪継手位置（*注1）"
        '
        'lbl_Qhp
        '
        Me.lbl_Qhp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Qhp.ForeColor = System.Drawing.Color.Blue
        Me.lbl_Qhp.Location = New System.Drawing.Point(485, 544)
        Me.lbl_Qhp.Name = "lbl_Qhp"
        Me.lbl_Qhp.Size = New System.Drawing.Size(89, 29)
        Me.lbl_Qhp.TabIndex = 138
        Me.lbl_Qhp.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblL_HH2
        '
        Me.lblL_HH2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblL_HH2.ForeColor = System.Drawing.Color.Green
        Me.lblL_HH2.Location = New System.Drawing.Point(788, 408)
        Me.lblL_HH2.Name = "lblL_HH2"
        Me.lblL_HH2.Size = New System.Drawing.Size(212, 26)
        Me.lblL_HH2.TabIndex = 107
        Me.lblL_HH2.Text = "dQhl"
        Me.lblL_HH2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDecision14
        '
        Me.lblDecision14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDecision14.Location = New System.Drawing.Point(1180, 464)
        Me.lblDecision14.Name = "lblDecision14"
        Me.lblDecision14.Size = New System.Drawing.Size(70, 54)
        Me.lblDecision14.TabIndex = 141
        Me.lblDecision14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblL_HH1
        '
        Me.lblL_HH1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblL_HH1.ForeColor = System.Drawing.Color.Green
        Me.lblL_HH1.Location = New System.Drawing.Point(575, 408)
        Me.lblL_HH1.Name = "lblL_HH1"
        Me.lblL_HH1.Size = New System.Drawing.Size(212, 26)
        Me.lblL_HH1.TabIndex = 106
        Me.lblL_HH1.Text = "dMhl"
        Me.lblL_HH1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(680, 296)
        Me.Label32.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(112, 18)
        Me.Label32.TabIndex = 58
        Me.Label32.Text = "⑩縁空き間隔"
        '
        'lblP_HH2b
        '
        Me.lblP_HH2b.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblP_HH2b.ForeColor = System.Drawing.Color.Blue
        Me.lblP_HH2b.Location = New System.Drawing.Point(912, 519)
        Me.lblP_HH2b.Name = "lblP_HH2b"
        Me.lblP_HH2b.Size = New System.Drawing.Size(89, 26)
        Me.lblP_HH2b.TabIndex = 145
        Me.lblP_HH2b.Text = "dQhp-"
        Me.lblP_HH2b.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDecision13
        '
        Me.lblDecision13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDecision13.Location = New System.Drawing.Point(1180, 408)
        Me.lblDecision13.Name = "lblDecision13"
        Me.lblDecision13.Size = New System.Drawing.Size(70, 54)
        Me.lblDecision13.TabIndex = 140
        Me.lblDecision13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_dMhl
        '
        Me.lbl_dMhl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_dMhl.ForeColor = System.Drawing.Color.Green
        Me.lbl_dMhl.Location = New System.Drawing.Point(610, 434)
        Me.lbl_dMhl.Name = "lbl_dMhl"
        Me.lbl_dMhl.Size = New System.Drawing.Size(177, 29)
        Me.lbl_dMhl.TabIndex = 124
        Me.lbl_dMhl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(680, 270)
        Me.Label33.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(221, 18)
        Me.Label33.TabIndex = 57
        Me.Label33.Text = "⑨貫通孔の最小中心間距離"
        '
        'lbl_dQhl
        '
        Me.lbl_dQhl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_dQhl.ForeColor = System.Drawing.Color.Green
        Me.lbl_dQhl.Location = New System.Drawing.Point(788, 434)
        Me.lbl_dQhl.Name = "lbl_dQhl"
        Me.lbl_dQhl.Size = New System.Drawing.Size(212, 29)
        Me.lbl_dQhl.TabIndex = 125
        Me.lbl_dQhl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDecision12
        '
        Me.lblDecision12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDecision12.Location = New System.Drawing.Point(1005, 344)
        Me.lblDecision12.Name = "lblDecision12"
        Me.lblDecision12.Size = New System.Drawing.Size(70, 20)
        Me.lblDecision12.TabIndex = 139
        Me.lblDecision12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblP_HH1b
        '
        Me.lblP_HH1b.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblP_HH1b.ForeColor = System.Drawing.Color.Blue
        Me.lblP_HH1b.Location = New System.Drawing.Point(788, 519)
        Me.lblP_HH1b.Name = "lblP_HH1b"
        Me.lblP_HH1b.Size = New System.Drawing.Size(124, 26)
        Me.lblP_HH1b.TabIndex = 144
        Me.lblP_HH1b.Text = "dMhp-  "
        Me.lblP_HH1b.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(680, 220)
        Me.Label21.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(206, 18)
        Me.Label21.TabIndex = 56
        Me.Label21.Text = "⑦梁端～貫通孔中心距離"
        '
        'lbl_dMhy1
        '
        Me.lbl_dMhy1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_dMhy1.ForeColor = System.Drawing.Color.Red
        Me.lbl_dMhy1.Location = New System.Drawing.Point(610, 489)
        Me.lbl_dMhy1.Name = "lbl_dMhy1"
        Me.lbl_dMhy1.Size = New System.Drawing.Size(89, 29)
        Me.lbl_dMhy1.TabIndex = 129
        Me.lbl_dMhy1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_dQhy1
        '
        Me.lbl_dQhy1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_dQhy1.ForeColor = System.Drawing.Color.Red
        Me.lbl_dQhy1.Location = New System.Drawing.Point(698, 489)
        Me.lbl_dQhy1.Name = "lbl_dQhy1"
        Me.lbl_dQhy1.Size = New System.Drawing.Size(89, 29)
        Me.lbl_dQhy1.TabIndex = 130
        Me.lbl_dQhy1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(680, 195)
        Me.Label20.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(211, 18)
        Me.Label20.TabIndex = 55
        Me.Label20.Text = "⑥貫通孔の偏芯（レベル）量"
        '
        'lblY_HH2b
        '
        Me.lblY_HH2b.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblY_HH2b.ForeColor = System.Drawing.Color.Red
        Me.lblY_HH2b.Location = New System.Drawing.Point(912, 464)
        Me.lblY_HH2b.Name = "lblY_HH2b"
        Me.lblY_HH2b.Size = New System.Drawing.Size(89, 26)
        Me.lblY_HH2b.TabIndex = 143
        Me.lblY_HH2b.Text = "dQhy-"
        Me.lblY_HH2b.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_dMhp1
        '
        Me.lbl_dMhp1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_dMhp1.ForeColor = System.Drawing.Color.Blue
        Me.lbl_dMhp1.Location = New System.Drawing.Point(610, 544)
        Me.lbl_dMhp1.Name = "lbl_dMhp1"
        Me.lbl_dMhp1.Size = New System.Drawing.Size(89, 29)
        Me.lbl_dMhp1.TabIndex = 134
        Me.lbl_dMhp1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(680, 170)
        Me.Label19.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(118, 18)
        Me.Label19.TabIndex = 54
        Me.Label19.Text = "⑤設計リング厚"
        '
        'lbl_dQhp1
        '
        Me.lbl_dQhp1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_dQhp1.ForeColor = System.Drawing.Color.Blue
        Me.lbl_dQhp1.Location = New System.Drawing.Point(698, 544)
        Me.lbl_dQhp1.Name = "lbl_dQhp1"
        Me.lbl_dQhp1.Size = New System.Drawing.Size(89, 29)
        Me.lbl_dQhp1.TabIndex = 135
        Me.lbl_dQhp1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblY_HH1b
        '
        Me.lblY_HH1b.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblY_HH1b.ForeColor = System.Drawing.Color.Red
        Me.lblY_HH1b.Location = New System.Drawing.Point(788, 464)
        Me.lblY_HH1b.Name = "lblY_HH1b"
        Me.lblY_HH1b.Size = New System.Drawing.Size(124, 26)
        Me.lblY_HH1b.TabIndex = 142
        Me.lblY_HH1b.Text = "dMhy-  "
        Me.lblY_HH1b.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDecision07
        '
        Me.lblDecision07.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDecision07.Location = New System.Drawing.Point(1005, 214)
        Me.lblDecision07.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblDecision07.Name = "lblDecision07"
        Me.lblDecision07.Size = New System.Drawing.Size(70, 20)
        Me.lblDecision07.TabIndex = 53
        Me.lblDecision07.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDecision06
        '
        Me.lblDecision06.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDecision06.Location = New System.Drawing.Point(1005, 189)
        Me.lblDecision06.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblDecision06.Name = "lblDecision06"
        Me.lblDecision06.Size = New System.Drawing.Size(70, 20)
        Me.lblDecision06.TabIndex = 52
        Me.lblDecision06.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDecision05
        '
        Me.lblDecision05.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDecision05.Location = New System.Drawing.Point(1005, 164)
        Me.lblDecision05.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblDecision05.Name = "lblDecision05"
        Me.lblDecision05.Size = New System.Drawing.Size(70, 20)
        Me.lblDecision05.TabIndex = 51
        Me.lblDecision05.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDecision03
        '
        Me.lblDecision03.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDecision03.Location = New System.Drawing.Point(1005, 112)
        Me.lblDecision03.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblDecision03.Name = "lblDecision03"
        Me.lblDecision03.Size = New System.Drawing.Size(70, 20)
        Me.lblDecision03.TabIndex = 5
        Me.lblDecision03.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDecision02
        '
        Me.lblDecision02.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDecision02.Location = New System.Drawing.Point(1005, 87)
        Me.lblDecision02.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblDecision02.Name = "lblDecision02"
        Me.lblDecision02.Size = New System.Drawing.Size(70, 20)
        Me.lblDecision02.TabIndex = 4
        Me.lblDecision02.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDecision01
        '
        Me.lblDecision01.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDecision01.Location = New System.Drawing.Point(1005, 62)
        Me.lblDecision01.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblDecision01.Name = "lblDecision01"
        Me.lblDecision01.Size = New System.Drawing.Size(70, 20)
        Me.lblDecision01.TabIndex = 3
        Me.lblDecision01.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(680, 118)
        Me.Label10.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(98, 18)
        Me.Label10.TabIndex = 2
        Me.Label10.Text = "③貫通孔径"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(680, 93)
        Me.Label9.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(80, 18)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "②幅厚比"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(680, 68)
        Me.Label5.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(110, 18)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "①最大梁せい"
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Location = New System.Drawing.Point(13, 378)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(115, 29)
        Me.Label1.TabIndex = 102
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Location = New System.Drawing.Point(1180, 378)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(70, 29)
        Me.Label4.TabIndex = 105
        Me.Label4.Text = "判定"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblY
        '
        Me.lblY.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblY.ForeColor = System.Drawing.Color.Red
        Me.lblY.Location = New System.Drawing.Point(13, 464)
        Me.lblY.Name = "lblY"
        Me.lblY.Size = New System.Drawing.Size(115, 54)
        Me.lblY.TabIndex = 122
        Me.lblY.Text = "⑭短期"
        Me.lblY.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblL
        '
        Me.lblL.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblL.ForeColor = System.Drawing.Color.Green
        Me.lblL.Location = New System.Drawing.Point(13, 408)
        Me.lblL.Name = "lblL"
        Me.lblL.Size = New System.Drawing.Size(115, 54)
        Me.lblL.TabIndex = 121
        Me.lblL.Text = "⑬長期"
        Me.lblL.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblP2
        '
        Me.lblP2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblP2.ForeColor = System.Drawing.Color.Blue
        Me.lblP2.Location = New System.Drawing.Point(13, 519)
        Me.lblP2.Name = "lblP2"
        Me.lblP2.Size = New System.Drawing.Size(85, 110)
        Me.lblP2.TabIndex = 189
        Me.lblP2.Text = "⑮終局"
        Me.lblP2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblP
        '
        Me.lblP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblP.ForeColor = System.Drawing.Color.Blue
        Me.lblP.Location = New System.Drawing.Point(13, 519)
        Me.lblP.Name = "lblP"
        Me.lblP.Size = New System.Drawing.Size(115, 54)
        Me.lblP.TabIndex = 123
        Me.lblP.Text = "⑮終局"
        Me.lblP.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblHariSyubetu)
        Me.GroupBox2.Controls.Add(Me.Label41)
        Me.GroupBox2.Controls.Add(Me.lblHariLo)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.lblHariFW)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.lblHariSize)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.lblHariSign)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Location = New System.Drawing.Point(17, 9)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(345, 246)
        Me.GroupBox2.TabIndex = 150
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "梁条件"
        '
        'lblHariSyubetu
        '
        Me.lblHariSyubetu.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblHariSyubetu.Location = New System.Drawing.Point(102, 22)
        Me.lblHariSyubetu.Name = "lblHariSyubetu"
        Me.lblHariSyubetu.Size = New System.Drawing.Size(205, 28)
        Me.lblHariSyubetu.TabIndex = 58
        Me.lblHariSyubetu.Text = "A1234"
        Me.lblHariSyubetu.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(45, 27)
        Me.Label41.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(44, 18)
        Me.Label41.TabIndex = 57
        Me.Label41.Text = "種別"
        '
        'lblHariLo
        '
        Me.lblHariLo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblHariLo.Location = New System.Drawing.Point(102, 135)
        Me.lblHariLo.Name = "lblHariLo"
        Me.lblHariLo.Size = New System.Drawing.Size(107, 28)
        Me.lblHariLo.TabIndex = 56
        Me.lblHariLo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(65, 140)
        Me.Label12.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(160, 18)
        Me.Label12.TabIndex = 55
        Me.Label12.Text = "L0                   [mm]"
        '
        'lblHariFW
        '
        Me.lblHariFW.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblHariFW.Location = New System.Drawing.Point(102, 172)
        Me.lblHariFW.Name = "lblHariFW"
        Me.lblHariFW.Size = New System.Drawing.Size(107, 28)
        Me.lblHariFW.TabIndex = 54
        Me.lblHariFW.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(53, 177)
        Me.Label13.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(182, 18)
        Me.Label13.TabIndex = 53
        Me.Label13.Text = "F値                   [N/㎟]"
        '
        'lblHariSize
        '
        Me.lblHariSize.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblHariSize.Location = New System.Drawing.Point(102, 98)
        Me.lblHariSize.Name = "lblHariSize"
        Me.lblHariSize.Size = New System.Drawing.Size(205, 28)
        Me.lblHariSize.TabIndex = 52
        Me.lblHariSize.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(45, 102)
        Me.Label11.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(44, 18)
        Me.Label11.TabIndex = 51
        Me.Label11.Text = "断面"
        '
        'lblHariSign
        '
        Me.lblHariSign.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblHariSign.Location = New System.Drawing.Point(102, 60)
        Me.lblHariSign.Name = "lblHariSign"
        Me.lblHariSign.Size = New System.Drawing.Size(205, 28)
        Me.lblHariSign.TabIndex = 50
        Me.lblHariSign.Text = "A1234"
        Me.lblHariSign.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(25, 66)
        Me.Label8.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(62, 18)
        Me.Label8.TabIndex = 49
        Me.Label8.Text = "梁符号"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblRingNo)
        Me.GroupBox1.Controls.Add(Me.BbtnClstRev)
        Me.GroupBox1.Controls.Add(Me.BbtnClstAllOff)
        Me.GroupBox1.Controls.Add(Me.BbtnClstAllOn)
        Me.GroupBox1.Controls.Add(Me.btnClstNGOn)
        Me.GroupBox1.Controls.Add(Me.btnRingPrint)
        Me.GroupBox1.Controls.Add(Me.clstRingNo)
        Me.GroupBox1.Controls.Add(Me.lblRingFW)
        Me.GroupBox1.Controls.Add(Me.Label39)
        Me.GroupBox1.Controls.Add(Me.lblRingd)
        Me.GroupBox1.Controls.Add(Me.lblRingE)
        Me.GroupBox1.Controls.Add(Me.lblRingLh)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.lblKatasiki)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.lblLh)
        Me.GroupBox1.Controls.Add(Me.lblRSize)
        Me.GroupBox1.Location = New System.Drawing.Point(380, 9)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(730, 246)
        Me.GroupBox1.TabIndex = 101
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "リング条件"
        '
        'lblRingNo
        '
        Me.lblRingNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRingNo.Location = New System.Drawing.Point(160, 22)
        Me.lblRingNo.Name = "lblRingNo"
        Me.lblRingNo.Size = New System.Drawing.Size(215, 28)
        Me.lblRingNo.TabIndex = 159
        Me.lblRingNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BbtnClstRev
        '
        Me.BbtnClstRev.Location = New System.Drawing.Point(10, 156)
        Me.BbtnClstRev.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.BbtnClstRev.Name = "BbtnClstRev"
        Me.BbtnClstRev.Size = New System.Drawing.Size(142, 30)
        Me.BbtnClstRev.TabIndex = 158
        Me.BbtnClstRev.Text = "反転"
        Me.BbtnClstRev.UseVisualStyleBackColor = True
        '
        'BbtnClstAllOff
        '
        Me.BbtnClstAllOff.Location = New System.Drawing.Point(10, 123)
        Me.BbtnClstAllOff.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.BbtnClstAllOff.Name = "BbtnClstAllOff"
        Me.BbtnClstAllOff.Size = New System.Drawing.Size(142, 30)
        Me.BbtnClstAllOff.TabIndex = 157
        Me.BbtnClstAllOff.Text = "全て解除"
        Me.BbtnClstAllOff.UseVisualStyleBackColor = True
        '
        'BbtnClstAllOn
        '
        Me.BbtnClstAllOn.Location = New System.Drawing.Point(10, 90)
        Me.BbtnClstAllOn.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.BbtnClstAllOn.Name = "BbtnClstAllOn"
        Me.BbtnClstAllOn.Size = New System.Drawing.Size(142, 30)
        Me.BbtnClstAllOn.TabIndex = 156
        Me.BbtnClstAllOn.Text = "全て選択"
        Me.BbtnClstAllOn.UseVisualStyleBackColor = True
        '
        'btnClstNGOn
        '
        Me.btnClstNGOn.Location = New System.Drawing.Point(10, 57)
        Me.btnClstNGOn.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.btnClstNGOn.Name = "btnClstNGOn"
        Me.btnClstNGOn.Size = New System.Drawing.Size(142, 30)
        Me.btnClstNGOn.TabIndex = 155
        Me.btnClstNGOn.Text = "NGのみ"
        Me.btnClstNGOn.UseVisualStyleBackColor = True
        '
        'btnRingPrint
        '
        Me.btnRingPrint.Location = New System.Drawing.Point(10, 196)
        Me.btnRingPrint.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.btnRingPrint.Name = "btnRingPrint"
        Me.btnRingPrint.Size = New System.Drawing.Size(142, 36)
        Me.btnRingPrint.TabIndex = 154
        Me.btnRingPrint.Text = "印刷"
        Me.btnRingPrint.UseVisualStyleBackColor = True
        '
        'clstRingNo
        '
        Me.clstRingNo.FormattingEnabled = True
        Me.clstRingNo.Location = New System.Drawing.Point(162, 58)
        Me.clstRingNo.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.clstRingNo.Name = "clstRingNo"
        Me.clstRingNo.Size = New System.Drawing.Size(212, 164)
        Me.clstRingNo.TabIndex = 76
        '
        'lblRingFW
        '
        Me.lblRingFW.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRingFW.Location = New System.Drawing.Point(530, 177)
        Me.lblRingFW.Name = "lblRingFW"
        Me.lblRingFW.Size = New System.Drawing.Size(107, 28)
        Me.lblRingFW.TabIndex = 75
        Me.lblRingFW.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(482, 182)
        Me.Label39.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(182, 18)
        Me.Label39.TabIndex = 74
        Me.Label39.Text = "F値                   [N/㎟]"
        '
        'lblRingd
        '
        Me.lblRingd.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRingd.Location = New System.Drawing.Point(530, 27)
        Me.lblRingd.Name = "lblRingd"
        Me.lblRingd.Size = New System.Drawing.Size(107, 28)
        Me.lblRingd.TabIndex = 58
        Me.lblRingd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRingE
        '
        Me.lblRingE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRingE.Location = New System.Drawing.Point(530, 140)
        Me.lblRingE.Name = "lblRingE"
        Me.lblRingE.Size = New System.Drawing.Size(107, 28)
        Me.lblRingE.TabIndex = 57
        Me.lblRingE.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRingLh
        '
        Me.lblRingLh.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRingLh.Location = New System.Drawing.Point(530, 102)
        Me.lblRingLh.Name = "lblRingLh"
        Me.lblRingLh.Size = New System.Drawing.Size(107, 28)
        Me.lblRingLh.TabIndex = 56
        Me.lblRingLh.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(420, 144)
        Me.Label7.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(231, 18)
        Me.Label7.TabIndex = 51
        Me.Label7.Text = "孔レベル（E）                  [mm] "
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(62, 22)
        Me.Label6.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(71, 18)
        Me.Label6.TabIndex = 48
        Me.Label6.Text = "リングNo."
        '
        'lblKatasiki
        '
        Me.lblKatasiki.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKatasiki.Location = New System.Drawing.Point(530, 64)
        Me.lblKatasiki.Name = "lblKatasiki"
        Me.lblKatasiki.Size = New System.Drawing.Size(107, 28)
        Me.lblKatasiki.TabIndex = 54
        Me.lblKatasiki.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(473, 69)
        Me.Label14.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(44, 18)
        Me.Label14.TabIndex = 53
        Me.Label14.Text = "型式"
        '
        'lblLh
        '
        Me.lblLh.AutoSize = True
        Me.lblLh.Location = New System.Drawing.Point(417, 106)
        Me.lblLh.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblLh.Name = "lblLh"
        Me.lblLh.Size = New System.Drawing.Size(236, 18)
        Me.lblLh.TabIndex = 45
        Me.lblLh.Text = "孔位置（Lh'）                  [mm] "
        '
        'lblRSize
        '
        Me.lblRSize.AutoSize = True
        Me.lblRSize.Location = New System.Drawing.Point(433, 32)
        Me.lblRSize.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblRSize.Name = "lblRSize"
        Me.lblRSize.Size = New System.Drawing.Size(213, 18)
        Me.lblRSize.TabIndex = 42
        Me.lblRSize.Text = "貫通孔径                   [mm]"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(23, 912)
        Me.Label16.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(236, 18)
        Me.Label16.TabIndex = 152
        Me.Label16.Text = "*注1：総合判定の対象外です。"
        '
        'btnCapture
        '
        Me.btnCapture.Location = New System.Drawing.Point(643, 918)
        Me.btnCapture.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.btnCapture.Name = "btnCapture"
        Me.btnCapture.Size = New System.Drawing.Size(118, 30)
        Me.btnCapture.TabIndex = 153
        Me.btnCapture.Text = "キャプチャー"
        Me.btnCapture.UseVisualStyleBackColor = True
        Me.btnCapture.Visible = False
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(910, 912)
        Me.OK_Button.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(167, 36)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "閉じる"
        '
        'frmShowRing
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1295, 966)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnCapture)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmShowRing"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "リング検討結果"
        CType(Me.picM_Q, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
