Partial Public Class frmInpHari
    Inherits System.Windows.Forms.Form

    Friend WithEvents DataGridViewTextBoxColumn21 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn22 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn23 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents chkW0 As System.Windows.Forms.CheckBox
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblEntyoku_G As System.Windows.Forms.Label
    Friend WithEvents nudEntyoku_G As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblEntyokuW As System.Windows.Forms.Label
    Friend WithEvents lblWL As System.Windows.Forms.Label
    Friend WithEvents lblWLL As System.Windows.Forms.Label
    Friend WithEvents picEntyokuW As System.Windows.Forms.PictureBox
    Friend WithEvents lblWLLL As System.Windows.Forms.Label
    Friend WithEvents lblWWLLL As System.Windows.Forms.Label
    Friend WithEvents lblWWL As System.Windows.Forms.Label
    Friend WithEvents lblWWLL As System.Windows.Forms.Label
    Friend WithEvents DataGridViewTextBoxColumn24 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn25 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn26 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn27 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Anakei As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvcbc1 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Column18 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Column19 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column_7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column12 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column13 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column14 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column15 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column16 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column17 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clm_dMhu1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clm_dQhu1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clm_dMhu2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clm_dQhu2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column26 As System.Windows.Forms.DataGridViewTextBoxColumn

    'フォーカス移動：エンターキーを押した際に、次のコントロールへ移動
    '－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－－
    <System.Security.Permissions.UIPermission(System.Security.Permissions.SecurityAction.Demand, Window:=System.Security.Permissions.UIPermissionWindow.AllWindows)>
    Protected Overrides Function ProcessDialogKey(ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' Masking with Keys.KeyCode strips the modifier bits, so Enter matches whether or not
        ' Shift, Alt or Control is held.
        If (keyData And Keys.KeyCode) = Keys.Enter Then
            ' Alt+Enter and Ctrl+Enter fall through to the base handling; only plain Enter and
            ' Shift+Enter move focus.
            If (keyData And (Keys.Alt Or Keys.Control)) = Keys.None Then
                ' The argument is True for forward, so Enter goes to the next control in tab order
                ' and Shift+Enter to the previous one.
                Me.ProcessTabKey((keyData And Keys.Shift) <> Keys.Shift)
                ' Returning True marks the key as handled, so the base class never processes this
                ' Enter.
                Return True
            End If
        End If
        ' All other keys keep the standard dialog key handling.
        Return MyBase.ProcessDialogKey(keyData)
    End Function
    'フォーカス移動：　－　ここまで　－　－　－　－　－　－　－　－　－　－　－　－　－　－　－　－　－
    Private Sub frmInpHari_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The return value of WritePrivateProfileString is stored here. It is nonzero when the
        ' write succeeds.
        Dim ret As Integer = 0
        Dim clm_w As Single
        ' Column index 8 is fixed, so the grid must have at least nine columns when the form
        ' closes, or this indexer throws. The width is in whole pixels, so the saved text has no
        ' decimal part.
        clm_w = CSng(Me.dgvRing.Columns(8).Width)
        ' An nchkSType of 1 writes WIDTH8_S and any other value writes WIDTH8, so each mode keeps
        ' its own width under section "dgvRing" of the settings file.
        If mKankyou.nchkSType = 1 Then
            ret = WritePrivateProfileString("dgvRing", "WIDTH8_S", CStr(clm_w), mdlEGRing.sInifileName)
        Else
            ret = WritePrivateProfileString("dgvRing", "WIDTH8", CStr(clm_w), mdlEGRing.sInifileName)
        End If
        ' Cancel (or closing the window) puts back the rings and zones the caller kept: iH
        ' shares the ring array with mHari(nowHari), and frmShowRing's print preview writes into mHari.
        If Me.DialogResult <> DialogResult.OK Then
            ' The ring count, ring array and zones are restored together, so nRing again matches
            ' the ring array the caller saved before opening the form.
            mHari(nowHari).nRing = orgnRing
            mHari(nowHari).mRing = orgRing
            mHari(nowHari).mZone = orgZone
        End If
    End Sub

    Private Sub frmInpHari_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

    End Sub

    Private Sub frmInpHari_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress

    End Sub

    ' 接合部の番号(0～19)ごとの支持条件の図(img_XX_YY)。G=剛 P=ピン F=自由端、C=柱 B=梁。
    Private Const IMG_SETUGOU As String = "GC_GC,GC_GB,GB_GC,GB_GB,GC_PB,GC_PC,GB_PB,GB_PC,PB_GC,PC_GC,PB_GB,PC_GB,PB_PB,PB_PC,PC_PB,PC_PC,GC_F,GB_F,F_GC,F_GB"

    ''' <summary>
    ''' Fills the combos and controls from iH, which the caller (Hari_Add/Hari_Edit)
    ''' has set. tfEdit stays False meanwhile, so the input handlers do not write half-loaded
    ''' controls back.
    ''' </summary>
    Private Sub frmInpHari_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Get_indexTan fills these with the left and right 元端部 combo indices that belong to the
        ' stored joint number nSetugou.
        Dim nL, nR As Short
        tfEdit = False
        dgvRing.AllowUserToAddRows = False   'リングは「リング追加」で加える
        If mKankyou.nchkSType = 1 Then
            ' GetPrivateProfileInt returns its third argument when the key is missing, so on first
            ' use the designer width stays. FormClosed writes the key back under the same name for
            ' the same nchkSType mode.
            dgvRing.Columns(8).Width = GetPrivateProfileInt("dgvRing", "WIDTH8_S", dgvRing.Columns(8).Width, mdlEGRing.sInifileName)
        Else
            dgvRing.Columns(8).Width = GetPrivateProfileInt("dgvRing", "WIDTH8", dgvRing.Columns(8).Width, mdlEGRing.sInifileName)
        End If
        ' The order of these entries must match indexSyubetu and the Select Case in
        ' Fill_cmbSetugou: 0 大梁, 1 小梁, 2 片持ち梁.
        cmbSyubetu.Items.AddRange(New Object() {"大梁", "小梁", "片持ち梁"})
        For Each c As ComboBox In New ComboBox() {cmbMFw, cmbMFf, cmbLFw, cmbLFf, cmbRFw, cmbRFf}
            ' These are only the preset strength values. Set_cmbF appends any other stored value,
            ' so a beam saved with 400 shows "400" after "440".
            c.Items.AddRange(New Object() {"235", "325", "355", "385", "440"})
        Next
        ' L0 and the derived loads are computed from the stored input before any control is
        ' filled, so Show_W at the end shows figures for this beam, as btnCheckW_Click does.
        iH.iL0 = Calc_iL0(iH.inH)
        Calc_iH(iH)
        With iH.inH
            txtFL.Text = .sFL : txtX.Text = .stX : txtY.Text = .stY : txtSign.Text = .sSign
            ' Setting the index raises cmbSyubetu_SelectedIndexChanged, but tfEdit is still False
            ' so it returns at once. That is why Fill_cmbSetugou is called explicitly here.
            cmbSyubetu.SelectedIndex = .indexSyubetu
            Fill_cmbSetugou()
            ' Get_indexSetugou turns the stored joint number into the row of cmbSetugou for this
            ' 種別, whose rows run in a different order for 小梁.
            cmbSetugou.SelectedIndex = Get_indexSetugou(.indexSyubetu, .nSetugou)
            Get_indexTan(.nSetugou, nL, nR)
            ' The end combos depend on the joint text just selected, so they must be filled after
            ' cmbSetugou and before Set_nSetugou reads them.
            Set_cmbTan(nL, nR)
            ' Setting lblMHHariSize raises its TextChanged handler, which skips Put_Size while
            ' tfEdit is False. The stored size is therefore not parsed again during load.
            lblMHHariSize.Text = .sMHariSize : lblLHHariSize.Text = .sLHariSize : lblRHHariSize.Text = .sRHariSize
            ' Each Set_cmbF raises SelectedIndexChanged into Inp_Changed, which the tfEdit guard
            ' also blocks. The flange values therefore come from the stored data, not from the
            ' hybrid rule.
            Set_cmbF(cmbMFw, .MFw) : Set_cmbF(cmbMFf, .MFf) : Set_cmbF(cmbLFw, .LFw)
            Set_cmbF(cmbLFf, .LFf) : Set_cmbF(cmbRFw, .RFw) : Set_cmbF(cmbRFf, .RFf)
            chkLTan.Checked = (.nchkLTan = 1) : chkRTan.Checked = (.nchkRTan = 1) : chkHybrid.Checked = (.nchkHybrid = 1)
            ' Set_Nud clamps each stored value into the control's range, because assigning an
            ' out-of-range Value to a NumericUpDown throws.
            Set_Nud(nudSpanL, .iLS) : Set_Nud(nudL1, .iL1) : Set_Nud(nudL2, .iL2) : Set_Nud(nudL3, .iL3) : Set_Nud(nudL4, .iL4)
            Set_Nud(nudL5, .iL5) : Set_Nud(nudL6, .iL6) : Set_Nud(nudL7, .iL7) : Set_Nud(nudL8, .iL8)
            chkLNotSosei.Checked = (.nchkLNotSosei = 1) : chkRNotSosei.Checked = (.nchkRNotSosei = 1)
            chkW0.Checked = (.nchkW0 = 1) : chkW1.Checked = (.nchkW1 = 1) : chkW2.Checked = (.nchkW2 = 1)
            chkW3.Checked = (.nchkW3 = 1) : chkW4.Checked = (.nchkW4 = 1) : chkW5.Checked = (.nchkW5_1 = 1)
            ' These two loads are shown multiplied by 1000, and Inp_Changed divides by 1000 when
            ' writing back. A stored 0.5 shows as 500.
            Set_Nud(nudW, .dW0) : Set_Nud(nudW1_1, .dW1_Yukakajyuu * 1000) : Set_Nud(nudW1_2, .dW1_Futanhaba * 1000)
            Set_Nud(nudW2_1, .dW2_Tairyoku) : Set_Nud(nudW3_1, .dW3_Tawami)
            Set_Nud(nudW4_1, .dW4_LQL) : Set_Nud(nudW4_2, .dW4_RQL) : Set_Nud(nudEntyoku_G, .dEntyokuHari_G)
            chkJikuForce.Checked = (.nchkJikuForce = 1) : Set_Nud(nudJikuForce, .dJikuForce)
            chkSoutai.Checked = (.nchkSoutai = 1)
        End With
        Show_dgvRing_All()
        Show_W()
        ' From here on, every change raised by a control is written back into iH.inH. Set_nSetugou
        ' then re-derives the joint number, its picture and L0 from the filled combos.
        tfEdit = True
        Set_nSetugou()
        ' Runs last, after every check box holds its stored state, so each dependent input starts
        ' with the correct enabled state.
        Set_InpEnabled()
    End Sub

    Private Sub Set_Nud(ByVal n As NumericUpDown, ByVal v As Double)
        ' Clamping example: with Minimum 0 and Maximum 100, v = 150 gives 100 and v = -5 gives 0.
        n.Value = Math.Min(n.Maximum, Math.Max(n.Minimum, CDec(v)))
    End Sub

    Private Sub Set_cmbF(ByVal c As ComboBox, ByVal v As Double)
        ' The match is on the text form of the value, so a value not in the list is appended
        ' before it is selected. Selecting a missing item would leave the combo without a
        ' selection.
        If Not c.Items.Contains(CStr(v)) Then c.Items.Add(CStr(v))
        c.SelectedItem = CStr(v)
    End Sub

    ' 種別ごとの接合部。小梁は Get_indexSetugou のとおり逆順に並ぶ。
    Private Sub Fill_cmbSetugou()
        ' Clearing the items resets SelectedIndex to -1, so every caller sets an index afterwards.
        ' An unknown 種別 leaves the list empty.
        cmbSetugou.Items.Clear()
        Select Case cmbSyubetu.SelectedIndex
            Case 0 : cmbSetugou.Items.AddRange(New Object() {"剛-剛", "剛-ピン", "ピン-剛", "ピン-ピン"})
            Case 1 : cmbSetugou.Items.AddRange(New Object() {"ピン-ピン", "ピン-剛", "剛-ピン", "剛-剛"})
            Case 2 : cmbSetugou.Items.AddRange(New Object() {"片持ち（左支持）", "片持ち（右支持）"})
        End Select
    End Sub

    ' 元端部の柱/梁。Get_indexTan の 0/1 は剛端で 柱/梁、ピン端で 梁/柱、自由端は 0 のみ。
    Private Sub Set_cmbTan(ByVal nL As Short, ByVal nR As Short)
        ' A "-" is appended so the split always gives at least two parts. "剛-ピン" gives
        ' {"剛","ピン",""}, and a text without a dash gives the text and "".
        Dim s() As String = (CStr(cmbSetugou.SelectedItem) & "-").Split("-"c)
        ' For cantilevers the names hold no end types, so the left-supported row becomes 剛 at the
        ' left with a free right end, and the other row is the reverse.
        If cmbSyubetu.SelectedIndex = 2 Then s = If(cmbSetugou.SelectedIndex = 0, New String() {"剛", ""}, New String() {"", "剛"})
        Set_cmbEnd(cmbLTan, s(0), nL)
        Set_cmbEnd(cmbRTan, s(1), nR)
    End Sub

    Private Sub Set_cmbEnd(ByVal c As ComboBox, ByVal sEnd As String, ByVal n As Short)
        c.Items.Clear()
        Select Case sEnd
            Case "剛" : c.Items.AddRange(New Object() {"柱", "梁"})
            Case "ピン" : c.Items.AddRange(New Object() {"梁", "柱"})
            Case Else : c.Items.Add("－")
        End Select
        ' A free or unknown end gets the single entry "－" and is disabled, because there is
        ' nothing to choose.
        c.Enabled = c.Items.Count > 1
        ' An index that does not fit the new list falls back to 0. For example, n = 1 on a free
        ' end with one entry gives 0.
        c.SelectedIndex = If(n < c.Items.Count, n, 0)
    End Sub

    ''' <summary>
    ''' The joint number nSetugou chosen by 種別, 接合部 and 元端部 (the inverse of
    ''' Get_indexSetugou and Get_indexTan), then its name, picture and L0.
    ''' </summary>
    Private Sub Set_nSetugou()
        Dim n, nL, nR As Short
        With iH.inH
            ' All 20 joint numbers are tried, and the first one whose combo row and both end
            ' indices equal the current selections is taken. If none matches, nSetugou keeps its
            ' previous value.
            For n = 0 To 19
                Get_indexTan(n, nL, nR)
                If Get_indexSetugou(.indexSyubetu, n) = cmbSetugou.SelectedIndex And nL = cmbLTan.SelectedIndex And nR = cmbRTan.SelectedIndex Then
                    .nSetugou = n
                    Exit For
                End If
            Next
            .sSetugou = Get_sSetugou(.nSetugou)
            ' The comma list gives the picture name for each joint number; nSetugou 4 gives
            ' "GC_PB", so the image is copied from the form's control named "img_GC_PB".
            picHariSyubetu.Image = CType(Me.Controls("img_" & IMG_SETUGOU.Split(","c)(.nSetugou)), PictureBox).Image
        End With
        Show_L0()
    End Sub

    Private Sub Show_L0()
        iH.iL0 = Calc_iL0(iH.inH)
        ' L0 is shown multiplied by 1000 with thousands separators and one decimal. iL0 = 6.25
        ' shows "L0=6,250.0".
        lblL0.Text = "L0=" & Format(iH.iL0 * 1000, "#,##0.0")
    End Sub

    ' 算定した w1～w5、長期用 w と鉛直震度用 W を表示する
    Private Sub Show_W()
        With iH
            lblW1.Text = Format(.inH.dW1, "0.0") : lblW2.Text = Format(.inH.dW2, "0.0") : lblW3.Text = Format(.inH.dW3, "0.0")
            lblW4.Text = Format(.inH.dW4, "0.0") : lblW5.Text = Format(.inH.dW5, "0.0")
            ' The long-term w and the vertical seismic W are read from iH itself, not from iH.inH
            ' like the individual w1 to w5.
            lblWL.Text = Format(.Long_w, "0.0") : lblWWL.Text = Format(.Entyoku_ShortW, "0.0")
        End With
    End Sub

    ''' <summary>
    ''' Writes every plain input of the form into iH.inH and refreshes L0 and the
    ''' enabled state. Runs only once Load has filled the controls (tfEdit). cmbMFw also takes
    ''' typed values, hence its TextChanged.
    ''' </summary>
    Private Sub Inp_Changed(sender As Object, e As EventArgs) Handles txtFL.TextChanged, txtSign.TextChanged, txtX.TextChanged, txtY.TextChanged,
            nudSpanL.ValueChanged, nudL1.ValueChanged, nudL2.ValueChanged, nudL3.ValueChanged, nudL4.ValueChanged, nudL5.ValueChanged, nudL6.ValueChanged, nudL7.ValueChanged, nudL8.ValueChanged,
            nudW.ValueChanged, nudW1_1.ValueChanged, nudW1_2.ValueChanged, nudW2_1.ValueChanged, nudW3_1.ValueChanged, nudW4_1.ValueChanged, nudW4_2.ValueChanged, nudEntyoku_G.ValueChanged, nudJikuForce.ValueChanged,
            chkW0.CheckedChanged, chkW1.CheckedChanged, chkW2.CheckedChanged, chkW3.CheckedChanged, chkW4.CheckedChanged, chkW5.CheckedChanged,
            chkLTan.CheckedChanged, chkRTan.CheckedChanged, chkHybrid.CheckedChanged, chkLNotSosei.CheckedChanged, chkRNotSosei.CheckedChanged,
            chkJikuForce.CheckedChanged, chkJikuForce.Click, chkSoutai.CheckedChanged,
            cmbMFw.SelectedIndexChanged, cmbMFf.SelectedIndexChanged, cmbLFw.SelectedIndexChanged, cmbLFf.SelectedIndexChanged, cmbRFw.SelectedIndexChanged, cmbRFf.SelectedIndexChanged, cmbMFw.TextChanged
        ' This guard blocks the write-back while Load fills the controls one by one. Without it,
        ' half-loaded controls would overwrite the stored data.
        If Not tfEdit Then Exit Sub
        With iH.inH
            .sFL = txtFL.Text : .stX = txtX.Text : .stY = txtY.Text : .sSign = txtSign.Text
            .iLS = nudSpanL.Value : .iL1 = nudL1.Value : .iL2 = nudL2.Value : .iL3 = nudL3.Value : .iL4 = nudL4.Value
            .iL5 = nudL5.Value : .iL6 = nudL6.Value : .iL7 = nudL7.Value : .iL8 = nudL8.Value
            .nchkW0 = N(chkW0) : .nchkW1 = N(chkW1) : .nchkW2 = N(chkW2) : .nchkW3 = N(chkW3) : .nchkW4 = N(chkW4) : .nchkW5_1 = N(chkW5)
            ' This is the inverse of the ×1000 in Load: a control showing 2500 stores 2.5.
            .dW0 = nudW.Value : .dW1_Yukakajyuu = nudW1_1.Value / 1000 : .dW1_Futanhaba = nudW1_2.Value / 1000 : .dW2_Tairyoku = nudW2_1.Value
            .dW3_Tawami = nudW3_1.Value : .dW4_LQL = nudW4_1.Value : .dW4_RQL = nudW4_2.Value : .dEntyokuHari_G = nudEntyoku_G.Value
            .nchkLTan = N(chkLTan) : .nchkRTan = N(chkRTan) : .nchkHybrid = N(chkHybrid)
            .nchkLNotSosei = N(chkLNotSosei) : .nchkRNotSosei = N(chkRNotSosei)
            .nchkJikuForce = N(chkJikuForce) : .dJikuForce = nudJikuForce.Value : .nchkSoutai = N(chkSoutai)
            ' ハイブリッドでなければフランジもウエブと同じ F 値
            .MFw = Val(cmbMFw.Text) : .LFw = Val(cmbLFw.Text) : .RFw = Val(cmbRFw.Text)
            ' Val reads the leading number of the text and gives 0 for empty text. Without the
            ' hybrid box ticked, each flange simply copies its web value, so MFw 325 makes MFf 325
            ' whatever cmbMFf shows.
            .MFf = If(chkHybrid.Checked, Val(cmbMFf.Text), .MFw)
            .LFf = If(chkHybrid.Checked, Val(cmbLFf.Text), .LFw)
            .RFf = If(chkHybrid.Checked, Val(cmbRFf.Text), .RFw)
        End With
        ' Any input change sets fChange to 1.
        fChange = 1
        Show_L0()
        Set_InpEnabled()
    End Sub

    Private Function N(ByVal c As CheckBox) As Short
        ' Check boxes are stored as 1 or 0, matching the "= 1" tests used when loading.
        Return If(c.Checked, 1S, 0S)
    End Function

    ''' <summary>
    ''' Enables the inputs that belong to each ticked box: the w criteria (lblWn*, nudWn*), the
    ''' end sections, the hybrid flange F values, the axial force, and the grid column that
    ''' chkSoutai makes the entered one (Lp when ticked, Lh' otherwise).
    ''' </summary>
    Private Sub Set_InpEnabled()
        Dim bL As Boolean = chkLTan.Checked, bR As Boolean = chkRTan.Checked, bH As Boolean = chkHybrid.Checked
        For Each c As Control In GroupBox3.Controls
            For k As Integer = 1 To 5
                ' The pattern takes any three characters, then "W" and the digit k, so "lblW2" and
                ' "nudW2_1" follow chkW2. The check box itself matches too and is excluded by the
                ' type test. nudW has no digit and is handled separately.
                If c.Name Like "???W" & k & "*" And Not TypeOf c Is CheckBox Then c.Enabled = CType(GroupBox3.Controls("chkW" & k), CheckBox).Checked
            Next
        Next
        nudW.Enabled = chkW0.Checked
        lblLHHariSize.Enabled = bL : btnLSel.Enabled = bL : btnLEqu.Enabled = bL : cmbLFw.Enabled = bL : cmbLFf.Enabled = bL And bH
        lblRHHariSize.Enabled = bR : btnRSel.Enabled = bR : btnREqu.Enabled = bR : cmbRFw.Enabled = bR : cmbRFf.Enabled = bR And bH
        btnLEquR.Enabled = bL And bR : btnREquL.Enabled = bL And bR : cmbMFf.Enabled = bH
        nudJikuForce.Enabled = chkJikuForce.Checked
        ' Exactly one of columns 2 and 3 is editable: ticking chkSoutai opens column 2 and locks
        ' column 3, and unticking does the opposite.
        dgvRing.Columns(2).ReadOnly = Not chkSoutai.Checked
        dgvRing.Columns(3).ReadOnly = chkSoutai.Checked
    End Sub

    Private Sub cmbSyubetu_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbSyubetu.SelectedIndexChanged
        If Not tfEdit Then Exit Sub
        ' The type is stored before Fill_cmbSetugou, so later calls to Get_indexSetugou in
        ' Set_nSetugou use the new type.
        iH.inH.indexSyubetu = CShort(cmbSyubetu.SelectedIndex)
        Fill_cmbSetugou()
        ' After the clear the index is -1, so setting 0 always raises
        ' cmbSetugou_SelectedIndexChanged. That resets both ends and recomputes the joint number.
        cmbSetugou.SelectedIndex = 0
    End Sub

    Private Sub cmbSetugou_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbSetugou.SelectedIndexChanged
        If Not tfEdit Then Exit Sub
        ' A new joint type changes the end lists, so both ends restart at their first entry before
        ' the joint number is looked up.
        Set_cmbTan(0, 0)
        Set_nSetugou()
    End Sub

    Private Sub cmbTan_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbLTan.SelectedIndexChanged, cmbRTan.SelectedIndexChanged
        If tfEdit Then Set_nSetugou()
    End Sub

    ''' <summary>
    ''' Size n (0 middle, 1 left, 2 right): the text, its fillet (derived as KapCsvIO does) and the
    ''' dimensions that Get_Hari_Size reads from it.
    ''' </summary>
    Private Sub Put_Size(ByVal n As Short, ByVal s As String)
        Dim sp() As String = s.Split("-"c)
        Dim f As String = ""
        ' The fillet is derived only for text with exactly one dash. "BH-400x200x8x13" passes its
        ' third number, 8, to Get_Fillet_t, while "H-400x200x8x13" passes "400x200x8x13" to
        ' Get_Fillet_Size. Any other text gives an empty fillet.
        If sp.Length = 2 Then f = If(sp(0) = "BH", CStr(Get_Fillet_t(Val(sp(1).Split("x"c)(2)))), CStr(Get_Fillet_Size(sp(1))))
        ' The dimensions of section n are parsed into iH before the text fields are stored.
        Get_Hari_Size(iH, n, s)
        With iH.inH
            Select Case n
                ' When the text differs, setting the middle label raises
                ' lblMHHariSize_TextChanged, which runs Put_Size once more with the same text.
                Case 0 : .sMHariSize = s : .sMFillet = f : lblMHHariSize.Text = s
                Case 1 : .sLHariSize = s : .sLFillet = f : lblLHHariSize.Text = s
                Case 2 : .sRHariSize = s : .sRFillet = f : lblRHHariSize.Text = s
            End Select
        End With
    End Sub

    Private Sub lblMHHariSize_TextChanged(sender As Object, e As EventArgs) Handles lblMHHariSize.TextChanged
        If tfEdit Then Put_Size(0, lblMHHariSize.Text)
    End Sub

    ''' <summary>
    ''' No H-section picker exists, so the size text is asked for in an InputBox. Text that
    ''' Get_Hari_Size cannot read into a section (D, B, tw, tf above 0) leaves the size as it was.
    ''' </summary>
    Private Sub btnSel_Click(sender As Object, e As EventArgs) Handles btnSelM.Click, btnLSel.Click, btnRSel.Click, lblMHHariSize.DoubleClick, lblLHHariSize.DoubleClick, lblRHHariSize.DoubleClick
        Dim lbl() As Label = {lblMHHariSize, lblLHHariSize, lblRHHariSize}
        Dim n As Short = 0
        ' The index follows the sender: 0 for the middle, 1 for the left and 2 for the right.
        If sender Is btnLSel Or sender Is lblLHHariSize Then n = 1
        If sender Is btnRSel Or sender Is lblRHHariSize Then n = 2
        ' InputBox returns an empty string on Cancel. That string fails the format test below, so
        ' the size stays.
        Dim s As String = InputBox("梁サイズを入力してください。" & vbCrLf & "（例 H-400x200x8x13）", "梁サイズ", lbl(n).Text)
        Dim t As typeH
        ' Only text with one dash and at least three "x", like "H-400x200x8x13", is parsed.
        ' Anything else leaves t unparsed, so the test below fails.
        If s.Split("-"c).Length = 2 AndAlso s.Split("x"c).Length >= 4 Then Get_Hari_Size(t, 0, s)
        If t.D > 0 And t.B > 0 And t.tw > 0 And t.tf > 0 Then Put_Size(n, s)
    End Sub

    ' =中, =右, =左, =左右=: 端部のサイズと F 値を中央または反対側の端部からコピーする
    Private Sub btnEqu_Click(sender As Object, e As EventArgs) Handles btnLEqu.Click, btnREqu.Click, btnLEquR.Click, btnREquL.Click, btnLREqu.Click
        ' btnLREqu copies the middle section to both ends. btnLEquR and btnREquL copy one end to
        ' the other.
        If sender Is btnLEqu Or sender Is btnLREqu Then Copy_Size(1, 0)
        If sender Is btnREqu Or sender Is btnLREqu Then Copy_Size(2, 0)
        If sender Is btnLEquR Then Copy_Size(1, 2)
        If sender Is btnREquL Then Copy_Size(2, 1)
    End Sub

    Private Sub Copy_Size(ByVal nTo As Short, ByVal nFrom As Short)
        Dim lbl() As Label = {lblMHHariSize, lblLHHariSize, lblRHHariSize}
        Dim fw() As ComboBox = {cmbMFw, cmbLFw, cmbRFw}, ff() As ComboBox = {cmbMFf, cmbLFf, cmbRFf}
        ' The indices are 0 middle, 1 left, 2 right. The section text and both F values are
        ' copied, and Set_cmbF adds a value the target list lacks.
        Put_Size(nTo, lbl(nFrom).Text)
        Set_cmbF(fw(nTo), Val(fw(nFrom).Text))
        Set_cmbF(ff(nTo), Val(ff(nFrom).Text))
    End Sub

    ' 「右端と同じ設定にする」(btnL) は L2,L4,L6,L8 を L1,L3,L5,L7 へ、btnR はその逆
    Private Sub btnL_Click(sender As Object, e As EventArgs) Handles btnL.Click, btnR.Click
        Dim a() As NumericUpDown = {nudL1, nudL3, nudL5, nudL7}, b() As NumericUpDown = {nudL2, nudL4, nudL6, nudL8}
        For i As Integer = 0 To 3
            ' Each assignment raises ValueChanged, so Inp_Changed writes iH.inH after every copied
            ' pair (L1/L2, L3/L4, L5/L6, L7/L8).
            If sender Is btnL Then a(i).Value = b(i).Value Else b(i).Value = a(i).Value
        Next
        If sender Is btnL Then chkLNotSosei.Checked = chkRNotSosei.Checked Else chkRNotSosei.Checked = chkLNotSosei.Checked
    End Sub

    ' 「0」ボタン: 対応する nudL3～nudL8 を 0 にする
    Private Sub btnL0_Click(sender As Object, e As EventArgs) Handles btnL3.Click, btnL4.Click, btnL5.Click, btnL6.Click, btnL7.Click, btnL8.Click
        ' The digit after "btnL" picks the matching NumericUpDown in GroupBox2: "btnL5" gives
        ' "nudL5".
        CType(GroupBox2.Controls("nudL" & CType(sender, Button).Name.Substring(4)), NumericUpDown).Value = 0
    End Sub

    Private Sub btnCheckW_Click(sender As Object, e As EventArgs) Handles btnCheckW.Click
        ' The loads are recalculated from the current iH.inH and then shown again.
        Calc_iH(iH)
        Show_W()
    End Sub

    ' カンマと縦棒は EGD/CSV の区切りなので入力させない(frmMain.txtProject_KeyPress と同じ)
    Private Sub txt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFL.KeyPress, txtSign.KeyPress, txtX.KeyPress, txtY.KeyPress
        ' Marking the key as handled keeps the character out of the text box.
        If e.KeyChar = "," Or e.KeyChar = "|" Then e.Handled = True
    End Sub

    ' Enter でボタンを押す(ProcessDialogKey が Enter を Tab に変えるので、通常は届かない)
    Private Sub Btn_KeyDown(sender As Object, e As KeyEventArgs) Handles OK_Button.KeyDown, Cancel_Button.KeyDown, btnAddRing.KeyDown, btnDelRing.KeyDown, btnConsider.KeyDown, btnRingDetail.KeyDown,
            btnL.KeyDown, btnR.KeyDown, btnLEqu.KeyDown, btnREqu.KeyDown, btnLEquR.KeyDown, btnREquL.KeyDown, btnLREqu.KeyDown, btnSelM.KeyDown, btnLSel.KeyDown, btnRSel.KeyDown
        ' PerformClick runs the same Click handler as a mouse click.
        If e.KeyCode = Keys.Enter Then CType(sender, Button).PerformClick()
    End Sub

    Private Sub GroupBox3_Enter(sender As Object, e As EventArgs) Handles GroupBox3.Enter

    End Sub

    Private Sub gbxHSize_Enter(sender As Object, e As EventArgs) Handles gbxHSize.Enter

    End Sub

    Private Sub Label6_Click(sender As Object, e As EventArgs) Handles Label6.Click

    End Sub

    Private Sub lblL0_Click(sender As Object, e As EventArgs) Handles lblL0.Click

    End Sub

    Private Sub lblLHF1_Click(sender As Object, e As EventArgs) Handles lblLHF1.Click

    End Sub

    Private Sub lblW4_Click(sender As Object, e As EventArgs) Handles lblW4.Click

    End Sub

    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint

    End Sub
End Class
