' Starts the main form in one of two modes, chosen by the command line. With two or more arguments
' it runs as a batch job: it parses prefixed options into mAuto, loads the settings file and a KAP
' or KAPRange CSV, runs Calc_AllHari2, writes a CSV, an .egd file or a report depending on the
' type, writes a Shift_JIS log and ends the process without showing the form. Otherwise it may
' hand over to EGRing2.exe when the NS option is active, shows the terms dialog, and locks the
' grids. It then seeds a single empty beam record and resets the project name and document path
' before the buttons are set. Database path and INI loading run first because every later step
' reads shared settings such as mKankyou.
Option Explicit On

Imports System.Runtime.InteropServices
Imports System.Text
Imports System.IO

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    '####################################
    '#　　　フォームロード
    '####################################
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Shared counter for the 1–39 product-name loop and the 0..nArgc argument loop; both
        ' ranges fit in Short.
        Dim i As Short

        ' One buffer reused for every INI read; its capacity of 256 caps how much of each value
        ' GetPrivateProfileString returns.
        Dim sBuffer As New StringBuilder(256)

        ' Both tables hold the same 18 values, one ascending and one descending, so index 0 is the
        ' smallest in Divisions100 and the largest in Divisions600; both share one index range.
        Divisions100 = New Double() {100, 125, 150, 175, 200, 225, 250, 275, 300, 350, 400, 450, 500, 550, 600, 650, 700, 750}
        Divisions600 = New Double() {750, 700, 650, 600, 550, 500, 450, 400, 350, 300, 275, 250, 225, 200, 175, 150, 125, 100}

        'サイズが決まっていないので初期化
        With mMuhokyou
            ' Gives the variable-length mHokyouType array 12 slots, indices 0 to 11, before any
            ' code indexes into it.
            ReDim .mHokyouType(0 To 11)
        End With

        '------------------------------------------------------------
        'データベースパス取得
        Call Get_DBPath()

        'INIファイル読込
        Call Load_Ini()

        'ログインチェック
        If Not Check_Login() = -1 Then
            ' The logout menu item and its separator are shown only when Check_Login returns
            ' exactly -1; any other value hides both.
            tsmSep1.Visible = False
            tsmLogout.Visible = False
        Else
            tsmSep1.Visible = True      'メニュー セパレータ
            tsmLogout.Visible = True    'メニュー ログアウト
        End If

        ' The status-bar label is both filled and shown only when nOptionON is 1; any other value
        ' blanks and hides it.
        If mKankyou.nOptionON = 1 Then      '裏オプション
            tslUraOption.Text = "裏オプションON"
            tslUraOption.Visible = True
        Else
            tslUraOption.Text = ""
            tslUraOption.Visible = False

        End If

        '------------------------------------------------------------
        '　製品名一覧初期化
        '------------------------------------------------------------
        For i = 1 To 39
            ' Reads keys EG_RING_01 to EG_RING_39 from section LIST of the file named by
            ' sEG_RING300_Name, for example i = 7 gives key EG_RING_07. A missing key leaves the
            ' text "default" in sKatasiki(i), so every slot 1–39 is filled.
            GetPrivateProfileString("LIST", "EG_RING_" & Format(i, "00"), "default", sBuffer, sBuffer.Capacity, sEG_RING300_Name)
            sKatasiki(i) = sBuffer.ToString
        Next i

        Call LoadForceTables()

        '------------------------------------------------------------
        'コマンドライン引数チェック
        '------------------------------------------------------------
        Dim nArgc As Int16 = -1
        Dim sArgv() As String
        Dim str As String
        Dim sStripArg As String

        ' nArgc starts at -1, so after the loop it is the index of the last argument: two
        ' arguments leave nArgc = 1.
        For Each str In My.Application.CommandLineArgs
            nArgc = nArgc + 1
            ' sArgv grows by one slot per argument, keeping earlier entries.
            ReDim Preserve sArgv(nArgc)
            sArgv(nArgc) = str
            ' Rebuilds the full argument line with each argument quoted, so values containing
            ' spaces survive a relaunch. For t/2 and o/C:\a b\KAP.csv it becomes ` "t/2" "o/C:\a
            ' b\KAP.csv"`.
            sStripArg = sStripArg & " " & """" & str & """"       '' 空白で区切る
        Next        'str

        ' Batch mode needs at least two arguments; a single argument leaves nArgc at 0, so it is
        ' ignored and the normal window opens.
        If nArgc >= 1 Then      'EGRing3起動はコマンドラインパラメータなし
            With mAuto
                .bExecution = True
                For i = 0 To nArgc              '' コマンドライン引数を読み込む
                    Dim nLen As Integer
                    nLen = Len(sArgv(i))
                    ' Arguments of two characters or fewer are skipped, so a bare prefix such as
                    ' "t/" with no value changes nothing.
                    If nLen > 2 Then
                        Dim sTmp As String

                        sTmp = sArgv(i).Substring(0, 2)               '' 文字列の先頭から2文字目まで取り出す

                        ' Options are matched by their first two characters in either case;
                        ' unknown prefixes are ignored, and a repeated prefix overwrites the
                        ' earlier value because later arguments are read last.
                        Select Case sTmp
                            Case "t/", "T/"        'タイプ
                                ' Val turns a non-numeric value into 0, so "t/x" selects type 0.
                                .nType = Val(sArgv(i).Substring(2, Len(sArgv(i)) - 2))
                            Case "o/", "O/"        '開くCSVファイル名
                                .sOpen_csv_FileNmame = sArgv(i).Substring(2, Len(sArgv(i)) - 2)
                            Case "s/", "S/"        '保存するCSVファイル名
                                .sSave_csv_FileNmame = sArgv(i).Substring(2, Len(sArgv(i)) - 2)
                            Case "i/", "I/"        '設定INI
                                .sIniFileName = sArgv(i).Substring(2, Len(sArgv(i)) - 2)
                            Case "l/", "L/"        'ログファイル名
                                .sLogFileName = sArgv(i).Substring(2, Len(sArgv(i)) - 2)
                            Case "v/", "V/"        'EGRing3 Verbose
                                ' Only v/1 triggers the handover: EGRing2.exe is started with the
                                ' same quoted arguments and End stops this process at once.
                                ' Arguments after v/1 are never read and no log is written.
                                If Val(sArgv(i).Substring(2, Len(sArgv(i)) - 2)) = 1 Then       'EGRing3の場合
                                    ' 新しいProcessInfoを作成する
                                    Dim app As New System.Diagnostics.ProcessStartInfo()

                                    ' 起動するファイルのパスを指定する
                                    ' (joined by Path.Combine: the "\" of sAppPath is no separator to Process.Start under Mono)
                                    app.FileName = Path.Combine(Application.StartupPath, "EGRing2.exe")
                                    ' コマンドライン引数を指定する
                                    app.Arguments = sStripArg

                                    'アプリケーションを起動する
                                    Dim p As System.Diagnostics.Process = System.Diagnostics.Process.Start(app)
                                    ' アプリケーションを終了する
                                    End
                                End If

                        End Select

                    End If
                Next i

                ' The default output CSV sits beside the input with "_EG" added: o/C:\w\KAP.csv
                ' gives C:\w\KAP_EG.csv. The If guard turns a Nothing directory into "" so
                ' Path.Combine gets a string.
                If .sSave_csv_FileNmame = "" Then           '' 保存するCSVファイル名が未指定の場合
                    .sSave_csv_FileNmame = Path.Combine(If(Path.GetDirectoryName(.sOpen_csv_FileNmame), ""),
                        Path.GetFileNameWithoutExtension(.sOpen_csv_FileNmame) & "_EG.csv")
                End If

                ' The .egd name always follows the output CSV name, so C:\w\KAP_EG.csv gives
                ' C:\w\KAP_EG.egd; it is computed even for types that never save it.
                .sSave_egd_FileNmame = Path.Combine(Path.GetDirectoryName(.sSave_csv_FileNmame),
                        Path.GetFileNameWithoutExtension(.sSave_csv_FileNmame) & ".egd")         '' Save as egd 保存するegdファイル名

                If .sIniFileName = "" Then          '' 設定INIファイル名が未指定の場合
                    .sIniFileName = sInifileName
                End If

                If .sLogFileName = "" Then  '' ログファイル名が未指定の場合
                    .sLogFileName = Path.Combine(If(Path.GetDirectoryName(.sOpen_csv_FileNmame), ""),
                        Path.GetFileNameWithoutExtension(.sOpen_csv_FileNmame) & ".log")
                End If

                ' fErr is reset here and set to True by any later failure; its final value alone
                ' decides the result line written at L_ENDPROC.
                .fErr = False            'コマンドライン起動でメッセージ出ないようにする

                .sLogText = "[LOG]" & vbCrLf
                .sLogText = .sLogText & "起動ソフト=EGRing3 " & String.Format("ver.{0}", Application.ProductVersion.ToString()) & vbCrLf  '' EGRingバージョン
                .sLogText = .sLogText & "起動時刻=" & DateTime.Now & vbCrLf

                ' Records the job type in the log; only types 0 to 5 get a description line.
                Select Case .nType
                    Case 0
                        .sLogText = .sLogText & "処理内容=KAP.csvを読み込み、csvに書き出す" & vbCrLf
                    Case 1
                        .sLogText = .sLogText & "処理内容=KAPRange.csvを読み込み、csvに書き出す" & vbCrLf
                    Case 2
                        .sLogText = .sLogText & "処理内容=KAP.csvを読み込み、検討書を出力する" & vbCrLf
                    Case 3
                        .sLogText = .sLogText & "処理内容=KAPRange.csvを読み込み、検討書を出力する" & vbCrLf
                    Case 4
                        .sLogText = .sLogText & "処理内容=KAP.csvを読み込み、csv、egdに書き出す" & vbCrLf
                    Case 5
                        .sLogText = .sLogText & "処理内容=KAPRange.csvを読み込み、csv、egdに書き出す" & vbCrLf
                End Select

                .sLogText = .sLogText & "読み込み=" & .sOpen_csv_FileNmame & vbCrLf

                ' Output paths are logged only for types that write files: 0–1 write a CSV, 4–5 a
                ' CSV and an .egd. Types 2 and 3 produce the report instead and log no output
                ' path.
                Select Case .nType
                    Case 0 To 1
                        .sLogText = .sLogText & "書き出し=" & .sSave_csv_FileNmame & vbCrLf
                    Case 4 To 5
                        .sLogText = .sLogText & "書き出し=" & .sSave_csv_FileNmame & vbCrLf
                        .sLogText = .sLogText & "egd保存=" & .sSave_egd_FileNmame & vbCrLf
                End Select

                .sLogText = .sLogText & "適用範囲ini=" & .sIniFileName & vbCrLf

                '適用範囲読込
                Call Load_Tekiyou(.sIniFileName)
                ' Load_Tekiyou has just filled mTeki from the chosen settings file; each of the
                ' following lines records one of its values as key=value, a tab, and a
                ' description, so the log shows the exact settings the job used.
                .sLogText = .sLogText & "// chkFA=" & mTeki.nchkFA & vbTab & "「ウェブ幅厚比 FA」のチェック 1=有 0=無" & vbCrLf
                .sLogText = .sLogText & "// chkFB=" & mTeki.nchkFB & vbTab & "「ウェブ幅厚比 FB」のチェック 1=有 0=無" & vbCrLf
                .sLogText = .sLogText & "// chkFC=" & mTeki.nchkFC & vbTab & "「ウェブ幅厚比 FC」のチェック 1=有 0=無" & vbCrLf
                .sLogText = .sLogText & "// chkFD=" & mTeki.nchkFD & vbTab & "「ウェブ幅厚比 FD」のチェック 1=有 0=無" & vbCrLf
                .sLogText = .sLogText & "// MAXD=" & mTeki.dD_1500 & vbTab & "最大梁せい 0≦値≦1500" & vbCrLf
                .sLogText = .sLogText & "// idxMind=" & mTeki.nindexd100 & vbTab & "最小貫通孔径 0～15（整数）" & vbCrLf
                .sLogText = .sLogText & "// idxMaxd=" & mTeki.nindexd600 & vbTab & "最大貫通孔径 0～15（整数）" & vbCrLf
                .sLogText = .sLogText & "// d_2D=" & mTeki.n2D & vbTab & "貫通孔径の分子 整数" & vbCrLf
                .sLogText = .sLogText & "// d_D3=" & mTeki.nD3 & vbTab & "貫通孔径の分母 整数" & vbCrLf
                .sLogText = .sLogText & "// P=" & mTeki.dP_075 & vbTab & "孔の最小ピッチ 値×(d1+d2)以上 実数" & vbCrLf
                .sLogText = .sLogText & "// PP=" & mTeki.dPP_30 & vbTab & "リング間距離 実数" & vbCrLf
                .sLogText = .sLogText & "// SOSEIN=" & mTeki.nSoseiN & vbTab & "塑性化領域への貫通孔設置数 整数" & vbCrLf
                .sLogText = .sLogText & "// chkSOSEIL=" & mTeki.nchkSoseiL & vbTab & "「塑性化領域の範囲 L0」のチェック 1=有 0=無" & vbCrLf
                .sLogText = .sLogText & "// SOSEIL=" & mTeki.dSoseiL_01 & vbTab & "L0による塑性化領域の範囲 値×L0 実数" & vbCrLf
                .sLogText = .sLogText & "// chkSOSEID=" & mTeki.nchkSoseiD & vbTab & "「塑性化領域の範囲 D」のチェック 1=有 0=無" & vbCrLf
                .sLogText = .sLogText & "// SOSEID=" & mTeki.dSoseiD_2 & vbTab & "Dによる塑性化領域の範囲 値×D 実数" & vbCrLf
                .sLogText = .sLogText & "// SOSEI_ADD=" & mTeki.dSosei_Add_0 & vbTab & "Dによる塑性化領域の範囲の追加 整数(mm)" & vbCrLf
                .sLogText = .sLogText & "// chkSoseiMM=" & mTeki.nchkSoseiMM & vbTab & "「塑性化領域の範囲3」のチェック 1=有 0=無" & vbCrLf
                .sLogText = .sLogText & "// SoseiMM=" & mTeki.dSoseiMM_03 & vbTab & "L0による塑性化領域の範囲 値×L0 実数" & vbCrLf
                .sLogText = .sLogText & "// WARIMASIMP=" & mTeki.dWarimasiMp & vbTab & "Mp割増 値×Mp 実数" & vbCrLf
                .sLogText = .sLogText & "// chkMP=" & mTeki.nchkMp & vbTab & "「終局応力を検討する」のチェック 1=有 0=無" & vbCrLf
                .sLogText = .sLogText & "// chkNOWEB=" & mTeki.nchkNoWeb & vbTab & "「短期検討で曲げ設計時のウェブを考慮しない」のチェック 1=有 0=無" & vbCrLf
                .sLogText = .sLogText & "// chkP075=" & mTeki.nchkP075 & vbTab & "「かつ D の小さい方以上」のチェック 1=有 0=無" & vbCrLf
                .sLogText = .sLogText & "// chkG_7D18_D2=" & mTeki.nchkG_7D18_D2 & vbTab & "「塑性化領域外を [ eh ≦ 7D/18-d/2 ] とする」のチェック 1=有 0=無" & vbCrLf
                .sLogText = .sLogText & "// chkB_7D18_D2=" & mTeki.nchkB_7D18_D2 & vbTab & "「小梁を [ eh ≦ 7D/18-d/2 ] とする チェック」のチェック 1=有 0=無" & vbCrLf
                .sLogText = .sLogText & "// nchkSonzaiWarimasi=" & mTeki.nchkSonzaiWarimasi & vbTab & "最大耐力で付加検討するチェック 1=有 0=無" & vbCrLf
                .sLogText = .sLogText & "// nchkSaidaiMu=" & mTeki.nchkSaidaiMu & vbTab & "最大耐力で付加検討するチェック 1=有 0=無" & vbCrLf
                .sLogText = .sLogText & "// dZaitanMu=" & mTeki.dZaitanMu & vbTab & "材端Mu 実数" & vbCrLf
                .sLogText = .sLogText & "// dRingMu=" & mTeki.dRingMu & vbTab & "リングMu 実数" & vbCrLf
                .sLogText = .sLogText & "// nchkTugiteAlert=" & mTeki.nchkTugiteAlert & vbTab & "継手アラート（JJ_AL）を有効にするチェック 1=有 0=無" & vbCrLf
                .sLogText = .sLogText & "// nchkJJ_AL_Disp=" & mTeki.nchkJJ_AL_Disp & vbTab & "検討書に表示させるチェック 1=有 0=無" & vbCrLf
                .sLogText = .sLogText & "// dTugiteAlert=" & mTeki.dTugiteAlert & vbTab & "継手アラートクリアランス寸法 実数" & vbCrLf
                .sLogText = .sLogText & "// nchkEntyokuCanti=" & mTeki.nchkEntyokuCanti & vbTab & "片持ち梁検討時に鉛直震度を考慮するチェック 1=有 0=無" & vbCrLf
                .sLogText = .sLogText & "// dEntyokuCantiG=" & mTeki.dEntyokuCantiG & vbTab & "片持ち梁鉛直震度G 実数" & vbCrLf
                .sLogText = .sLogText & "// dEntyokuL=" & mTeki.dEntyokuL & vbTab & "検討梁長さL 実数" & vbCrLf
                .sLogText = .sLogText & "// nchkEntyokuHari=" & mTeki.nchkEntyokuHari & vbTab & "建物全体で鉛直震度を考慮するチェック 1=有 0=無" & vbCrLf
                .sLogText = .sLogText & "// nchkGHari=" & mTeki.nchkGHari & vbTab & "建物全体で鉛直震度を考慮「大梁」チェック 1=有 0=無" & vbCrLf
                .sLogText = .sLogText & "// nchkBHari=" & mTeki.nchkBHari & vbTab & "建物全体で鉛直震度を考慮「小梁」チェック 1=有 0=無" & vbCrLf
                .sLogText = .sLogText & "// nchkCHari=" & mTeki.nchkCHari & vbTab & "建物全体で鉛直震度を考慮「片持ち」チェック 1=有 0=無" & vbCrLf
                .sLogText = .sLogText & "// dEntyokuHariG=" & mTeki.dEntyokuHariG & vbTab & "建物全体鉛直震度G 実数" & vbCrLf
                .sLogText = .sLogText & "// nchkEntyokuW5=" & mTeki.nchkEntyokuW5 & vbTab & "鉛直震度の上限をw5にする チェック 1=有 0=無" & vbCrLf
                .sLogText = .sLogText & "// nchkTugiteKaburi=" & mTeki.nchkTugiteKaburi & vbTab & "貫通孔が継手に被る場合、Mpの小さい断面で検討するチェックチェック 1=有 0=無" & vbCrLf

                Dim f As Boolean
                ' A missing input file is logged as an error and skips all loading and writing via
                ' the jump to L_ENDPROC, but the log is still written.
                f = System.IO.File.Exists(.sOpen_csv_FileNmame)
                If f = False Then
                    .sLogText = .sLogText & "// Err:" & .sOpen_csv_FileNmame & " が見つかりません。" & vbCrLf
                    .fErr = True
                    GoTo L_ENDPROC
                End If

                ' The project name becomes the input file's name with its extension, for example
                ' KAP.csv.
                mInp.sProject = System.IO.Path.GetFileName(.sOpen_csv_FileNmame)        '物件名_反映
                Select Case .nType
                    Case 0                          '' KAP.csv読み込み、 EGRing3.csv 書き込み
                        ' Each branch follows one pattern: load the CSV, and only on a return of 0
                        ' run Calc_AllHari2 so results exist before anything is written.
                        If Load_KAP_csv(.sOpen_csv_FileNmame) = 0 Then      '' 処理成功した場合
                            Call Calc_AllHari2()
                            .sLogText = .sLogText & "// " & .sOpen_csv_FileNmame & " を読み込みました。" & vbCrLf
                            ' Lets the window message queue run between loading and writing.
                            Application.DoEvents()

                            ' 保存先のファイルが書き込み可能か？
                            If CheckFileUsing(.sSave_csv_FileNmame) = True Then
                                .sLogText = .sLogText & "// Err:" & .sSave_csv_FileNmame & " は別のプロセスが使用中なので書き出しできませんでした。" & vbCrLf
                                .fErr = True
                            Else
                                ' A return of -1 from the writer marks the job as failed; the
                                ' success line is logged only for other return values.
                                If WriteEG_csv(.sSave_csv_FileNmame) = -1 Then
                                    .fErr = True
                                Else
                                    .sLogText = .sLogText & "// " & .sSave_csv_FileNmame & " を書き出しました。" & vbCrLf
                                End If
                            End If
                        End If

                    Case 1                          '' KAPRange.csv読み込み、EGRing3.csv書き込み
                        If Load_KAPRange_csv(.sOpen_csv_FileNmame) = 0 Then      '' 処理成功した場合
                            Call Calc_AllHari2()
                            .sLogText = .sLogText & "// " & .sOpen_csv_FileNmame & " を読み込みました。" & vbCrLf
                            Application.DoEvents()

                            ' 保存先のファイルが書き込み可能か？
                            If CheckFileUsing(.sSave_csv_FileNmame) = True Then
                                .sLogText = .sLogText & "// Err:" & .sSave_csv_FileNmame & " は別のプロセスが使用中なので書き出しできませんでした。" & vbCrLf
                                .fErr = True
                            Else

                                If WriteEGRange_csv(.sSave_csv_FileNmame) = -1 Then
                                    .fErr = True
                                Else
                                    .sLogText = .sLogText & "// " & .sSave_csv_FileNmame & " を書き出しました。" & vbCrLf
                                End If
                            End If
                        End If

                    Case 2                          '' KAP.csv読み込み、検討書Excel出力
                        If Load_KAP_csv(.sOpen_csv_FileNmame) = 0 Then      '' 処理成功した場合
                            Call Calc_AllHari2()
                            .sLogText = .sLogText & "// " & .sOpen_csv_FileNmame & " を読み込みました。" & vbCrLf
                            Application.DoEvents()
                            Call Show_PrintList()
                        End If

                    Case 3                          '' KAPRange.csv読み込み、検討書Excel出力
                        If Load_KAPRange_csv(.sOpen_csv_FileNmame) = 0 Then      '' 処理成功した場合
                            Call Calc_AllHari2()
                            .sLogText = .sLogText & "// " & .sOpen_csv_FileNmame & " を読み込みました。" & vbCrLf
                            Application.DoEvents()
                            Call Show_PrintList()
                        End If

                    Case 4                          '' KAP.csv読み込み、 EGRing3.csv,.egd 書き込み
                        If Load_KAP_csv(.sOpen_csv_FileNmame) = 0 Then      '' 処理成功した場合
                            Call Calc_AllHari2()
                            .sLogText = .sLogText & "// " & .sOpen_csv_FileNmame & " を読み込みました。" & vbCrLf
                            Application.DoEvents()

                            ' 保存先のファイルが書き込み可能か？
                            If CheckFileUsing(.sSave_csv_FileNmame) = True Then
                                .sLogText = .sLogText & "// Err:" & .sSave_csv_FileNmame & " は別のプロセスが使用中なので書き出しできませんでした。" & vbCrLf
                                .fErr = True
                            Else
                                If WriteEG_csv(.sSave_csv_FileNmame) = -1 Then
                                    .fErr = True
                                Else
                                    .sLogText = .sLogText & "// " & .sSave_csv_FileNmame & " を書き出しました。" & vbCrLf

                                    ' The .egd file is saved only after the CSV was written, and
                                    ' only if CheckFileUsing reports it is not held by another
                                    ' process.
                                    If CheckFileUsing(.sSave_egd_FileNmame) = True Then
                                        .sLogText = .sLogText & "// Err:" & .sSave_egd_FileNmame & " は別のプロセスが使用中なので保存できませんでした。" & vbCrLf
                                        .fErr = True
                                    Else        ' egd_sava

                                        ' The return value of Write_EGD is not checked, so the
                                        ' saved line is logged after every call.
                                        Call Write_EGD(.sSave_egd_FileNmame)
                                        .sLogText = .sLogText & "// " & .sSave_egd_FileNmame & " を保存しました。" & vbCrLf

                                    End If      ' egd_sava

                                End If
                            End If
                        End If

                    Case 5                          '' KAPRange.csv読み込み、 EGRing3.csv,.egd 書き込み
                        If Load_KAPRange_csv(.sOpen_csv_FileNmame) = 0 Then      '' 処理成功した場合
                            Call Calc_AllHari2()
                            .sLogText = .sLogText & "// " & .sOpen_csv_FileNmame & " を読み込みました。" & vbCrLf
                            Application.DoEvents()

                            ' 保存先のファイルが書き込み可能か？
                            If CheckFileUsing(.sSave_csv_FileNmame) = True Then
                                .sLogText = .sLogText & "// Err:" & .sSave_csv_FileNmame & " は別のプロセスが使用中なので書き出しできませんでした。" & vbCrLf
                                .fErr = True
                            Else

                                If WriteEGRange_csv(.sSave_csv_FileNmame) = -1 Then
                                    .fErr = True
                                Else
                                    .sLogText = .sLogText & "// " & .sSave_csv_FileNmame & " を書き出しました。" & vbCrLf

                                    If CheckFileUsing(.sSave_egd_FileNmame) = True Then
                                        .sLogText = .sLogText & "// Err:" & .sSave_egd_FileNmame & " は別のプロセスが使用中なので保存できませんでした。" & vbCrLf
                                        .fErr = True
                                    Else        ' egd_sava

                                        Call Write_EGD(.sSave_egd_FileNmame)
                                        .sLogText = .sLogText & "// " & .sSave_egd_FileNmame & " を保存しました。" & vbCrLf

                                    End If      ' egd_sava

                                End If
                            End If
                        End If
                End Select
