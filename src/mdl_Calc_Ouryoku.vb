' Computes moment and shear values at a position x along a member of length L under a line load,
' choosing the formula by member kind (inH.indexSyubetu) and connection code (inH.nSetugou,
' grouped 0-3, 4-7, 8-11, 12-15, 16-17, 18-19). Calc_Mhl_Qhl yields one moment/shear pair, while
' Calc_Mhy_Qhy and Calc_Mhp_Qhp yield two pairs built from a section value (t_ZsF or t_ZpF), the
' latter scaling t_ZpF by t_WarimasiMp. Which load applies, and whether a case is computed at all,
' depends on the shared settings in mdlEGRing.mTeki, read through Is_EntyokuHari and
' Is_EntyokuCanti, whose defaults Init_mTeki_Entyoku sets. Every computed value passes through
' Kirisute2, so assigned results are non-negative and truncated. Results return through ByRef
' parameters, and combinations no branch matches leave them as the caller passed them.
Imports System.Math

Module mdl_Calc_Ouryoku

    ''' <summary>
    ''' Kinds 0, 1 and 2 all use w as given; any other kind leaves t_w at 0, so both results become
    ''' 0. Example for codes 0-3 with w=10, l=6, x=3: Mx=45, M2=90, M12L=30, so the moment is
    ''' Kirisute2(-15) = 0.015 and the shear is Kirisute2(30-30) = 0.
    ''' </summary>
    Public Sub Calc_Mhl_Qhl(t_iH As mdlEGRing.typeH, ByRef t_d_Mhl As Double, ByRef t_d_Qhl As Double,
                            ByVal w As Double, ByVal l As Double, ByVal x As Double)
        Dim t_w As Double

        Select Case t_iH.inH.indexSyubetu
            Case 0
                t_w = w
            Case 1
                t_w = w
            Case 2
                t_w = w
        End Select

        ' Each term is a fraction of t_w·l (shear) or of t_w·l·x, t_w·x² and t_w·l² (moment); the
        ' nSetugou case below picks which ones combine.
        Dim t_Q2 As Double = 0.5 * t_w * l
        Dim t_M2 As Double = 0.5 * t_w * l * x
        Dim t_Mx As Double = 0.5 * t_w * x ^ 2
        Dim t_M2L As Double = 0.5 * t_w * l ^ 2
        Dim t_M8L As Double = 0.125 * t_w * l ^ 2
        Dim t_M12L As Double = 1 / 12 * t_w * l ^ 2
        Dim t_Q38 As Double = 3 / 8 * t_w * l
        Dim t_Q58 As Double = 5 / 8 * t_w * l
        Dim t_M38 As Double = 3 / 8 * t_w * l * x
        Dim t_M58 As Double = 5 / 8 * t_w * l * x
        Dim t_Qx As Double = t_w * x
        Dim t_QL As Double = t_w * l
        Dim t_ML As Double = t_w * l * x

        ' A code outside 0-19 assigns nothing, so both ByRef outputs keep their incoming values.
        Select Case t_iH.inH.nSetugou
            Case 0 To 3
                t_d_Mhl = Kirisute2(t_Mx - t_M2 + t_M12L)
                t_d_Qhl = Kirisute2(t_Qx - t_Q2)

            Case 4 To 7
                t_d_Mhl = Kirisute2(t_Mx - t_M58 + t_M8L)
                t_d_Qhl = Kirisute2(t_Qx - t_Q58)

            Case 8 To 11
                t_d_Mhl = Kirisute2(t_Mx - t_M38)
                t_d_Qhl = Kirisute2(t_Qx - t_Q38)

            Case 12 To 15
                t_d_Mhl = Kirisute2(t_Mx - t_M2)
                t_d_Qhl = Kirisute2(t_Qx - t_Q2)

            ' Codes 16-19 use the full-span terms QL, ML and M2L instead of the half-span ones.
            Case 16 To 17
                t_d_Mhl = Kirisute2(t_Mx - t_ML + t_M2L)
                t_d_Qhl = Kirisute2(t_Qx - t_QL)

            Case 18 To 19
                t_d_Mhl = Kirisute2(t_Mx - t_ML)
                t_d_Qhl = Kirisute2(t_Qx)

        End Select

    End Sub

    ''' <summary>
    ''' Kind 0 takes its load from Entyoku_ShortW when Is_EntyokuHari("G") returns 0 and from Long_w
    ''' otherwise; kind 1 computes only when Is_EntyokuHari("B") returns 1; kind 2 only when
    ''' Is_EntyokuCanti(L) returns 1 or 2.
    ''' </summary>
    Public Sub Calc_Mhy_Qhy(t_iH As mdlEGRing.typeH, ByRef t_d_Mhy1 As Double, ByRef t_d_Qhy1 As Double, ByRef t_d_Mhy2 As Double, ByRef t_d_Qhy2 As Double,
                            ByVal w As Double, ByVal L As Double, ByVal x As Double, ByVal t_ZsF As Double, ByVal t_ZpF As Double)
        Dim t_w As Double

        Select Case t_iH.inH.indexSyubetu
            Case 0
                If Is_EntyokuHari("G") = 0 Then
                    t_w = t_iH.Entyoku_ShortW
                Else
                    t_w = t_iH.Long_w
                End If

                Dim t_Qx As Double = t_w * x
                Dim t_QL As Double = t_w * L
                Dim t_ML As Double = t_w * L * x
                Dim t_Q2 As Double = 0.5 * t_w * L
                Dim t_M2 As Double = 0.5 * t_w * L * x
                Dim t_M2L As Double = 0.5 * t_w * L ^ 2
                Dim t_Mx As Double = 0.5 * t_w * x ^ 2
                Dim t_Q13 As Double = 1 / 3 * t_w * L
                Dim t_M13 As Double = 1 / 3 * t_w * L * x
                Dim t_Q23 As Double = 2 / 3 * t_w * L
                Dim t_M23 As Double = 2 / 3 * t_w * L * x
                Dim t_M6L As Double = 1 / 6 * t_w * L ^ 2
                ' Qs1 and Qs2 spread t_ZsF over the span as t_ZsF/L and 2·t_ZsF/L, while Qs is
                ' built from the argument w rather than from t_w.
                Dim t_Qs1 As Double = 1 / L * t_ZsF
                Dim t_Qs2 As Double = 2 / L * t_ZsF
                Dim t_Qs As Double = Sqrt(2 * t_ZsF * w)
                Dim t_Ms As Double = t_ZsF

                Select Case t_iH.inH.nSetugou
                    Case 0 To 3
                        t_d_Mhy1 = Kirisute2(t_Mx - t_M13 - t_Qs2 * x + t_Ms)
                        t_d_Qhy1 = Kirisute2(t_Qx - t_Q13 - t_Qs2)
                        t_d_Mhy2 = Kirisute2(t_Mx - t_M23 + t_Qs2 * x + t_M6L - t_Ms)
                        t_d_Qhy2 = Kirisute2(t_Qx - t_Q23 + t_Qs2)

                    Case 4 To 7
                        t_d_Mhy1 = Kirisute2(t_Mx - t_M2 - t_Qs1 * x + t_Ms)
                        t_d_Qhy1 = Kirisute2(t_Qx - t_Q2 - t_Qs1)
                        ' The length threshold is Sqrt(2·t_ZpF·w)/w, again from the argument w;
                        ' for example t_ZpF=9 and w=2 give Sqrt(36)/2 = 3, so L of 3 or more takes
                        ' the first formula.
                        If L >= Sqrt(2 * t_ZpF * w) / w Then
                            t_d_Mhy2 = Kirisute2(t_Mx - t_ML + t_Qs * x + t_M2L - t_Qs * L)
                            t_d_Qhy2 = Kirisute2(t_Qx - t_QL + t_Qs)
                        Else
                            t_d_Mhy2 = Kirisute2(t_Mx - t_M2 + t_Qs1 * x - t_Ms)
                            t_d_Qhy2 = Kirisute2(t_Qx - t_Q2 + t_Qs1)
                        End If

                    Case 8 To 11
                        t_d_Mhy1 = Kirisute2(t_Mx - t_M2 + t_Qs1 * x)
                        t_d_Qhy1 = Kirisute2(t_Qx - t_Q2 + t_Qs1)
                        If L >= Sqrt(2 * t_ZpF * w) / w Then
                            t_d_Mhy2 = Kirisute2(t_Mx - t_Qs * x)
                            t_d_Qhy2 = Kirisute2(t_Qx - t_Qs)
                        Else
                            t_d_Mhy2 = Kirisute2(t_Mx - t_M2 - t_Qs1 * x)
                            t_d_Qhy2 = Kirisute2(t_Qx - t_Q2 - t_Qs1)
                        End If

                    ' Codes 12-15 zero both pairs; codes above 15 assign nothing for kind 0.
                    Case 12 To 15
                        t_d_Mhy1 = 0
                        t_d_Qhy1 = 0
                        t_d_Mhy2 = 0
                        t_d_Qhy2 = 0

                End Select

            Case 1
                If Is_EntyokuHari("B") = 1 Then
                    t_w = t_iH.Entyoku_ShortW

                    Dim t_Q2 As Double = 0.5 * t_w * L
                    Dim t_M2 As Double = 0.5 * t_w * L * x
                    Dim t_Mx As Double = 0.5 * t_w * x ^ 2
                    Dim t_Q38 As Double = 3 / 8 * t_w * L
                    Dim t_M38 As Double = 3 / 8 * t_w * L * x
                    Dim t_Q58 As Double = 5 / 8 * t_w * L
                    Dim t_M58 As Double = 5 / 8 * t_w * L * x
                    Dim t_M8L As Double = 0.125 * t_w * L ^ 2
                    Dim t_M12L As Double = 1 / 12 * t_w * L ^ 2
                    Dim t_Qx As Double = t_w * x

                    ' When the B check passes, only one pair is filled: pair 1 for codes 0-7 and
                    ' 12-15, pair 2 for codes 8-11.
                    Select Case t_iH.inH.nSetugou
                        Case 0 To 3
                            t_d_Mhy1 = Kirisute2(t_Mx - t_M2 + t_M12L)
                            t_d_Qhy1 = Kirisute2(t_Qx - t_Q2)
                            t_d_Mhy2 = 0
                            t_d_Qhy2 = 0

                        Case 4 To 7
                            t_d_Mhy1 = Kirisute2(t_Mx - t_M58 + t_M8L)
                            t_d_Qhy1 = Kirisute2(t_Qx - t_Q58)
                            t_d_Mhy2 = 0
                            t_d_Qhy2 = 0

                        Case 8 To 11
                            t_d_Mhy1 = 0
                            t_d_Qhy1 = 0
                            t_d_Mhy2 = Kirisute2(t_Mx - t_M38)
                            t_d_Qhy2 = Kirisute2(t_Qx - t_Q38)

                        Case 12 To 15
                            t_d_Mhy1 = Kirisute2(t_Mx - t_M2)
                            t_d_Qhy1 = Kirisute2(t_Qx - t_Q2)
                            t_d_Mhy2 = 0
                            t_d_Qhy2 = 0

                        Case Else
                            t_d_Mhy1 = 0
                            t_d_Qhy1 = 0
                            t_d_Mhy2 = 0
                            t_d_Qhy2 = 0

                    End Select
                Else
                    ' Any result other than 1, including -1 when hari is disabled or nchkBHari is
                    ' off, zeroes all four outputs.
                    t_d_Mhy1 = 0
                    t_d_Qhy1 = 0
                    t_d_Mhy2 = 0
                    t_d_Qhy2 = 0
                End If

            Case 2
                ' Results 1 and 2 both select Entyoku_ShortW as the load.
                Select Case Is_EntyokuCanti(L)
                    Case 1, 2
                        Select Case Is_EntyokuCanti(L)
                            Case 1
                                t_w = t_iH.Entyoku_ShortW
                            Case 2
                                t_w = t_iH.Entyoku_ShortW
                        End Select

                        Dim t_Mx As Double = 0.5 * t_w * x ^ 2
                        Dim t_M2L As Double = 0.5 * t_w * L ^ 2
                        Dim t_Qx As Double = t_w * x
                        Dim t_QL As Double = t_w * L
                        Dim t_ML As Double = t_w * L * x

                        ' Codes 16-17 fill pair 1 and codes 18-19 fill pair 2; any other code
                        ' leaves all four outputs as passed in.
                        Select Case t_iH.inH.nSetugou
                            Case 16 To 17
                                t_d_Mhy1 = Kirisute2(t_Mx - t_ML + t_M2L)
                                t_d_Qhy1 = Kirisute2(t_Qx - t_QL)
                                t_d_Mhy2 = 0
                                t_d_Qhy2 = 0

                            Case 18 To 19
                                t_d_Mhy1 = 0
                                t_d_Qhy1 = 0
                                t_d_Mhy2 = Kirisute2(t_Mx - t_ML)
                                t_d_Qhy2 = Kirisute2(t_Qx)

                        End Select

                    Case Else
                        t_d_Mhy1 = 0
                        t_d_Qhy1 = 0
                        t_d_Mhy2 = 0
                        t_d_Qhy2 = 0
                End Select
        End Select

    End Sub

    ''' <summary>
    ''' Only kind 0 with codes 0-11 yields non-zero results; Mp is t_ZpF times t_WarimasiMp, and the
    ''' load is Entyoku_EndW when Is_EntyokuHari("G") returns 0, Long_w otherwise.
    ''' </summary>
    Public Sub Calc_Mhp_Qhp(t_iH As mdlEGRing.typeH, ByRef t_d_Mhp1 As Double, ByRef t_d_Qhp1 As Double, ByRef t_d_Mhp2 As Double, ByRef t_d_Qhp2 As Double,
                            ByVal w As Double, ByVal L As Double, ByVal x As Double, ByVal t_ZpF As Double, ByVal f_SuperLong As Integer, ByVal t_WarimasiMp As Double)
        Dim t_w As Double

        If Is_EntyokuHari("G") = 0 Then
            t_w = t_iH.Entyoku_EndW
        Else
            t_w = t_iH.Long_w
        End If

        Dim t_Mx As Double = 0.5 * t_w * x ^ 2
        Dim t_M2L As Double = 0.5 * t_w * L ^ 2
        Dim t_M2 As Double = 0.5 * t_w * L * x
        Dim t_Q2 As Double = 0.5 * t_w * L
        Dim t_Qx As Double = t_w * x
        Dim t_QL As Double = t_w * L
        Dim t_ML As Double = t_w * L * x
        ' QpA = 2·Sqrt(Mp·t_w) and QpB = Sqrt(2·Mp·t_w); for example Mp=8 and t_w=2 give QpA=8
        ' (length threshold 4) and QpB≈5.657 (threshold ≈2.83).
        Dim t_QpA As Double = 2 * Sqrt(t_ZpF * t_WarimasiMp * t_w)
        Dim t_QpB As Double = Sqrt(2 * t_ZpF * t_WarimasiMp * t_w)
        Dim t_Qp2L As Double = 2 / L * t_ZpF * t_WarimasiMp
        Dim t_Qp1L As Double = 1 / L * t_ZpF * t_WarimasiMp
        Dim t_Mp As Double = t_ZpF * t_WarimasiMp

        Select Case t_iH.inH.nSetugou
            Case 0 To 3
                If t_iH.inH.indexSyubetu = 0 Then
                    ' Spans at least QpA/t_w long use the QpA form; shorter spans spread Mp over
                    ' the length through Qp2L instead.
                    If L >= t_QpA / t_w Then
                        t_d_Mhp1 = Kirisute2(t_Mx - t_ML + t_QpA * x + t_Mp - t_QpA * L + t_M2L)
                        t_d_Qhp1 = Kirisute2(t_Qx - t_QL + t_QpA)
                        t_d_Mhp2 = Kirisute2(t_Mx - t_QpA * x + t_Mp)
                        t_d_Qhp2 = Kirisute2(t_Qx - t_QpA)
                    Else
                        t_d_Mhp1 = Kirisute2(t_Mx - t_M2 + t_Qp2L * x - t_Mp)
                        t_d_Qhp1 = Kirisute2(t_Qx - t_Q2 + t_Qp2L)
                        t_d_Mhp2 = Kirisute2(t_Mx - t_M2 - t_Qp2L * x + t_Mp)
                        t_d_Qhp2 = Kirisute2(t_Qx - t_Q2 - t_Qp2L)
                    End If
                Else
                    t_d_Mhp1 = 0
                    t_d_Qhp1 = 0
                    t_d_Mhp2 = 0
                    t_d_Qhp2 = 0
                End If

            Case 4 To 7
                If t_iH.inH.indexSyubetu = 0 Then
                    t_d_Mhp1 = Kirisute2(t_Mx - t_M2 - t_Qp1L * x + t_Mp)
                    t_d_Qhp1 = Kirisute2(t_Qx - t_Q2 - t_Qp1L)
                    If L >= t_QpB / t_w Then
                        t_d_Mhp2 = Kirisute2(t_Mx - t_ML + t_QpB * x + t_M2L - t_QpB * L)
                        t_d_Qhp2 = Kirisute2(t_Qx - t_QL + t_QpB)
                    Else
                        t_d_Mhp2 = Kirisute2(t_Mx - t_M2 + t_Qp1L * x - t_Mp)
                        t_d_Qhp2 = Kirisute2(t_Qx - t_Q2 + t_Qp1L)
                    End If
                Else
                    t_d_Mhp1 = 0
                    t_d_Qhp1 = 0
                    t_d_Mhp2 = 0
                    t_d_Qhp2 = 0
                End If

            Case 8 To 11
                If t_iH.inH.indexSyubetu = 0 Then
                    t_d_Mhp1 = Kirisute2(t_Mx - t_M2 + t_Qp1L * x)
                    t_d_Qhp1 = Kirisute2(t_Qx - t_Q2 + t_Qp1L)
                    If L >= t_QpB / t_w Then
                        t_d_Mhp2 = Kirisute2(t_Mx - t_QpB * x)
                        t_d_Qhp2 = Kirisute2(t_Qx - t_QpB)
                    Else
                        t_d_Mhp2 = Kirisute2(t_Mx - t_M2 - t_Qp1L * x)
                        t_d_Qhp2 = Kirisute2(t_Qx - t_Q2 - t_Qp1L)
                    End If
                Else
                    t_d_Mhp1 = 0
                    t_d_Qhp1 = 0
                    t_d_Mhp2 = 0
                    t_d_Qhp2 = 0
                End If

            ' Codes 12-19 zero all outputs whatever the kind; codes outside 0-19 leave them
            ' unchanged.
            Case 12 To 15
                t_d_Mhp1 = 0
                t_d_Qhp1 = 0
                t_d_Mhp2 = 0
                t_d_Qhp2 = 0

            Case 16 To 17
                t_d_Mhp1 = 0
                t_d_Qhp1 = 0
                t_d_Mhp2 = 0
                t_d_Qhp2 = 0

            Case 18 To 19
                t_d_Mhp1 = 0
                t_d_Qhp1 = 0
                t_d_Mhp2 = 0
                t_d_Qhp2 = 0

        End Select

    End Sub

    ''' <summary>
    ''' Stores Mpx = 2·Sqrt(t_ZpF·Long_w)/Long_w back into the caller's t_iH and returns 1 when iL0
    ''' exceeds it. Example: t_ZpF=8 and Long_w=2 give Mpx = 2·4/2 = 4, so iL0=5 returns 1 and iL0=4
    ''' returns 0.
    ''' </summary>
    Public Function Is_SuperLong(ByRef t_iH As mdlEGRing.typeH, ByVal t_ZpF As Double) As Integer
        t_iH.Mpx = 2 * Sqrt(t_ZpF * t_iH.Long_w) / t_iH.Long_w
        If (t_iH.iL0 > t_iH.Mpx) Then
            Is_SuperLong = 1
        Else
            Is_SuperLong = 0
        End If
    End Function

    ''' <summary>
    ''' dEntyokuL is divided by 1000 before comparing with L, so the default 2000 set by
    ''' Init_mTeki_Entyoku becomes a threshold of 2. The canti test is checked first, so a span at
    ''' or over the threshold returns 1 whenever canti is on, even if hari is also on; 2 needs a
    ''' shorter span plus hari, C-hari and fLogin = -1.
    ''' </summary>
    Public Function Is_EntyokuCanti(L As Double) As Integer

        With mdlEGRing.mTeki
            If .nchkEntyokuCanti = 1 And L >= .dEntyokuL / 1000 Then
                Is_EntyokuCanti = 1
            ElseIf .nchkEntyokuHari = 1 And mMuhokyou.fLogin = -1 And .nchkCHari = 1 And L < .dEntyokuL / 1000 Then
                Is_EntyokuCanti = 2
            Else
                Is_EntyokuCanti = 0
            End If
        End With

    End Function

    ''' <summary>
    ''' These defaults leave nchkEntyokuHari at 0, so Is_EntyokuHari returns -1 for every type until
    ''' that flag is set to 1.
    ''' </summary>
    Public Sub Init_mTeki_Entyoku()
        With mdlEGRing.mTeki
            .nchkEntyokuCanti = 1
            .dEntyokuCantiG = 1.0
            .dEntyokuL = 2000
            '
            .nchkEntyokuHari = 0
            .nchkGHari = 1
            .nchkBHari = 1
            .nchkCHari = 1
            .dEntyokuHariG = 0.2
        End With

    End Sub

    ''' <summary>
    ''' Returns dWarimasiMp when nchkSonzaiWarimasi is 1, otherwise a neutral 1.0; unlike
    ''' Is_WarimasiMp it never looks at nchkSaidaiMu.
    ''' </summary>
    Public Function Is_WarimasiMp___() As Double
        With mdlEGRing.mTeki
            If .nchkSonzaiWarimasi = 1 Then
                Return (.dWarimasiMp)
            End If

            Return 1.0
        End With

    End Function


    ''' <summary>
    ''' Returns 1 with tWarimasi set to dWarimasiMp, 2 with dZaitanMu, or 0 leaving tWarimasi
    ''' untouched, so callers need to set it beforehand; nchkSonzaiWarimasi wins when both flags are
    ''' 1.
    ''' </summary>
    Public Function Is_WarimasiMp(ByRef tWarimasi As Double) As Integer
        With mdlEGRing.mTeki
            If .nchkSonzaiWarimasi = 1 Then
                Is_WarimasiMp = 1
                tWarimasi = .dWarimasiMp
            ElseIf .nchkSaidaiMu = 1 Then
                Is_WarimasiMp = 2
                tWarimasi = .dZaitanMu
            Else
                Is_WarimasiMp = 0
            End If
        End With

    End Function
    '
    Public Function Kirisute2(N_mm As Double) As Double

        Dim N_kNm As Double

        ' Drops the sign, truncates to one decimal and divides by 1000: -12345.67 becomes 123456
        ' after Floor and then 12.3456, so the result is never negative.
        N_kNm = Abs(N_mm)
        N_kNm = N_kNm * 10
        N_kNm = Floor(N_kNm)
        N_kNm = N_kNm / 10000
        Kirisute2 = N_kNm

    End Function
    '
    ' 関数が -1 なら、有効ではない。
    Public Function Is_EntyokuHari(tType As String) As Integer

        ' -1 stays the result when the type's own flag is off or tType is anything other than "G",
        ' "B" or "C".
        Is_EntyokuHari = -1

        With mdlEGRing.mTeki
            If .nchkEntyokuHari = 1 And mMuhokyou.fLogin = -1 Then
                Select Case tType
                    Case "G"
                        If .nchkGHari = 1 Then
                            Is_EntyokuHari = 0
                        End If
                    Case "B"

                        If .nchkBHari = 1 Then
                            Is_EntyokuHari = 1
                        End If

                    Case "C"

                        If .nchkCHari = 1 Then
                            Is_EntyokuHari = 2
                        End If
                End Select
            Else
                ' Reached when the master hari check is off or fLogin is not -1, whatever tType
                ' is.
                Is_EntyokuHari = -1
            End If
        End With

    End Function

End Module
