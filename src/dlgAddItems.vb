''' <summary>
''' Edits seven option flags held in mKankyou: on load, each checkbox mirrors its flag, and OK
''' writes each checkbox back before closing, while Cancel closes without writing, leaving the flags
''' as they were.
''' </summary>
Public Class dlgAddItems

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click

        With mKankyou
            ' CShort(True) yields -1 and CShort(False) yields 0, so a checked box stores -1, not
            ' 1.
            .fOpt_F = CShort(chkOpt_F.Checked)
            .fOpt_Kobetu = CShort(chkOpt_Kobetu.Checked)
            .fOpt_Tadasi = CShort(chkOpt_Tadasi.Checked)
            .fOpt_Tokutyuu = CShort(chkOpt_Tokutyuu.Checked)
            .fOpt_KAP = CShort(chkOpt_KAP.Checked)
            .fOpt_NS = CShort(chkOpt_NS.Checked)
            .fOpt_Excel = CShort(chkOpt_Excel.Checked)
        End With

        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgAddItems_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        With mKankyou
            ' CBool treats any nonzero flag as checked, so a stored -1 or 1 both show ticked.
            chkOpt_F.Checked = CBool(.fOpt_F)
            chkOpt_Kobetu.Checked = CBool(.fOpt_Kobetu)
            chkOpt_Tadasi.Checked = CBool(.fOpt_Tadasi)
            chkOpt_Tokutyuu.Checked = CBool(.fOpt_Tokutyuu)
            chkOpt_KAP.Checked = CBool(.fOpt_KAP)
            chkOpt_NS.Checked = CBool(.fOpt_NS)
            chkOpt_Excel.Checked = CBool(.fOpt_Excel)
        End With
    End Sub
End Class
