' Decides, for each joint of each stage in mHari, whether a move can be worked out and by how
' much, storing verdict codes in fIdouJudge and fIdouJudge_S and offsets in dIdouX, dIdouY and
' their _S twins. Check_IdouJudge turns the joint's J01–J15 text flags into a code and maps its
' size code to a zone number. It then copies that stage's zone limits, times 1000, into locals
' shared by the Ea and Lh steps, and repeats with the neighbouring zone when the size code ends in
' "N". Is_SetugouType_Ex separately returns a two-mark string for a kind index and joint number.
Option Strict Off
Option Explicit On

Imports System.Math

Partial Module mdlEGRing
    '========================================================================================
    '   List Of Sub Routines
    '========================================================================================
    Public Sub Check_IdouJudge()
        '==========================================================================================
        '   [Function] 移動可否判定（ジャッキ耐力）
        '------------------------------------------------------------------------------------------
        '   < Argument >
        '       nHari ..... 対象腹起し段数
        '   < Return >
        '          腹起し配列（構造体）
        '==========================================================================================
        Dim i As Short      '腹起し段カウンタ
        ' j runs from 1 to mHari(i).nRing, so a stage whose nRing is zero is passed over without
        ' touching any joint.
        Dim j As Short      '各段の継手数カウンタ
        ' Zone number derived from the size code below. The main pass reads
        ' mHari(i).mZone(nSetugou), and the S pass reads mZone(nSetugou + 1).
        Dim nSetugou As Short  '継手番号

        Dim nstr As Short   '継手数
        Dim strdcm As String   '種別
        ' Taken from the zone and selects the Lh rule: 0 checks one band, 1 adds one forbidden
        ' gap, 2 adds a second gap. Any other value leaves the Lh offset at zero.
        Dim fdev As Short   '内外異径_外径
        ' The lh*f, ef*f and sef*f locals hold zone limits multiplied by 1000. They are declared
        ' outside both loops and are overwritten only when a zone with data is read, so they carry
        ' over between joints.
        Dim lh1f As Double  '軸芯距離下限(外径/外径)
        Dim lh2f As Double  '軸芯距離下限(外径/内側)
        Dim lh3f As Double  '軸芯距離下限(内径/内側)
        Dim lh4f As Double  '軸芯距離下限(内側/内側)
        Dim lh5f As Double  '軸芯距離下限(内側/外側)
        Dim lh6f As Double  '軸芯距離下限(内側/内径)
        ' In the Ea steps, ef1f acts as the lower and ef2f as the upper clearance bound whenever
        ' fInsosei is not 1 or 2.
        Dim ef1f As Double  'クリアランス上限(内)
        Dim ef2f As Double  'クリアランス上限(外)
        ' sef1f and sef2f take the same lower and upper roles when fInsosei is 1 or 2.
        Dim sef1f As Double 'クリアランス上限(内)
        Dim sef2f As Double 'クリアランス上限(外)

        ' Records which Lh branch produced the offset: 1 below the lower limit, 2 above the upper
        ' limit, 3 inside the first gap, 4 inside the second gap.
        Dim imin As Short
        ' dLhX1 and dLhX2 hold the signed distances to the two edges of a gap. The one with the
        ' smaller absolute value becomes the offset.
        Dim dLhX1 As Double
        Dim dLhX2 As Double

        '上段～下段の順で繰り返し
        For i = 1 To nHari
            ' Each stage from 1 to nHari is handled on its own, reading only its own mZone entries
            ' and writing only its own mRing entries.
            With mHari(i)
                '☆段内の継手数分繰り返し
                For j = 1 To .nRing
                    With .mRing(j)
                        ' Both verdicts start at 1 and all four offsets at zero for every joint,
                        ' so nothing from an earlier run survives. A joint that clears every check
                        ' below keeps 1.
                        .fIdouJudge = 1    '初期化
                        .dIdouX = 0
                        .dIdouY = 0
                        .fIdouJudge_S = 1  '初期化(指定(S))をした場合
                        .dIdouX_S = 0
                        .dIdouY_S = 0
                        imin = 0
                        dLhX1 = 0
                        dLhX2 = 0

                        'スペーサー装着確認
                        'スペーサー装着時は判定できないのでここで必ずぬける
                        If (.sHantei = "OK") Then
                            ' A joint whose sHantei is exactly "OK" gets 0 for both verdicts. That
                            ' skips the main Ea and Lh steps and the whole S pass, leaving all
                            ' four offsets at zero.
                            .fIdouJudge = 0
                            .fIdouJudge_S = 0
                        Else
                            '==========================================================================================================
                            '(1)移動可能な場合1()
                            '==========================================================================================================
                            If (.J01_DD_NG = "DD_NG") Then
                                '数量計算対象外,RaCheck外で判定されたら無条件でNG
                                .fIdouJudge = 0
                            ElseIf (.J02_HFT_NG = "HFT_NG") Then
                                '数量計算対象外,RaCheck外で判定されたら無条件でNG
                                .fIdouJudge = 0
                            ElseIf (.J03_RA_NG = "RA_NG") Then
                                '数量計算対象外,RaCheck外で判定されたら無条件でNG
                                .fIdouJudge = 0
                            ElseIf (.J04_H_NG = "H_NG") Then
                                '数量計算対象外,RaCheck外で判定されたら無条件でNG
                                .fIdouJudge = 0
                            End If
                            '(2)継手本体の検定に入る.

                            '《オーステップ部》

                            If ((.J06_E_NG <> "E_NG") And _
                                (.J07_LH_NG <> "LH_NG") And _
                                (.J13_L_NG <> "L_NG") And _
                                (.J14_S_NG <> "S_NG") And _
                                (.J15_U_NG <> "U_NG")) Then
                                '()スペーサー(KS-7SP)装着可能の時点で
                                '　やる気だけチェックし、ダメならNGを返す
                                '<<照合_DL2>>
                                If (.J08_LHK_NG = "LHK_NG") Then
                                    ' Before this point, any of the DD, HFT, RA or H flags holding
                                    ' its NG text has already set 0. This second chain is reached
                                    ' only when none of the E, LH, L, S and U flags is NG, and
                                    ' then an LHK, P or PP NG still forces 0. It can run after the
                                    ' first chain set 0, which only sets 0 again.
                                    .fIdouJudge = 0
                                ElseIf (.J09_P_NG = "P_NG") Then
                                    .fIdouJudge = 0
                                ElseIf (.J10_PP_NG = "PP_NG") Then
                                    .fIdouJudge = 0
                                End If
                            End If
                        End If

                        '==========================================================================================================
                        '(1)移動可能な場合2()
                        '==========================================================================================================
                        If (.fIdouJudge = 1) Then
                            'クリアランス確認
                            If ((.J06_E_NG <> "OK") And _
                                (.J06_E_NG <> "-")) Then
                                '数量計算対象外,RaCheck外で判定されたら無条件でNG
                                .fIdouJudge = 3
                            End If
                        End If

                            '==========================================================================================================
                            '   Ra
                            '==========================================================================================================
                            '{
                            strdcm = .sDSizeNS
                            ' Maps the size code to a zone number. Each size from 100 to 300 takes
                            ' three consecutive numbers in E, N, S order (100ZE is 1, 300ZS is
                            ' 27), and sizes 350 to 600 take only N and S (350ZN is 28, 600ZS is
                            ' 39). An N code's S partner is therefore its own number plus one. The
                            ' mapping runs for every joint, whatever its verdict.
                            Select Case strdcm
                                Case Is = "100ZE"
                                    nSetugou = 1
                                Case Is = "100ZN"
                                    nSetugou = 2
                                Case Is = "100ZS"
                                    nSetugou = 3

                                Case Is = "125ZE"
                                    nSetugou = 4
                                Case Is = "125ZN"
                                    nSetugou = 5
                                Case Is = "125ZS"
                                    nSetugou = 6

                                Case Is = "150ZE"
                                    nSetugou = 7
                                Case Is = "150ZN"
                                    nSetugou = 8
                                Case Is = "150ZS"
                                    nSetugou = 9

                                Case Is = "175ZE"
                                    nSetugou = 10
                                Case Is = "175ZN"
                                    nSetugou = 11
                                Case Is = "175ZS"
                                    nSetugou = 12

                                Case Is = "200ZE"
                                    nSetugou = 13
                                Case Is = "200ZN"
                                    nSetugou = 14
                                Case Is = "200ZS"
                                    nSetugou = 15

                                Case Is = "225ZE"
                                    nSetugou = 16
                                Case Is = "225ZN"
                                    nSetugou = 17
                                Case Is = "225ZS"
                                    nSetugou = 18

                                Case Is = "250ZE"
                                    nSetugou = 19
                                Case Is = "250ZN"
                                    nSetugou = 20
                                Case Is = "250ZS"
                                    nSetugou = 21

                                Case Is = "275ZE"
                                    nSetugou = 22
                                Case Is = "275ZN"
                                    nSetugou = 23
                                Case Is = "275ZS"
                                    nSetugou = 24

                                Case Is = "300ZE"
                                    nSetugou = 25
                                Case Is = "300ZN"
                                    nSetugou = 26
                                Case Is = "300ZS"
                                    nSetugou = 27

                                Case Is = "350ZN"
                                    nSetugou = 28
                                Case Is = "350ZS"
                                    nSetugou = 29

                                Case Is = "400ZN"
                                    nSetugou = 30
                                Case Is = "400ZS"
                                    nSetugou = 31

                                Case Is = "450ZN"
                                    nSetugou = 32
                                Case Is = "450ZS"
                                    nSetugou = 33

                                Case Is = "500ZN"
                                    nSetugou = 34
                                Case Is = "500ZS"
                                    nSetugou = 35

                                Case Is = "550ZN"
                                    nSetugou = 36
                                Case Is = "550ZS"
                                    nSetugou = 37

                                Case Is = "600ZN"
                                    nSetugou = 38
                                Case Is = "600ZS"
                                    nSetugou = 39

                                ' An unlisted or empty size code falls back to zone 1, the same
                                ' zone as 100ZE.
                                Case Else
                                    nSetugou = 1

                            End Select

                        ' Just above, a joint still at 1 whose E flag is neither "OK" nor "-" was
                        ' raised to 3. So only verdicts 1 or 3 enter here: a 1 needs only the Lh
                        ' step, and a 3 needs both Ea and Lh.
                        If (.fIdouJudge <> 0) Then

                            ' Inside this With the dot refers to the zone, not the joint, so the
                            ' joint's verdict has to be written through mHari(i).mRing(j) in full.
                            With mHari(i).mZone(nSetugou)
                                '{
                                If ((.dLh1 = 0) And _
                                    (.dLh2 = 0) And _
                                    (.dE1 = 0) And _
                                    (.dE2 = 0)) Then
                                    ' A zone whose dLh1, dLh2, dE1 and dE2 are all zero has no
                                    ' usable limits. A 3 becomes 2, keeping only the clearance
                                    ' step, while a 1 becomes 0 and gets no offsets. No locals are
                                    ' reloaded in this case.
                                    If (mHari(i).mRing(j).fIdouJudge = 3) Then
                                        mHari(i).mRing(j).fIdouJudge = 2
                                    Else
                                        mHari(i).mRing(j).fIdouJudge = 0
                                    End If
                                Else
                                    ' Every limit is multiplied by 1000, and the joint's E and Lh
                                    ' are scaled the same way below. The comparisons therefore
                                    ' match those in stored units, while offsets come out 1000
                                    ' times larger; a dLh1 of 0.05 becomes an lh1f of 50.
                                    nstr = .nNG
                                    fdev = .fDev
                                    lh1f = .dLh1 * 1000   '下段　内径/内側
                                    lh2f = .dLh2 * 1000    '下段　外径/内面
                                    lh3f = .dLh3 * 1000    '上段　外径/外面
                                    lh4f = .dLh4 * 1000    '上段　内径/外側
                                    lh5f = .dLh5 * 1000  '上段　外径/内側
                                    lh6f = .dLh6 * 1000  '下段　内径/外側

                                    ef1f = .dE1 * 1000     '内面クリアランス
                                    ef2f = .dE2 * 1000     '外面クリアランス
                                    sef1f = .dsE1 * 1000     '内面クリアランス
                                    sef2f = .dsE2 * 1000     '外面クリアランス
                                End If
                                '}
                            End With
                            '}

                            '==========================================================================================================
                            '   Ea
                            '==========================================================================================================
                            Select Case (.fIdouJudge)
                                ' Ea runs for verdicts 2 and 3. A scaled E below the lower bound
                                ' gives a positive dIdouY (lower bound minus E), one above the
                                ' upper bound gives a negative dIdouY, and inside the range dIdouY
                                ' stays zero. Example: bounds 20 and 35 with E of 0.015 give 15,
                                ' so dIdouY is 5; an E of 0.04 gives 40 and a dIdouY of -5.
                                Case 2, 3
                                    '内外異径の場合、外径の判断基準
                                    Select Case (.fInsosei)
                                        ' fInsosei 1 or 2 uses the bounds taken from dsE1 and
                                        ' dsE2. Every other value, including 0, uses those from
                                        ' dE1 and dE2.
                                        Case 1, 2     'L,S
                                            If ((.E * 1000) < sef1f) Then
                                                .dIdouY = sef1f - (.E * 1000)  'dIdouY:上段と下段のクリアランス量の差
                                            ElseIf (sef2f < (.E * 1000)) Then
                                                .dIdouY = sef2f - (.E * 1000)  'dIdouY:上段と下段のクリアランス量の差
                                            End If
                                        Case Else    'F
                                            If ((.E * 1000) < ef1f) Then
                                                .dIdouY = ef1f - (.E * 1000)  'dIdouY:上段と下段のクリアランス量の差
                                            ElseIf (ef2f < (.E * 1000)) Then
                                                .dIdouY = ef2f - (.E * 1000)  'dIdouY:上段と下段のクリアランス量の差
                                            End If
                                    End Select
                            End Select

                            '==========================================================================================================
                            '   Lh
                            '==========================================================================================================
                            Select Case (.fIdouJudge)
                                ' Lh runs for verdicts 1 and 3. Like Ea, it writes how far the
                                ' scaled Lh lies outside its allowed band, positive when it must
                                ' grow and negative when it must shrink. Each branch chain stops
                                ' at its first match.
                                Case 1, 3
                                    Select Case (fdev)
                                        ' fdev 0: the band runs from lh1f to lh2f. With lh1f 40,
                                        ' lh2f 60 and an Lh of 0.035, dIdouX is 5; an Lh of 0.065
                                        ' gives -5.
                                        Case 0
                                            ' All comparisons are strict, so a value exactly equal
                                            ' to a limit counts as inside and leaves the offset at
                                            ' zero.
                                            If ((.Lh * 1000) < lh1f) Then
                                                imin = 1
                                                .dIdouX = lh1f - (.Lh * 1000)   'dIdouX:同一線上におさまる場合と段付のときに必要とされる値それぞれの量の差分
                                            ElseIf (lh2f < (.Lh * 1000)) Then
                                                imin = 2
                                                .dIdouX = lh2f - (.Lh * 1000)   'dIdouX:同一線上におさまる場合と段付のときに必要とされる値それぞれの量の差分
                                            End If

                                        ' fdev 1: the band runs from lh1f to lh4f, with a
                                        ' forbidden gap from lh2f to lh3f inside it. A value
                                        ' strictly inside the gap is sent to whichever edge is
                                        ' nearer.
                                        Case 1
                                            If ((.Lh * 1000) < lh1f) Then
                                                imin = 1
                                                .dIdouX = lh1f - (.Lh * 1000)   'dIdouX:同一線上におさまる場合と段付のときに必要とされる値それぞれの量の差分
                                            ElseIf (lh4f < (.Lh * 1000)) Then
                                                imin = 2
                                                .dIdouX = lh4f - (.Lh * 1000)   'dIdouX:同一線上におさまる場合と段付のときに必要とされる値それぞれの量の差分
                                            ElseIf (lh2f < (.Lh * 1000)) And ((.Lh * 1000) < lh3f) Then
                                                imin = 3
                                                dLhX1 = (lh3f - (.Lh * 1000))   'dIdouX:同一線上におさまる場合と段付のときに必要とされる値それぞれの量の差分
                                                dLhX2 = (lh2f - (.Lh * 1000))   'dIdouX:同一線上におさまる場合と段付のときに必要とされる値それぞれの量の差分
                                                ' A tie goes to the lower edge, lh2f, because dLhX1
                                                ' is chosen only when its distance is strictly
                                                ' smaller. Example: lh2f 50, lh3f 60 and Lh 0.054
                                                ' give 54, so dLhX1 is 6 and dLhX2 is -4, and dIdouX
                                                ' becomes -4.
                                                If Abs(dLhX1) < Abs(dLhX2) Then
                                                    .dIdouX = dLhX1
                                                Else
                                                    .dIdouX = dLhX2
                                                End If
                                            End If

                                        ' fdev 2: the outer band runs from lh1f to lh6f and holds
                                        ' two gaps, lh2f to lh3f and lh4f to lh5f. Each gap is
                                        ' resolved to its nearer edge in the same way, and the
                                        ' first gap is tested before the second.
                                        Case 2
                                            If ((.Lh * 1000) < lh1f) Then
                                                imin = 1
                                                .dIdouX = lh1f - (.Lh * 1000)   'dIdouX:同一線上におさまる場合と段付のときに必要とされる値それぞれの量の差分
                                            ElseIf (lh6f < (.Lh * 1000)) Then
                                                imin = 2
                                                .dIdouX = lh6f - (.Lh * 1000)   'dIdouX:同一線上におさまる場合と段付のときに必要とされる値それぞれの量の差分
                                            ElseIf (lh2f < (.Lh * 1000)) And ((.Lh * 1000) < lh3f) Then
                                                imin = 3
                                                dLhX1 = (lh3f - (.Lh * 1000))   'dIdouX:同一線上におさまる場合と段付のときに必要とされる値それぞれの量の差分
                                                dLhX2 = (lh2f - (.Lh * 1000))   'dIdouX:同一線上におさまる場合と段付のときに必要とされる値それぞれの量の差分
                                                If Abs(dLhX1) < Abs(dLhX2) Then
                                                    .dIdouX = dLhX1
                                                Else
                                                    .dIdouX = dLhX2
                                                End If
                                            ElseIf (lh4f < (.Lh * 1000)) And ((.Lh * 1000) < lh5f) Then
                                                imin = 4
                                                dLhX1 = (lh5f - (.Lh * 1000))   'dIdouX:同一線上におさまる場合と段付のときに必要とされる値それぞれの量の差分
                                                dLhX2 = (lh4f - (.Lh * 1000))   'dIdouX:同一線上におさまる場合と段付のときに必要とされる値それぞれの量の差分
                                                If Abs(dLhX1) < Abs(dLhX2) Then
                                                    .dIdouX = dLhX1
                                                Else
                                                    .dIdouX = dLhX2
                                                End If
                                            End If
                                    End Select

                            End Select
                        End If

                        '==========================================================================================================
                        '   Ea_S
                        '==========================================================================================================
                        If (.fIdouJudge_S = 1 And (Right(.sDSizeNS, 1) = "N")) Then

                            ' The S pass runs only while the S verdict is still 1, which excludes
                            ' spacer joints, and only for size codes ending in "N". The verdict
                            ' becomes 3 only when an L, S or U flag is NG and one of RT, LHK, P,
                            ' PP or E is also NG; any other combination gives 0. Joints that never
                            ' enter this pass keep an S verdict of 1 with zero S offsets.
                            If (.J13_L_NG = "L_NG") Or _
                               (.J14_S_NG = "S_NG") Or _
                               (.J15_U_NG = "U_NG") Then
                                If (.J05_RT_NG = "RT_NG") Or _
                                   (.J08_LHK_NG = "LHK_NG") Or _
                                   (.J09_P_NG = "P_NG") Or _
                                   (.J10_PP_NG = "PP_NG") Or _
                                   (.J06_E_NG = "E_NG") Then
                                    .fIdouJudge_S = 3
                                Else
                                    .fIdouJudge_S = 0
                                End If
                            Else
                                .fIdouJudge_S = 0

                            End If

                            If (.fIdouJudge_S <> 0) Then
                                ' For an N code, nSetugou + 1 is its S partner in the table above
                                ' (100ZN is 2 and 100ZS is 3), so this reads the S-sized zone of
                                ' the same stage.
                                With mHari(i).mZone(nSetugou + 1)
                                    If ((.dLh1 = 0) And _
                                        (.dLh2 = 0) And _
                                        (.dE1 = 0) And _
                                        (.dE2 = 0)) Then
                                        ' As in the main pass, a partner zone with all four key
                                        ' limits at zero turns the 3 into 2, leaving only the
                                        ' clearance step.
                                        mHari(i).mRing(j).fIdouJudge_S = 2
                                    Else
                                        ' An nNG of -1 also gives 2, but here the clearance bounds
                                        ' are reloaded from the partner zone. The Lh limits are
                                        ' not needed, because a 2 skips the Lh_S step.
                                        If (.nNG = -1) Then
                                            mHari(i).mRing(j).fIdouJudge_S = 2
                                            ef1f = .dE1 * 1000     '内面クリアランス
                                            ef2f = .dE2 * 1000     '外面クリアランス
                                            sef1f = .dsE1 * 1000     '内面クリアランス
                                            sef2f = .dsE2 * 1000     '外面クリアランス
                                        Else
                                            ' Otherwise every limit and fdev are reloaded from the
                                            ' partner zone, replacing the main pass values for
                                            ' this joint, and the verdict stays 3.
                                            nstr = .nNG
                                            fdev = .fDev
                                            lh1f = .dLh1 * 1000   '下段　内径/内側
                                            lh2f = .dLh2 * 1000    '下段　外径/内面
                                            lh3f = .dLh3 * 1000    '上段　外径/外面
                                            lh4f = .dLh4 * 1000    '上段　内径/外側
                                            lh5f = .dLh5 * 1000  '上段　外径/内側
                                            lh6f = .dLh6 * 1000  '下段　内径/外側

                                            ef1f = .dE1 * 1000     '内面クリアランス
                                            ef2f = .dE2 * 1000     '外面クリアランス
                                            sef1f = .dsE1 * 1000     '内面クリアランス
                                            sef2f = .dsE2 * 1000     '外面クリアランス

                                        End If
                                    End If
                                End With
                            End If

                            ' Same clearance rule as the main Ea step, with the result written to
                            ' dIdouY_S instead of dIdouY.
                            Select Case (.fIdouJudge_S)
                                Case 2, 3
                                    Select Case (.fInsosei)
                                        Case 1, 2     'L,S
                                            If ((.E * 1000) < sef1f) Then
                                                .dIdouY_S = sef1f - (.E * 1000)  'dIdouY:上段と下段のクリアランス量の差
                                            ElseIf (sef2f < (.E * 1000)) Then
                                                .dIdouY_S = sef2f - (.E * 1000)  'dIdouY:上段と下段のクリアランス量の差
                                            End If
                                        Case Else    'F
                                            If ((.E * 1000) < ef1f) Then
                                                .dIdouY_S = ef1f - (.E * 1000)  'dIdouY:上段と下段のクリアランス量の差
                                            ElseIf (ef2f < (.E * 1000)) Then
                                                .dIdouY_S = ef2f - (.E * 1000)  'dIdouY:上段と下段のクリアランス量の差
                                            End If
                                    End Select

                            End Select

                            '==========================================================================================================
                            '   Lh_S
                            '==========================================================================================================
                            Select Case (.fIdouJudge_S)
                                ' Same band and gap rules as the main Lh step, written to
                                ' dIdouX_S. A 3 survives only through the full reload branch
                                ' above, so fdev and the lh limits used here come from the partner
                                ' zone.
                                Case 1, 3
                                    Select Case (fdev)
                                        Case 0
                                            If ((.Lh * 1000) < lh1f) Then
                                                imin = 1
                                                .dIdouX_S = lh1f - (.Lh * 1000)   'dIdouX:同一線上におさまる場合と段付のときに必要とされる値それぞれの量の差分
                                            ElseIf (lh2f < (.Lh * 1000)) Then
                                                imin = 2
                                                .dIdouX_S = lh2f - (.Lh * 1000)   'dIdouX:同一線上におさまる場合と段付のときに必要とされる値それぞれの量の差分
                                            End If

                                        Case 1
                                            If ((.Lh * 1000) < lh1f) Then
                                                imin = 1
                                                .dIdouX_S = lh1f - (.Lh * 1000)   'dIdouX:同一線上におさまる場合と段付のときに必要とされる値それぞれの量の差分
                                            ElseIf (lh4f < (.Lh * 1000)) Then
                                                imin = 2
                                                .dIdouX_S = lh4f - (.Lh * 1000)   'dIdouX:同一線上におさまる場合と段付のときに必要とされる値それぞれの量の差分
                                            ElseIf (lh2f < (.Lh * 1000)) And ((.Lh * 1000) < lh3f) Then
                                                imin = 3
                                                dLhX1 = (lh3f - (.Lh * 1000))   'dIdouX:同一線上におさまる場合と段付のときに必要とされる値それぞれの量の差分
                                                dLhX2 = (lh2f - (.Lh * 1000))   'dIdouX:同一線上におさまる場合と段付のときに必要とされる値それぞれの量の差分
                                                If Abs(dLhX1) < Abs(dLhX2) Then
                                                    .dIdouX_S = dLhX1
                                                Else
                                                    .dIdouX_S = dLhX2
                                                End If
                                            End If

                                        Case 2
                                            If ((.Lh * 1000) < lh1f) Then
                                                imin = 1
                                                .dIdouX_S = lh1f - (.Lh * 1000)   'dIdouX:同一線上におさまる場合と段付のときに必要とされる値それぞれの量の差分
                                            ElseIf (lh6f < (.Lh * 1000)) Then
                                                imin = 2
                                                .dIdouX_S = lh6f - (.Lh * 1000)   'dIdouX:同一線上におさまる場合と段付のときに必要とされる値それぞれの量の差分
                                            ElseIf (lh2f < (.Lh * 1000)) And ((.Lh * 1000) < lh3f) Then
                                                imin = 3
                                                dLhX1 = (lh3f - (.Lh * 1000))   'dIdouX:同一線上におさまる場合と段付のときに必要とされる値それぞれの量の差分
                                                dLhX2 = (lh2f - (.Lh * 1000))   'dIdouX:同一線上におさまる場合と段付のときに必要とされる値それぞれの量の差分
                                                If Abs(dLhX1) < Abs(dLhX2) Then
                                                    .dIdouX_S = dLhX1
                                                Else
                                                    .dIdouX_S = dLhX2
                                                End If
                                            ElseIf (lh4f < (.Lh * 1000)) And ((.Lh * 1000) < lh5f) Then
                                                imin = 4
                                                dLhX1 = (lh5f - (.Lh * 1000))   'dIdouX:同一線上におさまる場合と段付のときに必要とされる値それぞれの量の差分
                                                dLhX2 = (lh4f - (.Lh * 1000))   'dIdouX:同一線上におさまる場合と段付のときに必要とされる値それぞれの量の差分
                                                If Abs(dLhX1) < Abs(dLhX2) Then
                                                    .dIdouX_S = dLhX1
                                                Else
                                                    .dIdouX_S = dLhX2
                                                End If
                                            End If
                                    End Select

                            End Select
                        End If
                    End With
                Next
            End With
        Next

    End Sub

    ''' <summary>
    ''' Returns two marks joined by an underscore, chosen from kind index t_indexSyubetu and joint
    ''' number t_nSetugou. L is read only for kind 2, and kinds 1 and 2 also depend on results from
    ''' mdl_Calc_Ouryoku.
    ''' </summary>
    Public Function Is_SetugouType_Ex(ByVal t_indexSyubetu As Short, _
                                      ByVal t_nSetugou As Short, _
                                      ByVal L As Double) As String
        '==========================================================================================
        '   [Function] 継手種別判定
        '------------------------------------------------------------------------------------------
        '   < Argument >
        '       t_indexSyubetu ..... 種別を示すIndex
        '       t_nSetugou ..... 継手番号
        '   < Return >
        '       種別名称
        '==========================================================================================
        Dim iEntyoku As Short                           '偏土圧ジャッキ装着可否

        ' Kind 0 depends only on the joint number: 12 to 15 give "×_×", and every other number
        ' gives "〇_〇".
        Select Case t_indexSyubetu
            Case 0                           '[標準（前面側）]
                Select Case t_nSetugou
                    Case 12 To 15
                        Is_SetugouType_Ex = "×_×"

                    Case Else
                        Is_SetugouType_Ex = "〇_〇"

                End Select

            Case 1                           '[標準（奥側）]
                '偏土圧の要素を考慮する 2010.11.03
                iEntyoku = mdl_Calc_Ouryoku.Is_EntyokuHari("B")
                ' Kind 1 first asks Is_EntyokuHari("B"). Any result other than 1 gives "×_×"
                ' whatever the joint number. A result of 1 gives "〇_×" for numbers 0 to 7 and 12
                ' to 15, and "×_〇" for 8 to 11.
                If iEntyoku = 1 Then
                    Select Case t_nSetugou
                        Case 0 To 3                     '125
                            Is_SetugouType_Ex = "〇_×"

                        Case 4 To 7                     '150
                            Is_SetugouType_Ex = "〇_×"

                        Case 8 To 11                    '200
                            Is_SetugouType_Ex = "×_〇"

                        Case 12 To 15                   '250
                            Is_SetugouType_Ex = "〇_×"

                    End Select
                Else
                    Is_SetugouType_Ex = "×_×"

                End If

            Case 2                          '[偏土圧ジャッキ]
                'メニュー「偏土圧ジャッキ＆カンヌキ」の設定があるか判断する
                '(mdl_Calc_Ouryoku.bas)
                Select Case mdl_Calc_Ouryoku.Is_EntyokuCanti(L)
                    ' Kind 2 branches on Is_EntyokuCanti(L), and a result of 0 gives "×_×" without
                    ' looking at the joint number.
                    Case 0
                        'BUG7382対応 2016.02.09
                        Is_SetugouType_Ex = "×_×"

                    ' Results 1 and 2 are treated alike, letting the joint number decide.
                    Case 1, 2
                        '偏土圧ジャッキ種類決定() ※偏土圧ジャッキ関連の検定
                        '偏土圧ジャッキ設置有であれば
                        '這う継手の種類を再設定・・・mHari.k49HoukouSetkui
                        Select Case t_nSetugou
                            ' Numbers 16 and 17 give "〇_×", and numbers 18 and 19 give "×_〇".
                            Case 16, 17                     '200
                                Is_SetugouType_Ex = "〇_×"
                            Case 18, 19                     '250
                                Is_SetugouType_Ex = "×_〇"
                        End Select
                End Select
        End Select

    End Function

End Module
