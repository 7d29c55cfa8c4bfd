' Checks a ring opening through a beam web and writes its verdicts, capacities and check ratios
' back into t_R; when isToku is 1 the whole job goes to Check_TokuRing instead. The beam's bending
' capacity is taken from the main section or from a left or right joint section, and the Calc_*
' calls receive t_R's OH_ fields, which later serve as design stresses unless input stresses are
' chosen. Ring data are read from an INI-style profile file, picked by web strength, once for each
' variant ZE, ZN and ZS. Each pass computes ring capacities, runs geometric and stress checks, and
' stores t_R in a per-variant slot. The flags then choose one variant, t_R is reassigned from that
' slot, and the final check ratios come from its capacities.
Option Strict Off
Option Explicit On
Partial Module mdlEGRing
	
	''' <summary>
	''' Both arguments are ByRef: t_H supplies the beam sections, inH layout and strengths, and also
	''' receives Mpx and dTotalStress_01; t_R supplies the ring inputs and at the end is replaced by
	''' the chosen variant's state.
	''' </summary>
	Public Sub Check_Ring(ByRef t_H As typeH, ByRef t_R As typeR)
		'断面性能の曲げの項の検定
		
		'リングの検定
		If t_R.isToku = 1 Then
			' Special rings return here, before any field of t_R is touched by this routine.
			Call Check_TokuRing(t_H, t_R)
			Exit Sub
		End If
		
		Dim dMpr As Double
		Dim dMprL As Double
		Dim dMprR As Double
		Dim mark_dMpr As Short
		Dim dD As Double
		Dim dB As Double
		Dim dBe As Double
		Dim dh As Double
		
		Dim dd_ring As Double
		Dim db_ring As Double
		Dim dBe_ring As Double
		Dim dh_ring As Double
		Dim dtw As Double
		Dim dtf As Double
		Dim df_ring As Double
		Dim dGT As Double
		Dim dF As Double
		Dim dFw As Double
		Dim smark_Find As String
		
		Dim dMa As Double
		Dim dFF As Double
		Dim d_HS As Double
		Dim d_HR As Double
		
		Dim d2L1 As Double
		Dim d2L2 As Double
		Dim d2L3 As Double
		Dim d2L4 As Double
		Dim dL1_ring As Double
		Dim dL2_ring As Double
		Dim dL3_ring As Double
		Dim dL4_ring As Double
		
		Dim ndd_500 As Short
		Dim nMark_DDR As Short
		Dim nMark_Jky As Short
		Dim nMark_Ok As Short
		Dim nLOF As Short
		
		Dim dR As Double
		Dim dAW As Double
		Dim dAf As Double
		Dim dLongW As Double
		Dim dL_dist As Double
		Dim l_ring As Double
		Dim nsType As Integer
		Dim dE_NoPart As Double
		
		Dim dw As Double
		Dim dAa2 As Double
		Dim dAa4 As Double
		Dim dh0 As Double
		Dim dA As Double
		Dim dE As Double
		Dim dT As Double
		Dim dT2 As Double
		Dim dTN As Double
		Dim dTempDouble As Double
		Dim dTemp As Double
		Dim dTempDouble2 As Double
		Dim dTemp3 As Double
		Dim dTemp4 As Double
		Dim dTemp5 As Double
		Dim dTemp6 As Double
		Dim dTemp7 As Double
		Dim dTemp8 As Double
		Dim dTempM As Double
		Dim dTempMt As Double
		
		Dim nReTurns As Integer
		Dim sValue As String
		Dim sValues() As String
		Dim s_Hankan As String
		Dim sDSizeNSF As String
		Dim smark_hantei As String
		Dim sKSINS As String
		
		Dim l_cmin As Double
		Dim r_cmin As Double
		Dim dPP2_L As Double
		Dim dPP2_R As Double
		Dim nL_N As Short
		Dim nR_N As Short
		Dim nLH_Ok As Short
		Dim l_leng As Double
		Dim r_leng As Double
		Dim l_start As Double
		Dim r_start As Double
		
		Dim bl_flag As Double
		Dim dA_dash As Double
		
		Dim dE_L As Double
		Dim dE_R As Double
		Dim dE1 As Double
		Dim dE2 As Double
		
		Dim dInMhl As Double
		Dim dInQhl As Double
		Dim dInMhy1 As Double
		Dim dInMhy2 As Double
		Dim dInQhy1 As Double
		Dim dInQhy2 As Double
		Dim dInMhp1 As Double
		Dim dInMhp2 As Double
		Dim dInQhp1 As Double
		Dim dInQhp2 As Double
		Dim dInMhu1 As Double
		Dim dInMhu2 As Double
		Dim dInQhu1 As Double
		Dim dInQhu2 As Double
		
		Dim t_R_E As typeR
		Dim t_R_N As typeR
		Dim t_R_S As typeR
		
		Dim nD3_N0 As Short
		Dim nD3_N1 As Short
		Dim nD3_N2 As Short
		Dim nLoop_E As Short
		Dim nLoop_N As Short
		Dim nLoop_S As Short
		
		Dim bRT_E As Boolean
		Dim bKT_E As Boolean
		Dim bNG_E As Boolean
		Dim bRT_N As Boolean
		Dim bKT_N As Boolean
		Dim bNG_N As Boolean
		Dim bRT_S As Boolean
		Dim bKT_S As Boolean
		Dim bNG_S As Boolean
		
		Dim dtemp_TKTYh As Double
		
		sDSizeNSF = ""
		smark_hantei = ""
		
		' Index 0, 1 and 2 of every three-slot array below belong to variants ZE, ZN and ZS,
		' matching the loop index n; sHanteid gathers each variant's NG codes as text.
		Dim sDSizes(2) As String
		Dim narray1(2) As Short
		Dim narray2(2) As Short
		Dim narray3(2) As Double
		Dim narray4(2) As Double
		Dim sHanteid(2) As String
		smark_Find = ""
		
		Dim nHM_NG(2) As Short
		Dim nL_NG(2) As Short
		Dim nD3_NG(2) As Short
		Dim nD2_NG(2) As Short
		Dim nSy_NG(2) As Short
		Dim nHt_NG(2) As Short
		Dim nE_NG(2) As Short
		Dim nNs_NG(2) As Short
		Dim nC_Ok(2) As Short
		Dim nJikuforceNG(2) As Short
		Dim nKTrD(2) As Short
		
		Dim dKT_Mhl(2) As Double
		Dim dKT_Mhtl(2) As Double
		Dim dKT_Mhfl(2) As Double
		Dim dKT_Qhl(2) As Double
		
		Dim dKT_Mhy(2) As Double
		Dim dKT_Mhty(2) As Double
		Dim dKT_Mhfy(2) As Double
		Dim dKT_Qhy(2) As Double
		
		Dim dKT_Mhp(2) As Double
		Dim dKT_Mhtp(2) As Double
		Dim dKT_Mhfp(2) As Double
		Dim dKT_Qhp(2) As Double
		
		Dim dKT_Mhu(2) As Double
		Dim dKT_Mhtu(2) As Double
		Dim dKT_Mhfu(2) As Double
		Dim dKT_Qhu(2) As Double
		
		Dim nLT_NG(2) As Short
		Dim nS_NG(2) As Short
		Dim nU_NG(2) As Short
		Dim nU2_NG(2) As Short
		Dim nDDND_Flag(2) As Integer
		
		Dim strTemp As System.Text.StringBuilder = New System.Text.StringBuilder(1024)
		
		' R is the ring radius and feeds the ratios dAa2 and dE; dR is the diameter times 1000,
		' used as the profile key prefix.
		t_R.R = t_R.d / 2
		
		'リング径 0409追加
		dR = t_R.d * 1000
		
		With t_H.inH
			' A hybrid section takes its flange strengths MFf/LFf/RFf; otherwise the web strengths
			' MFw/LFw/RFw are used for the flanges too.
			If .nchkHybrid = 1 Then
				dFF = .MFf
				d_HS = .LFf
				d_HR = .RFf
			Else
				dFF = .MFw
				d_HS = .LFw
				d_HR = .RFw
			End If
			
			' iL1, iL3, iL5 and iL7 feed the left joint test, while iL2, iL4, iL6 and iL8 feed the
			' right joint test.
			d2L1 = .iL1
			d2L2 = .iL3
			d2L3 = .iL5
			d2L4 = .iL7
			dL1_ring = .iL2
			dL2_ring = .iL4
			dL3_ring = .iL6
			dL4_ring = .iL8
		End With
		
		'構造物のＬ１，Ｌ２の閾値を設定
		If t_R.J08_LHK_NG = "LHK_NG" Then
			' A ready-made LHK_NG or P_NG on t_R fails all three variants at once. Each code is
			' appended with a leading space, so an empty entry becomes " LHK_NG".
			nHM_NG(0) = 1
			nHM_NG(1) = 1
			nHM_NG(2) = 1
			
			sHanteid(0) = sHanteid(0) & " " & t_R.J08_LHK_NG
			sHanteid(1) = sHanteid(1) & " " & t_R.J08_LHK_NG
			sHanteid(2) = sHanteid(2) & " " & t_R.J08_LHK_NG
		End If
		
		
		If t_R.J09_P_NG = "P_NG" Then
			nL_NG(0) = 1
			nL_NG(1) = 1
			nL_NG(2) = 1
			
			sHanteid(0) = sHanteid(0) & " " & t_R.J09_P_NG
			sHanteid(1) = sHanteid(1) & " " & t_R.J09_P_NG
			sHanteid(2) = sHanteid(2) & " " & t_R.J09_P_NG
		End If
		
		' The diameter passes only when d*1000 exactly equals one of the listed sizes and does not
		' exceed mTeki.dd_600. For example, d = 0.32 gives 320, which is not listed, so the result
		' is H_NG.
		Select Case t_R.d * 1000
			Case 100, 125, 150, 175, 200, 225, 250, 275, 300, 350, 400, 450, 500, 550, 600, 650, 700, 750
				If mTeki.dd_600 < t_R.d * 1000 Then
					t_R.J04_H_NG = "H_NG"
					ndd_500 = -1
				Else
					t_R.J04_H_NG = "OK"
				End If
			Case Else
				t_R.J04_H_NG = "H_NG"
				ndd_500 = -1
		End Select
		
		If t_R.J04_H_NG = "H_NG" Then
			' nMark_DDR = -1 later sends control straight to S_Mp, skipping every profile lookup
			' and per-variant check.
			nMark_DDR = -1
			nHM_NG(0) = 1
			nHM_NG(1) = 1
			nHM_NG(2) = 1
			
			sHanteid(0) = sHanteid(0) & " " & t_R.J04_H_NG
			sHanteid(1) = sHanteid(1) & " " & t_R.J04_H_NG
			sHanteid(2) = sHanteid(2) & " " & t_R.J04_H_NG
		End If
		
		' dAW is the span passed as l_ring. dAf is Lh minus offL0, rounded to four decimals by
		' CLng, which rounds halves to even: 1.23456 gives 12345.6, then 12346, then 1.2346.
		dAW = t_H.iL0
		'水平方向の間隔
		dAf = CLng((t_R.Lh - t_H.inH.offL0) * 10000) / 10000
		
		' With the web ignored, capacity is (Be·D³ − Be·h³)/(6D) × strength × 1000, using Be − tw
		' as the width. For example, Be = 0.2, D = 0.5, h = 0.46 and strength 235 give about
		' 433.4.
		If mTeki.nchkNoWeb = 1 Then
			dD = t_H.D
			dh = t_H.h
			dB = t_H.B
			dBe = t_H.Be - t_H.tw
			'断面性能Ｍpr(ウェブ無視)
			dMpr = (dBe * dD ^ 3 - dBe * dh ^ 3) / (6 * dD) * dFF * 1000
			mark_dMpr = 0
			
			'上段に継手がある場合
			Select Case t_H.inH.nSetugou
				' The left joint section is tried only for these nSetugou codes with nchkLTan = 1,
				' and only when iL3 > 0 with iL1/2 + iL7 + iL3 < iL5, or iL3 = 0 with iL5 > 0. It
				' replaces dMpr only if larger, which sets mark 1.
				Case 0, 1, 2, 3, 4, 5, 6, 7, 16, 17
					'左側の継手判定
					If t_H.inH.nchkLTan = 1 Then
						If (0 < d2L2 And d2L1 / 2 + d2L4 + d2L2 < t_H.inH.iL5) Or (0 = d2L2 And 0 < d2L3) Then
							' dD, dh, dB and dBe are overwritten with joint dimensions, so after
							' these blocks they no longer hold main-section values; later code
							' uses dd_ring and related values instead.
							dD = t_H.L_D
							dh = t_H.L_h
							dB = t_H.L_B
							dBe = t_H.L_Be - t_H.L_tw
							'断面性能Ｍpr(ウェブ無視)
							dMprL = (dBe * dD ^ 3 - dBe * dh ^ 3) / (6 * dD) * d_HS * 1000
							If dMpr < dMprL Then
								dMpr = dMprL
								mark_dMpr = 1
							End If
						End If
					End If
			End Select
			
			'下段に継手がある場合
			Select Case t_H.inH.nSetugou
				' The right joint test mirrors the left one: iL4 > 0 with iL2/2 + iL8 + iL4 < iL6,
				' or iL4 = 0 with iL6 > 0. A larger capacity wins and sets mark 2.
				Case 0, 1, 2, 3, 8, 9, 10, 11, 18, 19
					'右側の継手判定
					If t_H.inH.nchkRTan = 1 Then
						If (0 < dL2_ring And dL1_ring / 2 + dL4_ring + dL2_ring < dL3_ring) Or (0 = dL2_ring And 0 < dL3_ring) Then
							dD = t_H.R_D
							dh = t_H.R_h
							dB = t_H.R_B
							dBe = t_H.R_Be - t_H.R_tw
							'断面性能Ｍpr(ウェブ無視)
							dMprR = (dBe * dD ^ 3 - dBe * dh ^ 3) / (6 * dD) * d_HR * 1000
							If dMpr < dMprR Then
								dMpr = dMprR
								mark_dMpr = 2
							End If
						End If
					End If
			End Select
		Else
			' With the web counted, a hybrid section uses the full flange block minus the
			' web-width core (B·D³ − (B − tw)·h³)/(6D). A non-hybrid section adds a (B − Be)·D²/6
			' strip at web strength MFw.
			dD = t_H.D
			dh = t_H.h
			dB = t_H.B
			dBe = t_H.Be - t_H.tw
			If t_H.inH.nchkHybrid = 1 Then
				dMpr = (dB * dD ^ 3 - (dB - t_H.tw) * dh ^ 3) / (6 * dD) * dFF * 1000
			Else
				dMpr = (dBe * dD ^ 3 - dBe * dh ^ 3) / (6 * dD) * dFF * 1000 + (dB - dBe) * dD ^ 2 / 6 * t_H.inH.MFw * 1000
			End If
			mark_dMpr = 0
			
			'上段に継手がある場合
			Select Case t_H.inH.nSetugou
				Case 0, 1, 2, 3, 4, 5, 6, 7, 16, 17
					'左側の継手判定
					If t_H.inH.nchkLTan = 1 Then
						If (0 < d2L2 And d2L1 / 2 + d2L4 + d2L2 < t_H.inH.iL5) Or (0 = d2L2 And 0 < d2L3) Then
							dD = t_H.L_D
							dh = t_H.L_h
							dB = t_H.L_B
							dBe = t_H.L_Be - t_H.L_tw
							If t_H.inH.nchkHybrid = 1 Then
								dMprL = (dB * dD ^ 3 - (dB - t_H.L_tw) * dh ^ 3) / (6 * dD) * d_HS * 1000
							Else
								dMprL = (dBe * dD ^ 3 - dBe * dh ^ 3) / (6 * dD) * d_HS * 1000 + (dB - dBe) * dD ^ 2 / 6 * t_H.inH.LFw * 1000
							End If
							If dMpr < dMprL Then
								dMpr = dMprL
								mark_dMpr = 1
							End If
						End If
					End If
			End Select
			
			'下段に継手がある場合
			Select Case t_H.inH.nSetugou
				Case 0, 1, 2, 3, 8, 9, 10, 11, 18, 19
					'右側の継手判定
					If t_H.inH.nchkRTan = 1 Then
						If (0 < dL2_ring And dL1_ring / 2 + dL4_ring + dL2_ring < dL3_ring) Or (0 = dL2_ring And 0 < dL3_ring) Then
							dD = t_H.R_D
							dh = t_H.R_h
							dB = t_H.R_B
							dBe = t_H.R_Be - t_H.R_tw
							If t_H.inH.nchkHybrid = 1 Then
								dMprR = (dB * dD ^ 3 - (dB - t_H.R_tw) * dh ^ 3) / (6 * dD) * d_HR * 1000
							Else
								dMprR = (dBe * dD ^ 3 - dBe * dh ^ 3) / (6 * dD) * d_HR * 1000 + (dB - dBe) * dD ^ 2 / 6 * t_H.inH.RFw * 1000
							End If
							If dMpr < dMprR Then
								dMpr = dMprR
								mark_dMpr = 2
							End If
						End If
					End If
			End Select
		End If
		
		' When neither joint section exceeded the main one but at least one was computed, the
		' larger joint value replaces dMpr if dMpr is strictly greater. For example, main 500,
		' left 420 and right 0 give dMpr 420 with mark 1. On a tie between left and right, left
		' wins.
		If mark_dMpr = 0 Then
			If dMprL > 0 Or dMprR > 0 Then
				If dMprL >= dMprR Then
					If dMpr > dMprL Then
						dMpr = dMprL
						mark_dMpr = 1
					End If
				Else
					If dMpr > dMprR Then
						dMpr = dMprR
						mark_dMpr = 2
					End If
				End If
			End If
		End If
		
		' dGT is the I-section plastic moment (flanges B·tf·(D − tf) plus web tw/4·(D − 2tf)²)
		' times 1.1, taken from the section named by mark_dMpr. dMa takes that same section's
		' elastic capacity.
		Select Case mark_dMpr
			Case 0
				'全塑性し, 上フランジ
				dGT = t_H.B * t_H.tf * (t_H.D - t_H.tf) * dFF * 1.1 * 1000 + (t_H.tw / 4) * (t_H.D - 2 * t_H.tf) ^ 2 * t_H.inH.MFw * 1.1 * 1000
				dMa = dMpr
			Case 1
				'全塑性し, 下フランジ
				dGT = t_H.L_B * t_H.L_tf * (t_H.L_D - t_H.L_tf) * d_HS * 1.1 * 1000 + (t_H.L_tw / 4) * (t_H.L_D - 2 * t_H.L_tf) ^ 2 * t_H.inH.LFw * 1.1 * 1000
				dMa = dMprL
			Case 2
				'全塑性し, 上フランジ
				dGT = t_H.R_B * t_H.R_tf * (t_H.R_D - t_H.R_tf) * d_HR * 1.1 * 1000 + (t_H.R_tw / 4) * (t_H.R_D - 2 * t_H.R_tf) ^ 2 * t_H.inH.RFw * 1.1 * 1000
				dMa = dMprR
		End Select
		
		dLongW = t_H.Long_w
		dL_dist = dAf
		' The next steps run in order: Mpx is reset, Is_SuperLong classifies using dGT (so dGT
		' must already be set), and then the long-term and yield design stresses are computed from
		' dMa and dGT.
		l_ring = dAW
		
		'上フランジに立体トラス用
		t_H.Mpx = 0
		'有機材判別
		nsType = Is_SuperLong(t_H, dGT)
		
		'以下通常の算定
		'大梁を長期検討（上曲げ）
		Call Calc_Mhl_Qhl(t_H, t_R.OH_dMhl, t_R.OH_dQhl, dLongW, l_ring, dL_dist)
		'大梁を降伏検討
		Call Calc_Mhy_Qhy(t_H, t_R.OH_dMhy1, t_R.OH_dQhy1, t_R.OH_dMhy2, t_R.OH_dQhy2, dLongW, l_ring, dL_dist, dMa, dGT)
		
		' The Is_WarimasiMp result chooses how Calc_Mhp_Qhp runs. Code 0 passes factor 1, code 1
		' passes dE_NoPart, and code 2 runs both, the second filling the OH_dMhu and OH_dQhu
		' fields, which no other branch here passes.
		Select Case Is_WarimasiMp(dE_NoPart)
			Case 0
				'一般（植切無）に比べる場合
				Call Calc_Mhp_Qhp(t_H, t_R.OH_dMhp1, t_R.OH_dQhp1, t_R.OH_dMhp2, t_R.OH_dQhp2, dLongW, l_ring, dL_dist, dGT, nsType, 1)
			Case 1
				'一般（植切有）に比べる場合
				Call Calc_Mhp_Qhp(t_H, t_R.OH_dMhp1, t_R.OH_dQhp1, t_R.OH_dMhp2, t_R.OH_dQhp2, dLongW, l_ring, dL_dist, dGT, nsType, dE_NoPart)
			Case 2
				'一般（植切無, 植切有, 両方）に比べる場合
				Call Calc_Mhp_Qhp(t_H, t_R.OH_dMhp1, t_R.OH_dQhp1, t_R.OH_dMhp2, t_R.OH_dQhp2, dLongW, l_ring, dL_dist, dGT, nsType, 1)
				Call Calc_Mhp_Qhp(t_H, t_R.OH_dMhu1, t_R.OH_dQhu1, t_R.OH_dMhu2, t_R.OH_dQhu2, dLongW, l_ring, dL_dist, dGT, nsType, dE_NoPart)
		End Select
		
		' nMark_Jky names the section holding the ring: 0 is main, 1 is the left joint zone (Lh ≤
		' iL5/1000), and 2 is the right zone (Lh ≥ (iLS − iL6)/1000). The right test runs second,
		' so it wins if both match.
		nMark_Jky = 0
		Select Case t_H.inH.nSetugou
			Case 0, 1, 2, 3, 4, 5, 6, 7, 16, 17
				'Ｌ３判定
				If t_H.inH.nchkLTan = 1 Then
					If t_R.Lh <= t_H.inH.iL5 / 1000 Then
						' With nchkTugiteKaburi = 1, a ring whose edge crosses the boundary stays
						' in the main section. For example, iL5 = 1200, Lh = 1.0 and d = 0.5 give
						' 1.25 > 1.2, so the mark stays 0.
						If mTeki.nchkTugiteKaburi = 1 And (t_R.Lh + (t_R.d / 2)) > (t_H.inH.iL5 / 1000) Then
							
						Else
							nMark_Jky = 1
						End If
					End If
				End If
		End Select
		
		Select Case t_H.inH.nSetugou
			Case 0, 1, 2, 3, 8, 9, 10, 11, 18, 19
				'Ｌ４判定
				If t_H.inH.nchkRTan = 1 Then
					If (t_H.inH.iLS / 1000 - t_H.inH.iL6 / 1000) <= t_R.Lh Then
						If mTeki.nchkTugiteKaburi = 1 And (t_R.Lh - (t_R.d / 2)) < (t_H.inH.iLS / 1000 - t_H.inH.iL6 / 1000) Then
							
						Else
							nMark_Jky = 2
						End If
					End If
				End If
		End Select
		
		' The chosen section supplies the dimensions and strengths for the ring capacity formulas.
		' The profile file is chosen by whether that section's web strength equals 235. The fillet
		' text goes through Val, so non-numeric text yields 0.
		Select Case nMark_Jky
			Case 0
				If t_H.inH.MFw = 235 Then
					smark_Find = sEG_RING400300_Name
				Else
					smark_Find = sEG_RING300_Name
				End If
				dd_ring = t_H.D
				db_ring = t_H.B
				dBe_ring = t_H.Be
				dh_ring = t_H.h
				dtw = t_H.tw
				dtf = t_H.tf
				df_ring = Val(t_H.inH.sMFillet) / 1000
				dFw = t_H.inH.MFw
				dF = dFF
			Case 1
				If t_H.inH.LFw = 235 Then
					smark_Find = sEG_RING400300_Name
				Else
					smark_Find = sEG_RING300_Name
				End If
				dd_ring = t_H.L_D
				db_ring = t_H.L_B
				dBe_ring = t_H.L_Be
				dh_ring = t_H.L_h
				dtw = t_H.L_tw
				dtf = t_H.L_tf
				df_ring = Val(t_H.inH.sLFillet) / 1000
				dFw = t_H.inH.LFw
				dF = d_HS
			Case 2
				If t_H.inH.RFw = 235# Then
					smark_Find = sEG_RING400300_Name
				Else
					smark_Find = sEG_RING300_Name
				End If
				dd_ring = t_H.R_D
				db_ring = t_H.R_B
				dBe_ring = t_H.R_Be
				dh_ring = t_H.R_h
				dtw = t_H.R_tw
				dtf = t_H.R_tf
				df_ring = Val(t_H.inH.sRFillet) / 1000
				dFw = t_H.inH.RFw
				dF = d_HR
		End Select
		
		Dim n As Short
		If nMark_DDR = -1 Then GoTo S_Mp
		
		' Each lookup reads key "<dR>Z?_W" in section DATA, for example "300ZE_W". A value
		' "a|b|c|d" gives the allowed web-thickness range in a and b, compared with dtw*1000, and
		' the outer diameter ×1000 in c. A missing key returns "default" and marks the variant as
		' absent. Fewer than four fields makes the Split index throw.
		nMark_Ok = 1
		sDSizes(0) = CStr(dR) & "ZE"
		nReTurns = GetPrivateProfileString("DATA", sDSizes(0) & "_W", "default", strTemp, strTemp.Capacity, smark_Find)
		sValue = strTemp.ToString
		
		
		If Not sValue = "default" Then
			sValues = sValue.Split("|"c)
			narray1(0) = CShort(Val(sValues(0)))
			narray2(0) = CShort(Val(sValues(1)))
			narray3(0) = Val(sValues(2))
			narray4(0) = Val(sValues(3))
		Else
			nDDND_Flag(0) = 1
		End If
		
		sDSizes(1) = CStr(dR) & "ZN"
		nReTurns = GetPrivateProfileString("DATA", sDSizes(1) & "_W", "default", strTemp, strTemp.Capacity, smark_Find)
		sValue = strTemp.ToString
		
		If Not sValue = "default" Then
			sValues = sValue.Split("|"c)
			narray1(1) = CShort(Val(sValues(0)))
			narray2(1) = CShort(Val(sValues(1)))
			narray3(1) = Val(sValues(2))
			narray4(1) = Val(sValues(3))
		Else
			nDDND_Flag(1) = 1
		End If
		
		sDSizes(2) = CStr(dR) & "ZS"
		nReTurns = GetPrivateProfileString("DATA", sDSizes(2) & "_W", "default", strTemp, strTemp.Capacity, smark_Find)
		sValue = strTemp.ToString
		
		If Not sValue = "default" Then
			sValues = sValue.Split("|"c)
			narray1(2) = CShort(Val(sValues(0)))
			narray2(2) = CShort(Val(sValues(1)))
			narray3(2) = Val(sValues(2))
			narray4(2) = Val(sValues(3))
		Else
			nDDND_Flag(2) = 1
		End If
		
		' t_R is one shared record through all three passes. Fields a pass does not rewrite keep
		' their values from earlier passes or from the input.
		For n = 0 To 2
			ndd_500 = 0
			nLOF = 0
			Select Case n
				Case 0
					smark_hantei = "ZE"
					' nOptionON = 0 uses the default ring strength. nOptionON = 1 maps option
					' codes 1–4 to 325, 355, 385 or 440 and appends that number to sDSizeNSF,
					' while other codes fall back to the default. F_w then carries the ring
					' strength into dA and dTemp8.
					Select Case mKankyou.nOptionON
						Case 0
							t_R.F_OpE = t_R.F_DefE
							t_R.F_w = t_R.F_DefE
							sDSizeNSF = sDSizes(n)
						Case 1
							Select Case t_R.n_OpE
								Case 1
									t_R.F_OpE = 325
									sDSizeNSF = sDSizes(n) & "325"
								Case 2
									t_R.F_OpE = 355
									sDSizeNSF = sDSizes(n) & "355"
								Case 3
									t_R.F_OpE = 385
									sDSizeNSF = sDSizes(n) & "385"
								Case 4
									t_R.F_OpE = 440
									sDSizeNSF = sDSizes(n) & "440"
								Case Else
									t_R.F_OpE = t_R.F_DefE
									sDSizeNSF = sDSizes(n)
							End Select
							t_R.F_w = t_R.F_OpE
					End Select
				Case 1
					smark_hantei = "ZN"
					Select Case mKankyou.nOptionON
						Case 0
							t_R.F_OpN = t_R.F_DefN
							t_R.F_w = t_R.F_DefN
							sDSizeNSF = sDSizes(n)
						Case 1
							Select Case t_R.n_OpN
								Case 1
									t_R.F_OpN = 325
									sDSizeNSF = sDSizes(n) & "325"
								Case 2
									t_R.F_OpN = 355
									sDSizeNSF = sDSizes(n) & "355"
								Case 3
									t_R.F_OpN = 385
									sDSizeNSF = sDSizes(n) & "385"
								Case 4
									t_R.F_OpN = 440
									sDSizeNSF = sDSizes(n) & "440"
								Case Else
									t_R.F_OpN = t_R.F_DefN
									sDSizeNSF = sDSizes(n)
							End Select
							t_R.F_w = t_R.F_OpN
					End Select
				Case 2
					smark_hantei = "ZS"
					Select Case mKankyou.nOptionON
						Case 0
							t_R.F_OpS = t_R.F_DefS
							t_R.F_w = t_R.F_DefS
							sDSizeNSF = sDSizes(n)
						Case 1
							Select Case t_R.n_OpS
								Case 1
									t_R.F_OpS = 325
									sDSizeNSF = sDSizes(n) & "325"
								Case 2
									t_R.F_OpS = 355
									sDSizeNSF = sDSizes(n) & "355"
								Case 3
									t_R.F_OpS = 385
									sDSizeNSF = sDSizes(n) & "385"
								Case 4
									t_R.F_OpS = 440
									sDSizeNSF = sDSizes(n) & "440"
								Case Else
									t_R.F_OpS = t_R.F_DefS
									sDSizeNSF = sDSizes(n)
							End Select
							t_R.F_w = t_R.F_OpS
					End Select
			End Select
			
			'ツバ幅の判定
			dw = dtw * 1000
			
			' An absent variant skips every check and goes straight to the slot store. Its
			' capacity arrays stay at 0, and it is excluded from the final selection.
			If nDDND_Flag(n) = 1 Then GoTo Get_Next_Ring
			' A web thickness outside the variant's range skips the hole data and capacities. The
			' same comparison later yields RT_NG and blocks the stress checks.
			If dw < narray1(n) Or narray2(n) < dw Then
				ndd_500 = -1
			Else
				
				' Get_RS turns the web thickness into a key suffix, for example "300ZE_" & suffix.
				' That entry holds five fields: dTd and dPr (both ÷1000), dlHole, nsDan and naDan.
				' If the entry is missing, the variant is treated as absent from then on.
				s_Hankan = Get_RS(dw)
				
				nReTurns = GetPrivateProfileString("DATA", sDSizes(n) & "_" & s_Hankan, "default", strTemp, strTemp.Capacity, smark_Find)
				sValue = strTemp.ToString
				
				If sValue = "default" Then
					ndd_500 = -1
					nDDND_Flag(n) = 1
				Else
					sValues = sValue.Split("|"c)
					t_R.dTd = Val(sValues(0)) / 1000
					t_R.dPr = Val(sValues(1)) / 1000
					t_R.dlHole = Val(sValues(2))
					t_R.nsDan = CShort(Val(sValues(3)))
					t_R.naDan = CShort(Val(sValues(4)))
					t_R.dOutD = narray3(n) / 1000
					
					' These are dimensionless inputs to the capacity formulas: ring radius over
					' clear web depth, flange thickness over clear web depth, and dTd/tw capped at
					' 5.5. With ratios of 0.2 and 0.06, for example, dTempDouble is (1 − 0.0558) ×
					' 0.2 = 0.18884.
					dAa2 = t_R.R / dh_ring
					dAa4 = dtf / dh_ring
					dh0 = t_R.dTd / dtw
					If dh0 > 5.5 Then dh0 = 5.5
					
					' dA scales the capped dTd/tw by the ratio of ring strength to web strength,
					' so a stronger ring raises dA and the (dA − 1) term in dTempDouble2.
					dA = t_R.F_w / dFw * dh0
					dE = 2 * t_R.dPr / t_R.R + 0.15 * dAa2
					dT = 3.9 * dAa2 * (t_R.dPr / t_R.R - 0.5) + 1#
					dT2 = 12.98 * dAa2 ^ 3 - 2.788 * dAa2 ^ 2 + 1.754 * dAa2 - 0.033
					dTN = dT * ((0.59 * dA - 0.93) * (2 * dAa2) ^ 3 + (-0.16 * dA + 0.25) * (2 * dAa2) ^ 2 + (0.026 * dA + 0.26) * 2 * dAa2)
					dTempDouble = (1 - 0.93 * dAa4) * dAa2
					dTemp = 1 - 0.334 * dTempDouble - 0.064 * dTempDouble ^ 2 - 2.336 * dTempDouble ^ 3
					dTempDouble2 = (dT2 * dE * (dA - 1) + dTemp)
					dTemp3 = 1 + 0.0254 * (t_R.d / dd_ring) - 0.389 * (t_R.d / dd_ring) ^ 2
					dTemp6 = dBe_ring * dtf * (dh_ring + dtf) * dF
					dTemp5 = ((1 / Math.Sqrt(3)) * dh_ring * dtw * dFw)
					' The shear capacity Qhp and flange-moment capacity Mhfp include a 1.1 factor
					' and are taken as absolute values, so a negative formula result still gives a
					' positive capacity.
					t_R.OE_Qhp = Math.Abs(dTemp3 * dTempDouble2 * (1 - 2 * dAa2) * dTemp5) * 1.1
					t_R.OE_Mhfp = Math.Abs((1 - dTN * dh_ring * dtw / (2 * db_ring * dtf)) * dTemp6) * 1.1
					dTemp7 = (dBe_ring * dtf * (dh_ring + dtf) * dF)
					dTemp4 = (1 / 4) * (dh_ring ^ 2 - 4 * (t_R.R + t_R.dPr) ^ 2) * dtw * dFw
					dTemp8 = (t_R.dTd * t_R.dPr * (2 * t_R.R + t_R.dPr) * t_R.F_w)
					'Mhp(cm)
					t_R.OE_Mhp = Math.Abs(dTemp7 + dTemp4 + dTemp8) * 1.1
					
					
					'Mhtp の計算Mhtp1 cm/kN
					dTempM = (dBe_ring * dtf * (dh_ring + dtf) * dF * 1.1)
					dTempMt = (1 - dTN * dh_ring * dtw / 2 / db_ring / dtf) * dTempM
					' Mhtp moves Mhp toward the flange-only moment by 1 − √0.99 ≈ 0.005013 of
					' their gap. For example, Mhp = 100 and dTempMt = 60 give 100 − 0.005013 × 40
					' ≈ 99.80.
					t_R.OE_Mhtp = t_R.OE_Mhp - (1 - Math.Sqrt(0.99)) * (t_R.OE_Mhp - dTempMt)
					
					'「局部座屈」
					t_R.OE_Mhy = 0.87 * t_R.OE_Mhp / 1.1
					' The yield values remove the 1.1 factor and take 0.87 for moments and 0.8 for
					' shear, and long-term values are 2/3 of yield. For example, Mhp 110 gives Mhy
					' 87 and Mhl 58, and Qhp 110 gives Qhy 80 and Qhl about 53.33.
					t_R.OE_Mhfy = 0.87 * t_R.OE_Mhfp / 1.1
					'"Mhty;dEL_Mhty"を追加(06.10.27)
					t_R.OE_Mhty = 0.87 * t_R.OE_Mhtp / 1.1
					
					t_R.OE_Qhy = 0.8 * t_R.OE_Qhp / 1.1
					t_R.OE_Mhl = (2 / 3) * t_R.OE_Mhy
					t_R.OE_Mhfl = (2 / 3) * t_R.OE_Mhfy
					'"Mhtl;dEL_Mhtl"を追加(06.10.27)
					t_R.OE_Mhtl = (2 / 3) * t_R.OE_Mhty
					t_R.OE_Qhl = (2 / 3) * t_R.OE_Qhy
					' Ultimate capacities scale the plastic values (1.1 factor included) by
					' mTeki.dRingMu.
					t_R.OE_Qhu = t_R.OE_Qhp * mTeki.dRingMu
					t_R.OE_Mhfu = t_R.OE_Mhfp * mTeki.dRingMu
					t_R.OE_Mhu = t_R.OE_Mhp * mTeki.dRingMu
					t_R.OE_Mhtu = t_R.OE_Mhtp * mTeki.dRingMu
					
					'束ね梁用データの格納
					dKT_Mhl(n) = t_R.OE_Mhl
					' These per-variant arrays are what Calc_MQ checks against, because t_R's OE_
					' fields are overwritten by each later pass.
					dKT_Mhtl(n) = t_R.OE_Mhtl
					dKT_Mhfl(n) = t_R.OE_Mhfl
					dKT_Qhl(n) = t_R.OE_Qhl
					dKT_Mhy(n) = t_R.OE_Mhy
					dKT_Mhty(n) = t_R.OE_Mhty
					dKT_Mhfy(n) = t_R.OE_Mhfy
					dKT_Qhy(n) = t_R.OE_Qhy
					dKT_Qhp(n) = t_R.OE_Qhp
					dKT_Mhtp(n) = t_R.OE_Mhtp
					dKT_Mhfp(n) = t_R.OE_Mhfp
					dKT_Mhp(n) = t_R.OE_Mhp
					dKT_Qhu(n) = t_R.OE_Qhu
					dKT_Mhtu(n) = t_R.OE_Mhtu
					dKT_Mhfu(n) = t_R.OE_Mhfu
					dKT_Mhu(n) = t_R.OE_Mhu
				End If
			End If
			
			' The key names are stored on t_R before the checks, so each slot carries its own
			' variant's identifiers.
			t_R.sDSizeNS = sDSizes(n)
			t_R.sDSizeNSF = sDSizeNSF
			t_R.sSignENS = smark_hantei
			
			
			'ステージングの検定
			If dd_ring * 1000 > mTeki.dD_1500 Then
				' A section deeper than mTeki.dD_1500 (after ×1000) is a geometric failure for
				' this variant.
				t_R.J01_DD_NG = "DD_NG"
				nD3_NG(n) = 1
				sHanteid(n) = sHanteid(n) & " " & t_R.J01_DD_NG
				ndd_500 = -1
				nMark_Ok = 0
			Else
				t_R.J01_DD_NG = "OK"
			End If
			
			' The axial check records the total stress on t_H before comparing. A zero dJikuForce
			' means nothing to check and gives "-", while a stress below dJikuForce gives N_NG.
			If t_H.inH.nchkJikuForce = 1 Then
				
				t_H.inH.dTotalStress_01 = Get_TotalStress_01(t_H)
				If t_H.inH.dJikuForce = 0 Then
					t_R.J12_N_NG = "-"
				Else
					If t_H.inH.dTotalStress_01 < t_H.inH.dJikuForce Then
						t_R.J12_N_NG = "N_NG"
						nJikuforceNG(n) = 1
						sHanteid(n) = sHanteid(n) & " " & t_R.J12_N_NG
						ndd_500 = -1
						nMark_Ok = 0
					Else
						t_R.J12_N_NG = "OK"
					End If
				End If
			Else
				t_R.J12_N_NG = "-"
			End If
			
			' The clear web depth over tw is graded against 60, 65 and 71 × √(235/dFw) into
			' classes 0–3, and each class passes only when its mTeki switch is 1. For dFw = 325
			' the factor is about 0.850, so the class-0 limit is about 51.0.
			t_R.J02_HFT_NG = "NG"
			bl_flag = ((dd_ring - dtf * 2) / dtw)
			If bl_flag <= 60 * Math.Sqrt(235 / dFw) Then
				dA_dash = 0
				If mTeki.nchkFA = 1 Then
					t_R.J02_HFT_NG = "OK"
				End If
			Else
				If bl_flag <= 65 * Math.Sqrt(235 / dFw) Then
					dA_dash = 1
					If mTeki.nchkFB = 1 Then
						t_R.J02_HFT_NG = "OK"
					End If
				Else
					If bl_flag <= 71 * Math.Sqrt(235 / dFw) Then
						dA_dash = 2
						If mTeki.nchkFC = 1 Then
							t_R.J02_HFT_NG = "OK"
						End If
					Else
						dA_dash = 3
						If mTeki.nchkFD = 1 Then
							t_R.J02_HFT_NG = "OK"
						End If
					End If
				End If
			End If
			
			If t_R.J02_HFT_NG = "NG" Then
				nD2_NG(n) = 1
			End If
			
			' Three clearance tests run in sequence, and any failure gives RA_NG. First, d must
			' not exceed dd_ring·n2D/nD3. Second, the outer diameter plus twice (fillet − (naDan −
			' nsDan) × 0.006) must fit the clear web depth. Third, the outer diameter plus 0.014
			' must fit it.
			If (t_R.d * 1000) > ((dd_ring * 1000) * mTeki.n2D / mTeki.nD3) Then
				t_R.J03_RA_NG = "RA_NG"
				sHanteid(n) = sHanteid(n) & " " & t_R.J03_RA_NG
				ndd_500 = -1
				nMark_Ok = 0
			Else
				If (t_R.dOutD + (df_ring - (t_R.naDan - t_R.nsDan) * 0.006) * 2) > (dd_ring - dtf * 2) Then
					t_R.J03_RA_NG = "RA_NG"
					sHanteid(n) = sHanteid(n) & " " & t_R.J03_RA_NG
					ndd_500 = -1
					nMark_Ok = 0
				Else
					If (t_R.dOutD + 0.014) > (dd_ring - dtf * 2) Then
						t_R.J03_RA_NG = "RA_NG"
						sHanteid(n) = sHanteid(n) & " " & t_R.J03_RA_NG
						ndd_500 = -1
						nMark_Ok = 0
					Else
						t_R.J03_RA_NG = "OK"
					End If
				End If
			End If
			
			If t_R.J03_RA_NG = "RA_NG" Then
				nSy_NG(n) = 1
			End If
			
			'(5)接続部
			Call Get_E_NG_E1_E2(dE_L, dE_R, dE1, dE2, dd_ring, (t_R.d), t_R.dOutD, df_ring, dtf, t_R.naDan, t_R.nsDan, (t_H.inH.indexSyubetu))
			
			' The allowed range for t_R.E comes from Get_E_NG_E1_E2. fInsosei 1 or 2 uses dE1 to
			' dE2 and records those limits on t_R, while any other value uses dE_L to dE_R and
			' zeroes the recorded limits.
			Select Case t_R.fInsosei
				Case 1, 2
					If t_R.E < dE1 Or dE2 < t_R.E Then
						t_R.J06_E_NG = "E_NG"
						sHanteid(n) = sHanteid(n) & " " & t_R.J06_E_NG
						t_R.dInsoE1 = dE1
						t_R.dInsoE2 = dE2
					Else
						t_R.J06_E_NG = "OK"
					End If
				Case Else
					If t_R.E < dE_L Or dE_R < t_R.E Then
						t_R.J06_E_NG = "E_NG"
						sHanteid(n) = sHanteid(n) & " " & t_R.J06_E_NG
						t_R.dInsoE1 = 0
						t_R.dInsoE2 = 0
					Else
						t_R.J06_E_NG = "OK"
					End If
			End Select
			
			If t_R.J06_E_NG = "E_NG" Then
				nE_NG(n) = 1
			End If
			
			' l_cmin and r_cmin are the ring centre's distances to the left and right ends of
			' iLS/1000. Each is compared with the clearance required by the end detail its
			' nSetugou code selects.
			nLH_Ok = 0
			nL_N = 0
			nR_N = 0
			l_cmin = t_R.Lh
			r_cmin = t_H.inH.iLS / 1000 - t_R.Lh
			With t_H.inH
				' The PP30 clearance is half the end length plus 90 plus dPP_30. For example, iLL1
				' = 200 and dPP_30 = 30 give 220, and the ring passes when l_cmin ≥ 0.22 +
				' dOutD/2.
				dPP2_L = (.iLL1 / 2) + 10 + 40 + 40 + mTeki.dPP_30
				dPP2_R = (.iLL2 / 2) + 10 + 40 + 40 + mTeki.dPP_30
				Select Case .nSetugou
					Case 0, 1, 2, 3, 4, 5, 6, 7, 16, 17
						'ＬＨの設置間隔の検討
						If (dd_ring * 1000) <= mTeki.dd_600 Then
							If l_cmin < (.hL1 / 1000 + 0.25 + t_R.d / 2) Then
								nL_N = 1
							End If
						Else
							If l_cmin < (.hL1 / 1000 + dd_ring / 3 + t_R.d / 2) Then
								nL_N = 1
							End If
						End If
					Case 8, 9, 10, 11, 12, 13, 14, 15
						'ＰＰ30の設置間隔の検討
						If l_cmin < (dPP2_L / 1000 + (t_R.dOutD / 2)) Then
							nL_N = 2
						End If
					Case 18, 19
						'ＰＰ30の設置間隔の検討
						If l_cmin < (mTeki.dPP_30 / 1000 + (t_R.dOutD / 2)) Then
							nL_N = 2
						End If
				End Select
				
				Select Case .nSetugou
					Case 0, 1, 2, 3, 8, 9, 10, 11, 18, 19
						'ＬＨの設置間隔の検討
						If (dd_ring * 1000) <= mTeki.dd_600 Then
							If r_cmin < (.hL2 / 1000 + 0.25 + t_R.d / 2) Then
								nR_N = 1
							End If
						Else
							If r_cmin < (.hL2 / 1000 + dd_ring / 3 + t_R.d / 2) Then
								nR_N = 1
							End If
						End If
					Case 4, 5, 6, 7, 12, 13, 14, 15
						'ＰＰ30の設置間隔の検討
						If r_cmin < (dPP2_R / 1000 + (t_R.dOutD / 2)) Then
							nR_N = 2
						End If
					Case 16, 17
						'ＰＰ30の設置間隔の検討
						If r_cmin < (mTeki.dPP_30 / 1000 + (t_R.dOutD / 2)) Then
							nR_N = 2
						End If
				End Select
			End With
			
			' Code 2 (PP30) is a hard failure that also clears nMark_Ok. Code 1 (LH) only records
			' LH_NG, except in pass ZS, where it also sets ndd_500.
			Select Case n
				Case 0
					If nL_N = 0 And nR_N = 0 Then
						t_R.J07_LH_NG = "OK"
					Else
						If nL_N = 2 Or nR_N = 2 Then
							t_R.J07_LH_NG = "LH_NG"
							sHanteid(n) = sHanteid(n) & " " & t_R.J07_LH_NG
							ndd_500 = -1
							nMark_Ok = 0
						Else
							If nL_N = 1 Or nR_N = 1 Then
								t_R.J07_LH_NG = "LH_NG"
								sHanteid(n) = sHanteid(n) & " " & t_R.J07_LH_NG
							End If
						End If
					End If
					If t_R.J07_LH_NG = "LH_NG" Then
						nNs_NG(n) = 1
					End If
				Case 1
					If nL_N = 0 And nR_N = 0 Then
						t_R.J07_LH_NG = "OK"
					Else
						If nL_N = 2 Or nR_N = 2 Then
							t_R.J07_LH_NG = "LH_NG"
							sHanteid(n) = sHanteid(n) & " " & t_R.J07_LH_NG
							ndd_500 = -1
							nMark_Ok = 0
						Else
							If nL_N = 1 Or nR_N = 1 Then
								t_R.J07_LH_NG = "LH_NG"
								sHanteid(n) = sHanteid(n) & " " & t_R.J07_LH_NG
							End If
						End If
					End If
					If t_R.J07_LH_NG = "LH_NG" Then
						nNs_NG(n) = 1
					End If
				Case 2
					If nL_N = 0 And nR_N = 0 Then
						t_R.J07_LH_NG = "OK"
					Else
						If nL_N = 2 Or nR_N = 2 Then
							t_R.J07_LH_NG = "LH_NG"
							sHanteid(n) = sHanteid(n) & " " & t_R.J07_LH_NG
							ndd_500 = -1
							nMark_Ok = 0
						Else
							If nL_N = 1 Or nR_N = 1 Then
								t_R.J07_LH_NG = "LH_NG"
								sHanteid(n) = sHanteid(n) & " " & t_R.J07_LH_NG
								ndd_500 = -1
							End If
						End If
					End If
			End Select
			
			If t_R.J07_LH_NG = "LH_NG" Then
				nNs_NG(n) = 1
			End If
			
			' Interference compares the ring span Lh ± dOutD/2 with a window of ±(90 +
			' dPP_30)/1000 around each joint line. For example, iL5 = 1000 and dPP_30 = 30 give a
			' window of 0.88–1.12, so a span of 0.55–0.85 clears it.
			nLH_Ok = 0
			Select Case t_H.inH.nSetugou
				Case 0, 1, 2, 3, 4, 5, 6, 7, 16, 17
					If t_H.inH.iL5 > 0 Then
						nLH_Ok = 1
						l_leng = (t_H.inH.iL5 - (90 + mTeki.dPP_30)) / 1000
						r_leng = (t_H.inH.iL5 + (90 + mTeki.dPP_30)) / 1000
						l_start = t_R.Lh - (t_R.dOutD / 2)
						r_start = t_R.Lh + (t_R.dOutD / 2)
						If r_start <= l_leng Or r_leng <= l_start Then
							
						Else
							'干渉あり
							nLH_Ok = -1
						End If
					End If
			End Select
			
			' The right joint is examined only when the left one gave no interference, so a single
			' overlap is enough for JJ_AL.
			If nLH_Ok = 0 Or nLH_Ok = 1 Then
				Select Case t_H.inH.nSetugou
					Case 0, 1, 2, 3, 8, 9, 10, 11, 18, 19
						If t_H.inH.iL6 > 0 Then
							nLH_Ok = 1
							l_leng = t_H.inH.iLS / 1000 - (t_H.inH.iL6 + (90 + mTeki.dPP_30)) / 1000
							r_leng = t_H.inH.iLS / 1000 - (t_H.inH.iL6 - (90 + mTeki.dPP_30)) / 1000
							l_start = t_R.Lh - t_R.dOutD / 2
							r_start = t_R.Lh + t_R.dOutD / 2
							If r_start <= l_leng Or r_leng <= l_start Then
								
							Else
								'干渉あり
								nLH_Ok = -1
							End If
						End If
				End Select
			End If
			
			' JJ_AL and "-" are only recorded; they add nothing to the variant's sHanteid text.
			Select Case nLH_Ok
				Case -1
					t_R.J11_JJ_AL = "JJ_AL"
				Case 0
					t_R.J11_JJ_AL = "-"
				Case 1
					t_R.J11_JJ_AL = "OK"
			End Select
			
			If t_R.J11_JJ_AL = "JJ_AL" Then
				nC_Ok(n) = 1
			End If
			
			' RT_NG repeats the web-thickness range test. Only a variant inside the range reaches
			' the stress checks, and a failing variant leaves the J13–J15 fields as earlier passes
			' set them.
			If dw < narray1(n) Or narray2(n) < dw Then
				t_R.J05_RT_NG = "RT_NG"
				nKTrD(n) = 1
				sHanteid(n) = sHanteid(n) & " " & t_R.J05_RT_NG
				ndd_500 = -1
			Else
				t_R.J05_RT_NG = "OK"
				'検定作業
				If t_R.nInpStress = 1 Then
					dInMhl = t_R.inpMhl
					dInQhl = t_R.inpQhl
					dInMhy1 = t_R.inpMhy1
					dInMhy2 = t_R.inpMhy2
					dInQhy1 = t_R.inpQhy1
					dInQhy2 = t_R.inpQhy2
					dInMhp1 = t_R.inpMhp1
					dInMhp2 = t_R.inpMhp2
					dInQhp1 = t_R.inpQhp1
					dInQhp2 = t_R.inpQhp2
					dInMhu1 = t_R.inpMhu1
					dInMhu2 = t_R.inpMhu2
					dInQhu1 = t_R.inpQhu1
					dInQhu2 = t_R.inpQhu2
				Else
					dInMhl = t_R.OH_dMhl
					dInQhl = t_R.OH_dQhl
					dInMhy1 = t_R.OH_dMhy1
					dInMhy2 = t_R.OH_dMhy2
					dInQhy1 = t_R.OH_dQhy1
					dInQhy2 = t_R.OH_dQhy2
					dInMhp1 = t_R.OH_dMhp1
					dInMhp2 = t_R.OH_dMhp2
					dInQhp1 = t_R.OH_dQhp1
					dInQhp2 = t_R.OH_dQhp2
					dInMhu1 = t_R.OH_dMhu1
					dInMhu2 = t_R.OH_dMhu2
					dInQhu1 = t_R.OH_dQhu1
					dInQhu2 = t_R.OH_dQhu2
				End If
				
				Dim nMQ As Integer
				'長期検定
				nMQ = Calc_MQ(dKT_Mhl(n), dKT_Mhtl(n), dKT_Mhfl(n), dKT_Qhl(n), dInQhl, dInMhl)
				Select Case nMQ
					Case 0
						t_R.J13_L_NG = "OK"
						t_R.fsOE_Tyouki = "OK"
					Case Else
						t_R.J13_L_NG = "L_NG"
						sHanteid(n) = sHanteid(n) & " " & t_R.J13_L_NG
						ndd_500 = -1
						nLOF = -1
						t_R.fsOE_Tyouki = "NG"
				End Select
				
				' nLT_NG is 1 on L_NG, 0 on OK and −1 otherwise. Only 1 counts against the variant
				' in nLoop below.
				Select Case t_R.J13_L_NG
					Case "L_NG"
						nLT_NG(n) = 1
					Case "OK"
						nLT_NG(n) = 0
					Case Else
						nLT_NG(n) = -1
				End Select
				
				' Which short-term cases are checked depends on indexSyubetu: 0 checks both
				' demands for codes 0–11; 1 checks both for codes 0–15 when Is_EntyokuHari("B") =
				' 1; 2 checks a single side for cantilever codes.
				Select Case t_H.inH.indexSyubetu
					Case 0
						Select Case t_H.inH.nSetugou
							Case 0, 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11
								nMQ = Calc_MQ(dKT_Mhy(n), dKT_Mhty(n), dKT_Mhfy(n), dKT_Qhy(n), dInQhy1, dInMhy1)
								If nMQ = 0 Then
									t_R.fsOE_Tanki1 = "OK"
								Else
									t_R.fsOE_Tanki1 = "NG"
								End If
								
								nMQ = Calc_MQ(dKT_Mhy(n), dKT_Mhty(n), dKT_Mhfy(n), dKT_Qhy(n), dInQhy2, dInMhy2)
								If nMQ = 0 Then
									t_R.fsOE_Tanki2 = "OK"
								Else
									t_R.fsOE_Tanki2 = "NG"
								End If
								
								If t_R.fsOE_Tanki1 = "NG" Or t_R.fsOE_Tanki2 = "NG" Then
									t_R.J14_S_NG = "S_NG"
									sHanteid(n) = sHanteid(n) & " " & t_R.J14_S_NG
									ndd_500 = -1
									nLOF = -1
								Else
									t_R.J14_S_NG = "OK"
								End If
							Case Else
								t_R.J14_S_NG = "-"
								t_R.fsOE_Tanki1 = "-"
								t_R.fsOE_Tanki2 = "-"
						End Select
					Case 1
						Select Case t_H.inH.nSetugou
							Case 0, 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15
								If Is_EntyokuHari("B") = 1 Then
									
									nMQ = Calc_MQ(dKT_Mhy(n), dKT_Mhty(n), dKT_Mhfy(n), dKT_Qhy(n), dInQhy1, dInMhy1)
									If nMQ = 0 Then
										t_R.fsOE_Tanki1 = "OK"
									Else
										t_R.fsOE_Tanki1 = "NG"
									End If
									
									nMQ = Calc_MQ(dKT_Mhy(n), dKT_Mhty(n), dKT_Mhfy(n), dKT_Qhy(n), dInQhy2, dInMhy2)
									If nMQ = 0 Then
										t_R.fsOE_Tanki2 = "OK"
									Else
										t_R.fsOE_Tanki2 = "NG"
									End If
									
									If t_R.fsOE_Tanki1 = "NG" Or t_R.fsOE_Tanki2 = "NG" Then
										t_R.J14_S_NG = "S_NG"
										sHanteid(n) = sHanteid(n) & " " & t_R.J14_S_NG
										ndd_500 = -1
										nLOF = -1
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
							' Codes 16–17 check only demand 1 and codes 18–19 only demand 2, and
							' only when Is_EntyokuCanti gives a positive result; the other side is
							' recorded as "-".
							Case 16, 17
								If Is_EntyokuCanti(t_H.iL0) > 0 Then
									nMQ = Calc_MQ(dKT_Mhy(n), dKT_Mhty(n), dKT_Mhfy(n), dKT_Qhy(n), dInQhy1, dInMhy1)
									If nMQ = 0 Then
										t_R.fsOE_Tanki1 = "OK"
									Else
										t_R.fsOE_Tanki1 = "NG"
									End If
									
									If t_R.fsOE_Tanki1 = "NG" Then
										t_R.J14_S_NG = "S_NG"
										sHanteid(n) = sHanteid(n) & " " & t_R.J14_S_NG
										ndd_500 = -1
										nLOF = -1
									Else
										t_R.J14_S_NG = "OK"
									End If
									t_R.fsOE_Tanki2 = "-"
								Else
									t_R.J14_S_NG = "-"
									t_R.fsOE_Tanki1 = "-"
									t_R.fsOE_Tanki2 = "-"
								End If
							Case 18, 19
								If Is_EntyokuCanti(t_H.iL0) > 0 Then
									nMQ = Calc_MQ(dKT_Mhy(n), dKT_Mhty(n), dKT_Mhfy(n), dKT_Qhy(n), dInQhy2, dInMhy2)
									If nMQ = 0 Then
										t_R.fsOE_Tanki2 = "OK"
									Else
										t_R.fsOE_Tanki2 = "NG"
									End If
									
									If t_R.fsOE_Tanki2 = "NG" Then
										t_R.J14_S_NG = "S_NG"
										sHanteid(n) = sHanteid(n) & " " & t_R.J14_S_NG
										ndd_500 = -1
										nLOF = -1
									Else
										t_R.J14_S_NG = "OK"
									End If
									t_R.fsOE_Tanki1 = "-"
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
				End Select
				
				' "-" maps to −1, so a skipped short-term check never blocks the variant in nLoop.
				Select Case t_R.J14_S_NG
					Case "S_NG"
						nS_NG(n) = 1
					Case "-"
						nS_NG(n) = -1
					Case Else
						nS_NG(n) = 0
				End Select
				
				' Ultimate checks run only for indexSyubetu 0 with mTeki.nchkMp = 1 and codes
				' 0–11; every other case records "-".
				If t_H.inH.indexSyubetu = 0 Then
					'鉛直基本荷重時
					If mTeki.nchkMp = 1 Then
						Select Case t_H.inH.nSetugou
							Case 0, 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11
								nMQ = Calc_MQ(dKT_Mhp(n), dKT_Mhtp(n), dKT_Mhfp(n), dKT_Qhp(n), dInQhp1, dInMhp1)
								If nMQ = 0 Then
									t_R.fsOE_Syuukyoku1 = "OK"
								Else
									t_R.fsOE_Syuukyoku1 = "NG"
								End If
								
								nMQ = Calc_MQ(dKT_Mhp(n), dKT_Mhtp(n), dKT_Mhfp(n), dKT_Qhp(n), dInQhp2, dInMhp2)
								If nMQ = 0 Then
									t_R.fsOE_Syuukyoku2 = "OK"
								Else
									t_R.fsOE_Syuukyoku2 = "NG"
								End If
								
								If t_R.fsOE_Syuukyoku1 = "NG" Or t_R.fsOE_Syuukyoku2 = "NG" Then
									t_R.J15_U_NG = "U_NG"
									sHanteid(n) = sHanteid(n) & " " & t_R.J15_U_NG
									ndd_500 = -1
									nLOF = -1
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
				
				Select Case t_R.J15_U_NG
					Case "U_NG"
						nU_NG(n) = 1
					Case "-"
						nU_NG(n) = -1
					Case Else
						nU_NG(n) = 0
				End Select
				
				' The upper-ultimate check is optional and uses the OH_ u stresses together with
				' the dRingMu-scaled capacities. Its result adds to sHanteid but is not part of
				' nLoop.
				If mTeki.nchkSaidaiMu = 0 Then
					t_R.J15_U2_NG = "-"
				Else
					If t_H.inH.indexSyubetu = 0 Then
						If mTeki.nchkMp = 1 Then
							Select Case t_H.inH.nSetugou
								Case 0, 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11
									nMQ = Calc_MQ(dKT_Mhu(n), dKT_Mhtu(n), dKT_Mhfu(n), dKT_Qhu(n), dInQhu1, dInMhu1)
									If nMQ = 0 Then
										t_R.fsOEu_Syuukyoku1 = "OK"
									Else
										t_R.fsOEu_Syuukyoku1 = "NG"
									End If
									
									nMQ = Calc_MQ(dKT_Mhu(n), dKT_Mhtu(n), dKT_Mhfu(n), dKT_Qhu(n), dInQhu2, dInMhu2)
									If nMQ = 0 Then
										t_R.fsOEu_Syuukyoku2 = "OK"
									Else
										t_R.fsOEu_Syuukyoku2 = "NG"
									End If
									
									If t_R.fsOEu_Syuukyoku1 = "NG" Or t_R.fsOEu_Syuukyoku2 = "NG" Then
										t_R.J15_U2_NG = "U2_NG"
										sHanteid(n) = sHanteid(n) & " " & t_R.J15_U2_NG
										ndd_500 = -1
										nLOF = -1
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
					Else
						t_R.J15_U2_NG = "-"
						t_R.fsOEu_Syuukyoku1 = "-"
						t_R.fsOEu_Syuukyoku2 = "-"
					End If
					
					Select Case t_R.J15_U2_NG
						Case "U2_NG"
							nU2_NG(n) = 1
						Case "-"
							nU2_NG(n) = -1
						Case Else
							nU2_NG(n) = 0
					End Select
				End If
				
				t_R.J16_NA_NG = "-"
			End If
			
' Every pass, including an absent one, ends here and stores t_R in its variant's slot. The final
' selection reassigns t_R from one of these slots.
Get_Next_Ring: 
			Select Case n
				Case 0
					t_R_E = t_R
				Case 1
					t_R_N = t_R
				Case 2
					t_R_S = t_R
			End Select
		Next n
		
		' Any geometric or preset NG for a variant sets nD3_N*, which later makes bNG false.
		If nHM_NG(0) + nL_NG(0) + nD3_NG(0) + nSy_NG(0) + nHt_NG(0) + nE_NG(0) + nNs_NG(0) > 0 Then
			nD3_N0 = 1
		End If
		
		If nHM_NG(1) + nL_NG(1) + nD3_NG(1) + nSy_NG(1) + nHt_NG(1) + nE_NG(1) + nNs_NG(1) > 0 Then
			nD3_N1 = 1
		End If
		
		If nHM_NG(2) + nL_NG(2) + nD3_NG(2) + nSy_NG(2) + nHt_NG(2) + nE_NG(2) + nNs_NG(2) > 0 Then
			nD3_N2 = 1
		End If
		
		' nLoop is 1 only when the variant was found and none of its long-term, short-term or
		' ultimate flags is 1.
		If nDDND_Flag(0) = 1 Then
			nLoop_E = 0
		Else
			If nLT_NG(0) <> 1 And nS_NG(0) <> 1 And nU_NG(0) <> 1 Then
				nLoop_E = 1
			Else
				nLoop_E = 0
			End If
		End If
		
		If nDDND_Flag(1) = 1 Then
			nLoop_N = 0
		Else
			If nLT_NG(1) <> 1 And nS_NG(1) <> 1 And nU_NG(1) <> 1 Then
				nLoop_N = 1
			Else
				nLoop_N = 0
			End If
		End If
		
		If nDDND_Flag(2) = 1 Then
			nLoop_S = 0
		Else
			If nLT_NG(2) <> 1 And nS_NG(2) <> 1 And nU_NG(2) <> 1 Then
				nLoop_S = 1
			Else
				nLoop_S = 0
			End If
		End If
		
		'リング径のNGを確認
		bRT_E = False
		bKT_E = False
		bNG_E = False
		bRT_N = False
		bKT_N = False
		bNG_N = False
		bRT_S = False
		bKT_S = False
		bNG_S = False
		
		' For each found variant there are three booleans: bRT for web thickness in range, bKT for
		' stress checks passed, and bNG for no geometric NG. An absent variant keeps all three
		' False.
		If nDDND_Flag(0) = 0 Then
			If nKTrD(0) = 0 Then bRT_E = True
			If nLoop_E = 1 Then bKT_E = True
			If nD3_N0 <> 1 Then bNG_E = True
		End If
		
		If nDDND_Flag(1) = 0 Then
			If nKTrD(1) = 0 Then bRT_N = True
			If nLoop_N = 1 Then bKT_N = True
			If nD3_N1 <> 1 Then bNG_N = True
		End If
		
		If nDDND_Flag(2) = 0 Then
			If nKTrD(2) = 0 Then bRT_S = True
			If nLoop_S = 1 Then bKT_S = True
			If nD3_N2 <> 1 Then bNG_S = True
		End If
		
		'【32】NS部材の最適選定条件の追加
		If mKankyou.nchkSType = 1 And t_R.n_SType <> 0 Then
			' When nchkSType is on and t_R.n_SType is nonzero, the variant is forced: 1 gives ZS,
			' 2 gives ZN, and anything else gives ZE.
			Select Case t_R.n_SType
				Case 1
					sKSINS = "ZS"
				Case 2
					sKSINS = "ZN"
				Case Else
					sKSINS = "ZE"
			End Select
		Else
			' FN_WAO is applied to E, then N, then S. E results 2 or 4 give ZE. Results 1 or 3
			' defer to N, where 2 or 4 give ZN, 1 gives ZS, and 3 defers to S, whose codes 1–4 all
			' give ZS. Any other code leaves sKSINS empty.
			Select Case FN_WAO(bRT_E, bNG_E, bKT_E)
				Case 1
					Select Case FN_WAO(bRT_N, bNG_N, bKT_N)
						Case 1
							sKSINS = "ZS"
						Case 2
							sKSINS = "ZN"
						Case 3
							Select Case FN_WAO(bRT_S, bNG_S, bKT_S)
								Case 1
									sKSINS = "ZS"
								Case 2
									sKSINS = "ZS"
								Case 3
									sKSINS = "ZS"
								Case 4
									sKSINS = "ZS"
							End Select
						Case 4
							sKSINS = "ZN"
					End Select
				Case 2
					sKSINS = "ZE"
				Case 3
					Select Case FN_WAO(bRT_N, bNG_N, bKT_N)
						Case 1
							sKSINS = "ZS"
						Case 2
							sKSINS = "ZN"
						Case 3
							Select Case FN_WAO(bRT_S, bNG_S, bKT_S)
								Case 1
									sKSINS = "ZS"
								Case 2
									sKSINS = "ZS"
								Case 3
									sKSINS = "ZS"
								Case 4
									sKSINS = "ZS"
							End Select
						Case 4
							sKSINS = "ZN"
					End Select
				Case 4
					sKSINS = "ZE"
			End Select
		End If
		
' Both the early jump and the normal path arrive here. On the jump sKSINS is still unset, so the
' Case Else branch applies.
S_Mp: 
		'検定表のＯＫ、ＮＧを決める
		Select Case sKSINS
			Case "ZE"
				' t_R becomes the chosen variant's stored state. sHantei gets that variant's NG
				' text, which starts with a space, for example " H_NG LH_NG", or "OK" when nothing
				' failed.
				t_R = t_R_E
				If sHanteid(0) <> "" Then
					t_R.sHantei = sHanteid(0)
				Else
					t_R.sHantei = "OK"
				End If
			Case "ZN"
				t_R = t_R_N
				If sHanteid(1) <> "" Then
					t_R.sHantei = sHanteid(1)
				Else
					t_R.sHantei = "OK"
				End If
			Case "ZS"
				t_R = t_R_S
				If sHanteid(2) <> "" Then
					t_R.sHantei = sHanteid(2)
				Else
					t_R.sHantei = "OK"
				End If
			' With no variant chosen, t_R keeps its current state, which is the ZS pass after the
			' loop or the pre-loop state after the jump, and reports variant 0's text.
			Case Else
				If sHanteid(0) <> "" Then
					t_R.sHantei = sHanteid(0)
				Else
					t_R.sHantei = "OK"
				End If
		End Select
		
		
		'強軸のリング断面の補強計算-----計算長期 5/20追加
		dtemp_TKTYh = Calc_tKTY(t_R.OE_Mhl, t_R.OE_Mhtl, t_R.OE_Mhfl, t_R.OE_Qhl, dInQhl)
		'大梁の長期応力に対する検定比※鉛直成分※5/19変更
		t_R.dLMKT = System.Math.Round(dInMhl / dtemp_TKTYh * 100) / 100 '断面算定表「- 1.長期荷重時」用
		'大梁の長期応力に対する検定比※水平成分※5/19変更
		t_R.dLQKT = System.Math.Round(dInQhl / t_R.OE_Qhl * 100) / 100
		
		'------------強軸の補強山形検討-----短期 NS 20081211追加
		dtemp_TKTYh = Calc_tKTY(t_R.OE_Mhy, t_R.OE_Mhty, t_R.OE_Mhfy, t_R.OE_Qhy, dInQhy1)
		'ブラケットだけで負担できる場合 '大梁の短期応力に対する検定比※鉛直成分※5/19変更
		t_R.dSMKT1 = System.Math.Round(dInMhy1 / dtemp_TKTYh * 100) / 100 ' 短期ＮＳの断面算定用
		
		' Each ratio divides a demand by a capacity, Calc_tKTY's result for moments and Qh* for
		' shear, then rounds to two decimals with Math.Round, which rounds halves to even: 0.125
		' gives 12.5, then 12, then 0.12. Demands come from the dIn* values last assigned in the
		' loop.
		dtemp_TKTYh = Calc_tKTY(t_R.OE_Mhy, t_R.OE_Mhty, t_R.OE_Mhfy, t_R.OE_Qhy, dInQhy2)
		'ブラケットでは足りない場合 '大梁の短期応力に対する検定比※鉛直成分※5/19変更
		t_R.dSMKT2 = System.Math.Round(dInMhy2 / dtemp_TKTYh * 100) / 100 ' 短期ＮＳの断面算定用
		
		'大梁の短期応力に対する検定比※水平成分※5/19変更
		t_R.dSQKT1 = System.Math.Round(dInQhy1 / t_R.OE_Qhy * 100) / 100
		t_R.dSQKT2 = System.Math.Round(dInQhy2 / t_R.OE_Qhy * 100) / 100
		
		'------------強軸の補強山形検討-----終局 NS 20110211追加
		dtemp_TKTYh = Calc_tKTY(t_R.OE_Mhp, t_R.OE_Mhtp, t_R.OE_Mhfp, t_R.OE_Qhp, dInQhp1)
		' The ultimate ratios use the chosen variant's plastic capacities OE_Mhp, OE_Mhtp, OE_Mhfp
		' and OE_Qhp against demands 1 and 2.
		t_R.dEMKT1 = System.Math.Round(dInMhp1 / dtemp_TKTYh * 100) / 100
		
		dtemp_TKTYh = Calc_tKTY(t_R.OE_Mhp, t_R.OE_Mhtp, t_R.OE_Mhfp, t_R.OE_Qhp, dInQhp2)
		t_R.dEMKT2 = System.Math.Round(dInMhp2 / dtemp_TKTYh * 100) / 100
		
		'大梁の終局応力に対する検定比※水平成分※5/19変更
		t_R.dEQKT1 = System.Math.Round(dInQhp1 / t_R.OE_Qhp * 100) / 100
		t_R.dEQKT2 = System.Math.Round(dInQhp2 / t_R.OE_Qhp * 100) / 100
		
		'------------------上方------------------
		'------ 20110211修正
		dtemp_TKTYh = Calc_tKTY(t_R.OE_Mhu, t_R.OE_Mhtu, t_R.OE_Mhfu, t_R.OE_Qhu, dInQhu1)
		' The upper ratios use the dRingMu-scaled capacities and the u demands, which come from
		' the OH_dMhu and OH_dQhu fields when nInpStress is not 1.
		t_R.duMKT1 = System.Math.Round(dInMhu1 / dtemp_TKTYh * 100) / 100
		
		dtemp_TKTYh = Calc_tKTY(t_R.OE_Mhu, t_R.OE_Mhtu, t_R.OE_Mhfu, t_R.OE_Qhu, dInQhu2)
		t_R.duMKT2 = System.Math.Round(dInMhu2 / dtemp_TKTYh * 100) / 100
		
		'大梁の上方終局応力に対する検定比※水平成分（Ｑhu）※5/19変更
		t_R.duQKT1 = System.Math.Round(dInQhu1 / t_R.OE_Qhu * 100) / 100
		t_R.duQKT2 = System.Math.Round(dInQhu2 / t_R.OE_Qhu * 100) / 100
		
	End Sub
	
End Module
