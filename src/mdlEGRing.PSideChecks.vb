' Runs per-ring checks on a typeH record and provides the numeric helpers they use. Check_LHK_P
' tests whether ring positions Lh keep enough distance from the L and R ends, then checks the
' minimum pitch between neighbouring rings. Check_PP then checks the clear gap between
' neighbouring outer diameters. Both write per-check flags (J08, J09, J10) into t_H.mRing, indexed
' 1 to nRing, and append NG tokens to each ring's sHantei. Running Check_LHK_P first lets Check_PP
' keep the larger pLh_OK and lets its final pass trim and default the tokens from both. Limits
' come from the shared module state mTeki and mMuhokyou.
Option Strict Off
Option Explicit On

Partial Module mdlEGRing

    ''' <summary>
    ''' Piecewise-linear interpolation: over the first 10% of tLength it goes from tStart to tMid,
    ''' and over the remaining 90% from tMid to tEnd. Example: start 0, mid 10, end 20, length 100;
    ''' pos 5 gives 5, and pos 55 gives 10/90*45+10 = 15.
    ''' </summary>
    Private Function Calc_tKTY(ByVal tStart As Double, ByVal tMid As Double, ByVal tEnd As Double, ByVal tLength As Double, ByVal tPos As Double) As Double

        If tPos < tLength * 0.1 Then
            Return (tMid - tStart) / (tLength * 0.1) * tPos + tStart
        Else
            Return (tEnd - tMid) / (tLength * 0.9) * (tPos - tLength * 0.1) + tMid
        End If

    End Function

    ''' <summary>
    ''' Sums two flange terms (B*tf*MFf each) and a web term over the clear depth D-2*tf (times
    ''' tw*MFw), then scales by 0.1. Example: B=200, tf=10, D=400, tw=8, both factors 1:
    ''' (4000+3040)*0.1 = 704.
    ''' </summary>
    Function Get_TotalStress_01(ByRef t_H As typeH) As Double

        With t_H
            Return (2.0 * .B * .tf * .inH.MFf + (.D - 2.0 * .tf) * .tw * .inH.MFw) * 0.1
        End With

    End Function

    ''' <summary>
    ''' Returns 1 when e reaches or passes d. Otherwise it interpolates a threshold from a to b to c
    ''' over length d at position e, using the same 10%/90% split as Calc_tKTY. It returns 2 when f
    ''' meets that threshold, and 0 otherwise.
    ''' </summary>
    Public Function Calc_MQ(ByVal k_mq_a As Double, ByVal k_mq_b As Double, ByVal k_mq_c As Double, ByVal k_mq_d As Double, ByVal k_mq_e As Double, ByVal k_mq_f As Double) As Integer

        Dim nRes As Integer = 0
        Dim k_mq_or As Double

        If k_mq_d <= k_mq_e Then

            nRes = 1 'Q処理が必要
        Else
            If k_mq_e < k_mq_d * 0.1 Then
                ' Rounds the threshold up to four decimals, e.g. 0.12341 becomes 0.1235, so f must
                ' reach the rounded value. Example: a=0, b=1, d=10, e=0.5 gives 0.5.
                k_mq_or = Math.Ceiling(((k_mq_b - k_mq_a) / (k_mq_d * 0.1) * k_mq_e + k_mq_a) * 10000) / 10000  'AutoCAD制約
                If (k_mq_f >= k_mq_or) Then
                    nRes = 2
                End If

            Else
                k_mq_or = Math.Ceiling(((k_mq_c - k_mq_b) / (k_mq_d * 0.9) * (k_mq_e - k_mq_d * 0.1) + k_mq_b) * 10000) / 10000  'AutoCAD制約
                If (k_mq_f >= k_mq_or) Then

                    nRes = 2
                End If
            End If
        End If

        Return nRes

    End Function

    ''' <summary>
    ''' Returns 1 when zd exceeds zC0, before any division. Otherwise it returns 2 when zPu/zPeq_a +
    ''' zd/zC0*(1 - zA0/zPeq_a) exceeds 1.0, and 0 if not.
    ''' </summary>
    Public Function Calc_MQ_old(ByVal zPeq_a As Double, ByVal zA0 As Double, ByVal zC0 As Double, ByVal zd As Double, ByVal zPu As Double) As Integer

        Dim nRes As Integer = 0

        If (zd > zC0) Then

            nRes = 1     'Q処理が必要
        Else
            ' Example: zPu=70, zPeq_a=100, zd=5, zC0=10, zA0=20 gives 0.7+0.4 = 1.1, so the result
            ' is 2.
            If zPu / zPeq_a + zd / zC0 * ((zPeq_a - zA0) / zPeq_a) > 1.0 Then
                nRes = 2
            Else
                nRes = 0
            End If
        End If

        Return nRes

    End Function

    ''' <summary>
    ''' Same interaction check as Calc_MQ_old, but it allows the sum up to 1.2. The example values
    ''' that sum to 1.1 therefore return 0 here.
    ''' </summary>
    Public Function Calc_MuQu(ByVal zPeq_a As Double, ByVal zA0 As Double, ByVal zC0 As Double, ByVal zd As Double, ByVal zPu As Double) As Integer

        Dim nRes As Integer = 0
        If (zd > zC0) Then

            nRes = 1     'Q処理が必要
        Else
            If zPu / zPeq_a + zd / zC0 * ((zPeq_a - zA0) / zPeq_a) > 1.2 Then
                nRes = 2
            Else
                nRes = 0
            End If
        End If

        Return nRes

    End Function

    ''' <summary>
    ''' Snaps values above 20 down to the lower bound of their range. A value that falls between
    ''' ranges (e.g. 21.5) or above 41 comes back unchanged. The Double is converted to the String
    ''' return type implicitly under Option Strict Off.
    ''' </summary>
    Public Function Get_RS(ByVal ttw As Double) As String


        Dim xRes As Double
        xRes = ttw

        If (xRes > 20.0) Then
            Select Case xRes
                Case 20.0 To 21.0
                    xRes = 20.0
                Case 22.0 To 24.0
                    xRes = 22.0
                Case 25.0 To 27.0
                    xRes = 25.0
                Case 28.0 To 31.0
                    xRes = 28.0
                Case 32.0 To 35.0
                    xRes = 32.0
                Case 36.0 To 39.0
                    xRes = 36.0
                Case 40.0 To 41.0
                    xRes = 40.0

            End Select
        End If

        Return xRes

    End Function

    ''' <summary>
    ''' Writes J08_LHK_NG and fInsosei for every ring, then J09_P_NG for ring 1 and for each
    ''' neighbour pair. NG results are also appended to sHantei, either replacing "OK" or added
    ''' after a space.
    ''' </summary>
    Public Sub Check_LHK_P(ByRef t_H As typeH)
        '-----------------------------------------------------------
        'L方向、R方向の処理
        'P側の過大な偏心量
        '-----------------------------------------------------------
        Dim K_no As Short
        Dim InsoseiAdd, InsoseiMax, InsoseiKei, InsoseiLimit As Double
        Dim cntNG As Short
        Dim pLh_OK As Double
        Dim Lila As Short()

        ' Sized to nRing so that indexes 1..nRing are valid. An entry becomes 1 once " P_NG" has
        ' been added to that ring's sHantei.
        ReDim Lila(t_H.nRing)


        ' When this branch applies, every ring gets "-" and the eccentricity check is skipped. The
        ' pitch check below still runs.
        If mTeki.nchkMp = 0 _
            Or (t_H.inH.nchkLNotSosei = 1 And t_H.inH.nchkRNotSosei = 1) _
            Or t_H.inH.indexSyubetu <> 0 Then
            '単孔　または　左右共板組なしの時　または　鍵構造のとき

            For K_no = 1 To t_H.nRing
                t_H.mRing(K_no).J08_LHK_NG = "-"
                t_H.mRing(K_no).fInsosei = 0
            Next K_no

            ' -- 2024 / 03 / 26 ↓--過大な偏心NG追加 # パイプ内蔵縦吊Ⅰタイプ
        Else    'If mTeki.nchkMp = 0 Then

            With t_H
                For K_no = 1 To .nRing
                    .mRing(K_no).J08_LHK_NG = "OK"
                    .mRing(K_no).fInsosei = 0
                Next K_no

                If (.inH.nchkLNotSosei = 0) Then

                    Select Case .inH.nSetugou
                        ' Only these nSetugou values trigger the L-side check; the R side uses its
                        ' own list.
                        Case 0, 1, 2, 3, 4, 5, 6, 7, 16, 17    'L方向、かつ半円組、スグリ組、半径組＆小枝組工　ならば処理
                            If .inH.nchkLNotSosei = 0 Then
                                With mTeki
                                    If .nchkSoseiL = 1 Then
                                        ' The three candidate limits are each enabled by their own
                                        ' mTeki switch and are 0 when disabled. Is_Max_SW123
                                        ' combines them, and a result of 0 or less skips the side
                                        ' entirely.
                                        InsoseiAdd = Round_6mm(t_H.iL0 * .dSoseiL_01)
                                    Else
                                        InsoseiAdd = 0
                                    End If

                                    If Is_Sosei_Positive() = 1 Then
                                        InsoseiMax = Round_6mm(t_H.D * .dSoseiD_2 + .dSosei_Add_0 / 1000)
                                    Else
                                        InsoseiMax = 0
                                    End If

                                    If .nchkSoseiMM = 1 Then
                                        InsoseiKei = Round_6mm(.dSoseiMM_03 / 1000)
                                    Else
                                        InsoseiKei = 0
                                    End If

                                    '-----------------------------

                                    InsoseiLimit = Is_Max_SW123(InsoseiAdd, InsoseiMax, InsoseiKei)
                                    If (InsoseiLimit > 0.0) Then 'SW1 or SW2 or SW3

                                        With t_H.inH
                                            ' Extends the limit by half of iLL1 plus iL3 and iL7,
                                            ' each divided by 1000 to match the units of Lh and d.
                                            InsoseiLimit += (.iLL1 / 2.0 + .iL3 + .iL7) / 1000.0
                                        End With
                                        '抑制板のL位置が設定された偏心量よりも長くないときNGとする
                                        cntNG = 0
                                        For K_no = 1 To t_H.nRing

                                            ' A ring fails on the L side when its near edge (Lh
                                            ' minus half of d) lies inside the limit. It is
                                            ' flagged with fInsosei=1.
                                            If t_H.mRing(K_no).Lh - (t_H.mRing(K_no).d / 2.0) < InsoseiLimit Then
                                                cntNG = cntNG + 1
                                                t_H.mRing(K_no).fInsosei = 1
                                            End If
                                        Next K_no

                                        ' Failures are tolerated up to mTeki.nSoseiN. Only when
                                        ' the count exceeds it do the flagged rings become LHK_NG.
                                        ' For example, with nSoseiN=1, two flagged rings both
                                        ' become NG, but a single flagged ring does not.
                                        If (cntNG > mTeki.nSoseiN) Then
                                            For K_no = 1 To t_H.nRing
                                                If (t_H.mRing(K_no).fInsosei = 1) Then
                                                    t_H.mRing(K_no).J08_LHK_NG = "LHK_NG"
                                                End If
                                            Next K_no

                                        End If
                                    Else
                                    End If
                                End With
                            End If
                        Case Else
                    End Select
                End If

                '-----------------------------------------------------
                If (.inH.nchkRNotSosei = 0) Then

                    Select Case .inH.nSetugou
                        Case 0, 1, 2, 3, 8, 9, 10, 11, 18, 19  'R方向、かつ半円組、スグリ組、半径組＆小枝組工　ならば処理
                            If .inH.nchkRNotSosei = 0 Then
                                With mTeki
                                    If .nchkSoseiL = 1 Then
                                        InsoseiAdd = Round_6mm(t_H.iL0 * .dSoseiL_01)
                                    Else
                                        InsoseiAdd = 0
                                    End If

                                    If Is_Sosei_Positive() = 1 Then
                                        InsoseiMax = Round_6mm(t_H.D * .dSoseiD_2 + .dSosei_Add_0 / 1000)
                                    Else
                                        InsoseiMax = 0
                                    End If

                                    If .nchkSoseiMM = 1 Then
                                        InsoseiKei = Round_6mm(.dSoseiMM_03 / 1000)
                                    Else
                                        InsoseiKei = 0
                                    End If

                                    '-----------------------------

                                    InsoseiLimit = Is_Max_SW123(InsoseiAdd, InsoseiMax, InsoseiKei)
                                    If (InsoseiLimit > 0.0) Then
                                        'かつ半円組、スグリ組、半径組＆小枝組工　ならば処理

                                        With t_H.inH
                                            ' The R limit is measured back from the far end
                                            ' iLS/1000. A ring fails when its far edge (Lh plus
                                            ' half of d) goes past the limit. It gets fInsosei=2,
                                            ' which overwrites an L-side 1.
                                            InsoseiLimit = .iLS / 1000.0 - (InsoseiLimit + (.iLL2 / 2.0 + .iL4 + .iL8) / 1000.0)
                                        End With


                                        '抑制板のL位置が設定された偏心量よりも長くないときNGとする
                                        cntNG = 0
                                        For K_no = 1 To t_H.nRing
                                            If ((t_H.mRing(K_no).Lh + t_H.mRing(K_no).d / 2.0) > InsoseiLimit) Then
                                                cntNG = cntNG + 1
                                                t_H.mRing(K_no).fInsosei = 2
                                            End If
                                        Next K_no

                                        If (cntNG > mTeki.nSoseiN) Then
                                            For K_no = 1 To t_H.nRing
                                                If (t_H.mRing(K_no).fInsosei = 2) Then
                                                    t_H.mRing(K_no).J08_LHK_NG = "LHK_NG"
                                                End If
                                            Next K_no
                                        End If

                                    Else
                                    End If
                                End With
                            End If
                        Case Else
                    End Select
                End If

                    '偏心量調べ ----------------------------------------------
                    For K_no = 1 To t_H.nRing
                        ' Transfers the J08 result into sHantei so that the combined verdict lists
                        ' every failed check.
                        If t_H.mRing(K_no).J08_LHK_NG = "LHK_NG" Then
                            '接続部
                            If t_H.mRing(K_no).sHantei = "OK" Then
                                t_H.mRing(K_no).sHantei = "LHK_NG"
                            Else
                                t_H.mRing(K_no).sHantei += " LHK_NG"
                            End If
                        End If
                    Next
            End With
        End If

        'P側の最小板間のチェック
        '-----------------------------------------------------------------------

        '最小板間
        t_H.mRing(1).J09_P_NG = "OK"

        'assertionの警告回避　if条件の追加
        '20200517
        For K_no = 2 To t_H.nRing

            ' Pairs where either ring's sDSizeNSF is Nothing are skipped, and their J09 flag is
            ' left as it was.
            If ((t_H.mRing(K_no - 1).sDSizeNSF = Nothing) = False And (t_H.mRing(K_no).sDSizeNSF = Nothing) = False) Then

                ' The required pitch scales with the sum of both diameters. Example: with dP_075
                ' of 0.75 and d of 0.10 and 0.12, the pre-rounding value is 0.165. When nchkP075
                ' is 1, it is capped at t_H.D.
                pLh_OK = Round_2M(mTeki.dP_075 * (t_H.mRing(K_no - 1).d + t_H.mRing(K_no).d))

                If mTeki.nchkP075 = 1 Then

                    If t_H.D < pLh_OK Then
                        pLh_OK = t_H.D
                    End If

                End If

                ' A failing pair marks both rings P_NG and stores the required pitch on the later
                ' ring. A pass only sets the later ring to "OK", so an earlier P_NG on the
                ' previous ring is kept.
                If t_H.mRing(K_no).pLh < pLh_OK Then

                    ' 1回だけPNGを書き込む関係で
                    ' 一旦書き込んだかを示す変数を用意
                    t_H.mRing(K_no).J09_P_NG = "P_NG"
                    t_H.mRing(K_no - 1).J09_P_NG = "P_NG"
                    t_H.mRing(K_no).pLh_OK = pLh_OK
                    ' Lila stops a ring whose pairs on both sides fail from getting " P_NG"
                    ' appended twice.
                    If Lila(K_no) = 0 Then
                        If t_H.mRing(K_no).sHantei = "OK" Then
                            t_H.mRing(K_no).sHantei = "P_NG"
                        Else
                            t_H.mRing(K_no).sHantei += " P_NG"
                        End If

                        Lila(K_no) = 1

                    End If

                    If Lila(K_no - 1) = 0 Then
                        If t_H.mRing(K_no - 1).sHantei = "OK" Then
                            t_H.mRing(K_no - 1).sHantei = "P_NG"
                        Else
                            t_H.mRing(K_no - 1).sHantei += " P_NG"
                        End If
                        Lila(K_no - 1) = 1
                    End If
                Else

                    t_H.mRing(K_no).J09_P_NG = "OK"
                End If

            End If
        Next K_no

    End Sub

    ''' <summary>
    ''' Checks the clear gap between outer diameters of each neighbour pair. At the end it
    ''' normalises every sHantei.
    ''' </summary>
    Public Sub Check_PP(ByRef t_H As typeH)
        '-----------------------------------------------------------
        'P側の最小板間（PP間）のチェック
        '-----------------------------------------------------------
        Dim K_no As Short
        Dim cntNG As Short
        Dim Muhokyou_flag As Integer
        Dim pLh_OK As Double

        cntNG = 0

        t_H.mRing(1).J10_PP_NG = "OK"

        'assertionの警告回避　if条件の追加
        '20200517
        For K_no = 2 To t_H.nRing

            If ((t_H.mRing(K_no - 1).sDSizeNSF = Nothing) = False And (t_H.mRing(K_no).sDSizeNSF = Nothing) = False) Then

                Muhokyou_flag = 0

                ' With mMuhokyou set, a pair passes outright if either ring's nMuhoType is not 1.
                If mMuhokyou.fSetMuhokyou = True Then
                    If t_H.mRing(K_no - 1).nMuhoType <> 1 Or t_H.mRing(K_no).nMuhoType <> 1 Then
                        Muhokyou_flag = 1     '無補強孔の時は　最小板間はOK
                    End If
                End If

                pLh_OK = Round_2M(mTeki.dP_075 * (t_H.mRing(K_no - 1).d + t_H.mRing(K_no).d))

                If Muhokyou_flag = 0 Then
                    ' The gap is measured in thousandths: pitch minus the average of the two outer
                    ' diameters. Example: pLh 0.2, dOutD 0.15 and 0.17 gives 200-160 = 40, which
                    ' fails when dPP_30 is 50.
                    If (t_H.mRing(K_no).pLh * 1000.0 - ((t_H.mRing(K_no - 1).dOutD + t_H.mRing(K_no).dOutD) * 1000 / 2.0)) < mTeki.dPP_30 Then

                        t_H.mRing(K_no - 1).J10_PP_NG = "PP_NG"
                        t_H.mRing(K_no).J10_PP_NG = "PP_NG"
                        ' Required pitch is the minimum gap plus the mean outer diameter; in the
                        ' example, 0.05+0.16 = 0.21 before rounding.
                        pLh_OK = Round_2M(mTeki.dPP_30 / 1000.0 + (t_H.mRing(K_no - 1).dOutD + t_H.mRing(K_no).dOutD) / 2.0)

                        ' Raises pLh_OK only when this requirement is larger, so a value already
                        ' stored by the P-side check survives if it is bigger.
                        If pLh_OK > t_H.mRing(K_no).pLh_OK Then

                            t_H.mRing(K_no).pLh_OK = pLh_OK

                        End If

                        ' Only the later ring of a failing pair gets " PP_NG" in sHantei, although
                        ' both rings get the J10 flag.
                        If t_H.mRing(K_no).sHantei = "OK" Then
                            t_H.mRing(K_no).sHantei = "PP_NG"
                        Else
                            t_H.mRing(K_no).sHantei = t_H.mRing(K_no).sHantei & " PP_NG"
                        End If

                    Else

                        t_H.mRing(K_no).J10_PP_NG = "OK"
                    End If
                Else

                    t_H.mRing(K_no).J10_PP_NG = "OK"

                End If
            End If
        Next K_no
        ' Appended tokens start with a space when sHantei was blank, so Trim removes it. A Nothing
        ' or empty sHantei means no check failed and becomes "OK".
        For K_no = 1 To t_H.nRing
            'nullやVB6.NullStringではない場合 nullのとき空白が入る、VB6.NullStringのときは、PAD>LPに
            If t_H.mRing(K_no).sHantei <> "" Then
                t_H.mRing(K_no).sHantei = t_H.mRing(K_no).sHantei.Trim
            Else
                t_H.mRing(K_no).sHantei = "OK"
            End If

        Next K_no

    End Sub
End Module
