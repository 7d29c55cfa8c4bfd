''' <summary>
''' Hidden options: nOptionON (1 shows the option menus), fOptionCON (nonzero keeps nOptionON on
''' at the next start, see Load_Ini) and nKentou_W2 (1 always takes the middle web for the w2
''' shear capacity). frmAbout writes them to the ini and recalculates on OK.
''' </summary>
Public Class dlgUraOption

    ' frmAbout shows the default instance again and again, so the settings are put back each
    ' time the dialog becomes visible.
    Private Sub dlgUraOption_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Not Me.Visible Then Exit Sub
        With mKankyou
            chkOptionON.Checked = (.nOptionON = 1)
            chkOptionCON.Checked = (.fOptionCON <> 0)
            chkKentou_W2.Checked = (.nKentou_W2 = 1)
        End With
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        With mKankyou
            .nOptionON = If(chkOptionON.Checked, 1, 0)
            .fOptionCON = If(chkOptionCON.Checked, 1, 0)
            .nKentou_W2 = If(chkKentou_W2.Checked, 1, 0)
        End With
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
