' Checks whether a ring listed in mTokuList can be fitted to the beam section described by t_H,
' and records the verdict and the ring's capacities in t_R. It first records fixed NG codes. It
' then derives a_Hp and a total bSuperLongTotalP from the main, left or right section and passes
' them with the spans to the Calc_* routines that fill the t_R.OH_* demand fields. Next it picks
' the section the ring sits on and tries each ring variant (t_hai) against each hole stage
' (t_han): it computes the OE_* capacities and runs the size, fit, end, joint and force checks,
' and each failure appends a code to strHantei2. The first combination with no codes sets sHantei
' to "OK" and stops the search, and the demand-to-capacity ratios are then written from the last
' capacities computed. The module state mTeki and mTokuList supplies the limits and switches
' throughout.
Option Strict Off
Option Explicit On

Imports System.Math

Partial Module mdlEGRing

    ''' <summary>
    ''' Both arguments are ByRef and both are written. t_R receives every J*_NG code, the OE_*
    ''' capacities, the OH_* demands, sHantei and the ratio fields. t_H gets Mpx set to 0 and, when
    ''' the axial check is on, inH.dTotalStress_01. t_R.d, Lh, E, fInsosei, nTokuListNo and, when
    ''' nInpStress = 1, the inp* stresses must already be filled before the call, since all of them
    ''' are read here.
    ''' </summary>
    Public Sub Check_TokuRing(ByRef t_H As typeH, ByRef t_R As typeR)

        Dim a_Hp As Double
        Dim a_Hp2 As Double
        Dim a_Hp3 As Double
        ' Sum of the flange term B·tf·(D − tf) and the web term tw/4·(D − 2tf)², each multiplied
        ' by its strength, 1.1 and 1000, for whichever section nMaxSide selects; it is passed to
        ' Is_SuperLong and to every Calc_Mhy_Qhy and Calc_Mhp_Qhp call.
        Dim bSuperLongTotalP As Double
        Dim dFf As Double
        Dim dFw As Double
        Dim nHNG As Short
        Dim dRD As Double
        Dim dRB As Double
        Dim dBEVEL As Double
        Dim dRH As Double
        Dim dRTw As Double
        Dim dRTf As Double
        Dim dFillet As Double
        Dim MLE As Double
        Dim QLE As Double
        Dim MyRE1 As Double
        Dim MyRE2 As Double
        Dim QyRE1 As Double
        Dim QyRE2 As Double
        Dim MpRE1 As Double
        Dim MpRE2 As Double
        Dim QPRE1 As Double
        Dim QPRE2 As Double
        Dim MuRE1 As Double
        Dim MuRE2 As Double
        Dim QuRE1 As Double
        Dim QuRE2 As Double
        Dim b_Mhyb As Double
        Dim d_E1 As Double
        Dim d_E2 As Double
        Dim b_Ep As Double
        Dim b_Ec As Double
        Dim a As Double
        Dim b As Double
        Dim c As Double
        Dim d As Double
        Dim e As Double
        Dim f As Double
        Dim g As Double
        Dim h As Double
        Dim i As Double
        Dim l As Double
        Dim m As Double
        Dim n As Double
        Dim o As Double
        Dim p As Double
        Dim s As Double
        Dim u As Double
        Dim v As Double
        Dim w As Double
        Dim x As Double
        Dim t_hai As Short
        Dim cnt As Integer
        Dim strTemp As String = ""
        Dim strTemp1 As String = ""
        Dim sH As System.Text.StringBuilder
        Dim strData As String
        Dim strDataSplit() As String
        Dim strHantei(1) As String
        ' Wall-thickness bounds for the two ring variants, indexed by t_hai; inside the loop only
        ' the slot of the current variant is filled from the list entry.
        Dim nWt_Min(1) As Short
        Dim nWt_Max(1) As Short
        ' Wall-thickness bounds for up to four hole stages, indexed by t_han and refilled from the
        ' list entry on every pass; x must lie inside both these bounds and the variant bounds to
        ' pass.
        Dim nTWt_Min(3) As Short
        Dim nTWt_Max(3) As Short
        Dim dR_t(1) As Double
        Dim dR_SizeW(1) As Double
        Dim strRank As String
        ' One verdict string per hole stage. Each failed check appends a space and its code, so a
        ' stage whose string is still empty, or still Nothing (which VB compares equal to ""), has
        ' passed every check that appends.
        Dim strHantei2(3) As String
        Dim dLh As Double
        Dim dRh_Len As Double
        Dim nHTP As Short
        Dim nANT As Short
        Dim nSTP As Short
        Dim nLTP As Short
        Dim nLKTP As Short
        Dim nRKTP As Short
        Dim a_Hl As Double
        Dim a_Hy1 As Double
        Dim dLong_w As Double
        Dim dQL As Double
        Dim dML As Double
        Dim a_Hp1 As Double
        Dim nMaxSide As Short
        Dim nRingSide As Short
        Dim dLStA As Double
        Dim dLStE As Double
        Dim dLRStA As Double
        Dim dLRStE As Double
        Dim t_bf As String = ""
        Dim a_d1 As Double
        Dim a_d2 As Double
        ' Per-variant failure flags indexed by t_hai: 1 marks that the named check failed for that
        ' ring variant, and the default 0 that it did not.
        Dim bFLHK(1) As Short
        Dim bFP(1) As Short
        Dim bFDD(1) As Short
        Dim bFHFT(1) As Short
        Dim bFRA(1) As Short
        Dim bFNa(1) As Short
        Dim bFInsoE(1) As Short
        Dim bFLH(1) As Short
        Dim bFJJ(1) As Short
        Dim bFN(1) As Short
        Dim bFRT(1) As Short
        ' Per-variant capacity copies taken from the OE_* fields after each strength calculation;
        ' each array's letters follow the field it copies (OE_Mhl into dML_KT, OE_Mhty into
        ' dMTy_KT, and so on), and Calc_MQ reads these copies in the force checks.
        Dim dML_KT(1) As Double
        Dim dMTL_KT(1) As Double
        Dim dMFL_KT(1) As Double
        Dim dQL_KT(1) As Double
        Dim dMy_KT(1) As Double
        Dim dMTy_KT(1) As Double
        Dim dMFy_KT(1) As Double
        Dim dQy_KT(1) As Double
        Dim dMP_KT(1) As Double
        Dim dMTP_KT(1) As Double
        Dim dMFP_KT(1) As Double
        Dim dQP_KT(1) As Double
        Dim dMu_KT(1) As Double
        Dim dMTu_KT(1) As Double
        Dim dMFu_KT(1) As Double
        Dim dQu_KT(1) As Double
        ' Tri-state results of the force checks per variant: 1 failed, 0 passed, -1 not checked
        ' because the case does not apply.
        Dim bFML_KT(1) As Short
        Dim bFMy_KT(1) As Short
        Dim bFMP_KT(1) As Short
        Dim bFMu_KT(1) As Short
        Dim nLTan As Short
        Dim nRTan As Short
        Dim nTTP As Short
        Dim nRTP As Short
        Dim nSTKTP As Short
        Dim nLRTP As Short
        Dim strErrMsg As String = ""

        sH = New System.Text.StringBuilder(1024)

        ' t_R.R must be set before the strength formulas, which all depend on it: a = t_R.R / dRH,
        ' and the R + dPr terms in p and s. For t_R.d = 0.3, R = 0.15.
        t_R.R = t_R.d / 2
        w = t_R.d * 1000

        Dim dRDblT As Double
        Dim tmp_D As Double
        Dim tmp_h As Double
        Dim tmp_B As Double
        Dim tmp_Be As Double
        Dim tmp_dMinusMFw As Double
        Dim tmp_LF As Double
        Dim tmp_RF As Double
        Dim tmp_iL1 As Double
        Dim tmp_iL3 As Double
        Dim tmp_iL5 As Double
        Dim tmp_iL7 As Double
        Dim tmp_iL2 As Double
        Dim tmp_iL4 As Double
        Dim tmp_iL6 As Double
        Dim tmp_iL8 As Double
        Dim strHantei0 As String
        Dim nTTPMax As Integer
        Dim nRTPMax As Integer
        Dim nSuperLong As Integer

        '各部材のフランジまたはウェブ応力度
        With t_H.inH
            ' With nchkHybrid = 1 the flange strengths MFf, LFf and RFf feed the flange-side
            ' terms; otherwise the web strengths stand in for them. The web terms always read MFw,
            ' LFw and RFw straight from inH.
            If .nchkHybrid = 1 Then
                tmp_dMinusMFw = .MFf
                tmp_LF = .LFf
                tmp_RF = .RFf
            Else
                tmp_dMinusMFw = .MFw
                tmp_LF = .LFw
                tmp_RF = .RFw
            End If
            ' The span pieces are copied once, so the end-condition tests below read the same
            ' values in the nchkNoWeb branch and in the normal branch.
            tmp_iL1 = .iL1
            tmp_iL3 = .iL3
            tmp_iL5 = .iL5
            tmp_iL7 = .iL7
            tmp_iL2 = .iL2
            tmp_iL4 = .iL4
            tmp_iL6 = .iL6
            tmp_iL8 = .iL8
        End With

        ' A code already set on t_R before this call marks both ring variants and is written into
        ' all four stage strings. Concatenating onto Nothing yields " LHK_NG", so no stage can
        ' later come out empty and reach "OK".
        If t_R.J08_LHK_NG = "LHK_NG" Then
            bFLHK(0) = 1
            bFLHK(1) = 1
            strHantei2(0) = strHantei2(0) & " " & t_R.J08_LHK_NG
            strHantei2(1) = strHantei2(1) & " " & t_R.J08_LHK_NG
            strHantei2(2) = strHantei2(2) & " " & t_R.J08_LHK_NG
            strHantei2(3) = strHantei2(3) & " " & t_R.J08_LHK_NG
        End If

        ' Same handling as the LHK code: P_NG seeds every stage string, which blocks every
        ' combination.
        If t_R.J09_P_NG = "P_NG" Then
            bFP(0) = 1
            bFP(1) = 1
            strHantei2(0) = strHantei2(0) & " " & t_R.J09_P_NG
            strHantei2(1) = strHantei2(1) & " " & t_R.J09_P_NG
            strHantei2(2) = strHantei2(2) & " " & t_R.J09_P_NG
            strHantei2(3) = strHantei2(3) & " " & t_R.J09_P_NG
        End If

        ' t_R.d·1000 must match one of the listed sizes exactly and must also not exceed
        ' mTeki.dd_600. For example, d = 0.3 gives 300, which is listed, so it passes unless
        ' dd_600 is below 300; d = 0.32 gives 320, which is not listed, so the result is H_NG.
        Select Case (t_R.d * 1000)
            Case 100, 125, 150, 175, 200, 225, 250, 275, 300, 350, 400, 450, 500, 550, 600, 650, 700, 750
                If mTeki.dd_600 < t_R.d * 1000 Then
                    t_R.J04_H_NG = "H_NG"
                    nHTP = -1
                Else
                    t_R.J04_H_NG = "OK"
                End If
            Case Else
                t_R.J04_H_NG = "H_NG"
                nHTP = -1
        End Select

        ' nHNG = -1 is the only thing that skips the whole ring loop further down. An H_NG result
        ' therefore leaves the OE_* capacities and sHantei untouched by this call.
        If t_R.J04_H_NG = "H_NG" Then
            nHNG = -1
            bFLHK(0) = 1
            bFLHK(1) = 1
            strHantei2(0) = strHantei2(0) & " " & t_R.J04_H_NG
            strHantei2(1) = strHantei2(1) & " " & t_R.J04_H_NG
            strHantei2(2) = strHantei2(2) & " " & t_R.J04_H_NG
            strHantei2(3) = strHantei2(3) & " " & t_R.J04_H_NG
        End If

        a_Hl = t_H.iL0
        ' a_Hy1 is Lh − offL0 kept to four decimals: CLng rounds the value scaled by 10000 to a
        ' whole number, with halves going to even. For Lh = 1.23456 and offL0 = 0, 12345.6 becomes
        ' 12346 and a_Hy1 = 1.2346.
        a_Hy1 = CLng((t_R.Lh - t_H.inH.offL0) * 10000) / 10000

        ' a_Hp1 starts as the value for the main section. A left or right section replaces it when
        ' that section qualifies and gives a larger value, and nMaxSide records which one wins (0
        ' main, 1 left, 2 right). With nchkNoWeb = 1 only the (Be − tw) width enters the formula,
        ' so the hybrid switch acts only through tmp_dMinusMFw.
        If mTeki.nchkNoWeb = 1 Then
            tmp_D = t_H.D
            tmp_h = t_H.h
            tmp_B = t_H.B
            tmp_Be = t_H.Be - t_H.tw
            ' Worked value: Be − tw = 0.1, D = 0.4, h = 0.37 and strength 235 give 0.1·(0.064 −
            ' 0.050653) / 2.4 · 235 · 1000 ≈ 130.7.
            a_Hp1 = (tmp_Be * tmp_D ^ 3 - tmp_Be * tmp_h ^ 3) / (6 * tmp_D) * tmp_dMinusMFw * 1000
            nMaxSide = 0
            Select Case t_H.inH.nSetugou
                Case 0, 1, 2, 3, 4, 5, 6, 7, 16, 17
                    If t_H.inH.nchkLTan = 1 Then
                        ' VB And binds tighter than Or. The left section therefore qualifies when
                        ' iL3 > 0 and iL1/2 + iL7 + iL3 < iL5, or when iL3 = 0 and iL5 > 0. The
                        ' nSetugou list here is the same one used later to decide whether the ring
                        ' sits on the left section.
                        If 0 < tmp_iL3 And tmp_iL1 / 2 + tmp_iL7 + tmp_iL3 < t_H.inH.iL5 Or 0 = tmp_iL3 And 0 < tmp_iL5 Then
                            tmp_D = t_H.L_D
                            tmp_h = t_H.L_h
                            tmp_B = t_H.L_B
                            tmp_Be = t_H.L_Be - t_H.L_tw
                            a_Hp2 = (tmp_Be * tmp_D ^ 3 - tmp_Be * tmp_h ^ 3) / (6 * tmp_D) * tmp_LF * 1000
                            If a_Hp1 < a_Hp2 Then
                                a_Hp1 = a_Hp2
                                nMaxSide = 1
                            End If
                        End If
                    End If
            End Select
            Select Case t_H.inH.nSetugou
                Case 0, 1, 2, 3, 8, 9, 10, 11, 18, 19
                    If t_H.inH.nchkRTan = 1 Then
                        ' Mirror of the left test, using iL2, iL4, iL6 and iL8. The right value
                        ' replaces a_Hp1 only when it is larger than whatever a_Hp1 holds after
                        ' the left test, so right wins when both sides beat the main value.
                        If 0 < tmp_iL4 And tmp_iL2 / 2 + tmp_iL8 + tmp_iL4 < tmp_iL6 Or 0 = tmp_iL4 And 0 < tmp_iL6 Then
                            tmp_D = t_H.R_D
                            tmp_h = t_H.R_h
                            tmp_B = t_H.R_B
                            tmp_Be = t_H.R_Be - t_H.R_tw
                            a_Hp3 = (tmp_Be * tmp_D ^ 3 - tmp_Be * tmp_h ^ 3) / (6 * tmp_D) * tmp_RF * 1000
                            If a_Hp1 < a_Hp3 Then
                                a_Hp1 = a_Hp3
                                nMaxSide = 2
                            End If
                        End If
                    End If
            End Select
        Else
            tmp_D = t_H.D
            tmp_h = t_H.h
            tmp_B = t_H.B
            tmp_Be = t_H.Be - t_H.tw
            ' Hybrid sections take the full width B against the clear width B − tw over h, all at
            ' the flange-side strength. The other branch splits the section into the (Be − tw)
            ' part at tmp_dMinusMFw, plus (B − (Be − tw))·D²/6 at the web strength MFw.
            If t_H.inH.nchkHybrid = 1 Then
                a_Hp1 = (tmp_B * tmp_D ^ 3 - (tmp_B - t_H.tw) * tmp_h ^ 3) / (6 * tmp_D) * tmp_dMinusMFw * 1000
            Else
                a_Hp1 = (tmp_Be * tmp_D ^ 3 - tmp_Be * tmp_h ^ 3) / (6 * tmp_D) * tmp_dMinusMFw * 1000 + (tmp_B - tmp_Be) * tmp_D ^ 2 / 6 * t_H.inH.MFw * 1000
            End If
            nMaxSide = 0
            Select Case t_H.inH.nSetugou
                Case 0, 1, 2, 3, 4, 5, 6, 7, 16, 17
                    If t_H.inH.nchkLTan = 1 Then
                        If 0 < tmp_iL3 And tmp_iL1 / 2 + tmp_iL7 + tmp_iL3 < t_H.inH.iL5 Or 0 = tmp_iL3 And 0 < tmp_iL5 Then
                            tmp_D = t_H.L_D
                            tmp_h = t_H.L_h
                            tmp_B = t_H.L_B
                            tmp_Be = t_H.L_Be - t_H.L_tw
                            If t_H.inH.nchkHybrid = 1 Then
                                a_Hp2 = (tmp_B * tmp_D ^ 3 - (tmp_B - t_H.L_tw) * tmp_h ^ 3) / (6 * tmp_D) * tmp_LF * 1000
                            Else
                                a_Hp2 = (tmp_Be * tmp_D ^ 3 - tmp_Be * tmp_h ^ 3) / (6 * tmp_D) * tmp_LF * 1000 + (tmp_B - tmp_Be) * tmp_D ^ 2 / 6 * t_H.inH.LFw * 1000
                            End If
                            If a_Hp1 < a_Hp2 Then
                                a_Hp1 = a_Hp2
                                nMaxSide = 1
                            End If
                        End If
                    End If
            End Select
            Select Case t_H.inH.nSetugou
                Case 0, 1, 2, 3, 8, 9, 10, 11, 18, 19
                    If t_H.inH.nchkRTan = 1 Then
                        If 0 < tmp_iL4 And tmp_iL2 / 2 + tmp_iL8 + tmp_iL4 < tmp_iL6 Or 0 = tmp_iL4 And 0 < tmp_iL6 Then
                            tmp_D = t_H.R_D
                            tmp_h = t_H.R_h
                            tmp_B = t_H.R_B
                            tmp_Be = t_H.R_Be - t_H.R_tw
                            If t_H.inH.nchkHybrid = 1 Then
                                a_Hp3 = (tmp_B * tmp_D ^ 3 - (tmp_B - t_H.R_tw) * tmp_h ^ 3) / (6 * tmp_D) * tmp_RF * 1000
                            Else
                                a_Hp3 = (tmp_Be * tmp_D ^ 3 - tmp_Be * tmp_h ^ 3) / (6 * tmp_D) * tmp_RF * 1000 + (tmp_B - tmp_Be) * tmp_D ^ 2 / 6 * t_H.inH.RFw * 1000
                            End If
                            If a_Hp1 < a_Hp3 Then
                                a_Hp1 = a_Hp3
                                nMaxSide = 2
                            End If
                        End If
                    End If
            End Select
        End If

        ' When no side beat the main value but a side value was computed, the larger side value
        ' replaces a_Hp1 if it is smaller than the main one. Example: a_Hp1 = 200, a_Hp2 = 150 and
        ' a_Hp3 = 0 give a_Hp1 = 150 and nMaxSide = 1. Side values that were never computed stay 0
        ' and lose to any positive one.
        If nMaxSide = 0 Then
            If a_Hp2 > 0 Or a_Hp3 > 0 Then
                If a_Hp2 >= a_Hp3 Then
                    If a_Hp1 > a_Hp2 Then
                        a_Hp1 = a_Hp2
                        nMaxSide = 1
                    End If
                Else
                    If a_Hp1 > a_Hp3 Then
                        a_Hp1 = a_Hp3
                        nMaxSide = 2
                    End If
                End If
            End If
        End If

        ' The total is rebuilt from the section nMaxSide names, with the flange term at that
        ' side's flange-side strength and the web term at its web strength. Main-section example:
        ' B = 0.2, tf = 0.016, D = 0.4, tw = 0.009 and both strengths 235 give ≈ 317.6 for the
        ' flange term plus ≈ 78.8 for the web term, ≈ 396.4 in total.
        Select Case nMaxSide
            Case 0
                bSuperLongTotalP = t_H.B * t_H.tf * (t_H.D - t_H.tf) * tmp_dMinusMFw * 1.1 * 1000 + t_H.tw / 4 * (t_H.D - 2 * t_H.tf) ^ 2 * t_H.inH.MFw * 1.1 * 1000
                a_Hp = a_Hp1
            Case 1
                bSuperLongTotalP = t_H.L_B * t_H.L_tf * (t_H.L_D - t_H.L_tf) * tmp_LF * 1.1 * 1000 + t_H.L_tw / 4 * (t_H.L_D - 2 * t_H.L_tf) ^ 2 * t_H.inH.LFw * 1.1 * 1000
                a_Hp = a_Hp2
            Case 2
                bSuperLongTotalP = t_H.R_B * t_H.R_tf * (t_H.R_D - t_H.R_tf) * tmp_RF * 1.1 * 1000 + t_H.R_tw / 4 * (t_H.R_D - 2 * t_H.R_tf) ^ 2 * t_H.inH.RFw * 1.1 * 1000
                a_Hp = a_Hp3
        End Select

        dLong_w = t_H.Long_w
        ' dQL takes the rounded distance a_Hy1 and dML takes the span iL0. Together with Long_w
        ' they are the shared inputs to all the Calc_* routines below.
        dQL = a_Hy1
        dML = a_Hl
        t_H.Mpx = 0
        ' Mpx is set to 0 before Is_SuperLong and the Calc_* calls, all of which receive t_H;
        ' nSuperLong is only forwarded to Calc_Mhp_Qhp.
        nSuperLong = Is_SuperLong(t_H, bSuperLongTotalP)
        ' The demand values land in t_R.OH_*. The force checks read them only when t_R.nInpStress
        ' is not 1; otherwise the entered inp* values replace them.
        Call Calc_Mhl_Qhl(t_H, t_R.OH_dMhl, t_R.OH_dQhl, dLong_w, dML, dQL)
        Call Calc_Mhy_Qhy(t_H, t_R.OH_dMhy1, t_R.OH_dQhy1, t_R.OH_dMhy2, t_R.OH_dQhy2, dLong_w, dML, dQL, a_Hp, bSuperLongTotalP)
        ' The result of Is_WarimasiMp picks the factor for Calc_Mhp_Qhp: 0 uses 1, and 1 uses
        ' b_Mhyb. With 2, the OH_*hp fields are filled with factor 1 and the OH_*hu fields with
        ' b_Mhyb. Only result 2 writes the OH_*hu fields here; for other results they keep what
        ' t_R held.
        Select Case Is_WarimasiMp(b_Mhyb)
            Case 0
                Call Calc_Mhp_Qhp(t_H, t_R.OH_dMhp1, t_R.OH_dQhp1, t_R.OH_dMhp2, t_R.OH_dQhp2, dLong_w, dML, dQL, bSuperLongTotalP, nSuperLong, 1)
            Case 1
                Call Calc_Mhp_Qhp(t_H, t_R.OH_dMhp1, t_R.OH_dQhp1, t_R.OH_dMhp2, t_R.OH_dQhp2, dLong_w, dML, dQL, bSuperLongTotalP, nSuperLong, b_Mhyb)
            Case 2
                Call Calc_Mhp_Qhp(t_H, t_R.OH_dMhp1, t_R.OH_dQhp1, t_R.OH_dMhp2, t_R.OH_dQhp2, dLong_w, dML, dQL, bSuperLongTotalP, nSuperLong, 1)
                Call Calc_Mhp_Qhp(t_H, t_R.OH_dMhu1, t_R.OH_dQhu1, t_R.OH_dMhu2, t_R.OH_dQhu2, dLong_w, dML, dQL, bSuperLongTotalP, nSuperLong, b_Mhyb)
        End Select

        '--- 該当のH鋼の判定
        nRingSide = 0
        ' nRingSide chooses whose dimensions the ring is checked against: 0 main, 1 left, 2 right.
        ' The right test runs second, so when both tests apply the right section wins.
        Select Case t_H.inH.nSetugou
            Case 0, 1, 2, 3, 4, 5, 6, 7, 16, 17
                '左端引き止め
                If t_H.inH.nchkLTan = 1 Then
                    ' Left applies when Lh is within iL5/1000. With nchkTugiteKaburi = 1, a ring
                    ' that crosses that point (Lh + d/2 beyond it) stays on the main section.
                    ' Example: iL5 = 1500, Lh = 1.4, d = 0.3: 1.4 ≤ 1.5 but 1.55 > 1.5, so with
                    ' the switch on nRingSide stays 0.
                    If t_R.Lh <= t_H.inH.iL5 / 1000 Then
                        '引張側、圧縮側両方被るときは、大きい方へ貼り付ける
                        If mTeki.nchkTugiteKaburi = 1 And t_R.Lh + t_R.d / 2 > t_H.inH.iL5 / 1000 Then
                        Else
                            nRingSide = 1
                        End If
                    End If
                End If
        End Select
        Select Case t_H.inH.nSetugou
            Case 0, 1, 2, 3, 8, 9, 10, 11, 18, 19
                '右端引き止め
                If t_H.inH.nchkRTan = 1 Then
                    ' The right point is iLS/1000 − iL6/1000, measured from the same origin as Lh.
                    ' With nchkTugiteKaburi = 1, a ring whose near edge Lh − d/2 falls before that
                    ' point stays on the main section.
                    If t_H.inH.iLS / 1000 - t_H.inH.iL6 / 1000 <= t_R.Lh Then
                        '引張側、圧縮側両方被るときは、大きい方へ貼り付ける
                        If mTeki.nchkTugiteKaburi = 1 And t_R.Lh - t_R.d / 2 < t_H.inH.iLS / 1000 - t_H.inH.iL6 / 1000 Then
                        Else
                            nRingSide = 2
                        End If
                    End If
                End If
        End Select

        ' Copies the chosen section's sizes and strengths into the dR*, dF* and dFillet locals.
        ' All ring checks below read these locals rather than t_H's section fields.
        Select Case nRingSide
            Case 0
                If t_H.inH.MFw = 235 Then
                    t_bf = sEG_RING400300_Name
                Else
                    t_bf = sEG_RING300_Name
                End If
                dRD = t_H.D
                dRB = t_H.B
                dBEVEL = t_H.Be
                dRH = t_H.h
                dRTw = t_H.tw
                dRTf = t_H.tf
                ' Val reads the leading number of the fillet text and gives 0 when there is none.
                ' The /1000 brings it to the scale of the other ring sizes; it is used only by the
                ' fit check and by Get_E_NG_E1_E2.
                dFillet = Val(t_H.inH.sMFillet) / 1000
                dFw = t_H.inH.MFw
                dFf = tmp_dMinusMFw
            Case 1
                If t_H.inH.LFw = 235 Then
                    t_bf = sEG_RING400300_Name
                Else
                    t_bf = sEG_RING300_Name
                End If
                dRD = t_H.L_D
                dRB = t_H.L_B
                dBEVEL = t_H.L_Be
                dRH = t_H.L_h
                dRTw = t_H.L_tw
                dRTf = t_H.L_tf
                dFillet = Val(t_H.inH.sLFillet) / 1000
                dFw = t_H.inH.LFw
                dFf = tmp_LF
            Case 2
                If t_H.inH.RFw = 235 Then
                    t_bf = sEG_RING400300_Name
                Else
                    t_bf = sEG_RING300_Name
                End If
                dRD = t_H.R_D
                dRB = t_H.R_B
                dBEVEL = t_H.R_Be
                dRH = t_H.R_h
                dRTw = t_H.R_tw
                dRTf = t_H.R_tf
                dFillet = Val(t_H.inH.sRFillet) / 1000
                dFw = t_H.inH.RFw
                dFf = tmp_RF
        End Select

        '他の要素で製作不可能の場合はリング強度計算をしない
        If nHNG <> -1 Then
            'リング
            nSTP = 1
            ' One list entry, chosen by t_R.nTokuListNo, describes every ring variant and hole
            ' stage tried. nchkRing2 = 1 adds a second variant (t_hai 0..1). The DSDan switches
            ' set the last stage: nchkDSDan4 gives stages 0..3, nchkDSDan3 gives 0..2, and
            ' otherwise it is 0..1.
            With mTokuList.mTList(t_R.nTokuListNo)
                If .nchkRing2 = 1 Then
                    nTTPMax = 1
                Else
                    nTTPMax = 0
                End If
                If .nchkDSDan4 = 1 Then
                    nRTPMax = 3
                ElseIf .nchkDSDan3 = 1 Then
                    nRTPMax = 2
                Else
                    nRTPMax = 1
                End If
                ' Snapshot of the codes seeded before the loop; all four strings are identical at
                ' this point. Each ring variant restarts all four stage strings from it, so codes
                ' from the first variant do not carry into the second.
                strHantei0 = strHantei2(0)

                ' An Exit For inside leaves only the stage loop. The sHantei test after that loop
                ' then leaves this loop too, so the first passing variant and stage pair is the
                ' one whose sizes and codes stay in t_R.
                For t_hai = 0 To nTTPMax
                    'strHantei2の初期化
                    strHantei2(0) = strHantei0
                    strHantei2(1) = strHantei0
                    strHantei2(2) = strHantei0
                    strHantei2(3) = strHantei0

                    ' t_han runs 0..nRTPMax, at most 3, matching the four strHantei2 slots and the
                    ' four sets of stage bounds.
                    For t_han As Integer = 0 To nRTPMax
                        With mTokuList.mTList(t_R.nTokuListNo)
                            ' The stage bounds come from Doubles and are stored in Short arrays.
                            ' Under Option Strict Off this conversion rounds to the nearest whole
                            ' number, with halves going to even.
                            nTWt_Min(0) = .dDan1_wt_min
                            nTWt_Max(0) = .dDan1_wt_max
                            nTWt_Min(1) = .dDan2_wt_min
                            nTWt_Max(1) = .dDan2_wt_max
                            nTWt_Min(2) = .dDan3_wt_min
                            nTWt_Max(2) = .dDan3_wt_max
                            nTWt_Min(3) = .dDan4_wt_min
                            nTWt_Max(3) = .dDan4_wt_max
                            '使うリングの寸法を得る
                            Select Case t_hai
                                Case 0
                                    ' The ring thickness, width and outer size are divided by 1000
                                    ' to match t_R.d and the section sizes. F_w and dOutD come
                                    ' from the same list fields for both variants.
                                    t_R.dTd = .dRing1_t / 1000
                                    t_R.dPr = .dRing1_w / 1000
                                    t_R.F_w = .dRing_Fw
                                    t_R.dOutD = .dOutSize / 1000
                                    nWt_Min(0) = .dRing1_wt_min
                                    nWt_Max(0) = .dRing1_wt_max
                                Case 1
                                    t_R.dTd = .dRing2_t / 1000
                                    t_R.dPr = .dRing2_w / 1000
                                    t_R.F_w = .dRing_Fw
                                    t_R.dOutD = .dOutSize / 1000
                                    nWt_Min(1) = .dRing2_wt_min
                                    nWt_Max(1) = .dRing2_wt_max
                            End Select

                            'mTokuListの穴径を得る
                            Select Case t_han
                                ' nsDan is the stage number t_han + 1. In every reachable case
                                ' naDan is nRTPMax + 1, the highest stage in use. Example:
                                ' nchkDSDan3 = 1 gives nRTPMax = 2, so stage 0 runs with nsDan 1
                                ' and naDan 3. The gap naDan − nsDan feeds the fit check and
                                ' Get_E_NG_E1_E2.
                                Case 0
                                    t_R.dlHole = .dDan1_Kei
                                    Select Case nRTPMax
                                        Case 1
                                            t_R.nsDan = 1
                                            t_R.naDan = 2
                                        Case 2
                                            t_R.nsDan = 1
                                            t_R.naDan = 3
                                        Case 3
                                            t_R.nsDan = 1
                                            t_R.naDan = 4
                                    End Select
                                Case 1
                                    t_R.dlHole = .dDan2_Kei
                                    Select Case nRTPMax
                                        Case 1
                                            t_R.nsDan = 2
                                            t_R.naDan = 2
                                        Case 2
                                            t_R.nsDan = 2
                                            t_R.naDan = 3
                                        Case 3
                                            t_R.nsDan = 2
                                            t_R.naDan = 4
                                    End Select
                                Case 2
                                    ' With nchkDSDan4 = 1 but nchkDSDan3 = 0 the loop still
                                    ' reaches stage 3. Stage 2 is then skipped here without
                                    ' touching t_R or strHantei2(2).
                                    If .nchkDSDan3 = 0 Then
                                        Continue For
                                    Else
                                        t_R.dlHole = .dDan3_Kei
                                        Select Case nRTPMax
                                            Case 1
                                                t_R.nsDan = 3
                                                t_R.naDan = 3
                                            Case 2
                                                t_R.nsDan = 3
                                                t_R.naDan = 3
                                            Case 3
                                                t_R.nsDan = 3
                                                t_R.naDan = 4
                                        End Select
                                    End If
                                Case 3
                                    If .nchkDSDan4 = 0 Then
                                        Continue For
                                    Else
                                        t_R.dlHole = .dDan4_Kei
                                        Select Case nRTPMax
                                            Case 1
                                                t_R.nsDan = 4
                                                t_R.naDan = 4
                                            Case 2
                                                t_R.nsDan = 4
                                                t_R.naDan = 4
                                            Case 3
                                                t_R.nsDan = 4
                                                t_R.naDan = 4
                                        End Select
                                    End If
                            End Select
                        End With
                        ' nHTP and nANT restart for each combination, and failures set them to -1.
                        ' The pass or fail choice at the end of the stage loop, however, rests
                        ' only on whether the stage string is empty.
                        nHTP = 0
                        nANT = 0

                        t_R.F_OpN = t_R.F_DefN
                        strTemp = strHantei(t_hai)
                        '規格判定
                        x = dRTw * 1000
                        Dim dMftp As Double
                        Dim dM0pt As Double
                        ' x is the chosen section's tw times 1000 and must lie inside both the
                        ' variant bounds and the stage bounds. Outside either, the strength block
                        ' is skipped, and the OE_* fields and this variant's *_KT slots keep
                        ' whatever the last computed combination left there. Example: tw = 0.012
                        ' gives x = 12, which passes bounds 9..16.
                        If x < nWt_Min(t_hai) Or nWt_Max(t_hai) < x Then
                            nHTP = -1
                        ElseIf x < nTWt_Min(t_han) Or nTWt_Max(t_han) < x Then
                            nHTP = -1
                        Else
                            '計算

                            'その他補強材の考慮は無し
                            a = t_R.R / dRH
                            ' a, b and g are the ratios t_R.R/dRH, dRTf/dRH and ring
                            ' thickness/dRTw, with g capped at 5.5 before h = F_w/dFw·g is formed.
                            ' Example: R = 0.15 and dRH = 0.5 give a = 0.3; dTd = 0.06 and dRTw =
                            ' 0.009 give g ≈ 6.67, which is capped to 5.5.
                            b = dRTf / dRH
                            g = t_R.dTd / (dRTw)
                            If g > 5.5 Then g = 5.5
                            h = t_R.F_w / (dFw) * g
                            i = (2 * t_R.dPr / t_R.R + 0.15 * a)
                            l = (3.9 * a * (t_R.dPr / t_R.R - 0.5) + 1)
                            'ｱﾙﾌｧ1
                            c = (12.98 * a ^ 3 - 2.788 * a ^ 2 + 1.754 * a - 0.033)
                            'α2*v/αo
                            f = l * ((0.59 * h - 0.93) * (2 * a) ^ 3 + (-0.16 * h + 0.25) * (2 * a) ^ 2 + (0.026 * h + 0.26) * (2 * a))

                            ' n reduces a by the flange ratio: (1 − 0.93b)·a. d is a cubic in n,
                            ' and e adds c·i·(h − 1) to it; m depends on t_R.d/dRD. Both e and m
                            ' scale the shear result. Example: a = 0.3 gives c = 12.98·0.027 −
                            ' 2.788·0.09 + 1.754·0.3 − 0.033 ≈ 0.593.
                            n = (1 - 0.93 * b) * a
                            'ｶﾞﾝﾏ
                            d = 1 - 0.334 * n - 0.064 * n ^ 2 - 2.336 * n ^ 3
                            'β
                            e = (c * i) * (h - 1) + d
                            'δ1
                            m = 1 + 0.0254 * (t_R.d / dRD) - 0.389 * (t_R.d / dRD) ^ 2
                            'ｼｸﾞﾏfy
                            v = dBEVEL * dRTf * (dRH + dRTf) * dFf
                            ' u is dRH·dRTw·dFw/√3. OE_Qhp = |m·e·(1 − 2a)·u|·1.1, so at a = 0.5
                            ' the shear capacity drops to 0. OE_Mhfp scales v by 1 −
                            ' f·dRH·dRTw/(2·dRB·dRTf), where f carries the ring width through l
                            ' and the strength ratio through h.
                            u = 1 / Sqrt(3) * dRH * dRTw * dFw
                            'Qhp
                            t_R.OE_Qhp = Abs(m * e * (1 - 2 * a) * u) * 1.1
                            'Mfphp
                            t_R.OE_Mhfp = Abs((1 - f * dRH * dRTw / (2 * dRB * dRTf)) * v) * 1.1

                            'M0p1
                            o = dBEVEL * dRTf * (dRH + dRTf) * dFf
                            'M0p2
                            p = 1 / 4 * (dRH ^ 2 - 4 * (t_R.R + t_R.dPr) ^ 2) * dRTw * dFw
                            's
                            s = t_R.dTd * t_R.dPr * (2 * t_R.R + t_R.dPr) * t_R.F_w
                            'Mp
                            t_R.OE_Mhp = Abs(o + p + s) * 1.1
                            'M0pt
                            dM0pt = dBEVEL * dRTf * (dRH + dRTf) * dFf * 1.1
                            'Mftp
                            dMftp = (1 - f * dRH * dRTw / 2 / dRB / dRTf) * dM0pt
                            'Ｍtph
                            t_R.OE_Mhtp = t_R.OE_Mhp - (1 - System.Math.Sqrt(0.99)) * (t_R.OE_Mhp - dMftp)

                            'Mhy
                            t_R.OE_Mhy = 0.87 * t_R.OE_Mhp / 1.1
                            ' Above, OE_Mhp = |o + p + s|·1.1. o is the flange term; p = 1/4·(dRH²
                            ' − 4(R + dPr)²)·dRTw·dFw, which turns negative once 2(R + dPr)
                            ' exceeds dRH; s is built from the ring thickness, width and F_w.
                            ' dMftp equals the Mhfp expression before Abs, and OE_Mhtp moves
                            ' OE_Mhp toward it by 1 − √0.99 ≈ 0.005 of their gap. The yield
                            ' moments are 0.87 times the plastic values with the 1.1 removed.
                            t_R.OE_Mhfy = 0.87 * t_R.OE_Mhfp / 1.1
                            t_R.OE_Mhty = 0.87 * t_R.OE_Mhtp / 1.1
                            ' Shear yield uses 0.8 in place of 0.87, and each long-term value is
                            ' two thirds of the matching yield value. Example: OE_Mhp = 110 gives
                            ' OE_Mhy = 87 and OE_Mhl = 58.
                            t_R.OE_Qhy = 0.8 * t_R.OE_Qhp / 1.1
                            'Mhl
                            t_R.OE_Mhl = 2 / 3 * t_R.OE_Mhy
                            'Mhfl
                            t_R.OE_Mhfl = 2 / 3 * t_R.OE_Mhfy
                            'Mhtl
                            t_R.OE_Mhtl = 2 / 3 * t_R.OE_Mhty
                            'Qhl
                            t_R.OE_Qhl = 2 / 3 * t_R.OE_Qhy
                            ' The *u values scale the plastic values, with the 1.1 still included,
                            ' by mTeki.dRingMu.
                            t_R.OE_Qhu = t_R.OE_Qhp * mTeki.dRingMu
                            t_R.OE_Mhfu = t_R.OE_Mhfp * mTeki.dRingMu
                            t_R.OE_Mhu = t_R.OE_Mhp * mTeki.dRingMu
                            t_R.OE_Mhtu = t_R.OE_Mhtp * mTeki.dRingMu

                            '必要強度
                            dML_KT(t_hai) = t_R.OE_Mhl
                            ' The copies are kept per ring variant, not per stage, so each stage
                            ' that computes overwrites the slot for t_hai. The force checks read
                            ' these copies, while the ratios at the end read the OE_* fields.
                            dMTL_KT(t_hai) = t_R.OE_Mhtl
                            dMFL_KT(t_hai) = t_R.OE_Mhfl
                            dQL_KT(t_hai) = t_R.OE_Qhl
                            dMy_KT(t_hai) = t_R.OE_Mhy
                            dMTy_KT(t_hai) = t_R.OE_Mhty
                            dMFy_KT(t_hai) = t_R.OE_Mhfy
                            dQy_KT(t_hai) = t_R.OE_Qhy
                            dQP_KT(t_hai) = t_R.OE_Qhp
                            dMTP_KT(t_hai) = t_R.OE_Mhtp
                            dMFP_KT(t_hai) = t_R.OE_Mhfp
                            dMP_KT(t_hai) = t_R.OE_Mhp
                            dQu_KT(t_hai) = t_R.OE_Qhu
                            dMTu_KT(t_hai) = t_R.OE_Mhtu
                            dMFu_KT(t_hai) = t_R.OE_Mhfu
                            dMu_KT(t_hai) = t_R.OE_Mhu
                        End If
                        ' The size names and the sign are written on every combination, whether or
                        ' not the thickness check passed.
                        t_R.sDSizeNS = t_R.sToku
                        t_R.sDSizeNSF = t_R.sToku
                        t_R.sSignENS = "T"

                        '[J01_DD_NG]
                        If dRD * 1000 > mTeki.dD_1500 Then
                            ' DD_NG compares the section depth dRD·1000 with mTeki.dD_1500. Like
                            ' the fit failures and a level 2 end clash, it sets nHTP and nSTP as
                            ' well as adding the stage code.
                            t_R.J01_DD_NG = "DD_NG"
                            bFDD(t_hai) = 1
                            strHantei2(t_han) = strHantei2(t_han) & " " & t_R.J01_DD_NG
                            nHTP = -1
                            nSTP = 0
                        Else
                            t_R.J01_DD_NG = "OK"
                        End If

                        ' The axial check runs only when nchkJikuForce = 1 and dJikuForce is
                        ' nonzero, and it requires dTotalStress_01 ≥ dJikuForce. The computed
                        ' total is stored in t_H.inH, so the caller sees it.
                        If t_H.inH.nchkJikuForce = 1 Then
                            t_H.inH.dTotalStress_01 = Get_TotalStress_01(t_H)
                            If t_H.inH.dJikuForce <> 0 Then
                                If t_H.inH.dTotalStress_01 >= t_H.inH.dJikuForce Then
                                    t_R.J12_N_NG = "OK"
                                Else
                                    t_R.J12_N_NG = "N_NG"
                                    bFN(t_hai) = 1
                                    strHantei2(t_han) = strHantei2(t_han) & " " & t_R.J12_N_NG
                                    nHTP = -1
                                    nSTP = 0
                                End If
                            Else
                                '入力してないので、判定もしない。
                                t_R.J12_N_NG = "-"
                            End If
                        Else
                            '入力してないので、判定もしない。
                            t_R.J12_N_NG = "-"
                        End If

                        '[J02_HFT_NG]
                        t_R.J02_HFT_NG = "NG"
                        Dim HBFTaku As Double
                        Dim tmp_T1 As Double
                        ' HBFTaku is the clear depth between flanges divided by tw. Its band is
                        ' set by 60, 65 and 71 times √(235/dFw), and the result is OK only if the
                        ' mTeki switch for that band is on. Example: (0.5 − 0.032)/0.009 = 52 with
                        ' dFw = 235 falls in the first band and passes when nchkFA = 1. This check
                        ' sets only bFHFT and adds no code to strHantei2.
                        HBFTaku = (dRD - dRTf * 2) / dRTw
                        If HBFTaku <= 60 * Sqrt(235 / dFw) Then
                            tmp_T1 = 0
                            If mTeki.nchkFA = 1 Then t_R.J02_HFT_NG = "OK"
                        ElseIf HBFTaku <= 65 * Sqrt(235 / dFw) Then
                            tmp_T1 = 1
                            If mTeki.nchkFB = 1 Then t_R.J02_HFT_NG = "OK"
                        ElseIf HBFTaku <= 71 * Sqrt(235 / dFw) Then
                            tmp_T1 = 2
                            If mTeki.nchkFC = 1 Then t_R.J02_HFT_NG = "OK"
                        Else
                            tmp_T1 = 3
                            If mTeki.nchkFD = 1 Then t_R.J02_HFT_NG = "OK"
                        End If

                        '[J02_HFT_NG]
                        If t_R.J02_HFT_NG = "NG" Then
                            bFHFT(t_hai) = 1
                        End If

                        '[J03_RA_NG]
                        If t_R.d * 1000 > dRD * 1000 * mTeki.n2D / mTeki.nD3 Then
                            ' First fit test: RA_NG when t_R.d/dRD exceeds mTeki.n2D/mTeki.nD3.
                            ' The tests run in order, so only the first failure reaches the code
                            ' string.
                            t_R.J03_RA_NG = "RA_NG"
                            strHantei2(t_han) = strHantei2(t_han) & " " & t_R.J03_RA_NG
                            nHTP = -1
                            nSTP = 0
                        ElseIf t_R.dOutD + (dFillet - (t_R.naDan - t_R.nsDan) * 0.006) * 2 > dRD - dRTf * 2 Then
                            t_R.J03_RA_NG = "RA_NG"
                            strHantei2(t_han) = strHantei2(t_han) & " " & t_R.J03_RA_NG
                            nHTP = -1
                            nSTP = 0
                        ElseIf t_R.dOutD + 0.014 > dRD - dRTf * 2 Then
                            t_R.J03_RA_NG = "RA_NG"
                            strHantei2(t_han) = strHantei2(t_han) & " " & t_R.J03_RA_NG
                            nHTP = -1
                            nSTP = 0
                        Else
                            t_R.J03_RA_NG = "OK"
                        End If

                        '[J03_RA_NG]
                        If t_R.J03_RA_NG = "RA_NG" Then
                            bFRA(t_hai) = 1
                        End If

                        ' The four bounds are read after this call: b_Ep and b_Ec for t_R.fInsosei
                        ' 1 or 2, d_E1 and d_E2 otherwise. A t_R.E outside the range appends E_NG
                        ' to the stage string, but unlike the fit checks it leaves nHTP and nSTP
                        ' unchanged.
                        Get_E_NG_E1_E2(d_E1, d_E2, b_Ep, b_Ec, dRD, t_R.d, t_R.dOutD, dFillet, dRTf, t_R.naDan, t_R.nsDan, t_H.inH.indexSyubetu)
                        Select Case t_R.fInsosei
                            Case 1, 2
                                ' On failure the range b_Ep..b_Ec is also kept in dInsoE1 and
                                ' dInsoE2; on success those two fields are left as they were.
                                If t_R.E < b_Ep Or b_Ec < t_R.E Then
                                    t_R.J06_E_NG = "E_NG"
                                    strHantei2(t_han) = strHantei2(t_han) & " " & t_R.J06_E_NG
                                    t_R.dInsoE1 = b_Ep
                                    t_R.dInsoE2 = b_Ec
                                Else
                                    t_R.J06_E_NG = "OK"
                                End If
                            Case Else
                                ' Other fInsosei values test against d_E1..d_E2 and set dInsoE1
                                ' and dInsoE2 to 0 on failure.
                                If t_R.E < d_E1 Or d_E2 < t_R.E Then
                                    t_R.J06_E_NG = "E_NG"
                                    strHantei2(t_han) = strHantei2(t_han) & " " & t_R.J06_E_NG
                                    t_R.dInsoE1 = 0
                                    t_R.dInsoE2 = 0
                                Else
                                    t_R.J06_E_NG = "OK"
                                End If
                        End Select

                        '[J06_E_NG]
                        If t_R.J06_E_NG = "E_NG" Then
                            bFInsoE(t_hai) = 1
                        End If

                        '引き止めとの干渉に関する検討
                        nLTP = 0
                        nLKTP = 0
                        nRKTP = 0
                        ' dLh and dRh_Len are Lh's distances from the two ends, with iLS/1000
                        ' taken as the total length.
                        dLh = t_R.Lh
                        dRh_Len = t_H.inH.iLS / 1000 - t_R.Lh

                        With t_H.inH
                            ' a_d1 and a_d2 add 10 + 40 + 40 and mTeki.dPP_30 to half of iLL1 or
                            ' iLL2, and are compared after dividing by 1000. Example: iLL1 = 200
                            ' and dPP_30 = 30 give 220, so the ring needs dLh ≥ 0.22 + dOutD/2.
                            a_d1 = .iLL1 / 2 + 10 + 40 + 40 + mTeki.dPP_30
                            a_d2 = .iLL2 / 2 + 10 + 40 + 40 + mTeki.dPP_30

                            Select Case .nSetugou
                                Case 0, 1, 2, 3, 4, 5, 6, 7, 16, 17
                                    ' nLKTP 1 is the soft clash level. The limit is hL1/1000 plus
                                    ' a margin plus t_R.d/2, where the margin is 0.25 when
                                    ' dRD·1000 ≤ mTeki.dd_600 and dRD/3 otherwise. Example: hL1 =
                                    ' 300, margin 0.25 and d = 0.3 give 0.7, so Lh = 0.6 sets
                                    ' nLKTP = 1.
                                    If dRD * 1000 <= mTeki.dd_600 Then
                                        If dLh < .hL1 / 1000 + 0.25 + t_R.d / 2 Then
                                            nLKTP = 1
                                        End If
                                    Else
                                        If dLh < .hL1 / 1000 + dRD / 3 + t_R.d / 2 Then
                                            nLKTP = 1
                                        End If
                                    End If
                                ' These nSetugou values give level 2, the hard clash, measured
                                ' with the outer size dOutD instead of t_R.d; 18 and 19 use dPP_30
                                ' alone as the clearance.
                                Case 8, 9, 10, 11, 12, 13, 14, 15
                                    If dLh < a_d1 / 1000 + t_R.dOutD / 2 Then
                                        nLKTP = 2
                                    End If
                                Case 18, 19
                                    If dLh < mTeki.dPP_30 / 1000 + t_R.dOutD / 2 Then
                                        nLKTP = 2
                                    End If
                            End Select

                            Select Case .nSetugou
                                Case 0, 1, 2, 3, 8, 9, 10, 11, 18, 19
                                    ' The right end mirrors the left with hL2, a_d2 and dRh_Len,
                                    ' but the nSetugou groups are swapped: 4–7 and 12–15 get the
                                    ' a_d2 test and 16–17 get the dPP_30 test.
                                    If dRD * 1000 <= mTeki.dd_600 Then
                                        If dRh_Len < .hL2 / 1000 + 0.25 + t_R.d / 2 Then
                                            nRKTP = 1
                                        End If
                                    Else
                                        If dRh_Len < .hL2 / 1000 + dRD / 3 + t_R.d / 2 Then
                                            nRKTP = 1
                                        End If
                                    End If
                                Case 4, 5, 6, 7, 12, 13, 14, 15
                                    If dRh_Len < a_d2 / 1000 + t_R.dOutD / 2 Then
                                        nRKTP = 2
                                    End If
                                Case 16, 17
                                    If dRh_Len < mTeki.dPP_30 / 1000 + t_R.dOutD / 2 Then
                                        nRKTP = 2
                                    End If
                            End Select
                        End With

                        Select Case t_hai
                            ' Level 2 at either end blocks the combination through nHTP and nSTP
                            ' and appends LH_NG, while level 1 only appends LH_NG. Both ring
                            ' variants are handled alike, and with no clash at either end J07 is
                            ' OK.
                            Case 0
                                If nLKTP = 0 And nRKTP = 0 Then
                                    t_R.J07_LH_NG = "OK"
                                ElseIf nLKTP = 2 Or nRKTP = 2 Then
                                    t_R.J07_LH_NG = "LH_NG"
                                    strHantei2(t_han) = strHantei2(t_han) & " " & t_R.J07_LH_NG
                                    nHTP = -1
                                    nSTP = 0
                                ElseIf nLKTP = 1 Or nRKTP = 1 Then
                                    t_R.J07_LH_NG = "LH_NG"
                                    strHantei2(t_han) = strHantei2(t_han) & " " & t_R.J07_LH_NG
                                End If

                                '[J07_LH_NG]
                                If t_R.J07_LH_NG = "LH_NG" Then
                                    bFLH(t_hai) = 1
                                End If

                            Case 1
                                If nLKTP = 0 And nRKTP = 0 Then
                                    t_R.J07_LH_NG = "OK"
                                ElseIf nLKTP = 2 Or nRKTP = 2 Then
                                    t_R.J07_LH_NG = "LH_NG"
                                    strHantei2(t_han) = strHantei2(t_han) & " " & t_R.J07_LH_NG

                                    nHTP = -1
                                    nSTP = 0
                                ElseIf nLKTP = 1 Or nRKTP = 1 Then
                                    t_R.J07_LH_NG = "LH_NG"
                                    strHantei2(t_han) = strHantei2(t_han) & " " & t_R.J07_LH_NG
                                End If
                                '[J07_LH_NG]
                                If t_R.J07_LH_NG = "LH_NG" Then
                                    bFLH(t_hai) = 1
                                End If
                        End Select

                        '[J07_LH_NG]
                        If t_R.J07_LH_NG = "LH_NG" Then
                            bFLH(t_hai) = 1
                        End If

                        ' Joint interference: a window of ±(90 + dPP_30) around iL5, divided by
                        ' 1000, is tested against the ring span Lh ± dOutD/2, and spans that only
                        ' touch an edge do not count. Example: iL5 = 1500 and dPP_30 = 30 give
                        ' 1.38..1.62; Lh = 1.3 and dOutD = 0.2 give 1.2..1.4, which overlaps, so
                        ' nLTP = -1.
                        nLTP = 0

                        Select Case t_H.inH.nSetugou
                            Case 0, 1, 2, 3, 4, 5, 6, 7, 16, 17
                                If t_H.inH.iL5 > 0 Then
                                    nLTP = 1
                                    dLStA = (t_H.inH.iL5 - (90 + mTeki.dPP_30)) / 1000 '(4) 左バース干渉範囲　始点
                                    dLStE = (t_H.inH.iL5 + (90 + mTeki.dPP_30)) / 1000 '(5) 左バース干渉範囲　終点
                                    dLRStA = t_R.Lh - t_R.dOutD / 2 '(6) 左リング配置範囲　始点
                                    dLRStE = t_R.Lh + t_R.dOutD / 2 '(7) 左リング配置範囲　終点
                                    If dLStA >= dLRStE Or dLStE <= dLRStA Then
                                    Else
                                        nLTP = -1
                                    End If
                                End If
                        End Select

                        ' The right window is checked only when the left did not already give -1.
                        ' nLTP ends as 0 when neither iL5 nor iL6 applies, and as 1 when a window
                        ' exists and is clear.
                        If nLTP = 0 Or nLTP = 1 Then
                            Select Case t_H.inH.nSetugou
                                Case 0, 1, 2, 3, 8, 9, 10, 11, 18, 19
                                    If t_H.inH.iL6 > 0 Then
                                        nLTP = 1
                                        dLStA = t_H.inH.iLS / 1000 - (t_H.inH.iL6 + (90 + mTeki.dPP_30)) / 1000 '(4) 右バース干渉範囲　始点
                                        dLStE = t_H.inH.iLS / 1000 - (t_H.inH.iL6 - (90 + mTeki.dPP_30)) / 1000 '(5) 右バース干渉範囲　終点
                                        dLRStA = t_R.Lh - t_R.dOutD / 2 '(6) リング配置範囲　始点
                                        dLRStE = t_R.Lh + t_R.dOutD / 2 '(7) リング配置範囲　終点
                                        If dLStA >= dLRStE Or dLStE <= dLRStA Then
                                        Else
                                            nLTP = -1
                                        End If
                                    End If
                            End Select
                        End If

                        ' JJ_AL only sets bFJJ and adds no code to strHantei2, so it does not stop
                        ' a combination from passing.
                        Select Case nLTP
                            Case -1
                                t_R.J11_JJ_AL = "JJ_AL"
                            Case 0
                                t_R.J11_JJ_AL = "-"
                            Case 1
                                t_R.J11_JJ_AL = "OK"
                        End Select
                        '[J11_JJ_AL]
                        If t_R.J11_JJ_AL = "JJ_AL" Then
                            bFJJ(t_hai) = 1
                        End If

                        '肉厚判定
                        If x < nWt_Min(t_hai) Or nWt_Max(t_hai) < x Or x < nTWt_Min(t_han) Or nTWt_Max(t_han) < x Then
                            ' This repeats both thickness tests from before the strength block.
                            ' The force checks run only on a pass, so on a failure MLE and the
                            ' other force locals keep their last values, or 0 if never set.
                            t_R.J05_RT_NG = "RT_NG"
                            bFRT(t_hai) = 1
                            strHantei2(t_han) = strHantei2(t_han) & " " & t_R.J05_RT_NG
                            nHTP = -1
                        Else
                            t_R.J05_RT_NG = "OK"
                            ' nInpStress = 1 takes the demand forces entered on t_R; any other
                            ' value uses the OH_* values the Calc_* routines wrote above. These
                            ' locals stay set after the loop and feed the ratios at the end.
                            If t_R.nInpStress = 1 Then
                                MLE = t_R.inpMhl
                                QLE = t_R.inpQhl
                                MyRE1 = t_R.inpMhy1
                                MyRE2 = t_R.inpMhy2
                                QyRE1 = t_R.inpQhy1
                                QyRE2 = t_R.inpQhy2
                                MpRE1 = t_R.inpMhp1
                                MpRE2 = t_R.inpMhp2
                                QPRE1 = t_R.inpQhp1
                                QPRE2 = t_R.inpQhp2
                                MuRE1 = t_R.inpMhu1
                                MuRE2 = t_R.inpMhu2
                                QuRE1 = t_R.inpQhu1
                                QuRE2 = t_R.inpQhu2
                            Else
                                MLE = t_R.OH_dMhl
                                QLE = t_R.OH_dQhl
                                MyRE1 = t_R.OH_dMhy1
                                MyRE2 = t_R.OH_dMhy2
                                QyRE1 = t_R.OH_dQhy1
                                QyRE2 = t_R.OH_dQhy2
                                MpRE1 = t_R.OH_dMhp1
                                MpRE2 = t_R.OH_dMhp2
                                QPRE1 = t_R.OH_dQhp1
                                QPRE2 = t_R.OH_dQhp2
                                MuRE1 = t_R.OH_dMhu1
                                MuRE2 = t_R.OH_dMhu2
                                QuRE1 = t_R.OH_dQhu1
                                QuRE2 = t_R.OH_dQhu2
                            End If

                            '長期
                            If Calc_MQ(dML_KT(t_hai), dMTL_KT(t_hai), dMFL_KT(t_hai), dQL_KT(t_hai), QLE, MLE) <> 0 Then
                                ' A nonzero Calc_MQ result is a failure. The long-term check tests
                                ' this variant's dML_KT, dMTL_KT, dMFL_KT and dQL_KT against QLE
                                ' and MLE, and on failure sets nANT as well as nHTP.
                                t_R.J13_L_NG = "L_NG"
                                strHantei2(t_han) = strHantei2(t_han) & " " & t_R.J13_L_NG
                                nHTP = -1
                                nANT = -1
                                t_R.fsOE_Tyouki = "NG"
                            Else
                                t_R.J13_L_NG = "OK"
                                t_R.fsOE_Tyouki = "OK"
                            End If

                            '[J13_L_NG]
                            Select Case t_R.J13_L_NG
                                ' Maps the text result to the tri-state flag. J13 is always OK or
                                ' L_NG at this point, so -1 does not arise here.
                                Case "L_NG"
                                    bFML_KT(t_hai) = 1
                                Case "OK"
                                    bFML_KT(t_hai) = 0
                                Case Else
                                    bFML_KT(t_hai) = -1
                            End Select
                            '短期
                            Select Case t_H.inH.indexSyubetu
                                ' Which demand ends are checked depends on indexSyubetu and
                                ' nSetugou. 0 checks both ends for nSetugou 0–11. 1 checks both
                                ' ends for nSetugou 0–15 when Is_EntyokuHari("B") = 1. 2 checks
                                ' end 1 for nSetugou 16–17 or end 2 for 18–19 when
                                ' Is_EntyokuCanti(iL0) > 0. Other nSetugou values, or a failed
                                ' Is_* test, give "-". An indexSyubetu outside 0–2 writes nothing,
                                ' so J14_S_NG keeps its previous value.
                                Case 0
                                    Select Case t_H.inH.nSetugou
                                        Case 0 To 11
                                            If Calc_MQ(dMy_KT(t_hai), dMTy_KT(t_hai), dMFy_KT(t_hai), dQy_KT(t_hai), QyRE1, MyRE1) = 0 Then
                                                t_R.fsOE_Tanki1 = "OK"
                                            Else
                                                t_R.fsOE_Tanki1 = "NG"
                                            End If
                                            If Calc_MQ(dMy_KT(t_hai), dMTy_KT(t_hai), dMFy_KT(t_hai), dQy_KT(t_hai), QyRE2, MyRE2) = 0 Then
                                                t_R.fsOE_Tanki2 = "OK"
                                            Else
                                                t_R.fsOE_Tanki2 = "NG"
                                            End If
                                            If t_R.fsOE_Tanki1 = "NG" Or t_R.fsOE_Tanki2 = "NG" Then
                                                t_R.J14_S_NG = "S_NG"
                                                strHantei2(t_han) = strHantei2(t_han) & " " & t_R.J14_S_NG
                                                nHTP = -1
                                                nANT = -1
                                            Else
                                                t_R.J14_S_NG = "OK"
                                            End If
                                            'ここに入るという事は該当する向き以外での設置
                                        Case Else
                                            t_R.J14_S_NG = "-"
                                            t_R.fsOE_Tanki1 = "-"
                                            t_R.fsOE_Tanki2 = "-"
                                    End Select
                                Case 1
                                    Select Case t_H.inH.nSetugou
                                        Case 0 To 15
                                            If Is_EntyokuHari("B") = 1 Then
                                                If Calc_MQ(dMy_KT(t_hai), dMTy_KT(t_hai), dMFy_KT(t_hai), dQy_KT(t_hai), QyRE1, MyRE1) = 0 Then
                                                    t_R.fsOE_Tanki1 = "OK"
                                                Else
                                                    t_R.fsOE_Tanki1 = "NG"
                                                End If
                                                If Calc_MQ(dMy_KT(t_hai), dMTy_KT(t_hai), dMFy_KT(t_hai), dQy_KT(t_hai), QyRE2, MyRE2) = 0 Then
                                                    t_R.fsOE_Tanki2 = "OK"
                                                Else
                                                    t_R.fsOE_Tanki2 = "NG"
                                                End If
                                                If t_R.fsOE_Tanki1 = "NG" Or t_R.fsOE_Tanki2 = "NG" Then
                                                    t_R.J14_S_NG = "S_NG"
                                                    strHantei2(t_han) = strHantei2(t_han) & " " & t_R.J14_S_NG
                                                    nHTP = -1
                                                    nANT = -1
                                                Else
                                                    t_R.J14_S_NG = "OK"
                                                End If
                                            Else
                                                t_R.J14_S_NG = "-"
                                                t_R.fsOE_Tanki1 = "-"
                                                t_R.fsOE_Tanki2 = "-"
                                            End If
                                        Case Else
                                            t_R.J14_S_NG = "-"
                                            t_R.fsOE_Tanki1 = "-"
                                            t_R.fsOE_Tanki2 = "-"
                                    End Select
                                Case 2
                                    Select Case t_H.inH.nSetugou
                                        Case 16, 17
                                            ' For nSetugou 16 and 17 only end 1, QyRE1 with MyRE1,
                                            ' is tested, and fsOE_Tanki2 is set to "-"; the 18 and
                                            ' 19 branch does the reverse.
                                            If Is_EntyokuCanti(t_H.iL0) > 0 Then
                                                If Calc_MQ(dMy_KT(t_hai), dMTy_KT(t_hai), dMFy_KT(t_hai), dQy_KT(t_hai), QyRE1, MyRE1) = 0 Then
                                                    t_R.fsOE_Tanki1 = "OK"
                                                Else
                                                    t_R.fsOE_Tanki1 = "NG"
                                                End If

                                                If t_R.fsOE_Tanki1 = "NG" Then
                                                    t_R.J14_S_NG = "S_NG"
                                                    strHantei2(t_han) = strHantei2(t_han) & " " & t_R.J14_S_NG
                                                    nHTP = -1
                                                    nANT = -1
                                                Else
                                                    t_R.J14_S_NG = "OK"
                                                End If
                                                t_R.fsOE_Tanki2 = "-"
                                            Else
                                                'キャンチレバーハリ以外のため省略
                                                t_R.J14_S_NG = "-"
                                                t_R.fsOE_Tanki1 = "-"
                                                t_R.fsOE_Tanki2 = "-"
                                            End If
                                        Case 18, 19
                                            If Is_EntyokuCanti(t_H.iL0) > 0 Then
                                                If Calc_MQ(dMy_KT(t_hai), dMTy_KT(t_hai), dMFy_KT(t_hai), dQy_KT(t_hai), QyRE2, MyRE2) = 0 Then
                                                    t_R.fsOE_Tanki2 = "OK"
                                                Else
                                                    t_R.fsOE_Tanki2 = "NG"
                                                End If

                                                If t_R.fsOE_Tanki2 = "NG" Then
                                                    t_R.J14_S_NG = "S_NG"
                                                    strHantei2(t_han) = strHantei2(t_han) & " " & t_R.J14_S_NG
                                                    nHTP = -1
                                                    nANT = -1
                                                Else
                                                    t_R.J14_S_NG = "OK"
                                                End If
                                                t_R.fsOE_Tanki1 = "-"
                                            Else
                                                'キャンチレバーハリ以外のため省略
                                                t_R.J14_S_NG = "-"
                                                t_R.fsOE_Tanki1 = "-"
                                                t_R.fsOE_Tanki2 = "-"
                                            End If
                                        Case Else
                                            t_R.J14_S_NG = "-"
                                            t_R.fsOE_Tanki1 = "-"
                                            t_R.fsOE_Tanki2 = "-"
                                    End Select
                            End Select

                            '[J14_S_NG]
                            Select Case t_R.J14_S_NG
                                ' "-" maps to -1, so an unchecked case is kept apart from a pass;
                                ' any other text, including OK, maps to 0.
                                Case "S_NG"
                                    bFMy_KT(t_hai) = 1
                                Case "-"
                                    bFMy_KT(t_hai) = -1
                                Case Else
                                    bFMy_KT(t_hai) = 0
                            End Select

                            ' The check on dMP_KT and its companions runs only for indexSyubetu 0
                            ' with mTeki.nchkMp = 1 and nSetugou 0–11, and tests both QPRE/MpRE
                            ' pairs; every other case records "-".
                            If t_H.inH.indexSyubetu = 0 Then
                                If mTeki.nchkMp = 1 Then
                                    Select Case t_H.inH.nSetugou
                                        Case 0 To 11
                                            If Calc_MQ(dMP_KT(t_hai), dMTP_KT(t_hai), dMFP_KT(t_hai), dQP_KT(t_hai), QPRE1, MpRE1) = 0 Then
                                                t_R.fsOE_Syuukyoku1 = "OK"
                                            Else
                                                t_R.fsOE_Syuukyoku1 = "NG"
                                            End If
                                            If Calc_MQ(dMP_KT(t_hai), dMTP_KT(t_hai), dMFP_KT(t_hai), dQP_KT(t_hai), QPRE2, MpRE2) = 0 Then
                                                t_R.fsOE_Syuukyoku2 = "OK"
                                            Else
                                                t_R.fsOE_Syuukyoku2 = "NG"
                                            End If

                                            If t_R.fsOE_Syuukyoku1 = "NG" Or t_R.fsOE_Syuukyoku2 = "NG" Then
                                                t_R.J15_U_NG = "U_NG"
                                                strHantei2(t_han) = strHantei2(t_han) & " " & t_R.J15_U_NG
                                                nHTP = -1
                                                nANT = -1
                                            Else
                                                t_R.J15_U_NG = "OK"
                                            End If
                                        Case Else
                                            t_R.J15_U_NG = "-"
                                            t_R.fsOE_Syuukyoku1 = "-"
                                            t_R.fsOE_Syuukyoku2 = "-"
                                    End Select

                                Else
                                    t_R.J15_U_NG = "-"
                                    t_R.fsOE_Syuukyoku1 = "-"
                                    t_R.fsOE_Syuukyoku2 = "-"
                                End If
                            Else
                                t_R.J15_U_NG = "-"
                                t_R.fsOE_Syuukyoku1 = "-"
                                t_R.fsOE_Syuukyoku2 = "-"
                            End If

                            '[J15_U_NG]
                            Select Case t_R.J15_U_NG
                                Case "U_NG"
                                    bFMP_KT(t_hai) = 1
                                Case "-"
                                    bFMP_KT(t_hai) = -1
                                Case Else
                                    bFMP_KT(t_hai) = 0
                            End Select

                            ' The second check uses the dRingMu-scaled capacities and the *u
                            ' demands, under the same conditions as the check above plus a nonzero
                            ' mTeki.nchkSaidaiMu. When that switch is 0, bFMu_KT keeps its earlier
                            ' value and fsOEu_Syuukyoku1/2 are not written.
                            If mTeki.nchkSaidaiMu = 0 Then
                                t_R.J15_U2_NG = "-"
                            Else
                                Select Case t_H.inH.indexSyubetu
                                    Case 0
                                        If mTeki.nchkMp = 1 Then
                                            Select Case t_H.inH.nSetugou
                                                Case 0 To 11
                                                    If Calc_MQ(dMu_KT(t_hai), dMTu_KT(t_hai), dMFu_KT(t_hai), dQu_KT(t_hai), QuRE1, MuRE1) = 0 Then
                                                        t_R.fsOEu_Syuukyoku1 = "OK"
                                                    Else
                                                        t_R.fsOEu_Syuukyoku1 = "NG"
                                                    End If
                                                    If Calc_MQ(dMu_KT(t_hai), dMTu_KT(t_hai), dMFu_KT(t_hai), dQu_KT(t_hai), QuRE2, MuRE2) = 0 Then
                                                        t_R.fsOEu_Syuukyoku2 = "OK"
                                                    Else
                                                        t_R.fsOEu_Syuukyoku2 = "NG"
                                                    End If

                                                    If t_R.fsOEu_Syuukyoku1 = "NG" Or t_R.fsOEu_Syuukyoku2 = "NG" Then
                                                        t_R.J15_U2_NG = "U2_NG"
                                                        strHantei2(t_han) = strHantei2(t_han) & " " & t_R.J15_U2_NG
                                                        nHTP = -1
                                                        nANT = -1
                                                    Else
                                                        t_R.J15_U2_NG = "OK"
                                                    End If
                                                Case Else
                                                    t_R.J15_U2_NG = "-"
                                                    t_R.fsOEu_Syuukyoku1 = "-"
                                                    t_R.fsOEu_Syuukyoku2 = "-"
                                            End Select
                                        Else
                                            t_R.J15_U2_NG = "-"
                                            t_R.fsOEu_Syuukyoku1 = "-"
                                            t_R.fsOEu_Syuukyoku2 = "-"
                                        End If
                                    Case Else
                                        t_R.J15_U2_NG = "-"
                                        t_R.fsOEu_Syuukyoku1 = "-"
                                        t_R.fsOEu_Syuukyoku2 = "-"
                                End Select
                                '[J15_U2_NG]
                                Select Case t_R.J15_U2_NG
                                    Case "U2_NG"
                                        bFMu_KT(t_hai) = 1
                                    Case "-"
                                        bFMu_KT(t_hai) = -1
                                    Case Else
                                        bFMu_KT(t_hai) = 0
                                End Select
                            End If
                            ' J16_NA_NG is set to "-" on every combination that reaches the force
                            ' checks.
                            t_R.J16_NA_NG = "-"
                        End If

                        ' The verdict rests only on strHantei2(t_han): empty means "OK" and ends
                        ' the stage loop; otherwise sHantei takes its codes and the search
                        ' continues. If every combination fails, sHantei holds the codes of the
                        ' last one tried. Both t_hai branches do the same thing.
                        Select Case t_hai
                            Case 0
                                Select Case t_han
                                    Case 0
                                        If strHantei2(0) = "" Then
                                            t_R.sHantei = "OK"
                                            Exit For
                                        End If
                                        t_R.sHantei = strHantei2(0)
                                    Case 1
                                        If strHantei2(1) = "" Then
                                            t_R.sHantei = "OK"
                                            Exit For
                                        End If
                                        t_R.sHantei = strHantei2(1)
                                    Case 2
                                        If strHantei2(2) = "" Then
                                            t_R.sHantei = "OK"
                                            Exit For
                                        End If
                                        t_R.sHantei = strHantei2(2)
                                    Case 3
                                        If strHantei2(3) = "" Then
                                            t_R.sHantei = "OK"
                                            Exit For
                                        End If
                                        t_R.sHantei = strHantei2(3)
                                End Select
                            Case 1
                                Select Case t_han
                                    Case 0
                                        If strHantei2(0) = "" Then
                                            t_R.sHantei = "OK"
                                            Exit For
                                        End If
                                        t_R.sHantei = strHantei2(0)
                                    Case 1
                                        If strHantei2(1) = "" Then
                                            t_R.sHantei = "OK"
                                            Exit For
                                        End If
                                        t_R.sHantei = strHantei2(1)
                                    Case 2
                                        If strHantei2(2) = "" Then
                                            t_R.sHantei = "OK"
                                            Exit For
                                        End If
                                        t_R.sHantei = strHantei2(2)
                                    Case 3
                                        If strHantei2(3) = "" Then
                                            t_R.sHantei = "OK"
                                            Exit For
                                        End If
                                        t_R.sHantei = strHantei2(3)
                                End Select
                        End Select
                    Next
                    ' Leaves the variant loop once a stage has passed, so t_R keeps that
                    ' combination's ring sizes and codes.
                    If t_R.sHantei = "OK" Then Exit For
                Next
            End With
        End If

        ' The ratios use the OE_* capacities and the demand locals from the last combination that
        ' computed them. Each moment ratio divides the demand by the Calc_tKTY result and keeps
        ' two decimals with Math.Round, which rounds halves to even. Example: MLE = 45 and dRDblT
        ' = 60 give 0.75.
        dRDblT = Calc_tKTY(t_R.OE_Mhl, t_R.OE_Mhtl, t_R.OE_Mhfl, t_R.OE_Qhl, QLE)
        t_R.dLMKT = Round(MLE / dRDblT * 100) / 100
        ' Shear ratios divide directly by the matching OE_Q* capacity. Example: QLE = 30 and
        ' OE_Qhl = 40 give 0.75.
        t_R.dLQKT = Round(QLE / t_R.OE_Qhl * 100) / 100

        'Mhy
        dRDblT = Calc_tKTY(t_R.OE_Mhy, t_R.OE_Mhty, t_R.OE_Mhfy, t_R.OE_Qhy, QyRE1)
        ' The yield ratios are taken per end, end 1 with QyRE1 and MyRE1 and end 2 with QyRE2 and
        ' MyRE2. Each end gets its own Calc_tKTY call with its own shear value.
        t_R.dSMKT1 = Round(MyRE1 / dRDblT * 100) / 100
        dRDblT = Calc_tKTY(t_R.OE_Mhy, t_R.OE_Mhty, t_R.OE_Mhfy, t_R.OE_Qhy, QyRE2)
        t_R.dSMKT2 = Round(MyRE2 / dRDblT * 100) / 100

        t_R.dSQKT1 = Round(QyRE1 / t_R.OE_Qhy * 100) / 100
        t_R.dSQKT2 = Round(QyRE2 / t_R.OE_Qhy * 100) / 100

        ' The plastic ratios follow the same pattern with the OE_*p capacities and the QPRE/MpRE
        ' demands.
        dRDblT = Calc_tKTY(t_R.OE_Mhp, t_R.OE_Mhtp, t_R.OE_Mhfp, t_R.OE_Qhp, QPRE1)
        t_R.dEMKT1 = Round(MpRE1 / dRDblT * 100) / 100
        dRDblT = Calc_tKTY(t_R.OE_Mhp, t_R.OE_Mhtp, t_R.OE_Mhfp, t_R.OE_Qhp, QPRE2)
        t_R.dEMKT2 = Round(MpRE2 / dRDblT * 100) / 100

        t_R.dEQKT1 = Round(QPRE1 / t_R.OE_Qhp * 100) / 100
        t_R.dEQKT2 = Round(QPRE2 / t_R.OE_Qhp * 100) / 100

        ' The *u ratios use the dRingMu-scaled capacities. Even when the second check did not run,
        ' MuRE and QuRE hold the values taken from the inp* or OH_* fields whenever the thickness
        ' check passed.
        dRDblT = Calc_tKTY(t_R.OE_Mhu, t_R.OE_Mhtu, t_R.OE_Mhfu, t_R.OE_Qhu, QuRE1)
        t_R.duMKT1 = Round(MuRE1 / dRDblT * 100) / 100
        dRDblT = Calc_tKTY(t_R.OE_Mhu, t_R.OE_Mhtu, t_R.OE_Mhfu, t_R.OE_Qhu, QuRE2)
        t_R.duMKT2 = Round(MuRE2 / dRDblT * 100) / 100
        t_R.duQKT1 = Round(QuRE1 / t_R.OE_Qhu * 100) / 100
        t_R.duQKT2 = Round(QuRE2 / t_R.OE_Qhu * 100) / 100

    End Sub

End Module
