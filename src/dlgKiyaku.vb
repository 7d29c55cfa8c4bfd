Imports System.Windows.Forms

Public Class dlgKiyaku

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        fMainLoad = 1

        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
        If fMainLoad = 0 Then
            End
        End If
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click

    End Sub

    Private Sub TextBoxDescription_TextChanged(sender As Object, e As EventArgs) Handles TextBoxDescription.TextChanged

    End Sub

    Private Sub dlgKakunin_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.TopMost = True
        If fMainLoad = 0 Then
        Else
            '同意するボタン、「上記内容に...より」何か消す
            OK_Button.Visible = False
            lblDoui.Visible = False
            'Cancelボタン「同意しない」を「OK」に変える
            Cancel_Button.Text = "OK"
            Me.ControlBox = True
            'Cancelボタンが押されることでウインドウを閉じる場合には
            '次のように設定する
            Me.AcceptButton = Me.Cancel_Button
        End If
    End Sub
End Class
