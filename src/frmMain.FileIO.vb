' Opens and saves the project's file formats through file dialogs, handles the edit-pane menus and
' the review-view switch, and drives paged printing. Each open routine asks for a file, clears the
' mMuhokyou flags and hands the path to an EGRing3 loader. Only when the loader returns zero does
' it record the document path, set nowHari to 1 and redraw through Show_Hari. Save routines share
' one pattern: a SaveFileDialog seeded from m_Doc paths, a CheckFileUsing test, then a writer
' call; only EGD saves set m_Doc.fSave and move the document path. Printing runs page by page in
' PrintDocument1_PrintPage, which reads fPrintDocumentK and the mPDoc counters to choose each page
' and to decide whether more pages follow.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "ファイル"
    ''' <summary>
    ''' Moves the current item to the end of mHari, using slot 0 as scratch space, so real items
    ''' occupy indices 1..nHari. For example, with nHari = 5 and nowHari = 2, item 2 is parked in
    ''' slot 0, items 3..5 shift down to 2..4, the parked item lands in slot 5, and nowHari becomes
    ''' 5. If nowHari is already nHari or beyond, nothing changes and nothing is redrawn.
    ''' </summary>
    Private Sub Hari_Move_Last()
        With Me
            If nowHari < nHari Then
                mHari(0) = mHari(nowHari)
                For k As Short = nowHari To nHari - 1
                    mHari(k) = mHari(k + 1)
                Next
                mHari(nHari) = mHari(0)
                nowHari = nHari
                Show_Hari(True)
            End If
        End With
    End Sub
    Private Sub Open_EGD()
        '---------- EGD ----------
        Dim s As String
        ' fEdit marks unsaved work; OK continues with the open, and Cancel, including closing the
        ' box, leaves the current data untouched.
        If m_Doc.fEdit Then
            s = "現在作業中のデータは保存されていません。" & ControlChars.Cr & _
            "よろしいですか？"
            Select Case MsgBox(s, MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, "開く")
                Case MsgBoxResult.Ok

                Case MsgBoxResult.Cancel
                    Exit Sub
            End Select
        End If

        Dim OpenFileDialog1 As New OpenFileDialog()
        OpenFileDialog1.Filter = "EGリングファイル|*.egd"
        OpenFileDialog1.Title = "EGリングファイルの読み込み"
        If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Cursor.Current = Cursors.WaitCursor
            '-------------------------
            With mMuhokyou
                ' The flags are cleared before the loader runs, so they stay cleared even when the
                ' load then fails.
                .fSetMuhokyou = False
                .fSetFirstMuList = False
            End With
            ' Only the EGD open empties mTokuList; the CSV opens leave it as it was.
            mTokuList.n = 0
            '読み込み
            Dim rst As Short
            ' Any nonzero result counts as failure: the routine restores the cursor and returns
            ' with fEdit, the path and nowHari unchanged.
            rst = EGRing3.Load_EGD(OpenFileDialog1.FileName)
            If rst <> 0 Then
                Cursor.Current = Cursors.Default   ' カーソルを元に戻す
                Exit Sub
            End If
            Set_DocPath_New(OpenFileDialog1.FileName, "EGD")   '呼び出し

            '仮設定
            nowHari = 1
            ' The project name comes from the loaded mInp.sProject, whereas the CSV opens build it
            ' from the file name.
            txtProject.Text = mInp.sProject
            Set_Btn()
            '表示
            Show_Hari(False)
            Show_Tekiyou("適用範囲 - KAPcsv読み込み", 1)
            Set_Muhokyou_Btn()
            Show_Hari(True)
            Set_Menu_Muhokyou()
            '-------------------------
            m_Doc.fEdit = False
            Cursor.Current = Cursors.Default   ' カーソルを元に戻す
        End If
    End Sub
    ''' <summary>
    ''' Unlike Open_EGD, this open does not check fEdit, so unsaved work is replaced without a
    ''' prompt.
    ''' </summary>
    Private Sub Open_KAP_csv()
        '---------- KAP ----------
        Dim OpenFileDialog1 As New OpenFileDialog()
        OpenFileDialog1.Filter = "csvファイル|*.csv"
        OpenFileDialog1.Title = "KAP.csv読み込み"
        If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Cursor.Current = Cursors.WaitCursor
            '初期化
            With mMuhokyou
                .fSetMuhokyou = False
                .fSetFirstMuList = False
            End With
            '読み込み
            Dim rst As Short
            rst = EGRing3.Load_KAP_csv(OpenFileDialog1.FileName)
            If rst <> 0 Then
                Cursor.Current = Cursors.Default   ' カーソルを元に戻す
                Exit Sub
            End If

            ' The range dialog and Calc_AllHari2 run before Set_DocPath_New, so the recalculation
            ' happens while the previous document path is still recorded.
            Show_Tekiyou("適用範囲 - KAPcsv読み込み", 1)
            Calc_AllHari2()

            Set_DocPath_New(OpenFileDialog1.FileName, "KAP")   '呼び出し
            ' The project name is read from t_KAP_CSV only after Set_DocPath_New has run with the
            ' "KAP" tag.
            mInp.sProject = m_Doc.t_KAP_CSV.sFileName
            txtProject.Text = mInp.sProject
            nowHari = 1
            ' fLoadKAP = 1 marks a plain KAP load; Open_KAPRange_csv stores 2 in the same field.
            mKAP.fLoadKAP = 1
            Set_Btn()
            Show_Hari(False)
            Show_Hari(True)
            Cursor.Current = Cursors.Default   ' カーソルを元に戻す
        End If
    End Sub
    Private Sub Open_KAPRange_csv()
        '---------- KAP ----------
        Dim OpenFileDialog1 As New OpenFileDialog()
        OpenFileDialog1.Filter = "csvファイル|*.csv"
        OpenFileDialog1.Title = "KAPRange.csv読み込み"
        If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Cursor.Current = Cursors.WaitCursor
            '初期化
            With mMuhokyou
                .fSetMuhokyou = False
                .fSetFirstMuList = False
            End With
            '読み込み
            Dim rst As Short
            rst = EGRing3.Load_KAPRange_csv(OpenFileDialog1.FileName)
            If rst <> 0 Then
                Cursor.Current = Cursors.Default   ' カーソルを元に戻す
                Exit Sub
            End If

            Show_Tekiyou("適用範囲 - KAPcsv読み込み", 1)
            ' This differs from the plain KAP open by calling Init_mTeki_Entyoku between the range
            ' dialog and the recalculation.
            Init_mTeki_Entyoku()
            Calc_AllHari2()

            Set_DocPath_New(OpenFileDialog1.FileName, "KAP")   '呼び出し
            mInp.sProject = m_Doc.t_KAP_CSV.sFileName
            txtProject.Text = mInp.sProject
            nowHari = 1
            mKAP.fLoadKAP = 2
            Set_Btn()
            Show_Hari(False)
            ' Setting index 1 raises cmbKentou_SelectedIndexChanged when the index actually
            ' changes. Because nowHari is already 1, that handler shows dgvZone and fills it
            ' through Show_Zone.
            cmbKentou.SelectedIndex = 1

            Show_Hari(True)
            Cursor.Current = Cursors.Default   ' カーソルを元に戻す
        End If
    End Sub

    Private Sub Open_bSJ_CSV_New()
        '---------- bSJ ----------
        Dim OpenFileDialog1 As New OpenFileDialog()
        OpenFileDialog1.Filter = "bSJ仕様CSVファイル|*.csv"
        OpenFileDialog1.Title = "bSJ仕様CSV読み込み"
        If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Cursor.Current = Cursors.WaitCursor

            '初期化
            With mMuhokyou
                .fSetMuhokyou = False
                .fSetFirstMuList = False
            End With
            '読み込み
            Dim rst As Short
            ' The second argument selects the input form: 0 here for the specification CSV, 1 in
            ' Open_ibSJ_CSV_New for the intermediate .ibsj file.
            rst = EGRing3.Load_bSJ_CSV_New(OpenFileDialog1.FileName, 0)
            If rst <> 0 Then
                Cursor.Current = Cursors.Default   ' カーソルを元に戻す
                Exit Sub
            End If
            Set_DocPath_New(OpenFileDialog1.FileName, "bSJ")   '呼び出し
            mInp.sProject = m_Doc.t_bSJ_CSV.sFileName
            txtProject.Text = mInp.sProject
            nowHari = 1

            Set_Btn()
            Show_Hari(False)
            ' The range dialog comes after the first redraw; with fCalc = 1 it recalculates
            ' everything before the final Show_Hari(True).
            Show_Tekiyou("適用範囲 - bSJ仕様CSV判定付加", 1)
            Show_Hari(True)
            Cursor.Current = Cursors.Default   ' カーソルを元に戻す
        End If
    End Sub

    Private Sub Open_ibSJ_CSV_New()
        '---------- bSJ中間CSV ----------
        Dim OpenFileDialog1 As New OpenFileDialog()
        OpenFileDialog1.Filter = "bSJ中間CSV中間ファイル|*.ibsj"
        OpenFileDialog1.Title = "bSJ中間CSV読み込み"
        If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Cursor.Current = Cursors.WaitCursor

            '初期化
            With mMuhokyou
                .fSetMuhokyou = False
                .fSetFirstMuList = False
            End With
            '読み込み
            Dim rst As Short
            rst = EGRing3.Load_bSJ_CSV_New(OpenFileDialog1.FileName, 1)
            If rst <> 0 Then
                Cursor.Current = Cursors.Default   ' カーソルを元に戻す
                Exit Sub
            End If
            Set_DocPath_New(OpenFileDialog1.FileName, "bSJ")   '呼び出し
            mInp.sProject = m_Doc.t_bSJ_CSV.sFileName
            txtProject.Text = mInp.sProject
            nowHari = 1

            Set_Btn()
            Show_Hari(False)
            ' The intermediate file goes straight to Calc_AllHari without the range dialog that
            ' the specification CSV open shows.
            Calc_AllHari("再計算中・・・")
            Show_Hari(True)
            Cursor.Current = Cursors.Default   ' カーソルを元に戻す
        End If
    End Sub

    ''' <summary>
    ''' Overwrites the EGD file in place when possible and otherwise falls back to SaveAs_EGD. The
    ''' target is built from t_EGD: directory "work" and name "ring1" give "work\ring1.egd".
    ''' </summary>
    Private Sub Save_EGD()
        Dim sFIleName As String, sMsg As String
        With m_Doc.t_EGD
            sFIleName = .sDirectoryName & "\" & .sWithourExt & ".egd"
            ' Both conditions must hold: the file must already exist and fSave must be set; a new
            ' or never-saved document always goes through the dialog.
            If System.IO.File.Exists(sFIleName) And m_Doc.fSave Then
                ' If the file is held by another process, the user is warned and offered Save As
                ' instead of failing the write.
                If CheckFileUsing(sFIleName) = True Then
                    sMsg = "プロセスはファイルにアクセスできません。別のプロセスが使用中です。"
                    System.Windows.Forms.MessageBox.Show(sMsg, "EGリング検討ソフト", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
                    '名前を付けて保存
                    SaveAs_EGD()
                Else
                    Write_EGD(sFIleName)
                    ' Only when the current document type is "EGD" are fSave and the path updated.
                    ' For other types the file is written, but the document keeps its current type
                    ' and path.
                    Select Case m_Doc.sNowType
                        Case "EGD"
                            '上書き保存
                            m_Doc.fSave = True
                            Set_DocPath_New(sFIleName, "EGD")
                        Case Else
                    End Select
                End If
            Else
                '名前を付けて保存
                SaveAs_EGD()
            End If
        End With
    End Sub

    ''' <summary>
    ''' The dialog opens in the last EGD directory with the last EGD name suggested; OverwritePrompt
    ''' makes the dialog confirm replacing an existing file.
    ''' </summary>
    Private Sub SaveAs_EGD()
        '---------- EGD ----------
        Dim SaveFileDialog1 As New SaveFileDialog, sMsg As String
        With SaveFileDialog1
            .Filter = "EGリングファイル|*.egd"
            .Title = "名前を付けて保存"
            .RestoreDirectory = True
            .OverwritePrompt = True
            .CheckPathExists = True
            '前回ダイアログを設定
            .InitialDirectory = m_Doc.t_EGD.sDirectoryName
            'おすすめファイル名設定
            .FileName = m_Doc.t_EGD.sWithourExt
        End With
        If SaveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            'ファイルが使用されてないか確認する
            If CheckFileUsing(SaveFileDialog1.FileName) = True Then
                sMsg = "プロセスはファイルにアクセスできません。別のプロセスが使用中です。"
                System.Windows.Forms.MessageBox.Show(sMsg, "EGリング検討ソフト", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
            Else
                '書き込み
                Call Write_EGD(SaveFileDialog1.FileName)
                Select Case m_Doc.sNowType
                    Case "EGD"
                        '上書き保存
                        m_Doc.fSave = True
                        ' Pointing the document at the new file with fSave set lets a later
                        ' Save_EGD overwrite it directly.
                        Set_DocPath_New(SaveFileDialog1.FileName, "EGD")
                    Case Else
                End Select
            End If
        End If
    End Sub

    Private Sub SaveAs_EG_csv()
        '---------- EG.csv ----------
        Dim SaveFileDialog1 As New SaveFileDialog
        Dim s1 As String, t_msgbox As Integer
        With SaveFileDialog1
            .Filter = "csvファイル|*.csv"
            .Title = "EG.csv書き出し"
            .RestoreDirectory = True
            .OverwritePrompt = True
            .CheckPathExists = True
            With m_Doc.t_KAP_CSV
                ' Makes sure the suggested name starts with "EG_", compared case-insensitively.
                ' For example, "KAP01" becomes "EG_KAP01", while "eg_KAP01" is kept. A name of
                ' three characters or fewer always gets the prefix, so "EG_" itself becomes
                ' "EG_EG_".
                If Len(.sWithourExt) > 3 Then
                    s1 = .sWithourExt.Substring(0, 3)
                    If s1.ToUpper() <> "EG_" Then
                        .sWithourExt = "EG_" & .sWithourExt
                    End If
                Else
                    .sWithourExt = "EG_" & .sWithourExt
                End If
            End With
            ' The prefix is written back into m_Doc.t_KAP_CSV.sWithourExt before the dialog opens.
            ' It therefore stays even if the user cancels, and it also changes the name that
            ' SaveAs_KAP_csv suggests.
            .FileName = m_Doc.t_KAP_CSV.sWithourExt
        End With
        If SaveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            'ファイルが使用されてないか確認する
            If CheckFileUsing(SaveFileDialog1.FileName) = True Then
                s1 = "プロセスはファイルにアクセスできません。別のプロセスが使用中です。"
                System.Windows.Forms.MessageBox.Show(s1, "EGリング検討ソフト", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
            Else
                '書き込み
                Call WriteEG_csv(SaveFileDialog1.FileName)   '呼び出し
                s1 = "EG.csvを書き出しました。"
                t_msgbox = MsgBox(s1, MsgBoxStyle.Exclamation, "EG.csv書き出し")
            End If
        End If
    End Sub

    Private Sub SaveAs_EGRange_csv()
        '---------- EGRange.csv ----------
        Dim SaveFileDialog1 As New SaveFileDialog
        Dim s1 As String, t_msgbox As Integer
        With SaveFileDialog1
            .Filter = "csvファイル|*.csv"
            .Title = "EGRange.csv書き出し"
            .RestoreDirectory = True
            .OverwritePrompt = True
            .CheckPathExists = True
            With m_Doc.t_KAP_CSV
                ' Same prefix rule with "EGRange_", which is eight characters. Because both
                ' exports edit the same field, exporting EG.csv from "x1" and then EGRange.csv
                ' gives "EGRange_EG_x1".
                If Len(.sWithourExt) > 8 Then
                    s1 = .sWithourExt.Substring(0, 8)
                    If s1.ToUpper() <> "EGRANGE_" Then
                        .sWithourExt = "EGRange_" & .sWithourExt
                    End If
                Else
                    .sWithourExt = "EGRange_" & .sWithourExt
                End If
            End With
            .FileName = m_Doc.t_KAP_CSV.sWithourExt
        End With
        If SaveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            'ファイルが使用されてないか確認する
            If CheckFileUsing(SaveFileDialog1.FileName) = True Then
                s1 = "プロセスはファイルにアクセスできません。別のプロセスが使用中です。"
                System.Windows.Forms.MessageBox.Show(s1, "EGリング検討ソフト", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
            Else
                '書き込み
                Call WriteEGRange_csv(SaveFileDialog1.FileName)   '呼び出し
                s1 = "EGRange.csvを書き出しました。"
                t_msgbox = MsgBox(s1, MsgBoxStyle.Exclamation, "EGRange.csv書き出し")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets no InitialDirectory, so the dialog's default folder applies; RestoreDirectory puts the
    ''' process working directory back afterwards.
    ''' </summary>
    Private Sub SaveAs_KAP_csv()
        Dim SaveFileDialog1 As New SaveFileDialog, s1 As String, t_msgbox As Integer
        With SaveFileDialog1
            .Filter = "KAP.csvファイル|*.csv"
            .Title = "別名で保存"
            .RestoreDirectory = True
            .OverwritePrompt = True
            .CheckPathExists = True
            'おすすめファイル名設定
            .FileName = m_Doc.t_KAP_CSV.sWithourExt
        End With
        If SaveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            'ファイルが使用されてないか確認する
            If CheckFileUsing(SaveFileDialog1.FileName) = True Then
                s1 = "プロセスはファイルにアクセスできません。別のプロセスが使用中です。"
                System.Windows.Forms.MessageBox.Show(s1, "EGリング検討ソフト", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
            Else
                '書き込み
                Call WriteKAP_csv(SaveFileDialog1.FileName)   '呼び出し
                s1 = "別名で保存しました。"
                t_msgbox = MsgBox(s1, MsgBoxStyle.Exclamation, "別名で保存")
            End If
        End If
    End Sub

    Private Sub SaveAs_bSJ_CSV_New()
        '---------- bSJ仕様CSV ----------
        Dim SaveFileDialog1 As New SaveFileDialog, sMsg As String
        With SaveFileDialog1
            .Filter = "bSJ仕様CSVファイル|*.csv"
            .Title = "bSJ仕様CSV出力"
            .RestoreDirectory = True
            .OverwritePrompt = True
            .CheckPathExists = True
            '前回ダイアログを設定
            .InitialDirectory = m_Doc.t_bSJ_CSV.sDirectoryName
            'おすすめファイル名設定
            .FileName = m_Doc.t_bSJ_CSV.sWithourExt
        End With
        If SaveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            'ファイルが使用されてないか確認する
            If CheckFileUsing(SaveFileDialog1.FileName) = True Then
                sMsg = "プロセスはファイルにアクセスできません。別のプロセスが使用中です。"
                System.Windows.Forms.MessageBox.Show(sMsg, "EGリング検討ソフト", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
            Else
                '書き込み
                Call Write_bSJ_CSV_New(SaveFileDialog1.FileName, 0)   '呼び出し
                sMsg = "bSJ仕様のCSVを出力しました。"
                Dim rst As Integer = MsgBox(sMsg, MsgBoxStyle.Exclamation, "bSJ仕様CSV出力")
            End If
        End If
    End Sub

    Private Sub SaveAs_ibSJ_CSV_New()
        '---------- bSJ中間CSV ----------
        Dim SaveFileDialog1 As New SaveFileDialog, sMsg As String
        With SaveFileDialog1
            .Filter = "bSJ中間CSVファイル|*.ibsj"
            .Title = "bSJ中間CSV出力"
            .RestoreDirectory = True
            .OverwritePrompt = True
            .CheckPathExists = True
            '前回ダイアログを設定
            .InitialDirectory = m_Doc.t_bSJ_CSV.sDirectoryName
            'おすすめファイル名設定
            .FileName = m_Doc.t_bSJ_CSV.sWithourExt
        End With
        If SaveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            'ファイルが使用されてないか確認する
            If CheckFileUsing(SaveFileDialog1.FileName) = True Then
                sMsg = "プロセスはファイルにアクセスできません。別のプロセスが使用中です。"
                System.Windows.Forms.MessageBox.Show(sMsg, "EGリング検討ソフト", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
            Else
                '書き込み
                Call Write_bSJ_CSV_New(SaveFileDialog1.FileName, 1)
                sMsg = "bSJ中間CSVを出力しました。"
                Dim rst As Integer = MsgBox(sMsg, MsgBoxStyle.Exclamation, "bSJ中間CSV出力")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Calls Write_bSJ_CSV rather than Write_bSJ_CSV_New and shows no completion message after
    ''' writing.
    ''' </summary>
    Private Sub SaveAs_bSJ_CSV()
        '---------- bSJ仕様CSV ----------
        Dim SaveFileDialog1 As New SaveFileDialog, sMsg As String
        With SaveFileDialog1
            .Filter = "bSJ仕様CSVファイル|*.csv"
            .Title = "bSJ仕様CSV出力"
            .RestoreDirectory = True
            .OverwritePrompt = True
            .CheckPathExists = True
            '前回ダイアログを設定
            .InitialDirectory = m_Doc.t_bSJ_CSV.sDirectoryName
            'おすすめファイル名設定
            .FileName = m_Doc.t_bSJ_CSV.sWithourExt
        End With
        If SaveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            'ファイルが使用されてないか確認する
            If CheckFileUsing(SaveFileDialog1.FileName) = True Then
                sMsg = "プロセスはファイルにアクセスできません。別のプロセスが使用中です。"
                System.Windows.Forms.MessageBox.Show(sMsg, "EGリング検討ソフト", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
            Else
                Call Write_bSJ_CSV(SaveFileDialog1.FileName)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The dialog suggests the bSJ file name, but the content is written by WriteEG_csv, the same
    ''' writer that SaveAs_EG_csv uses, followed by the EG.csv message.
    ''' </summary>
    Private Sub Output_bSJ_CSV()
        '---------- EG.csv ----------
        'ダイアログ設定
        Dim SaveFileDialog1 As New SaveFileDialog
        Dim s1 As String, t_msgbox As Integer
        With SaveFileDialog1
            .Filter = "bSJ仕様CSVファイル|*.csv"
            .Title = "bSJ仕様CSV出力"
            .RestoreDirectory = True
            .OverwritePrompt = True
            .CheckPathExists = True
            'ファイル名設定
            .FileName = m_Doc.t_bSJ_CSV.sWithourExt
        End With
        If SaveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            'ファイルが使用されてないか確認する
            If CheckFileUsing(SaveFileDialog1.FileName) = True Then
                s1 = "プロセスはファイルにアクセスできません。別のプロセスが使用中です。"
                System.Windows.Forms.MessageBox.Show(s1, "EGリング検討ソフト", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
            Else
                '書き込み
                Call WriteEG_csv(SaveFileDialog1.FileName)   '呼び出し
                s1 = "EG.csvを書き出しました。"
                t_msgbox = MsgBox(s1, MsgBoxStyle.Exclamation, "EG.csv書き出し")
            End If
        End If
    End Sub

#End Region


#Region "編集ペイン"
    ''' <summary>
    ''' Clears the highlight on the row holding the current cell, so the grid keeps a current cell
    ''' without showing that row as selected.
    ''' </summary>
    Private Sub dgvHRing_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        'dgvの選択行を解除
        dgvHRing.Rows(dgvHRing.CurrentCell.RowIndex).Selected = False
    End Sub
    Private Sub ToolStripLabel2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub dgvHari_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        ' nowHari = 0 means no item is current, so a double-click does nothing. The context-menu
        ' Edit calls Hari_Edit without this check.
        If nowHari > 0 Then
            Hari_Edit()
        End If
    End Sub

    Private Sub dgvHari_ChangeUICues(ByVal sender As Object, ByVal e As System.Windows.Forms.UICuesEventArgs)

    End Sub

    Private Sub dgvHari_ContextMenuStripChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub


    Private Sub cmsEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmsEdit.Click
        Hari_Edit()
    End Sub

    Private Sub cmsCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmsCopy.Click
        Hari_Copy()
    End Sub

    Private Sub cmsDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmsDelete.Click
        Hari_Delete()
    End Sub
#End Region

    Private Sub dgvZone_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)

    End Sub

    Private Sub tsmTekiyou_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmTekiyou.Click
        Show_Tekiyou("適用範囲", 0)
    End Sub

    ''' <summary>
    ''' fCalc sets both the buttons and what happens after the dialog closes. With 0 there are OK
    ''' and Cancel, and only OK recalculates. With 1 only OK is shown and the data is recalculated
    ''' whatever the result. With 2 only OK is shown and nothing is recalculated. Any other value
    ''' keeps both buttons and never recalculates.
    ''' </summary>
    Private Sub Show_Tekiyou(ByVal sTitle As String, ByVal fCalc As Short)

        Dim dlg As dlgTekiyou = New dlgTekiyou()

        '   Text プロパティを設定した後、ShowDialog を呼び出し、ダイアログを表示します。
        dlg.Text = sTitle
        Select Case fCalc
            Case 1, 2
                '   OKのみ表示(OK を Cancel の位置に表示)
                With dlg
                    ' The OK button takes Cancel's horizontal position, so the single remaining
                    ' button sits where Cancel was.
                    .OK_Button.Left = .Cancel_Button.Left
                    .Cancel_Button.Visible = False
                End With
            Case Else
        End Select

        dlg.StartPosition = FormStartPosition.CenterParent
        If dlg.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            Select Case fCalc
                Case 0
                    '計算
                    Call Calc_AllHari("再計算中・・・")
                    '表示
                    Show_Hari(True)
                Case 1
                    '計算
                    Call Calc_AllHari("再計算中・・・")
                    '表示
                    Show_Hari(True)
                Case 2
            End Select
        Else
            Select Case fCalc
                Case 0
                ' With fCalc = 1 a close without OK, such as the title-bar close, still
                ' recalculates, so callers that just loaded data always get computed results.
                Case 1
                    '計算
                    Call Calc_AllHari("再計算中・・・")
                    '表示
                    Show_Hari(True)
                Case 2
            End Select
        End If

        'ダイアログボックスの後始末
        dlg.Dispose()

    End Sub

    Private Sub cmbKentou_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbKentou.SelectedIndexChanged
        ' The index is stored before the nowHari check so mInp.indexKentouType stays in step with
        ' the combo box even when no item is current.
        mInp.indexKentouType = cmbKentou.SelectedIndex
        Select Case mInp.indexKentouType
            ' Index 0 shows the HRing grid and index 1 the Zone grid; any other index leaves both
            ' grids as they were.
            Case 0
                dgvZone.Visible = False
                dgvHRing.Visible = True
            Case 1
                dgvHRing.Visible = False
                dgvZone.Visible = True
            Case Else
        End Select
        ' With no current item the grid is switched but left unfilled.
        If nowHari = 0 Then Exit Sub
        Select Case mInp.indexKentouType
            Case 0
                Show_HRing(nowHari)
                ' The tslDiffH label is cleared only in the HRing view; the Zone view leaves it as
                ' Show_Zone sets it.
                tslDiffH.Text = ""
            Case 1
                Show_Zone(nowHari)
        End Select
    End Sub

    Private Sub tsbCSVImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbCSVImport.Click
        Call Open_KAP_csv()   '//////////////// 呼び出し
    End Sub

    Private Sub SplitContainer2_Panel2_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles SplitContainer2.Paint

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

#Region "印刷"
    '用紙設定
    Public Sub Set_Paper()
        'A4設定
        Dim PaperKind1 As System.Drawing.Printing.PaperKind = System.Drawing.Printing.PaperKind.A4
        Dim fPaper As Boolean = False

        ' Sets landscape first, then picks the first paper size the printer reports as A4. If none
        ' is found, the existing paper size is kept.
        With Me.PrintDocument1
            .DefaultPageSettings.Landscape = True
            ' If() substitutes an empty collection when PaperSizes is Nothing, so the loop simply
            ' runs zero times instead of failing.
            For Each ps As System.Drawing.Printing.PaperSize In If(.PrinterSettings.PaperSizes, New Printing.PrinterSettings.PaperSizeCollection(New Printing.PaperSize() {}))
                If ps.Kind = PaperKind1 Then
                    .DefaultPageSettings.PaperSize = ps
                    fPaper = True
                    Exit For
                End If
            Next
            '余白設定
            .DefaultPageSettings.Margins.Top = 31
            .DefaultPageSettings.Margins.Left = 31
            .DefaultPageSettings.Margins.Right = 47
            .DefaultPageSettings.Margins.Bottom = 47
            ' With OriginAtMargins False, the page Graphics origin is the printable area's
            ' top-left corner, not the margin corner, so the print routines position their drawing
            ' themselves.
            Me.PrintDocument1.OriginAtMargins = False
        End With
    End Sub

    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint

    End Sub

    ''' <summary>
    ''' Called once per page. fPrintDocumentK selects the job: 0 for the full report, 1 for the
    ''' revision summary of the current item, 2 for the MQ sheet. Setting e.HasMorePages to True
    ''' makes the framework call this handler again for the next page.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage


        Select Case fPrintDocumentK
            Case 0 '//////////////////// PrintDocument
                Static _pageCount As Integer
                _pageCount += 1
                If _pageCount > 0 Then

                End If

                '「印刷」機能
                Select Case mPDoc.npType
                    Case 0 '表紙
                        Call Print_Hyousi(e)
                        mPDoc.npType = Get_PrintDocType(0)

                    Case 1 '付帯設備
                        Call Print_Housin(e)
                        If mPrin.NowNo = -1 Then
                            mPDoc.npType = Get_PrintDocType(1)
                        End If

                    Case 2 '作業区分
                        Call Print_Kubun(e)
                        mPDoc.npType = Get_PrintDocType(2)

                    Case 3 '作業数量
                        Call Print_Suuryou(e)
                        mPDoc.npType = Get_PrintDocType(3)

                    Case 4 '検討結果
                        Call Print_Kentou(e)
                        If mPrin.NowNo = -1 Then
                            ' When the results section finishes and n_chkMQ is 1, per-item MQ
                            ' pages (type 44) follow, starting from item 1 after Set_mPDoc(1);
                            ' otherwise the next section comes from Get_PrintDocType(4).
                            If mPrintList.n_chkMQ = 1 Then
                                mPDoc.npType = 44
                                mPrin.NowNo = 1
                                Call Set_mPDoc(1)
                            Else
                                mPDoc.npType = Get_PrintDocType(4)
                            End If
                        End If

                    Case 44 '検討結果---MQ 1作業
                        Call Print_MQ_One(e, mPrin.NowNo)
                        If mPrin.NowNo = -1 Then
                            mPDoc.npType = Get_PrintDocType(44)
                        End If

                    Case 5 '検討NG項目
                        Call Print_NGList(e)
                        mPDoc.npType = Get_PrintDocType(5)

                    Case 6 '輪切り修正
                        Call Print_Syuusei(e, mPrin.NowNo, -1)
                        ' npType is checked again after Print_Syuusei because that call can switch
                        ' it to 7 or 8. Those values advance at once, while type 6 waits for NowNo
                        ' to reach -1.
                        Select Case mPDoc.npType
                            Case 6
                                If mPrin.NowNo = -1 Then
                                    mPDoc.npType = Get_PrintDocType(mPDoc.npType)
                                End If
                            Case 7, 8
                                mPDoc.npType = Get_PrintDocType(mPDoc.npType)
                        End Select

                    Case 9, 10 '輪切り修正_作業按分
                        Call Print_Syuusei(e, mPrin.NowNo, -1)
                        If mPrin.NowNo = -1 Then
                            mPDoc.npType = Get_PrintDocType(mPDoc.npType)
                        End If
                    Case 11 '計算
                        Call Print_Keisan(e)
                        If mPrin.NowNo = -1 Then
                            mPDoc.npType = Get_PrintDocType(11)
                        End If
                    Case 7
                    Case 8
                End Select

                'ユーザーの待機要求を処理 DoEvents
                Application.DoEvents()

                ' -1 from Get_PrintDocType ends the job; npType is then set again from
                ' Get_PrintDocType(-1) so it is not left at -1 for the next print run.
                If mPDoc.npType = -1 Then
                    e.HasMorePages = False
                    mPDoc.npType = Get_PrintDocType(-1)
                Else
                    e.HasMorePages = True
                End If
            Case 1 '/////////// 修正概要の印刷
                '/////////////////////////////
                Call Print_Syuusei(e, (nowHari), 1)
                ' At most two pages are printed. Types 16, 19 and 20 stop at once, while 17 and 18
                ' switch to 19 and 20 to print one more page.
                Select Case mPDoc.npType
                    Case 16
                        e.HasMorePages = False
                    Case 17
                        mPDoc.npType = 19
                        e.HasMorePages = True
                    Case 18
                        mPDoc.npType = 20
                        e.HasMorePages = True
                    Case 19, 20
                        e.HasMorePages = False
                End Select
            Case 2 '/////////// MQの印刷
                Call Print_MQ_Base(e, (nowHari), Me.DateTimePicker1.Text)
                ' npMQ 2 asks for another page; 1 and 3 end the job and set nNowPageMQ back to 1
                ' so the next MQ print starts from page one.
                Select Case mPDoc.npMQ
                    Case 1
                        e.HasMorePages = False
                        mPDoc.nNowPageMQ = 1
                    Case 2
                        e.HasMorePages = True
                    Case 3
                        e.HasMorePages = False
                        mPDoc.nNowPageMQ = 1
                End Select
            Case Else
        End Select 'Sub用の絶対インデックス

    End Sub


#End Region

End Class
