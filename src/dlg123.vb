''' <summary>
''' Dialog with OK and Cancel routines that set DialogResult before closing, and a close button that
''' closes without setting it.
''' </summary>
Public Class dlg123

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnCheckClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCheckClose.Click
        ' DialogResult is left unchanged here, unlike in the OK and Cancel routines.
        Me.Close()
    End Sub

    Private Sub dlg123_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
End Class
