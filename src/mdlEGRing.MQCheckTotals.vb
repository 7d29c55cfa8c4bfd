' Checks one beam at one ring position by choosing the main, left-end or right-end section,
' building capacity values from empirical coefficients, getting long-term, short-term and ultimate
' actions from helper calls, and comparing each pair through Calc_MQ. It also rebuilds the ring
' tallies in mTotal from mHari, grouped by inH.sFL, and uses frmMain.lstSort to reorder the
' groups. The remaining routines read numeric and three-part version values from ini files, fill
' the m_Doc path records and window title, and hand out serial numbers. State is shared through
' module-level mTeki, mTotal, mHari, m_Doc and frmMain. Set_DocPath_Type must finish before
' Set_Title_Type reads the fields it wrote.
Option Strict Off
Option Explicit On

Imports System.Text

Partial Module mdlEGRing

#Region "ドキュメント名"

    'ドキュメントに関する情報
#End Region

#Region "無補強"
#End Region

#Region "集計に関する情報"
#End Region

#Region "全体"
#End Region

#Region "材料番号（要素強度）鉄筋に合わせる"
#End Region

#Region "照査（MQ）"
    ''' <summary>
    ''' Only ever assigns -1, when a Calc_MQ comparison returns nonzero or the joint type is outside
    ''' the range handled for the element kind. Otherwise the function keeps its default 0. A later
    ''' passing check never resets an earlier -1, so one failure anywhere decides the result.
    ''' </summary>
    Public Function Check_MQ_iH(ByRef t_H As typeH, ByVal n As Short, ByVal tLh As Double, ByVal isZsF As Short, ByVal tZsF As Double, ByVal t_ZpF As Double, ByVal f_SuperLong As Integer) As Integer

        '===================================================================
        ' 機能：保有耐力（集約なし）に対する検定を行う
        '===================================================================

        Dim alpha2 As Double
        Dim tmp As Double, tTate As Double
        Dim strBuf As StringBuilder, strKata As String
        Dim sKaKnM As String

        Dim nTan As Short

        Dim t_D As Double, tB As Double, t_Be As Double, tPh As Double, tPt As Double, tPf As Double
        Dim Fy_1 As Double, F_1 As Double, Fy_w As Double
        Dim t_Ds As Double, Ds As Double
        Dim tdTd As Double, tdPr As Double
        Dim xk As Double, tPtt As Double
        Dim rTd As Double, rFy As Double
        Dim kPr1 As Double, kPr2 As Double, kZ As Double, kC As Double, kB As Double
        Dim CrF As Double, alpF As Double, ChShuHankei As Double
        Dim tLf As Double, tZf As Double
        Dim tMp1 As Double, tMp2 As Double, tMp3 As Double
        Dim tZf2 As Double, tZfR As Double

        Dim alJhMp As Double, alJh_RMp As Double, alJh_xMp As Double, alJh_QMp As Double
        Dim alJh As Double, alJh_R As Double, alJh_x As Double, alJh_Q As Double
        Dim alJh2 As Double, alJh_R2 As Double, alJh_x2 As Double, alJh_Q2 As Double
        Dim alJhMu As Double, alJh_RMu As Double, alJh_xMu As Double, alJh_QMu As Double

        Dim p_Mh As Double, p_Nh As Double, p_alpha As Double
        Dim Mhl As Double, Qhl As Double
        Dim Mhy As Double, Qhy As Double, Mhy2 As Double, Qhy2 As Double
        Dim Mhp0 As Double, Qhp0 As Double, Mhp0d As Double, Qhp0d As Double
        Dim Mhp As Double, Qhp As Double, Mhpd As Double, Qhpd As Double
        Dim WarimasiL As Double

        Dim tmp_MFw As Double, tmp_LFw As Double, tmp_RFw As Double
        ' With nchkHybrid = 1 the flange strengths MFf/LFf/RFf replace the web strengths here.
        ' These values only reach F_1, which feeds the flange terms tZf, tMp1 and tZf2, while Fy_1
        ' always stays the web strength.
        With t_H.inH
            If .nchkHybrid = 1 Then
                tmp_MFw = .MFf
                tmp_LFw = .LFf
                tmp_RFw = .RFf
            Else
                tmp_MFw = .MFw
                tmp_LFw = .LFw
                tmp_RFw = .RFw
            End If
        End With

        strBuf = New StringBuilder(1024)

        ' Val reads the leading number of this string, and dividing by 1000 puts it in the same
        ' units as tLh and iL5/1000. Below it serves as the ring diameter t_Ds and gives the
        ' half-width used in the overlap tests.
        strKata = sKatasiki(n)      '材料番号（要素強度）鉄筋に合わせる
        alpha2 = t_H.iL0

        ' Position relative to offL0, rounded to four decimals. Example: 1.23456 becomes 12345.6,
        ' then CLng gives 12346, then 1.2346. CLng rounds an exact .5 to the even neighbour.
        tTate = CLng((tLh - t_H.inH.offL0) * 10000.0#) / 10000.0#      '4桁で丸め
        ' nTan selects the section: 0 is the main span, 1 the left end zone, 2 the right end zone.
        ' The right test runs second, so when both apply the right zone wins.
        nTan = 0
        'Mod 2019/04/18
        Select Case t_H.inH.nSetugou
            Case 0 To 7, 16 To 17
                If t_H.inH.nchkLTan = 1 Then
                    ' Left zone covers positions up to iL5/1000. With nchkTugiteKaburi = 1, a ring
                    ' whose half-width crosses the boundary stays in the main span. Example: iL5 =
                    ' 500, tLh = 0.45 and diameter 150 give 0.45 + 0.075 = 0.525 > 0.5, so nTan
                    ' stays 0. And evaluates both sides, which only costs time here.
                    If tLh <= t_H.inH.iL5 / 1000# Then
                        If mTeki.nchkTugiteKaburi = 1 And tLh + Val(strKata) / 2# / 1000# > t_H.inH.iL5 / 1000# Then
                        Else
                            nTan = 1
                        End If
                    End If
                End If
        End Select
        ' Joint types 0-3, 8-11 and 18-19 allow the right zone, while 0-7 and 16-17 allow the
        ' left, so types 0-3 can test both.
        Select Case t_H.inH.nSetugou
            Case 0 To 3, 8 To 11, 18 To 19
                If t_H.inH.nchkRTan = 1 Then
                    ' Right zone starts at (iLS - iL6)/1000. Example: iLS = 6000 and iL6 = 500
                    ' give a boundary of 5.5. With tLh = 5.55 and diameter 150, 5.55 - 0.075 =
                    ' 5.475 < 5.5, so with the overlap flag on the ring stays in the main span.
                    If t_H.inH.iLS / 1000# - t_H.inH.iL6 / 1000# <= tLh Then
                        If mTeki.nchkTugiteKaburi = 1 And tLh - Val(strKata) / 2# / 1000# < t_H.inH.iLS / 1000# - t_H.inH.iL6 / 1000# Then
                        Else
                            nTan = 2
                        End If
                    End If
                End If
        End Select

        '************************
        '　入力データを取得
        '************************
        Select Case nTan
            ' Each case reads the dimensions of its own section (plain, L_ or R_ fields) and picks
            ' gFs(0) or gFs(1) for Fy_w from that section's web strength. No Case Else exists, but
            ' nTan can only be 0, 1 or 2.
            Case 0
                ' A web strength of exactly 235 selects the second name and gFs(1). gFs
                ' must hold at least two entries.
                If t_H.inH.MFw = 235 Then
                    sKaKnM = sEG_RING400300_Name
                    tmp = gFs(1)
                Else
                    sKaKnM = sEG_RING300_Name
                    tmp = gFs(0)
                End If
                t_D = t_H.D
                tB = t_H.B
                t_Be = t_H.Be
                tPh = t_H.h
                tPt = t_H.tw
                tPf = t_H.tf
                Fy_1 = t_H.inH.MFw
                F_1 = tmp_MFw
            Case 1
                If t_H.inH.LFw = 235 Then
                    sKaKnM = sEG_RING400300_Name
                    tmp = gFs(1)
                Else
                    sKaKnM = sEG_RING300_Name
                    tmp = gFs(0)
                End If
                t_D = t_H.L_D
                tB = t_H.L_B
                t_Be = t_H.L_Be
                tPh = t_H.L_h
                tPt = t_H.L_tw
                tPf = t_H.L_tf
                Fy_1 = t_H.inH.LFw
                F_1 = tmp_LFw
            Case 2
                If t_H.inH.RFw = 235 Then
                    sKaKnM = sEG_RING400300_Name
                    tmp = gFs(1)
                Else
                    sKaKnM = sEG_RING300_Name
                    tmp = gFs(0)
                End If
                t_D = t_H.R_D
                tB = t_H.R_B
                t_Be = t_H.R_Be
                tPh = t_H.R_h
                tPt = t_H.R_tw
                tPf = t_H.R_tf
                Fy_1 = t_H.inH.RFw
                F_1 = tmp_RFw
        End Select

        ' Ds is half the ring diameter. tdTd and tdPr come from the module values gTd and gPr and
        ' are used with Ds in the ring term tMp3 and the hole term of tMp2.
        t_Ds = Val(strKata) / 1000
        Ds = t_Ds / 2#
        Fy_w = tmp
        tdTd = gTd
        tdPr = gPr

        ' Dimensionless ratios used by the coefficient formulas below. rTd is capped at 5.5; for
        ' example gTd = 12 and tw = 2 give 6, cut to 5.5. rFy then scales the strength ratio
        ' Fy_w/Fy_1 by that capped value.
        xk = Ds / tPh
        tPtt = tPf / tPh
        rTd = tdTd / tPt
        If rTd > 5.5 Then rTd = 5.5
        rFy = Fy_w / Fy_1 * rTd
        ' Empirical polynomials in xk, rFy and tPtt. kB multiplies the web term tLf and kC reduces
        ' the flange term. ChShuHankei depends only on the ratio of ring diameter to section depth
        ' t_D.
        kPr1 = 2.0# * tdPr / Ds + 0.15 * xk
        kPr2 = 3.9 * xk * (tdPr / Ds - 0.5) + 1.0#
        kZ = 12.98 * Math.Pow(xk, 3.0) - 2.788 * Math.Pow(xk, 2.0) + 1.754 * xk - 0.033
        kC = kPr2 * ((0.59 * rFy - 0.93) * Math.Pow(2.0# * xk, 3.0) + (-0.16 * rFy + 0.25) * Math.Pow(2.0# * xk, 2.0) + (0.026 * rFy + 0.26) * 2.0# * xk)
        CrF = (1.0# - 0.93 * tPtt) * xk
        alpF = 1.0 - 0.334 * CrF - 0.064 * Math.Pow(CrF, 2.0) - 2.336 * Math.Pow(CrF, 3.0)
        kB = kZ * kPr1 * (rFy - 1.0#) + alpF
        ChShuHankei = 1.0# + 0.0254 * (t_Ds / t_D) - 0.389 * Math.Pow(t_Ds / t_D, 2.0)

        ' tLf is web area times Fy_1/√3 (the von Mises shear yield). tZf is flange area times the
        ' lever (h + tf) times F_1.
        tLf = 1 / Math.Sqrt(3.0) * tPh * tPt * Fy_1
        tZf = t_Be * tPf * (tPh + tPf) * F_1

        ' Math.Abs keeps negative coefficient results from producing negative capacities. The
        ' factor 1.1 puts these values at the Mp level that the later lines scale down from.
        alJh_QMp = Math.Abs(ChShuHankei * kB * (1.0# - 2.0# * xk) * tLf) * 1.1
        alJh_xMp = Math.Abs((1.0# - kC * tPh * tPt / (2.0# * tB * tPf)) * tZf) * 1.1

        ' Moment capacity as the sum of three parts. tMp1 is the flange couple. tMp2 is the web
        ' plastic term with a band of height 2·(Ds + tdPr) removed, giving 0.25·(h² −
        ' (2(Ds+tdPr))²)·tw·Fy_1. tMp3 is the ring contribution at strength Fy_w.
        tMp1 = t_Be * tPf * (tPh + tPf) * F_1
        tMp2 = 0.25 * (Math.Pow(tPh, 2.0) - 4.0# * Math.Pow(Ds + tdPr, 2.0)) * tPt * Fy_1
        tMp3 = tdTd * tdPr * (2.0# * Ds + tdPr) * Fy_w
        alJhMp = Math.Abs(tMp1 + tMp2 + tMp3) * 1.1

        ' tZf2 equals tZf·1.1, and tZfR reduces it by the same kC factor used in alJh_xMp.
        ' alJh_RMp shifts alJhMp toward tZfR by 1 − √0.99 ≈ 0.005 of the gap. Example: alJhMp =
        ' 100 and tZfR = 60 give 100 − 0.005·40 ≈ 99.8.
        tZf2 = t_Be * tPf * (tPh + tPf) * F_1 * 1.1
        tZfR = (1.0# - kC * tPh * tPt / 2.0# / tB / tPf) * tZf2
        alJh_RMp = alJhMp - (1.0# - Math.Sqrt(0.99)) * (alJhMp - tZfR)

        ' Short-term capacities remove the 1.1 factor and apply 0.87 for the moment-type values
        ' and 0.8 for the Q value. Example: alJhMp = 110 gives alJh = 0.87·100 = 87.
        alJh = 0.87 * alJhMp / 1.1
        alJh_R = 0.87 * alJh_RMp / 1.1
        alJh_x = 0.87 * alJh_xMp / 1.1
        alJh_Q = 0.8 * alJh_QMp / 1.1

        ' In VB, / is floating division, so 2 / 3 is about 0.667 rather than 0. Example: alJh = 87
        ' gives alJh2 = 58, the long-term value.
        alJh2 = 2 / 3 * alJh
        alJh_R2 = 2 / 3 * alJh_R
        alJh_x2 = 2 / 3 * alJh_x
        alJh_Q2 = 2 / 3 * alJh_Q

        ' Ultimate-level capacities scaled by mTeki.dRingMu. They are compared only when
        ' mTeki.nchkMp = 1.
        alJhMu = alJhMp * mTeki.dRingMu
        alJh_RMu = alJh_RMp * mTeki.dRingMu
        alJh_xMu = alJh_xMp * mTeki.dRingMu
        alJh_QMu = alJh_QMp * mTeki.dRingMu

        '　作用力
        p_Mh = t_H.Long_w
        ' The rounded position tTate, not raw tLh, goes to every action routine.
        p_Nh = tTate
        p_alpha = alpha2
        ' Fills Mhl and Qhl for the long-term check.
        Call Calc_Mhl_Qhl(t_H, Mhl, Qhl, p_Mh, p_alpha, p_Nh)

        ' Fills two short-term action sets (Mhy/Qhy and Mhy2/Qhy2); which of them the short-term
        ' checks use depends on the element kind and joint type.
        Call Calc_Mhy_Qhy(t_H, Mhy, Qhy, Mhy2, Qhy2, _
                          p_Mh, p_alpha, p_Nh, tZsF, t_ZpF)

        'Mod 2019/04/18
        Select Case Is_WarimasiMp(WarimasiL)
            Case 0
                With CurrentRing
                    Call Calc_Mhp_Qhp(t_H, Mhp0, Qhp0, Mhp0d, Qhp0d, _
                                      p_Mh, p_alpha, p_Nh, t_ZpF, f_SuperLong, 1.0#)
                End With
            Case 1
                With CurrentRing
                    Call Calc_Mhp_Qhp(t_H, Mhp0, Qhp0, Mhp0d, Qhp0d, _
                                      p_Mh, p_alpha, p_Nh, t_ZpF, f_SuperLong, WarimasiL)
                End With
            Case 2      '両引き
                With CurrentRing
                    Call Calc_Mhp_Qhp(t_H, Mhp0, Qhp0, Mhp0d, Qhp0d, _
                                      p_Mh, p_alpha, p_Nh, t_ZpF, f_SuperLong, 1.0#)
                    Call Calc_Mhp_Qhp(t_H, Mhp, Qhp, Mhpd, Qhpd, _
                                      p_Mh, p_alpha, p_Nh, t_ZpF, f_SuperLong, WarimasiL)
                End With
        End Select

        '************************
        '長期
        '************************
        If Calc_MQ(alJh2, alJh_R2, alJh_x2, alJh_Q2, Qhl, Mhl) <> 0 Then
            Check_MQ_iH = -1
        End If

        '************************
        '短期
        '************************
        Select Case t_H.inH.indexSyubetu
            Case 0
                Select Case t_H.inH.nSetugou
                    Case 0 To 11
                        If Calc_MQ(alJh, alJh_R, alJh_x, alJh_Q, Qhy, Mhy) <> 0 Then
                            Check_MQ_iH = -1
                        ElseIf Calc_MQ(alJh, alJh_R, alJh_x, alJh_Q, Qhy2, Mhy2) <> 0 Then
                            Check_MQ_iH = -1
                        End If
                    Case Else
                        Check_MQ_iH = -1
                End Select
            Case 1
                Select Case t_H.inH.nSetugou
                    Case 0 To 15
                        If Calc_MQ(alJh, alJh_R, alJh_x, alJh_Q, Qhy, Mhy) <> 0 Then
                            Check_MQ_iH = -1
                        ElseIf Calc_MQ(alJh, alJh_R, alJh_x, alJh_Q, Qhy2, Mhy2) <> 0 Then
                            Check_MQ_iH = -1
                        End If
                    Case Else
                        Check_MQ_iH = -1
                End Select
            ' Kind 2 checks only when Is_EntyokuCanti(p_alpha) > 0. Types 16-17 use the first
            ' action set and 18-19 the second. Any other joint type passes this stage without a
            ' check.
            Case 2
                '************************
                '　3要素
                '************************
                Select Case t_H.inH.nSetugou
                    Case 16 To 17
                        If Is_EntyokuCanti(p_alpha) > 0 Then
                            If Calc_MQ(alJh, alJh_R, alJh_x, alJh_Q, Qhy, Mhy) <> 0 Then
                                Check_MQ_iH = -1
                            End If
                        End If
                    Case 18 To 19
                        If Is_EntyokuCanti(p_alpha) > 0 Then
                            If Calc_MQ(alJh, alJh_R, alJh_x, alJh_Q, Qhy2, Mhy2) <> 0 Then
                                Check_MQ_iH = -1
                            End If
                        End If
                    Case Else
                End Select
        End Select

        '************************
        '　保有耐力
        '************************
        If t_H.inH.indexSyubetu = 0 Then
            Select Case t_H.inH.nSetugou
                Case 0 To 11
                    If Calc_MQ(alJhMp, alJh_RMp, alJh_xMp, alJh_QMp, Qhp0, Mhp0) <> 0 Then
                        Check_MQ_iH = -1
                    ElseIf Calc_MQ(alJhMp, alJh_RMp, alJh_xMp, alJh_QMp, Qhp0d, Mhp0d) <> 0 Then
                        Check_MQ_iH = -1
                    End If
            End Select
            ' The dRingMu-scaled capacities are compared against the Mhp and Mhpd actions.
            If mTeki.nchkMp = 1 Then
                Select Case t_H.inH.nSetugou
                    Case 0 To 11
                        If Calc_MQ(alJhMu, alJh_RMu, alJh_xMu, alJh_QMu, Qhp, Mhp) <> 0 Then
                            Check_MQ_iH = -1
                        ElseIf Calc_MQ(alJhMu, alJh_RMu, alJh_xMu, alJh_QMu, Qhpd, Mhpd) <> 0 Then
                            Check_MQ_iH = -1
                        End If
                End Select
            End If
        End If

    End Function

#End Region

#Region "iniファイルを呼び出す関数"
    ''' <summary>
    ''' Val turns the returned text into a number: "12.5" gives 12.5, "12.5kg" gives 12.5, and
    ''' non-numeric text gives 0. The buffer capacity of 1024 limits how much text is read.
    ''' </summary>
    Public Function GetPrivateProfileDbl(ByVal lpAppName As String, ByVal lpKeyName As String, _
                                        ByVal nDefault As Double, ByVal lpFileName As String) As Double
        Dim nRet As Integer        '文字列の長さ
        Dim oBuff As StringBuilder '取得先オブジェクト。ポインタを渡すことになる。
        Dim sRet As String        '文字列の取得先

        'セクション名称を指定してセクション内容を取得する

        oBuff = New StringBuilder(1024)
        ' The Double default is handed straight to the string API. With Option Strict Off the
        ' conversion is implicit.
        nRet = GetPrivateProfileString(lpAppName, lpKeyName, nDefault, oBuff, oBuff.Capacity, lpFileName)
        sRet = oBuff.ToString()
        GetPrivateProfileDbl = Val(sRet)
    End Function

    ''' <summary>
    ''' Packs a dotted version into one number as major·1000 + minor·100 + last. Example: "3.1.5"
    ''' gives 3000 + 100 + 5 = 3105. Text that does not split into exactly three parts, such as
    ''' "3.1", returns 0.
    ''' </summary>
    Public Function GetPrivateProfile_Version(ByVal lpAppName As String, ByVal lpKeyName As String, _
                                        ByVal nDefault As Double, ByVal lpFileName As String) As Double
        Dim nRet As Integer        '文字列の長さ
        Dim oBuff As StringBuilder '取得先オブジェクト。ポインタを渡すことになる。
        Dim sRet As String        '文字列の取得先

        'セクション名称を指定してセクション内容を取得する

        oBuff = New StringBuilder(1024)
        nRet = GetPrivateProfileString(lpAppName, lpKeyName, nDefault, oBuff, oBuff.Capacity, lpFileName)

        sRet = oBuff.ToString()
        Dim ii() As String = sRet.Split(CType(".", Char))
        Dim nResult As Double
        If UBound(ii) = 2 Then
            nResult = Val(ii(0)) * 1000.0# + Val(ii(1)) * 100.0# + Val(ii(2))
        End If
        GetPrivateProfile_Version = nResult

    End Function
