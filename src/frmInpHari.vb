Partial Public Class frmInpHari
    Inherits System.Windows.Forms.Form

    Friend WithEvents lstSort As ListBox
    Friend WithEvents btnDelRing As Button
    Friend WithEvents btnRingDetail As Button
    ''' <summary>
    ''' Grid values are held in millimetres and divided by 1000 on read. Column 0 is the ring
    ''' number, 1 the d text, 2 the pitch, 3 the absolute position, 4 E and 6 the options in its
    ''' tooltip. Columns 7 to 9 hold results, 15 the "★" flag, 16 to 29 the entered stresses and
    ''' num_30_sRingType the ring type.
    ''' </summary>
    Friend WithEvents dgvRing As DataGridView

    '2024.11.06項目の番号を定数化 Start
    ' 種類
    Private Const num_10_Fusaiyou As Integer = 10
    ' 前フランジ間
    Private Const num_17_Qhl As Integer = 17
    ' 管台①
    Private Const num_18_Mhy1 As Integer = 18
    ''' <summary>
    ''' Each item has an M column and a Q column, read in M,Q order across columns 16 to 29.
    ''' </summary>
    Private Const num_19_Qhy1 As Integer = 19
    ' 管台②
    Private Const num_20_Mhy2 As Integer = 20
    Private Const num_21_Qhy2 As Integer = 21
    ' 管台③
    Private Const num_22_Mhp1 As Integer = 22
    Private Const num_23_Qhp1 As Integer = 23
    ' 管台④
    Private Const num_24_Mhp2 As Integer = 24
    Private Const num_25_Qhp2 As Integer = 25
    ' 管台⑤
    Private Const num_26_Mhu1 As Integer = 26
    Private Const num_27_Qhu1 As Integer = 27
    ' 管台⑥
    Private Const num_28_Mhu2 As Integer = 28
    Private Const num_29_Qhu2 As Integer = 29
    ' リング種類
    Private Const num_30_sRingType As Integer = 30
    ' 2024.11.06項目の番号を定数化 End

    Private Function Get_Ring(ByVal nDelRows As Single) As Integer 'OK/NG/Err=n
        ' A positive nDelRows is a 1-based grid row number, so row nDelRows-1 is removed before
        ' any row is read. The same flag later triggers the full re-check and redisplay at the
        ' end. Zero or less leaves the grid untouched.
        If nDelRows > 0 Then
            dgvRing.Rows.RemoveAt(nDelRows - 1)
        End If
        Dim sG, sS As String
        Dim jD As Double
        Dim Lh, E As Double
        Dim inpMhl As Double
        Dim inpQhl As Double
        Dim inpMhy1 As Double
        Dim inpQhy1 As Double
        Dim inpMhy2 As Double
        Dim inpQhy2 As Double
        Dim inpMhp1 As Double
        Dim inpQhp1 As Double
        Dim inpMhp2 As Double
        Dim inpQhp2 As Double
        Dim inpMhu1 As Double
        Dim inpQhu1 As Double
        Dim inpMhu2 As Double
        Dim inpQhu2 As Double

        ' The ring count is reset to 0 and the arrays are rebuilt, so index 0 of mRing stays
        ' unused. Rings are stored from index 1 upward.
        iH.nRing = 0
        ReDim iH.mRing(iH.nRing)
        ReDim iH.mZone(39)

        Dim sDelRows As String = ""

        Dim i, j As Short
        For i = 0 To dgvRing.RowCount - 1
            Dim nNullsG As Short = 0
            Dim nNullsT As Short = 0
            Dim nNullsS As Short = 0
            Dim nNullsE As Short = 0
            Dim sErr As String = ""

            If dgvRing.Rows(i).Cells(0).Value Is Nothing Then
                nNullsG = 1
                sG = ""
            Else
                sG = dgvRing.Rows(i).Cells(0).Value.ToString
            End If

            ' If column 1 holds "適用外", the ring type is taken from column num_30_sRingType.
            ' Otherwise that column is overwritten with "EG". Val("EG") returns 0, so jD becomes 0
            ' in that branch.
            If dgvRing.Rows(i).Cells(1).Value = "適用外" Then
                If dgvRing.Rows(i).Cells(num_30_sRingType).Value Is Nothing Then
                    sS = ""
                Else
                    sS = dgvRing.Rows(i).Cells(num_30_sRingType).Value.ToString
                End If
                jD = Val(dgvRing.Rows(i).Cells(num_30_sRingType).Value.ToString) / 1000
            Else
                dgvRing.Rows(i).Cells(num_30_sRingType).Value = "EG"
                sS = "EG"
                jD = Val(dgvRing.Rows(i).Cells(num_30_sRingType).Value.ToString) / 1000
            End If

            Dim d As Double
            Dim ldToku As Integer
            Dim sdToku As String
            If dgvRing.Rows(i).Cells(1).Value Is Nothing Then
                d = -1
                nNullsT = 1
            ElseIf dgvRing.Rows(i).Cells(1).Value = "適用外" Then
                ' An offset of 0.001 is added to the numeric value of the type column. For
                ' example, "150" gives d = 0.151 and jD = 0.151. A value of 0 or non-numeric text
                ' gives exactly 0.001, which is turned back into d = 0 and jD = 0.
                d = Val(dgvRing.Rows(i).Cells(num_30_sRingType).Value.ToString) / 1000 + 0.001
                If d = 0.001 Then
                    d = 0
                    jD = 0
                    ldToku = 0
                    sdToku = ""
                Else
                    jD = d   '2023.01.11
                    ldToku = 0
                    sdToku = ""
                End If
            ElseIf dgvRing.Rows(i).Cells(1).Value.Contains("T") = True Then
                If mKankyou.nOptionON = 0 Then
                    ldToku = 0
                Else
                    ldToku = 1
                    sdToku = dgvRing.Rows(i).Cells(1).Value.ToString
                    d = Val(dgvRing.Rows(i).Cells(1).Value.ToString) / 1000
                End If
            Else
                d = Val(dgvRing.Rows(i).Cells(1).Value.ToString) / 1000
                ldToku = 0
                sdToku = ""

            End If

            ' When nchkSoutai = 1, column 2 (pitch) is read into Lh; otherwise column 3 (absolute
            ' position) is read. A blank cell sets Lh to -1 and counts as missing.
            Select Case iH.inH.nchkSoutai
                Case 1
                    If dgvRing.Rows(i).Cells(2).Value Is Nothing Then
                        nNullsS = 1
                        Lh = -1
                    Else
                        Lh = Val(dgvRing.Rows(i).Cells(2).Value.ToString) / 1000
                    End If
                Case Else
                    If dgvRing.Rows(i).Cells(3).Value Is Nothing Then
                        nNullsS = 1
                        Lh = -1
                    Else
                        Lh = Val(dgvRing.Rows(i).Cells(3).Value.ToString) / 1000
                    End If
            End Select

            If dgvRing.Rows(i).Cells(4).Value Is Nothing Then
                nNullsE = 1
                E = -1
            Else
                E = Val(dgvRing.Rows(i).Cells(4).Value.ToString) / 1000
            End If
            ' Options come from column 6's tooltip as "E|N|S" and are parsed by position. For
            ' example, "1|0|2" gives nOpE=1, nOpN=0 and nOpS=2. An empty cell or the tooltip "..."
            ' leaves all three at 0.
            Dim nOpE As Short = 0, nOpN As Short = 0, nOpS As Short = 0
            If dgvRing.Rows(i).Cells(6).Value Is Nothing Then
                nOpE = 0
                nOpN = 0
                nOpS = 0
            Else
                If dgvRing.Rows(i).Cells(6).ToolTipText = "..." Then
                    nOpE = 0
                    nOpN = 0
                    nOpS = 0
                Else
                    Dim sOption() As String = dgvRing.Rows(i).Cells(6).ToolTipText.Split("|")
                    Dim ub As Integer = UBound(sOption)
                    If ub >= 0 Then nOpE = Val(sOption(0))
                    If ub >= 1 Then nOpN = Val(sOption(1))
                    If ub >= 2 Then nOpS = Val(sOption(2))
                End If
            End If

            ' Column 9's combo text is turned into an index. Columns 10 to 12 are assigned through
            ' implicit conversion.
            Dim nSType As Short = FN_dgvComboIndex(dgvRing.Rows(i).Cells(9).Value.ToString)
            Dim fFusaiyou As Boolean = dgvRing.Rows(i).Cells(num_10_Fusaiyou).Value
            Dim nMuhoType As Integer = dgvRing.Rows(i).Cells(11).Value
            Dim sMuhoZone As String = dgvRing.Rows(i).Cells(12).Value
            Dim s As String = dgvRing.Rows(i).Cells(14).Value
            Dim nInpStress As Short
            ' Stresses are read only when column 15 is "★". Each value is divided by 1000 and
            ' rounded with Round_6mm.
            If dgvRing.Rows(i).Cells(15).Value = "★" Then
                nInpStress = 1

                inpMhl = Round_6mm(dgvRing.Rows(i).Cells(16).Value / 1000)
                inpQhl = Round_6mm(dgvRing.Rows(i).Cells(num_17_Qhl).Value / 1000)
                inpMhy1 = Round_6mm(dgvRing.Rows(i).Cells(num_18_Mhy1).Value / 1000)
                inpQhy1 = Round_6mm(dgvRing.Rows(i).Cells(num_19_Qhy1).Value / 1000)
                inpMhy2 = Round_6mm(dgvRing.Rows(i).Cells(num_20_Mhy2).Value / 1000)
                inpQhy2 = Round_6mm(dgvRing.Rows(i).Cells(num_21_Qhy2).Value / 1000)
                inpMhp1 = Round_6mm(dgvRing.Rows(i).Cells(num_22_Mhp1).Value / 1000)
                inpQhp1 = Round_6mm(dgvRing.Rows(i).Cells(num_23_Qhp1).Value / 1000)
                inpMhp2 = Round_6mm(dgvRing.Rows(i).Cells(num_24_Mhp2).Value / 1000)
                inpQhp2 = Round_6mm(dgvRing.Rows(i).Cells(num_25_Qhp2).Value / 1000)
                inpMhu1 = Round_6mm(dgvRing.Rows(i).Cells(num_26_Mhu1).Value / 1000)
                inpQhu1 = Round_6mm(dgvRing.Rows(i).Cells(num_27_Qhu1).Value / 1000)
                inpMhu2 = Round_6mm(dgvRing.Rows(i).Cells(num_28_Mhu2).Value / 1000)
                inpQhu2 = Round_6mm(dgvRing.Rows(i).Cells(num_29_Qhu2).Value / 1000)
            Else
                nInpStress = 0
            End If

            ' The four missing-value flags are added up. A total of 4 means a completely blank
            ' row, which is skipped. A total of 0 stores the ring. Totals of 1 to 3 record the
            ' 1-based row number; for example, row 3 missing only E adds "3行 ".
            Select Case nNullsG + nNullsT + nNullsS + nNullsE
                Case 4 '全部入力されていない行はパス
                Case 0 ' 全て入力されている。
                    ' nRing is incremented before the store, so the new ring goes in at index
                    ' nRing. ReDim Preserve keeps the rings already read.
                    iH.nRing += 1
                    ReDim Preserve iH.mRing(iH.nRing)
                    With iH.mRing(iH.nRing)
                        .sRingNo = sG
                        .s_RingType = sS
                        .n_OpE = nOpE
                        .n_OpN = nOpN
                        .n_OpS = nOpS
                        .d = d

                        .d_KAP = jD  '2022.10.31修正 jDの加工方法も修正
                        .isToku = ldToku
                        .sToku = sdToku
                        '2024.1.26
                        .nTokuListNo = get_TokuListNo(sdToku)
                        ' The value is stored as pLh in pitch mode and as Lh otherwise. The
                        ' missing one is derived after the loop.
                        Select Case iH.inH.nchkSoutai
                            Case 1
                                .pLh = Round_2M(Lh)
                            Case Else
                                .Lh = Round_2M(Lh)
                        End Select
                        .E = Round_2M(E)
                        .n_SType = nSType
                        .fFusaiyou = fFusaiyou
                        .sMuhoZone = sMuhoZone
                        .nMuhoType = nMuhoType
                        .nInpStress = nInpStress
                        If .nInpStress = 1 Then
                            .inpMhl = inpMhl
                            .inpQhl = inpQhl
                            .inpMhy1 = inpMhy1
                            .inpQhy1 = inpQhy1
                            .inpMhy2 = inpMhy2
                            .inpQhy2 = inpQhy2
                            .inpMhp1 = inpMhp1
                            .inpQhp1 = inpQhp1
                            .inpMhp2 = inpMhp2
                            .inpQhp2 = inpQhp2
                            .inpMhu1 = inpMhu1
                            .inpQhu1 = inpQhu1
                            .inpMhu2 = inpMhu2
                            .inpQhu2 = inpQhu2
                        End If

                        ' MFw = 235 selects the F235_DefF table, and any other value selects
                        ' F_DefF. The key is d in millimetres plus a suffix. For example, d = 0.2
                        ' gives "200ZE", "200ZN" and "200ZS".
                        Select Case iH.inH.MFw
                            Case 235
                                .F_DefE = mD.F235_DefF(Get_DNS(CStr(.d * 1000) & "ZE"))
                            Case Else
                                .F_DefE = mD.F_DefF(Get_DNS(CStr(.d * 1000) & "ZE"))
                        End Select
                        Select Case iH.inH.MFw
                            Case 235
                                .F_DefN = mD.F235_DefF(Get_DNS(CStr(.d * 1000) & "ZN"))
                            Case Else
                                .F_DefN = mD.F_DefF(Get_DNS(CStr(.d * 1000) & "ZN"))
                        End Select
                        Select Case iH.inH.MFw
                            Case 235
                                .F_DefS = mD.F235_DefF(Get_DNS(CStr(.d * 1000) & "ZS"))
                            Case Else
                                .F_DefS = mD.F_DefF(Get_DNS(CStr(.d * 1000) & "ZS"))
                        End Select
                    End With

                Case Else
                    sDelRows += CStr(i + 1) & "行 "
            End Select
        Next i

        ' A single incomplete row aborts the whole method with -1 before any sorting, write-back
        ' or checks.
        If sDelRows <> "" Then
            sDelRows += vbCr & "リング情報が未入力です。 "
            MessageBox.Show(sDelRows)
            Return -1
        End If

        Dim msg As String

        ' If every row was blank, -1 is also returned. Reaching the end of the function returns
        ' the Integer default of 0.
        If iH.nRing = 0 Then
            ' リングなし
            msg = "リングが入力されていません。"
            MessageBox.Show(msg)
            Return -1
        End If

        ' In pitch mode, running sums give the absolute positions. Pitches of 1.5, 2.0 and 2.5
        ' become Lh values of 1.5, 3.5 and 6.0, written back to column 3 in millimetres.
        If iH.inH.nchkSoutai = 1 Then
            Dim pLhSum As Double = 0.0#
            For i = 1 To iH.nRing
                With iH.mRing(i)
                    pLhSum += .pLh
                    .Lh = Round_2M(pLhSum)
                End With
            Next
            For i = 1 To iH.nRing
                With iH.mRing(i)
                    dgvRing.Rows(i - 1).Cells(3).Value = .Lh * 1000
                End With
            Next

        Else
            ' Each key is the position in millimetres, zero-padded to six digits, followed by the
            ' ring index. For example, 3.5 m for ring 2 gives "003500_002". Padding keeps string
            ' order equal to numeric order for non-negative positions below 1000000 mm.
            With lstSort
                .Items.Clear()
                For i = 1 To iH.nRing
                    .Items.Add(Format(iH.mRing(i).Lh * 1000, "000000") & "_" & Format(i, "000"))
                Next i
            End With
            ' A snapshot of the rings is taken first because iH.mRing is rewritten in place.
            ' Without it, copying in sorted order would overwrite rings that are still needed as
            ' sources.
            Dim WmRing As typeH
            ReDim WmRing.mRing(iH.nRing)
            For i = 1 To iH.nRing
                Copy_mRing(WmRing.mRing(i), iH.mRing(i))
            Next
            Dim sItem As String
            Dim s() As String
            For i = 1 To iH.nRing
                sItem = lstSort.Items(i - 1)
                s = sItem.Split("_")
                ' The suffix after "_" gives the ring's index before sorting. Ring i then takes
                ' the snapshot at that index, following lstSort's item order.
                j = Val(s(1))
                Copy_mRing(iH.mRing(i), WmRing.mRing(j))
            Next
            ' Pitches are rebuilt from the sorted positions. The first pitch is the position
            ' itself, and each later pitch is the difference from the previous ring. Positions
            ' 1.5, 3.5 and 6.0 give pitches of 1.5, 2.0 and 2.5.
            iH.mRing(1).pLh = Round_2M(iH.mRing(1).Lh)
            For i = 2 To iH.nRing
                iH.mRing(i).pLh = Round_2M(iH.mRing(i).Lh - iH.mRing(i - 1).Lh)
            Next
            For i = 1 To iH.nRing
                With iH.mRing(i)
                    dgvRing.Rows(i - 1).Cells(0).Value = .sRingNo
                    dgvRing.Rows(i - 1).Cells(num_30_sRingType).Value = .s_RingType
                    ' For type "" or "EG", the result of Check_D_OK picks what column 1 shows. A
                    ' result of 2 shows the sToku text and 1 shows d in millimetres. Any other
                    ' result shows "適用外", with d written to the type column for -1 or -2 and d_KAP
                    ' written for anything else.
                    Select Case .s_RingType
                        Case "", "EG" ' 非適合
                            Select Case Check_D_OK(.d, .isToku)
                                Case 2
                                    dgvRing.Rows(i - 1).Cells(1).Value = .sToku
                                    dgvRing.Rows(i - 1).Cells(num_30_sRingType).Value = CStr(.d_KAP * 1000)
                                Case 1
                                    dgvRing.Rows(i - 1).Cells(1).Value = CStr(.d * 1000)
                                    dgvRing.Rows(i - 1).Cells(num_30_sRingType).Value = CStr(.d_KAP * 1000)
                                Case -1, -2
                                    dgvRing.Rows(i - 1).Cells(1).Value = "適用外"
                                    dgvRing.Rows(i - 1).Cells(num_30_sRingType).Value = CStr(.d * 1000)
                                Case Else
                                    dgvRing.Rows(i - 1).Cells(1).Value = "適用外"
                                    dgvRing.Rows(i - 1).Cells(num_30_sRingType).Value = CStr(.d_KAP * 1000)
                            End Select
                        ' "NO" and "CO" always show d in the type column, while every other type
                        ' shows d_KAP.
                        Case "NO", "CO"
                            dgvRing.Rows(i - 1).Cells(1).Value = "適用外"
                            dgvRing.Rows(i - 1).Cells(num_30_sRingType).Value = CStr(.d * 1000)
                        Case Else
                            dgvRing.Rows(i - 1).Cells(1).Value = "適用外"
                            dgvRing.Rows(i - 1).Cells(num_30_sRingType).Value = CStr(.d_KAP * 1000)
                    End Select

                    ' Pitch, position and E go back to the grid in millimetres, aligned with the
                    ' sorted ring order.
                    dgvRing.Rows(i - 1).Cells(2).Value = .pLh * 1000
                    dgvRing.Rows(i - 1).Cells(3).Value = .Lh * 1000
                    dgvRing.Rows(i - 1).Cells(4).Value = .E * 1000
                End With
            Next
        End If

        ' The checks run in this order: Check_LHK_P, then Check_Ring for each ring, then Check_PP.
        ' Afterwards sAllHantei is only ever set to "NG" here; otherwise it keeps its earlier
        ' value.
        Check_LHK_P(iH)
        For j = 1 To iH.nRing
            Check_Ring(iH, iH.mRing(j))
        Next

        Check_PP(iH)

        For j = 1 To iH.nRing
            If iH.mRing(j).sHantei <> "OK" Then
                iH.sAllHantei = "NG"
                Exit For
            End If
        Next j

        ' After a deletion, the overall verdict is reset to "-", then to "OK" if rings remain. The
        ' checks are rerun with Check_Ring first, and the results are refreshed through Do_Kentou
        ' and Show_dgvRing_All.
        If nDelRows > 0 Then
            iH.sAllHantei = "-"
            If iH.nRing > 0 Then
                iH.sAllHantei = "OK"
                For j = 1 To iH.nRing
                    Check_Ring(iH, iH.mRing(j))
                Next j

                Check_LHK_P(iH)

                Check_PP(iH)
                For j = 1 To iH.nRing
                    If iH.mRing(j).sHantei <> "OK" Then
                        iH.sAllHantei = "NG"
                        Exit For
                    End If
                Next j
                Do_Kentou()
                Show_dgvRing_All()
            End If
        End If

    End Function

    ''' <summary>
    ''' The method searches mTList from 1 to n and returns the first index whose sKeiT and sEda,
    ''' joined together, equal the given text. If nothing matches or n is 0, it returns the Integer
    ''' default of 0.
    ''' </summary>
    Private Function get_TokuListNo(ByVal tKeiT_Eda As String) As Integer
        With mTokuList
            For i = 1 To .n
                With .mTList(i)
                    If .sKeiT & .sEda = tKeiT_Eda Then
                        Return i
                    End If
                End With
            Next
        End With
    End Function


    ''' <summary>
    ''' Each ring's results are written to grid row i-1, so the grid rows must already be in the
    ''' same order as mRing.
    ''' </summary>
    Private Sub Show_dgvRing_Kekka()
        With iH
            For i = 1 To .nRing
                With .mRing(i)
                    Dim s As String
                    ' When fSetMuhokyou and the ring's fFusaiyou are both true, column 7 shows d
                    ' formatted by FN_d_Φ. Otherwise it shows sDSizeNSF. Because VB treats Nothing
                    ' and "" as equal for strings, either of those shows "適用外".
                    If mMuhokyou.fSetMuhokyou And .fFusaiyou Then
                        s = FN_d_Φ(.d)
                    Else
                        If .sDSizeNSF = Nothing Then
                            s = "適用外"
                        Else
                            s = .sDSizeNSF
                        End If
                    End If
                    dgvRing.Rows(i - 1).Cells(7).Value = s

                    s = .sHantei
                    ' The alert suffix is added only when nchkTugiteAlert is 1 and J11_JJ_AL is
                    ' "JJ_AL", giving, for example, "NG,JJ_AL".
                    If mTeki.nchkTugiteAlert = 1 And .J11_JJ_AL = "JJ_AL" Then
                        s = s & ",JJ_AL"
                    End If
                    dgvRing.Rows(i - 1).Cells(8).Value = s

                    dgvRing.Rows(i - 1).Cells(9).Value = FN_dgvComboText(.n_SType)
                    dgvRing.Rows(i - 1).Cells(num_10_Fusaiyou).Value = .fFusaiyou

                    ' Colour depends on sHantei alone, not on any suffix. Exactly "OK" gives light
                    ' green in columns 7 to 9, and anything else, including empty, gives light
                    ' red.
                    Select Case .sHantei
                        Case "OK"
                            dgvRing.Rows(i - 1).Cells(7).Style.BackColor = Color.FromArgb(192, 255, 192)
                            dgvRing.Rows(i - 1).Cells(8).Style.BackColor = Color.FromArgb(192, 255, 192)
                            dgvRing.Rows(i - 1).Cells(9).Style.BackColor = Color.FromArgb(192, 255, 192)
                        Case Else
                            dgvRing.Rows(i - 1).Cells(7).Style.BackColor = Color.FromArgb(255, 192, 192)
                            dgvRing.Rows(i - 1).Cells(8).Style.BackColor = Color.FromArgb(255, 192, 192)
                            dgvRing.Rows(i - 1).Cells(9).Style.BackColor = Color.FromArgb(255, 192, 192)
                    End Select
                End With
            Next i
        End With

        ' When fLoadKAP is 0, the delete button is disabled only when there are no rings and is
        ' otherwise left as it was. When it is 1 or 2, delete is always disabled. Ring detail is
        ' enabled only when rings exist, and any other fLoadKAP value changes neither button.
        Select Case mKAP.fLoadKAP

            Case 0  '現状保留
                If iH.nRing = 0 Then
                    btnDelRing.Enabled = False
                    btnRingDetail.Enabled = False
                Else
                    btnRingDetail.Enabled = True
                End If
            Case 1, 2  '製缶管長リング、汎用リング計算表より
                If iH.nRing = 0 Then
                    btnDelRing.Enabled = False
                    btnRingDetail.Enabled = False
                Else
                    btnDelRing.Enabled = False
                    btnRingDetail.Enabled = True
                End If

        End Select

    End Sub

End Class
