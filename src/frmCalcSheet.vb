Public Class frmCalcSheet

    ''' <summary>
    ''' The sheet is the calculation section of the print job: frmMain's document, whose PrintPage
    ''' routine draws it with Print_Keisan from the first beam on, with the paper set as
    ''' Print_Preview sets it. It is set up each time the form shows, so it follows the beams.
    ''' </summary>
    Private Sub frmCalcSheet_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.VisibleChanged
        If Not Me.Visible Then Exit Sub
        fPrintDocumentK = 0
        frmMain.Set_Paper()
        frmMain.Print_Def()
        mPDoc.npType = 11
        ExPrintPreviewControl.Document = frmMain.PrintDocument1
        ExPrintPreviewControl.InvalidatePreview()
    End Sub

    Private Sub tsbClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbClose.Click
        Me.Close()
    End Sub

End Class
