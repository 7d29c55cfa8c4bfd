''' <summary>
''' Option for the flange limit size of the ring tables (mKankyou.nOptionRingF, 0 = the
''' table's own value, 1 to 4 = F 325, 355, 385 and 440). OK stores it in [OPTION] RINGF, where
''' Load_Ini reads it, and the caller recalculates every beam.
''' </summary>
Public Class dlgOption

    ' The caller shows the default instance again and again, so the stored value is put back in
    ' each time the dialog becomes visible.
    Private Sub dlgOption_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then cmbRingF.SelectedIndex = mKankyou.nOptionRingF
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        mKankyou.nOptionRingF = cmbRingF.SelectedIndex
        WritePrivateProfileString("OPTION", "RINGF", CStr(mKankyou.nOptionRingF), sInifileName)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