#End Region


#Region "集計（Total）"
    '---------------------------------------------
    ' 機能：集計処理関数
    ' 引数：なし
    ' 備考：
    '---------------------------------------------
    Public Sub Calc_Total(Optional ByVal fStatus As Integer = 0)
        Dim kai As Short, pdam As Short, isKaiNew As Short, kk As Short
        Dim sKai As String    '1：（↑↓）添字　2：（段●）添字
        Dim sRping As String
        Dim tToku As String

        With mTotal
            ' ReDim to index 0 throws away earlier groups and entries. Element 0 is never used;
            ' groups start at index 1.
            .nKai = 0
            ReDim .mKai(.nKai)
            .nToku = 0
            ReDim .mToku(.nToku)
            .nTG = 0
            For pdam = 1 To nHari
                '層前処理
                If .nKai = 0 Then
                    .nKai = .nKai + 1
                    ReDim Preserve .mKai(.nKai)
                    '------------------------------------------------
                    '　配列数の再定義
                    '------------------------------------------------
                    ReDim .mKai(.nKai).ZE(20)
                    ReDim .mKai(.nKai).ZN(20)
                    ReDim .mKai(.nKai).ZS(20)
                    ReDim .mKai(.nKai).TC(20)

                    .mKai(.nKai).sKai = mHari(pdam).inH.sFL
                    kai = .nKai
                Else
                    isKaiNew = 0
                    ' Linear search for an existing group with the same sFL text; kai ends up
                    ' pointing at the group this beam's rings are added to.
                    For kk = 1 To .nKai
                        If .mKai(kk).sKai = mHari(pdam).inH.sFL Then
                            kai = kk
                            isKaiNew = 1
                            Exit For
                        End If
                    Next

                    If isKaiNew = 0 Then
                        .nKai = .nKai + 1
                        ReDim Preserve .mKai(.nKai)
                        '------------------------------------------------
                        '　配列数の再定義
                        '------------------------------------------------
                        ReDim .mKai(.nKai).ZE(20)
                        ReDim .mKai(.nKai).ZN(20)
                        ReDim .mKai(.nKai).ZS(20)
                        ReDim .mKai(.nKai).TC(20)

                        .mKai(.nKai).sKai = mHari(pdam).inH.sFL
                        kai = .nKai
                    End If
                End If

                'Add 2016/11/09 Start
                If mMuhokyou.fSetMuhokyou = False Then
                    For kk = 1 To mHari(pdam).nRing
                        If mHari(pdam).mRing(kk).sDSizeNS = "" Then
                            .nTG = .nTG + 1
                            '標準
                        Else
                            Dim N As Short
                            ' Val reads the leading number as the diameter and the last two
                            ' characters pick the array. Example: "150ZE" adds one to ZE(3). An
                            ' unlisted size such as "333XY" adds one to TC(19).
                            N = Get_RingSEQ(Val(mHari(pdam).mRing(kk).sDSizeNS))
                            sRping = Microsoft.VisualBasic.Right(mHari(pdam).mRing(kk).sDSizeNS, 2)
                            Select Case sRping
                                Case "ZE"
                                    .mKai(kai).ZE(N) = .mKai(kai).ZE(N) + 1
                                Case "ZN"
                                    .mKai(kai).ZN(N) = .mKai(kai).ZN(N) + 1
                                Case "ZS"
                                    .mKai(kai).ZS(N) = .mKai(kai).ZS(N) + 1
                                Case Else
                                    .mKai(kai).TC(N) = .mKai(kai).TC(N) + 1
                            End Select
                        End If
                    Next
                Else        'Add 2020/07/16 Start
                    For kk = 1 To mHari(pdam).nRing

                        If mHari(pdam).mRing(kk).fFusaiyou = False Then

                            If mHari(pdam).mRing(kk).sDSizeNS = "" Then
                                .nTG = .nTG + 1
                                '標準
                            Else
                                Dim N As Short
                                N = Get_RingSEQ(Val(mHari(pdam).mRing(kk).sDSizeNS))
                                sRping = Microsoft.VisualBasic.Right(mHari(pdam).mRing(kk).sDSizeNS, 2)
                                Select Case sRping
                                    Case "ZE"
                                        .mKai(kai).ZE(N) = .mKai(kai).ZE(N) + 1
                                    Case "ZN"
                                        .mKai(kai).ZN(N) = .mKai(kai).ZN(N) + 1
                                    Case "ZS"
                                        .mKai(kai).ZS(N) = .mKai(kai).ZS(N) + 1
                                    Case Else
                                        .mKai(kai).TC(N) = .mKai(kai).TC(N) + 1
                                End Select
                            End If
                        End If
                    Next

                End If                  'Add 2016/11/09 End
            Next
            With mTotal
                Dim sElem() As String, aa As Short
                Dim tTotal As String
                Dim tmpKai() As typeTKai
                ' Builds one key per group from the sFL text padded to three characters plus the
                ' group's own index ("5" becomes "005_001") and reads the keys back in list order.
                ' The order changes only if the list box keeps its items sorted. An sFL longer
                ' than three characters is cut to its last three.
                frmMain.lstSort.Items.Clear()
                For kai = 1 To .nKai
                    With .mKai(kai)
                        frmMain.lstSort.Items.Add(Right("00" & .sKai, 3) & "_" & Format(kai, "000"))
                    End With
                Next
                ' Copies go through tmpKai because writing straight back into mKai would overwrite
                ' groups not yet read.
                ReDim tmpKai(.nKai)
                For kai = 1 To .nKai
                    tTotal = frmMain.lstSort.Items(kai - 1)
                    sElem = tTotal.Split(CType("_", Char))
                    aa = Val(sElem(1))
                    tmpKai(kai) = .mKai(aa)
                Next
                For kai = 1 To .nKai
                    .mKai(kai) = tmpKai(kai)
                Next
            End With

            ' Slot 0 of each array becomes the total of slots 1 to 20 for that group.
            For kai = 1 To .nKai
                '------------------------------------------------
                '　集計0（各層における集計）
                '------------------------------------------------
                .mKai(kai).ZE(0) = 0
                .mKai(kai).ZN(0) = 0
                .mKai(kai).ZS(0) = 0
                .mKai(kai).TC(0) = 0

                For pdam = 1 To 20
                    .mKai(kai).ZE(0) = .mKai(kai).ZE(0) + .mKai(kai).ZE(pdam)
                    .mKai(kai).ZN(0) = .mKai(kai).ZN(0) + .mKai(kai).ZN(pdam)
                    .mKai(kai).ZS(0) = .mKai(kai).ZS(0) + .mKai(kai).ZS(pdam)
                    .mKai(kai).TC(0) = .mKai(kai).TC(0) + .mKai(kai).TC(pdam)
                Next
            Next
        End With

        If IsSpecialOption() = 1 Then
            With mTotal
                '========================
                '　特注分類内容を格納する。
                '========================
                For pdam = 1 To nHari
                    For kk = 1 To mHari(pdam).nRing
                        ' Same exclusion as the counting loop, written as one condition: rings
                        ' with an empty size are skipped, and fFusaiyou rings are skipped when
                        ' fSetMuhokyou is set.
                        If mHari(pdam).mRing(kk).sDSizeNS <> "" AndAlso Not (mMuhokyou.fSetMuhokyou AndAlso mHari(pdam).mRing(kk).fFusaiyou) Then
                            sRping = Microsoft.VisualBasic.Right(mHari(pdam).mRing(kk).sDSizeNS, 2)
                            sKai = mHari(pdam).inH.sFL     'Mod 2020/07/16
                            tToku = mHari(pdam).mRing(kk).sToku
                            ' Z-suffix rings jump to NextLabel, which sits just before Next, so
                            ' the inner loop continues with the next ring.
                            If sRping = "ZE" Or sRping = "ZN" Or sRping = "ZS" Then
                                GoTo NextLabel
                            End If


                            isKaiNew = 0
                            For kai = 1 To .nToku
                                With .mToku(kai)
                                    ' Both sides are padded the same way, so an sFL of "5" and
                                    ' "005" count as the same group for the same sToku.
                                    If Right("00" & .sKai, 3) & "_" & .sKata = Right("00" & sKai, 3) & "_" & tToku Then
                                        isKaiNew = kai
                                        Exit For
                                    End If
                                End With
                            Next

                            If isKaiNew = 0 Then
                                .nToku = .nToku + 1
                                ReDim Preserve .mToku(.nToku)
                                With .mToku(.nToku)
                                    ' Entries count in TC(20) alone. A new entry starts at 1 and
                                    ' each match adds one.
                                    ReDim .TC(20)
                                    .sKai = sKai
                                    .sKata = tToku
                                    .TC(20) = 1
                                End With
                            Else
                                With .mToku(isKaiNew)
                                    .TC(20) = .TC(20) + 1
                                End With
                            End If

                        End If
