''' <summary>
''' Login for the additional features: the licence check takes the serial number and the release
''' key. Only a check that answers -1 (logged in, as Check_Login reads it) sets mMuhokyou.fLogin;
''' any other answer shows a message and leaves the login state as it was.
''' </summary>
Public Class dlgLogin

    Private Sub dlgLogin_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtSerial.Text = mMuhokyou.sSerialNumber
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim ret As Integer

        ' The check routine must match the process bitness, as in Check_Login.
        If IntPtr.Size = 8 Then
            ret = pivoCryptCheckValue64(txtSerial.Text, txtReleaseKey.Text, "EG")
        Else
            ret = pivoCryptCheckValue(txtSerial.Text, txtReleaseKey.Text, "EG")
        End If
        If ret <> -1 Then
            MsgBox("シリアル番号または解除キーが正しくありません。", MsgBoxStyle.Exclamation, "ログイン")
            Exit Sub
        End If

        mMuhokyou.fLogin = -1

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
