Partial Public Class frmShowRing
    Inherits System.Windows.Forms.Form

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' ShowDialog returns this value to the caller, so it is set before the form closes.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The caller receives Cancel from ShowDialog and can tell this apart from OK.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmShowRing_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' frm_MQView may never have been created, so a Nothing check comes before Dispose.
        If frm_MQView Is Nothing Then
            Exit Sub
        End If

        ' The view is disposed on every close of this dialog, however it was closed. Showing it
        ' again needs a new instance.
        frm_MQView.Dispose()

    End Sub

    Private Sub frmShowRing_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The button appears only when nOptionON is exactly 1 and fOpt_Kobetu is any nonzero
        ' value. VB's And evaluates both operands, unlike AndAlso.
        If mKankyou.nOptionON = 1 And mKankyou.fOpt_Kobetu <> 0 Then
            btnInpStress.Visible = True
        Else
            btnInpStress.Visible = False
        End If

        ' Zero hides the ultimate moment and shear readouts, and any nonzero value shows them.
        ' Both branches set every label explicitly, so the outcome does not depend on designer
        ' defaults. The two lists must stay identical.
        If mTeki.nchkSaidaiMu = 0 Then
            ReadoutP2Label.Visible = False
            ReadoutP21Label.Visible = False
            ReadoutP22Label.Visible = False
            ReadoutHr1Label.Visible = False
            ReadoutHr2Label.Visible = False
            ReadoutHr3Label.Visible = False
            ReadoutHr4Label.Visible = False
            ReadoutHr5Label.Visible = False
            ReadoutHh1aLabel.Visible = False
            ReadoutHh2aLabel.Visible = False
            ReadoutHh1bLabel.Visible = False
            ReadoutHh2bLabel.Visible = False
            ReadoutUMLabel.Visible = False
            ReadoutUQLabel.Visible = False
            ReadoutMhuLabel.Visible = False
            ReadoutMhtuLabel.Visible = False
            ReadoutMhfuLabel.Visible = False
            ReadoutQhuLabel.Visible = False
            ReadoutRqhuLabel.Visible = False
            lblUSimbola.Visible = False
            ReadoutDmhu1Label.Visible = False
            ReadoutDqhu1Label.Visible = False
            lblUSimbolb.Visible = False
            ReadoutDmhu2Label.Visible = False
            ReadoutDqhu2Label.Visible = False
            ReadoutUmktLabel.Visible = False
            ReadoutUqktLabel.Visible = False
            lblDecision15b.Visible = False
        Else
            ReadoutP2Label.Visible = True
            ReadoutP21Label.Visible = True
            ReadoutP22Label.Visible = True
            ReadoutHr1Label.Visible = True
            ReadoutHr2Label.Visible = True
            ReadoutHr3Label.Visible = True
            ReadoutHr4Label.Visible = True
            ReadoutHr5Label.Visible = True
            ReadoutHh1aLabel.Visible = True
            ReadoutHh2aLabel.Visible = True
            ReadoutHh1bLabel.Visible = True
            ReadoutHh2bLabel.Visible = True
            ReadoutUMLabel.Visible = True
            ReadoutUQLabel.Visible = True
            ReadoutMhuLabel.Visible = True
            ReadoutMhtuLabel.Visible = True
            ReadoutMhfuLabel.Visible = True
            ReadoutQhuLabel.Visible = True
            ReadoutRqhuLabel.Visible = True
            lblUSimbola.Visible = True
            ReadoutDmhu1Label.Visible = True
            ReadoutDqhu1Label.Visible = True
            lblUSimbolb.Visible = True
            ReadoutDmhu2Label.Visible = True
            ReadoutDqhu2Label.Visible = True
            ReadoutUmktLabel.Visible = True
            ReadoutUqktLabel.Visible = True
            lblDecision15b.Visible = True
        End If

        ' 梁条件: the beam that the rings belong to, in the words of the printed sheet (Get_InfoHari).
        With iH
            lblHariSyubetu.Text = Choose(.inH.indexSyubetu + 1, "大梁", "小梁", "片持ち梁")
            lblHariSign.Text = .inH.sSign
            lblHariSize.Text = .inH.sMHariSize
            lblHariLo.Text = Format(.iL0 * 1000, "#,###.#")
            lblHariFW.Text = CStr(.inH.MFw)
        End With


    End Sub


End Class