NextLabel:
                    Next
                Next

                '====================
                '　分類を番号順に整列する
                '====================
                With mTotal
                    Dim sElem() As String, aa As Short
                    Dim tTotal As String
                    Dim tmpKai() As typeTKai

                    frmMain.lstSort.Items.Clear()
                    For kai = 1 To .nToku
                        With .mToku(kai)
                            ' The key has three fields (padded sFL, sToku, index), so the index is
                            ' read from field 2.
                            frmMain.lstSort.Items.Add(Right("00" & .sKai, 3) & "_" & .sKata & "_" & Format(kai, "000"))
                        End With
                    Next
                    ReDim tmpKai(.nToku)
                    For kai = 1 To .nToku
                        tTotal = frmMain.lstSort.Items(kai - 1)
                        sElem = tTotal.Split(CType("_", Char))
                        aa = Val(sElem(2))
                        tmpKai(kai) = .mToku(aa)
                    Next
                    For kai = 1 To .nToku
                        .mToku(kai) = tmpKai(kai)
                    Next
                End With
            End With        ' mTotal

        End If

    End Sub
#End Region

#Region "リング径に付番されるシーケンス番号を返す"
    ''' <summary>
    ''' Maps the listed diameters to 1 to 18: steps of 25 up to 300, then steps of 50 up to 750. Any
    ''' other value gives 19, for example 175 gives 4 while 325 or 150.5 gives 19. Callers use the
    ''' result directly as an array index within 0 to 20.
    ''' </summary>
    Public Function Get_RingSEQ(ByVal d As Double) As Short
        Dim Num As Short

        Select Case d
            Case 100
                Num = 1
            Case 125
                Num = 2
            Case 150
                Num = 3
            Case 175
                Num = 4
            Case 200
                Num = 5
            Case 225
                Num = 6
            Case 250
                Num = 7
            Case 275
                Num = 8
            Case 300
                Num = 9
            Case 350
                Num = 10
            Case 400
                Num = 11
            Case 450
                Num = 12
            Case 500
                Num = 13
            Case 550
                Num = 14
            Case 600
                Num = 15
            Case 650
                Num = 16
            Case 700
                Num = 17
            Case 750
                Num = 18
            Case Else
                Num = 19
        End Select
        Get_RingSEQ = Num
    End Function
#End Region


#Region "ドキュメントに関する処理"
    '---------------------------------------------------------
    ' 機能：ドキュメントに関する情報（構造体）を設定する。
    ' 引数：pFullPath（I）ファイルのフルパス名称
    ' 　　：sType（I）　　ドキュメント種別
    ' 備考：ドキュメント新規作成時におけるパス名称の設定にも使用する。
    '---------------------------------------------------------
    Public Sub Set_DocPath_New(ByVal tFullPath As String, _
                               ByVal sType As String)
        ' Each known type writes only its own m_Doc record and sets sNowType. EGD and bSJ clear
        ' the KAP load state, and EGD and KAP call mRCSV_init. Any other type changes nothing, not
        ' even the title.
        With m_Doc
            Select Case sType
                Case "EGD"
                    ' EGDデータを読み込む時の処理
                    Set_DocPath_Type(.t_EGD, tFullPath, sType)
                    .sNowType = "EGD"

                    mKAP.fLoadKAP = 0
                    mKAP.strLoadKAP = ""
                    Call mRCSV_init()   'Add 2020/02/14

                Case "KAP"
                    ' KAPデータを読み込む時の処理
                    Set_DocPath_Type(.t_KAP_CSV, tFullPath, sType)
                    .sNowType = "KAP"

                    Call mRCSV_init()   'Add 2020/02/14

                Case "bSJ"
                    ' bSJデータを読み込む時の処理
                    Set_DocPath_Type(.t_bSJ_CSV, tFullPath, sType)
                    .sNowType = "bSJ"

                    mKAP.fLoadKAP = 0
                    mKAP.strLoadKAP = ""

                Case Else
            End Select
        End With
    End Sub

    '---------------------------------------------------------
    ' 機能：ドキュメントに関する情報（構造体）を設定する。
    ' 引数：tDocs（IO）ドキュメントに関する情報
    ' 　　：pFullPath（I）ファイルのフルパス名称
    ' 　　：sType（I）　　ドキュメント種別
    ' 備考：設定を行う。
    '---------------------------------------------------------
    Private Sub Set_DocPath_Type(ByRef tDocs As type_DOC, _
                                    ByVal tFullPath As String, _
                                    ByVal sType As String)

        ' Example: "C:\a\Plan.EGD" gives sFileName "Plan.EGD", sExt ".egd" (lower-cased) and
        ' sWithourExt "Plan".
        With tDocs
            .sFullPathName = tFullPath
            .sFileName = System.IO.Path.GetFileName(tFullPath)
            .sDirectoryName = System.IO.Path.GetDirectoryName(tFullPath)
            .sExt = LCase(System.IO.Path.GetExtension(.sFileName))
            .sWithourExt = System.IO.Path.GetFileNameWithoutExtension(.sFileName)
        End With

        ' タイトルバー
        Set_Title_Type(sType)
    End Sub

    '---------------------------------------------------------
    ' 機能：タイトルバーを設定する。
    ' 引数：sType（I）ドキュメント種別
    ' 備考：
    '---------------------------------------------------------
    Private Sub Set_Title_Type(ByVal sType As String)
        Dim t_Msg As String

        Select Case sType
            Case "EGD"
                With m_Doc.t_EGD
                    ' The EGD title shows the name with its lower-cased extension. KAP and bSJ
                    ' show the bare name plus a bracketed tag.
                    t_Msg = .sWithourExt + .sExt
                    frmMain.Text = t_Msg & "-EGリング検討ソフト Ver.3"
                End With

            Case "KAP"
                With m_Doc.t_KAP_CSV
                    frmMain.Text = .sWithourExt & "(KAP)-EGリング検討ソフト Ver.3"
                End With

            Case "bSJ"
                With m_Doc.t_bSJ_CSV
                    frmMain.Text = .sWithourExt & "(bSJ)-EGリング検討ソフト Ver.3"
                End With

            Case Else
        End Select
    End Sub

    '---------------------------------------------------------
    ' 機能：通し番号を設定する関数
    ' 引数：なし
    ' 戻値：新しい番号
    ' 備考：
    '---------------------------------------------------------
    Public Function Get_NewNo()
        ' 新しい番号
        m_Doc.nNewNo = m_Doc.nNewNo + 1

        ' 設定
        Get_NewNo = m_Doc.nNewNo
    End Function

    '---------------------------------------------------------
    ' 機能：継手種類の値からInputHの継手チェックボックスを設定する。
    ' 引数：index（I）継手種類
    ' 　　：nLTan（IO）左スパン境界部補剛材
    ' 　　：nRTan（IO）右スパン境界部補剛材
    ' 戻値：なし
    ' 備考：
    '---------------------------------------------------------
    Public Sub Get_indexTan(ByVal numSetugou As Short, ByRef nLTan As Short, ByRef nRTan As Short)
        Select Case numSetugou          'Mod 2019/04/18
            Case 0
                nLTan = 0
                nRTan = 0
            Case 1
                nLTan = 0
                nRTan = 1
            Case 2
                nLTan = 1
                nRTan = 0
            Case 3
                nLTan = 1
                nRTan = 1
            Case 4
                nLTan = 0
                nRTan = 0
            Case 5
                nLTan = 0
                nRTan = 1
            Case 6
                nLTan = 1
                nRTan = 0
            Case 7
                nLTan = 1
                nRTan = 1
            Case 8
                nLTan = 0
                nRTan = 0
            Case 9
                nLTan = 1
                nRTan = 0
            Case 10
                nLTan = 0
                nRTan = 1
            Case 11
                nLTan = 1
                nRTan = 1
            Case 12
                nLTan = 0
                nRTan = 0
            Case 13
                nLTan = 0
                nRTan = 1
            Case 14
                nLTan = 1
                nRTan = 0
            Case 15
                nLTan = 1
                nRTan = 1
            Case 16 '  ３要素全項目　Add　2016/11/26 
                nLTan = 0
                nRTan = 0
            Case 17 '  ３要素全項目　Add　2016/11/26 
                nLTan = 1
                nRTan = 0
            Case 18 '  ３要素全項目　Add　2016/11/26 
                nLTan = 0
                nRTan = 0
            Case 19 '  ３要素全項目　Add　2016/11/26 
                nLTan = 0
                nRTan = 1
        End Select
    End Sub
#End Region

End Module
