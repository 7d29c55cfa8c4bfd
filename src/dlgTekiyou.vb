''' <summary>
''' Dialog for editing the shared mTeki settings record. On Load it copies mTeki into the controls
''' while fChange is 0, so the ValueChanged handlers stay quiet, then calls Check_Inp once to paint
''' every value that differs from its default in OrangeRed. The CheckedChanged handlers keep the
''' dependent controls enabled or disabled, keep chkSaidaiMu and chkSonzaiWarimasi from both being
''' checked, and keep at least one of the three Sosei options checked. On OK, Set_Teki compares the
''' controls with mTeki, sets m_Doc.fEdit when something differs, and then writes every control back
''' into mTeki. The login button switches the extra-feature panel and the main form's logout menu
''' items according to mMuhokyou.fLogin.
''' </summary>
Public Class dlgTekiyou
    ''' <summary>
    ''' Gate for Check_Inp. It is 0 while Load or Set_Default fill the controls, so the ValueChanged
    ''' events those assignments raise do no colouring, and 1 otherwise.
    ''' </summary>
    Dim fChange As Short

    ''' <summary>
    ''' Turns Enter without Ctrl or Alt into focus navigation: Enter moves to the next control and
    ''' Shift+Enter to the previous one. Returning True keeps the base dialog handling from treating
    ''' Enter as its own key.
    ''' </summary>
    <Security.Permissions.UIPermission(Security.Permissions.SecurityAction.Demand, Window:= _
       Security.Permissions.UIPermissionWindow.AllWindows)> _
    Protected Overrides Function ProcessDialogKey( _
    ByVal keyData As Keys) As Boolean

        ' Enter key.
        If (keyData And Keys.KeyCode) = Keys.Enter AndAlso _
            (keyData And (Keys.Control Or Keys.Alt)) = 0 Then

            ' The argument is True when Shift is not held, so it moves forward. For Shift+Enter,
            ' (keyData And Shift) equals Shift, the argument is False, and focus moves backward.
            ProcessTabKey((keyData And Keys.Shift) <> Keys.Shift)
            Return True
        End If
        ' Default behavior.
        Return MyBase.ProcessDialogKey(keyData)

    End Function

    '***************************************************************************
    '*  OKボタン                                                               *
    '*    Name           : Sub OK_Button_Click()								*
    '* ------------------------------------------------------------------------*
    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click

        ' Set_Teki returns 1 only when it finds a difference, so the caller sees OK only for a
        ' real edit. Set_Teki writes the controls into mTeki in both cases.
        If Set_Teki() = 1 Then
            Me.DialogResult = DialogResult.OK

        Else
            Me.DialogResult = DialogResult.Cancel
        End If
        Me.Close()

    End Sub

    '***************************************************************************
    '*  キャンセルボタン                                                       *
    '*    Name           : Sub Cancel_Button_Click()							*
    '* ------------------------------------------------------------------------*
    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click

        ' Nothing is copied into mTeki here. chkJJ_AL_Disp's handler writes its field as soon as
        ' the box changes, so that one setting stays changed after Cancel.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Despite its name, this handles nud2D and only recolours the inputs.
    ''' </summary>
    Private Sub NumericUpDown2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nud2D.ValueChanged
        Check_Inp()
    End Sub


    '***************************************************************************
    '*  OK操作によるデータ設定                                                 *
    '*    Name           : Function Set_Teki() As Short							*
    '* ------------------------------------------------------------------------*
    Private Function Set_Teki() As Short
        Dim i As Integer
        ' 0 means no change was detected. Only the comparison branches below set it to 1.
        Set_Teki = 0
        ' Changes are detected only when nHari is above 0. With no hari, the result stays 0, but
        ' the write-back below still runs.
        If nHari > 0 Then

            ' The dEntyokuHariG test stands alone. Every other field is in one ElseIf chain that
            ' stops at the first difference, because the result only needs to say whether anything
            ' changed. For example, if chkFA and nudD3 both differ, only the chkFA branch runs and
            ' the result is still 1.
            With mTeki
                'データ変更判定
                If .dEntyokuHariG <> Convert.ToDouble(nudEntyokuHariG.Value) Then
                    ' Pushes the new value into every hari's inH record, because each hari holds
                    ' its own copy of this setting. mTeki itself is updated in the write-back
                    ' below.
                    Change_dEntyokuHari_G(Convert.ToDouble(nudEntyokuHariG.Value))
                    m_Doc.fEdit = True
                    Set_Teki = 1

                End If

                ' CheckState is compared with the stored integer, so the fields hold the
                ' CheckState numbers: 0 unchecked, 1 checked, 2 indeterminate.
                If .nchkFA <> chkFA.CheckState Then
                    m_Doc.fEdit = True

                    Set_Teki = 1
                ElseIf .nchkFB <> chkFB.CheckState Then
                    m_Doc.fEdit = True

                    Set_Teki = 1
                ElseIf .nchkFC <> chkFC.CheckState Then
                    m_Doc.fEdit = True

                    Set_Teki = 1
                ElseIf .nchkFD <> chkFD.CheckState Then
                    m_Doc.fEdit = True

                    Set_Teki = 1
                ElseIf .dD_1500 <> nudD1500.Value Then
                    m_Doc.fEdit = True

                    Set_Teki = 1
                ElseIf .nindexd100 <> cmbMind.SelectedIndex Then
                    m_Doc.fEdit = True

                    Set_Teki = 1
                ElseIf .nindexd600 <> cmbMaxd.SelectedIndex Then
                    m_Doc.fEdit = True

                    Set_Teki = 1
                ' The lookup uses the stored index, not the combo's index. This branch is reached
                ' only when the index test above found no change, so it fires when the table entry
                ' for an unchanged index no longer equals the stored value.
                ElseIf .dd_100 <> Divisions100(.nindexd100) Then
                    m_Doc.fEdit = True

                    Set_Teki = 1
                ElseIf .dd_600 <> Divisions600(.nindexd600) Then
                    m_Doc.fEdit = True

                    Set_Teki = 1
                ElseIf .n2D <> nud2D.Value Then
                    m_Doc.fEdit = True

                    Set_Teki = 1
                ElseIf .nD3 <> nudD3.Value Then
                    m_Doc.fEdit = True

                    Set_Teki = 1
                ' The control value is rounded before the comparison, the same way it is rounded
                ' when stored below, so it is not flagged as a change after an unchanged reload.
                ElseIf .dP_075 <> Round_3mm(nudP075.Value) Then
                    m_Doc.fEdit = True

                    Set_Teki = 1
                    '   2ρp
                ElseIf .dPP_30 <> Round_2mm(nudPP30.Value) Then
                    m_Doc.fEdit = True

                    Set_Teki = 1
                ElseIf .nSoseiN <> nudSoseiN.Value Then
                    m_Doc.fEdit = True

                    Set_Teki = 1
                ElseIf .nchkSoseiL <> chkSoseiL.CheckState Then
                    m_Doc.fEdit = True

                    Set_Teki = 1
                ElseIf .dSoseiL_01 <> Round_3mm(nudSoseiL.Value) Then
                    m_Doc.fEdit = True

                    Set_Teki = 1
                ElseIf .nchkSoseiD <> chkSoseiD.CheckState Then
                    m_Doc.fEdit = True

                    Set_Teki = 1
                    '   d1+d2 + xx
                ElseIf .dSoseiD_2 <> Round_3mm(nudSoseiD.Value) Then
                    m_Doc.fEdit = True

                    Set_Teki = 1
                    '   + Dmm
                ElseIf .dSosei_Add_0 <> Round_3mm(nudSosei_Add.Value) Then
                    m_Doc.fEdit = True

                    Set_Teki = 1
                    '   Mp割増
                ElseIf .dWarimasiMp <> Round_2mm(nudWarimasiMp.Value) Then
                    m_Doc.fEdit = True

                    Set_Teki = 1
                ElseIf .nchkNoWeb <> chkNoWeb.CheckState Then
                    m_Doc.fEdit = True

                    Set_Teki = 1
                ElseIf .nchkP075 <> chkP075.CheckState Then
                    m_Doc.fEdit = True

                    Set_Teki = 1
                ElseIf .nchkG_7D18_D2 <> chkG_7D18_D2.CheckState Then
                    m_Doc.fEdit = True

                    Set_Teki = 1
                ElseIf .nchkB_7D18_D2 <> chkB_7D18_D2.CheckState Then
                    m_Doc.fEdit = True

                    Set_Teki = 1
                ElseIf .nchkMp <> chkMp.CheckState Then
                    m_Doc.fEdit = True

                    Set_Teki = 1
                ElseIf .nchkSonzaiWarimasi <> chkSonzaiWarimasi.CheckState Then
                    m_Doc.fEdit = True

                    Set_Teki = 1
                ElseIf .nchkSaidaiMu <> chkSaidaiMu.CheckState Then
                    m_Doc.fEdit = True

                    Set_Teki = 1

                    '   材端Mu設定
                ElseIf .dZaitanMu <> nudZaitanMu.Value Then
                    m_Doc.fEdit = True

                    Set_Teki = 1

                ElseIf .dRingMu <> nudRingMu.Value Then
                    m_Doc.fEdit = True

                    Set_Teki = 1
                ElseIf .nchkTugiteAlert <> chkTugiteAlert.CheckState Then
                    m_Doc.fEdit = True

                    Set_Teki = 1
                ElseIf .nchkJJ_AL_Disp <> chkJJ_AL_Disp.CheckState Then
                    m_Doc.fEdit = True

                    Set_Teki = 1
                ElseIf .dTugiteAlert <> nudTugiteAlert.Value Then
                    m_Doc.fEdit = True

                    Set_Teki = 1
                ElseIf .nchkEntyokuCanti <> chkEntyokuCanti.CheckState Then
                    m_Doc.fEdit = True

                    Set_Teki = 1
                ElseIf .dEntyokuCantiG <> nudEntyokuCantiG.Value Then
                    m_Doc.fEdit = True

                    Set_Teki = 1
                ElseIf .dEntyokuL <> nudEntyokuL.Value Then
                    m_Doc.fEdit = True

                    Set_Teki = 1
                ElseIf .nchkEntyokuHari <> chkEntyokuHari.CheckState Then
                    m_Doc.fEdit = True

                    Set_Teki = 1
                ElseIf .nchkGHari <> chkGHari.CheckState Then
                    m_Doc.fEdit = True

                    Set_Teki = 1
                ElseIf .nchkBHari <> chkBHari.CheckState Then
                    m_Doc.fEdit = True

                    Set_Teki = 1
                ElseIf .nchkCHari <> chkCHari.CheckState Then
                    m_Doc.fEdit = True

                    Set_Teki = 1
                ElseIf .nchkEntyokuW5 <> chkEntyokuW5.CheckState Then
                    m_Doc.fEdit = True

                    Set_Teki = 1
                ElseIf .nchkTugiteKaburi <> chkTugiteKaburi.CheckState Then
                    m_Doc.fEdit = True

                    Set_Teki = 1
                ElseIf .nchkSoseiMM <> chkSoseiMM.CheckState Then
                    m_Doc.fEdit = True

                    Set_Teki = 1
                ElseIf .dSoseiMM_03 <> nudSoseiMM.Value Then
                    m_Doc.fEdit = True

                    Set_Teki = 1
                Else

                End If

            End With
        End If

        ' Runs whatever Set_Teki returns and whatever nHari is, so after OK mTeki always holds the
        ' dialog's current values.
        With mTeki
            .nchkFA = chkFA.CheckState
            .nchkFB = chkFB.CheckState
            .nchkFC = chkFC.CheckState
            .nchkFD = chkFD.CheckState
            .dD_1500 = nudD1500.Value
            ' The indexes must be stored before dd_100 and dd_600 because those lookups read
            ' .nindexd100 and .nindexd600. For example, if index 2 is selected, dd_100 becomes
            ' Divisions100(2).
            .nindexd100 = cmbMind.SelectedIndex
            .nindexd600 = cmbMaxd.SelectedIndex
            .dd_100 = Divisions100(.nindexd100)
            .dd_600 = Divisions600(.nindexd600)
            .n2D = nud2D.Value
            .nD3 = nudD3.Value
            .dP_075 = Round_3mm(nudP075.Value)
            .dPP_30 = Round_2mm(nudPP30.Value)
            .nSoseiN = nudSoseiN.Value
            .nchkSoseiL = chkSoseiL.CheckState
            .dSoseiL_01 = Round_3mm(nudSoseiL.Value)
            .nchkSoseiD = chkSoseiD.CheckState
            .dSoseiD_2 = Round_3mm(nudSoseiD.Value)
            .dSosei_Add_0 = nudSosei_Add.Value
            .dWarimasiMp = Round_2mm(nudWarimasiMp.Value)
            .nchkNoWeb = chkNoWeb.CheckState
            .nchkP075 = chkP075.CheckState
            .nchkG_7D18_D2 = chkG_7D18_D2.CheckState
            .nchkB_7D18_D2 = chkB_7D18_D2.CheckState
            .nchkMp = chkMp.CheckState

            'Mp割増
            .nchkSonzaiWarimasi = chkSonzaiWarimasi.CheckState
            .nchkSaidaiMu = chkSaidaiMu.CheckState

            '   材端Mu設定
            .dZaitanMu = Round_2mm(nudZaitanMu.Value)
            .dRingMu = Round_2mm(nudRingMu.Value)

            .nchkTugiteAlert = chkTugiteAlert.CheckState
            .nchkJJ_AL_Disp = chkJJ_AL_Disp.CheckState
            .dTugiteAlert = Round_3mm(nudTugiteAlert.Value)
            .nchkEntyokuCanti = chkEntyokuCanti.CheckState
            .dEntyokuCantiG = Round_2mm(nudEntyokuCantiG.Value)
            .dEntyokuL = nudEntyokuL.Value
            .nchkEntyokuHari = chkEntyokuHari.CheckState
            .nchkGHari = chkGHari.CheckState
            .nchkBHari = chkBHari.CheckState
            .nchkCHari = chkCHari.CheckState
            ' This is the rounded value stored in mTeki. Change_dEntyokuHari_G was given the
            ' control's unconverted value.
            .dEntyokuHariG = Round_2mm(nudEntyokuHariG.Value)
            .nchkEntyokuW5 = chkEntyokuW5.CheckState
            .nchkTugiteKaburi = chkTugiteKaburi.CheckState
            .nchkSoseiMM = chkSoseiMM.CheckState
            .dSoseiMM_03 = nudSoseiMM.Value
        End With

    End Function

    ''' <summary>
    ''' Copies one G value into mHari(1) through mHari(nHari). The loop starts at 1, so index 0 is
    ''' never written. When nHari is 0, nothing runs.
    ''' </summary>
    Private Sub Change_dEntyokuHari_G(ByVal tEntyokuHariG As Double)
        Dim i As Integer

        For i = 1 To nHari
            With mHari(i).inH
                .dEntyokuHari_G = tEntyokuHariG
            End With
        Next i

    End Sub

    Private Sub dlgTekiyou_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    Private Sub dlgTekiyou_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub dlgTekiyou_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

    End Sub


    '***************************************************************************
    '*  適用範囲　ダイアログボックス　読み込み                                 *
    '*    Name           : Sub dlgTekiyou_Load()								*
    '* ------------------------------------------------------------------------*
    Private Sub dlgTekiyou_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim tCtl As Control
        ' Suppresses Check_Inp while the controls below are filled. Each assignment that changes a
        ' value raises a ValueChanged event.
        fChange = 0
        ' Keeps the dialog above other windows while it is open.
        Me.TopMost = True

        ' Only the form's direct children get the Enter-to-Tab KeyPress handler. Controls nested
        ' inside panels or group boxes are not in Me.Controls.
        For Each tCtl In Me.Controls
            AddHandler tCtl.KeyPress, AddressOf Ctl_KeyPress
        Next
        '   ログインボタンのテキスト
        If mMuhokyou.fLogin = True Then
            btnLogin.Text = "ログアウト"
            lblLogin.Visible = False
            pnlLogin.Visible = True
        Else
            btnLogin.Text = "追加機能"
            pnlLogin.Visible = False
            If mTeki.nchkEntyokuHari = 1 Then
                lblLogin.Text = "※現在のデータは追加機能で入力されています。"
                lblLogin.Visible = True
            Else
                lblLogin.Visible = False
            End If
        End If


        ' Integer fields are assigned to CheckState, and numeric fields to NumericUpDown.Value. A
        ' stored value outside a control's Minimum or Maximum makes the Value setter throw.
        With mTeki
            chkFA.CheckState = .nchkFA
            chkFB.CheckState = .nchkFB
            chkFC.CheckState = .nchkFC
            chkFD.CheckState = .nchkFD
            nudD1500.Value = .dD_1500
            ' Changing the index raises SelectedIndexChanged, which calls Check_Inp. That call
            ' does nothing yet because fChange is 0.
            cmbMind.SelectedIndex = .nindexd100
            cmbMaxd.SelectedIndex = .nindexd600
            nud2D.Value = .n2D
            nudD3.Value = .nD3
            nudP075.Value = .dP_075
            nudPP30.Value = .dPP_30
            nudSoseiN.Value = .nSoseiN
            chkSoseiL.CheckState = .nchkSoseiL
            nudSoseiL.Value = .dSoseiL_01
            chkSoseiD.CheckState = .nchkSoseiD
            nudSoseiD.Value = .dSoseiD_2
            nudSosei_Add.Value = .dSosei_Add_0
            nudWarimasiMp.Value = .dWarimasiMp
            chkNoWeb.CheckState = .nchkNoWeb
            chkP075.CheckState = .nchkP075
            chkG_7D18_D2.CheckState = .nchkG_7D18_D2
            chkB_7D18_D2.CheckState = .nchkB_7D18_D2
            chkMp.CheckState = .nchkMp


            ' Mp割増
            If .nchkSonzaiWarimasi = 1 Then
                chkSonzaiWarimasi.CheckState = CheckState.Checked
            Else
                chkSonzaiWarimasi.CheckState = CheckState.Unchecked
            End If

            ' 材端Mu設定
            nudZaitanMu.Value = .dZaitanMu
            nudRingMu.Value = .dRingMu

            ' chkMp is already set above, so Set_Saidai(True) can test it. When chkSaidaiMu
            ' becomes checked, its handler also clears chkSonzaiWarimasi. The explicit clear below
            ' also covers the case where the box was already checked and no event fired.
            If .nchkSaidaiMu = 1 Then
                chkSaidaiMu.CheckState = CheckState.Checked
                Set_Saidai(True)
                chkSonzaiWarimasi.CheckState = CheckState.Unchecked
            Else
                chkSaidaiMu.CheckState = CheckState.Unchecked
                Set_Saidai(False)
            End If

            chkTugiteAlert.CheckState = .nchkTugiteAlert
            chkJJ_AL_Disp.CheckState = .nchkJJ_AL_Disp
            nudTugiteAlert.Value = .dTugiteAlert
            chkEntyokuCanti.CheckState = .nchkEntyokuCanti
            nudEntyokuCantiG.Value = .dEntyokuCantiG
            nudEntyokuL.Value = .dEntyokuL
            ' Changing this box raises its CheckedChanged event, which enables or disables the
            ' hari group through Set_EntyokuHari.
            chkEntyokuHari.CheckState = .nchkEntyokuHari
            chkGHari.CheckState = .nchkGHari
            chkBHari.CheckState = .nchkBHari
            chkCHari.CheckState = .nchkCHari
            ' nudEntyokuL_ValueChanged updates this caption only when the value changes. This sets
            ' it for the loaded value even when it equals the control's current value.
            chkCHari.Text = "検討長さ " & nudEntyokuL.Value & " mm未満の片持ち梁"
            nudEntyokuHariG.Value = .dEntyokuHariG
            chkEntyokuW5.CheckState = .nchkEntyokuW5
            chkTugiteKaburi.CheckState = .nchkTugiteKaburi
            chkSoseiMM.CheckState = .nchkSoseiMM
            nudSoseiMM.Value = .dSoseiMM_03
        End With

        ' Allows colouring again, then one Check_Inp call paints every input from its loaded
        ' value.
        fChange = 1
        Check_Inp()

    End Sub

    ''' <summary>
    ''' Paints each input black when it equals its Set_Default value and OrangeRed otherwise. For
    ''' example, nudP075 at 0.80 turns OrangeRed, and at 0.75 it is black. It does nothing while
    ''' fChange is 0.
    ''' </summary>
    Private Sub Check_Inp()
        If fChange = 0 Then Exit Sub

        If nudD1500.Value = 1500 Then
            nudD1500.ForeColor = Color.Black
        Else
            nudD1500.ForeColor = Color.OrangeRed
        End If

        ' The combos are checked by their displayed text, not by index, against the defaults 100
        ' and 600.
        If cmbMind.Text = "100" Then
            cmbMind.ForeColor = Color.Black
        Else
            cmbMind.ForeColor = Color.OrangeRed
        End If

        If cmbMaxd.Text = "600" Then
            cmbMaxd.ForeColor = Color.Black
        Else
            cmbMaxd.ForeColor = Color.OrangeRed
        End If

        ' Each second argument matches the value that Set_Default puts into the same control.
        Chk_nud_Inp(nud2D, 2)
        Chk_nud_Inp(nudD3, 3)
        Chk_nud_Inp(nudP075, 0.75)
        Chk_nud_Inp(nudPP30, 15)
        Chk_nud_Inp(nudSoseiN, 2)
        Chk_nud_Inp(nudSoseiL, 0.1)
        Chk_nud_Inp(nudSoseiD, 2)
        Chk_nud_Inp(nudSosei_Add, 0)
        Chk_nud_Inp(nudSoseiMM, 300)
        Chk_nud_Inp(nudWarimasiMp, 1)
        Chk_nud_Inp(nudZaitanMu, 1.2)
        Chk_nud_Inp(nudRingMu, 1.2)
        Chk_nud_Inp(nudTugiteAlert, 30)
        Chk_nud_Inp(nudEntyokuCantiG, 1)
        Chk_nud_Inp(nudEntyokuL, 2000)
        Chk_nud_Inp(nudEntyokuHariG, 0.2)

    End Sub

    ''' <summary>
    ''' Compares the control's Decimal value with the Double default. Exact equality only is black,
    ''' so 1.21 against 1.2 is OrangeRed.
    ''' </summary>
    Private Sub Chk_nud_Inp(ByRef tnuda As NumericUpDown, ByVal tNum As Double)
        With tnuda
            If .Value = tNum Then
                .ForeColor = Color.Black
            Else
                .ForeColor = Color.OrangeRed
            End If
        End With
    End Sub

    ''' <summary>
    ''' Resets the controls to their defaults without touching mTeki. The defaults take effect only
    ''' if the user then presses OK. fChange is 0 during the reset so the many ValueChanged events
    ''' do not recolour each control in turn.
    ''' </summary>
    Private Sub Set_Default()
        fChange = 0
        chkFA.CheckState = CheckState.Checked
        chkFB.CheckState = CheckState.Checked
        chkFC.CheckState = CheckState.Checked
        chkFD.CheckState = CheckState.Checked
        '   D
        nudD1500.Value = 1500
        ' Sets the combo's Text rather than its index. The integer is converted to the string that
        ' Check_Inp compares.
        cmbMind.Text = 100
        cmbMaxd.Text = 600

        nud2D.Value = 2
        nudD3.Value = 3
        nudP075.Value = 0.75
        chkP075.Checked = False
        nudPP30.Value = 15
        nudSoseiN.Value = 2
        nudSoseiL.Value = 0.1
        nudSoseiD.Value = 2
        nudSosei_Add.Value = 0
        ' With SoseiL and SoseiD checked, the Sosei handlers see at least one option checked, so
        ' none of them forces another box on.
        chkSoseiL.CheckState = CheckState.Checked
        chkSoseiD.CheckState = CheckState.Checked
        chkSoseiMM.CheckState = CheckState.Unchecked
        nudSoseiMM.Value = 300

        chkG_7D18_D2.CheckState = CheckState.Checked
        chkB_7D18_D2.CheckState = CheckState.Checked

        '   終局応力を検討する
        chkMp.CheckState = CheckState.Checked
        '   存在応力算定時材端応力を割増する
        chkSonzaiWarimasi.CheckState = CheckState.Checked
        '   Mp割増
        nudWarimasiMp.Value = 1
        chkSaidaiMu.CheckState = CheckState.Unchecked
        nudZaitanMu.Value = 1.2
        nudRingMu.Value = 1.2

        chkNoWeb.CheckState = CheckState.Unchecked

        '   継手アラート
        chkTugiteAlert.CheckState = CheckState.Checked
        chkJJ_AL_Disp.CheckState = CheckState.Unchecked
        nudTugiteAlert.Value = 30
        chkEntyokuCanti.CheckState = CheckState.Checked
        nudEntyokuCantiG.Value = 1
        nudEntyokuL.Value = 2000
        chkEntyokuHari.CheckState = CheckState.Unchecked
        chkGHari.CheckState = CheckState.Checked
        chkBHari.CheckState = CheckState.Checked
        chkCHari.CheckState = CheckState.Checked
        nudEntyokuHariG.Value = 0.2
        chkEntyokuW5.CheckState = CheckState.Checked

        chkTugiteKaburi.CheckState = CheckState.Unchecked
        ' Re-enables colouring and repaints everything once, with every input now black.
        fChange = 1
        Check_Inp()
    End Sub

    ''' <summary>
    ''' The three Sosei boxes, L, D and MM, each enable or disable their own inputs. Together they
    ''' keep at least one box checked.
    ''' </summary>
    Private Sub chkSoseiL_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSoseiL.CheckedChanged
        If chkSoseiL.CheckState = CheckState.Unchecked Then
            lblSoseiL.Enabled = False
            nudSoseiL.Enabled = False
            ' For example, with only L checked, unchecking L forces D on. Checking D raises its
            ' own handler, which enables its inputs.
            If chkSoseiD.CheckState = CheckState.Unchecked And chkSoseiMM.CheckState = CheckState.Unchecked Then
                chkSoseiD.CheckState = CheckState.Checked
            End If
        Else
            lblSoseiL.Enabled = True
            nudSoseiL.Enabled = True
        End If
    End Sub

    Private Sub chkSoseiD_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSoseiD.CheckedChanged
        If chkSoseiD.CheckState = CheckState.Unchecked Then
            lblSoseiD.Enabled = False
            nudSoseiD.Enabled = False
            nudSosei_Add.Enabled = False
            ' With only D checked, unchecking D forces L back on.
            If chkSoseiL.CheckState = CheckState.Unchecked And chkSoseiMM.CheckState = CheckState.Unchecked Then
                chkSoseiL.CheckState = CheckState.Checked
            End If
        Else
            lblSoseiD.Enabled = True
            nudSoseiD.Enabled = True
            nudSosei_Add.Enabled = True
        End If
    End Sub

    Private Sub chkSoseiMM_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSoseiMM.CheckedChanged
        If chkSoseiMM.CheckState = CheckState.Unchecked Then
            lblSoseiMM.Enabled = False
            nudSoseiMM.Enabled = False
            ' MM never gets forced on. When the last box unchecked is MM, L is the one forced on.
            If chkSoseiL.CheckState = CheckState.Unchecked And chkSoseiD.CheckState = CheckState.Unchecked Then
                chkSoseiL.CheckState = CheckState.Checked
            End If
        Else
            lblSoseiMM.Enabled = True
            nudSoseiMM.Enabled = True
        End If
    End Sub


    Private Sub btnDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub nudD1500_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudD1500.ValueChanged
        Check_Inp()
    End Sub

    Private Sub cmbMind_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMind.SelectedIndexChanged
        Check_Inp()
    End Sub

    Private Sub cmbMaxd_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMaxd.SelectedIndexChanged
        Check_Inp()
    End Sub

    Private Sub nudD3_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudD3.ValueChanged
        Check_Inp()
    End Sub

    Private Sub nudSoseiN_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudSoseiN.ValueChanged
        Check_Inp()
    End Sub

    Private Sub nudP075_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudP075.ValueChanged
        Check_Inp()
    End Sub

    Private Sub nudSoseiL_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudSoseiL.ValueChanged
        Check_Inp()
    End Sub

    Private Sub nudSoseiD_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudSoseiD.ValueChanged
        Check_Inp()
    End Sub

    Private Sub nudPP30_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudPP30.ValueChanged
        Check_Inp()
    End Sub


    '***************************************************************************
    '*  デフォルトに戻す　ボタンクリック                                       *
    '*    Name           : Sub btnDefault_Click_1()								*
    '* ------------------------------------------------------------------------*
    Private Sub btnDefault_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefault.Click

        Call Set_Default()

    End Sub

    ''' <summary>
    ''' Handles chkMp. When it is checked, the dependent boxes are enabled, and the Mp-factor and Mu
    ''' inputs follow chkSonzaiWarimasi and chkSaidaiMu. When it is unchecked, the whole group is
    ''' disabled, whatever those boxes say.
    ''' </summary>
    Private Sub chkNoMp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMp.CheckedChanged

        ' 終局応力
        If chkMp.CheckState = CheckState.Checked Then
            nudSoseiN.Enabled = True
            lblSoseiN1.Enabled = True
            lblSoseiN2.Enabled = True
            chkSaidaiMu.Enabled = True
            chkSonzaiWarimasi.Enabled = True
            If chkSonzaiWarimasi.Checked Then
                nudWarimasiMp.Enabled = True
                lblMp1.Enabled = True
                lblMp2.Enabled = True
            Else
                nudWarimasiMp.Enabled = False
                lblMp1.Enabled = False
                lblMp2.Enabled = False
            End If
            If chkSaidaiMu.Checked Then
                lblZaitanMu1.Enabled = True
                lblZaitanMu2.Enabled = True
                nudZaitanMu.Enabled = True
                lblRingMu1.Enabled = True
                lblRingMu2.Enabled = True
                nudRingMu.Enabled = True
            Else
                lblZaitanMu1.Enabled = False
                lblZaitanMu2.Enabled = False
                nudZaitanMu.Enabled = False
                lblRingMu1.Enabled = False
                lblRingMu2.Enabled = False
                nudRingMu.Enabled = False
            End If
        Else
            nudSoseiN.Enabled = False
            lblSoseiN1.Enabled = False
            lblSoseiN2.Enabled = False
            chkSaidaiMu.Enabled = False
            chkSonzaiWarimasi.Enabled = False
            nudWarimasiMp.Enabled = False
            lblMp1.Enabled = False
            lblMp2.Enabled = False
            lblZaitanMu1.Enabled = False
            lblZaitanMu2.Enabled = False
            nudZaitanMu.Enabled = False
            lblRingMu1.Enabled = False
            lblRingMu2.Enabled = False
            nudRingMu.Enabled = False
        End If

    End Sub


    ''' <summary>
    ''' Treats a typed Enter as Tab by sending a Tab keystroke, and marks the key handled so the
    ''' control does not process the Enter itself.
    ''' </summary>
    Private Sub Ctl_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)

        If e.KeyChar = Chr(Keys.Enter) Then
            SendKeys.SendWait("{Tab}")
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Lets Enter on a focused button run that button's click logic directly.
    ''' </summary>
    Private Sub btnDefault_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles btnDefault.KeyDown
        If e.KeyCode = Keys.Enter Then
            btnDefault_Click_1(sender, e)
        End If
    End Sub

    Private Sub OK_Button_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles OK_Button.KeyDown
        If e.KeyCode = Keys.Enter Then
            OK_Button_Click(sender, e)
        End If
    End Sub

    Private Sub Cancel_Button_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Cancel_Button.KeyDown
        If e.KeyCode = Keys.Enter Then
            Cancel_Button_Click(sender, e)
        End If
    End Sub

    Private Sub chkP075_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkP075.CheckedChanged

    End Sub

    Private Sub chkP075_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkP075.Click

    End Sub

    Private Sub chkP075_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chkP075.KeyDown

    End Sub

    Private Sub nudWarimasiMp_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudWarimasiMp.ValueChanged
        Check_Inp()
    End Sub

    Private Sub chkG_7D18_D2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkG_7D18_D2.CheckedChanged

    End Sub


    ''' <summary>
    ''' Handles chkSaidaiMu. Checking it enables the Mu inputs through Set_Saidai and clears
    ''' chkSonzaiWarimasi, whose handler then only disables its own inputs, so the two handlers do
    ''' not call each other back and forth.
    ''' </summary>
    Private Sub chkMaxMu_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSaidaiMu.CheckedChanged
        If chkSaidaiMu.Checked = False Then
            Set_Saidai(False)

        Else
            Set_Saidai(True)
            chkSonzaiWarimasi.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' True enables the Mu inputs only when chkMp is checked. Otherwise they stay disabled as the
    ''' chkMp handler left them. False always disables them.
    ''' </summary>
    Private Sub Set_Saidai(ByVal f As Boolean)
        Select Case f
            Case True
                If chkMp.Checked = True Then

                    lblZaitanMu1.Enabled = True
                    lblZaitanMu2.Enabled = True
                    nudZaitanMu.Enabled = True
                    lblRingMu1.Enabled = True
                    lblRingMu2.Enabled = True
                    nudRingMu.Enabled = True

                End If
            Case False
                lblZaitanMu1.Enabled = False
                lblZaitanMu2.Enabled = False
                nudZaitanMu.Enabled = False
                lblRingMu1.Enabled = False
                lblRingMu2.Enabled = False
                nudRingMu.Enabled = False

        End Select
    End Sub

    ''' <summary>
    ''' The alert detail controls are usable only while chkTugiteAlert is checked.
    ''' </summary>
    Private Sub chkTugiteAlert_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTugiteAlert.CheckedChanged
        If chkTugiteAlert.Checked = False Then
            chkJJ_AL_Disp.Enabled = False
            nudTugiteAlert.Enabled = False
            lblTugiteAlert1.Enabled = False
            lblTugiteAlert2.Enabled = False
        Else
            chkJJ_AL_Disp.Enabled = True
            nudTugiteAlert.Enabled = True
            lblTugiteAlert1.Enabled = True
            lblTugiteAlert2.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Handles chkSonzaiWarimasi. Checking it clears chkSaidaiMu, which runs that handler's disable
    ''' path, and enables the Mp factor input.
    ''' </summary>
    Private Sub chkMaxMu2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSonzaiWarimasi.CheckedChanged

        If chkSonzaiWarimasi.Checked = False Then
            lblMp1.Enabled = False
            lblMp2.Enabled = False
            nudWarimasiMp.Enabled = False
        Else
            chkSaidaiMu.Checked = False
            lblMp1.Enabled = True
            lblMp2.Enabled = True
            nudWarimasiMp.Enabled = True
        End If
    End Sub

    Private Sub nudZaitanMu_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudZaitanMu.ValueChanged
        Check_Inp()
    End Sub

    Private Sub nudRingMu_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudRingMu.ValueChanged
        Check_Inp()
    End Sub

    Private Sub nudTugiteAlert_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudTugiteAlert.ValueChanged
        Check_Inp()
    End Sub


    Private Sub chkEntyokuCanti_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEntyokuCanti.CheckedChanged

        If chkEntyokuCanti.Checked = False Then
            Set_EntyokuCanti(False)

        Else
            Set_EntyokuCanti(True)

        End If
    End Sub

    ''' <summary>
    ''' Enables or disables the cantilever G and length inputs together.
    ''' </summary>
    Private Sub Set_EntyokuCanti(ByVal f As Boolean)
        Select Case f
            Case True
                lblEntyokuCantiG1.Enabled = True
                lblEntyokuCantiG2.Enabled = True
                nudEntyokuCantiG.Enabled = True
                lblEntyokuL1.Enabled = True
                lblEntyokuL2.Enabled = True
                nudEntyokuL.Enabled = True
            Case False
                lblEntyokuCantiG1.Enabled = False
                lblEntyokuCantiG2.Enabled = False
                nudEntyokuCantiG.Enabled = False
                lblEntyokuL1.Enabled = False
                lblEntyokuL2.Enabled = False
                nudEntyokuL.Enabled = False

        End Select
    End Sub

    Private Sub nudEntyokuCantiG_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudEntyokuCantiG.ValueChanged
        Check_Inp()
    End Sub

    Private Sub nudEntyokuL_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudEntyokuL.ValueChanged
        ' Keeps the chkCHari caption showing the current length value.
        chkCHari.Text = "検討長さ " & nudEntyokuL.Value & " mm未満の片持ち梁"
        Check_Inp()
    End Sub

    Private Sub lblTugiteAlert1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblTugiteAlert1.Click

    End Sub

    ''' <summary>
    ''' Writes mTeki as soon as the box changes rather than waiting for OK. By the time Set_Teki
    ''' compares this field, it already matches the box.
    ''' </summary>
    Private Sub chkJJ_AL_Disp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkJJ_AL_Disp.CheckedChanged
        If chkJJ_AL_Disp.Checked Then
            mTeki.nchkJJ_AL_Disp = 1
        Else
            mTeki.nchkJJ_AL_Disp = 0
        End If
    End Sub

    Private Sub nudSosei_Add_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudSosei_Add.ValueChanged
        Check_Inp()
    End Sub

    Private Sub chkEntyokuHari_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEntyokuHari.CheckedChanged
        If chkEntyokuHari.Checked = False Then
            Set_EntyokuHari(False)

        Else
            Set_EntyokuHari(True)

        End If
    End Sub

    ''' <summary>
    ''' Enables or disables every control that depends on chkEntyokuHari as a single group.
    ''' </summary>
    Private Sub Set_EntyokuHari(ByVal f As Boolean)
        Select Case f
            Case True
                chkGHari.Enabled = True
                chkBHari.Enabled = True
                chkCHari.Enabled = True
                chkEntyokuW5.Enabled = True
                lblEntyokuHariG1.Enabled = True
                lblEntyokuHariG2.Enabled = True
                nudEntyokuHariG.Enabled = True
            Case False
                chkGHari.Enabled = False
                chkBHari.Enabled = False
                chkCHari.Enabled = False
                chkEntyokuW5.Enabled = False
                lblEntyokuHariG1.Enabled = False
                lblEntyokuHariG2.Enabled = False
                nudEntyokuHariG.Enabled = False

        End Select
    End Sub

    Private Sub nudEntyokuHariG_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudEntyokuHariG.ValueChanged
        Check_Inp()
    End Sub

    Private Sub nudSoseiMM_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudSoseiMM.ValueChanged
        Check_Inp()
    End Sub

    Private Sub btnLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogin.Click

        ' The button acts as a toggle, choosing logout or login from mMuhokyou.fLogin.
        If mMuhokyou.fLogin = True Then
            'すでにあるときはログアウト
            Call Log_Out()
        Else

            'なければログインする
            Call Log_In()
        End If

    End Sub


    Private Sub Log_Out()
        Dim str As String
        Dim f As Integer

        str = "ログアウトします。"
        ' MsgBox returns a MsgBoxResult, which is kept as an Integer and compared below.
        f = MsgBox(str, MsgBoxStyle.OkCancel Or MsgBoxStyle.Exclamation, "ログアウト")

        Select Case f
            ' On OK, logs out, then restores the logged-out layout here and hides the logout menu
            ' items on frmMain. Cancel leaves everything as it was.
            Case MsgBoxResult.Ok
                '   ログアウト(まだF値を消していないので再入力のため)
                Call Do_Logout()

                '   ボタンの文字を変更
                btnLogin.Text = "追加機能"
                '   メニューを不表示
                frmMain.tsmLogout.Visible = False
                frmMain.tsmSep1.Visible = False
                lblLogin.Visible = False
                pnlLogin.Visible = False

            Case MsgBoxResult.Cancel
        End Select

    End Sub

    ''' <summary>
    ''' Success is read from mMuhokyou.fLogin after dlgLogin closes, not from its DialogResult.
    ''' </summary>
    Private Sub Log_In()
        Dim dlg As dlgLogin
        With mMuhokyou

            If .fLogin <> True Then
                dlg = New dlgLogin
                ' The dialog is disposed right after it returns. The result is not used to decide
                ' anything.
                Dim res As DialogResult = dlg.ShowDialog(Me)
                dlg.Dispose()
                If res = DialogResult.OK Then
                Else

                End If
            End If

            ' The layout follows the flag, so it is updated only if dlgLogin set fLogin, which
            ' also shows the logout menu items on frmMain.
            If .fLogin = True Then

                btnLogin.Text = "ログアウト"
                lblLogin.Visible = False
                pnlLogin.Visible = True
                'メニューを表示
                frmMain.tsmLogout.Visible = True
                frmMain.tsmSep1.Visible = True
            Else

            End If

        End With

    End Sub
End Class