' Every batch path, including the missing-file jump, ends here to finish the log.
L_ENDPROC:
                If .fErr = True Then            '' fErrは起動パラメータのerror発生
                    .sLogText = .sLogText & "処理結果=エラー" & vbCrLf
                Else
                    .sLogText = .sLogText & "処理結果=正常終了" & vbCrLf
                End If
                .sLogText = .sLogText & "終了時刻=" & DateTime.Now & vbCrLf
                .sLogText = .sLogText & "[END]"

                'ログテキストファイルに書き込み
                Dim objSw As New StreamWriter(.sLogFileName, append:=False, encoding:=Encoding.GetEncoding("shift_jis"))
                objSw.Write(.sLogText)
                objSw.Close()

                ' bExecution is cleared before End, which terminates the process, so the form is
                ' never shown in batch mode.
                If mAuto.bExecution = True Then
                    mAuto.bExecution = False
                Else

                End If
                End                             '' コマンドライン起動の場合、以降は処理しない
            End With
        Else
        End If

        ' Reached only in window mode, since batch mode has already ended the process.
        Me.MinimumSize = New System.Drawing.Size(640, 400)          '梁リストの表示範囲を優先してメニュー高さを最小640x400に設定

        '片持ち梁、大梁ではNSが入力できることの裏オプションチェック
        With mKankyou
            ' The NS-or-Z dialog is asked only when the hidden option is on (nOptionON = 1) and
            ' fOpt_NS is nonzero. If the dialog leaves nOpt_Z at 0, EGRing2.exe is started with no
            ' arguments and this process ends.
            If .nOptionON = 1 And .fOpt_NS <> 0 Then
                dlgNSorZ.ShowDialog()

                If .nOpt_Z = 0 Then     ' EGRing2に移行
                    'アプリケーションを起動する
                    Dim p As System.Diagnostics.Process = System.Diagnostics.Process.Start(Path.Combine(Application.StartupPath, "EGRing2.exe"))
                    End
                End If

            Else
                ' Without the option, nOpt_Z is forced to 1, so later code always sees the Z mode.
                .nOpt_Z = 1
            End If
        End With

        ' The terms dialog is modal, so grid setup and data initialization wait until it closes.
        dlgKiyaku.ShowDialog()

        '------------------------------------------------------------
        ' 　データグリッドビュー設定
        '------------------------------------------------------------

        ' セルの扱い　
        With dgvHari
            ' AllowUserToOrderColumns stops users dragging columns to new positions; header-click
            ' sorting is turned off separately by setting SortMode on each column in the loop that
            ' follows.
            .AllowUserToResizeColumns = False   ' The user can't change column's width
            .AllowUserToResizeRows = False      ' The user can't change row's height
            .AllowUserToAddRows = False         ' The user can't add at end by manual.　手動でレコード追加を禁止
            .AllowUserToOrderColumns = False    ' The user can't sort whole table　手動でのソートを禁止
        End With

        ' ヘッダークリック時のソートの有無
        For Each c As DataGridViewColumn In dgvHari.Columns
            'can't sort manually each records.
            c.SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        With dgvHRing
            .AllowUserToResizeColumns = False   ' The user can't change column's width
            .AllowUserToResizeRows = False      ' The user can't change row's height
            .AllowUserToAddRows = False         ' The user can't add at end by manual.　手動でレコード追加を禁止
            .AllowUserToOrderColumns = False    ' The user can't sort whole table　手動でのソートを禁止
        End With
        ' ヘッダークリック時のソートの有無
        For Each c As DataGridViewColumn In dgvHRing.Columns
            'can't sort manually each records.
            c.SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        ' Unlike the two beam grids, the zone grid lets users widen columns; rows still cannot be
        ' resized, added or sorted.
        With dgvZone
            .AllowUserToResizeColumns = True   ' The user can change column's width
            .AllowUserToResizeRows = False      ' The user can't change row's height
            .AllowUserToAddRows = False         ' The user can't add at end by manual.　手動でレコード追加を禁止
            .AllowUserToOrderColumns = False    ' The user can't sort whole table　手動でのソートを禁止
        End With
        ' ヘッダークリック時のソートの有無
        For Each c As DataGridViewColumn In dgvZone.Columns
            'can't sort manually each records.
            c.SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        '------------------------------------------------------------
        'mHariは必ず1つあるものとして処理する
        'データ初期化
        nHari = 0
        ' Code elsewhere expects mHari to hold at least one record, so the array is sized to
        ' exactly one entry at index 0.
        ReDim Preserve mHari(0 To nHari)
        mHari(nHari).nRing = 0
        ReDim Preserve mHari(nHari).mRing(0)
        ' The first record starts with one ring slot at index 0 and forty zone slots, indices 0 to
        ' 39.
        ReDim Preserve mHari(nHari).mZone(39)

        '------------------------------------------------------------

        With cmbKentou
            .Items.Clear() '初期化

            .Items.Add("孔位置による検討")
            .Items.Add("設置可否ゾーンによる確認")
            ' SelectedIndex must be 0, 1 or -1 here, since the list has just been given two items;
            ' any other stored value makes the assignment throw.
            .SelectedIndex = mInp.indexKentouType  'フォームが開いた時最初に表示されるアイテム
        End With

        ' 無補強検討項目の設定
        Call Set_Muhokyou_Btn()

        ' 検討項目の設定
        Call Set_Btn()

        ' 物件名の初期設定
        With mInp
            ' Replaces the placeholder project text; in batch mode the file name was set earlier,
            ' but that path never reaches this line.
            .sProject = "物件名を入力してください"
            txtProject.Text = mInp.sProject
        End With

        ' Docの初期化
        With m_Doc.t_EGD
            .sFileName = "新規"
            ' A new document gets the name "新規" and its path is built from the stored directory, a
            ' backslash and that name, with "EGD" as the type.
            Set_DocPath_New(.sDirectoryName & "\" & .sFileName, "EGD")
        End With

        ' Runs last, after the data and the other button states are set up.
        Call Set_Btn_Excel()       'Excelシートボタン()設定
    End Sub

End Class
