' Fills the ring result form's labels from a calculated ring record (t_R) and its judgement record
' (t_H). Either every result label shows "-" when both the module flag mMuhokyou.fSetMuhokyou and
' the record flag t_R.fFusaiyou are set, or it shows the size, the overall and per-item judgements
' and four groups of stress values. The labels are form state that persists between calls, so
' every branch writes each label's text and font style again rather than relying on what an
' earlier call left. Which detailed stress groups appear depends on nInpStress, on the result of
' Is_SetugouType_Ex, and on nSyu, mTeki.nchkMp and nSetugou.
Imports EGRing3.mdlEGRing
Partial Public Class frmShowRing
    Inherits Form

    ''' <summary>
    ''' Both records are only read here; ByRef passes them without copying their structures. The
    ''' method must run on the UI thread because it writes control properties directly.
    ''' </summary>
    Private Sub Show_Ring(ByRef t_R As typeR, ByRef t_H As typeH)
        Dim nSetugou As Short = t_H.inH.nSetugou
        Dim nSyu As Short = t_H.inH.indexSyubetu
        Dim iL0 As Double = t_H.iL0
        Dim sHantei As String = t_H.sAllHantei
        ' The result is a string compared against the pairs "〇_〇", "〇_×" and "×_〇" in the Select
        ' Case below. Its first half governs the "1" labels of the y group and its second half the
        ' "2" labels; any other string dashes the whole group.
        Dim set_hentei As String = Is_SetugouType_Ex(nSyu, nSetugou, iL0)

        ' The two flags are combined with And, so both are evaluated. Only when both are True does
        ' the form switch to this all-dash layout; if either is False, the full result branch
        ' below runs.
        If mMuhokyou.fSetMuhokyou And t_R.fFusaiyou Then
            ' The length values are held ×1000 smaller than shown. Assigning the Double product to
            ' Text relies on implicit conversion, so Lh = 0.25 displays as "250" with no fixed
            ' number of decimals.
            lblRingLh.Text = t_R.Lh * 1000#
            lblRingd.Text = t_R.d * 1000#
            lblRingE.Text = t_R.E * 1000#
            lblRingFW.Text = "-"
            ' With no size code to show on this path, the type label is built from d instead: d =
            ' 0.05 gives "50Φ".
            lblKatasiki.Text = CStr(t_R.d * 1000#) & "Φ"
            lblSouHantei.Text = "-"
            lblSouHantei.BackColor = Color.Transparent
            ' The per-item judgement labels go through the shared helper, so a "-" gets the same
            ' text and background treatment as on the normal path.
            lbl_Text_BackColor(lblDecision01, "-")
            lbl_Text_BackColor(lblDecision02, "-")
            lbl_Text_BackColor(lblDecision03, "-")
            lbl_Text_BackColor(lblDecision04, "-")
            lbl_Text_BackColor(lblDecision05, "-")
            lbl_Text_BackColor(lblDecision06, "-")
            lbl_Text_BackColor(lblDecision07, "-")
            lbl_Text_BackColor(lblDecision08, "-")
            lbl_Text_BackColor(lblDecision09, "-")
            lbl_Text_BackColor(lblDecision10, "-")
            lbl_Text_BackColor(lblDecision11, "-")
            lbl_Text_BackColor(lblDecision12, "-")
            lbl_Mhl.Text = "-"
            lbl_Mhtl.Text = "-"
            lbl_Mhfl.Text = "-"
            lbl_Qhl.Text = "-"
            lbl_RQhl.Text = "-"
            lbl_Mhy.Text = "-"
            lbl_Mhty.Text = "-"
            lbl_Mhfy.Text = "-"
            lbl_Qhy.Text = "-"
            lbl_RQhy.Text = "-"
            lbl_Mhp.Text = "-"
            lbl_Mhtp.Text = "-"
            lbl_Mhfp.Text = "-"
            lbl_Qhp.Text = "-"
            lbl_RQhp.Text = "-"
            lbl_Mhu.Text = "-"
            lbl_Mhtu.Text = "-"
            lbl_Mhfu.Text = "-"
            lbl_Qhu.Text = "-"
            lbl_RQhu.Text = "-"
            ' The Font is rebuilt as Regular before the text is cleared because the normal path
            ' may have underlined this label on an earlier call; setting only the text would leave
            ' the old underline on a dash.
            lbl_dMhl.Font = New Font(lbl_dMhl.Font, FontStyle.Regular)
            lbl_dMhl.Text = "-"
            lbl_dQhl.Font = New Font(lbl_dQhl.Font, FontStyle.Regular)
            lbl_dQhl.Text = "-"
            lbl_LMKT.Text = "-"
            lbl_LQKT.Text = "-"
            lbl_dMhy1.Font = New Font(lbl_dMhy1.Font, FontStyle.Regular)
            lbl_dMhy2.Font = New Font(lbl_dMhy2.Font, FontStyle.Regular)
            lbl_dQhy1.Font = New Font(lbl_dQhy1.Font, FontStyle.Regular)
            lbl_dQhy2.Font = New Font(lbl_dQhy2.Font, FontStyle.Regular)
            lbl_dMhy1.Text = "-"
            lbl_dMhy2.Text = "-"
            lbl_dQhy1.Text = "-"
            lbl_dQhy2.Text = "-"
            lbl_SMKT.Text = "-"
            lbl_SQKT.Text = "-"
            lbl_dMhp1.Font = New Font(lbl_dMhp1.Font, FontStyle.Regular)
            lbl_dMhp2.Font = New Font(lbl_dMhp2.Font, FontStyle.Regular)
            lbl_dQhp1.Font = New Font(lbl_dQhp1.Font, FontStyle.Regular)
            lbl_dQhp2.Font = New Font(lbl_dQhp2.Font, FontStyle.Regular)
            lbl_dMhp1.Text = "-"
            lbl_dMhp2.Text = "-"
            lbl_dQhp1.Text = "-"
            lbl_dQhp2.Text = "-"
            lbl_EMKT.Text = "-"
            lbl_EQKT.Text = "-"
            lbl_dMhu1.Font = New Font(lbl_dMhu1.Font, FontStyle.Regular)
            lbl_dMhu2.Font = New Font(lbl_dMhu2.Font, FontStyle.Regular)
            lbl_dQhu1.Font = New Font(lbl_dQhu1.Font, FontStyle.Regular)
            lbl_dQhu2.Font = New Font(lbl_dQhu2.Font, FontStyle.Regular)
            lbl_dMhu1.Text = "-"
            lbl_dMhu2.Text = "-"
            lbl_dQhu1.Text = "-"
            lbl_dQhu2.Text = "-"
            lbl_UMKT.Text = "-"
            lbl_UQKT.Text = "-"
            ' Decisions 13 to 15b are reset here as well, so no stale colour from a previous
            ' record remains beside the dashed stress values.
            lbl_Text_BackColor(lblDecision13, "-")
            lbl_Text_BackColor(lblDecision14, "-")
            lbl_Text_BackColor(lblDecision15, "-")
            lbl_Text_BackColor(lblDecision15b, "-")
        Else
            ' Normal path: the same ×1000 scaling as above; F_w is shown as stored.
            lblRingLh.Text = t_R.Lh * 1000#
            lblRingd.Text = t_R.d * 1000#
            lblRingE.Text = t_R.E * 1000#
            lblRingFW.Text = t_R.F_w
            ' In VB, comparing to vbNullString is True for both Nothing and "". An empty size code
            ' therefore shows the fixed text 適用外 instead of a blank label.
            If t_R.sDSizeNSF = vbNullString Then
                lblKatasiki.Text = "適用外"
            Else
                lblKatasiki.Text = t_R.sDSizeNSF
            End If
            ' Only the exact string "OK" gives the light green background. Any other value,
            ' including an empty one, is shown as "NG" on a light red background, so the label
            ' never displays a raw unexpected value.
            If sHantei = "OK" Then
                lblSouHantei.Text = sHantei
                lblSouHantei.BackColor = Color.FromArgb(&HC0, &HFF, &HC0)
            Else
                lblSouHantei.Text = "NG"
                lblSouHantei.BackColor = Color.FromArgb(&HFF, &HC0, &HC0)
            End If
            ' Each judgement string from t_R is passed unchanged to the helper, which sets both
            ' the label text and its background.
            lbl_Text_BackColor(lblDecision01, t_R.J01_DD_NG)
            lbl_Text_BackColor(lblDecision02, t_R.J02_HFT_NG)
            lbl_Text_BackColor(lblDecision03, t_R.J03_RA_NG)
            lbl_Text_BackColor(lblDecision04, t_R.J04_H_NG)
            lbl_Text_BackColor(lblDecision05, t_R.J05_RT_NG)
            lbl_Text_BackColor(lblDecision06, t_R.J06_E_NG)
            lbl_Text_BackColor(lblDecision07, t_R.J07_LH_NG)
            lbl_Text_BackColor(lblDecision08, t_R.J08_LHK_NG)
            lbl_Text_BackColor(lblDecision09, t_R.J09_P_NG)
            lbl_Text_BackColor(lblDecision10, t_R.J10_PP_NG)
            ' Decision 11 uses a different helper from the other eleven, so its field J11_JJ_AL is
            ' presented by its own rules.
            lbl_JJ_AL_Text_BackColor(lblDecision11, t_R.J11_JJ_AL)
            lbl_Text_BackColor(lblDecision12, t_R.J12_N_NG)

            ' A "-" in J13_L_NG hides the whole l group; any other value, OK or NG, shows the
            ' numbers. The decision label itself is written at the end of the method.
            If t_R.J13_L_NG = "-" Then
                lbl_Mhl.Text = "-"
                lbl_Mhtl.Text = "-"
                lbl_Mhfl.Text = "-"
                lbl_Qhl.Text = "-"
                lbl_RQhl.Text = "-"
            Else
                ' Stress values are scaled ×1000 and shown with one decimal: OE_Mhl = 0.0456 gives
                ' "45.6".
                lbl_Mhl.Text = Format(t_R.OE_Mhl * 1000, "0.0")
                lbl_Mhtl.Text = Format(t_R.OE_Mhtl * 1000, "0.0")
                lbl_Mhfl.Text = Format(t_R.OE_Mhfl * 1000, "0.0")
                lbl_Qhl.Text = Format(t_R.OE_Qhl * 1000, "0.0")
                ' RQhl is one tenth of Qhl on the same scale: OE_Qhl = 0.0123 gives Qhl "12.3" and
                ' RQhl "1.2" (0.0123 × 0.1 × 1000 = 1.23).
                lbl_RQhl.Text = Format(t_R.OE_Qhl * 0.1 * 1000, "0.0")
            End If

            ' J14_S_NG gates the y group in the same way as the l group above.
            If t_R.J14_S_NG = "-" Then
                lbl_Mhy.Text = "-"
                lbl_Mhty.Text = "-"
                lbl_Mhfy.Text = "-"
                lbl_Qhy.Text = "-"
                lbl_RQhy.Text = "-"
            Else
                lbl_Mhy.Text = Format(t_R.OE_Mhy * 1000, "0.0")
                lbl_Mhty.Text = Format(t_R.OE_Mhty * 1000, "0.0")
                lbl_Mhfy.Text = Format(t_R.OE_Mhfy * 1000, "0.0")
                lbl_Qhy.Text = Format(t_R.OE_Qhy * 1000, "0.0")
                lbl_RQhy.Text = Format(t_R.OE_Qhy * 0.1 * 1000, "0.0")
            End If

            ' The p group is gated by J15_U_NG, not by a p-named field; the u group below uses
            ' J15_U2_NG.
            If t_R.J15_U_NG = "-" Then
                lbl_Mhp.Text = "-"
                lbl_Mhtp.Text = "-"
                lbl_Mhfp.Text = "-"
                lbl_Qhp.Text = "-"
                lbl_RQhp.Text = "-"
            Else
                lbl_Mhp.Text = Format(t_R.OE_Mhp * 1000, "0.0")
                lbl_Mhtp.Text = Format(t_R.OE_Mhtp * 1000, "0.0")
                lbl_Mhfp.Text = Format(t_R.OE_Mhfp * 1000, "0.0")
                lbl_Qhp.Text = Format(t_R.OE_Qhp * 1000, "0.0")
                lbl_RQhp.Text = Format(t_R.OE_Qhp * 0.1 * 1000, "0.0")
            End If

            ' J15_U2_NG controls only these summary labels. The detailed u values further down are
            ' gated by nSyu, nchkMp and nSetugou instead.
            If t_R.J15_U2_NG = "-" Then
                lbl_Mhu.Text = "-"
                lbl_Mhtu.Text = "-"
                lbl_Mhfu.Text = "-"
                lbl_Qhu.Text = "-"
                lbl_RQhu.Text = "-"
            Else
                lbl_Mhu.Text = Format(t_R.OE_Mhu * 1000, "0.0")
                lbl_Mhtu.Text = Format(t_R.OE_Mhtu * 1000, "0.0")
                lbl_Mhfu.Text = Format(t_R.OE_Mhfu * 1000, "0.0")
                lbl_Qhu.Text = Format(t_R.OE_Qhu * 1000, "0.0")
                lbl_RQhu.Text = Format(t_R.OE_Qhu * 0.1 * 1000, "0.0")
            End If

            ' nInpStress = 1 marks input-stress mode: the heading gets a ★ prefix, and the values
            ' below come from the inp fields instead of the OH_d fields.
            If t_R.nInpStress = 1 Then
                lblStress.Text = "★孔位置応力"
            Else
                lblStress.Text = "孔位置応力"
            End If

            ' The i variables hold the value that each detailed label will show. The s variables
            ' hold the marker that decides whether that label is underlined.
            Dim iMhl, iQhl, iMhy1, iMhy2, iQhy1, iQhy2 As Double
            Dim iMhp1, iMhp2, iQhp1, iQhp2 As Double
            Dim iMhu1, iMhu2, iQhu1, iQhu2 As Double
            Dim sMhl, sQhl, sMhy1, sMhy2, sQhy1, sQhy2 As String
            Dim sMhp1, sMhp2, sQhp1, sQhp2 As String
            Dim sMhu1, sMhu2, sQhu1, sQhu2 As String
            ' Every marker starts as "", so on the computed path, where Check_Eq is never called,
            ' each "★" test below fails and the label is drawn Regular.
            sMhl = ""
            sQhl = ""
            sMhy1 = ""
            sMhy2 = ""
            sQhy1 = ""
            sQhy2 = ""
            sMhp1 = ""
            sMhp2 = ""
            sQhp1 = ""
            sQhp2 = ""
            sMhu1 = ""
            sMhu2 = ""
            sQhu1 = ""
            sQhu2 = ""

            ' In input mode, the displayed value is the inp field, and Check_Eq compares it with
            ' the matching OH_d value; a "★" result underlines that label. In computed mode, the
            ' OH_d values are shown directly and nothing is marked.
            If t_R.nInpStress = 1 Then
                '計算による発生応力値 
                iMhl = t_R.inpMhl
                iQhl = t_R.inpQhl
                iMhy1 = t_R.inpMhy1
                iMhy2 = t_R.inpMhy2
                iQhy1 = t_R.inpQhy1
                iQhy2 = t_R.inpQhy2
                iMhp1 = t_R.inpMhp1
                iMhp2 = t_R.inpMhp2
                iQhp1 = t_R.inpQhp1
                iQhp2 = t_R.inpQhp2
                '★表示をするステータス項目
                sMhl = Check_Eq(iMhl, t_R.OH_dMhl)
                sQhl = Check_Eq(iQhl, t_R.OH_dQhl)
                sMhy1 = Check_Eq(iMhy1, t_R.OH_dMhy1)
                sMhy2 = Check_Eq(iMhy2, t_R.OH_dMhy2)
                sQhy1 = Check_Eq(iQhy1, t_R.OH_dQhy1)
                sQhy2 = Check_Eq(iQhy2, t_R.OH_dQhy2)
                sMhp1 = Check_Eq(iMhp1, t_R.OH_dMhp1)
                sMhp2 = Check_Eq(iMhp2, t_R.OH_dMhp2)
                sQhp1 = Check_Eq(iQhp1, t_R.OH_dQhp1)
                sQhp2 = Check_Eq(iQhp2, t_R.OH_dQhp2)
                '計算による発生応力値
                iMhu1 = t_R.inpMhu1
                iMhu2 = t_R.inpMhu2
                iQhu1 = t_R.inpQhu1
                iQhu2 = t_R.inpQhu2
                '★表示をするステータス項目
                sMhu1 = Check_Eq(iMhu1, t_R.OH_dMhu1)
                sMhu2 = Check_Eq(iMhu2, t_R.OH_dMhu2)
                sQhu1 = Check_Eq(iQhu1, t_R.OH_dQhu1)
                sQhu2 = Check_Eq(iQhu2, t_R.OH_dQhu2)
            Else
                '孔位置応力
                '計算による発生応力値(孔位置応)
                iMhl = t_R.OH_dMhl
                iQhl = t_R.OH_dQhl
                iMhy1 = t_R.OH_dMhy1
                iMhy2 = t_R.OH_dMhy2
                iQhy1 = t_R.OH_dQhy1
                iQhy2 = t_R.OH_dQhy2
                iMhp1 = t_R.OH_dMhp1
                iMhp2 = t_R.OH_dMhp2
                iQhp1 = t_R.OH_dQhp1
                iQhp2 = t_R.OH_dQhp2

                ' The u values also come straight from OH_d here. Their markers stay empty, so the
                ' u labels are never underlined on this path.
                iMhu1 = t_R.OH_dMhu1
                iMhu2 = t_R.OH_dMhu2
                iQhu1 = t_R.OH_dQhu1
                iQhu2 = t_R.OH_dQhu2
            End If

            ' New Font(font, style) keeps the family and size but sets the style to exactly the
            ' one given. Underline therefore replaces any earlier style rather than adding to it,
            ' and the Else branch undoes an underline left by a previous call.
            If sMhl = "★" Then
                lbl_dMhl.Font = New Font(lbl_dMhl.Font, FontStyle.Underline)
            Else
                lbl_dMhl.Font = New Font(lbl_dMhl.Font, FontStyle.Regular)
            End If
            ' Displayed values use the ×1000, one-decimal format, whichever source they came from.
            lbl_dMhl.Text = Format(iMhl * 1000, "0.0")

            If sQhl = "★" Then
                lbl_dQhl.Font = New Font(lbl_dQhl.Font, FontStyle.Underline)
            Else
                lbl_dQhl.Font = New Font(lbl_dQhl.Font, FontStyle.Regular)
            End If
            lbl_dQhl.Text = Format(iQhl * 1000, "0.0")

            ' The l-group KT values are shown unscaled with two decimals, and they are written
            ' even when J13_L_NG is "-" and the stresses above are dashed.
            lbl_LMKT.Text = Format(t_R.dLMKT, "0.00")
            lbl_LQKT.Text = Format(t_R.dLQKT, "0.00")

            '■M・R機能追加 FFR計算通常　0-0
            Select Case set_hentei
                ' Both sides apply: all four y labels are filled, and each KT label shows the
                ' larger of its pair.
                Case "〇_〇"
                    If sMhy1 = "★" Then
                        lbl_dMhy1.Font = New Font(lbl_dMhy1.Font, FontStyle.Underline)
                    Else
                        lbl_dMhy1.Font = New Font(lbl_dMhy1.Font, FontStyle.Regular)
                    End If
                    lbl_dMhy1.Text = Format(iMhy1 * 1000, "0.0")

                    If sMhy2 = "★" Then
                        lbl_dMhy2.Font = New Font(lbl_dMhy2.Font, FontStyle.Underline)
                    Else
                        lbl_dMhy2.Font = New Font(lbl_dMhy2.Font, FontStyle.Regular)
                    End If
                    lbl_dMhy2.Text = Format(iMhy2 * 1000, "0.0")

                    If sQhy1 = "★" Then
                        lbl_dQhy1.Font = New Font(lbl_dQhy1.Font, FontStyle.Underline)
                    Else
                        lbl_dQhy1.Font = New Font(lbl_dQhy1.Font, FontStyle.Regular)
                    End If
                    lbl_dQhy1.Text = Format(iQhy1 * 1000, "0.0")

                    If sQhy2 = "★" Then
                        lbl_dQhy2.Font = New Font(lbl_dQhy2.Font, FontStyle.Underline)
                    Else
                        lbl_dQhy2.Font = New Font(lbl_dQhy2.Font, FontStyle.Regular)
                    End If
                    lbl_dQhy2.Text = Format(iQhy2 * 1000, "0.0")


                    ' Ties take the second value: dSMKT1 = dSMKT2 = 0.8 shows dSMKT2 as "0.80",
                    ' which prints the same text.
                    If t_R.dSMKT1 > t_R.dSMKT2 Then
                        lbl_SMKT.Text = Format(t_R.dSMKT1, "0.00")
                    Else
                        lbl_SMKT.Text = Format(t_R.dSMKT2, "0.00")
                    End If
                    If t_R.dSQKT1 > t_R.dSQKT2 Then
                        lbl_SQKT.Text = Format(t_R.dSQKT1, "0.00")
                    Else
                        lbl_SQKT.Text = Format(t_R.dSQKT2, "0.00")
                    End If
                ' Only side 1 applies: the "1" labels are filled and side 2 is reset to Regular
                ' "-". The KT labels show side 1 directly, with no comparison.
                Case "〇_×"
                    If sMhy1 = "★" Then
                        lbl_dMhy1.Font = New Font(lbl_dMhy1.Font, FontStyle.Underline)
                    Else
                        lbl_dMhy1.Font = New Font(lbl_dMhy1.Font, FontStyle.Regular)
                    End If
                    lbl_dMhy1.Text = Format(iMhy1 * 1000, "0.0")

                    If sQhy1 = "★" Then
                        lbl_dQhy1.Font = New Font(lbl_dQhy1.Font, FontStyle.Underline)
                    Else
                        lbl_dQhy1.Font = New Font(lbl_dQhy1.Font, FontStyle.Regular)
                    End If
                    lbl_dQhy1.Text = Format(iQhy1 * 1000, "0.0")

                    ' The side-2 fonts are reset before dashing because an earlier "〇_〇" call may
                    ' have underlined them.
                    lbl_dMhy2.Font = New Font(lbl_dMhy2.Font, FontStyle.Regular)
                    lbl_dQhy2.Font = New Font(lbl_dQhy2.Font, FontStyle.Regular)
                    lbl_dMhy2.Text = "-"
                    lbl_dQhy2.Text = "-"
                    lbl_SMKT.Text = Format(t_R.dSMKT1, "0.00")
                    lbl_SQKT.Text = Format(t_R.dSQKT1, "0.00")
                ' The mirror case of "〇_×": side 2 is filled, side 1 is reset, and the KT labels
                ' take the side-2 values.
                Case "×_〇"
                    If sMhy2 = "★" Then
                        lbl_dMhy2.Font = New Font(lbl_dMhy2.Font, FontStyle.Underline)
                    Else
                        lbl_dMhy2.Font = New Font(lbl_dMhy2.Font, FontStyle.Regular)
                    End If
                    lbl_dMhy2.Text = Format(iMhy2 * 1000, "0.0")

                    If sQhy2 = "★" Then
                        lbl_dQhy2.Font = New Font(lbl_dQhy2.Font, FontStyle.Underline)
                    Else
                        lbl_dQhy2.Font = New Font(lbl_dQhy2.Font, FontStyle.Regular)
                    End If
                    lbl_dQhy2.Text = Format(iQhy2 * 1000, "0.0")

                    lbl_dMhy1.Font = New Font(lbl_dMhy1.Font, FontStyle.Regular)
                    lbl_dQhy1.Font = New Font(lbl_dQhy1.Font, FontStyle.Regular)
                    lbl_dMhy1.Text = "-"
                    lbl_dQhy1.Text = "-"

                    lbl_SMKT.Text = Format(t_R.dSMKT2, "0.00")
                    lbl_SQKT.Text = Format(t_R.dSQKT2, "0.00")
                ' Any other result string, including an empty one, dashes the whole y group and
                ' its KT labels.
                Case Else
                    lbl_dMhy1.Font = New Font(lbl_dMhy1.Font, FontStyle.Regular)
                    lbl_dMhy2.Font = New Font(lbl_dMhy2.Font, FontStyle.Regular)
                    lbl_dQhy1.Font = New Font(lbl_dQhy1.Font, FontStyle.Regular)
                    lbl_dQhy2.Font = New Font(lbl_dQhy2.Font, FontStyle.Regular)
                    lbl_dMhy1.Text = "-"
                    lbl_dMhy2.Text = "-"
                    lbl_dQhy1.Text = "-"
                    lbl_dQhy2.Text = "-"

                    lbl_SMKT.Text = "-"
                    lbl_SQKT.Text = "-"
            End Select
            '■M・R機能追加 FFR計算通常　0-0 end

            If nSyu = 0 Then
                ' The p and u detail groups are shown only when nSyu is 0, nchkMp is 1 and
                ' nSetugou is between 0 and 11 inclusive. Each failing condition leads to an
                ' identical dash-and-reset block, so all three blocks must be kept in step when
                ' labels are added.
                If mTeki.nchkMp = 1 Then
                    Select Case nSetugou
                        Case 0 To 11
                            ' Unlike the y group, both sides of p and u are always shown together
                            ' here; there is no one-sided case.
                            If sMhp1 = "★" Then
                                lbl_dMhp1.Font = New Font(lbl_dMhp1.Font, FontStyle.Underline)
                            Else
                                lbl_dMhp1.Font = New Font(lbl_dMhp1.Font, FontStyle.Regular)
                            End If
                            lbl_dMhp1.Text = Format(iMhp1 * 1000, "0.0")

                            If sMhp2 = "★" Then
                                lbl_dMhp2.Font = New Font(lbl_dMhp2.Font, FontStyle.Underline)
                            Else
                                lbl_dMhp2.Font = New Font(lbl_dMhp2.Font, FontStyle.Regular)
                            End If
                            lbl_dMhp2.Text = Format(iMhp2 * 1000, "0.0")

                            If sQhp1 = "★" Then
                                lbl_dQhp1.Font = New Font(lbl_dQhp1.Font, FontStyle.Underline)
                            Else
                                lbl_dQhp1.Font = New Font(lbl_dQhp1.Font, FontStyle.Regular)
                            End If
                            lbl_dQhp1.Text = Format(iQhp1 * 1000, "0.0")

                            If sQhp2 = "★" Then
                                lbl_dQhp2.Font = New Font(lbl_dQhp2.Font, FontStyle.Underline)
                            Else
                                lbl_dQhp2.Font = New Font(lbl_dQhp2.Font, FontStyle.Regular)
                            End If
                            lbl_dQhp2.Text = Format(iQhp2 * 1000, "0.0")

                            ' As in the y group, the E labels take the larger of each pair, and
                            ' ties fall to the second value.
                            If t_R.dEMKT1 > t_R.dEMKT2 Then
                                lbl_EMKT.Text = Format(t_R.dEMKT1, "0.00")
                            Else
                                lbl_EMKT.Text = Format(t_R.dEMKT2, "0.00")
                            End If
                            If t_R.dEQKT1 > t_R.dEQKT2 Then
                                lbl_EQKT.Text = Format(t_R.dEQKT1, "0.00")
                            Else
                                lbl_EQKT.Text = Format(t_R.dEQKT2, "0.00")
                            End If

                            If sMhu1 = "★" Then
                                lbl_dMhu1.Font = New Font(lbl_dMhu1.Font, FontStyle.Underline)
                            Else
                                lbl_dMhu1.Font = New Font(lbl_dMhu1.Font, FontStyle.Regular)
                            End If
                            lbl_dMhu1.Text = Format(iMhu1 * 1000, "0.0")

                            If sMhu2 = "★" Then
                                lbl_dMhu2.Font = New Font(lbl_dMhu2.Font, FontStyle.Underline)
                            Else
                                lbl_dMhu2.Font = New Font(lbl_dMhu2.Font, FontStyle.Regular)
                            End If
                            lbl_dMhu2.Text = Format(iMhu2 * 1000, "0.0")

                            If sQhu1 = "★" Then
                                lbl_dQhu1.Font = New Font(lbl_dQhu1.Font, FontStyle.Underline)
                            Else
                                lbl_dQhu1.Font = New Font(lbl_dQhu1.Font, FontStyle.Regular)
                            End If
                            lbl_dQhu1.Text = Format(iQhu1 * 1000, "0.0")

                            If sQhu2 = "★" Then
                                lbl_dQhu2.Font = New Font(lbl_dQhu2.Font, FontStyle.Underline)
                            Else
                                lbl_dQhu2.Font = New Font(lbl_dQhu2.Font, FontStyle.Regular)
                            End If
                            lbl_dQhu2.Text = Format(iQhu2 * 1000, "0.0")

                            ' The same larger-of rule applies to the u KT pair: duMKT1 = 1.2 and
                            ' duMKT2 = 0.9 shows "1.20".
                            If t_R.duMKT1 > t_R.duMKT2 Then
                                lbl_UMKT.Text = Format(t_R.duMKT1, "0.00")
                            Else
                                lbl_UMKT.Text = Format(t_R.duMKT2, "0.00")
                            End If
                            If t_R.duQKT1 > t_R.duQKT2 Then
                                lbl_UQKT.Text = Format(t_R.duQKT1, "0.00")
                            Else
                                lbl_UQKT.Text = Format(t_R.duQKT2, "0.00")
                            End If
                        ' For example, nSetugou = 12 with nSyu = 0 and nchkMp = 1 falls here and
                        ' dashes both detail groups.
                        Case Else
                            lbl_dMhp1.Font = New Font(lbl_dMhp1.Font, FontStyle.Regular)
                            lbl_dMhp2.Font = New Font(lbl_dMhp2.Font, FontStyle.Regular)
                            lbl_dQhp1.Font = New Font(lbl_dQhp1.Font, FontStyle.Regular)
                            lbl_dQhp2.Font = New Font(lbl_dQhp2.Font, FontStyle.Regular)
                            lbl_dMhp1.Text = "-"
                            lbl_dMhp2.Text = "-"
                            lbl_dQhp1.Text = "-"
                            lbl_dQhp2.Text = "-"

                            lbl_EMKT.Text = "-"
                            lbl_EQKT.Text = "-"

                            lbl_dMhu1.Font = New Font(lbl_dMhu1.Font, FontStyle.Regular)
                            lbl_dMhu2.Font = New Font(lbl_dMhu2.Font, FontStyle.Regular)
                            lbl_dQhu1.Font = New Font(lbl_dQhu1.Font, FontStyle.Regular)
                            lbl_dQhu2.Font = New Font(lbl_dQhu2.Font, FontStyle.Regular)
                            lbl_dMhu1.Text = "-"
                            lbl_dMhu2.Text = "-"
                            lbl_dQhu1.Text = "-"
                            lbl_dQhu2.Text = "-"

                            lbl_UMKT.Text = "-"
                            lbl_UQKT.Text = "-"
                    End Select

                Else
                    ' When nchkMp is not 1, the same reset as the Case Else block runs; fonts are
                    ' restored to Regular first so no underline from an earlier record survives.
                    lbl_dMhp1.Font = New Font(lbl_dMhp1.Font, FontStyle.Regular)
                    lbl_dMhp2.Font = New Font(lbl_dMhp2.Font, FontStyle.Regular)
                    lbl_dQhp1.Font = New Font(lbl_dQhp1.Font, FontStyle.Regular)
                    lbl_dQhp2.Font = New Font(lbl_dQhp2.Font, FontStyle.Regular)
                    lbl_dMhp1.Text = "-"
                    lbl_dMhp2.Text = "-"
                    lbl_dQhp1.Text = "-"
                    lbl_dQhp2.Text = "-"

                    lbl_EMKT.Text = "-"
                    lbl_EQKT.Text = "-"

                    lbl_dMhu1.Font = New Font(lbl_dMhu1.Font, FontStyle.Regular)
                    lbl_dMhu2.Font = New Font(lbl_dMhu2.Font, FontStyle.Regular)
                    lbl_dQhu1.Font = New Font(lbl_dQhu1.Font, FontStyle.Regular)
                    lbl_dQhu2.Font = New Font(lbl_dQhu2.Font, FontStyle.Regular)
                    lbl_dMhu1.Text = "-"
                    lbl_dMhu2.Text = "-"
                    lbl_dQhu1.Text = "-"
                    lbl_dQhu2.Text = "-"

                    lbl_UMKT.Text = "-"
                    lbl_UQKT.Text = "-"

                End If
            Else

                ' When nSyu is not 0, the reset is the same again, regardless of nchkMp or
                ' nSetugou.
                lbl_dMhp1.Font = New Font(lbl_dMhp1.Font, FontStyle.Regular)
                lbl_dMhp2.Font = New Font(lbl_dMhp2.Font, FontStyle.Regular)
                lbl_dQhp1.Font = New Font(lbl_dQhp1.Font, FontStyle.Regular)
                lbl_dQhp2.Font = New Font(lbl_dQhp2.Font, FontStyle.Regular)
                lbl_dMhp1.Text = "-"
                lbl_dMhp2.Text = "-"
                lbl_dQhp1.Text = "-"
                lbl_dQhp2.Text = "-"

                lbl_EMKT.Text = "-"
                lbl_EQKT.Text = "-"

                lbl_dMhu1.Font = New Font(lbl_dMhu1.Font, FontStyle.Regular)
                lbl_dMhu2.Font = New Font(lbl_dMhu2.Font, FontStyle.Regular)
                lbl_dQhu1.Font = New Font(lbl_dQhu1.Font, FontStyle.Regular)
                lbl_dQhu2.Font = New Font(lbl_dQhu2.Font, FontStyle.Regular)
                lbl_dMhu1.Text = "-"
                lbl_dMhu2.Text = "-"
                lbl_dQhu1.Text = "-"
                lbl_dQhu2.Text = "-"

                lbl_UMKT.Text = "-"
                lbl_UQKT.Text = "-"
            End If
            ' The judgement labels for groups 13 to 15 are written last, after all detail values,
            ' using the same fields that gated the summary groups above.
            lbl_Text_BackColor(lblDecision13, t_R.J13_L_NG)
            lbl_Text_BackColor(lblDecision14, t_R.J14_S_NG)
            lbl_Text_BackColor(lblDecision15, t_R.J15_U_NG)
            ' lblDecision15b shows the u2 decision on this path.
            lbl_Text_BackColor(lblDecision15b, t_R.J15_U2_NG)
        End If

    End Sub
End Class
