Public Class dlgSelectPrinter

    ''' <summary>
    ''' The chosen printer becomes frmMain.PrintDocument1's printer, which the caller reads back.
    ''' With no printer installed the list is empty and nothing changes.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If lstPrinter.SelectedIndex >= 0 Then
            frmMain.PrintDocument1.PrinterSettings.PrinterName = CStr(lstPrinter.SelectedItem)
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Lists the installed printers and selects the one now in use.
    ''' </summary>
    Private Sub dlgSelectPrinter_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim s As String
        With lstPrinter
            .Items.Clear()
            For Each s In System.Drawing.Printing.PrinterSettings.InstalledPrinters
                .Items.Add(s)
            Next
            .SelectedIndex = .Items.IndexOf(frmMain.PrintDocument1.PrinterSettings.PrinterName)
        End With
    End Sub

End Class
