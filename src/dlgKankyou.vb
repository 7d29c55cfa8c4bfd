' Settings dialog that copies five check-box states from the shared mKankyou object into its boxes
' on load and writes them back on OK. It returns OK only when a box changed or
' mMuhokyou.fSetMuhokyou reports True, so the caller can react; otherwise it returns Cancel. Other
' controls open a password-gated frmRegion, a login dialog, and, on a right-click of the logo,
' dlgOption followed by a full recalculation.
Imports VB = Microsoft.VisualBasic
Public Class dlgKankyou

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim bChange As Boolean
        With mKankyou
            ' These comparisons must run before the copies below, because after copying every
            ' field equals its box and no change could be seen.
            If .nchkKAP <> chkKAP.CheckState Then bChange = True
            If .nchkSType <> chkSType.CheckState Then bChange = True
            If .nchkPinHari <> chkPinHari.CheckState Then bChange = True
            If .nchkProviso <> chkProviso.CheckState Then bChange = True
            If .nchkbSJ <> chkbSJ.CheckState Then bChange = True


            .nchkKAP = chkKAP.CheckState
            .nchkSType = chkSType.CheckState
            .nchkPinHari = chkPinHari.CheckState
            .nchkProviso = chkProviso.CheckState
            .nchkbSJ = chkbSJ.CheckState
        End With

        ' A True result here also counts as a change, even when no box was toggled.
        If mMuhokyou.fSetMuhokyou = True Then bChange = True

        ' Pressing OK with nothing changed still returns Cancel.
        If bChange = True Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Else
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        End If
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgKankyou_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.TopMost = True
        If nHari = 0 Then
            Me.btnLogin.Enabled = False
        Else
            Me.btnLogin.Enabled = True
        End If
        ' This test runs after the nHari test, so it sets the final enabled state of btnLogin
        ' whatever nHari holds.
        If mMuhokyou.fLogin = -1 Then
            Me.btnLogin.Enabled = False
        Else
            Me.btnLogin.Enabled = True
        End If

        With mKankyou
            chkProviso.CheckState = .nchkProviso
            ' The proviso box is shown only when nOptionON is 1 and fOpt_Tadasi is nonzero, but
            ' its state is loaded either way.
            If mKankyou.nOptionON = 1 And mKankyou.fOpt_Tadasi <> 0 Then
                chkProviso.Visible = True
            Else
                chkProviso.Visible = False
            End If

            chkKAP.CheckState = .nchkKAP
            chkSType.CheckState = .nchkSType
            chkPinHari.CheckState = .nchkPinHari
            chkProviso.CheckState = .nchkProviso
            chkbSJ.CheckState = .nchkbSJ

        End With

    End Sub

    Private Sub btnSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSet.Click
        Dim dlg As New frmRegion
        ' An empty entry only prompts; a wrong entry is cleared. A match opens frmRegion modeless,
        ' owned by this dialog.
        If PasswordTextBox.Text = "" Then
            MsgBox("パスワードを入力してください。")
            Exit Sub
        End If

        If PasswordTextBox.Text = "<SETTINGS_PASSWORD>" Then
            dlg.Show(Me)
        Else
            MsgBox("パスワードが間違っています。")
            PasswordTextBox.Text = ""
        End If
    End Sub

    Private Sub picLogo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picLogo.Click

    End Sub

    Private Sub picLogo_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picLogo.MouseDown
        Select Case e.Button
            Case Windows.Forms.MouseButtons.Right
                My.Forms.dlgOption.StartPosition = FormStartPosition.CenterParent
                ' Recalculation and redisplay of the main form happen only when the option dialog
                ' returns OK.
                If My.Forms.dlgOption.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    Calc_AllHari("再計算中・・・")
                    My.Forms.frmMain.Show_Hari(True)
                End If
            Case Windows.Forms.MouseButtons.Left

            Case Windows.Forms.MouseButtons.Middle

            Case Windows.Forms.MouseButtons.XButton1

            Case Windows.Forms.MouseButtons.XButton2

            Case Windows.Forms.MouseButtons.None

        End Select
    End Sub

    Private Sub btnMuhokyou_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogin.Click
        Dim dlg As New dlgLogin

        ' When fLogin is -1 no login dialog opens; a successful login disables the button. The
        ' dialog is disposed on every path.
        If mMuhokyou.fLogin = -1 Then
        Else
            Dim res As DialogResult = dlg.ShowDialog(Me)
            Select Case res
                Case Windows.Forms.DialogResult.OK
                    Me.btnLogin.Enabled = False
                Case Windows.Forms.DialogResult.Cancel
            End Select
        End If
        dlg.Dispose()
    End Sub

    Private Sub btnDeMuhokyou_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
End Class
