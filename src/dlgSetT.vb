''' <summary>
''' Dialog that fills lstT with four fixed entries on load, selects the first one, and closes with
''' OK or Cancel as its DialogResult.
''' </summary>
Public Class dlgSetT

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


    Private Sub dlgSetT_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        With lstT
            ' Clearing first stops the entries from being duplicated if Load runs again.
            .Items.Clear()
            .Items.Add("250T1")
            .Items.Add("250T2")
            .Items.Add("300T1")
            .Items.Add("350T1")
            ' Selecting index 0 means an entry is already selected when the dialog opens.
            .SelectedIndex = 0
        End With
    End Sub

    Private Sub lstT_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstT.SelectedIndexChanged

    End Sub
End Class
