' Checks whether a part of nominal size sDSizeNS fits the H-section in t_iH, and where along the
' span it may go, recording the result in zone slot n. Calc_Zone_One reads size data from one of
' two INI tables, chosen by the flange width MFw. It sets nNG = 1 if a lookup or range check
' fails, calls IsDiffH to choose the fillet and Get_E_NG_E1_E2 to fix the edge distances, then
' sets a search interval dLh1..dLh2 by joint type nSetugou. Check_Zone scans that interval in 1 mm
' steps with Check_MQ_iH and replaces the bounds with up to three passing stretches. Table values
' are left in the module-level gOutSize, gN1, gN2, gFs, gTd and gPr.
Partial Module mdlEGRing

    ''' <summary>
    ''' nNG ends as 1 when a lookup or range check rejects, otherwise as Check_Zone's result: 0 if a
    ''' passing stretch exists, -1 if none does. Section lengths are in metres, while table and span
    ''' values are in mm, hence the many /1000 and *1000 conversions.
    ''' </summary>
    Private Sub Calc_Zone_One(ByRef t_iH As typeH, ByVal n As Short, ByVal sDSizeNS As String,
                      ByVal isZsF As Short, ByVal ZsF As Double, ByVal ZpF As Double,
                      ByVal f_SuperLong As Short)

        Dim t_i As Integer
        Dim sIniValue As System.Text.StringBuilder
        Dim sReadStr As String
        Dim sStr() As String
        Dim dOutSize As Double
        Dim d As Double
        Dim sR_S1 As String, dLh0 As Double

        sIniValue = New System.Text.StringBuilder(1024)

        ' Cleared first, so each early Exit Sub below only has to set 1.
        t_iH.mZone(n).nNG = 0 '適用範囲

        d = Val(sDSizeNS) / 1000
        ' A missing key returns "default", which splits into one field and fails the four-field
        ' test. Field 0 is the lower and field 1 the upper web bound, and field 2 is the outside
        ' size in mm. A missing entry rejects only when this table is the one used for the current
        ' MFw.
        t_i = GetPrivateProfileString("DATA", sDSizeNS & "_W", "default", sIniValue, sIniValue.Capacity, sEG_RING300_Name)
        sReadStr = sIniValue.ToString()
        sStr = sReadStr.Split("|"c)
        If sStr.Length >= 4 Then
            gOutSize(0) = Val(sStr(2)) / 1000
            gN1(0) = Val(sStr(0))
            gN2(0) = Val(sStr(1))
            gFs(0) = Val(sStr(3))
        ElseIf t_iH.inH.MFw <> 235 Then
            t_iH.mZone(n).nNG = 1
            Exit Sub
        End If

        ' In the second table a missing entry rejects only when MFw is 235. When the unused table
        ' lacks the key, its g* slot keeps whatever it held before.
        t_i = GetPrivateProfileString("DATA", sDSizeNS & "_W", "default", sIniValue, sIniValue.Capacity, sEG_RING400300_Name)
        sReadStr = sIniValue.ToString()
        sStr = sReadStr.Split("|"c)
        If sStr.Length >= 4 Then
            gOutSize(1) = Val(sStr(2)) / 1000
            gN1(1) = Val(sStr(0))
            gN2(1) = Val(sStr(1))
            gFs(1) = Val(sStr(3))
        ElseIf t_iH.inH.MFw = 235 Then
            t_iH.mZone(n).nNG = 1
            Exit Sub
        End If


        '大梁フランジの限界サイズ 300,400系用
        Select Case mKankyou.nOptionRingF
            ' Options 1 to 4 overwrite both gFs slots with the same fixed value; any other option
            ' keeps the table values.
            Case 1 '半 325
                gFs(0) = 325
                gFs(1) = 325
            Case 2 '広 355
                gFs(0) = 355
                gFs(1) = 355
            Case 3 '超広 385
                gFs(0) = 385
                gFs(1) = 385
            Case 4 '特広 440
                gFs(0) = 440
                gFs(1) = 440
        End Select

        Dim sStr2 As String = ""
        Dim dOS As Double
        Dim dN1 As Double, dN2 As Double
        Dim dWw As Double, dLWw As Double, dLWs As Double, dLWs2 As Double

        '---------------------------------------------------------------
        If t_iH.inH.MFw = 235 Then
            ' MFw 235 selects the second table's file and sizes for the rest of the method; every
            ' other width uses the first.
            sStr2 = sEG_RING400300_Name
            dOS = gOutSize(1)
            dN1 = gN1(1)
            dN2 = gN2(1)
        Else
            sStr2 = sEG_RING300_Name
            dOS = gOutSize(0)
            dN1 = gN1(0)
            dN2 = gN2(0)
        End If
        ' The web thickness in mm must lie within [dN1, dN2] inclusive. With bounds 9 and 16, a 12
        ' mm web passes and a 19 mm web rejects.
        dWw = t_iH.tw * 1000

        If dWw < dN1 Or dN2 < dWw Then
            t_iH.mZone(n).nNG = 1
            Exit Sub
        Else
            sR_S1 = Get_RS(dWw)
        End If

        ' Fields 0, 1, 3 and 4 are read, so the entry is expected to hold at least five fields.
        ' Fields 3 and 4 become oR2 and oR3, and their difference times 6 mm is taken off the
        ' fillet in the fit checks.
        t_i = GetPrivateProfileString("DATA", sDSizeNS & "_" & sR_S1, "default", sIniValue, sIniValue.Capacity, sStr2)
        sReadStr = sIniValue.ToString()
        If sReadStr = "default" Then
            t_iH.mZone(n).nNG = 1
            Exit Sub
        End If

        sStr = sReadStr.Split("|"c)
        gTd = Val(sStr(0)) / 1000
        gPr = Val(sStr(1)) / 1000

        Dim oR2 As Short
        Dim oR3 As Short
        Dim dFillet As Double
        oR2 = Val(sStr(3))
        oR3 = Val(sStr(4))

        'フィレットの選択
        t_iH.fDiffH = IsDiffH(t_iH)
        ' IsDiffH returns only ±1, ±2 or ±3, so one branch always sets dFillet. Only the magnitude
        ' matters here, and the fillet text is read in mm.
        Select Case t_iH.fDiffH
            Case -1, 1
                dFillet = Val(t_iH.inH.sMFillet) / 1000.0
            Case -2, 2
                dFillet = Val(t_iH.inH.sLFillet) / 1000.0
            Case -3, 3
                dFillet = Val(t_iH.inH.sRFillet) / 1000.0
        End Select
        '適用範囲

        If mTeki.dd_600 < d * 1000 Then
            t_iH.mZone(n).nNG = 1
            Exit Sub
        End If

        ' Ties d to the depth: with n2D/nD3 = 1/2 and D = 0.6 m, any d above 300 mm rejects.
        If d * 1000 > t_iH.D * 1000 * mTeki.n2D / mTeki.nD3 Then
            t_iH.mZone(n).nNG = 1
            Exit Sub
        End If

        ' The clear height between the flanges must hold the outside size plus a fillet allowance
        ' on each side. With D = 0.6 and tf = 0.019 the clear height is 0.562. With dOS = 0.5, a
        ' 0.013 fillet and oR3 - oR2 = 1, the need is 0.5 + 2 × 0.007 = 0.514, which fits.
        If dOS + (dFillet - (oR3 - oR2) * 0.006) * 2.0 > t_iH.D - t_iH.tf * 2.0 Then
            t_iH.mZone(n).nNG = 1
            Exit Sub
        End If

        ' When the fillet term above is below 7 mm, this fixed 14 mm margin is the stricter check.
        If dOS + 0.014 > t_iH.D - t_iH.tf * 2.0 Then
            t_iH.mZone(n).nNG = 1
            Exit Sub
        End If
        '---------------------------------------------------------------

        Call Get_E_NG_E1_E2(t_iH.mZone(n).dE1, t_iH.mZone(n).dE2, t_iH.mZone(n).dsE1, t_iH.mZone(n).dsE2,
                            t_iH.D, d, dOS,
                            dFillet, t_iH.tf, oR3, oR2, t_iH.inH.indexSyubetu)

        '限界ゾーン
        t_iH.mZone(n).dLh0 = 0
        ' After this reset, joint types with no branch below keep dLh1 = dLh2 = 0, and Check_Zone
        ' then tests only position 0.
        t_iH.mZone(n).dLh1 = 0
        t_iH.mZone(n).dLh2 = 0

        ' LU   'L1/2+10+40+40+PP30
        dLWw = t_iH.inH.iLL1 / 2 + 10 + 40 + 40 + mTeki.dPP_30
        ' RU   'L2/2+10+40+40+PP30
        dLWs = t_iH.inH.iLL2 / 2 + 10 + 40 + 40 + mTeki.dPP_30


        ' dLWw and dLWs are mm distances: half of iLL1 or iLL2, plus 90, plus dPP_30. dLh1 is
        ' measured from the left end and dLh2 back from the span iLS. An end uses either the hL
        ' offset plus a clearance and d/2, or a dLW or dPP_30 distance plus half the outside size.
        Select Case t_iH.inH.nSetugou
            Case 0, 1, 2, 3
                'NH=1 H <= 750
                If t_iH.D <= 0.75 Then
                    ' With hL1 = hL2 = 500, iLS = 6000 and d = 0.1, dLh1 = 0.5 + 0.25 + 0.05 = 0.8
                    ' m and dLh2 = 6 - 0.5 - 0.3 = 5.2 m, so dLh0 = 3.0 m.
                    t_iH.mZone(n).dLh1 = t_iH.inH.hL1 / 1000.0 + (0.25 + d * 0.5) 'iH.L1/1000+(0.25+Dr*0.5)
                    t_iH.mZone(n).dLh2 = t_iH.inH.iLS / 1000.0 - t_iH.inH.hL2 / 1000.0 - (0.25 + d * 0.5)
                    ' The clamp changes the midpoint only when dLh1 > dLh2. With 3.0 and 2.0 the
                    ' midpoint 2.5 is raised to 3.0 and then lowered to 2.0, so dLh0 ends at dLh2.
                    If f_SuperLong = 1 Then
                        t_iH.mZone(n).dLh0 = (t_iH.mZone(n).dLh1 + t_iH.mZone(n).dLh2) / 2
                        If t_iH.mZone(n).dLh0 < t_iH.mZone(n).dLh1 Then
                            t_iH.mZone(n).dLh0 = t_iH.mZone(n).dLh1
                        End If
                        If t_iH.mZone(n).dLh0 > t_iH.mZone(n).dLh2 Then
                            t_iH.mZone(n).dLh0 = t_iH.mZone(n).dLh2
                        End If
                        dLh0 = t_iH.mZone(n).dLh0
                    Else
                        t_iH.mZone(n).dLh0 = (t_iH.mZone(n).dLh1 + t_iH.mZone(n).dLh2) / 2
                        dLh0 = t_iH.mZone(n).dLh0
                    End If
                Else
                    'NH=0 H > 750
                    t_iH.mZone(n).dLh1 = t_iH.inH.hL1 / 1000.0 + (t_iH.D / 3.0 + d * 0.5) 'iH.L1/1000+(iH.D/3+Dr*0.5)
                    ' Above 0.75 m of depth the end clearance grows as D/3; D = 0.9 gives 0.3 m
                    ' plus d/2.
                    t_iH.mZone(n).dLh2 = t_iH.inH.iLS / 1000.0 - t_iH.inH.hL2 / 1000.0 - (t_iH.D / 3.0 + d * 0.5)
                    If f_SuperLong = 1 Then
                        t_iH.mZone(n).dLh0 = (t_iH.mZone(n).dLh1 + t_iH.mZone(n).dLh2) / 2
                        If t_iH.mZone(n).dLh0 < t_iH.mZone(n).dLh1 Then
                            t_iH.mZone(n).dLh0 = t_iH.mZone(n).dLh1
                        End If
                        If t_iH.mZone(n).dLh0 > t_iH.mZone(n).dLh2 Then
                            t_iH.mZone(n).dLh0 = t_iH.mZone(n).dLh2
                        End If
                        dLh0 = t_iH.mZone(n).dLh0
                    Else
                        t_iH.mZone(n).dLh0 = (t_iH.mZone(n).dLh1 + t_iH.mZone(n).dLh2) / 2
                        dLh0 = t_iH.mZone(n).dLh0
                    End If
                End If
            ' The left bound is set as for types 0 to 3, and the right bound comes from dLWs. dLh0
            ' stays 0 for types 4 to 11 and 16 to 19.
            Case 4, 5, 6, 7
                'NH=1 H <= 750
                If t_iH.D <= 0.75 Then
                    t_iH.mZone(n).dLh1 = t_iH.inH.hL1 / 1000.0 + (0.25 + d * 0.5) 'iH.L1/1000+(0.25+Dr*0.5)
                    t_iH.mZone(n).dLh2 = t_iH.inH.iLS / 1000.0 - dLWs / 1000 - dOS * 0.5
                Else
                    'NH=0 H > 750  iH.L1/1000+(iH.D/3+Dr*0.5)    RU
                    t_iH.mZone(n).dLh1 = t_iH.inH.hL1 / 1000.0 + (t_iH.D / 3.0 + d * 0.5)
                    t_iH.mZone(n).dLh2 = t_iH.inH.iLS / 1000.0 - dLWs / 1000 - dOS * 0.5
                End If
            ' These types mirror 4 to 7: dLWw fixes the left bound and the right end is set as for
            ' types 0 to 3.
            Case 8, 9, 10, 11
                'NH=1 H <= 750
                If t_iH.D <= 0.75 Then
                    t_iH.mZone(n).dLh1 = dLWw / 1000.0 + dOS * 0.5
                    t_iH.mZone(n).dLh2 = t_iH.inH.iLS / 1000.0 - t_iH.inH.hL2 / 1000.0 - (0.25 + d * 0.5)
                Else
                    'NH=0 H > 750
                    t_iH.mZone(n).dLh1 = dLWw / 1000.0 + dOS * 0.5
                    t_iH.mZone(n).dLh2 = t_iH.inH.iLS / 1000.0 - t_iH.inH.hL2 / 1000.0 - (t_iH.D / 3.0 + d * 0.5)
                End If
            ' Both ends come from dLW distances, and the midpoint is taken without the f_SuperLong
            ' clamp.
            Case 12, 13, 14, 15
                t_iH.mZone(n).dLh1 = dLWw / 1000.0 + dOS * 0.5
                t_iH.mZone(n).dLh2 = t_iH.inH.iLS / 1000.0 - dLWs / 1000 - dOS * 0.5
                t_iH.mZone(n).dLh0 = (t_iH.mZone(n).dLh1 + t_iH.mZone(n).dLh2) / 2
                dLh0 = t_iH.mZone(n).dLh0
            ' Only the right bound changes: dPP_30 plus half the outside size.
            Case 16, 17
                'NH=1 H <= 750
                If t_iH.D <= 0.75 Then
                    t_iH.mZone(n).dLh1 = t_iH.inH.hL1 / 1000.0 + (0.25 + d * 0.5) 'iH.L1/1000+(0.25+Dr*0.5)
                    t_iH.mZone(n).dLh2 = t_iH.inH.iLS / 1000.0 - mTeki.dPP_30 / 1000 - dOS * 0.5
                Else
                    'NH=0 H > 750
                    t_iH.mZone(n).dLh1 = t_iH.inH.hL1 / 1000.0 + (t_iH.D / 3.0 + d * 0.5)
                    t_iH.mZone(n).dLh2 = t_iH.inH.iLS / 1000.0 - mTeki.dPP_30 / 1000 - dOS * 0.5
                End If
            ' Only the left bound changes: dPP_30 plus half the outside size.
            Case 18, 19
                'NH=1 H <= 750
                If t_iH.D <= 0.75 Then
                    t_iH.mZone(n).dLh1 = mTeki.dPP_30 / 1000.0 + dOS * 0.5
                    t_iH.mZone(n).dLh2 = t_iH.inH.iLS / 1000.0 - t_iH.inH.hL2 / 1000.0 - (0.25 + d * 0.5)
                Else
                    'NH=0 H > 750
                    t_iH.mZone(n).dLh1 = mTeki.dPP_30 / 1000.0 + dOS * 0.5
                    t_iH.mZone(n).dLh2 = t_iH.inH.iLS / 1000.0 - t_iH.inH.hL2 / 1000.0 - (t_iH.D / 3.0 + d * 0.5)
                End If
        End Select

        ' Check_Zone overwrites dLh1..dLh6 and fDev, so after this call dLh1 and dLh2 hold a found
        ' stretch rather than the search limits.
        t_iH.mZone(n).nNG = Check_Zone(t_iH, n, dLh0, isZsF, ZsF, ZpF, f_SuperLong)
        Exit Sub

    End Sub

    'E NG E1 E2
    Sub Get_E_NG_E1_E2(ByRef dE1 As Double, ByRef dE2 As Double, ByRef dsE1 As Double, ByRef dsE2 As Double,
                       ByVal iH_D As Double, ByVal d As Double, ByVal dOutSize As Double,
                       ByVal iH_Fillet As Double, ByVal iH_tf As Double, ByVal iR_naDan As Integer, ByVal iR_nsDan As Integer,
                       ByVal indexSyubetu As Integer)
        ' Returns edge distances in metres: dE1 is the largest of several minimum distances from
        ' the top, and dE2 = D - dE1. dsE1 and dsE2 are a second pair built from the same inputs.
        ' Intermediate values are rounded to 5 decimals, half away from zero.
        Dim dE As Double
        Dim dsE As Double

        ' This candidate subtracts 6 mm per step of naDan - nsDan from the fillet. The next
        ' candidate drops the fillet term, and the larger of the two is kept.
        dE1 = Math.Round(dOutSize / 2 + iH_Fillet - (iR_naDan - iR_nsDan) * 0.006 + iH_tf, 5, MidpointRounding.AwayFromZero)
        dsE1 = dE1

        dE = Math.Round(dOutSize / 2 + iH_tf, 5, MidpointRounding.AwayFromZero)
        If dE > dE1 Then
            dE1 = dE
        End If


        ' The depth candidate is D/2 - (D·7/18 - d/2) when the flag is 1, else D/2 - (D/3 - d/2).
        ' For D = 0.6 and d = 0.1 these give 0.11667 and 0.15. Type 1 reads nchkB_7D18_D2; every
        ' other type reads nchkG_7D18_D2.
        Select Case indexSyubetu
            Case 1

                If mTeki.nchkB_7D18_D2 = 1 Then
                    'D/2-(D/(18/7)-Dr/2)
                    dE = Math.Round((iH_D * 1000 / 2 - (iH_D * 1000 / (18 / 7) - d * 1000 / 2)) / 1000, 5, MidpointRounding.AwayFromZero)
                Else
                    'D/2-(D/3-Dr/2)
                    dE = Math.Round((iH_D * 1000 / 2 - (iH_D * 1000 / 3 - d * 1000 / 2)) / 1000, 5, MidpointRounding.AwayFromZero)
                End If

            Case Else

                If mTeki.nchkG_7D18_D2 = 1 Then
                    'D/2-(D/(18/7)-Dr/2)
                    dE = Math.Round((iH_D * 1000 / 2 - (iH_D * 1000 / (18 / 7) - d * 1000 / 2)) / 1000, 5, MidpointRounding.AwayFromZero)
                Else
                    'D/2-(D/3-Dr/2)
                    dE = Math.Round((iH_D * 1000 / 2 - (iH_D * 1000 / 3 - d * 1000 / 2)) / 1000, 5, MidpointRounding.AwayFromZero)
                End If

                ' Only types other than 1 get a depth candidate for dsE1, and it is always the D/3
                ' form. For type 1, dsE stays 0 and so leaves a positive dsE1 unchanged.
                dsE = Math.Round((iH_D * 1000 / 2 - (iH_D * 1000 / 3 - d * 1000 / 2)) / 1000, 5, MidpointRounding.AwayFromZero)

        End Select

        If dE > dE1 Then
            dE1 = dE
        End If

        If dsE > dsE1 Then
            dsE1 = dsE
        End If

        ' Bottom distances are taken before the top values are rounded to mm. Top values then
        ' round up and bottom values round down, so a dE1 of 0.11667 becomes 0.117 and a dE2 of
        ' 0.48333 becomes 0.483, and rounding does not push the pair past D.
        dE2 = Math.Round(iH_D - dE1, 5, MidpointRounding.AwayFromZero)
        dsE2 = Math.Round(iH_D - dsE1, 5, MidpointRounding.AwayFromZero)


        'E1,E2 は大きすぎないように上下振り分けm単位
        dE1 = Math.Ceiling(dE1 * 1000) / 1000
        dsE1 = Math.Ceiling(dsE1 * 1000) / 1000
        dE2 = Math.Floor(dE2 * 1000) / 1000
        dsE2 = Math.Floor(dsE2 * 1000) / 1000


        Exit Sub
    End Sub

    ''' <summary>
    ''' A side counts only when its flag is 1 and one of its two lengths (iL3/iL5 on the left,
    ''' iL4/iL6 on the right) is positive. 2 means the left L_tf exceeds tf and 3 means R_tf does;
    ''' when both do, the right wins only if R_tf &gt; L_tf. The sign is negated when a counted
    ''' side's depth differs from D.
    ''' </summary>
    Function IsDiffH(ByVal tH As typeH) As Integer
        Dim ret As Integer
        ret = 1

        '左ありかつ断面２以上
        If (tH.inH.nchkLTan = 1) And (tH.inH.iL3 > 0 Or tH.inH.iL5 > 0) Then
            If tH.tf < tH.L_tf Then
                ret = 2 'Left
            End If
        End If

        '右ありかつ断面２以上
        If (tH.inH.nchkRTan = 1) And (tH.inH.iL4 > 0 Or tH.inH.iL6 > 0) Then
            If tH.tf < tH.R_tf Then
                If ret = 2 Then
                    If tH.L_tf < tH.R_tf Then
                        ret = 3 'Right
                    End If
                Else
                    ret = 3 'Right
                End If
            End If
        End If

        '左ありかつ断面２でかつじ部せいが異なる場合
        If (tH.inH.nchkLTan = 1) And (tH.inH.iL3 > 0 Or tH.inH.iL5 > 0) Then
            If tH.D <> tH.L_D Then
                ' Returning here keeps a left and a right depth difference from cancelling each
                ' other's sign.
                ret = ret * -1
                Return ret
            End If
        End If

        '右ありかつ断面２でかつじ部せいが異なる場合
        If (tH.inH.nchkRTan = 1) And (tH.inH.iL4 > 0 Or tH.inH.iL6 > 0) Then
            If tH.D <> tH.R_D Then
                ret = ret * -1
            End If
        End If

        Return ret
    End Function

    ' ----------------------------------------------
    '関数:Check_Zone
    '概要:ゾーン選定　チェック
    '   :
    ' ----------------------------------------------
    Function Check_Zone(ByRef t_H As typeH, ByVal n As Short, ByVal tLh0 As Double, ByVal isZsF As Short, ByVal ZsF As Double, ByVal ZpF As Double, ByVal f_SuperLong As Integer) As Integer

        ' Positions are whole mm: the start rounds up and the end rounds down, so dLh1 = 0.8004
        ' and dLh2 = 5.2 scan 801 to 5200. If the start is past the end, nothing is scanned and
        ' the result is -1.
        Dim x As Double
        Dim y As Double
        Dim xx As Double
        Dim yy As Double
        Dim z As Double
        Dim i As Integer
        Dim s As Short

        Dim iIsMQFlag As Integer


        Dim k As Double
        Dim mq As mOK_Zone


        x = Math.Ceiling(t_H.mZone(n).dLh1 * 1000)
        y = Math.Floor(t_H.mZone(n).dLh2 * 1000)


        tLh0 = CInt(tLh0 * 1000)


        t_H.mZone(n).fDev = 0


        ' Runs go in mZone(1..nz) and chosen run numbers in mRank(1..nRank); slot 0 of each is
        ' never filled. s is 1 while inside a run of passing positions.
        s = 0
        mq.nz = 0
        ReDim mq.mZone(0)
        mq.nRank = 0
        ReDim mq.mRank(0)
        For z = x To y

            ' A return of 0 marks a passing position. Any failure ends the current run, so the
            ' next pass opens a new one.
            iIsMQFlag = Check_MQ_iH(t_H, n, z / 1000, isZsF, ZsF, ZpF, f_SuperLong)

            If iIsMQFlag = 0 Then

                '検証満足解の最小開始-終了ゾーンを探す
                Select Case s
                    Case 0  'Startモード
                        mq.nz = mq.nz + 1
                        ReDim Preserve mq.mZone(mq.nz)
                        With mq.mZone(mq.nz)
                            .dzh1 = z
                            .dzh2 = z
                            .dLength = 1
                        End With
                        s = 1
                    Case 1   'Inモード
                        With mq.mZone(mq.nz)
                            .dzh2 = z
                            ' The length counts positions, so a run from 801 to 1200 has length
                            ' 400.
                            .dLength = .dzh2 - .dzh1 + 1
                        End With
                        s = 1
                End Select
            Else
                '解一つ落選 初期化
                If s = 1 Then s = 0
            End If
        Next

        'ゾーン数に従って、チェックを開始する
        For i = 1 To 3
            ' Each round takes the longest unselected run, and the strict comparison keeps the
            ' earliest run on ties. Fewer than three runs give fewer ranks.
            k = 0                           'ゾーンの長さ最大記憶
            s = 0                           '初期化

            For z = 1 To mq.nz
                With mq.mZone(z)
                    If .fSelect = 0 Then
                        If k < .dLength Then
                            s = z
                            k = .dLength
                        End If
                    End If
                End With
            Next

            If s > 0 Then       '最大ZONEの設定

                Select Case i
                    Case 1
                        mq.nRank = mq.nRank + 1
                        ReDim Preserve mq.mRank(mq.nRank)
                        mq.mRank(mq.nRank) = s
                    Case 2
                        mq.nRank = mq.nRank + 1
                        ReDim Preserve mq.mRank(mq.nRank)
                        mq.mRank(mq.nRank) = s
                    Case 3
                        mq.nRank = mq.nRank + 1
                        ReDim Preserve mq.mRank(mq.nRank)
                        mq.mRank(mq.nRank) = s
                End Select

                'ゾーンセレクトフラグ
                mq.mZone(s).fSelect = 1 '次の最大ゾーンセレクトから外し
            End If
        Next

        ' Sorting puts the chosen runs in their order along the span, since runs are numbered as
        ' found. Slot 0 holds 0 and stays first. Runs 801–1200, 3000–3500 and 4000–4100 rank 2, 1,
        ' 3 and sort to 1, 2, 3.
        Array.Sort(mq.mRank)

        ' fDev counts the stretches after the first. With no runs, -1 is returned and dLh1..dLh6
        ' keep the search limits.
        Select Case mq.nRank
            Case 0
                Return -1
            Case 1
                t_H.mZone(n).fDev = 0       '改行フラグなし
                t_H.mZone(n).dLh1 = mq.mZone(mq.mRank(1)).dzh1 / 1000     'L区間1開始
                t_H.mZone(n).dLh2 = mq.mZone(mq.mRank(1)).dzh2 / 1000     'L区間1終点
            Case 2
                t_H.mZone(n).fDev = 1       '改行フラグあり
                t_H.mZone(n).dLh1 = mq.mZone(mq.mRank(1)).dzh1 / 1000     'L区間1開始
                t_H.mZone(n).dLh2 = mq.mZone(mq.mRank(1)).dzh2 / 1000     'L区間1終点
                t_H.mZone(n).dLh3 = mq.mZone(mq.mRank(2)).dzh1 / 1000     'L区間2開始
                t_H.mZone(n).dLh4 = mq.mZone(mq.mRank(2)).dzh2 / 1000     'L区間2終点
            Case 3
                t_H.mZone(n).fDev = 2       '改行フラグあり
                t_H.mZone(n).dLh1 = mq.mZone(mq.mRank(1)).dzh1 / 1000     'L区間1開始
                t_H.mZone(n).dLh2 = mq.mZone(mq.mRank(1)).dzh2 / 1000     'L区間1終点
                t_H.mZone(n).dLh3 = mq.mZone(mq.mRank(2)).dzh1 / 1000     'L区間2開始
                t_H.mZone(n).dLh4 = mq.mZone(mq.mRank(2)).dzh2 / 1000     'L区間2終点
                t_H.mZone(n).dLh5 = mq.mZone(mq.mRank(3)).dzh1 / 1000     'L区間3開始
                t_H.mZone(n).dLh6 = mq.mZone(mq.mRank(3)).dzh2 / 1000     'L区間3終点
        End Select

        Return 0
    End Function

End Module
