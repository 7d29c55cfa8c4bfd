' Handles the main form's menu, toolbar, context-menu and grid events for a list of records kept
' in the 1-based array mHari, whose count is nHari, and drives printing, the mMuhokyou settings
' and a few auxiliary dialogs. Add, edit, delete and move commands mostly set the shared index
' nowHari from the grid selection (grid row + 1) and then call a Hari_ routine. That routine
' updates mHari and nHari, redraws through Show_Hari, refreshes buttons through Set_Btn and sets
' m_Doc.fEdit. Printing runs Show_PrintList, then Calc_Total, then Print_Preview, which resets the
' page counters in Print_Def before any page is produced. The Get_Print*_Page functions step
' through records by index and return -1 past the end. The mMuhokyou list is built from the
' records, keyed by sign plus FL, and confirming a change to it is followed by a full
' recalculation and redraw.
Imports System.IO
Imports vb = Microsoft.VisualBasic

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


    Private Sub txtProject_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtProject.KeyPress
        ' Typed commas and pipe characters are discarded here, so keyboard entry never puts them
        ' into the project name that TextChanged copies into mInp.sProject.
        If e.KeyChar = "," Or e.KeyChar = "|" Then e.Handled = True

    End Sub

    Private Sub txtProject_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProject.TextChanged
        ' Keeps mInp.sProject in step with every edit; Print_Preview later uses it as the print
        ' job's document name.
        mInp.sProject = txtProject.Text

    End Sub


    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Binds the setup dialog to the same PrintDocument1 that Print_Preview prints, so page
        ' settings chosen here apply to that document.
        Me.PageSetupDialog1.Document = Me.PrintDocument1
        PageSetupDialog1.ShowDialog()
    End Sub
    Private Sub PrintPreviewDialog1_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)

    End Sub

    Private Sub PrintPreviewDialog1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub tsmPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmPrint.Click
        Show_PrintList()
    End Sub

    Private Sub Show_PrintList()

        ' Cleared before the dialog opens, so each print run starts with this flag at 0.
        fPrintDocumentK = 0

        Dim f As New dlgPrintList
        ' OK prints straight away and Yes opens the preview; any other result closes without
        ' printing. In both printing cases Calc_Total(0) runs first, so totals are current before
        ' Print_Preview produces pages.
        Select Case f.ShowDialog(Me)
            Case DialogResult.OK
                Calc_Total(0) : Print_Preview("PRINT")
            Case DialogResult.Yes

                Calc_Total(0) : Print_Preview("PREVIEW")

        End Select

    End Sub
    ''' <summary>
    ''' Returns the index of the next record, from n on, that should get a page. It returns -1 once
    ''' n passes nHari, and n itself when n_chkPrintOK is 1. Otherwise it returns the first record
    ''' whose sAllHantei is "NG" or, with both alert options set to 1, that has a ring marked
    ''' "JJ_AL". If no record from n to nHari qualifies, the function keeps its default of 0.
    ''' Example: nHari = 5, n = 3, only record 4 is NG, result 4.
    ''' </summary>
    Public Function Get_PrintSyuuseiPage(ByVal n As Short) As Short
        Dim i As Short
        Dim j As Integer
        Dim sw As Integer

        If n > nHari Then
            Get_PrintSyuuseiPage = -1
        Else
            If mPrintList.n_chkPrintOK = 1 Then
                Get_PrintSyuuseiPage = n
            Else
                For i = n To nHari
                    If mHari(i).sAllHantei = "NG" Then
                        Get_PrintSyuuseiPage = i
                        Exit For
                    Else
                        ' The ring scan runs only when both options are 1; sw carries the inner
                        ' loop's hit out, so the outer loop stops at the same record.
                        If mTeki.nchkTugiteAlert = 1 And mTeki.nchkJJ_AL_Disp = 1 Then
                            With mHari(i)
                                For j = 1 To .nRing
                                    If .mRing(j).J11_JJ_AL = "JJ_AL" Then
                                        Get_PrintSyuuseiPage = i
                                        sw = 1
                                        Exit For
                                    End If
                                Next
                            End With
                            If sw = 1 Then Exit For
                        End If
                    End If
                Next
            End If
        End If

        Exit Function

    End Function

    ''' <summary>
    ''' Every record gets a page here: returns n unchanged, or -1 when n is past the last record.
    ''' </summary>
    Public Function Get_PrintMQ_Page(ByVal n As Short) As Short


        If n > nHari Then
            Get_PrintMQ_Page = -1
        Else
            Get_PrintMQ_Page = n
        End If

        Exit Function

    End Function

    ''' <summary>
    ''' Returns the first record from n on that has no rings, -1 when n is past nHari, and the
    ''' default 0 when every record from n to nHari has at least one ring.
    ''' </summary>
    Public Function Get_NoRingPage(ByVal n As Short) As Short
        Dim i As Short

        If n > nHari Then
            Get_NoRingPage = -1
        Else

            For i = n To nHari
                If mHari(i).nRing = 0 Then
                    Get_NoRingPage = i
                    Exit For
                End If
            Next

        End If

        Exit Function
    End Function

    ''' <summary>
    ''' Adds up nRing over all records, starting from the function's default of 0; a result of 0
    ''' means no record holds a ring, and with nHari = 0 the loop does not run.
    ''' </summary>
    Public Function Is_NoRing() As Short
        Dim i As Short

        For i = 1 To nHari
            Is_NoRing = Is_NoRing + mHari(i).nRing
        Next

        Exit Function

    End Function

    ''' <summary>
    ''' Computes the same total of nRing over all records as Is_NoRing, starting from 0.
    ''' </summary>
    Public Function Is_Ring() As Short
        Dim i As Short

        For i = 1 To nHari
            Is_Ring = Is_Ring + mHari(i).nRing
        Next

        Exit Function

    End Function

    ''' <summary>
    ''' With sPrint_Type "PRINT" the document goes straight to the printer after the print dialog;
    ''' with "PREVIEW" it is shown in frmPrintPreview; any other value only runs the setup steps.
    ''' Nothing happens when there are no records or the print dialog is not confirmed with OK.
    ''' </summary>
    Public Sub Print_Preview(ByVal sPrint_Type As String)
        Dim sMsg As String

        If nHari <= 0 Then
            Exit Sub
        End If

        Dim dig As New PrintDialog()
        dig.Document = PrintDocument1
        dig.UseEXDialog = False
        ' Set_Paper and Print_Def run only after the dialog is confirmed and before Print or the
        ' preview, so the page counters are back at their start values before any page is
        ' produced.
        If dig.ShowDialog() = DialogResult.OK Then

            'prtページ設定
            '------- 同じ設定にする
            Set_Paper()
            '印刷の初期設定
            Print_Def()

            Dim fpp As frmPrintPreview
            fpp = New frmPrintPreview()
            fpp.StartPosition = FormStartPosition.Manual
            ' The preview window opens over the main form at the same position and size.
            fpp.SetBounds(Left, Top, Width, Height)

            Dim doc As Printing.PrintDocument = dig.Document
            ' doc refers to dig.Document, which is PrintDocument1; StandardPrintController prints
            ' without the progress dialog that PrintDocument shows by default.
            doc.PrintController = New Printing.StandardPrintController()
            doc.DocumentName = mInp.sProject '印刷されるドキュメント名を指定

            ' The preview control is given the document in both cases but shown only for PREVIEW;
            ' the form is disposed either way.
            fpp.ExPrintPreviewControl.Document = dig.Document

            Select Case sPrint_Type
                Case "PRINT"
                    dig.Document.Print()
                    sMsg = "印刷が終了しました。"
                    vb.MsgBox(sMsg, MsgBoxStyle.Exclamation, "印刷")
                Case "PREVIEW"
                    fpp.ShowDialog()
            End Select
            fpp.Dispose()
        End If

    End Sub
    ''' <summary>
    ''' Puts the print counters back to the first page and number with no maximum yet, selects view
    ''' type 0 and takes the document type from Get_PrintDocType(-1). Print_Preview calls this
    ''' before every print or preview, so a second run starts from the same counters as the first.
    ''' </summary>
    Friend Sub Print_Def()

        '印刷の初期設定
        mPrin.NowPrintPage = 0
        mPrin.NowNo = 1
        mPrin.MaxPageNo = 0
        mPrin.NowPageNo = 1
        mPDoc.nViewType = 0
        mPDoc.npType = Get_PrintDocType(-1)

    End Sub
    Private Sub tsbPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbPrint.Click
        Show_PrintList()
    End Sub

    Private Sub tsbTekiyou_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbTekiyou.Click
        Show_Tekiyou("適用範囲", 0)
    End Sub

    Private Sub tsbHariAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbHariAdd.Click
        ' The toolbar button takes the selected grid row first; the menu and context-menu add
        ' commands call Hari_Add without refreshing nowHari, and Hari_Add itself sets it to the
        ' new record.
        nowHari = Get_SelRow()
        Hari_Add()
    End Sub

    ''' <summary>
    ''' Appends a blank record, opens frmInpHari on it and keeps it only if the dialog returns OK.
    ''' On any other result nHari goes back down by one, and the extra array slot stays beyond the
    ''' count until the next add resizes the array.
    ''' </summary>
    Private Sub Hari_Add()
        Dim i As Integer

        '物件の追加
        If nHari = 0 Then
            ' For the first record, the range dialog is shown in mode 2 before the new record
            ' takes its defaults from mInp and mTeki.
            Show_Tekiyou("適用範囲", 2)
        End If

        nHari = nHari + 1
        ReDim Preserve mHari(nHari)

        ' New records start from the input defaults in mInp.inH, with dEntyokuHari_G taken from
        ' mTeki, zero rings and a zone array of 40 slots of which 1 to 39 are used.
        mHari(nHari).inH = mInp.inH
        mHari(nHari).inH.dEntyokuHari_G = mTeki.dEntyokuHariG
        mHari(nHari).nRing = 0
        ReDim mHari(nHari).mRing(mHari(nHari).nRing)
        ReDim mHari(nHari).mZone(39)

        ' orgRing and orgZone keep a snapshot of the new record's rings and zones before editing;
        ' with nRing = 0 the ring loop copies nothing, while zones 1 to 39 are copied.
        orgnRing = mHari(nHari).nRing
        ReDim orgRing(orgnRing) : For i = 1 To orgnRing
            orgRing(i) = mHari(nHari).mRing(i)
        Next

        ReDim orgZone(39) : For i = 1 To 39
            orgZone(i) = mHari(nHari).mZone(i)
        Next

        nowHari = nHari
        ' sInpHariMode and the working copy iH are set for the new record before frmInpHari opens;
        ' the form is created without arguments.
        sInpHariMode = "ADD"
        iH = mHari(nHari)

        'WLを別にする場合
        mInp.inH.nchkW1 = 1
        mInp.inH.nchkW2 = 1
        mInp.inH.nchkW3 = 1

        Dim f As New frmInpHari
        If f.ShowDialog(Me) = DialogResult.OK Then
            f = Nothing
            Show_Hari(True)
        Else
            nHari = nHari - 1
            f = Nothing
        End If


        ' Buttons and the edited flag are refreshed on both outcomes; fEdit ends False only when
        ' the list is empty after a cancelled first add.
        Set_Btn()

        If nHari = 0 Then
            m_Doc.fEdit = False
        Else
            m_Doc.fEdit = True
        End If


    End Sub

    Private Sub tsbHariDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbHariDelete.Click
        nowHari = Get_SelRow()
        ' When Get_SelRow returns 0, the grid's current cell is used instead. Grid rows are
        ' 0-based and records 1-based, so row 2 maps to record 3; with no current cell, Y is -1,
        ' which gives 0, and nothing is deleted.
        If nowHari = 0 Then nowHari = dgvHari.CurrentCellAddress.Y + 1
        If nowHari > 0 Then Hari_Delete()
    End Sub

    ''' <summary>
    ''' Removes record nowHari after confirmation, with Cancel as the default button. Deleting the
    ''' only record clears the grids and the KAP state as for a fresh list. Otherwise later records
    ''' shift down one place: with nHari = 4 and nowHari = 2, record 3 moves to 2 and 4 to 3, then
    ''' nHari becomes 3.
    ''' </summary>
    Private Sub Hari_Delete()
        Dim i As Short, sMsg As String
        sMsg = "[" & mHari(nowHari).inH.sSign & "] を削除します。"
        Dim kekka As DialogResult = MessageBox.Show(sMsg, "削除",
           MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation,
           MessageBoxDefaultButton.Button2)
        If kekka <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        If nHari = 1 Then
            nHari = 0
            ReDim mHari(0)
            nowHari = 0
            dgvHari.Rows.Clear()
            dgvHRing.Rows.Clear() : dgvZone.Rows.Clear()
            ' With no records left, the KAP load state and its name are cleared, so
            ' dgvHari_MouseDown offers the context menu again once a record is added.
            mKAP.fLoadKAP = 0 : mKAP.strLoadKAP = ""

            iH.nRing = 0
            Set_Btn()
            m_Doc.fEdit = False

            Exit Sub
        End If
        For i = nowHari To nHari - 1
            mHari(i) = mHari(i + 1)
        Next
        nHari = nHari - 1
        ReDim Preserve mHari(nHari)
        ' Deleting the last position leaves nowHari one past the end, so it is pulled back to the
        ' new last record before the redraw.
        If nowHari > nHari Then nowHari = nHari
        Show_Hari(True)
        Set_Btn()
        m_Doc.fEdit = True

    End Sub

    Private Sub tsbHariEdit2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub tsbHariEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbHariEdit.Click
        nowHari = Get_SelRow()
        ' Uses the same row-to-record fallback as the delete button.
        If nowHari = 0 Then nowHari = dgvHari.CurrentCellAddress.Y + 1
        If nowHari > 0 Then Hari_Edit()
    End Sub

    Private Sub tsmKekka_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmKekka.Click
        Show_Check(1)
    End Sub

    Private Sub tsmHariCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmHariCopy.Click
        Hari_Copy()
        Exit Sub
    End Sub

    Private Sub tsmHariAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmHariAdd.Click
        Hari_Add()
        Exit Sub
    End Sub

    Private Sub tsbCSVExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbCSVExport.Click

        SaveAs_EG_csv()
        Exit Sub

    End Sub

    Private Sub tsmFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmFile.Click

    End Sub

    Private Sub tsmNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmNew.Click
        Hari_New()
    End Sub
    ''' <summary>
    ''' Starts an empty document. When there are unsaved edits, the user must confirm with OK
    ''' (MsgBox result 1). Then the record list, grids, mMuhokyou flags and mTokuList count are
    ''' cleared, and the document path is reset to the new-file name.
    ''' </summary>
    Private Sub Hari_New()

        Dim msg As String, rc As Integer
        If m_Doc.fEdit Then
            msg = "現在作業中のデータは保存されていません。" & vbCr & _
                  "よろしいですか？"
            rc = vb.MsgBox(msg, MsgBoxStyle.OkCancel Or MsgBoxStyle.Exclamation, "新規")
            If rc = 1 Then
            Else
                Exit Sub
            End If
        End If
        nHari = 0
        ReDim mHari(0)
        nowHari = 0
        dgvHari.Rows.Clear()
        dgvHRing.Rows.Clear() : dgvZone.Rows.Clear()
        iH.nRing = 0

        With mMuhokyou
            .fSetMuhokyou = False
            .fSetFirstMuList = False
        End With

        With m_Doc.t_EGD
            .sFileName = "新規"
            ' The new file name is joined to the existing sDirectoryName, so the document path
            ' keeps the current directory.
            Set_DocPath_New(.sDirectoryName & "\" & .sFileName, "EGD")
        End With
        Set_Btn()
        m_Doc.fEdit = False
        m_Doc.fSave = True
        mTokuList.n = 0


        Exit Sub
    End Sub

    Private Sub tsmCSVExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub PictureBox3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub tsmExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExit.Click
        Me.Close()
    End Sub

    Private Sub tsbKekka_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbKekka.Click
        Show_Check(1)
    End Sub

    Private Sub MenuStrip1_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles MenuStrip1.ItemClicked

    End Sub

    Private Sub cmsAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmsAdd.Click
        Hari_Add()
        Exit Sub
    End Sub

    Private Sub tsmHariEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmHariEdit.Click
        Hari_Edit()
    End Sub

    Private Sub tsmHariDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmHariDelete.Click
        Hari_Delete()
    End Sub

    Private Sub tsmMoveTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmMoveTop.Click
        Hari_Move_Top()
        Exit Sub
    End Sub

    Private Sub dgvHari_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvHari.CellClick

    End Sub

    Private Sub dgvHari_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvHari.CellContentClick

    End Sub

    Private Sub dgvHari_CellDoubleClick1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvHari.CellDoubleClick

    End Sub

    Private Sub dgvHari_CellMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvHari.CellMouseClick

    End Sub

    ''' <summary>
    ''' Each selected row overwrites nowHari, so with several rows selected the last one enumerated
    ''' is edited; with none selected, nowHari keeps its earlier value.
    ''' </summary>
    Private Sub dgvHari_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgvHari.DoubleClick
        Dim dgr As DataGridViewRow
        For Each dgr In dgvHari.SelectedRows
            nowHari = dgr.Index + 1
        Next
        If nowHari > 0 Then Hari_Edit()

    End Sub

    ''' <summary>
    ''' Chooses the grid's right-click menu on each mouse press. While the mMuhokyou settings are
    ''' active, the menu is left as it was. With KAP data loaded (1 or 2) there is none. With
    ''' fLoadKAP 0 the menu appears only when at least one record exists.
    ''' </summary>
    Private Sub dgvHari_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgvHari.MouseDown
        If mMuhokyou.fSetMuhokyou Then
            Exit Sub
        End If
        Select Case mKAP.fLoadKAP
            Case 0 'KAPから受け取っていない
                If nHari > 0 Then dgvHari.ContextMenuStrip = ContextMenuStrip1 Else dgvHari.ContextMenuStrip = Nothing


            Case 1, 2  'KAPから受け取っている
                dgvHari.ContextMenuStrip = Nothing

        End Select

    End Sub

    ''' <summary>
    ''' Runs on every selection change, including the clears and refills done by Show_Hari, so
    ''' nowHari always follows the grid. Mono's grid also clears its selection while the closed
    ''' window is disposed, before FormClosed (Save_ini): nothing is redrawn then.
    ''' </summary>
    Private Sub dgvHari_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgvHari.SelectionChanged
        Dim dgr As DataGridViewRow
        If Disposing Then Exit Sub
        ' Mono raises this while the row left is still selected: the current row is the one clicked.
        For Each dgr In dgvHari.SelectedRows
            nowHari = dgr.Index + 1
            ' Stops at the selected row that holds the current cell; when that row is not in the
            ' selection, the last selected row enumerated stays in nowHari.
            If dgr.Index = dgvHari.CurrentCellAddress.Y Then Exit For
        Next

        Set_Move()

        ' Both values of fSetMuhokyou lead to the same redraw, so Show_Hari runs on every
        ' selection change that passes the Disposing check.
        Select Case mMuhokyou.fSetMuhokyou
            Case False, True
                Show_Hari(True)

        End Select

    End Sub

    Private Sub cmsMoveTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmsMoveTop.Click
        Hari_Move_Top()

    End Sub

    Private Sub tsmMovePrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmMovePrev.Click
        Hari_Move_Prev()
        Exit Sub
    End Sub

    Private Sub cmsMovePrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmsMovePrev.Click
        Hari_Move_Prev()

    End Sub

    Private Sub tsmMoveNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmMoveNext.Click
        Hari_Move_Next()
        Exit Sub
    End Sub

    Private Sub cmsMoveNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmsMoveNext.Click
        Hari_Move_Next()
    End Sub

    Private Sub tsmMoveLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmMoveLast.Click
        Hari_Move_Last()
    End Sub

    Private Sub cmsMoveLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmsMoveLast.Click
        Hari_Move_Last()

    End Sub

    Private Sub tsmEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEdit.Click

    End Sub

    Private Sub tsmHariCopyM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmHariCopyM.Click
        Hari_CopyM()
        Exit Sub
    End Sub

    Private Sub cmsCopyM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmsCopyM.Click
        Hari_CopyM()
        Exit Sub
    End Sub

    Private Sub dgvHRing_CellContentClick_1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvHRing.CellContentClick

    End Sub

    Private Sub tsmKAP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmKAP.Click

    End Sub

    Private Sub tsmKiyaku_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmKiyaku.Click
        dlgKiyaku.ShowDialog()
    End Sub

    Private Sub tsmTorisetu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmTorisetu.Click
        ' Opens Manual3.pdf from the program's folder through the shell's file association; no
        ' handler here catches a failure from Process.Start.
        Process.Start(IO.Path.Combine(Application.StartupPath, "Manual3.pdf"))
    End Sub

    ''' <summary>
    ''' Only while KAP data is loaded (1 or 2) does this offer to drop the link; confirming sets
    ''' fLoadKAP to 0 and refreshes the buttons, and other states do nothing.
    ''' </summary>
    Private Sub tsmKAPRelease_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmKAPRelease.Click
        Dim strQ As String, ret As Integer

        Select Case mKAP.fLoadKAP
            Case 1, 2
                strQ = "現在KAPからのcsvを読み込んでいます。"
                strQ = strQ & vbCr & "追加・削除を可能にするとKAPへ渡すcsvは書き出しできなくなります。"
                strQ = strQ & vbCr & "よろしいですか？"

                ret = vb.MsgBox(strQ, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "KAP連携解除")
                If ret = MsgBoxResult.Yes Then
                    mKAP.fLoadKAP = 0 : Set_Btn()
                End If
        End Select

        Exit Sub
    End Sub

    Private Sub ヘルプHToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmHelp.Click

    End Sub


    Private Sub ProgressBar1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Reports whether the file is in use by renaming it to name.BK and straight back; any
    ''' exception from either move counts as in use, and a missing file counts as not in use.
    ''' </summary>
    Private Function CheckFileUsing(ByVal vstrFilePath As String) As Boolean
        '------------------------------------------------------------------------------
        'ファイル使用中であれば、TRUEを返す
        '------------------------------------------------------------------------------

        Dim inFile As System.IO.FileInfo = New System.IO.FileInfo(vstrFilePath)
        ' The name is saved first because MoveTo updates the FileInfo, so after the first move
        ' inFile.Name already ends in .BK. Example: data.egd becomes data.egd.BK, then is moved
        ' back to data.egd.
        Dim stFilename As String = inFile.Name

        If Not inFile.Exists Then
            Return False
        End If

        Try
            inFile.MoveTo(IO.Path.Combine(inFile.DirectoryName, inFile.Name & ".BK"))
            inFile.MoveTo(IO.Path.Combine(inFile.DirectoryName, stFilename))
        Catch ex As Exception
            Return True
        End Try

        Return False

    End Function


    ''' <summary>
    ''' After the settings dialog returns OK, every record is recalculated and the grid, the
    ''' mMuhokyou buttons and the other buttons are refreshed; Cancel changes nothing.
    ''' </summary>
    Private Sub tsmKankyou_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmKankyou.Click

        Dim fEnd As New dlgKankyou
        Dim ret As DialogResult
        ret = fEnd.ShowDialog(Me)
        Select Case ret
            Case Windows.Forms.DialogResult.Cancel
                Exit Sub
            Case DialogResult.OK

                Calc_AllHari("再計算中・・・")

                Show_Hari(True)

                Set_Muhokyou_Btn()
                Set_Btn()

        End Select

        Exit Sub
    End Sub

    Private Sub dgvZone_CellContentClick_1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvZone.CellContentClick

    End Sub

    ''' <summary>
    ''' frmRegion opens, non-modal, only when txtPassword holds the fixed text compared below. An
    ''' empty box only shows a message, and a wrong entry shows a message and clears the box.
    ''' </summary>
    Private Sub tsbRegion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbRegion.Click
        Dim f As New frmRegion
        Dim ret As Integer, strQ As String
        If txtPassword.Text = "" Then
            strQ = "パスワードを入力してください。"
            ret = vb.MsgBox(strQ, MsgBoxStyle.OkOnly, "補強領域設定終了")
            Exit Sub
        End If
        If txtPassword.Text = "egring" Then
            f.Show(Me)

        Else

            strQ = "パスワードが間違っています。"
            ret = vb.MsgBox(strQ, MsgBoxStyle.OkOnly, "補強領域設定終了")
            txtPassword.Text = ""
        End If
        Exit Sub
    End Sub

    Private Sub tsbUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbUp.Click
        Hari_Move_Prev()
    End Sub

    Private Sub tsbDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbDown.Click
        Hari_Move_Next()
    End Sub
    Private Sub tsbCalc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbCalc.Click
        Show_CalcSheet()
    End Sub

    Private Sub tsmCalc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmCalc.Click
        Show_CalcSheet()
    End Sub

    Private Sub Button1_Click_2(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Check_IdouJudge()

    End Sub
    Private Sub ContextMenuStrip1_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening

    End Sub

    ''' <summary>
    ''' Rebuilds mMuhokyou.mMuList with one entry per distinct sign and FL, as Make_FirstMuList does
    ''' but without the default nR1 to nR3 ratios. It then shows dlgMuhokyou and recalculates all
    ''' records with Calc_AllHari on OK.
    ''' </summary>
    Private Sub tsbMuhokyou_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim i As Integer, j As Integer, tSign As String, tFL As String, tSetugou As String, tSyubetu As Short, fSet As Integer, nSetugou As Short
        mMuhokyou.nMu = 0
        For i = 1 To nHari
            With mHari(i).inH
                tSign = Get_Sign(.sSign)
                tFL = .sFL
                tSetugou = .sSetugou
                nSetugou = .nSetugou
                tSyubetu = .indexSyubetu
            End With
            fSet = 0
            With mMuhokyou
                For j = 1 To .nMu
                    With .mMuList(j)
                        ' The key is the sign from Get_Sign followed by sFL as one string; the
                        ' first record with a key supplies its Setugou and Syubetu values.
                        If .sMuSign & .sMuFL = tSign & tFL Then
                            fSet = 1
                            Exit For
                        End If
                    End With
                Next
                If fSet = 0 Then
                    .nMu = .nMu + 1
                    ReDim Preserve .mMuList(.nMu)
                    With .mMuList(.nMu)
                        .sMuSign = tSign
                        .sMuFL = tFL
                        .sMuSetugou_19 = tSetugou
                        .nMuSetugou_19 = nSetugou
                        .nMuSyubetu_3 = tSyubetu
                        .ret_Setugou_6 = fn_nMuSetugou_6(.nMuSyubetu_3, .nMuSetugou_19)
                        .sMuHokyouType_AK = "－"
                    End With
                End If
            End With
        Next

        Dim f As New dlgMuhokyou
        Dim ret As DialogResult
        ret = f.ShowDialog(Me)
        Select Case ret
            Case Windows.Forms.DialogResult.Cancel
                Exit Sub

            Case DialogResult.OK
                Calc_AllHari("再計算中・・・")
                Show_Hari(True)

        End Select

        Exit Sub

    End Sub

    ''' <summary>
    ''' Asks for a login unless fLogin is -1, then prepares the list. If the list was built before,
    ''' Make_MuListComp rebuilds it and keeps earlier entries; otherwise Make_FirstMuList builds it
    ''' with default ratios. On OK the settings become active, every record is recalculated with
    ''' Calc_AllHari2 and the grid is redrawn under a wait cursor. The menu then switches to its
    ''' change wording, with the release command visible.
    ''' </summary>
    Private Sub tsmMuhokyou_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmMuhokyou.Click

        Dim Muokdlg As Boolean
        With mMuhokyou
            If .fLogin <> -1 Then
                Dim f As New dlgLogin
                Dim ret As Windows.Forms.DialogResult
                ret = f.ShowDialog(Me)
                f.Dispose()
                Select Case ret
                    Case Windows.Forms.DialogResult.Cancel
                        Exit Sub
                    Case DialogResult.OK
                        Muokdlg = True

                End Select

            Else

                Muokdlg = True
            End If
        End With

        If Muokdlg Then
            ' The logout item and its separator are shown once the login step has passed, even if
            ' the settings dialog is then cancelled.
            tsmLogout.Visible = True : tsmSep1.Visible = True

            Dim f As New dlgMuhokyou
            Dim ret As System.Windows.Forms.DialogResult

            With mMuhokyou
                If .fSetFirstMuList Then
                    Make_MuListComp()
                Else
                    Make_FirstMuList(mMuhokyou)
                End If
                ret = f.ShowDialog(Me)
                Select Case ret
                    Case Windows.Forms.DialogResult.OK
                        .fSetMuhokyou = True

                        Me.Cursor = Cursors.WaitCursor
                        Set_Muhokyou_Btn()
                        Calc_AllHari2()
                        Show_Hari(True)
                        Me.Cursor = Cursors.Default

                        If .fSetMuhokyou Then
                            tsmMuhokyou.Text = "区分設定変更(&C)" : tsmDeMuhokyou.Visible = True

                        End If
                End Select
            End With
            dlgLogin.Dispose()
        End If


    End Sub

    ''' <summary>
    ''' Fills tMuhokyou with one entry per distinct combination of sign and FL among records 1 to
    ''' nHari, in record order; for example, records (A,1), (A,1), (B,2) give nMu = 2. Each new
    ''' entry gets the placeholder hokyou type and default ratios nR1 to nR3 chosen by
    ''' fn_nMuSetugou_6.
    ''' </summary>
    Private Sub Make_FirstMuList(ByRef tMuhokyou As typeMU)

        Dim i As Integer, j As Integer, tSign As String, tFL As String, tSetugou As String, tSyubetu As Short, fSet As Integer, nSetugou As Short
        With tMuhokyou
            .nMu = 0
            For i = 1 To nHari
                With mHari(i).inH
                    tSign = Get_Sign(.sSign)
                    tFL = .sFL
                    tSetugou = .sSetugou
                    nSetugou = .nSetugou
                    tSyubetu = .indexSyubetu
                End With
                fSet = 0
                With tMuhokyou
                    For j = 1 To .nMu
                        With .mMuList(j)
                            If .sMuSign & .sMuFL = tSign & tFL Then
                                fSet = 1
                                Exit For
                            End If
                        End With
                    Next
                    If fSet = 0 Then
                        .nMu = .nMu + 1
                        ReDim Preserve .mMuList(.nMu)
                        With .mMuList(.nMu)
                            .sMuSign = tSign
                            .sMuFL = tFL
                            .sMuSetugou_19 = tSetugou
                            .nMuSetugou_19 = nSetugou
                            .nMuSyubetu_3 = tSyubetu
                            .ret_Setugou_6 = fn_nMuSetugou_6(.nMuSyubetu_3, .nMuSetugou_19)
                            .sMuHokyouType_AK = "－"
                            ' Results 0 and 3 share 0.5/0.15/0.1, 1 and 4 share 0.4/0.2/0.4, 2 and
                            ' 5 share 0.4/0.3/0, and 6 gives 0.5/0.5/0. Any other result leaves
                            ' the ratios at the values the newly added element already had.
                            Select Case .ret_Setugou_6
                                Case 0
                                    .nR1 = 0.5
                                    .nR2 = 0.15
                                    .nR3 = 0.1

                                Case 1
                                    .nR1 = 0.4
                                    .nR2 = 0.2
                                    .nR3 = 0.4

                                Case 2
                                    .nR1 = 0.4
                                    .nR2 = 0.3
                                    .nR3 = 0

                                Case 3
                                    .nR1 = 0.5
                                    .nR2 = 0.15
                                    .nR3 = 0.1

                                Case 4
                                    .nR1 = 0.4
                                    .nR2 = 0.2
                                    .nR3 = 0.4

                                Case 5
                                    .nR1 = 0.4
                                    .nR2 = 0.3
                                    .nR3 = 0

                                Case 6
                                    .nR1 = 0.5
                                    .nR2 = 0.5
                                    .nR3 = 0

                            End Select

                        End With
                    End If
                End With
            Next
        End With
    End Sub

    ''' <summary>
    ''' Rebuilds the list from the current records, then carries over earlier settings. Each new
    ''' entry whose sign matches an old entry is replaced by the whole old entry, including its FL
    ''' and ratios. Entries with no match keep the defaults from Make_FirstMuList. Matching uses
    ''' sMuSign only, and the first old entry with that sign wins.
    ''' </summary>
    Private Sub Make_MuListComp()
        Dim i As Integer, j As Integer, fSet As Integer
        Dim nomTmp As typeMU
        Dim tmpFlg() As Integer

        With mMuhokyou
            ' The old list is copied aside first, because Make_FirstMuList overwrites
            ' mMuhokyou.mMuList.
            nomTmp.nMu = .nMu : ReDim nomTmp.mMuList(.nMu)

            For i = 1 To .nMu : nomTmp.mMuList(i) = .mMuList(i) : Next

            Make_FirstMuList(mMuhokyou)

            ReDim tmpFlg(.nMu)

            Dim strSign As String
            For i = 1 To .nMu
                strSign = .mMuList(i).sMuSign
                fSet = 0
                With nomTmp
                    For j = 1 To .nMu
                        If strSign = .mMuList(j).sMuSign Then
                            mMuhokyou.mMuList(i) = .mMuList(j)
                            tmpFlg(i) = 1

                            fSet = 1 : Exit For
                        End If
                    Next
                End With

            Next

        End With

    End Sub

    ''' <summary>
    ''' After confirmation, both list flags are cleared, so the next setup starts again from
    ''' Make_FirstMuList. Then the buttons, every record's results and the grid are refreshed, and
    ''' the menu goes back to its setup wording with the release command hidden.
    ''' </summary>
    Private Sub tsmDeMuhokyou_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmDeMuhokyou.Click
        Dim strQ As String, ret As Integer

        strQ = "区分設定を解除します。"
        strQ = strQ & vbCr & "現在設定されている情報はクリアされます。"
        strQ = strQ & vbCr & "よろしいですか？"

        ret = vb.MsgBox(strQ, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "区分設定解除")
        With mMuhokyou
            If ret <> MsgBoxResult.Yes Then Exit Sub
            .fSetFirstMuList = False
            .fSetMuhokyou = False

            Me.Cursor = Cursors.WaitCursor
            Set_Muhokyou_Btn()
            Calc_AllHari2()
            Show_Hari(True)

            Me.Cursor = Cursors.Default

            tsmMuhokyou.Text = "区分設定(&C)"
            tsmDeMuhokyou.Visible = False
        End With
    End Sub
End Class
