' Dialog that shows one beam's ring-related results. On load it sets which controls are visible
' from global option values (mKankyou, mTeki) and fills the beam-condition labels from iH. The OK
' button closes it with DialogResult.OK so a ShowDialog caller can read the outcome. Closing also
' disposes frm_MQView when that variable is set.
Partial Public Class frmShowRing
    Inherits System.Windows.Forms.Form

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmShowRing_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' frm_MQView may never have been assigned, and calling Dispose on Nothing would throw a
        ' NullReferenceException.
        If frm_MQView Is Nothing Then
            Exit Sub
        End If

        frm_MQView.Dispose()

    End Sub

    Private Sub frmShowRing_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The stress-input button shows only when nOptionON is exactly 1 and fOpt_Kobetu is
        ' nonzero. For example, 1 and 0 hides it. Because And is used instead of AndAlso, both
        ' comparisons are always evaluated.
        If mKankyou.nOptionON = 1 And mKankyou.fOpt_Kobetu <> 0 Then
            btnInpStress.Visible = True
        Else
            btnInpStress.Visible = False
        End If

        ' An nchkSaidaiMu of 0 hides this group of labels, and any other value shows them. Both
        ' branches list the same 28 labels, so a label added to one branch must also be added to
        ' the other.
        If mTeki.nchkSaidaiMu = 0 Then
            lblP2.Visible = False
            lblP21.Visible = False
            lblP22.Visible = False
            lblU_HR1.Visible = False
            lblU_HR2.Visible = False
            lblU_HR3.Visible = False
            lblU_HR4.Visible = False
            lblU_HR5.Visible = False
            lblU_HH1a.Visible = False
            lblU_HH2a.Visible = False
            lblU_HH1b.Visible = False
            lblU_HH2b.Visible = False
            lblU_M.Visible = False
            lblU_Q.Visible = False
            lbl_Mhu.Visible = False
            lbl_Mhtu.Visible = False
            lbl_Mhfu.Visible = False
            lbl_Qhu.Visible = False
            lbl_RQhu.Visible = False
            lblUSimbola.Visible = False
            lbl_dMhu1.Visible = False
            lbl_dQhu1.Visible = False
            lblUSimbolb.Visible = False
            lbl_dMhu2.Visible = False
            lbl_dQhu2.Visible = False
            lbl_UMKT.Visible = False
            lbl_UQKT.Visible = False
            lblDecision15b.Visible = False
        Else
            lblP2.Visible = True
            lblP21.Visible = True
            lblP22.Visible = True
            lblU_HR1.Visible = True
            lblU_HR2.Visible = True
            lblU_HR3.Visible = True
            lblU_HR4.Visible = True
            lblU_HR5.Visible = True
            lblU_HH1a.Visible = True
            lblU_HH2a.Visible = True
            lblU_HH1b.Visible = True
            lblU_HH2b.Visible = True
            lblU_M.Visible = True
            lblU_Q.Visible = True
            lbl_Mhu.Visible = True
            lbl_Mhtu.Visible = True
            lbl_Mhfu.Visible = True
            lbl_Qhu.Visible = True
            lbl_RQhu.Visible = True
            lblUSimbola.Visible = True
            lbl_dMhu1.Visible = True
            lbl_dQhu1.Visible = True
            lblUSimbolb.Visible = True
            lbl_dMhu2.Visible = True
            lbl_dQhu2.Visible = True
            lbl_UMKT.Visible = True
            lbl_UQKT.Visible = True
            lblDecision15b.Visible = True
        End If

        ' 梁条件: the beam that the rings belong to, in the words of the printed sheet (Get_InfoHari).
        With iH
            ' Choose is 1-based, so indexSyubetu values 0, 1 and 2 pick the three beam types. Any
            ' other index makes Choose return Nothing.
            lblHariSyubetu.Text = Choose(.inH.indexSyubetu + 1, "大梁", "小梁", "片持ち梁")
            lblHariSign.Text = .inH.sSign
            lblHariSize.Text = .inH.sMHariSize
            ' The value of iL0 is scaled by 1000 before formatting. For example, 6.2505 becomes
            ' 6250.5 and shows as "6,250.5". A zero length formats as empty text under this
            ' all-"#" pattern.
            lblHariLo.Text = Format(.iL0 * 1000, "#,###.#")
            lblHariFW.Text = CStr(.inH.MFw)
        End With


    End Sub


End Class
