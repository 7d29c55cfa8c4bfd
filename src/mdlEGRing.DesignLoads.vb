' Computes the design loads for one beam record (typeH). These are the end lengths at each side,
' the load candidates W1–W5, the governing minimum with its source label, and the extended
' (Entyoku) values. There is also a separate check of tD against limits that depend on tH. Calc_iH
' drives the sequence: it sets the three section sizes, then calls Calc_SoseiL and Calc_W1234;
' Calc_W1234 calls Calc_W, which calls Global_Set_Youin. Calc_iH then reorders the rings by Lh and
' recomputes the end lengths. Settings are read from the module-level mTeki, mKankyou and
' mMuhokyou, and frmMain.lstSort serves as a sort buffer. Calc_SoseiL must precede Calc_W1234
' because dW5 reads Lsosei and Rsosei.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Module mdlEGRing

    ''' <summary>
    ''' Returns "D_NA" when tD exceeds the limit chosen for tH's band, and an empty string
    ''' otherwise. The band picks one of six codes in mMuhokyou, and the code picks the limit.
    ''' Example: tH = 320 falls in the ≤350 band, so nIndex_D3 applies; if it is 4, tD = 180 exceeds
    ''' 175 and gives "D_NA".
    ''' </summary>
    Private Function Check_DNG(ByVal tH As Double, ByVal tD As Double) As String
        Dim index As Short
        ' Starts with no flag, so a code outside 0–12 never reports.
        Check_DNG = ""

        With mMuhokyou
            ' Band limits are inclusive upper bounds: 250 uses D1 and 250.1 uses D2; every tH
            ' above 450 uses D6.
            If tH <= 250 Then
                index = .nIndex_D1
            ElseIf tH <= 300 Then
                index = .nIndex_D2
            ElseIf tH <= 350 Then
                index = .nIndex_D3
            ElseIf tH <= 400 Then
                index = .nIndex_D4
            ElseIf tH <= 450 Then
                index = .nIndex_D5
            Else
                index = .nIndex_D6
            End If
        End With

        ' Codes 1–9 are fixed limits and 10–12 scale with tH. Code 0 rejects every tD. Comparisons
        ' are strict, so a tD equal to the limit passes.
        Select Case index
            Case 0
                Check_DNG = "D_NA"
            Case 1
                If tD > 100 Then Check_DNG = "D_NA"
            Case 2
                If tD > 125 Then Check_DNG = "D_NA"
            Case 3
                If tD > 150 Then Check_DNG = "D_NA"
            Case 4
                If tD > 175 Then Check_DNG = "D_NA"
            Case 5
                If tD > 200 Then Check_DNG = "D_NA"
            Case 6
                If tD > 250 Then Check_DNG = "D_NA"
            Case 7
                If tD > 300 Then Check_DNG = "D_NA"
            Case 8
                If tD > 350 Then Check_DNG = "D_NA"
            Case 9
                If tD > 400 Then Check_DNG = "D_NA"
            Case 10
                ' Example: tH = 400 allows tD up to 200 here, and 200.1 is flagged.
                If tD > tH / 2 Then Check_DNG = "D_NA"
            Case 11
                If tD > tH / 3 Then Check_DNG = "D_NA"
            Case 12
                ' Example: tH = 300 gives a limit of 200.
                If tD > tH * 2 / 3 Then Check_DNG = "D_NA"
        End Select
    End Function

    ''' <summary>
    ''' Sets the middle, left and right section sizes and the connection label, then computes end
    ''' lengths and loads. It then sorts mRing ascending by Lh and fills pLh with the gap from the
    ''' previous ring.
    ''' </summary>
    Public Sub Calc_iH(ByRef t_H As typeH)
        Dim index, val0 As Short
        Dim i As Short
        Dim sD, vals() As String
        Dim t_H0 As typeH
        With t_H.inH
            ' Slot 0 is the middle; slots 1 and 2 fall back to the middle size when the left or
            ' right size text is empty, so a blank side is treated like the middle.
            Get_Hari_Size(t_H, 0, .sMHariSize)
            If .sLHariSize = "" Then
                Get_Hari_Size(t_H, 1, .sMHariSize)
            Else
                Get_Hari_Size(t_H, 1, .sLHariSize)
            End If
            If .sRHariSize = "" Then
                Get_Hari_Size(t_H, 2, .sMHariSize)
            Else
                Get_Hari_Size(t_H, 2, .sRHariSize)
            End If
            ' nSetugou also selects the branches in Calc_SoseiL and Calc_W1234.
            .sSetugou = Get_sSetugou(.nSetugou)
            ' Must run before Calc_W1234, whose W5 divides by the span reduced by Lsosei and
            ' Rsosei.
            Calc_SoseiL(t_H)
            Calc_W1234(t_H)
        End With
        ' Each ring becomes a text key of Lh×1000 padded to six digits plus its index padded to
        ' three; for example Lh = 1.25 at index 3 gives "001250_003". The padding makes text order
        ' match numeric order for non-negative Lh below 1000 and for indexes below 1000.
        With frmMain.lstSort
            .Items.Clear()
            For i = 1 To t_H.nRing
                .Items.Add(Format(t_H.mRing(i).Lh * 1000, "000000") & "_" & Format(i, "000"))
            Next
        End With
        ' A snapshot is taken so that writing t_H.mRing(i) in list order never overwrites a ring
        ' still to be read. t_H0 is local, so its array is sized here to 0..nRing.
        ReDim Preserve t_H0.mRing(t_H.nRing)
        For i = 1 To t_H.nRing
            Copy_mRing(t_H0.mRing(i), t_H.mRing(i))
        Next
        ' Guard keeps the pLh step from touching mRing(1) when there are no rings.
        If t_H.nRing > 0 Then
            For i = 1 To t_H.nRing
                ' The part after "_" is the ring's original index; it fetches that ring from the
                ' snapshot, so position i receives the ring of the i-th list item.
                sD = frmMain.lstSort.Items.Item(i - 1)
                vals = sD.Split("_"c)
                val0 = Val(vals(1))
                Copy_mRing(t_H.mRing(i), t_H0.mRing(val0))
            Next
            ' pLh is the distance from the previous ring, with the first measured from zero. For
            ' example, Lh values 1.0, 2.5 and 4.0 give 1.0, 1.5 and 1.5 before Round_2M. Each
            ' pLh_OK is reset to 0 alongside.
            t_H.mRing(1).pLh = Round_2M(t_H.mRing(1).Lh)
            t_H.mRing(1).pLh_OK = 0
            For i = 2 To t_H.nRing
                t_H.mRing(i).pLh = Round_2M(t_H.mRing(i).Lh - t_H.mRing(i - 1).Lh)
                t_H.mRing(i).pLh_OK = 0
            Next
        End If
        ' End lengths are recomputed as the final step, so they are current when the routine
        ' returns.
        Calc_SoseiL(t_H)
    End Sub

    ''' <summary>
    ''' Returns 1 only when nchkSoseiD = 1 and dSoseiD_2 + dSosei_Add_0 is above zero; only then
    ''' does Calc_SoseiL include its W2 candidate.
    ''' </summary>
    Public Function Is_Sosei_Positive() As Integer
        Is_Sosei_Positive = 0
        With mTeki
            If .nchkSoseiD = 1 Then
                If .dSoseiD_2 + .dSosei_Add_0 > 0 Then Is_Sosei_Positive = 1
            End If
        End With
    End Function

    ''' <summary>
    ''' Returns the largest of three values, with ties kept by the earlier argument. For example,
    ''' (0, 0.3, 0.15) gives 0.3 and three zeros give 0.
    ''' </summary>
    Public Function Is_Max_SW123(ByVal a As Double, ByVal b As Double, ByVal c As Double) As Double
        If a > b Then
            Is_Max_SW123 = a
        Else
            Is_Max_SW123 = b
        End If
        If c > Is_Max_SW123 Then Is_Max_SW123 = c
    End Function

    '材端ソ性Ｌの算定
    Public Sub Calc_SoseiL(ByRef t_H As typeH)
        ' Each side's end length is the largest of three candidates. W1 is a share of span iL0, W2
        ' comes from section D plus an addition, and W3 is a fixed amount; each is passed through
        ' Round_6mm first.
        Dim W1, W2, W3 As Double
        With t_H.inH
            ' Both sides start at zero, so a connection code outside the listed cases, or a side
            ' flagged with nchkLNotSosei/nchkRNotSosei, leaves that side at 0.
            .Lsosei = 0
            .Rsosei = 0

            '左Ｌ
            Select Case .nSetugou
                ' Codes 0–7, 16 and 17 get a left length, while the right side uses 0–3, 8–11, 18
                ' and 19. So codes 0–3 get both sides and codes 12–15 get neither.
                Case 0, 1, 2, 3, 4, 5, 6, 7, 16, 17
                    If .nchkLNotSosei = 0 Then
                        With mTeki
                            If .nchkSoseiL = 1 Then
                                ' Example: iL0 = 6 and dSoseiL_01 = 0.05 give 0.3 before
                                ' Round_6mm. Each candidate is 0 when its switch is off.
                                W1 = Round_6mm(t_H.iL0 * .dSoseiL_01)
                            Else
                                W1 = 0
                            End If
                            If Is_Sosei_Positive() = 1 Then
                                ' dSosei_Add_0 is divided by 1000 before being added to D ×
                                ' dSoseiD_2; dSoseiMM_03 below is scaled the same way.
                                W2 = Round_6mm(t_H.D * .dSoseiD_2 + .dSosei_Add_0 / 1000)
                            Else
                                W2 = 0
                            End If
                            If .nchkSoseiMM = 1 Then
                                W3 = Round_6mm(.dSoseiMM_03 / 1000)
                            Else
                                W3 = 0
                            End If

                            ' With all three switches off, the max is 0.
                            t_H.inH.Lsosei = Is_Max_SW123(W1, W2, W3)
                        End With
                    End If
            End Select

            '右Ｌ
            Select Case .nSetugou
                ' Uses the same formulas as the left side, so when both sides apply, Lsosei and
                ' Rsosei come out equal.
                Case 0, 1, 2, 3, 8, 9, 10, 11, 18, 19
                    If .nchkRNotSosei = 0 Then
                        With mTeki
                            If .nchkSoseiL = 1 Then
                                W1 = Round_6mm(t_H.iL0 * .dSoseiL_01)
                            Else
                                W1 = 0
                            End If
                            If Is_Sosei_Positive() = 1 Then
                                W2 = Round_6mm(t_H.D * .dSoseiD_2 + .dSosei_Add_0 / 1000)
                            Else
                                W2 = 0
                            End If
                            If .nchkSoseiMM = 1 Then
                                W3 = Round_6mm(.dSoseiMM_03 / 1000)
                            Else
                                W3 = 0
                            End If

                            t_H.inH.Rsosei = Is_Max_SW123(W1, W2, W3)
                        End With
                    End If
            End Select

        End With
    End Sub

    '梁の断面性能
    Public Sub Calc_W1234(ByRef t_H As typeH)
        ' Computes a strength value (i_M) for the middle section and, where applicable, for the
        ' left and right end sections, taking the largest. fFind records which section wins (0
        ' middle, 1 left, 2 right), and that section supplies Iyuka, U, Iwa and the web in WP3.
        ' The connection group then sets the coefficients for dW1–dW5.
        Dim dYoung As Double = 205800.00000000003
        Dim i_M, i_L, i_R, tW1234 As Double
        Dim iFf As Double
        Dim fFind As Short

        Dim W, Hs, B, tw As Double

        Dim Iyuka, Iwa As Double
        Dim rW1234 As Double

        Dim iFfL, iFfR As Double

        Dim SMasu_Setugou, totalAf As Double
        Dim SunLM, SunCR, SunA_L, SunA_ALL As Double
        Dim SunLW, SunCW As Double

        Dim U As Double
        Dim dW1_Yukakajyuu, dW1_Futanhaba As Double
        Dim WP1, WP3 As Double

        With t_H.inH

            ' Hybrid uses the flange strengths MFf/LFf/RFf; otherwise the web strengths
            ' MFw/LFw/RFw stand in for all parts.
            If .nchkHybrid = 1 Then
                iFf = .MFf
                iFfL = .LFf
                iFfR = .RFf
            Else
                iFf = .MFw
                iFfL = .LFw
                iFfR = .RFw
            End If
            ' The iL fields are renamed only for the end-section tests below: iL1, iL3, iL5 and
            ' iL7 feed the left test, and iL2, iL4, iL6 and iL8 feed the right.
            SMasu_Setugou = .iL1
            SunLM = .iL3
            SunCR = .iL5
            SunA_L = .iL7

            SunLW = .iL2
            SunCW = .iL4
            SunA_ALL = .iL6
            totalAf = .iL8

            ' With nchkNoWeb = 1 only the first term is used, built from Be minus the web
            ' thickness (held in local tw): (tw·D³ − tw·h³)/(6·D) × strength × 1000.
            If mTeki.nchkNoWeb = 1 Then
                W = t_H.D
                Hs = t_H.h
                B = t_H.B
                tw = (t_H.Be - t_H.tw)
                i_M = (tw * W ^ 3 - tw * Hs ^ 3) / (6 * W) * iFf * 1000

                ' The middle governs unless an end section gives a larger value.
                fFind = 0
                Select Case t_H.inH.nSetugou
                    Case 0, 1, 2, 3, 4, 5, 6, 7, 16, 17
                        If t_H.inH.nchkLTan = 1 Then
                            ' The left end counts only when iL1/2 + iL7 + iL3 < iL5 with iL3 > 0,
                            ' or when iL3 = 0 with iL5 > 0. Example: 0.2/2 + 0.1 + 0.5 = 0.7 <
                            ' 1.0, so the left section is evaluated.
                            If (SMasu_Setugou / 2 + SunA_L + SunLM < SunCR And SunLM > 0) Or (SunLM = 0 And SunCR > 0) Then
                                W = t_H.L_D
                                Hs = t_H.L_h
                                B = t_H.L_B
                                tw = t_H.L_Be - t_H.L_tw
                                i_L = (tw * W ^ 3 - tw * Hs ^ 3) / (6 * W) * iFfL * 1000

                                ' Comparison is strict, so a left value equal to the middle keeps
                                ' fFind at 0.
                                If i_M < i_L Then
                                    i_M = i_L
                                    fFind = 1
                                End If
                            End If
                        End If
                End Select

                Select Case t_H.inH.nSetugou
                    Case 0, 1, 2, 3, 8, 9, 10, 11, 18, 19
                        If t_H.inH.nchkRTan = 1 Then
                            ' Mirrors the left test. It runs after the left one, so the right end
                            ' wins only if it exceeds whichever value is already in i_M.
                            If (SunLW / 2 + totalAf + SunCW < SunA_ALL And SunCW > 0) Or (SunCW = 0 And SunA_ALL > 0) Then
                                W = t_H.R_D
                                Hs = t_H.R_h
                                B = t_H.R_B
                                tw = t_H.R_Be - t_H.R_tw
                                i_R = (tw * W ^ 3 - tw * Hs ^ 3) / (6 * W) * iFfR * 1000

                                If i_M < i_R Then
                                    i_M = i_R
                                    fFind = 2
                                End If
                            End If
                        End If
                End Select

            Else
                W = t_H.D
                Hs = t_H.h
                B = t_H.B
                tw = (t_H.Be - t_H.tw)
                ' Hybrid subtracts the hollow (B − web)·h³ from B·D³. Non-hybrid adds (B −
                ' tw)·D²/6 × MFw to the web term.
                If t_H.inH.nchkHybrid = 1 Then
                    i_M = (B * W ^ 3 - (B - t_H.tw) * Hs ^ 3) / (6 * W) * iFf * 1000
                Else
                    i_M = (tw * W ^ 3 - tw * Hs ^ 3) / (6 * W) * iFf * 1000 + (B - tw) * W ^ 2 / 6 * t_H.inH.MFw * 1000
                End If

                fFind = 0
                Select Case t_H.inH.nSetugou
                    Case 0, 1, 2, 3, 4, 5, 6, 7, 16, 17
                        If t_H.inH.nchkLTan = 1 Then
                            If (SMasu_Setugou / 2 + SunA_L + SunLM < SunCR And SunLM > 0) Or (SunLM = 0 And SunCR > 0) Then
                                W = t_H.L_D
                                Hs = t_H.L_h
                                B = t_H.L_B
                                tw = t_H.L_Be - t_H.L_tw
                                If t_H.inH.nchkHybrid = 1 Then
                                    i_L = (B * W ^ 3 - (B - t_H.L_tw) * Hs ^ 3) / (6 * W) * iFfL * 1000
                                Else
                                    i_L = (tw * W ^ 3 - tw * Hs ^ 3) / (6 * W) * iFfL * 1000 + (B - tw) * W ^ 2 / 6 * t_H.inH.LFw * 1000
                                End If

                                If i_M < i_L Then
                                    i_M = i_L
                                    fFind = 1
                                End If
                            End If
                        End If
                End Select

                Select Case t_H.inH.nSetugou
                    Case 0, 1, 2, 3, 8, 9, 10, 11, 18, 19
                        If t_H.inH.nchkRTan = 1 Then
                            If (SunLW / 2 + totalAf + SunCW < SunA_ALL And SunCW > 0) Or (SunCW = 0 And SunA_ALL > 0) Then
                                W = t_H.R_D
                                Hs = t_H.R_h
                                B = t_H.R_B
                                tw = t_H.R_Be - t_H.R_tw
                                If t_H.inH.nchkHybrid = 1 Then
                                    i_R = (B * W ^ 3 - (B - t_H.R_tw) * Hs ^ 3) / (6 * W) * iFfR * 1000
                                Else
                                    i_R = (tw * W ^ 3 - tw * Hs ^ 3) / (6 * W) * iFfR * 1000 + (B - tw) * W ^ 2 / 6 * t_H.inH.RFw * 1000
                                End If

                                If i_M < i_R Then
                                    i_M = i_R
                                    fFind = 2
                                End If
                            End If
                        End If
                End Select
            End If

            ' tW1234 takes the winning section's value, which equals the final i_M. U is that
            ' section's web strength × 1000. Iwa = (B·h³ − (B − tw)·(h − 2tf)³)/12, and rW1234 =
            ' dYoung·Iwa·1000.
            Select Case fFind
                Case 0
                    Iyuka = t_H.B * t_H.tf * (t_H.D - t_H.tf) * iFf * 1000 + t_H.tw / 4 * (t_H.D - 2 * t_H.tf) ^ 2 * t_H.inH.MFw * 1000
                    tW1234 = i_M
                    U = t_H.inH.MFw * 1000
                    Iwa = (t_H.B * t_H.h ^ 3 - (t_H.B - t_H.tw) * (t_H.h - 2 * t_H.tf) ^ 3) / 12
                    rW1234 = dYoung * Iwa * 1000
                Case 1
                    Iyuka = t_H.L_B * t_H.L_tf * (t_H.L_D - t_H.L_tf) * iFfL * 1000 + t_H.L_tw / 4 * (t_H.L_D - 2 * t_H.L_tf) ^ 2 * t_H.inH.LFw * 1000
                    tW1234 = i_L
                    U = t_H.inH.LFw * 1000
                    Iwa = (t_H.L_B * t_H.L_h ^ 3 - (t_H.L_B - t_H.L_tw) * (t_H.L_h - 2 * t_H.L_tf) ^ 3) / 12
                    rW1234 = dYoung * Iwa * 1000
                Case 2
                    Iyuka = t_H.R_B * t_H.R_tf * (t_H.R_D - t_H.R_tf) * iFfR * 1000 + t_H.R_tw / 4 * (t_H.R_D - 2 * t_H.R_tf) ^ 2 * t_H.inH.RFw * 1000
                    tW1234 = i_R
                    U = t_H.inH.RFw * 1000
                    Iwa = (t_H.R_B * t_H.R_h ^ 3 - (t_H.R_B - t_H.R_tw) * (t_H.R_h - 2 * t_H.R_tf) ^ 3) / 12
                    rW1234 = dYoung * Iwa * 1000
            End Select

            ' Connection groups share the candidate shapes but differ in coefficients. Codes
            ' outside 0–19 leave dW1–dW5 unchanged.
            Select Case t_H.inH.nSetugou
                Case 0, 1, 2, 3 'ガセット-Ｌ型補剛材付
                    dW1_Yukakajyuu = t_H.inH.dW1_Yukakajyuu '積載荷重（ｔ／ｍ２）
                    dW1_Futanhaba = t_H.inH.dW1_Futanhaba '負担幅（ｍ）

                    ' dW1 is load per area times width; for example 0.5 × 3.0 = 1.5 before
                    ' rounding. It is the same in every group.
                    .dW1 = Round_2mm(dW1_Yukakajyuu * dW1_Futanhaba)

                    ' WP1 = 8·tW1234/iL0² scaled by dW2_Tairyoku/100. Example: tW1234 = 100, iL0 =
                    ' 5 and dW2_Tairyoku = 100 give 32.
                    WP1 = 8 * tW1234 / t_H.iL0 ^ 2 * .dW2_Tairyoku / 100 'Kentou_W2 = 0 のとき

                    ' With nKentou_W2 = 1 the middle web h and tw are always used; with 0 the
                    ' governing section's web is used, and U comes from fFind in both cases. For
                    ' any other value WP3 keeps its initial 0, so dW2 becomes the smaller of WP1
                    ' and 0.
                    Select Case mKankyou.nKentou_W2 'nKentou_W2  =0、①ウェブせん断強さ　②定着部　③定着部ウェブ　④定着部補剛材
                        Case 1
                            WP3 = 4 / 3 / System.Math.Sqrt(3.0#) / t_H.iL0 * t_H.h * t_H.tw * U * .dW2_Tairyoku / 100
                        Case 0
                            Select Case fFind
                                Case 0
                                    WP3 = 4 / 3 / System.Math.Sqrt(3.0#) / t_H.iL0 * t_H.h * t_H.tw * U * .dW2_Tairyoku / 100
                                Case 1
                                    WP3 = 4 / 3 / System.Math.Sqrt(3.0#) / t_H.iL0 * t_H.L_h * t_H.L_tw * U * .dW2_Tairyoku / 100
                                Case 2
                                    WP3 = 4 / 3 / System.Math.Sqrt(3.0#) / t_H.iL0 * t_H.R_h * t_H.R_tw * U * .dW2_Tairyoku / 100
                            End Select


                    End Select

                    ' dW2 is the smaller of the two, and a tie takes WP3.
                    If WP1 < WP3 Then
                        .dW2 = Round_2mm(WP1)

                    Else
                        .dW2 = Round_2mm(WP3)
                    End If

                    ' dW3 rises with stiffness rW1234 and falls with iL0³ and with dW3_Tawami.
                    .dW3 = Round_2mm(384 / t_H.iL0 ^ 3 * rW1234 / .dW3_Tawami)

                    ' Uses the absolute value of the summed end values, so opposite signs cancel:
                    ' 3 and −1 give 2/iL0.
                    .dW4 = Round_2mm(System.Math.Abs(.dW4_LQL + .dW4_RQL) / t_H.iL0)

                    ' Divides by the squared span less both end lengths. For example, iL0 = 6 with
                    ' 0.3 at each end gives 5.4² = 29.16.
                    .dW5 = Round_2mm(4 * Iyuka / (t_H.iL0 - (.Lsosei + .Rsosei)) ^ 2)

                Case 4, 6, 5, 7 '直接溶接型
                    dW1_Yukakajyuu = t_H.inH.dW1_Yukakajyuu '積載荷重（ｔ／ｍ２）
                    dW1_Futanhaba = t_H.inH.dW1_Futanhaba '負担幅（ｍ）

                    .dW1 = Round_2mm(dW1_Yukakajyuu * dW1_Futanhaba)

                    ' 5.3333 is 16/3, two thirds of the factor 8 used for codes 0–3; the example
                    ' inputs above give 21.33.
                    WP1 = 5.333333333333333 / t_H.iL0 ^ 2 * tW1234 * .dW2_Tairyoku / 100 'Kentou_W2 = 0 のとき
                    Select Case mKankyou.nKentou_W2 'nKentou_W2  =0、①ウェブせん断強さ　②定着部　③定着部ウェブ　④定着部補剛材
                        Case 1
                            WP3 = 16 / 15 / System.Math.Sqrt(3.0#) / t_H.iL0 * t_H.h * t_H.tw * U * .dW2_Tairyoku / 100
                        Case 0
                            Select Case fFind
                                Case 0
                                    WP3 = 16 / 15 / System.Math.Sqrt(3.0#) / t_H.iL0 * t_H.h * t_H.tw * U * .dW2_Tairyoku / 100
                                Case 1
                                    WP3 = 16 / 15 / System.Math.Sqrt(3.0#) / t_H.iL0 * t_H.L_h * t_H.L_tw * U * .dW2_Tairyoku / 100
                                Case 2
                                    WP3 = 16 / 15 / System.Math.Sqrt(3.0#) / t_H.iL0 * t_H.R_h * t_H.R_tw * U * .dW2_Tairyoku / 100
                            End Select

                    End Select

                    If WP1 < WP3 Then
                        .dW2 = Round_2mm(WP1)
                    Else
                        .dW2 = Round_2mm(WP3)
                    End If

                    .dW3 = Round_2mm(185 / t_H.iL0 ^ 3 * rW1234 / .dW3_Tawami)
                    ' Takes the larger magnitude of the two end values rather than their sum, with
                    ' a tie using RQL. Example: |LQL| = 3 and iL0 = 6 give 8·3/30 = 0.8.
                    If System.Math.Abs(.dW4_LQL) > System.Math.Abs(.dW4_RQL) Then
                        .dW4 = Round_2mm(8 * System.Math.Abs(.dW4_LQL) / (5 * t_H.iL0))
                    Else
                        .dW4 = Round_2mm(8 * System.Math.Abs(.dW4_RQL) / (5 * t_H.iL0))
                    End If
                    ' Coefficient is half that of codes 0–3.
                    .dW5 = Round_2mm(2 * Iyuka / (t_H.iL0 - (.Lsosei + .Rsosei)) ^ 2)

                ' Same formulas as codes 4–7.
                Case 8, 9, 10, 11 '直接溶接型
                    dW1_Yukakajyuu = t_H.inH.dW1_Yukakajyuu '積載荷重（ｔ／ｍ２）
                    dW1_Futanhaba = t_H.inH.dW1_Futanhaba '負担幅（ｍ）

                    .dW1 = Round_2mm(dW1_Yukakajyuu * dW1_Futanhaba)

                    WP1 = 5.333333333333333 / t_H.iL0 ^ 2 * tW1234 * .dW2_Tairyoku / 100 'Kentou_W2 = 0 のとき

                    Select Case mKankyou.nKentou_W2 'nKentou_W2  =0、①ウェブせん断強さ　②定着部　③定着部ウェブ　④定着部補剛材
                        Case 1
                            WP3 = 16 / 15 / System.Math.Sqrt(3.0#) / t_H.iL0 * t_H.h * t_H.tw * U * .dW2_Tairyoku / 100
                        Case 0
                            Select Case fFind
                                Case 0
                                    WP3 = 16 / 15 / System.Math.Sqrt(3.0#) / t_H.iL0 * t_H.h * t_H.tw * U * .dW2_Tairyoku / 100
                                Case 1
                                    WP3 = 16 / 15 / System.Math.Sqrt(3.0#) / t_H.iL0 * t_H.L_h * t_H.L_tw * U * .dW2_Tairyoku / 100
                                Case 2
                                    WP3 = 16 / 15 / System.Math.Sqrt(3.0#) / t_H.iL0 * t_H.R_h * t_H.R_tw * U * .dW2_Tairyoku / 100
                            End Select

                    End Select

                    If WP1 < WP3 Then
                        .dW2 = Round_2mm(WP1)
                    Else
                        .dW2 = Round_2mm(WP3)
                    End If

                    .dW3 = Round_2mm(185 / t_H.iL0 ^ 3 * rW1234 / .dW3_Tawami)
                    If System.Math.Abs(.dW4_LQL) > System.Math.Abs(.dW4_RQL) Then
                        .dW4 = Round_2mm(8 * System.Math.Abs(.dW4_LQL) / (5 * t_H.iL0))
                    Else
                        .dW4 = Round_2mm(8 * System.Math.Abs(.dW4_RQL) / (5 * t_H.iL0))
                    End If
                    .dW5 = Round_2mm(2 * Iyuka / (t_H.iL0 - (.Lsosei + .Rsosei)) ^ 2)

                ' Codes 12–15 ignore nKentou_W2 and fFind, always using the middle web with the
                ' factor 4/3. dW5 is set to 0, which Calc_W then skips.
                Case 12, 14, 13, 15 '埋設型
                    dW1_Yukakajyuu = t_H.inH.dW1_Yukakajyuu '積載荷重（ｔ／ｍ２）
                    dW1_Futanhaba = t_H.inH.dW1_Futanhaba '負担幅（ｍ）

                    .dW1 = Round_2mm(dW1_Yukakajyuu * dW1_Futanhaba)

                    WP1 = 5.333333333333333 / t_H.iL0 ^ 2 * tW1234 * .dW2_Tairyoku / 100 'Kentou_W2 = 0 のとき
                    WP3 = 4 / 3 / System.Math.Sqrt(3.0#) / t_H.iL0 * t_H.h * t_H.tw * U * .dW2_Tairyoku / 100
                    If WP1 < WP3 Then
                        .dW2 = Round_2mm(WP1)

                    Else
                        .dW2 = Round_2mm(WP3)
                    End If

                    .dW3 = Round_2mm(76.8 / t_H.iL0 ^ 3 * rW1234 / .dW3_Tawami)
                    .dW4 = Round_2mm((System.Math.Abs(.dW4_LQL + .dW4_RQL)) / t_H.iL0)
                    .dW5 = 0
                ' WP1 uses 4/3, a sixth of the factor 8. W4 uses the larger end magnitude over iL0
                ' without the 8/5 factor, and there is no W5.
                Case 16, 17
                    dW1_Yukakajyuu = t_H.inH.dW1_Yukakajyuu '積載荷重（ｔ／ｍ２）
                    dW1_Futanhaba = t_H.inH.dW1_Futanhaba '負担幅（ｍ）

                    .dW1 = Round_2mm(dW1_Yukakajyuu * dW1_Futanhaba)

                    WP1 = 1.3333333333333333 / t_H.iL0 ^ 2 * tW1234 * .dW2_Tairyoku / 100 'Kentou_W2 = 0 のとき

                    Select Case mKankyou.nKentou_W2 'nKentou_W2  =0、①ウェブせん断強さ　②定着部　③定着部ウェブ　④定着部補剛材
                        Case 1
                            WP3 = 2 / 3 / System.Math.Sqrt(3.0#) / t_H.iL0 * t_H.h * t_H.tw * U * .dW2_Tairyoku / 100
                        Case 0
                            Select Case fFind
                                Case 0
                                    WP3 = 2 / 3 / System.Math.Sqrt(3.0#) / t_H.iL0 * t_H.h * t_H.tw * U * .dW2_Tairyoku / 100
                                Case 1
                                    WP3 = 2 / 3 / System.Math.Sqrt(3.0#) / t_H.iL0 * t_H.L_h * t_H.L_tw * U * .dW2_Tairyoku / 100
                                Case 2
                                    WP3 = 2 / 3 / System.Math.Sqrt(3.0#) / t_H.iL0 * t_H.R_h * t_H.R_tw * U * .dW2_Tairyoku / 100
                            End Select

                    End Select
                    If WP1 < WP3 Then
                        .dW2 = Round_2mm(WP1)
                    Else
                        .dW2 = Round_2mm(WP3)
                    End If

                    .dW3 = Round_2mm(8 / t_H.iL0 ^ 3 * rW1234 / .dW3_Tawami)

                    If System.Math.Abs(.dW4_LQL) > System.Math.Abs(.dW4_RQL) Then
                        .dW4 = Round_2mm((System.Math.Abs(.dW4_LQL)) / t_H.iL0)
                    Else
                        .dW4 = Round_2mm((System.Math.Abs(.dW4_RQL)) / t_H.iL0)
                    End If

                    .dW5 = 0

                ' Same formulas as codes 16 and 17.
                Case 18, 19
                    dW1_Yukakajyuu = t_H.inH.dW1_Yukakajyuu '積載荷重（ｔ／ｍ２）
                    dW1_Futanhaba = t_H.inH.dW1_Futanhaba '負担幅（ｍ）

                    .dW1 = Round_2mm(dW1_Yukakajyuu * dW1_Futanhaba)

                    WP1 = 1.3333333333333333 / t_H.iL0 ^ 2 * tW1234 * .dW2_Tairyoku / 100 'Kentou_W2 = 0 のとき

                    Select Case mKankyou.nKentou_W2 'nKentou_W2  =0、①ウェブせん断強さ　②定着部　③定着部ウェブ　④定着部補剛材
                        Case 1
                            WP3 = 2 / 3 / System.Math.Sqrt(3.0#) / t_H.iL0 * t_H.h * t_H.tw * U * .dW2_Tairyoku / 100
                        Case 0
                            Select Case fFind
                                Case 0
                                    WP3 = 2 / 3 / System.Math.Sqrt(3.0#) / t_H.iL0 * t_H.h * t_H.tw * U * .dW2_Tairyoku / 100
                                Case 1
                                    WP3 = 2 / 3 / System.Math.Sqrt(3.0#) / t_H.iL0 * t_H.L_h * t_H.L_tw * U * .dW2_Tairyoku / 100
                                Case 2
                                    WP3 = 2 / 3 / System.Math.Sqrt(3.0#) / t_H.iL0 * t_H.R_h * t_H.R_tw * U * .dW2_Tairyoku / 100
                            End Select


                    End Select

                    If WP1 < WP3 Then
                        .dW2 = Round_2mm(WP1)
                    Else
                        .dW2 = Round_2mm(WP3)
                    End If

                    .dW3 = Round_2mm(8 / t_H.iL0 ^ 3 * rW1234 / .dW3_Tawami)

                    If System.Math.Abs(.dW4_LQL) > System.Math.Abs(.dW4_RQL) Then
                        .dW4 = Round_2mm((System.Math.Abs(.dW4_LQL)) / t_H.iL0)
                    Else
                        .dW4 = Round_2mm((System.Math.Abs(.dW4_RQL)) / t_H.iL0)
                    End If

                    .dW5 = 0
            End Select

            ' Runs last so the selection sees the dW values just computed.
            Calc_W(t_H)

        End With
    End Sub

    'W1～５までの中から最小を求める
    Public Sub Calc_W(ByRef t_H As typeH)
        ' Picks the governing load, either the directly entered dW0 or the smallest enabled
        ' candidate, then passes the value and its number to Global_Set_Youin. W1–W3 can apply for
        ' every indexSyubetu, W4 only for 0 and 1, and W5 only for 0.
        Dim tLong_W As Double
        Dim smallW As Short

        With t_H.inH
            ' Direct input bypasses every candidate and leaves smallW at 0.
            If .nchkW0 = 1 Then
                tLong_W = .dW0 '直接入力
            Else
                If .nchkW1 = 1 Then
                    ' smallW = 0 means no candidate yet, so the first enabled one starts the
                    ' minimum. Comparisons are strict, so a tie keeps the earlier one: dW1 = 3.0,
                    ' dW2 = 2.5 and dW3 = 2.5 give 2.5 from W2.
                    If smallW = 0 Then
                        tLong_W = .dW1
                        smallW = 1
                    End If
                End If
                If .nchkW2 = 1 Then
                    If smallW = 0 Then
                        tLong_W = .dW2
                        smallW = 2
                    Else
                        If .dW2 < tLong_W Then
                            tLong_W = .dW2
                            smallW = 2
                        End If
                    End If
                End If
                If .nchkW3 = 1 Then
                    If smallW = 0 Then
                        tLong_W = .dW3
                        smallW = 3
                    Else
                        If .dW3 < tLong_W Then
                            tLong_W = .dW3
                            smallW = 3
                        End If
                    End If
                End If
                Select Case .indexSyubetu
                    Case 0
                        If .nchkW4 = 1 Then
                            If smallW = 0 Then
                                tLong_W = .dW4
                                smallW = 4
                            Else
                                If .dW4 < tLong_W Then
                                    tLong_W = .dW4
                                    smallW = 4
                                End If
                            End If
                        End If

                        ' W5 never starts the minimum; it only replaces an existing candidate, and
                        ' only when positive, so the 0 set for codes 12–19 is skipped.
                        If .nchkW5_1 = 1 Then
                            If smallW = 0 Then
                            Else
                                If 0 < .dW5 And .dW5 < tLong_W Then
                                    tLong_W = .dW5
                                    smallW = 5
                                End If
                            End If
                        End If
                    Case 1
                        If .nchkW4 = 1 Then
                            If smallW = 0 Then
                                tLong_W = .dW4
                                smallW = 4
                            Else
                                If .dW4 < tLong_W Then
                                    tLong_W = .dW4
                                    smallW = 4
                                End If
                            End If
                        End If

                    ' indexSyubetu 2 considers only W1–W3.
                    Case 2
                End Select
            End If
            ' If nothing is enabled, tLong_W and smallW stay 0, and the source is labelled as
            ' direct input.
            Global_Set_Youin(t_H, smallW, tLong_W)

        End With

    End Sub

    ''' <summary>
    ''' Stores the rounded governing load in Long_w and a label for its source. It then derives the
    ''' extended loads from Long_w according to indexSyubetu.
    ''' </summary>
    Public Sub Global_Set_Youin(ByRef t_H As typeH, ByVal fFind As Integer, ByVal tLong_W As Double)

        t_H.Long_w = Round_2mm(tLong_W)

        'エ端Ｗ 要因の取得
        Select Case fFind
            ' fFind values outside 0–5 leave sYouin unchanged.
            Case 0
                t_H.inH.sYouin = "直接入力"
            Case 1
                t_H.inH.sYouin = "W1"
            Case 2
                t_H.inH.sYouin = "W2"
            Case 3
                t_H.inH.sYouin = "W3"
            Case 4
                t_H.inH.sYouin = "W4"
            Case 5
                t_H.inH.sYouin = "W5"
        End Select

        '伸張
        Select Case t_H.inH.indexSyubetu
            Case 0
                ' Taken when Is_EntyokuHari("G") returns 0. ShortW = Long_w × (1 +
                ' dEntyokuHari_G); for example, Long_w 2.0 and 0.25 give 2.5.
                If Is_EntyokuHari("G") = 0 Then 'エ端Ｗの求め方がGの時
                    t_H.Entyoku_LongW = t_H.Long_w
                    t_H.Entyoku_x_W = 1 + t_H.inH.dEntyokuHari_G
                    t_H.Entyoku_ShortW = t_H.Long_w * t_H.Entyoku_x_W
                    ' When both W5 switches are on, ShortW is capped at dW5: 2.5 with dW5 = 2.2
                    ' becomes 2.2. EndW then takes the capped value.
                    If mTeki.nchkEntyokuW5 = 1 Then
                        If t_H.inH.nchkW5_1 = 1 Then
                            If t_H.Entyoku_ShortW > t_H.inH.dW5 Then
                                t_H.Entyoku_ShortW = t_H.inH.dW5
                            End If
                        End If
                    End If
                    t_H.Entyoku_EndW = t_H.Entyoku_ShortW
                Else
                    ' Zeroes ShortW and EndW; LongW and x_W are left as they were.
                    t_H.Entyoku_ShortW = 0
                    t_H.Entyoku_EndW = 0
                End If
            Case 1
                ' Requires a result of 1 here, and no W5 cap is applied.
                If Is_EntyokuHari("B") = 1 Then 'エ端Ｗの求め方がBの時
                    t_H.Entyoku_LongW = t_H.Long_w
                    t_H.Entyoku_x_W = 1 + t_H.inH.dEntyokuHari_G
                    t_H.Entyoku_ShortW = t_H.Long_w * t_H.Entyoku_x_W
                Else
                    t_H.Entyoku_ShortW = 0
                    t_H.Entyoku_EndW = 0
                End If
            Case 2
                ' A result of 1 uses the shared factor mTeki.dEntyokuCantiG, 2 uses the beam's own
                ' dEntyokuHari_G, and any other result zeroes ShortW and EndW.
                Select Case Is_EntyokuCanti(t_H.iL0)
                    Case 1
                        t_H.Entyoku_LongW = t_H.Long_w
                        t_H.Entyoku_x_W = 1 + mTeki.dEntyokuCantiG
                        t_H.Entyoku_ShortW = t_H.Long_w * t_H.Entyoku_x_W
                    Case 2
                        t_H.Entyoku_LongW = t_H.Long_w
                        t_H.Entyoku_x_W = 1 + t_H.inH.dEntyokuHari_G
                        t_H.Entyoku_ShortW = t_H.Long_w * t_H.Entyoku_x_W
                    Case Else
                        t_H.Entyoku_ShortW = 0
                        t_H.Entyoku_EndW = 0
                End Select
        End Select
    End Sub

End Module
