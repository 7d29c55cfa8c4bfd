' Drives the beam list on the main form. Show_Hari fills the beam grid from the 1-based mHari
' array, then fills either a ring table or a zone table for the current beam nowHari, depending on
' the study type. Set_Btn and Set_Move enable toolbar, menu and context items from the beam count
' nHari, the document type, the KAP load state mKAP.fLoadKAP and option settings. Copy and move
' routines rearrange mHari, update nowHari and redraw through Show_Hari; slot 0 of mHari is never
' shown and serves as scratch space for the moves. Most menu and toolbar handlers pass straight to
' open, save and CSV routines.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Recomputes item states on each call. An empty project takes an early branch that ends in
    ''' Exit Sub. Otherwise save, export and edit items are set in turn, and the KAP load state is
    ''' applied last so it can turn off add, copy and delete items that were just enabled. The
    ''' tsmMove and cmsMove items are not touched in the non-empty path; Set_Move sets those.
    ''' </summary>
    Public Sub Set_Btn()
        '************************************************************
        '* Purpose : システム設定変更時の関連メニュー表示設定
        '************************************************************
        '  KAPデータ操作の表示・非表示
        If mKankyou.nchkKAP = 0 Then
            tsmKAP.Visible = False
        Else
            tsmKAP.Visible = True
        End If

        '  整理表データ操作の表示・非表示
        If mKankyou.nchkbSJ = 0 Then
            tsmbSJ.Visible = False
        Else
            tsmbSJ.Visible = True
        End If

        '  データ無し
        Select Case mdlEGRing.nHari
            ' nHari = 0 means there are no beams. Of the beam commands only adding stays
            ' available, and not even that while KAP data is loaded. The Exit Sub at the end of
            ' this branch keeps the data-present settings below from running.
            Case 0
                tsbSave.Enabled = False
                tsmSave.Enabled = False
                tsbSaveAs.Enabled = False
                tsmSaveAs.Enabled = False
                tsbCSVExport.Enabled = False

                If mKankyou.nOptionON = 1 And mKankyou.fOpt_KAP <> 0 Then
                    tsmEGExport.Enabled = False
                    tsmSaveKAP.Enabled = False
                    tsmEGRExport.Enabled = False
                Else
                    tsmEGExport.Enabled = False
                    tsmSaveKAP.Enabled = False
                    tsmEGRExport.Enabled = False
                End If

                ' The bSJ CSV output items depend only on f_bSJ being -1, so they can be enabled
                ' even with no beams.
                Select Case mdlEGRing.mRCSV.f_bSJ
                    Case -1
                        tsmbSJ_CSV_Out.Enabled = True
                        tsm_ibSJ_CSV_Out.Enabled = True
                    Case Else
                        tsmbSJ_CSV_Out.Enabled = False
                        tsm_ibSJ_CSV_Out.Enabled = False
                End Select

                tsbPrint.Enabled = False
                tsmPrint.Enabled = False
                tsbHariAdd.Enabled = True
                tsmHariAdd.Enabled = True
                tsbHariEdit.Enabled = False
                tsmHariEdit.Enabled = False
                tsbHariCopy.Enabled = False
                tsmHariCopy.Enabled = False
                tsbHariDelete.Enabled = False
                tsmHariDelete.Enabled = False
                tsbUp.Enabled = False
                tsbDown.Enabled = False
                tsbCalc.Enabled = False
                tsmCalc.Enabled = False
                tsbExcel.Enabled = False
                tsmExcel.Enabled = False
                tsbKekka.Enabled = False
                tsmKekka.Enabled = False
                tsmHariAdd.Enabled = True
                tsmHariEdit.Enabled = False
                tsmHariCopy.Enabled = False
                tsmHariDelete.Enabled = False

                tsmHariCopyM.Enabled = False
                tsmMoveTop.Enabled = False
                tsmMovePrev.Enabled = False
                tsmMoveNext.Enabled = False
                tsmMoveLast.Enabled = False

                cmsAdd.Enabled = True
                cmsEdit.Enabled = False
                cmsCopy.Enabled = False
                cmsDelete.Enabled = False

                ' A fLoadKAP of 1 or 2 locks the list against add, copy and delete and offers KAP
                ' release; value 2 also disables up and down.
                Select Case mKAP.fLoadKAP
                    Case 0
                        tsmKAPRelease.Enabled = False
                    Case 1
                        tsbHariAdd.Enabled = False
                        tsmHariAdd.Enabled = False
                        tsbHariCopy.Enabled = False
                        tsmHariCopy.Enabled = False
                        tsbHariDelete.Enabled = False
                        tsmHariDelete.Enabled = False

                        cmsAdd.Enabled = False
                        cmsCopy.Enabled = False
                        cmsDelete.Enabled = False
                        tsmKAPRelease.Enabled = True
                    Case 2
                        tsbHariAdd.Enabled = False
                        tsmHariAdd.Enabled = False
                        tsbHariCopy.Enabled = False
                        tsmHariCopy.Enabled = False
                        tsbHariDelete.Enabled = False
                        tsmHariDelete.Enabled = False
                        tsbUp.Enabled = False
                        tsbDown.Enabled = False

                        cmsAdd.Enabled = False
                        cmsCopy.Enabled = False
                        cmsDelete.Enabled = False
                        tsmKAPRelease.Enabled = True
                End Select

                Exit Sub
        End Select

        '  保存可能な状態かチェックし、使用可否の設定をする
        Select Case m_Doc.sNowType
            Case "EGD"
                tsbSave.Enabled = True
                tsmSave.Enabled = True
            Case "KAP", "bSJ"
                tsbSave.Enabled = False
                tsmSave.Enabled = False
        End Select

        Select Case m_Doc.sNowType
            Case "EGD", "KAP", "bSJ"
                tsbSaveAs.Enabled = True
                tsmSaveAs.Enabled = True
        End Select

        ' With nOptionON = 1 and fOpt_KAP nonzero, all four export items are enabled whatever
        ' fLoadKAP is. Without that option, 0 disables all four, 1 enables all but tsmEGRExport,
        ' and 2 enables only tsbCSVExport and tsmEGRExport. A fLoadKAP value outside 0 to 2 leaves
        ' them unchanged.
        Select Case mKAP.fLoadKAP
            Case 0
                If mKankyou.nOptionON = 1 And mKankyou.fOpt_KAP <> 0 Then
                    tsbCSVExport.Enabled = True
                    tsmEGExport.Enabled = True
                    tsmSaveKAP.Enabled = True
                    tsmEGRExport.Enabled = True
                Else
                    tsbCSVExport.Enabled = False
                    tsmEGExport.Enabled = False
                    tsmSaveKAP.Enabled = False
                    tsmEGRExport.Enabled = False
                End If
            Case 1
                If mKankyou.nOptionON = 1 And mKankyou.fOpt_KAP <> 0 Then
                    tsbCSVExport.Enabled = True
                    tsmEGExport.Enabled = True
                    tsmSaveKAP.Enabled = True
                    tsmEGRExport.Enabled = True
                Else
                    tsbCSVExport.Enabled = True
                    tsmEGExport.Enabled = True
                    tsmSaveKAP.Enabled = True
                    tsmEGRExport.Enabled = False
                End If
            Case 2
                If mKankyou.nOptionON = 1 And mKankyou.fOpt_KAP <> 0 Then
                    tsbCSVExport.Enabled = True
                    tsmEGExport.Enabled = True
                    tsmSaveKAP.Enabled = True
                    tsmEGRExport.Enabled = True
                Else
                    tsbCSVExport.Enabled = True
                    tsmEGExport.Enabled = False
                    tsmSaveKAP.Enabled = False
                    tsmEGRExport.Enabled = True
                End If
        End Select

        Select Case mdlEGRing.mRCSV.f_bSJ
            Case -1
                tsmbSJ_CSV_Out.Enabled = True
                tsm_ibSJ_CSV_Out.Enabled = True
            Case Else
                tsmbSJ_CSV_Out.Enabled = False
                tsm_ibSJ_CSV_Out.Enabled = False
        End Select

        ' Everything is switched on first and the fLoadKAP block below then turns parts off, so
        ' the two blocks must stay in this order.
        tsbPrint.Enabled = True
        tsmPrint.Enabled = True
        tsbHariAdd.Enabled = True
        tsmHariAdd.Enabled = True
        tsbHariEdit.Enabled = True
        tsmHariEdit.Enabled = True
        tsbHariCopy.Enabled = True
        tsmHariCopy.Enabled = True
        tsbHariDelete.Enabled = True
        tsmHariDelete.Enabled = True
        tsbCalc.Enabled = True
        tsmCalc.Enabled = True
        tsbExcel.Enabled = True
        tsmExcel.Enabled = True
        tsbKekka.Enabled = True
        tsmKekka.Enabled = True
        tsmHariAdd.Enabled = True
        tsmHariEdit.Enabled = True
        tsmHariCopy.Enabled = True
        tsmHariCopyM.Enabled = True
        tsmHariDelete.Enabled = True

        cmsAdd.Enabled = True
        cmsEdit.Enabled = True
        cmsCopy.Enabled = True
        cmsDelete.Enabled = True

        ' KAP release is offered when KAP data is loaded (1 or 2), or with nothing loaded when the
        ' KAP option is on.
        Select Case mKAP.fLoadKAP
            Case 0
                If mKankyou.nOptionON = 1 And mKankyou.fOpt_KAP <> 0 Then
                    tsmKAPRelease.Enabled = True
                Else
                    tsmKAPRelease.Enabled = False
                End If
            Case 1
                tsbHariAdd.Enabled = False
                tsmHariAdd.Enabled = False
                tsbHariCopy.Enabled = False
                tsmHariCopy.Enabled = False
                tsmHariCopyM.Enabled = False
                tsbHariDelete.Enabled = False
                tsmHariDelete.Enabled = False

                cmsAdd.Enabled = False
                cmsCopy.Enabled = False
                cmsDelete.Enabled = False
                tsmKAPRelease.Enabled = True
            Case 2
                tsbHariAdd.Enabled = False
                tsmHariAdd.Enabled = False
                tsbHariCopy.Enabled = False
                tsmHariCopy.Enabled = False
                tsmHariCopyM.Enabled = False
                tsbHariDelete.Enabled = False
                tsmHariDelete.Enabled = False

                cmsAdd.Enabled = False
                cmsCopy.Enabled = False
                cmsDelete.Enabled = False
                tsmKAPRelease.Enabled = True
        End Select
    End Sub

    ''' <summary>
    ''' Sets the move items in the menu, context menu and toolbar from the list size and the current
    ''' position; tsbUp goes with previous and tsbDown with next. With no beams nothing changes, and
    ''' with one beam or with KAP data loaded every move is off.
    ''' </summary>
    Private Sub Set_Move()
        Select Case mdlEGRing.nHari
            Case 0

            Case 1
                tsmMoveTop.Enabled = False
                tsmMovePrev.Enabled = False
                tsmMoveNext.Enabled = False
                tsmMoveLast.Enabled = False
                cmsMoveTop.Enabled = False
                cmsMovePrev.Enabled = False
                tsbUp.Enabled = False
                cmsMoveNext.Enabled = False
                tsbDown.Enabled = False
                cmsMoveLast.Enabled = False
            Case Else
                Select Case mKAP.fLoadKAP
                    Case 1, 2
                        tsmMoveTop.Enabled = False
                        tsmMovePrev.Enabled = False
                        tsmMoveNext.Enabled = False
                        tsmMoveLast.Enabled = False
                        cmsMoveTop.Enabled = False
                        cmsMovePrev.Enabled = False
                        tsbUp.Enabled = False
                        cmsMoveNext.Enabled = False
                        tsbDown.Enabled = False
                        cmsMoveLast.Enabled = False
                    Case Else
                        ' Example with nHari = 5: nowHari = 1 enables only next, last and down;
                        ' nowHari = 5 enables only top, prev and up; 2 to 4 enable all. The nHari
                        ' = 1 case was handled earlier, so Case 1 here cannot shadow Case nHari.
                        Select Case mdlEGRing.nowHari
                            Case 1
                                tsmMoveTop.Enabled = False
                                tsmMovePrev.Enabled = False
                                tsmMoveNext.Enabled = True
                                tsmMoveLast.Enabled = True
                                cmsMoveTop.Enabled = False
                                cmsMovePrev.Enabled = False
                                tsbUp.Enabled = False
                                cmsMoveNext.Enabled = True
                                tsbDown.Enabled = True
                                cmsMoveLast.Enabled = True
                            Case mdlEGRing.nHari
                                tsmMoveTop.Enabled = True
                                tsmMovePrev.Enabled = True
                                tsmMoveNext.Enabled = False
                                tsmMoveLast.Enabled = False
                                cmsMoveTop.Enabled = True
                                cmsMovePrev.Enabled = True
                                tsbUp.Enabled = True
                                cmsMoveNext.Enabled = False
                                tsbDown.Enabled = False
                                cmsMoveLast.Enabled = False
                            Case Else
                                tsmMoveTop.Enabled = True
                                tsmMovePrev.Enabled = True
                                tsmMoveNext.Enabled = True
                                tsmMoveLast.Enabled = True
                                cmsMoveTop.Enabled = True
                                cmsMovePrev.Enabled = True
                                tsbUp.Enabled = True
                                cmsMoveNext.Enabled = True
                                tsbDown.Enabled = True
                                cmsMoveLast.Enabled = True
                        End Select
                End Select
        End Select
    End Sub


    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs)

    End Sub

    Private Sub ToolStripContainer1_TopToolStripPanel_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub GroupBox4_Enter(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Redraws the beam grid from mHari(1..nHari), with grid row r showing beam r + 1. It then
    ''' moves the grid's current cell to nowHari and, when fRingZone is True, refreshes the detail
    ''' table. Buttons are refreshed here only in the empty case.
    ''' </summary>
    Public Sub Show_Hari(fRingZone As Boolean)
        '************************************************************
        '* Purpose : 各梁データの内容をテーブルに表示する
        '************************************************************


        '  データ有りで、ZoneRing一覧を表示する場合
        '    fRingZone : True    =  ZoneRing一覧を表示する
        '               False    =  ZoneRing一覧を表示しない


        Dim sOK As Boolean = True


        '  データなしの状態
        If nHari = 0 Then
            ' The empty state keeps only slot 0 and resets the current index and the iH ring
            ' count, so later code sees no current beam.
            ReDim mHari(0)
            nowHari = 0
            iH.nRing = 0
            Set_Btn()
            Exit Sub
        End If


        '  各リスト数をリセット
        dgvHari.RowCount = nHari  '	一覧表テーブルの行数を設定

        ' Rows are reused rather than cleared, so every column written here overwrites what the
        ' previous draw left.
        Dim LrowH As Short
        For LrowH = 1 To nHari
            Dim objROW As DataGridViewRow
            objROW = dgvHari.Rows(LrowH - 1)
            With objROW
                .Cells(0).Value = mHari(LrowH).inH.sFL
                ' The grid position is shown as X and Y joined by "|".
                .Cells(1).Value = mHari(LrowH).inH.stX & "|" & mHari(LrowH).inH.stY
                .Cells(2).Value = mHari(LrowH).inH.sSign
                .Cells(3).Value = mHari(LrowH).inH.sSetugou
                ' Multiplied by 1000 for display; for example, iL0 = 6.5 shows as 6500.
                .Cells(4).Value = mHari(LrowH).iL0 * 1000
                .Cells(5).Value = mHari(LrowH).inH.sMHariSize
                .Cells(6).Value = CStr(mHari(LrowH).inH.MFw)
                .Cells(7).Value = CStr(mHari(LrowH).Long_w)
                ' Columns 8 to 12 are written only when fSetMuhokyou is True; otherwise this loop
                ' leaves them untouched.
                If mMuhokyou.fSetMuhokyou = True Then
                    .Cells(8).Value = mHari(LrowH).inH.sHokyouType_AK
                    .Cells(9).Value = mHari(LrowH).inH.nR1
                    .Cells(10).Value = mHari(LrowH).inH.nR2
                    .Cells(11).Value = mHari(LrowH).inH.nR3
                    .Cells(12).Value = mHari(LrowH).inH.fHanch
                End If
            End With
        Next
        ' nowHari must be between 1 and nHari here. The grid row is nowHari-1, so a value of 0
        ' gives row -1. Mono's grid reselects even the current row, and dgvHari_SelectionChanged
        ' calls back here, so the row is only moved when it differs.
        If dgvHari.CurrentCellAddress.Y <> nowHari - 1 Then dgvHari.CurrentCell = dgvHari.Item(0, nowHari - 1)

        Select Case fRingZone


            Case False  '	一覧表を表示しない場合
                dgvHRing.Rows.Clear()
                dgvZone.Rows.Clear()
                tslDiffH.Text = ""

            Case True  '	１覧表を表示する場合
                ' indexKentouType picks the detail table: 0 shows the ring table and 1 the zone
                ' table. Any other value refreshes neither.
                Select Case mInp.indexKentouType
                    Case 0
                        Show_HRing(nowHari)
                    Case 1
                        Show_Zone(nowHari)
                End Select


        End Select

    End Sub

    ''' <summary>
    ''' Rebuilds the ring table for beam n from mHari(n).mRing(1..nRing), one row per ring. Each row
    ''' shows the diameter, a size column, Lh and E multiplied by 1000, the stress type text, an
    ''' input marker and the coloured judgement.
    ''' </summary>
    Private Sub Show_HRing(n As Short)

        Dim nring As Short
        Dim sHanteiA As String
        Dim nOK As Short

        nring = mHari(n).nRing

        '  データあり
        If nring = 0 Then
            dgvHRing.Rows.Clear()
        Else
            ' Clearing before setting RowCount means no row, and none of its cell colours,
            ' survives from the previously shown beam.
            dgvHRing.Rows.Clear()
            dgvHRing.RowCount = nring
            For LrowR = 1 To nring
                Dim objROW As DataGridViewRow
                objROW = dgvHRing.Rows(LrowR - 1)
                With objROW
                    ' nOK is used only to decide whether the joint alert may be appended to the
                    ' judgement.
                    nOK = Check_D_OK(mHari(n).mRing(LrowR).d, mHari(n).mRing(LrowR).isToku)
                    .Cells(0).Value = mHari(n).mRing(LrowR).sRingNo
                    .Cells(1).Value = CStr(mHari(n).mRing(LrowR).d * 1000)


                    With mHari(n).mRing(LrowR)
                        ' Column 2 shows the FN_d_Φ value when the muhokyou setting is on and the
                        ' ring's fFusaiyou is set. Otherwise it shows the stored sDSizeNSF, or 適用外
                        ' when that holds no value.
                        If mMuhokyou.fSetMuhokyou = True And .fFusaiyou = True Then
                            sHanteiA = CStr(FN_d_Φ(.d))
                        Else
                            If .sDSizeNSF = Nothing Then
                                sHanteiA = "適用外"
                            Else
                                sHanteiA = .sDSizeNSF
                            End If
                        End If
                    End With
                    .Cells(2).Value = sHanteiA

                    .Cells(3).Value = mHari(n).mRing(LrowR).Lh * 1000
                    .Cells(4).Value = mHari(n).mRing(LrowR).E * 1000
                    .Cells(5).Value = FN_dgvComboText(mHari(n).mRing(LrowR).n_SType)
                    ' ★ marks rings whose nInpStress is 1; all other rings show -.
                    If mHari(n).mRing(LrowR).nInpStress = 1 Then
                        .Cells(6).Value = "★"
                    Else
                        .Cells(6).Value = "-"
                    End If
                    ' Example: nOK = 1, nchkTugiteAlert = 1, J11_JJ_AL = "JJ_AL" and sHantei =
                    ' "OK" display "OK,JJ_AL".
                    Select Case nOK
                        Case 1, 2
                            If mTeki.nchkTugiteAlert = 1 And mHari(n).mRing(LrowR).J11_JJ_AL = "JJ_AL" Then
                                sHanteiA = mHari(n).mRing(LrowR).sHantei & ",JJ_AL"
                            Else
                                sHanteiA = mHari(n).mRing(LrowR).sHantei
                            End If
                        Case Else
                            sHanteiA = mHari(n).mRing(LrowR).sHantei
                    End Select
                    .Cells(7).Value = sHanteiA
                    ' The colour tests sHantei rather than the displayed text, so that example
                    ' stays green. Any judgement other than exactly "OK" is shaded red.
                    Select Case mHari(n).mRing(LrowR).sHantei
                        Case "OK"
                            .Cells(7).Style.BackColor = Color.FromArgb(192, 255, 192)
                        Case Else
                            .Cells(7).Style.BackColor = Color.FromArgb(255, 192, 192)
                    End Select

                End With
            Next

        End If

        tslDiffH.Text = ""

    End Sub

    ''' <summary>
    ''' Copies beam n into the shared iH, then lists those of its zones 1 to 39 whose nNG is 0, in
    ''' two passes. The first pass counts them to size the grid, and the second fills rows in zone
    ''' order. A row index can therefore differ from its zone number, while column 0 still uses the
    ''' zone number.
    ''' </summary>
    Private Sub Show_Zone(n As Short)
        '************************************************************
        '* Purpose : データの内容をテーブルに表示
        '************************************************************

        '  引数
        '    n   :   梁Noの値


        Dim rec_cnt As Short
        Dim i As Short


        '  ’指定の梁Noのレコード
        iH = mHari(n)


        '  Ringデータの数調査
        rec_cnt = 0
        ' 39 is the fixed zone count, matching the ReDim of mZone(39) in Hari_Edit.
        For i = 1 To 39
            If iH.mZone(i).nNG = 0 Then
                rec_cnt += 1
            End If
        Next
        ' With no valid zone the table is emptied with Rows.Clear; otherwise RowCount trims or
        ' extends the existing rows.
        If rec_cnt = 0 Then
            dgvZone.Rows.Clear()
        Else
            dgvZone.RowCount = rec_cnt
        End If

        rec_cnt = 0
        Dim qZ As typeZ

        '  Zone
        With dgvZone
            For i = 1 To 39
                qZ = iH.mZone(i)
                If qZ.nNG = 0 Then
                    rec_cnt += 1
                    With .Rows(rec_cnt - 1)
                        .Cells(0).Value = sKatasiki(i)
                        ' fDev gives how many Lh ranges to show: 0 shows one, 1 shows two and 2
                        ' shows three. Any other value leaves column 1 as it was.
                        Select Case qZ.fDev
                            Case 0 '   ■ｂ中央に１つしかない場合
                                ' Each bound is multiplied by 1000 and rounded by CInt, which
                                ' rounds halves to even, then formatted with thousands separators.
                                ' For example, dLh1 = 1.2345 gives 1234.5, CInt gives 1234, and it
                                ' shows as 1,234.
                                .Cells(1).Value = "[" & Format(Math.Ceiling(CDec(CInt(qZ.dLh1 * 1000))), "#,###") & "～" & Format(Math.Floor(CDec(CInt(qZ.dLh2 * 1000))), "#,###") & "]"

                            Case 1 '   ■ｂ中央と端部　の２つの場合
                                .Cells(1).Value = "[" & Format(Math.Ceiling(CDec(CInt(qZ.dLh1 * 1000))), "#,###") & "～" & Format(Math.Floor(CDec(CInt(qZ.dLh2 * 1000))), "#,###") & "]" & " [" & Format(Math.Ceiling(CDec(CInt(qZ.dLh3 * 1000))), "#,###") & "～" & Format(Math.Floor(CDec(CInt(qZ.dLh4 * 1000))), "#,###") & "]"

                            Case 2 '   ■ｂ中央と端部　の３つの場合
                                .Cells(1).Value = "[" & Format(Math.Ceiling(CDec(CInt(qZ.dLh1 * 1000))), "#,###") & "～" & Format(Math.Floor(CDec(CInt(qZ.dLh2 * 1000))), "#,###") & "]" & " [" & Format(Math.Ceiling(CDec(CInt(qZ.dLh3 * 1000))), "#,###") & "～" & Format(Math.Floor(CDec(CInt(qZ.dLh4 * 1000))), "#,###") & "]" & " [" & Format(Math.Ceiling(CDec(CInt(qZ.dLh5 * 1000))), "#,###") & "～" & Format(Math.Floor(CDec(CInt(qZ.dLh6 * 1000))), "#,###") & "]"
                        End Select
                        ' The E range is narrowed to the whole numbers inside it. For example, dE1
                        ' = 0.1504 and dE2 = 0.3006 give 150.4 and 300.6, shown as [151～300].
                        .Cells(2).Value = "[" & Format(Math.Ceiling(qZ.dE1 * 1000), "#,###") & "～" & Format(Math.Floor(qZ.dE2 * 1000), "#,###") & "]"
                    End With
                End If
            Next
        End With

        ' A negative fDiffH adds a status-bar note that the E range applies to the centre section
        ' outside the plastic region.
        If iH.fDiffH < 0 Then
            tslDiffH.Text = "※一覧表の[E]の範囲は、中央断面、塑性化領域外の場合です。端部断面および塑性化領域範囲は別途ご確認下さい。"
        Else
            tslDiffH.Text = ""
        End If
    End Sub

    Private Sub tspHari_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs)

    End Sub

    Private Sub tsbRingAdd_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub tsmAbout_Click(sender As Object, e As EventArgs) Handles tsmAbout.Click
        '----------------------------------------------------------------------------------
        '   機能：バージョン情報を表示するメニュー
        '----------------------------------------------------------------------------------
        Call frmAbout.ShowDialog()
        ' Item states are recomputed after the modal dialog closes.
        Set_Btn()
    End Sub

    Private Sub Egリングの削除HToolStripMenuItem_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub dgvHari_CellContentClick_1(sender As Object, e As DataGridViewCellEventArgs)

    End Sub

    Private Sub tsbAbout_Click(sender As Object, e As EventArgs)
        Call tsmAbout_Click(sender, e)

    End Sub

    Private Sub tsmCSVImport_Click(sender As Object, e As EventArgs)
        Call Open_KAP_csv()
    End Sub

    Private Sub tsmOpen_Click(sender As Object, e As EventArgs) Handles tsmOpen.Click
        Call Open_EGD()
    End Sub

    Private Sub tsbOpen_Click(sender As Object, e As EventArgs) Handles tsbOpen.Click
        Call Open_EGD()
    End Sub

    Private Sub tsmSave_Click(sender As Object, e As EventArgs) Handles tsmSave.Click
        Call Save_EGD()
    End Sub

    Private Sub tsbSave_Click(sender As Object, e As EventArgs) Handles tsbSave.Click
        Call Save_EGD()
    End Sub

    Private Sub tsmSaveAs_Click(sender As Object, e As EventArgs) Handles tsmSaveAs.Click
        ' Save As does nothing with an empty project, matching the state Set_Btn gives the item.
        If nHari > 0 Then
            Call SaveAs_EGD()
        End If
    End Sub

    Private Sub tsbSaveAs_Click(sender As Object, e As EventArgs) Handles tsbSaveAs.Click
        If nHari > 0 Then
            Call SaveAs_EGD()
        End If
    End Sub

    Private Sub tsmKAPImport_Click(sender As Object, e As EventArgs) Handles tsmKAPImport.Click
        Call Open_KAP_csv()
    End Sub

    Private Sub tsmKAPRImport_Click(sender As Object, e As EventArgs) Handles tsmKAPRImport.Click
        Call Open_KAPRange_csv()
    End Sub

    Private Sub tsmEGExport_Click(sender As Object, e As EventArgs) Handles tsmEGExport.Click
        Call SaveAs_EG_csv()
    End Sub

    Private Sub tsmSaveKAP_Click(sender As Object, e As EventArgs) Handles tsmSaveKAP.Click
        Call SaveAs_KAP_csv()
    End Sub

    Private Sub tsmEGRExport_Click(sender As Object, e As EventArgs) Handles tsmEGRExport.Click
        Call SaveAs_EGRange_csv()
    End Sub

    Private Sub dgvHRing_CellContentClick(sender As Object, e As DataGridViewCellEventArgs)

    End Sub

    Private Sub StatusStrip_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs)

    End Sub

    Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked

    End Sub

    Private Sub tsbHariCopy_Click(sender As Object, e As EventArgs) Handles tsbHariCopy.Click

        ' The beam to copy comes from the grid selection, or from the current cell when no row is
        ' selected.
        nowHari = CShort(Get_SelRow())
        ' Get_SelRow returns 0 when no row is selected. If there is also no current cell,
        ' CurrentCellAddress.Y is -1, so nowHari stays 0 and nothing is copied.
        If nowHari = 0 Then nowHari = dgvHari.CurrentCellAddress.Y + 1
        If nowHari > 0 Then Call Hari_Copy()

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs)

    End Sub
    ''' <summary>
    ''' Returns the 1-based beam number of the selected grid row. With several rows selected, the
    ''' last one enumerated wins; with none, the function's default of 0 is returned.
    ''' </summary>
    Private Function Get_SelRow() As Integer

        Dim r As DataGridViewRow

        For Each r In dgvHari.SelectedRows
            Get_SelRow = r.Index + 1
        Next

    End Function

    ''' <summary>
    ''' Opens the beam input dialog in edit mode for beam nowHari, which must lie between 1 and
    ''' nHari.
    ''' </summary>
    Private Sub Hari_Edit()

        '  インプットデータ処理を行う．

        sInpHariMode = "EDIT"
        ' Snapshots the beam's rings (1 to orgnRing) and its 39 zones into orgRing and orgZone
        ' before anything is changed.
        orgnRing = mHari(nowHari).nRing
        ReDim orgRing(orgnRing)
        Dim j As Integer
        For j = 1 To orgnRing
            orgRing(j) = mHari(nowHari).mRing(j)
        Next
        ReDim orgZone(39)
        Dim i As Integer
        For i = 1 To 39
            orgZone(i) = mHari(nowHari).mZone(i)
        Next
        iH = mHari(nowHari)
        ' ReDim without Preserve gives iH a new, default-filled zone array, so iH no longer refers
        ' to the zone array read from mHari(nowHari).
        ReDim iH.mZone(39)

        '  データ入力 & 編集
        Dim fInpHari As New frmInpHari
        Dim r As DialogResult = fInpHari.ShowDialog(Me)
        ' The tables are redrawn only when the dialog returns OK; a change in it edits the project.
        If r = Windows.Forms.DialogResult.OK Then
            If fInpHari.fChange = 1 Then m_Doc.fEdit = True
            Call Show_Hari(True)
        End If
    End Sub

    ''' <summary>
    ''' Inserts a copy of beam nowHari directly after it. Entries from the old last slot down to
    ''' nowHari move up one place, working backwards so none is overwritten before it moves. Each
    ''' moved slot's ring array is re-dimensioned to nRing and filled ring by ring through
    ''' Copy_mRing. Example: nHari = 3 and nowHari = 2 give the order 1, 2, 2, 3.
    ''' </summary>
    Private Sub Hari_Copy()

        nHari = CShort(nHari + 1)
        ReDim Preserve mHari(nHari)

        Dim i, j As Short
        For i = nHari - 1 To nowHari Step -1
            mHari(i + 1) = mHari(i)
            ReDim Preserve mHari(i + 1).mRing(mHari(i).nRing)
            For j = 1 To mHari(i).nRing
                Call Copy_mRing(mHari(i + 1).mRing(j), mHari(i).mRing(j))
            Next
        Next
        ' Advancing nowHari by one selects the copy, which now sits right after the original
        ' (position 3 in the example).
        nowHari = CShort(nowHari + 1)
        Call Show_Hari(True)
        m_Doc.fEdit = True

    End Sub

    Private Sub Hari_CopyM()

        ' Appends a copy of the current beam at the end and makes it current. The copy gets its
        ' own rings, as in Hari_Copy, and the document counts as edited.
        nHari = CShort(nHari + 1)
        ' Slot nHari exists only after this ReDim Preserve, so the copy must come after it.
        ReDim Preserve mHari(nHari)

        mHari(nHari) = mHari(nowHari)
        mHari(nHari).mRing = mHari(nowHari).mRing.Clone()
        nowHari = nHari
        Call Show_Hari(True)
        m_Doc.fEdit = True

    End Sub


    ''' <summary>
    ''' Moves beam nowHari to position 1, using slot 0 as temporary storage while beams 1 to nowHari
    ''' - 1 shift down one place. Example: the order 1, 2, 3, 4, 5 with nowHari = 4 becomes 4, 1, 2,
    ''' 3, 5, and nowHari becomes 1.
    ''' </summary>
    Private Sub Hari_Move_Top()

        If nowHari <= 1 Then Exit Sub

        mHari(0) = mHari(nowHari)
        Dim i As Short
        ' Runs backwards so each slot is read before it is overwritten.
        For i = nowHari To 2 Step -1
            mHari(i) = mHari(i - 1)
        Next
        mHari(1) = mHari(0)
        nowHari = 1
        Call Show_Hari(True)
    End Sub

    ''' <summary>
    ''' Swaps beam nowHari with the one before it through slot 0 and follows it with nowHari; at
    ''' position 1 it does nothing.
    ''' </summary>
    Private Sub Hari_Move_Prev()

        If nowHari = 1 Then Exit Sub

        mHari(0) = mHari(nowHari - 1)
        mHari(nowHari - 1) = mHari(nowHari)
        mHari(nowHari) = mHari(0)
        nowHari = CShort(nowHari - 1)
        Call Show_Hari(True)
    End Sub

    ''' <summary>
    ''' Mirror of Hari_Move_Prev: swaps with the next beam and follows it. At the last position it
    ''' does nothing.
    ''' </summary>
    Private Sub Hari_Move_Next()

        If nowHari = nHari Then Exit Sub

        mHari(0) = mHari(nowHari + 1)
        mHari(nowHari + 1) = mHari(nowHari)
        mHari(nowHari) = mHari(0)
        nowHari = CShort(nowHari + 1)
        Call Show_Hari(True)

    End Sub

End Class
