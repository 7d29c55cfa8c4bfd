' Divides each beam's clear span into reinforcement zones Ⅰ, Ⅱ and Ⅲ, and gives each ring opening
' a zone and a reinforcement code. Calc_Muhokyou2 walks beams n1 to n2 in mHari. For each beam it
' trims the span by offsets stored on inH, splits the rest into bands with the ratios nR3 and nR2,
' and picks the band layout from nSetugou_6 and nSetugou. For each ring, fn_nHokyouType looks up
' the zone and the beam's type letter A to K in the mMuhokyou.mHokyouType table, and fn_sHoType
' turns that cell's label into a code from 0 to 4. Code 3 is then settled by comparing ring
' diameter with beam depth, rings left at code 0 go to cal_Ring, the boundaries are saved on inH,
' and cal_PNG runs once per beam.
Option Strict Off
Option Explicit On
Partial Module mdlEGRing

    '2010.04.01

    ''' <summary>
    ''' 補強筋種類取得
    ''' </summary>
    ''' <param name="tmuZone">補強筋ゾーンの種別（Ⅰ,Ⅱ,Ⅲ）</param>
    ''' <param name="tMuHokyouType">補強筋の種類</param>
    ''' <returns>補強形状の種別</returns>
    Private Function fn_nHokyouType(ByVal tmuZone As String, _
                     ByVal tMuHokyouType As String) As Integer

        'selecet～caseにて実施

        Select Case tmuZone
            ' Returns the code for a zone and a type letter. Letters A to K index entries 1 to 11
            ' of mMuhokyou.mHokyouType, so that table needs at least 11 entries. The zone picks
            ' sHoType_1, _2 or _3. An unknown zone or letter returns 0, the code for 無補強.
            Case "Ⅰ"

                ' Each letter's label goes through fn_sHoType, so the result is that label's code
                ' from 0 to 4, not the table row index. A label that fn_sHoType does not recognise
                ' also comes back as 0.
                Select Case tMuHokyouType
                    Case "A"
                        fn_nHokyouType = fn_sHoType(mMuhokyou.mHokyouType(1).sHoType_1)
                    Case "B"
                        fn_nHokyouType = fn_sHoType(mMuhokyou.mHokyouType(2).sHoType_1)
                    Case "C"
                        fn_nHokyouType = fn_sHoType(mMuhokyou.mHokyouType(3).sHoType_1)
                    Case "D"
                        fn_nHokyouType = fn_sHoType(mMuhokyou.mHokyouType(4).sHoType_1)
                    Case "E"
                        fn_nHokyouType = fn_sHoType(mMuhokyou.mHokyouType(5).sHoType_1)
                    Case "F"
                        fn_nHokyouType = fn_sHoType(mMuhokyou.mHokyouType(6).sHoType_1)
                    Case "G"
                        fn_nHokyouType = fn_sHoType(mMuhokyou.mHokyouType(7).sHoType_1)
                    Case "H"
                        fn_nHokyouType = fn_sHoType(mMuhokyou.mHokyouType(8).sHoType_1)
                    Case "I"
                        fn_nHokyouType = fn_sHoType(mMuhokyou.mHokyouType(9).sHoType_1)
                    Case "J"
                        fn_nHokyouType = fn_sHoType(mMuhokyou.mHokyouType(10).sHoType_1)
                    Case "K"
                        fn_nHokyouType = fn_sHoType(mMuhokyou.mHokyouType(11).sHoType_1)
                End Select
            ' Zone Ⅱ reads the second label column, sHoType_2, of the row that the letter selects.
            Case "Ⅱ"

                Select Case tMuHokyouType
                    Case "A"
                        fn_nHokyouType = fn_sHoType(mMuhokyou.mHokyouType(1).sHoType_2)
                    Case "B"
                        fn_nHokyouType = fn_sHoType(mMuhokyou.mHokyouType(2).sHoType_2)
                    Case "C"
                        fn_nHokyouType = fn_sHoType(mMuhokyou.mHokyouType(3).sHoType_2)
                    Case "D"
                        fn_nHokyouType = fn_sHoType(mMuhokyou.mHokyouType(4).sHoType_2)
                    Case "E"
                        fn_nHokyouType = fn_sHoType(mMuhokyou.mHokyouType(5).sHoType_2)
                    Case "F"
                        fn_nHokyouType = fn_sHoType(mMuhokyou.mHokyouType(6).sHoType_2)
                    Case "G"
                        fn_nHokyouType = fn_sHoType(mMuhokyou.mHokyouType(7).sHoType_2)
                    Case "H"
                        fn_nHokyouType = fn_sHoType(mMuhokyou.mHokyouType(8).sHoType_2)
                    Case "I"
                        fn_nHokyouType = fn_sHoType(mMuhokyou.mHokyouType(9).sHoType_2)
                    Case "J"
                        fn_nHokyouType = fn_sHoType(mMuhokyou.mHokyouType(10).sHoType_2)
                    Case "K"
                        fn_nHokyouType = fn_sHoType(mMuhokyou.mHokyouType(11).sHoType_2)
                End Select

            ' Zone Ⅲ reads the third label column, sHoType_3, with the same letter-to-row mapping.
            Case "Ⅲ"

                Select Case tMuHokyouType
                    Case "A"
                        fn_nHokyouType = fn_sHoType(mMuhokyou.mHokyouType(1).sHoType_3)
                    Case "B"
                        fn_nHokyouType = fn_sHoType(mMuhokyou.mHokyouType(2).sHoType_3)
                    Case "C"
                        fn_nHokyouType = fn_sHoType(mMuhokyou.mHokyouType(3).sHoType_3)
                    Case "D"
                        fn_nHokyouType = fn_sHoType(mMuhokyou.mHokyouType(4).sHoType_3)
                    Case "E"
                        fn_nHokyouType = fn_sHoType(mMuhokyou.mHokyouType(5).sHoType_3)
                    Case "F"
                        fn_nHokyouType = fn_sHoType(mMuhokyou.mHokyouType(6).sHoType_3)
                    Case "G"
                        fn_nHokyouType = fn_sHoType(mMuhokyou.mHokyouType(7).sHoType_3)
                    Case "H"
                        fn_nHokyouType = fn_sHoType(mMuhokyou.mHokyouType(8).sHoType_3)
                    Case "I"
                        fn_nHokyouType = fn_sHoType(mMuhokyou.mHokyouType(9).sHoType_3)
                    Case "J"
                        fn_nHokyouType = fn_sHoType(mMuhokyou.mHokyouType(10).sHoType_3)
                    Case "K"
                        fn_nHokyouType = fn_sHoType(mMuhokyou.mHokyouType(11).sHoType_3)
                End Select

        End Select

    End Function
    ''' <summary>
    ''' 補強形状の種別取得
    ''' </summary>
    ''' <param name="tHoType">補強形状の種類</param>
    ''' <returns>補強形状の種別</returns>
    Private Function fn_sHoType(ByVal tHoType As String) As Integer
        'selecet～casel にて実装

        Select Case tHoType
            ' Labels are compared as whole strings. Any other text, including an empty or
            ' differently written label, falls through and leaves the default 0. That is also the
            ' 無補強 code, so Calc_Muhokyou2 treats it the same way and calls cal_Ring.
            Case "無補強"
                fn_sHoType = 0
            Case "補強"
                fn_sHoType = 1
            Case "不可"
                fn_sHoType = 2
            ' Code 3 is the only code that Calc_Muhokyou2 changes afterwards, by comparing ring
            ' diameter with beam depth.
            Case "下記【※】参照"
                fn_sHoType = 3
            Case "－"
                fn_sHoType = 4
        End Select

    End Function

    ''' <summary>
    ''' 補強区間計算
    ''' </summary>
    ''' <param name="n1">最初の梁番号</param>
    ''' <param name="n2">最後の梁番号</param>
    Public Sub Calc_Muhokyou2(ByVal n1 As Integer, ByVal n2 As Integer)

        ' a indexes the rings of a beam and b indexes the beams. Both are Short, so under Option
        ' Strict Off the values n1, n2 and nRing are narrowed for the loops, and values outside
        ' the Short range raise an overflow.
        Dim a As Short, b As Short
        ' D1 to D5 are zone boundaries measured from the start of the span. They are declared once
        ' for all beams, so a branch that does not assign some of them leaves the previous beam's
        ' values in the locals.
        Dim Hl As Double, D1 As Double, D2 As Double, D3 As Double, D4 As Double, D5 As Double
        Dim D As Double, L_D As Double, R_D As Double
        ' Muho_Lh is the span left after both offsets. LH, ringD and E hold the current ring's
        ' position, diameter and E value, each multiplied by 1000.
        Dim Muho_Lh As Double, LH As Double, ringD As Double, E As Double
        Dim sMuHoType As String
        ' muMuhoLr1, muMuhoLr2 and muMuhoLr3 are the widths of the Ⅲ, Ⅱ and Ⅰ bands, as the
        ' boundaries below use them.
        Dim muMuhoLr1 As Double, muMuhoLr2 As Double, muMuhoLr3 As Double

        ' Beams n1 to n2 are processed inclusively. If n1 is greater than n2 the body never runs
        ' and no beam is touched.
        For b = n1 To n2

            'withによるパラメータのコピー
            With mHari(b)

                'p135(3) ただし書き2)

                sMuHoType = .inH.sHokyouType_AK

                ' The C case and the next line both assign iLS, so Hl is the span length for every
                ' type letter.
                Select Case sMuHoType
                    Case "C"
                        '一旦cからdを抜く
                        Hl = .inH.iLS
                End Select
                Hl = .inH.iLS

                ' Beam depth and the ring values are multiplied by 1000 before any comparison. Hl,
                ' iL1 to iL4 and the band boundaries built from them are used unscaled, so both
                ' sides must already share that scale.
                D = .D * 1000
                L_D = .L_D * 1000
                R_D = .R_D * 1000

                ' nSetugou_6 selects the layout. 0 and 3 give symmetric bands at both ends. 1 and
                ' 4 give one-sided bands chosen by nSetugou. 2 and 5 give Ⅱ bands at both ends
                ' with no offsets. 6 gives a single Ⅱ band at one end. Any other value skips
                ' zoning, and only cal_PNG runs.
                Select Case .inH.nSetugou_6

                    ' Symmetric layout: each end is trimmed and carries a Ⅲ band and then a Ⅱ
                    ' band, with Ⅰ in the middle.
                    Case 0, 3

                        With .inH

                            '//////////////////////////////////////////////////////////////////////////////////////////////
                            '    'Lh'ダブルスラブ部分の幅
                            '    'iL1' =   --'主筋定着長
                            '    'iL2'=    --' 副筋定着長
                            '    'iL3 =    --' 雑筋定着長1
                            '    'iL4'=    --' 雑筋定着長2
                            '    'LS  =    --' スパン長
                            '    '内法スパン長(柱面）
                            '//////////////////////////////////////////////////////////////////////////////////////////////

                            'p129(3)の(3)参照
                            Select Case .fHanch
                                ' The offsets trim the start and end of the span. fHanch 1 adds
                                ' iL3 or iL4 to half of iL1 or iL2. An fHanch value other than 0
                                ' or 1 leaves muOffX1 and muOffX2 at whatever inH already held.
                                Case 0
                                    .muOffX1 = .iL1 / 2
                                    .muOffX2 = .iL2 / 2
                                Case 1
                                    .muOffX1 = .iL1 / 2 + .iL3
                                    .muOffX2 = .iL2 / 2 + .iL4
                            End Select

                            '2006/4/23 ﾊﾟﾗﾒｰﾀｰシート設定なし
                            Muho_Lh = Hl - (.muOffX1 + .muOffX2)

                            ' Lr1 and the running total Lr1 + Lr2 are each rounded to two decimals
                            ' with Math.Round, which rounds halves to even by default. Lr2 is
                            ' taken as the difference, so Lr1 + Lr2 equals the rounded total
                            ' exactly.
                            muMuhoLr1 = Math.Round(Muho_Lh * .nR3 * 100) / 100
                            muMuhoLr2 = Math.Round(Muho_Lh * (.nR3 + .nR2) * 100) / 100 - muMuhoLr1
                            ' Lr3 is the middle remainder after one Lr1 band and one Lr2 band at
                            ' each end. It turns negative if nR3 + nR2 exceeds one half.
                            muMuhoLr3 = Muho_Lh - (muMuhoLr1 + muMuhoLr2) * 2

                            'D1ー>D5 はw方向距離m
                            D1 = .muOffX1 + muMuhoLr1
                            ' Example: Hl 6000, fHanch 0, iL1 400 and iL2 400 give offsets of 200
                            ' each and Muho_Lh 5600. With nR3 0.1 and nR2 0.15, Lr1 = 560, Lr2 =
                            ' 1400 − 560 = 840 and Lr3 = 5600 − 2800 = 2800. So D1 = 760, D2 =
                            ' 1600, D3 = 4400, D4 = 5240 and D5 = 5800.
                            D2 = .muOffX1 + muMuhoLr1 + muMuhoLr2
                            D3 = .muOffX1 + muMuhoLr1 + muMuhoLr2 + muMuhoLr3
                            D4 = .muOffX1 + muMuhoLr1 + muMuhoLr2 + muMuhoLr3 + muMuhoLr2
                            ' D5 is Hl minus muOffX2, the end of the trimmed span. It is stored on
                            ' inH but plays no part in the zoning below.
                            D5 = .muOffX1 + Muho_Lh

                        End With

                        ' Rings 1 to nRing of this beam are zoned in turn. An nRing of zero skips
                        ' the loop, and only the boundaries are stored.
                        For a = 1 To .nRing

                            With .mRing(a)

                                'for h方向距離
                                ringD = .d * 1000
                                'for ダブルスラブ幅
                                LH = .Lh * 1000
                                'for 拡大側
                                E = .E * 1000

                                ' The start bands are checked first, using the ring's near edge
                                ' (LH minus half the diameter), then the end bands using its far
                                ' edge. A ring that overlaps a boundary therefore takes the outer
                                ' zone. With the example boundaries, LH 1500 and ringD 300 give a
                                ' near edge of 1350, past D1 but within D2, so Ⅱ. LH 4500 gives a
                                ' far edge of 4650 ≥ D3, so Ⅱ. LH 3000 gives Ⅰ.
                                If LH - ringD / 2 <= D1 Then
                                    .sMuhoZone = "Ⅲ"
                                    ' Only the type field for the chosen zone is written. The
                                    ' other two keep whatever values the ring already held.
                                    .nMuho_Type3 = fn_nHokyouType(.sMuhoZone, sMuHoType)
                                ElseIf LH - ringD / 2 <= D2 Then
                                    .sMuhoZone = "Ⅱ"
                                    .nMuho_Type2 = fn_nHokyouType(.sMuhoZone, sMuHoType)

                                    'set back 部の補強筋を考慮する
                                ElseIf LH + ringD / 2 >= D4 Then
                                    .sMuhoZone = "Ⅲ"
                                    .nMuho_Type3 = fn_nHokyouType(.sMuhoZone, sMuHoType)

                                ElseIf LH + ringD / 2 >= D3 Then
                                    .sMuhoZone = "Ⅱ"
                                    .nMuho_Type2 = fn_nHokyouType(.sMuhoZone, sMuHoType)
                                Else
                                    .sMuhoZone = "Ⅰ"
                                    .nMuho_Type1 = fn_nHokyouType(.sMuhoZone, sMuHoType)
                                End If

                                ' A code of 3 is settled by comparing ring diameter with beam
                                ' depth. Up to D/3 it becomes 0, above D/3 up to D/2 it becomes 1,
                                ' and larger rings stay at 3. With D 900, ringD 300 gives 0, 400
                                ' gives 1, and 500 stays at 3.
                                If .nMuho_Type1 = 3 Then
                                    If ringD <= D / 3 Then
                                        .nMuho_Type1 = 0
                                    ElseIf ringD <= D / 2 Then
                                        .nMuho_Type1 = 1
                                    End If
                                End If
                                ' All three zone fields are checked, including ones this pass did
                                ' not set, so an earlier 3 left in them is settled too.
                                If .nMuho_Type2 = 3 Then
                                    If ringD <= D / 3 Then
                                        .nMuho_Type2 = 0
                                    ElseIf ringD <= D / 2 Then
                                        .nMuho_Type2 = 1
                                    End If
                                End If

                                If .nMuho_Type3 = 3 Then
                                    If ringD <= D / 3 Then
                                        .nMuho_Type3 = 0
                                    ElseIf ringD <= D / 2 Then
                                        .nMuho_Type3 = 1
                                    End If
                                End If

                                ' nMuhoType is looked up again for the chosen zone and settled the
                                ' same way, so it matches the corresponding nMuho_Type field.
                                ' cal_Ring is driven by nMuhoType.
                                .nMuhoType = fn_nHokyouType(.sMuhoZone, sMuHoType)


                                ' Example: zone Ⅰ with label 下記【※】参照 gives 3. With D 900 and ringD
                                ' 250 it becomes 0 and cal_Ring runs; with ringD 600 it stays at 3
                                ' and cal_Ring is not called.
                                If .nMuhoType = 3 Then
                                    If ringD <= D / 3 Then
                                        .nMuhoType = 0
                                    ElseIf ringD <= D / 2 Then
                                        .nMuhoType = 1
                                    End If
                                End If


                                ' Only rings whose final code is 0 are passed to cal_Ring,
                                ' together with the scaled depth, diameter and E. Rings with any
                                ' other code are not passed.
                                If mHari(b).mRing(a).nMuhoType = 0 Then

                                    Call cal_Ring(mHari(b).mRing(a), D, ringD, E)

                                End If


                            End With

                        Next

                        ' The boundaries are written to inH after all rings, so inH holds the
                        ' values used to zone this beam.
                        With .inH

                            .D1 = D1
                            .D2 = D2
                            .D3 = D3
                            .D4 = D4
                            .D5 = D5

                        End With

                    ' Only nSetugou 4 to 7 and 8 to 11 are handled here. Other values leave this
                    ' beam's rings and its inH boundaries untouched.
                    Case 1, 4

                        Select Case .inH.nSetugou

                            ' Start-side layout: bands Ⅲ, Ⅱ and Ⅰ run from the trimmed start to
                            ' the untrimmed end.
                            Case 4 To 7

                                With .inH

                                    '//////////////////////////////////////////////////////////////////////////////////////////////
                                    '    'Lh'ダブルスラブ部分の幅
                                    '    'iL1' =   --'主筋定着長
                                    '    'iL2'=    --' 副筋定着長
                                    '    'iL3 =    --' 雑筋定着長1
                                    '    'iL4'=    --' 雑筋定着長2
                                    '    'LS  =    --' スパン長
                                    '    '内法スパン長(柱面）
                                    '//////////////////////////////////////////////////////////////////////////////////////////////

                                    'p129(3)の(3)参照
                                    Select Case .fHanch
                                        ' Only the start is trimmed, so muOffX2 is 0 and every
                                        ' band lies after muOffX1.
                                        Case 0
                                            .muOffX1 = .iL1 / 2
                                            .muOffX2 = 0
                                        Case 1
                                            .muOffX1 = .iL1 / 2 + .iL3
                                            .muOffX2 = 0
                                    End Select

                                    '2006/4/23 ﾊﾟﾗﾒｰﾀｰシート設定なし
                                    Muho_Lh = Hl - (.muOffX1 + .muOffX2)

                                    muMuhoLr1 = Math.Round(Muho_Lh * .nR3 * 100) / 100
                                    muMuhoLr2 = Math.Round(Muho_Lh * (.nR3 + .nR2) * 100) / 100 - muMuhoLr1
                                    ' With only one restricted end, Lr3 is what remains after a
                                    ' single Lr1 band and a single Lr2 band.
                                    muMuhoLr3 = Muho_Lh - (muMuhoLr1 + muMuhoLr2)

                                    ' Example: Hl 6000, iL1 400 and fHanch 0 give muOffX1 200 and
                                    ' Muho_Lh 5800. With nR3 0.1 and nR2 0.15, Lr1 = 580, Lr2 =
                                    ' 870 and Lr3 = 4350, so D1 = 780, D2 = 1650 and D3 = 6000.
                                    D1 = .muOffX1 + muMuhoLr1
                                    D2 = .muOffX1 + muMuhoLr1 + muMuhoLr2
                                    D3 = .muOffX1 + Muho_Lh

                                End With

                                For a = 1 To .nRing

                                    With .mRing(a)

                                        'for h方向距離
                                        ringD = .d * 1000
                                        'for ダブルスラブ幅
                                        LH = .Lh * 1000
                                        'for 拡大側
                                        E = .E * 1000

                                        ' Only the near edge is tested: a ring that starts within
                                        ' D1 is Ⅲ, one that starts within D2 is Ⅱ, and any other
                                        ' is Ⅰ, wherever its far edge lies.
                                        If LH - ringD / 2 <= D1 Then
                                            .sMuhoZone = "Ⅲ"
                                            .nMuho_Type3 = fn_nHokyouType(.sMuhoZone, sMuHoType)
                                        ElseIf LH - ringD / 2 <= D2 Then
                                            .sMuhoZone = "Ⅱ"
                                            .nMuho_Type2 = fn_nHokyouType(.sMuhoZone, sMuHoType)
                                        Else
                                            .sMuhoZone = "Ⅰ"
                                            .nMuho_Type1 = fn_nHokyouType(.sMuhoZone, sMuHoType)
                                        End If

                                        ' Code 3 is settled exactly as in the symmetric layout, on
                                        ' all three zone fields.
                                        If .nMuho_Type1 = 3 Then
                                            If ringD <= D / 3 Then
                                                .nMuho_Type1 = 0
                                            ElseIf ringD <= D / 2 Then
                                                .nMuho_Type1 = 1
                                            End If
                                        End If
                                        If .nMuho_Type2 = 3 Then
                                            If ringD <= D / 3 Then
                                                .nMuho_Type2 = 0
                                            ElseIf ringD <= D / 2 Then
                                                .nMuho_Type2 = 1
                                            End If
                                        End If

                                        If .nMuho_Type3 = 3 Then
                                            If ringD <= D / 3 Then
                                                .nMuho_Type3 = 0
                                            ElseIf ringD <= D / 2 Then
                                                .nMuho_Type3 = 1
                                            End If
                                        End If

                                        .nMuhoType = fn_nHokyouType(.sMuhoZone, sMuHoType)

                                        If .nMuhoType = 3 Then
                                            If ringD <= D / 3 Then
                                                .nMuhoType = 0
                                            ElseIf ringD <= D / 2 Then
                                                .nMuhoType = 1
                                            End If
                                        End If

                                        ' As in the symmetric layout, only a final code of 0 sends
                                        ' the ring to cal_Ring.
                                        If mHari(b).mRing(a).nMuhoType = 0 Then

                                            Call cal_Ring(mHari(b).mRing(a), D, ringD, E)

                                        End If

                                    End With

                                Next

                                ' Only D1 to D3 are written, so D4 and D5 on inH keep their
                                ' earlier values.
                                With .inH

                                    .D1 = D1
                                    .D2 = D2
                                    .D3 = D3

                                End With

                            ' End-side layout: bands Ⅰ, Ⅱ and Ⅲ run from the untrimmed start to
                            ' the trimmed end.
                            Case 8 To 11

                                With .inH

                                    'p129(3)の(3)参照
                                    Select Case .fHanch
                                        ' This mirrors the start-side branch. muOffX1 is 0, and
                                        ' the end is trimmed by half of iL2, plus iL4 when fHanch
                                        ' is 1.
                                        Case 0
                                            .muOffX1 = 0
                                            .muOffX2 = .iL2 / 2
                                        Case 1
                                            .muOffX1 = 0
                                            .muOffX2 = .iL2 / 2 + .iL4
                                    End Select

                                    '2006/4/23 ﾊﾟﾗﾒｰﾀｰシート設定なし
                                    Muho_Lh = Hl - (.muOffX1 + .muOffX2)

                                    muMuhoLr1 = Math.Round(Muho_Lh * .nR3 * 100) / 100
                                    muMuhoLr2 = Math.Round(Muho_Lh * (.nR3 + .nR2) * 100) / 100 - muMuhoLr1
                                    muMuhoLr3 = Muho_Lh - (muMuhoLr1 + muMuhoLr2)

                                    ' Bands run Ⅰ, then Ⅱ, then Ⅲ from the start, so D1 closes the
                                    ' Lr3 band. Example: Hl 6000, iL2 400, fHanch 0, nR3 0.1 and
                                    ' nR2 0.15 give Muho_Lh 5800, Lr3 4350 and Lr2 870. So D1 =
                                    ' 4350, D2 = 5220 and D3 = 5800.
                                    D1 = .muOffX1 + muMuhoLr3
                                    D2 = .muOffX1 + muMuhoLr3 + muMuhoLr2
                                    D3 = .muOffX1 + Muho_Lh

                                End With

                                For a = 1 To .nRing

                                    With .mRing(a)

                                        'for h方向距離
                                        ringD = .d * 1000
                                        'for ダブルスラブ幅
                                        LH = .Lh * 1000
                                        'for 拡大側
                                        E = .E * 1000

                                        ' Zoning still uses the near edge, so a ring that starts
                                        ' in the Ⅰ band but reaches into Ⅱ is zoned Ⅰ. For
                                        ' example, LH 4400 with ringD 200 has a near edge of 4300
                                        ' ≤ 4350, so it is Ⅰ.
                                        If LH - ringD / 2 <= D1 Then
                                            .sMuhoZone = "Ⅰ"
                                            .nMuho_Type1 = fn_nHokyouType(.sMuhoZone, sMuHoType)
                                        ElseIf LH - ringD / 2 <= D2 Then
                                            .sMuhoZone = "Ⅱ"
                                            .nMuho_Type2 = fn_nHokyouType(.sMuhoZone, sMuHoType)
                                        Else
                                            .sMuhoZone = "Ⅲ"
                                            .nMuho_Type3 = fn_nHokyouType(.sMuhoZone, sMuHoType)
                                        End If

                                        If .nMuho_Type1 = 3 Then
                                            If ringD <= D / 3 Then
                                                .nMuho_Type1 = 0
                                            ElseIf ringD <= D / 2 Then
                                                .nMuho_Type1 = 1
                                            End If
                                        End If
                                        If .nMuho_Type2 = 3 Then
                                            If ringD <= D / 3 Then
                                                .nMuho_Type2 = 0
                                            ElseIf ringD <= D / 2 Then
                                                .nMuho_Type2 = 1
                                            End If
                                        End If

                                        If .nMuho_Type3 = 3 Then
                                            If ringD <= D / 3 Then
                                                .nMuho_Type3 = 0
                                            ElseIf ringD <= D / 2 Then
                                                .nMuho_Type3 = 1
                                            End If
                                        End If

                                        .nMuhoType = fn_nHokyouType(.sMuhoZone, sMuHoType)

                                        If .nMuhoType = 3 Then
                                            If ringD <= D / 3 Then
                                                .nMuhoType = 0
                                            ElseIf ringD <= D / 2 Then
                                                .nMuhoType = 1
                                            End If
                                        End If

                                        If mHari(b).mRing(a).nMuhoType = 0 Then

                                            Call cal_Ring(mHari(b).mRing(a), D, ringD, E)

                                        End If

                                    End With

                                Next

                                ' As in the start-side branch, D4 and D5 on inH are not written.
                                With .inH

                                    .D1 = D1
                                    .D2 = D2
                                    .D3 = D3

                                End With

                        End Select

                    ' Both ends carry a Ⅱ band of width Lr2, with no Ⅲ band.
                    Case 2, 5

                        With .inH

                            '//////////////////////////////////////////////////////////////////////////////////////////////
                            '    'Lh'ダブルスラブ部分の幅
                            '    'iL1' =   --'主筋定着長
                            '    'iL2'=    --' 副筋定着長
                            '    'iL3 =    --' 雑筋定着長1
                            '    'iL4'=    --' 雑筋定着長2
                            '    'LS  =    --' スパン長
                            '    '内法スパン長(柱面）
                            '//////////////////////////////////////////////////////////////////////////////////////////////

                            'p129(3)の(3)参照
                            Select Case .fHanch
                                ' fHanch 0 and 1 both set the offsets to zero, so Muho_Lh equals
                                ' Hl here.
                                Case 0
                                    .muOffX1 = 0
                                    .muOffX2 = 0
                                Case 1
                                    .muOffX1 = 0
                                    .muOffX2 = 0
                            End Select

                            '2006/4/23 ﾊﾟﾗﾒｰﾀｰシート設定なし
                            Muho_Lh = Hl - (.muOffX1 + .muOffX2)

                            ' nR3 is not used in this layout. Example: Hl 6000 and nR2 0.15 give
                            ' Lr2 900 and Lr3 4200, so D1 = 900, D2 = 5100 and D3 = 6000.
                            muMuhoLr2 = Math.Round(Muho_Lh * .nR2 * 100) / 100
                            muMuhoLr3 = Muho_Lh - muMuhoLr2 * 2

                            D1 = .muOffX1 + muMuhoLr2
                            D2 = .muOffX1 + muMuhoLr2 + muMuhoLr3
                            D3 = .muOffX1 + Muho_Lh

                        End With

                        For a = 1 To .nRing

                            With .mRing(a)

                                'for h方向距離
                                ringD = .d * 1000
                                'for ダブルスラブ幅
                                LH = .Lh * 1000
                                'for 拡大側
                                E = .E * 1000

                                ' A ring is Ⅱ if its near edge lies within the first band or its
                                ' far edge reaches D2; otherwise it is Ⅰ, so no ring is zoned Ⅲ
                                ' here. With the example, LH 5000 and ringD 300 give a far edge of
                                ' 5150 ≥ 5100, so Ⅱ.
                                If LH - ringD / 2 <= D1 Then
                                    .sMuhoZone = "Ⅱ"
                                    .nMuho_Type2 = fn_nHokyouType(.sMuhoZone, sMuHoType)
                                ElseIf LH + ringD / 2 >= D2 Then
                                    .sMuhoZone = "Ⅱ"
                                    .nMuho_Type2 = fn_nHokyouType(.sMuhoZone, sMuHoType)
                                Else
                                    .sMuhoZone = "Ⅰ"
                                    .nMuho_Type1 = fn_nHokyouType(.sMuhoZone, sMuHoType)
                                End If

                                If .nMuho_Type1 = 3 Then
                                    If ringD <= D / 3 Then
                                        .nMuho_Type1 = 0
                                    ElseIf ringD <= D / 2 Then
                                        .nMuho_Type1 = 1
                                    End If
                                End If
                                If .nMuho_Type2 = 3 Then
                                    If ringD <= D / 3 Then
                                        .nMuho_Type2 = 0
                                    ElseIf ringD <= D / 2 Then
                                        .nMuho_Type2 = 1
                                    End If
                                End If

                                If .nMuho_Type3 = 3 Then
                                    If ringD <= D / 3 Then
                                        .nMuho_Type3 = 0
                                    ElseIf ringD <= D / 2 Then
                                        .nMuho_Type3 = 1
                                    End If
                                End If

                                .nMuhoType = fn_nHokyouType(.sMuhoZone, sMuHoType)

                                ' The settled code again decides the cal_Ring call below.
                                If .nMuhoType = 3 Then

                                    If ringD <= D / 3 Then
                                        .nMuhoType = 0

                                    ElseIf ringD <= D / 2 Then
                                        .nMuhoType = 1
                                    End If

                                End If

                                If mHari(b).mRing(a).nMuhoType = 0 Then

                                    Call cal_Ring(mHari(b).mRing(a), D, ringD, E)

                                End If

                            End With

                        Next

                        With .inH

                            .D1 = D1
                            .D2 = D2
                            .D3 = D3
                            ' D4 and D5 are set to 0 because this layout has only three
                            ' boundaries.
                            .D4 = 0
                            .D5 = 0

                        End With

                    ' A single Ⅱ band at one end. nSetugou 16 or 17 puts it at the start, 18 or 19
                    ' at the end, and any other nSetugou value skips zoning for this beam.
                    Case 6

                        Select Case .inH.nSetugou

                            Case 16, 17

                                With .inH

                                    ' The start is trimmed by the same offset rule as the other
                                    ' start-side layout, and the end is not trimmed.
                                    Select Case .fHanch
                                        Case 0
                                            .muOffX1 = .iL1 / 2
                                            .muOffX2 = 0
                                        Case 1
                                            .muOffX1 = .iL1 / 2 + .iL3
                                            .muOffX2 = 0
                                    End Select

                                    Muho_Lh = Hl - (.muOffX1 + .muOffX2)

                                    ' Example: Hl 6000, iL1 400, fHanch 0 and nR2 0.15 give
                                    ' muOffX1 200, Muho_Lh 5800 and Lr2 870, so D1 = 1070 and D2 =
                                    ' 6000.
                                    muMuhoLr2 = Math.Round(Muho_Lh * .nR2 * 100) / 100
                                    muMuhoLr3 = Muho_Lh - muMuhoLr2

                                    D1 = .muOffX1 + muMuhoLr2
                                    D2 = .muOffX1 + Muho_Lh

                                End With

                                For a = 1 To .nRing

                                    With .mRing(a)

                                        'for h方向距離
                                        ringD = .d * 1000
                                        'for ダブルスラブ幅
                                        LH = .Lh * 1000
                                        'for 拡大側
                                        E = .E * 1000

                                        ' A near edge within D1 gives Ⅱ, and anything else gives
                                        ' Ⅰ. nMuho_Type3 is never set in this layout, but it is
                                        ' still settled below if it already holds 3.
                                        If LH - ringD / 2 <= D1 Then
                                            .sMuhoZone = "Ⅱ"
                                            .nMuho_Type2 = fn_nHokyouType(.sMuhoZone, sMuHoType)
                                        Else
                                            .sMuhoZone = "Ⅰ"
                                            .nMuho_Type1 = fn_nHokyouType(.sMuhoZone, sMuHoType)

                                        End If

                                        If .nMuho_Type1 = 3 Then
                                            If ringD <= D / 3 Then
                                                .nMuho_Type1 = 0
                                            ElseIf ringD <= D / 2 Then
                                                .nMuho_Type1 = 1
                                            End If
                                        End If
                                        If .nMuho_Type2 = 3 Then
                                            If ringD <= D / 3 Then
                                                .nMuho_Type2 = 0
                                            ElseIf ringD <= D / 2 Then
                                                .nMuho_Type2 = 1
                                            End If
                                        End If

                                        If .nMuho_Type3 = 3 Then
                                            If ringD <= D / 3 Then
                                                .nMuho_Type3 = 0
                                            ElseIf ringD <= D / 2 Then
                                                .nMuho_Type3 = 1
                                            End If
                                        End If

                                        .nMuhoType = fn_nHokyouType(.sMuhoZone, sMuHoType)

                                        If .nMuhoType = 3 Then

                                            If ringD <= D / 3 Then
                                                .nMuhoType = 0

                                            ElseIf ringD <= D / 2 Then
                                                .nMuhoType = 1

                                            End If


                                        End If

                                        If mHari(b).mRing(a).nMuhoType = 0 Then

                                            Call cal_Ring(mHari(b).mRing(a), D, ringD, E)

                                        End If


                                    End With

                                Next

                                ' Only D1 and D2 are written, so D3 to D5 on inH keep their
                                ' earlier values.
                                With .inH
                                    .D1 = D1
                                    .D2 = D2
                                End With

                            Case 18, 19

                                With .inH

                                    ' End-side counterpart: muOffX1 is 0, and the end is trimmed
                                    ' by half of iL2, plus iL4 when fHanch is 1.
                                    Select Case .fHanch
                                        Case 0
                                            .muOffX1 = 0
                                            .muOffX2 = .iL2 / 2
                                        Case 1
                                            .muOffX1 = 0
                                            .muOffX2 = .iL2 / 2 + .iL4
                                    End Select

                                    Muho_Lh = Hl - (.muOffX1 + .muOffX2)

                                    muMuhoLr2 = Math.Round(Muho_Lh * .nR2 * 100) / 100
                                    muMuhoLr3 = Muho_Lh - muMuhoLr2

                                    ' The Ⅰ band comes first, so D1 closes Lr3. Example: Hl 6000,
                                    ' iL2 400, fHanch 0 and nR2 0.15 give Muho_Lh 5800, Lr2 870
                                    ' and Lr3 4930, so D1 = 4930 and D2 = 5800.
                                    D1 = .muOffX1 + muMuhoLr3
                                    D2 = .muOffX1 + Muho_Lh

                                End With

                                For a = 1 To .nRing

                                    With .mRing(a)

                                        'for h方向距離
                                        ringD = .d * 1000
                                        'for ダブルスラブ幅
                                        LH = .Lh * 1000
                                        'for 拡大側
                                        E = .E * 1000

                                        ' A near edge within D1 gives Ⅰ, and anything else gives
                                        ' Ⅱ, so a ring that straddles D1 is zoned Ⅰ.
                                        If LH - ringD / 2 <= D1 Then
                                            .sMuhoZone = "Ⅰ"
                                            .nMuho_Type1 = fn_nHokyouType(.sMuhoZone, sMuHoType)
                                        Else
                                            .sMuhoZone = "Ⅱ"
                                            .nMuho_Type2 = fn_nHokyouType(.sMuhoZone, sMuHoType)
                                        End If

                                        If .nMuho_Type1 = 3 Then
                                            If ringD <= D / 3 Then
                                                .nMuho_Type1 = 0
                                            ElseIf ringD <= D / 2 Then
                                                .nMuho_Type1 = 1
                                            End If
                                        End If
                                        If .nMuho_Type2 = 3 Then
                                            If ringD <= D / 3 Then
                                                .nMuho_Type2 = 0
                                            ElseIf ringD <= D / 2 Then
                                                .nMuho_Type2 = 1
                                            End If
                                        End If

                                        If .nMuho_Type3 = 3 Then
                                            If ringD <= D / 3 Then
                                                .nMuho_Type3 = 0
                                            ElseIf ringD <= D / 2 Then
                                                .nMuho_Type3 = 1
                                            End If
                                        End If

                                        .nMuhoType = fn_nHokyouType(.sMuhoZone, sMuHoType)

                                        If .nMuhoType = 3 Then

                                            If ringD <= D / 3 Then
                                                .nMuhoType = 0

                                            ElseIf ringD <= D / 2 Then
                                                .nMuhoType = 1

                                            End If


                                        End If

                                        If mHari(b).mRing(a).nMuhoType = 0 Then

                                            Call cal_Ring(mHari(b).mRing(a), D, ringD, E)

                                        End If

                                    End With

                                Next

                                ' Only D1 and D2 are stored, as in the start-side variant of this
                                ' layout.
                                With .inH
                                    .D1 = D1
                                    .D2 = D2

                                End With

                        End Select

                End Select

                'png RyouGan値等に確定
                Call cal_PNG(mHari(b))

            End With

        Next b
    End Sub


End Module
