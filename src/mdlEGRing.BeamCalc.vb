' Works out beam lengths, flange sizes and per-beam ring judgments for the beams held in mHari.
' Calc_iL0, Calc_iSL and Calc_iSL_New share one table keyed by nSetugou. That table fills
' iLL1/iLL2 and the end deductions hL1/hL2 on the BeamInput passed by reference, which each
' function then turns into a length in metres plus the offset offL0. Get_Hari_Size parses a size
' string into metres and calls Calc_Be, which reads B and tf already stored on the same typeH.
' Calc_AllHari and Calc_AllHari2 walk beams 1 to nHari, rebuild each with Calc_iH, run the ring
' checks and fold the ring results into sAllHantei. cal_Ring and cal_PNG append comma-separated
' codes to a ring's sMuho_NG.
Partial Module mdlEGRing

    'Calc_Hari------------------------------------------------------------------------
    'i工形と梁端仕口を考慮し、梁長さと充腹度を設定する
    '---------------------------------------------------------------------------------
    Public Function Calc_iL0(ByRef tinH As BeamInput) As Double
        ' Each case copies iL1/iL2 into iLL1/iLL2 and sets one deduction per end: half of iLL plus
        ' iL3 (end 1) or iL4 (end 2), sometimes plus iL7 or iL8, or zero. For example, case 0 with
        ' iL1=300, iL3=50 and iL7=20 gives hL1=150+50+20=220. Any nSetugou outside 0 to 19 matches
        ' no case and leaves iLL and hL as they were.
        Select Case tinH.nSetugou
            Case 0
                tinH.iLL1 = tinH.iL1 : tinH.iLL2 = tinH.iL2
                tinH.hL1 = tinH.iLL1 / 2 + tinH.iL3 + tinH.iL7
                tinH.hL2 = tinH.iLL2 / 2 + tinH.iL4 + tinH.iL8
            Case 1
                tinH.iLL1 = tinH.iL1 : tinH.iLL2 = tinH.iL2
                tinH.hL1 = tinH.iLL1 / 2 + tinH.iL3 + tinH.iL7
                tinH.hL2 = tinH.iLL2 / 2 + tinH.iL4
            Case 2
                tinH.iLL1 = tinH.iL1 : tinH.iLL2 = tinH.iL2
                tinH.hL1 = tinH.iLL1 / 2 + tinH.iL3
                tinH.hL2 = tinH.iLL2 / 2 + tinH.iL4 + tinH.iL8
            Case 3
                tinH.iLL1 = tinH.iL1 : tinH.iLL2 = tinH.iL2
                tinH.hL1 = tinH.iLL1 / 2 + tinH.iL3
                tinH.hL2 = tinH.iLL2 / 2 + tinH.iL4
            Case 4
                tinH.iLL1 = tinH.iL1
                ' When nchkPinHari is 0, an end whose deduction is forced to zero also has its iLL
                ' zeroed; otherwise iLL keeps the input value. Cases 16 to 19 zero one end's hL
                ' without this switch and keep both iLL values.
                If mKankyou.nchkPinHari = 0 Then
                    tinH.iLL2 = 0
                Else
                    tinH.iLL2 = tinH.iL2
                End If
                tinH.hL1 = tinH.iLL1 / 2 + tinH.iL3 + tinH.iL7
                tinH.hL2 = 0.0
            Case 5
                tinH.iLL1 = tinH.iL1 : tinH.iLL2 = tinH.iL2
                tinH.hL1 = tinH.iLL1 / 2 + tinH.iL3 + tinH.iL7
                tinH.hL2 = tinH.iLL2 / 2
            Case 6
                tinH.iLL1 = tinH.iL1
                If mKankyou.nchkPinHari = 0 Then
                    tinH.iLL2 = 0
                Else
                    tinH.iLL2 = tinH.iL2
                End If
                tinH.hL1 = tinH.iLL1 / 2 + tinH.iL3
                tinH.hL2 = 0.0
            Case 7
                tinH.iLL1 = tinH.iL1 : tinH.iLL2 = tinH.iL2
                tinH.hL1 = tinH.iLL1 / 2 + tinH.iL3 + tinH.iL7
                tinH.hL2 = tinH.iLL2 / 2
            Case 8
                If mKankyou.nchkPinHari = 0 Then
                    tinH.iLL1 = 0
                Else
                    tinH.iLL1 = tinH.iL1
                End If
                tinH.iLL2 = tinH.iL2
                tinH.hL1 = 0.0
                tinH.hL2 = tinH.iLL2 / 2 + tinH.iL4 + tinH.iL8
            Case 9
                tinH.iLL1 = tinH.iL1 : tinH.iLL2 = tinH.iL2
                tinH.hL1 = tinH.iLL1 / 2
                tinH.hL2 = tinH.iLL2 / 2 + tinH.iL4 + tinH.iL8
            Case 10
                If mKankyou.nchkPinHari = 0 Then
                    tinH.iLL1 = 0
                Else
                    tinH.iLL1 = tinH.iL1
                End If
                tinH.iLL2 = tinH.iL2
                tinH.hL1 = 0.0
                tinH.hL2 = tinH.iLL2 / 2 + tinH.iL4
            Case 11
                tinH.iLL1 = tinH.iL1 : tinH.iLL2 = tinH.iL2
                tinH.hL1 = tinH.iLL1 / 2
                tinH.hL2 = tinH.iLL2 / 2 + tinH.iL4
            ' Neither end is deducted, so Calc_iL0 returns iLS/1000 (rounded) and offL0 is 0.
            Case 12
                If mKankyou.nchkPinHari = 0 Then
                    tinH.iLL1 = 0
                    tinH.iLL2 = 0
                Else
                    tinH.iLL1 = tinH.iL1
                    tinH.iLL2 = tinH.iL2
                End If
                tinH.hL1 = 0.0
                tinH.hL2 = 0.0
            Case 13
                If mKankyou.nchkPinHari = 0 Then
                    tinH.iLL1 = 0
                Else
                    tinH.iLL1 = tinH.iL1
                End If
                tinH.iLL2 = tinH.iL2
                tinH.hL1 = 0.0
                tinH.hL2 = tinH.iLL2 / 2
            Case 14
                tinH.iLL1 = tinH.iL1
                If mKankyou.nchkPinHari = 0 Then
                    tinH.iLL2 = 0
                Else
                    tinH.iLL2 = tinH.iL2
                End If
                tinH.hL1 = tinH.iLL1 / 2
                tinH.hL2 = 0.0
            Case 15
                tinH.iLL1 = tinH.iL1 : tinH.iLL2 = tinH.iL2
                tinH.hL1 = tinH.iLL1 / 2
                tinH.hL2 = tinH.iLL2 / 2
            Case 16
                tinH.iLL1 = tinH.iL1 : tinH.iLL2 = tinH.iL2
                tinH.hL1 = tinH.iLL1 / 2 + tinH.iL3 + tinH.iL7
                tinH.hL2 = 0.0
            Case 17
                tinH.iLL1 = tinH.iL1 : tinH.iLL2 = tinH.iL2
                tinH.hL1 = tinH.iLL1 / 2 + tinH.iL3
                tinH.hL2 = 0.0
            Case 18
                tinH.iLL1 = tinH.iL1 : tinH.iLL2 = tinH.iL2
                tinH.hL1 = 0.0
                tinH.hL2 = tinH.iLL2 / 2 + tinH.iL4 + tinH.iL8
            Case 19
                tinH.iLL1 = tinH.iL1 : tinH.iLL2 = tinH.iL2
                tinH.hL1 = 0.0
                tinH.hL2 = tinH.iLL2 / 2 + tinH.iL4
        End Select
        ' The clear length in metres is iLS minus both deductions, divided by 1000 and rounded to
        ' four decimals through CLng, which rounds exact halves to even. For example, iLS=6000,
        ' hL1=220 and hL2=180 give 5.6.
        Dim t0 As Double = CLng((tinH.iLS - tinH.hL1 - tinH.hL2) / 1000 * 10000) / 10000
        ' offL0 is the end-1 deduction in metres, the offset at which the clear span starts.
        tinH.offL0 = tinH.hL1 / 1000
        Return t0
    End Function

    'Calc_Hari------------------------------------------------------------------------
    'i工形と梁端仕口を考慮し、梁長さと充腹度を設定する
    '---------------------------------------------------------------------------------
    Public Function Calc_iSL(ByRef tinH As BeamInput) As Double
        ' This is the same nSetugou table as Calc_iL0 and Calc_iSL_New, case for case. For the
        ' same input, all three leave identical iLL1/iLL2/hL1/hL2, so an edit to one table has to
        ' be repeated in the others to keep them agreeing.
        Select Case tinH.nSetugou
            Case 0
                tinH.iLL1 = tinH.iL1 : tinH.iLL2 = tinH.iL2
                tinH.hL1 = tinH.iLL1 / 2 + tinH.iL3 + tinH.iL7
                tinH.hL2 = tinH.iLL2 / 2 + tinH.iL4 + tinH.iL8
            Case 1
                tinH.iLL1 = tinH.iL1 : tinH.iLL2 = tinH.iL2
                tinH.hL1 = tinH.iLL1 / 2 + tinH.iL3 + tinH.iL7
                tinH.hL2 = tinH.iLL2 / 2 + tinH.iL4
            Case 2
                tinH.iLL1 = tinH.iL1 : tinH.iLL2 = tinH.iL2
                tinH.hL1 = tinH.iLL1 / 2 + tinH.iL3
                tinH.hL2 = tinH.iLL2 / 2 + tinH.iL4 + tinH.iL8
            Case 3
                tinH.iLL1 = tinH.iL1 : tinH.iLL2 = tinH.iL2
                tinH.hL1 = tinH.iLL1 / 2 + tinH.iL3
                tinH.hL2 = tinH.iLL2 / 2 + tinH.iL4
            Case 4
                tinH.iLL1 = tinH.iL1
                If mKankyou.nchkPinHari = 0 Then
                    tinH.iLL2 = 0
                Else
                    tinH.iLL2 = tinH.iL2
                End If
                tinH.hL1 = tinH.iLL1 / 2 + tinH.iL3 + tinH.iL7
                tinH.hL2 = 0.0
            Case 5
                tinH.iLL1 = tinH.iL1 : tinH.iLL2 = tinH.iL2
                tinH.hL1 = tinH.iLL1 / 2 + tinH.iL3 + tinH.iL7
                tinH.hL2 = tinH.iLL2 / 2
            Case 6
                tinH.iLL1 = tinH.iL1
                If mKankyou.nchkPinHari = 0 Then
                    tinH.iLL2 = 0
                Else
                    tinH.iLL2 = tinH.iL2
                End If
                tinH.hL1 = tinH.iLL1 / 2 + tinH.iL3
                tinH.hL2 = 0.0
            Case 7
                tinH.iLL1 = tinH.iL1 : tinH.iLL2 = tinH.iL2
                tinH.hL1 = tinH.iLL1 / 2 + tinH.iL3 + tinH.iL7
                tinH.hL2 = tinH.iLL2 / 2
            Case 8
                If mKankyou.nchkPinHari = 0 Then
                    tinH.iLL1 = 0
                Else
                    tinH.iLL1 = tinH.iL1
                End If
                tinH.iLL2 = tinH.iL2
                tinH.hL1 = 0.0
                tinH.hL2 = tinH.iLL2 / 2 + tinH.iL4 + tinH.iL8
            Case 9
                tinH.iLL1 = tinH.iL1 : tinH.iLL2 = tinH.iL2
                tinH.hL1 = tinH.iLL1 / 2
                tinH.hL2 = tinH.iLL2 / 2 + tinH.iL4 + tinH.iL8
            Case 10
                If mKankyou.nchkPinHari = 0 Then
                    tinH.iLL1 = 0
                Else
                    tinH.iLL1 = tinH.iL1
                End If
                tinH.iLL2 = tinH.iL2
                tinH.hL1 = 0.0
                tinH.hL2 = tinH.iLL2 / 2 + tinH.iL4
            Case 11
                tinH.iLL1 = tinH.iL1 : tinH.iLL2 = tinH.iL2
                tinH.hL1 = tinH.iLL1 / 2
                tinH.hL2 = tinH.iLL2 / 2 + tinH.iL4
            Case 12
                If mKankyou.nchkPinHari = 0 Then
                    tinH.iLL1 = 0
                    tinH.iLL2 = 0
                Else
                    tinH.iLL1 = tinH.iL1
                    tinH.iLL2 = tinH.iL2
                End If
                tinH.hL1 = 0.0
                tinH.hL2 = 0.0
            Case 13
                If mKankyou.nchkPinHari = 0 Then
                    tinH.iLL1 = 0
                Else
                    tinH.iLL1 = tinH.iL1
                End If
                tinH.iLL2 = tinH.iL2
                tinH.hL1 = 0.0
                tinH.hL2 = tinH.iLL2 / 2
            Case 14
                tinH.iLL1 = tinH.iL1
                If mKankyou.nchkPinHari = 0 Then
                    tinH.iLL2 = 0
                Else
                    tinH.iLL2 = tinH.iL2
                End If
                tinH.hL1 = tinH.iLL1 / 2
                tinH.hL2 = 0.0
            Case 15
                tinH.iLL1 = tinH.iL1 : tinH.iLL2 = tinH.iL2
                tinH.hL1 = tinH.iLL1 / 2
                tinH.hL2 = tinH.iLL2 / 2
            Case 16
                tinH.iLL1 = tinH.iL1 : tinH.iLL2 = tinH.iL2
                tinH.hL1 = tinH.iLL1 / 2 + tinH.iL3 + tinH.iL7
                tinH.hL2 = 0.0
            Case 17
                tinH.iLL1 = tinH.iL1 : tinH.iLL2 = tinH.iL2
                tinH.hL1 = tinH.iLL1 / 2 + tinH.iL3
                tinH.hL2 = 0.0
            Case 18
                tinH.iLL1 = tinH.iL1 : tinH.iLL2 = tinH.iL2
                tinH.hL1 = 0.0
                tinH.hL2 = tinH.iLL2 / 2 + tinH.iL4 + tinH.iL8
            Case 19
                tinH.iLL1 = tinH.iL1 : tinH.iLL2 = tinH.iL2
                tinH.hL1 = 0.0
                tinH.hL2 = tinH.iLL2 / 2 + tinH.iL4
        End Select

        ' Unlike Calc_iL0, this returns the sum of both end deductions in metres, unrounded,
        ' rather than the clear span. With hL1=220 and hL2=180 the result is 0.4.
        Dim t0 As Double = (tinH.hL1 + tinH.hL2) / 1000
        tinH.offL0 = tinH.hL1 / 1000
        Return t0
    End Function

    'Calc_Hari------------------------------------------------------------------------
    'i工形と梁端仕口を考慮し、梁長さと充腹度を設定する
    '---------------------------------------------------------------------------------
    Public Function Calc_iSL_New(ByRef tinH As BeamInput) As Double
        ' The table and both outputs match Calc_iSL exactly.
        Select Case tinH.nSetugou
            Case 0
                tinH.iLL1 = tinH.iL1 : tinH.iLL2 = tinH.iL2
                tinH.hL1 = tinH.iLL1 / 2 + tinH.iL3 + tinH.iL7
                tinH.hL2 = tinH.iLL2 / 2 + tinH.iL4 + tinH.iL8
            Case 1
                tinH.iLL1 = tinH.iL1 : tinH.iLL2 = tinH.iL2
                tinH.hL1 = tinH.iLL1 / 2 + tinH.iL3 + tinH.iL7
                tinH.hL2 = tinH.iLL2 / 2 + tinH.iL4
            Case 2
                tinH.iLL1 = tinH.iL1 : tinH.iLL2 = tinH.iL2
                tinH.hL1 = tinH.iLL1 / 2 + tinH.iL3
                tinH.hL2 = tinH.iLL2 / 2 + tinH.iL4 + tinH.iL8
            Case 3
                tinH.iLL1 = tinH.iL1 : tinH.iLL2 = tinH.iL2
                tinH.hL1 = tinH.iLL1 / 2 + tinH.iL3
                tinH.hL2 = tinH.iLL2 / 2 + tinH.iL4
            Case 4
                tinH.iLL1 = tinH.iL1
                If mKankyou.nchkPinHari = 0 Then
                    tinH.iLL2 = 0
                Else
                    tinH.iLL2 = tinH.iL2
                End If
                tinH.hL1 = tinH.iLL1 / 2 + tinH.iL3 + tinH.iL7
                tinH.hL2 = 0.0
            Case 5
                tinH.iLL1 = tinH.iL1 : tinH.iLL2 = tinH.iL2
                tinH.hL1 = tinH.iLL1 / 2 + tinH.iL3 + tinH.iL7
                tinH.hL2 = tinH.iLL2 / 2
            Case 6
                tinH.iLL1 = tinH.iL1
                If mKankyou.nchkPinHari = 0 Then
                    tinH.iLL2 = 0
                Else
                    tinH.iLL2 = tinH.iL2
                End If
                tinH.hL1 = tinH.iLL1 / 2 + tinH.iL3
                tinH.hL2 = 0.0
            Case 7
                tinH.iLL1 = tinH.iL1 : tinH.iLL2 = tinH.iL2
                tinH.hL1 = tinH.iLL1 / 2 + tinH.iL3 + tinH.iL7
                tinH.hL2 = tinH.iLL2 / 2
            Case 8
                If mKankyou.nchkPinHari = 0 Then
                    tinH.iLL1 = 0
                Else
                    tinH.iLL1 = tinH.iL1
                End If
                tinH.iLL2 = tinH.iL2
                tinH.hL1 = 0.0
                tinH.hL2 = tinH.iLL2 / 2 + tinH.iL4 + tinH.iL8
            Case 9
                tinH.iLL1 = tinH.iL1 : tinH.iLL2 = tinH.iL2
                tinH.hL1 = tinH.iLL1 / 2
                tinH.hL2 = tinH.iLL2 / 2 + tinH.iL4 + tinH.iL8
            Case 10
                If mKankyou.nchkPinHari = 0 Then
                    tinH.iLL1 = 0
                Else
                    tinH.iLL1 = tinH.iL1
                End If
                tinH.iLL2 = tinH.iL2
                tinH.hL1 = 0.0
                tinH.hL2 = tinH.iLL2 / 2 + tinH.iL4
            Case 11
                tinH.iLL1 = tinH.iL1 : tinH.iLL2 = tinH.iL2
                tinH.hL1 = tinH.iLL1 / 2
                tinH.hL2 = tinH.iLL2 / 2 + tinH.iL4
            Case 12
                If mKankyou.nchkPinHari = 0 Then
                    tinH.iLL1 = 0
                    tinH.iLL2 = 0
                Else
                    tinH.iLL1 = tinH.iL1
                    tinH.iLL2 = tinH.iL2
                End If
                tinH.hL1 = 0.0
                tinH.hL2 = 0.0
            Case 13
                If mKankyou.nchkPinHari = 0 Then
                    tinH.iLL1 = 0
                Else
                    tinH.iLL1 = tinH.iL1
                End If
                tinH.iLL2 = tinH.iL2
                tinH.hL1 = 0.0
                tinH.hL2 = tinH.iLL2 / 2
            Case 14
                tinH.iLL1 = tinH.iL1
                If mKankyou.nchkPinHari = 0 Then
                    tinH.iLL2 = 0
                Else
                    tinH.iLL2 = tinH.iL2
                End If
                tinH.hL1 = tinH.iLL1 / 2
                tinH.hL2 = 0.0
            Case 15
                tinH.iLL1 = tinH.iL1 : tinH.iLL2 = tinH.iL2
                tinH.hL1 = tinH.iLL1 / 2
                tinH.hL2 = tinH.iLL2 / 2
            Case 16
                tinH.iLL1 = tinH.iL1 : tinH.iLL2 = tinH.iL2
                tinH.hL1 = tinH.iLL1 / 2 + tinH.iL3 + tinH.iL7
                tinH.hL2 = 0.0
            Case 17
                tinH.iLL1 = tinH.iL1 : tinH.iLL2 = tinH.iL2
                tinH.hL1 = tinH.iLL1 / 2 + tinH.iL3
                tinH.hL2 = 0.0
            Case 18
                tinH.iLL1 = tinH.iL1 : tinH.iLL2 = tinH.iL2
                tinH.hL1 = 0.0
                tinH.hL2 = tinH.iLL2 / 2 + tinH.iL4 + tinH.iL8
            Case 19
                tinH.iLL1 = tinH.iL1 : tinH.iLL2 = tinH.iL2
                tinH.hL1 = 0.0
                tinH.hL2 = tinH.iLL2 / 2 + tinH.iL4
        End Select

        Dim t0 As Double = (tinH.hL1 + tinH.hL2) / 1000
        tinH.offL0 = tinH.hL1 / 1000
        Return t0
    End Function

    ''' <summary>
    ''' Returns the effective flange width of the main beam (nMLR 0) or of the L or R beam (1 or 2),
    ''' in the units of B. The half-flange width-to-thickness ratio B/2/tf is compared with the
    ''' limit 15.5·√(235/F), using that side's F from inH. Above the limit, the width is cut to
    ''' limit·2·tf; any other nMLR returns 0.
    ''' </summary>
    Public Function Calc_Be(ByRef t_H As typeH, nMLR As Int16) As Double
        Dim t0 As Double
        Select Case nMLR
            Case 0      'M側
                ' For example, F=235 gives a limit of 15.5. With B=0.2 and tf=0.006 the ratio is
                ' 16.7, so Be becomes 15.5·2·0.006=0.186; with tf=0.013 the ratio is 7.7 and Be
                ' stays 0.2.
                Dim t_240 As Double = 15.5 * Math.Sqrt(235 / t_H.inH.MFw)  '15.5√F'
                Dim tSB As Double = t_H.B / 2 / t_H.tf
                If tSB > t_240 Then
                    t0 = t_240 * 2 * t_H.tf
                Else
                    t0 = t_H.B
                End If
            Case 1      'L側
                ' This branch applies the same rule with the L-side flange and LFw, and the next
                ' applies it with the R side and RFw.
                Dim t_240 As Double = 15.5 * Math.Sqrt(235 / t_H.inH.LFw)  '15.5√F'
                Dim tSB As Double = t_H.L_B / 2 / t_H.L_tf
                If tSB > t_240 Then
                    t0 = t_240 * 2 * t_H.L_tf
                Else
                    t0 = t_H.L_B
                End If
            Case 2      'R側
                Dim t_240 As Double = 15.5 * Math.Sqrt(235 / t_H.inH.RFw)  '15.5√F'
                Dim tSB As Double = t_H.R_B / 2 / t_H.R_tf
                If tSB > t_240 Then
                    t0 = t_240 * 2 * t_H.R_tf
                Else
                    t0 = t_H.R_B
                End If
        End Select
        Return t0
    End Function

    ''' <summary>
    ''' Parses a size written as text-DxBxtwxtf, in millimetres, into metres for the main beam (n=0)
    ''' or the L or R beam (n=1 or 2). For example, "H-400x200x8x13" gives D=0.4, B=0.2, tw=0.008
    ''' and tf=0.013, then h=0.374.
    ''' </summary>
    Public Sub Get_Hari_Size(ByRef t_H As typeH, n As Int16, inHariSize As String)
        Dim str1 As String = inHariSize
        Dim sp1 As String() = str1.Split("-"c)
        ' Only a string with exactly one hyphen is parsed; otherwise no size field is changed. The
        ' part after the hyphen needs at least four values separated by a lowercase x, and Val
        ' takes the leading number of each.
        If UBound(sp1) = 1 Then
            Dim sp2 As String() = sp1(1).Split("x"c)
            Select Case n
                Case 0
                    t_H.D = Val(sp2(0)) / 1000
                    t_H.B = Val(sp2(1)) / 1000
                    t_H.tw = Val(sp2(2)) / 1000
                    t_H.tf = Val(sp2(3)) / 1000
                    ' Calc_Be reads B and tf back from t_H, so it has to run after they are
                    ' stored.
                    t_H.Be = Calc_Be(t_H, 0)
                    ' The web height between the flanges is D-2tf, rounded to four decimals.
                    t_H.h = CLng((t_H.D - t_H.tf * 2) * 10000) / 10000
                Case 1
                    t_H.L_D = Val(sp2(0)) / 1000
                    t_H.L_B = Val(sp2(1)) / 1000
                    t_H.L_tw = Val(sp2(2)) / 1000
                    t_H.L_tf = Val(sp2(3)) / 1000
                    t_H.L_Be = Calc_Be(t_H, 1)
                    t_H.L_h = CLng((t_H.L_D - t_H.L_tf * 2) * 10000) / 10000
                Case 2
                    t_H.R_D = Val(sp2(0)) / 1000
                    t_H.R_B = Val(sp2(1)) / 1000
                    t_H.R_tw = Val(sp2(2)) / 1000
                    t_H.R_tf = Val(sp2(3)) / 1000
                    t_H.R_Be = Calc_Be(t_H, 2)
                    t_H.R_h = CLng((t_H.R_D - t_H.R_tf * 2) * 10000) / 10000
            End Select
        Else    'ｔｆの厚さがないとき
        End If
    End Sub
    'Calc_AllHari------------------------------------------------------------------------
    '全梁　計算
    '--------------------------------------------------------------------------------
    Public Sub Calc_AllHari(Str As String)
        ' Recomputes every beam while showing progress on frmMain, with Str displayed in the
        ' status text until the run ends.
        Dim i, j As Int16

        '梁設計中　プログレスバーON
        Dim nRing_All As Int16 = nHari
        For i = 1 To nHari : With mHari(i)
                If .nRing > 0 Then nRing_All = nRing_All + .nRing
            End With
        Next
        With frmMain
            .stlInfo.Text = Str
            .Cursor = Cursors.WaitCursor
            .ProgressBar1.Visible = True
            .ProgressBar1.Minimum = 0
            ' The bar counts beams, so the loop below moves its value from 1 to nHari.
            .ProgressBar1.Maximum = nHari
            .ProgressBar1.Value = 0
            .StatusStrip.Refresh()
        End With


        ' When the Muhokyou setting is on, Set_HariMuhokyou and Calc_Muhokyou2 over all beams run
        ' before the per-beam checks. Calc_AllHari2 instead runs Calc_Muhokyou2 after them and
        ' does not call Set_HariMuhokyou.
        If mMuhokyou.fSetMuhokyou Then
            Set_HariMuhokyou()
            Calc_Muhokyou2(1, nHari)
        End If
        For i = 1 To nHari
            With frmMain
                .ProgressBar1.Value = i
                .tslHariN.Text = i & " / " & nHari
                .StatusStrip.Refresh()
            End With
            ' DoEvents lets the form repaint the progress and handle queued events between beams,
            ' so other UI handlers can run in the middle of this loop.
            Application.DoEvents()

            ' ReDim without Preserve replaces the zone array with 40 fresh entries (0 to 39)
            ' before Calc_Zone fills it.
            ReDim mHari(i).mZone(39)
            Calc_iH(mHari(i))       'i工形をその物に直した関数
            With mHari(i)
                ' "-" marks a beam with no rings. A beam with rings starts at "OK" and can only
                ' drop to "NG" below.
                .sAllHantei = "-"
                If .nRing > 0 Then  '梁端リングがあるとき
                    .sAllHantei = "OK"
                    For j = 1 To .nRing     '各梁判定（耐力・幅厚比・自由突出板幅・完全溶け込み・そりかえり・フランジ方向変形）
                        With .mRing(j)
                            ' Only rings of type empty or "EG" reach Check_Ring. Any other type is
                            ' marked H_NG and skipped, which later makes the whole beam NG.
                            Select Case .s_RingType
                                Case "", "EG"
                                Case Else
                                    .sHantei = "H_NG"
                                    Continue For
                            End Select
                        End With

                        Check_Ring(mHari(i), .mRing(j))
                    Next
                    ' Check_LHK_P and Check_PP run once per beam, after every ring on it has been
                    ' checked.
                    Check_LHK_P(mHari(i))
                    Check_PP(mHari(i))
                    For j = 1 To .nRing     '各梁判定（耐力・幅厚比・自由突出板幅・完全溶け込み・そりかえり・フランジ方向変形）
                        ' The first ring whose sHantei is not exactly "OK" turns the beam NG and
                        ' ends the scan.
                        If .mRing(j).sHantei <> "OK" Then .sAllHantei = "NG" : Exit For
                    Next
                End If
                Calc_Zone(mHari(i))     '領域とめ・角通しの領域表示
            End With
        Next
        'プログレスバーOFF
        With frmMain
            ' This restores the form state that was set before the loop.
            .ProgressBar1.Visible = False
            .ProgressBar1.Value = 0
            .tslHariN.Text = ""
            .stlInfo.Text = ""
            .Cursor = Cursors.Default
        End With
    End Sub

    'Calc_AllHari2------------------------------------------------------------------------
    '全梁　計算
    '--------------------------------------------------------------------------------
    Public Sub Calc_AllHari2()
        ' Performs the same per-beam recomputation as Calc_AllHari but with no progress display or
        ' DoEvents. Every ring goes to Check_Ring whatever its s_RingType.
        Dim i, j As Int16

        Dim nRing_All As Int16 = nHari
        For i = 1 To nHari : With mHari(i)
                If .nRing > 0 Then nRing_All = nRing_All + .nRing
            End With
        Next

        For i = 1 To nHari
            ReDim mHari(i).mZone(39)
            Calc_iH(mHari(i))       'i工形をその物に直した関数
            With mHari(i)
                .sAllHantei = "-"
                If .nRing > 0 Then  '梁端リングがあるとき
                    .sAllHantei = "OK"
                    For j = 1 To .nRing
                        Check_Ring(mHari(i), .mRing(j))
                        ' Empties each ring's sMuho_NG right after its Check_Ring call, so the
                        ' beam judgment below starts from rings with no such codes.
                        .mRing(j).sMuho_NG = ""
                    Next
                    Check_LHK_P(mHari(i))
                    Check_PP(mHari(i))
                    For j = 1 To .nRing
                        If .mRing(j).sHantei <> "OK" Then .sAllHantei = "NG" : Exit For
                    Next
                End If
                Calc_Zone(mHari(i))     '領域とめ・角通しの領域表示
            End With
        Next

        ' Runs once after all beams are judged, over the full range 1 to nHari.
        If mMuhokyou.fSetMuhokyou Then Calc_Muhokyou2(1, nHari)
    End Sub

    'cal_Ring-----------------------------------------------------------------------
    'リングチェック
    '---------------------------------------------------------------------------------
    'H設計　Ｐ９０(１６）
    '領域計算
    Private Sub cal_Ring(ByRef tRing As typeR, tH As Double, tD As Double, tE As Double)
        ' Replaces sMuho_NG with the result of Check_DNG for depth tH and hole size tD, then
        ' appends E_NA when the position tE breaks the placement rule for that size band.
        With tRing
            .sMuho_NG = Check_DNG(tH, tD)
            If tD <= tH / 3 Then
                ' For tD up to tH/3, tE must lie from 100+tD/2 to tH-100-tD/2. With tH=600 and
                ' tD=150 the allowed range is 175 to 425, so tE=150 gets E_NA.
                If tE < 100 + tD / 2 Or tE > tH - 100 - tD / 2 Then
                    ' Codes are joined by commas, with no leading comma when sMuho_NG is empty.
                    If .sMuho_NG = "" Then
                        .sMuho_NG = "E_NA"
                    Else
                        .sMuho_NG = .sMuho_NG & ",E_NA"
                    End If
                End If
            ElseIf tH / 3 < tD And tD <= tH / 2 Then
                ' For tD above tH/3 and up to tH/2, only the exact centre tE=tH/2 passes, compared
                ' exactly as Doubles. A tD above tH/2 adds no E code here.
                If tE <> tH / 2 Then
                    If .sMuho_NG = "" Then
                        .sMuho_NG = "E_NA"
                    Else
                        .sMuho_NG = .sMuho_NG & ",E_NA"
                    End If
                End If
            End If
        End With
    End Sub
    'P・150 3108-(a)
    Private Sub cal_PNG(ByRef tHati As typeH)
        ' lpt has indices 0 to nRing and flags rings, counted from 1, that sit too close to a
        ' neighbour; index 0 is never set.
        Dim lpt(tHati.nRing) As Int32
        Dim D150 As Double
        Dim s_Lh As Double          '孔間隔
        Dim s_d0 As Double          '中間孔の孔径
        Dim s_d1 As Double          '端孔の孔径
        Dim s_D150 As Double
        Dim i As Int32
        With tHati
            ' D, Lh and d are multiplied by 1000 so every comparison below works on one scale; for
            ' D this undoes the /1000 in Get_Hari_Size.
            D150 = .D * 1000
            ' Each adjacent pair is compared once. With fewer than two rings the loop does not run
            ' and nothing is flagged.
            For i = 1 To .nRing - 1
                ' The spacing assumes rings are stored in increasing Lh. A pair out of order gives
                ' a negative spacing, which falls below any non-negative limit.
                s_Lh = .mRing(i + 1).Lh * 1000 - .mRing(i).Lh * 1000
                s_d0 = .mRing(i).d * 1000
                s_d1 = .mRing(i + 1).d * 1000
                ' The required spacing is dP_150 times the sum of both hole sizes, capped at dP_D
                ' times the beam depth. With dP_150=1.5, holes of 100 and 120 give 330; D=400 with
                ' dP_D=0.5 caps it at 200, so a spacing of 180 flags both rings.
                s_D150 = mMuhokyou.dP_150 * (s_d0 + s_d1)
                If s_D150 > D150 * mMuhokyou.dP_D Then s_D150 = D150 * mMuhokyou.dP_D
                If s_Lh < s_D150 Then lpt(i) = 1 : lpt(i + 1) = 1
            Next
            For i = 1 To .nRing
                If lpt(i) = 1 Then
                    With .mRing(i)
                        ' Only flagged rings with nMuhoType 0 receive P_NA; flagged rings of other
                        ' types keep their codes unchanged.
                        If .nMuhoType = 0 Then
                            If .sMuho_NG = "" Then
                                .sMuho_NG = "P_NA"
                            Else
                                .sMuho_NG = .sMuho_NG & ",P_NA"
                            End If
                        End If
                    End With
                End If
            Next
        End With
    End Sub

End Module
