' Keeps the ring grid dgvRing and the beam record iH in step. Get_Ring reads and validates every
' row into iH.mRing, derives the pitch or the cumulative length, sorts the rings by cumulative
' length and writes the normalised values back. Do_Kentou runs the checks over iH, and
' Show_dgvRing_All with Show_dgvRing_Kekka redraws the grid and its verdict colours from iH.
' Lengths and stresses are held in iH divided by 1000 and shown multiplied by 1000. nowRing
' carries the 1-based clicked row from CellClick to the delete and stress-release buttons, and
' fCellValueChanged keeps the form's own rewrites from setting fChange.
Option Explicit On

Partial Public Class frmInpHari
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds iH.mRing from every grid row and returns 0, or -1 after a message when a row is
    ''' incomplete or no ring is left. When nDelRows &gt; 0 it first removes that 1-based row, and
    ''' after the checks it reruns the whole evaluation and redraws the grid. When nDelRows is 0 it
    ''' stops after one pass of the ring checks and leaves Do_Kentou to the caller.
    ''' </summary>
    Private Function Get_Ring(ByVal nDelRows As Single) As Integer
        Dim nErr As Integer
        Dim sErrRows As String
        Dim sErrRing_No As String
        Dim iRows As Short
        Dim sRingNo As String
        Dim d As Double
        Dim n_OpE As Short
        Dim n_OpN As Short
        Dim n_OpS As Short
        Dim sRingType As String
        Dim pLh As Double
        Dim Lh As Double
        Dim E As Double
        Dim nErrD As Integer
        Dim nErrStype As Integer
        Dim nErrOp As Integer
        Dim fFusaiyou As Boolean
        Dim nMuhoType As Integer
        Dim sMuhoZone As String
        Dim sZone As String
        Dim isTokuKAP As Integer
        Dim sTokuKAP As String

        Dim dMhl As Double
        Dim dQhl As Double
        Dim dMhy1 As Double
        Dim dQhy1 As Double
        Dim dMhy2 As Double
        Dim dQhy2 As Double
        Dim dMhp1 As Double
        Dim dQhp1 As Double
        Dim dMhp2 As Double
        Dim dQhp2 As Double
        Dim dMhu1 As Double
        Dim dQhu1 As Double
        Dim dMhu2 As Double
        Dim dQhu2 As Double


        ' nDelRows counts from 1, so 3 removes the third row (index 2), and the loop below reads
        ' the grid without it.
        If nDelRows > 0 Then dgvRing.Rows.RemoveAt(CInt(nDelRows - 1))

        iH.nRing = 0
        sErrRing_No = ""

        ' Rings are counted from 1 and element 0 of mRing is never filled; the zone table is
        ' cleared to 40 entries, 0 to 39.
        ReDim iH.mRing(0)
        ReDim iH.mZone(39)

        With dgvRing
            For iRows = 0 To CShort(dgvRing.RowCount - 1)
                ' Each of the four flags is 0 or 1, and they are summed per row further down. A
                ' sum of 0 stores the ring, a sum of 4 (every required cell blank) skips the row
                ' silently, and any other sum reports the row.
                nErr = 0
                nErrD = 0
                nErrStype = 0
                nErrOp = 0
                sErrRows = ""

                '"リング番号"の入力チェック(必須、空白なし)
                If .Rows(iRows).Cells(0).Value Is Nothing Then
                    nErr = 1
                    sRingNo = ""
                Else
                    sRingNo = .Rows(iRows).Cells(0).Value.ToString
                End If

                '"D"←nRing_Type,d の入力チェック(必須、12と160-4200のみ),Tmin

                If .Rows(iRows).Cells(1).Value = "適用外" Then
                    If .Rows(iRows).Cells(num_30_sRingType).Value Is Nothing Then
                        sRingType = ""
                    Else
                        sRingType = .Rows(iRows).Cells(num_30_sRingType).Value.ToString
                    End If
                    d = Val(sRingType) / 1000
                Else
                    ' "D"=未入力 または値　を埋める
                    .Rows(iRows).Cells(num_30_sRingType).Value = "EG"
                    sRingType = "EG"
                    d = Val(.Rows(iRows).Cells(num_30_sRingType).Value.ToString) / 1000
                End If

                ' Lh becomes the ring's standard diameter .d. A blank 孔径 gives -1 and an error
                ' flag. A name containing T is read as a special-order ring only when the option
                ' is on, and then Lh is its leading number / 1000; with the option off its Lh is
                ' 0. A plain size such as 400 gives 0.4. Only the 適用外 branch changes d.
                If .Rows(iRows).Cells(1).Value Is Nothing Then
                    Lh = -1
                    nErrD = 1
                ElseIf .Rows(iRows).Cells(1).Value = "適用外" Then
                    Lh = Val(sRingType) / 1000
                    ' Only an empty or non-numeric ring type gives Val = 0, so this test is
                    ' reliable. Type "500" gives Lh = 0.5, which also becomes d.
                    If Lh = 0 Then
                        d = 0
                        isTokuKAP = 0
                        sTokuKAP = ""
                    Else
                        d = Lh
                        isTokuKAP = 0
                        sTokuKAP = ""
                    End If
                ElseIf .Rows(iRows).Cells(1).Value.Contains("T") = True Then
                    If mKankyou.nOptionON = 0 Then  'RING.txt を読まない
                        isTokuKAP = 0
                        sTokuKAP = ""
                        Lh = 0
                    Else
                        isTokuKAP = 1
                        sTokuKAP = .Rows(iRows).Cells(1).Value.ToString
                        Lh = Val(.Rows(iRows).Cells(1).Value.ToString) / 1000
                    End If
                Else
                    Lh = Val(.Rows(iRows).Cells(1).Value.ToString) / 1000
                    isTokuKAP = 0
                    sTokuKAP = ""
                End If

                ' When nchkSoutai is 1, the pitch column 2 is the input and cumulative lengths are
                ' derived after the loop. Otherwise the cumulative column 3 is the input and
                ' pitches are derived after sorting. Either value is held in pLh for now.
                Select Case iH.inH.nchkSoutai
                    Case 1       'LH価格長さあり
                        If .Rows(iRows).Cells(2).Value Is Nothing Then
                            nErrStype = 1
                            pLh = -1
                        Else
                            pLh = Val(.Rows(iRows).Cells(2).Value.ToString) / 1000
                        End If
                    Case Else
                        If .Rows(iRows).Cells(3).Value Is Nothing Then
                            nErrStype = 1
                            pLh = -1
                        Else
                            pLh = Val(.Rows(iRows).Cells(3).Value.ToString) / 1000
                        End If
                End Select

                '"E"の入力チェック(必須)
                If .Rows(iRows).Cells(4).Value Is Nothing Then
                    nErrOp = 1
                    E = -1
                Else
                    E = Val(.Rows(iRows).Cells(4).Value.ToString) / 1000
                End If

                '作業範囲OP
                n_OpE = 0 : n_OpN = 0 : n_OpS = 0
                ' The work-range options are kept in the cell's ToolTipText as E|N|S. For example,
                ' 1|0|3 gives n_OpE=1, n_OpN=0 and n_OpS=3. Missing trailing parts stay 0, and so
                ' does a blank cell.
                If .Rows(iRows).Cells(6).Value Is Nothing Then             '"作業範囲OP"
                    n_OpE = 0 : n_OpN = 0 : n_OpS = 0
                Else
                    If .Rows(iRows).Cells(6).ToolTipText = "..." Then
                        n_OpE = 0 : n_OpN = 0 : n_OpS = 0
                    Else
                        Dim c As String()
                        Dim y_Max As Integer
                        c = .Rows(iRows).Cells(6).ToolTipText.Split(CChar("|"))
                        y_Max = UBound(c)

                        If y_Max >= 0 Then
                            n_OpE = CShort(Val(c(0)))
                        End If

                        If y_Max >= 1 Then
                            n_OpN = CShort(Val(c(1)))
                        End If

                        If y_Max >= 2 Then
                            n_OpS = CShort(Val(c(2)))
                        End If
                    End If
                End If

                Dim nSType As Short
                nSType = FN_dgvComboIndex(.Rows(iRows).Cells(9).Value.ToString)      '"Stype"

                fFusaiyou = CBool(.Rows(iRows).Cells(num_10_Fusaiyou).Value)      '"腐食有"
                nMuhoType = CInt(.Rows(iRows).Cells(11).Value)                     '"ムホウ領域"
                sMuhoZone = CStr(.Rows(iRows).Cells(12).Value)                     '"ムホウ領域名"
                sZone = CStr(.Rows(iRows).Cells(14).Value)                         '"ゾーン"


                Dim nInpStress As Short
                ' Only rows marked ★ carry user-entered stresses. Each of the 14 values is divided
                ' by 1000 and rounded by Round_6mm, and Show_dgvRing_All multiplies them back by
                ' 1000. Unmarked rows store nInpStress = 0 and no stresses.
                If .Rows(iRows).Cells(15).Value = "★" Then
                    nInpStress = 1
                    dMhl = mdlEGRing.Round_6mm(CDbl(.Rows(iRows).Cells(num_16_Mhl).Value / 1000))
                    dQhl = mdlEGRing.Round_6mm(CDbl(.Rows(iRows).Cells(num_17_Qhl).Value / 1000))
                    dMhy1 = mdlEGRing.Round_6mm(CDbl(.Rows(iRows).Cells(num_18_Mhy1).Value / 1000))
                    dQhy1 = mdlEGRing.Round_6mm(CDbl(.Rows(iRows).Cells(num_19_Qhy1).Value / 1000))
                    dMhy2 = mdlEGRing.Round_6mm(CDbl(.Rows(iRows).Cells(num_20_Mhy2).Value / 1000))
                    dQhy2 = mdlEGRing.Round_6mm(CDbl(.Rows(iRows).Cells(num_21_Qhy2).Value / 1000))
                    dMhp1 = mdlEGRing.Round_6mm(CDbl(.Rows(iRows).Cells(num_22_Mhp1).Value / 1000))
                    dQhp1 = mdlEGRing.Round_6mm(CDbl(.Rows(iRows).Cells(num_23_Qhp1).Value / 1000))
                    dMhp2 = mdlEGRing.Round_6mm(CDbl(.Rows(iRows).Cells(num_24_Mhp2).Value / 1000))
                    dQhp2 = mdlEGRing.Round_6mm(CDbl(.Rows(iRows).Cells(num_25_Qhp2).Value / 1000))
                    dMhu1 = mdlEGRing.Round_6mm(CDbl(.Rows(iRows).Cells(num_26_Mhu1).Value / 1000))
                    dQhu1 = mdlEGRing.Round_6mm(CDbl(.Rows(iRows).Cells(num_27_Qhu1).Value / 1000))
                    dMhu2 = mdlEGRing.Round_6mm(CDbl(.Rows(iRows).Cells(num_28_Mhu2).Value / 1000))
                    dQhu2 = mdlEGRing.Round_6mm(CDbl(.Rows(iRows).Cells(num_29_Qhu2).Value / 1000))
                Else
                    nInpStress = 0
                End If

                ' For example, a row with a ring number and 孔径 but no E sums to 1 and is listed as
                ' its 1-based row followed by 行. A row with all four required cells blank sums to
                ' 4 and is dropped without a message.
                Select Case nErr + nErrD + nErrStype + nErrOp
                    Case 0
                        '↓////////////////////↓エラーデータをセットしない↓////////////////////↓
                        iH.nRing = CShort(iH.nRing + 1)
                        ' mRing grows by one for each accepted row, so ring k is the k-th accepted
                        ' row, not necessarily grid row k-1.
                        ReDim Preserve iH.mRing(iH.nRing)
                        With iH.mRing(iH.nRing)
                            .sRingNo = sRingNo           'リング番号
                            .s_RingType = sRingType              'リングタイプ
                            .n_OpE = n_OpE               '作業範囲ｵﾌﾟｼｮﾝE
                            .n_OpN = n_OpN               '作業範囲ｵﾌﾟｼｮﾝN
                            .n_OpS = n_OpS               '作業範囲ｵﾌﾟｼｮﾝS
                            ' For a 適用外 row, .d and .d_KAP both equal the type value / 1000. For
                            ' every other row, .d_KAP is 0.
                            .d = Lh                      'トルクリング外径(標準)
                            .d_KAP = d                   'KAPからの見なし外径
                            .isToku = isTokuKAP          '特注フラグ
                            .sToku = sTokuKAP            '特注ﾏｽﾀ名称
                            .nTokuListNo = get_TokuListNo(sTokuKAP)
                            ' The length read from the grid goes into pLh in pitch mode and into
                            ' Lh otherwise; the loop after this one derives the other.
                            Select Case iH.inH.nchkSoutai
                                Case 1       'LH価格長さあり
                                    .pLh = mdlEGRing.Round_2M(pLh)
                                Case Else
                                    .Lh = mdlEGRing.Round_2M(pLh)
                            End Select

                            .E = mdlEGRing.Round_2M(E)
                            .n_SType = nSType
                            .fFusaiyou = fFusaiyou
                            .sMuhoZone = sMuhoZone
                            .nMuhoType = nMuhoType
                            .nInpStress = nInpStress

                            If .nInpStress = 1 Then
                                .inpMhl = dMhl
                                .inpQhl = dQhl

                                .inpMhy1 = dMhy1
                                .inpQhy1 = dQhy1
                                .inpMhy2 = dMhy2
                                .inpQhy2 = dQhy2

                                .inpMhp1 = dMhp1
                                .inpQhp1 = dQhp1
                                .inpMhp2 = dMhp2
                                .inpQhp2 = dQhp2

                                .inpMhu1 = dMhu1
                                .inpQhu1 = dQhu1
                                .inpMhu2 = dMhu2
                                .inpQhu2 = dQhu2
                            End If

                            Select Case iH.inH.MFw
                                Case 235
                                    ' The deformation values for each direction are looked up by
                                    ' the diameter in grid units plus ZE, ZN or ZS, so .d = 0.5
                                    ' gives the key 500ZE. MFw = 235 selects the F235 table, and
                                    ' any other value selects F_DefF.
                                    .F_DefE = mDefF.F235_DefF(mdlEGRing.Get_DNS(CStr(.d * 1000) & "ZE"))
                                Case Else
                                    .F_DefE = mDefF.F_DefF(mdlEGRing.Get_DNS(CStr(.d * 1000) & "ZE"))
                            End Select

                            Select Case iH.inH.MFw
                                Case 235
                                    .F_DefN = mDefF.F235_DefF(mdlEGRing.Get_DNS(CStr(.d * 1000) & "ZN"))
                                Case Else
                                    .F_DefN = mDefF.F_DefF(mdlEGRing.Get_DNS(CStr(.d * 1000) & "ZN"))
                            End Select

                            Select Case iH.inH.MFw
                                Case 235
                                    .F_DefS = mDefF.F235_DefF(mdlEGRing.Get_DNS(CStr(.d * 1000) & "ZS"))
                                Case Else
                                    .F_DefS = mDefF.F_DefF(mdlEGRing.Get_DNS(CStr(.d * 1000) & "ZS"))
                            End Select

                        End With
                    Case Is = 4                                             'エラー無視
                    Case Else
                        sErrRing_No = sErrRing_No & CStr(iRows + 1) & "行 "
                End Select
            Next
        End With

        ' All bad rows are listed in one message. iH.nRing keeps the rings accepted so far, but
        ' the result is -1.
        If sErrRing_No <> "" Then
            sErrRing_No = sErrRing_No & vbCr & "リング情報が未入力です。 "
            MessageBox.Show(sErrRing_No)
            Return -1
        End If

        ' This is also reached when every row was blank, since such rows are skipped without an
        ' error.
        If iH.nRing = 0 Then
            sErrRows = "リングが入力されていません。"
            MessageBox.Show(sErrRows)
            Return -1
        End If

        'iH,mRingに格納
        'ＫＡＰ呼び出し以外ならLhを再計算
        If iH.inH.nchkSoutai = 1 Then
            Dim p_sum As Double
            p_sum = 0
            For iRows = 1 To iH.nRing
                With iH.mRing(iRows)
                    p_sum = p_sum + .pLh
                    .Lh = mdlEGRing.Round_2M(p_sum)
                End With
            Next

            For iRows = 1 To iH.nRing
                With iH.mRing(iRows)
                    dgvRing.Rows(iRows - 1).Cells(3).Value = .Lh * 1000
                End With
            Next
        Else
            ' In cumulative mode, each item is Lh*1000 zero-padded to six digits, an underscore
            ' and the 3-digit 1-based ring index; Lh = 1.7 on ring 2 gives 001700_002. The padding
            ' makes text order follow numeric Lh up to 999999, so a list that orders its items as
            ' text orders the rings by Lh, with ties in index order. The order in which lstSort
            ' returns the items gives the new ring order.
            With lstSort                               'Lh_pにてソートする
                lstSort.Items.Clear()
                For iRows = 1 To iH.nRing
                    .Items.Add(Format(iH.mRing(iRows).Lh * 1000, "000000") & "_" & Format(iRows, "000"))
                Next
            End With

            Dim sWk As String
            Dim arr As String()

            'sort作業領域にコピー

            '待避してたLh_pにてソート
            Dim mRingSort As typeH
            ' The rings are copied out first because writing the sorted rings back into iH.mRing
            ' in place would overwrite rings that have not yet been moved.
            ReDim mRingSort.mRing(iH.nRing)
            For iRows = 1 To iH.nRing
                Copy_mRing(mRingSort.mRing(iRows), iH.mRing(iRows))
            Next

            Dim i_Row_arr As Short

            For iRows = 1 To iH.nRing
                sWk = CStr(lstSort.Items.Item(iRows - 1))
                arr = sWk.Split(CType("_", Char))
                ' The suffix is the ring's index before sorting, so list item k fills ring k+1
                ' from that copy.
                i_Row_arr = CShort(Val(arr(1)))
                Copy_mRing(iH.mRing(iRows), mRingSort.mRing(i_Row_arr))
            Next

            ' Pitches are rebuilt from the sorted cumulative lengths. The first pitch equals its
            ' Lh and each later one is the gap to the previous ring, so 500 and 1700 give 500 and
            ' 1200.
            iH.mRing(1).pLh = mdlEGRing.Round_2M(iH.mRing(1).Lh)

            For iRows = 2 To iH.nRing
                iH.mRing(iRows).pLh = mdlEGRing.Round_2M(iH.mRing(iRows).Lh - iH.mRing(iRows - 1).Lh)
            Next

            ' Every ring row is rewritten in sorted order. The 孔径 text and column num_30 follow
            ' the result of Check_D_OK: 2 shows the special-order name, 1 shows the size, and
            ' other results show 適用外. For NO and CO types, column num_30 shows .d.
            For iRows = 1 To iH.nRing
                With iH.mRing(iRows)
                    dgvRing.Rows(iRows - 1).Cells(0).Value = .sRingNo
                    dgvRing.Rows(iRows - 1).Cells(num_30_sRingType).Value = .s_RingType
                    Select Case .s_RingType
                        Case "", "EG"
                            Select Case Check_D_OK(.d, CShort(.isToku))
                                Case 2
                                    dgvRing.Rows(iRows - 1).Cells(1).Value = .sToku
                                    dgvRing.Rows(iRows - 1).Cells(num_30_sRingType).Value = CStr(.d_KAP * 1000)
                                Case 1    'EG
                                    dgvRing.Rows(iRows - 1).Cells(1).Value = CStr(.d * 1000)
                                    dgvRing.Rows(iRows - 1).Cells(num_30_sRingType).Value = CStr(.d_KAP * 1000)
                                Case -1, -2
                                    dgvRing.Rows(iRows - 1).Cells(1).Value = "適用外"
                                    dgvRing.Rows(iRows - 1).Cells(num_30_sRingType).Value = CStr(.d * 1000)
                                Case Else
                                    dgvRing.Rows(iRows - 1).Cells(1).Value = "適用外"
                                    dgvRing.Rows(iRows - 1).Cells(num_30_sRingType).Value = CStr(.d_KAP * 1000)
                            End Select
                        Case "NO", "CO"
                            dgvRing.Rows(iRows - 1).Cells(1).Value = "適用外"
                            dgvRing.Rows(iRows - 1).Cells(num_30_sRingType).Value = CStr(.d * 1000)
                        Case Else
                            dgvRing.Rows(iRows - 1).Cells(1).Value = "適用外"
                            dgvRing.Rows(iRows - 1).Cells(num_30_sRingType).Value = CStr(.d_KAP * 1000)
                    End Select

                    dgvRing.Rows(iRows - 1).Cells(2).Value = .pLh * 1000
                    dgvRing.Rows(iRows - 1).Cells(3).Value = .Lh * 1000
                    dgvRing.Rows(iRows - 1).Cells(4).Value = .E * 1000
                End With
            Next
        End If

        ' This loop only lowers sAllHantei to NG and never sets OK, so the verdict keeps its
        ' earlier value when every ring passes.
        For iRows = 1 To iH.nRing
            Check_Ring(iH, iH.mRing(iRows))
        Next

        Check_LHK_P(iH)
        Check_PP(iH)

        'D総合判定
        For iRows = 1 To iH.nRing
            If iH.mRing(iRows).sHantei <> "OK" Then
                iH.sAllHantei = "NG"
                Exit For
            End If
        Next

        ' Without a deletion the function ends here. The delete path resets the verdict to -,
        ' reruns the checks from OK, then runs Do_Kentou and the redraw, and returns the Integer
        ' default 0 at the end.
        If nDelRows <= 0 Then Return 0
        iH.sAllHantei = "-"

        If iH.nRing <= 0 Then
            Return 0
        End If

        iH.sAllHantei = "OK"

        For iRows = 1 To iH.nRing
            Check_Ring(iH, iH.mRing(iRows))
        Next

        Check_LHK_P(iH)
        Check_PP(iH)

        'D総合判定
        For iRows = 1 To iH.nRing
            If iH.mRing(iRows).sHantei <> "OK" Then
                iH.sAllHantei = "NG"
                Exit For
            End If
        Next

        Call Do_Kentou()
        Call Show_dgvRing_All()
    End Function

    ''' <summary>
    ''' The check of iH, the same steps Calc_AllHari runs for one beam: Calc_iH, the
    ''' ring checks, the beam verdict and Calc_Zone.
    ''' </summary>
    Private Sub Do_Kentou()
        Dim j As Short
        iH.iL0 = Calc_iL0(iH.inH)
        ReDim iH.mZone(39)
        Calc_iH(iH)
        With iH
            ' With no rings the verdict stays -. Otherwise it starts at OK, and any ring whose
            ' sHantei is not OK, H_NG included, turns it to NG.
            .sAllHantei = "-"
            If .nRing > 0 Then
                .sAllHantei = "OK"
                For j = 1 To .nRing
                    ' Check_LHK_P sets these again after the ring checks; left from the last check,
                    ' Check_Ring would count them a second time.
                    .mRing(j).J08_LHK_NG = "" : .mRing(j).J09_P_NG = ""
                    ' 空または EG 以外のリングは検討せず H_NG とする
                    If .mRing(j).s_RingType = "" Or .mRing(j).s_RingType = "EG" Then
                        Check_Ring(iH, .mRing(j))
                    Else
                        .mRing(j).sHantei = "H_NG"
                    End If
                Next
                Check_LHK_P(iH)
                Check_PP(iH)
                For j = 1 To .nRing
                    If .mRing(j).sHantei <> "OK" Then .sAllHantei = "NG" : Exit For
                Next
            End If
        End With
        ' Calc_Zone and Show_W run even when there are no rings.
        Calc_Zone(iH)
        Show_W()
    End Sub

    ''' <summary>
    ''' Rewrites the grid from iH.mRing: every column Get_Ring reads (0-6, 9-12, 15-30)
    ''' in the same units, then the results through Show_dgvRing_Kekka.
    ''' </summary>
    Private Sub Show_dgvRing_All()
        Dim i, k As Integer
        Dim r As DataGridViewRow
        Dim s1, s30 As String
        ' While fCellValueChanged is 1, CellValueChanged does not set fChange, so this redraw does
        ' not mark the beam as edited.
        fCellValueChanged = 1
        ' Rows are cleared and re-added one per ring, so afterwards grid row i-1 is ring i, which
        ' Show_dgvRing_Kekka relies on.
        dgvRing.Rows.Clear()
        For i = 1 To iH.nRing
            r = dgvRing.Rows(dgvRing.Rows.Add())
            With iH.mRing(i)
                ' 孔径の表示は Get_Ring の並べ替え後と同じ
                s1 = "適用外" : s30 = .s_RingType
                If .s_RingType = "" Or .s_RingType = "EG" Then
                    Select Case Check_D_OK(.d, CShort(.isToku))
                        Case 2 : s1 = .sToku : s30 = CStr(.d_KAP * 1000)
                        Case 1 : s1 = CStr(.d * 1000) : s30 = CStr(.d_KAP * 1000)
                        Case -1, -2 : s30 = CStr(.d * 1000)
                        Case Else : s30 = CStr(.d_KAP * 1000)
                    End Select
                End If
                Set_Cell1(i - 1, s1)
                r.Cells(0).Value = .sRingNo
                r.Cells(num_30_sRingType).Value = s30
                r.Cells(2).Value = .pLh * 1000
                r.Cells(3).Value = .Lh * 1000
                r.Cells(4).Value = .E * 1000
                r.Cells(5).Value = .F_w
                ' The tooltip is written in the E|N|S form that Get_Ring parses back. A ring with
                ' no options keeps an empty cell, which Get_Ring reads as all zeros.
                If .n_OpE + .n_OpN + .n_OpS > 0 Then
                    r.Cells(6).Value = "..."
                    r.Cells(6).ToolTipText = .n_OpE & "|" & .n_OpN & "|" & .n_OpS
                End If
                r.Cells(11).Value = .nMuhoType
                r.Cells(12).Value = .sMuhoZone
                r.Cells(15).Value = If(.nInpStress = 1, "★", "-")
                If .nInpStress = 1 Then
                    Dim v() As Double = {.inpMhl, .inpQhl, .inpMhy1, .inpQhy1, .inpMhy2, .inpQhy2, .inpMhp1, .inpQhp1, .inpMhp2, .inpQhp2, .inpMhu1, .inpQhu1, .inpMhu2, .inpQhu2}
                    ' k steps through the stress columns from num_16_Mhl in the same order as v,
                    ' the order in which Get_Ring reads them.
                    For k = 0 To 13
                        r.Cells(num_16_Mhl + k).Value = v(k) * 1000
                    Next
                End If
            End With
        Next
        ' Columns 7 to 10 and the colours are filled by Show_dgvRing_Kekka while the flag is still
        ' set.
        Show_dgvRing_Kekka()
        fCellValueChanged = 0
    End Sub

    ''' <summary>
    ''' The 孔径 cell is a combo cell, so a special-order name (dlgSetT) or another size joins its
    ''' list before it is shown.
    ''' </summary>
    Private Sub Set_Cell1(ByVal r As Integer, ByVal s As String)
        If Not Anakei.Items.Contains(s) Then Anakei.Items.Add(s)
        dgvRing.Rows(r).Cells(1).Value = s
    End Sub

    Private Sub btnAddRing_Click(sender As Object, e As EventArgs) Handles btnAddRing.Click
        ' The new row's ring number is its 1-based position, and the cursor moves to 孔径, the next
        ' cell to fill.
        Dim r As Integer = dgvRing.Rows.Add()
        dgvRing.Rows(r).Cells(0).Value = CStr(r + 1)
        dgvRing.Rows(r).Cells(9).Value = "なし"   'Get_Ring は Cells(9) を必ず読む
        dgvRing.CurrentCell = dgvRing.Rows(r).Cells(1)
    End Sub

    Private Sub btnDelRing_Click(sender As Object, e As EventArgs) Handles btnDelRing.Click
        ' nowRing is the 1-based row from the last CellClick; 0 or a row past the end of the grid
        ' does nothing.
        If nowRing < 1 Or nowRing > dgvRing.RowCount Then Exit Sub
        ' The return value is not used; on an incomplete row Get_Ring has already shown its
        ' message.
        Get_Ring(nowRing)
        ' Clearing nowRing and disabling the button means a second click cannot delete another row
        ' until a row is clicked again.
        nowRing = 0
        btnDelRing.Enabled = False
    End Sub

    Private Sub btnConsider_Click(sender As Object, e As EventArgs) Handles btnConsider.Click
        ' A non-zero result means Get_Ring has already shown its message. With 0 it has run only
        ' its first check pass, so the full check and the redraw follow here.
        If Get_Ring(0) <> 0 Then Exit Sub
        Do_Kentou()
        Show_dgvRing_All()
    End Sub

    ''' <summary>
    ''' Opens frmShowRing with every ring in its list (item k is ring k + 1), the rings selected in
    ''' the grid checked, and the current row's ring shown. Its stress override can change the
    ''' rings, so the grid is rewritten afterwards.
    ''' </summary>
    Private Sub btnRingDetail_Click(sender As Object, e As EventArgs) Handles btnRingDetail.Click
        Dim f As New frmShowRing
        Dim i As Integer
        Dim sel As New List(Of Integer)
        ' A row with several selected cells is added more than once; this only feeds Contains and
        ' does not change the result.
        For Each c As DataGridViewCell In dgvRing.SelectedCells
            sel.Add(c.RowIndex)
        Next
        For i = 1 To iH.nRing
            f.clstRingNo.Items.Add(iH.mRing(i).sRingNo, sel.Contains(i - 1))
        Next
        ' CurrentCellAddress.Y is -1 when there is no current cell, so it is clamped to
        ' 0..nRing-1. For example, -1 gives 0, and 5 with 3 rings gives 2.
        If iH.nRing > 0 Then f.clstRingNo.SelectedIndex = Math.Max(0, Math.Min(dgvRing.CurrentCellAddress.Y, iH.nRing - 1))
        f.ShowDialog(Me)
        f.Dispose()
        Show_dgvRing_All()
    End Sub

    ' 選択行の個別応力(★)を解除する。次の Get_Ring で応力は再計算される。
    Private Sub btnInpStressRelease_Click(sender As Object, e As EventArgs) Handles btnInpStressRelease.Click
        If nowRing < 1 Or nowRing > dgvRing.RowCount Then Exit Sub
        dgvRing.Rows(nowRing - 1).Cells(15).Value = "-"
        btnInpStressRelease.Enabled = False
    End Sub

    Private Sub dgvRing_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvRing.CellClick
        ' RowIndex is -1 for the column header.
        If e.RowIndex < 0 Then Exit Sub
        nowRing = CShort(e.RowIndex + 1)
        ' Deleting is allowed only when no KAP data is loaded, and stress release only on a ★ row.
        btnDelRing.Enabled = (mKAP.fLoadKAP = 0)
        btnInpStressRelease.Enabled = (dgvRing.Rows(e.RowIndex).Cells(15).Value = "★")
    End Sub

    ' 「手動」(...) ボタン: 作業範囲オプション E|N|S (0:なし 1:325 2:355 3:385 4:440) を ToolTipText に持つ
    Private Sub dgvRing_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvRing.CellContentClick
        If e.RowIndex < 0 Or e.ColumnIndex <> 6 Then Exit Sub
        Dim c As DataGridViewCell = dgvRing.Rows(e.RowIndex).Cells(6)
        Dim s As String = InputBox("作業範囲オプション E|N|S" & vbCrLf & "（0:なし 1:325 2:355 3:385 4:440）", "手動", If(c.ToolTipText = "", "0|0|0", c.ToolTipText))
        ' InputBox also returns an empty string on cancel, so the cell keeps its old options. Any
        ' other text is stored as is and is read by Get_Ring through Val.
        If s = "" Then Exit Sub
        c.Value = "..."
        c.ToolTipText = s
    End Sub

    ' 孔径セルのダブルクリック: オプション有効時は特注リングを dlgSetT で選ぶ(Get_Ring は "T" を含む名前を特注として読む)
    Private Sub dgvRing_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvRing.CellDoubleClick
        If e.RowIndex < 0 Or e.ColumnIndex <> 1 Or mKankyou.nOptionON = 0 Then Exit Sub
        Dim dlg As New dlgSetT
        If dlg.ShowDialog(Me) = DialogResult.OK Then Set_Cell1(e.RowIndex, CStr(dlg.lstT.SelectedItem))
        dlg.Dispose()
    End Sub

    ' Mono は 2 回目のクリックで編集を始め、CellDoubleClick が来ないので、その編集を閉じる
    Private Sub dgvRing_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgvRing.CellMouseDown
        If e.Clicks = 2 And e.ColumnIndex = 1 And mKankyou.nOptionON <> 0 Then dgvRing.EndEdit()
    End Sub

    ' コンボボックスのセルは 1 回のクリックで編集を始める(オプション有効時の孔径はダブルクリックで特注リングを選ぶ)
    Private Sub dgvRing_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgvRing.CellMouseClick
        If e.ColumnIndex = 1 And mKankyou.nOptionON <> 0 Then Exit Sub
        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 AndAlso TypeOf dgvRing.Columns(e.ColumnIndex) Is DataGridViewComboBoxColumn Then dgvRing.BeginEdit(True)
    End Sub

    Private Sub dgvRing_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dgvRing.CellValueChanged
        ' fChange records a user edit and is left alone while the form itself fills the grid.
        If fCellValueChanged = 0 Then fChange = 1
    End Sub

    ''' <summary>
    ''' Reads the rings (Get_Ring's messages stop on an incomplete row), checks the beam, writes it
    ''' back to mHari(nowHari) and returns OK. A beam with no rows is kept without rings.
    ''' </summary>
    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        If dgvRing.RowCount > 0 AndAlso Get_Ring(0) <> 0 Then Exit Sub
        Do_Kentou()
        ' iH is stored into mHari(nowHari) only after Do_Kentou, so the saved beam carries fresh
        ' verdicts.
        mHari(nowHari) = iH
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    ' キャンセル: FormClosed が元のリングと領域に戻す
    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns the 1-based index of the first special-order entry whose sKeiT and sEda joined
    ''' together equal the name, or 0 when none matches or the list is empty. Get_Ring stores the
    ''' result as nTokuListNo.
    ''' </summary>
    Private Function get_TokuListNo(ByVal tKeiT_Eda As String) As Integer

        Dim rc As Integer

        With mTokuList
            For rc = 1 To .n
                With .mTList(rc)
                    If .sKeiT & .sEda = tKeiT_Eda Then
                        Return rc
                    End If
                End With
            Next
        End With
        Return 0
    End Function

    ''' <summary>
    ''' For each ring, writes result columns 7 to 10 into grid row k-1 and colours columns 7 to 9
    ''' green for OK and red for any other verdict. It then sets the delete and detail buttons from
    ''' the KAP mode and the ring count.
    ''' </summary>
    Private Sub Show_dgvRing_Kekka()
        Dim sRing As String
        Dim iRows As Integer

        'dgvR更新
        For iRows = 1 To iH.nRing
            With iH.mRing(iRows)
                ' When mMuhokyou.fSetMuhokyou is set and the ring has fFusaiyou, the size cell
                ' shows FN_d_Φ of its diameter. Otherwise it shows sDSizeNSF, and both Nothing and
                ' an empty string show 適用外 because VB string comparison treats Nothing as empty.
                If mMuhokyou.fSetMuhokyou And .fFusaiyou = True Then
                    sRing = CStr(FN_d_Φ(.d))
                Else
                    If .sDSizeNSF = Nothing Then
                        sRing = "適用外"
                    Else
                        sRing = .sDSizeNSF
                    End If
                End If
                dgvRing.Rows(iRows - 1).Cells(7).Value = sRing

                sRing = .sHantei
                '跡地Alertが有効ならば、追加情報を表示し色はそのままにする
                If mTeki.nchkTugiteAlert = 1 And .J11_JJ_AL = "JJ_AL" Then
                    sRing = sRing & ",JJ_AL"
                End If
                dgvRing.Rows(iRows - 1).Cells(8).Value = sRing
                dgvRing.Rows(iRows - 1).Cells(9).Value = FN_dgvComboText(.n_SType)
                dgvRing.Rows(iRows - 1).Cells(num_10_Fusaiyou).Value = .fFusaiyou

                ' The colour depends only on sHantei, so the JJ_AL suffix added above never
                ' changes it.
                Select Case .sHantei
                    Case "OK"
                        dgvRing.Rows(iRows - 1).Cells(7).Style.BackColor = Color.FromArgb(192, 255, 192)
                        dgvRing.Rows(iRows - 1).Cells(8).Style.BackColor = Color.FromArgb(192, 255, 192)
                        dgvRing.Rows(iRows - 1).Cells(9).Style.BackColor = Color.FromArgb(192, 255, 192)

                    Case Else
                        dgvRing.Rows(iRows - 1).Cells(7).Style.BackColor = Color.FromArgb(255, 192, 192)
                        dgvRing.Rows(iRows - 1).Cells(8).Style.BackColor = Color.FromArgb(255, 192, 192)
                        dgvRing.Rows(iRows - 1).Cells(9).Style.BackColor = Color.FromArgb(255, 192, 192)
                End Select
            End With
        Next

        ' In KAP mode (1 or 2) deleting is always off. In mode 0 this only turns deleting off when
        ' there are no rings, leaving CellClick to enable it. Other fLoadKAP values change no
        ' button.
        Select Case mKAP.fLoadKAP
            Case 0
                If iH.nRing = 0 Then
                    btnDelRing.Enabled = False
                    btnRingDetail.Enabled = False
                Else
                    btnRingDetail.Enabled = True
                End If

            Case 1, 2 'KAPモードにて読み込み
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
