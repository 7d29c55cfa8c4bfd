' Reads beam and ring data from two CSV layouts into the shared beam array mHari. It writes that
' array back out in Shift-JIS as three files: a beam file, a per-ring result file and a per-beam
' range file. Load_KAP_csv groups rows by beam ID, so one beam can hold several rings.
' Load_KAPRange_csv makes one beam per row and creates no rings. Both loaders start each new beam
' from the template mHari(0), fill its inH fields, then derive sizes and loads through
' Get_Hari_Size, Calc_W1234 and, in some layouts, Calc_SoseiL. The loaders keep the file's header
' lines and leading unknown columns in mKAP.strLoadKAP and in each ring's strCSV, and the writers
' put these back in front of their own columns, so a load has to come before an export for that
' text to carry through.
Option Strict Off
Option Explicit On
Imports System.IO
Imports System.Text
Module KapCsvIO

    '//////////////////////////////////////////////////////////////////////////////////////
    'このモジュールは、入力連携機能　KAP.csv　に関わる入出力処理のモジュールです。
    '//////////////////////////////////////////////////////////////////////////////////////
    ' 
    '//////////////////////////////////////////////////////////////////////////////////////
    'ベースモジュール　KAP.csv　読込 (KAP.csv format)
    '//////////////////////////////////////////////////////////////////////////////////////
    Public Function Load_KAP_csv(ByVal sFilename As String) As Short

        ' Reads the file line by line, with the state held in pRing: -1 inside the header block, 0
        ' while looking for the column-title row, and after that the index of the ring-number
        ' column, from which every data field is addressed by offset. Each data row is one ring,
        ' and rows that share the beam ID in the next column add rings to the same mHari entry.
        ' Returns 0 once the ring column has been found, even if no data row follows, and -1
        ' otherwise.
        Dim sLine As String
        Dim FL_ As String         'フロア
        Dim stX_ As String        '通り芯X
        Dim stY_ As String        '通り芯Y
        Dim Hari_Type_ As String  '梁種別
        Dim Hari_Size_ As String  '中央梁サイズ
        Dim S_Hari_Size_ As String '左梁サイズ
        Dim E_Hari_Size_ As String '右梁サイズ
        Dim Hari_F_ As String     '梁基準フランジ強度 (N/mm2)
        Dim Hari_W_Type_ As String  '梁ウェブ種別
        Dim Hari_W_ As String     '梁基準ウェブ強度 (N/mm2)
        Dim M_F_ As String        '中央梁基準フランジ強度 (N/mm2)
        Dim M_W_ As String        '中央梁基準ウェブ強度 (N/mm2)
        Dim L_F_ As String        '左梁基準フランジ強度 (N/mm2)
        Dim L_W_ As String        '左梁基準ウェブ強度 (N/mm2)
        Dim R_F_ As String        '右梁基準フランジ強度 (N/mm2)
        Dim R_W_ As String        '右梁基準ウェブ強度 (N/mm2)
        Dim pRing As Short        'リングポインタ
        Dim idx As Short          '梁ポインタ
        Dim KAP_ As String        'KAP
        Dim h As String           '梁ID
        Dim KAPtmp As Short       'ヘッダー行の最終列
        ' Set from the title row's last index: 32 gives 1 and 36 or more gives 2. Any other width
        ' leaves it 0, and then every data row falls through the Select Case below without being
        ' read.
        Dim fExcel As Short       'Excel 変換 flag  1:AutoExcel 2:BLTのKAP.CSV出力
        Dim str() As String
        Dim _17_Setugou As Integer
        Dim dWL As Double
        Dim dWR As Double
        Dim sHeader As String = ""

        ' Local True that is only compared with mAuto.bExecution in the error report, so that test
        ' simply asks whether automatic execution is on.
        Dim KAP_Data As Boolean = True
        Dim bErr As Boolean
        Dim msg As String

        ' The file is opened read-only but shared for writing, so a file still open in another
        ' program can be read; the text is decoded as Shift-JIS.
        Dim kFileStream As FileStream = New FileStream(sFilename, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
        Dim kStreamReader As StreamReader = New StreamReader(kFileStream, System.Text.Encoding.GetEncoding("shift-jis"))
        Dim ch(2) As Char
        ' The error value stays in place unless the check after the loop finds a ring column.
        Load_KAP_csv = -1 'error
        pRing = -1 'ヘッダー部から読込む
        ' Cleared first so header text from an earlier file does not carry into this load.
        mKAP.strLoadKAP = ""


        'File Formatチェック
        Dim sRead As String = kStreamReader.ReadLine ' 最初の行を読込む。
        ' ReadLine returns Nothing at end of file, and VB compares Nothing equal to an empty
        ' string, so the loop ends there. It also ends at the first blank line, so nothing after a
        ' blank line is read, and an empty file ends with pRing still -1.
        Do While sRead <> ""
            Dim arrSTR() As String

            ' Split does not treat quotes specially, so a field holding a comma would become two
            ' fields and move every later offset by one.
            arrSTR = Split(sRead, ",")
            ' Every header line, including the closing "header_end" line, is kept with a CRLF.
            ' mKAP.strLoadKAP receives the block only when "header_end" is seen, so a file without
            ' that line keeps pRing at -1 and is reported as not a KAP file.
            If pRing = -1 Then 'header
                sHeader &= sRead & vbCrLf ' ヘッダーを保存
                If arrSTR(0) = "header_end" Then
                    pRing = 0
                    mKAP.strLoadKAP = sHeader
                End If

            ElseIf pRing = 0 Then 'ヘッダーの終了を確認した場合、 kapdata ヘッダー行を読込む。
                '保管>> KAP.csv
                KAPtmp = UBound(arrSTR)
                ' UBound 32 means 33 title columns (format 1). UBound 36 or more means format 2;
                ' this includes files written by WriteKAP_csv, whose title row ends 36 columns
                ' after the ring title.
                If KAPtmp = 32 Then ' AutoExcel
                    fExcel = 1
                ElseIf KAPtmp >= 36 Then 'BLTにてKAP.csv出力
                    fExcel = 2
                End If

                ' The ring title is accepted only when the last title is "kap_data"; Trim and
                ' ToUpper let spaced or lower-case spellings match. ReDim without Preserve empties
                ' mHari, so mHari(0) becomes a default value that then serves as the template for
                ' each new beam.
                For i As Short = 0 To KAPtmp
                    If Trim(arrSTR(i).ToUpper) = "01_リングNO" And arrSTR(KAPtmp) = "kap_data" Then
                        arrSTR(KAPtmp) = "egring_kapdata"
                        pRing = i 'リングデータ　開始の列位置を記録する
                        nHari = 0 : ReDim mHari(nHari)
                        Exit For
                    End If
                Next
                ' pRing is still 0 when no ring title matched, or when the match was at index 0.
                ' The whole line is kept and the next line is tried as a title row again; reaching
                ' the end of the file in this state is reported as an invalid file.
                If pRing = 0 Then
                    mKAP.strLoadKAP &= sRead & vbCrLf ' ヘッダーを保存
                Else
                    ' Titles of the columns in front of the ring column are kept with trailing
                    ' commas. WriteKAP_csv and WriteEG_csv append their own titles after them, so
                    ' the old prefix titles and the new titles form one row.
                    For i As Short = 0 To pRing - 1
                        mKAP.strLoadKAP &= arrSTR(i) & ","
                    Next
                End If
            Else
                Select Case fExcel
                    Case 1
                        ' Format 1 data rows need at least 29 fields from the ring column (offsets
                        ' 0 to 28); shorter rows are skipped without a message.
                        If UBound(arrSTR) >= pRing + 28 Then
                            '「梁IDNO」が無いときは、梁情報は新たな行に記載されているので
                            If arrSTR(pRing) <> "" Then
                                ' A non-empty ring number marks a ring row. The beam ID at offset
                                ' 1 is searched for in mHari(1..nHari), leaving out the template
                                ' at index 0, and idx still 0 after the search means a new beam is
                                ' needed.
                                idx = 0
                                h = arrSTR(pRing + 1)
                                For j As Integer = 1 To nHari
                                    If mHari(j).inH.sIDNO = h Then idx = j : Exit For
                                Next
                                If idx = 0 Then
                                    ' A new beam starts from the template mHari(0), with no rings
                                    ' and its own zone array of 40 entries (0 to 39);
                                    ' WriteEGRange_csv later walks entries 1 to 39 of that array.
                                    nHari = nHari + 1 : ReDim Preserve mHari(nHari)
                                    mHari(nHari) = mHari(0)
                                    mHari(nHari).nRing = 0 : ReDim mHari(nHari).mZone(39)
                                    idx = nHari
                                End If
                                ' Beam fields are written again by every ring row of the same
                                ' beam, so the last row of a beam decides its inH values.
                                With mHari(idx)
                                    .inH.sIDNO = h
                                    For j As Short = pRing To KAPtmp
                                        ' In format 1 the single centre strength at offset 7 is
                                        ' both its web and flange strength, as for a beam that is
                                        ' not hybrid, and the single value at offset 10 is used for
                                        ' both end webs. End flange strengths are not read and keep
                                        ' their starting values.
                                        Select Case j - pRing
                                            Case 7
                                                .inH.MFw = Val(arrSTR(j))
                                                .inH.MFf = .inH.MFw
                                            Case 10
                                                .inH.LFw = Val(arrSTR(j))
                                                .inH.RFw = Val(arrSTR(j))
                                        End Select
                                        '//// ｷｰの読込
                                        With .inH
                                            Select Case j - pRing
                                                Case 1
                                                    .sIDNO = arrSTR(j) '梁IDNO
                                                Case 2
                                                    .sFL = arrSTR(j) '階
                                                Case 3
                                                    .stX = arrSTR(j) 'X通り芯
                                                Case 4
                                                    .stY = arrSTR(j) 'Y通り芯
                                                Case 5
                                                    .sSign = arrSTR(j) '梁符合
                                                Case 6
                                                    '中央梁サイズ
                                                    .sMHariSize = arrSTR(j)
                                                    ' Sizes take the form prefix-dimensions. For
                                                    ' "BH-600x200x12x25" the prefix is "BH", and the
                                                    ' third x-separated number, 12, goes to
                                                    ' Get_Fillet_t. Any other prefix, as in
                                                    ' "H-400x200x8x13", sends the whole dimension part
                                                    ' "400x200x8x13" to Get_Fillet_Size.
                                                    str = .sMHariSize.Split("-"c) 'split( ハイフン )
                                                    Dim iStr As String = str(0)
                                                    Select Case iStr
                                                        Case "BH"
                                                            Dim str2() As String = str(1).Split("x"c) 'split(x)
                                                            Dim dTmp As Double = Val(str2(2))
                                                            .sMFillet = Get_Fillet_t(dTmp)
                                                        Case Else
                                                            .sMFillet = Get_Fillet_Size(str(1))
                                                    End Select
                                                Case 7
                                                    '中央梁F値
                                                Case 8
                                                    '【左】梁サイズ
                                                    .sLHariSize = arrSTR(j)
                                                    ' An empty end size clears that end's flag, and
                                                    ' later Get_Hari_Size gives that end the centre size
                                                    ' instead.
                                                    If .sLHariSize <> "" Then
                                                        .nchkLTan = 1
                                                        str = .sLHariSize.Split("-"c) 'split( ハイフン )
                                                        Select Case str(0)
                                                            Case "BH"
                                                                Dim str2() As String = str(1).Split("x"c) 'split(x)
                                                                Dim dTmp As Double = Val(str2(2))
                                                                .sLFillet = Get_Fillet_t(dTmp)
                                                            Case Else
                                                                .sLFillet = Get_Fillet_Size(str(1))
                                                        End Select
                                                    Else
                                                        .nchkLTan = 0
                                                    End If
                                                Case 9
                                                    '【右】梁サイズ
                                                    .sRHariSize = arrSTR(j)
                                                    ' Same handling as the left end: a size sets
                                                    ' nchkRTan and a fillet value, and an empty field
                                                    ' clears the flag.
                                                    If .sRHariSize <> "" Then
                                                        .nchkRTan = 1
                                                        str = .sRHariSize.Split("-"c)
                                                        Select Case str(0)
                                                            Case "BH"
                                                                Dim str2() As String = str(1).Split("x"c)
                                                                Dim dTmp As Double = Val(str2(2))
                                                                .sRFillet = Get_Fillet_t(dTmp)
                                                            Case Else
                                                                .sRFillet = Get_Fillet_Size(str(1))
                                                        End Select
                                                    Else
                                                        .nchkRTan = 0
                                                    End If

                                                Case 10
                                                Case 11
                                                    '接合部形式
                                                    Select Case (Val(arrSTR(j)) - 1)
                                                        Case 0 : .nSetugou = 0
                                                        Case 1 : .nSetugou = 4
                                                        Case 2 : .nSetugou = 8
                                                        Case 3 : .nSetugou = 12
                                                        Case 4 : .nSetugou = 16
                                                        Case 5 : .nSetugou = 18
                                                    End Select
                                                    .sSetugou = Get_sSetugou(.nSetugou)
                                                Case 12
                                                    'L（スパン寸法）
                                                    .iLS = Round_2mm(Val(arrSTR(j)))
                                                ' Left empty because Lh here, the hole diameter at
                                                ' offset 20 and the ring height at offset 21 are
                                                ' per-ring values, read into mRing after this loop.
                                                Case 13
                                                    'LH（リング位置）
                                                Case 14
                                                    'Ｃ１
                                                    .iL1 = Round_2mm(Val(arrSTR(j)))
                                                Case 15
                                                    'Ｃ２
                                                    .iL2 = Round_2mm(Val(arrSTR(j)))
                                                Case 16
                                                    'Ｃ３
                                                    .iL3 = Round_2mm(Val(arrSTR(j)))
                                                Case 17
                                                    'Ｃ４
                                                    .iL4 = Round_2mm(Val(arrSTR(j)))
                                                Case 18
                                                    'Ｃ５
                                                    .iL5 = Round_2mm(Val(arrSTR(j)))
                                                Case 19
                                                    'Ｃ６
                                                    .iL6 = Round_2mm(Val(arrSTR(j)))
                                                Case 20
                                                    '貫通孔径
                                                Case 21
                                                    '上下リング位置
                                                Case 22
                                                    'W1
                                                    .dW1_Yukakajyuu = Round_1M(Val(arrSTR(j)) / 1000) '床面荷重
                                                Case 23
                                                    .dW1_Futanhaba = Round_1M(Val(arrSTR(j)) / 1000) '負担幅
                                                Case 24
                                                    'S側QL
                                                    .dW4_LQL = Round_2mm(Val(arrSTR(j)))
                                                Case 25
                                                    'E側QL
                                                    .dW4_RQL = Round_2mm(Val(arrSTR(j)))
                                                Case 26
                                                    '左梁幅
                                                    .dLHariHaba = Round_2mm(Val(arrSTR(j)))
                                                Case 27
                                                    '右梁幅
                                                    .dRHariHaba = Round_2mm(Val(arrSTR(j)))
                                                Case 28
                                                    '梁軸力、圧縮
                                                    If arrSTR(j) <> "" Then
                                                        .dJikuForce = Val(arrSTR(j))
                                                        If .dJikuForce <> 0 Then
                                                            .nchkJikuForce = 1
                                                        Else
                                                            .nchkJikuForce = 0
                                                        End If
                                                    Else
                                                        .dJikuForce = 0
                                                        .nchkJikuForce = 0
                                                    End If
                                            End Select
                                            .iL7 = 0 : .iL8 = 0 'KAP の出力項目ではないため ０
                                        End With
                                    Next j
                                    ' Calc_iL0 is given the completed inH only after every column
                                    ' of the row has been read.
                                    .iL0 = Calc_iL0(.inH)
                                    'W1 (床スラブ荷重)　W = 床面荷重 * 負担幅
                                    With .inH
                                        ' W1 is the product of the two scaled values; with 5 and 3
                                        ' the product is 15 before Round_2mm. A positive W1
                                        ' selects the W1 load and also becomes Long_w and W0. Zero
                                        ' or below selects W4 instead.
                                        .dW1 = Round_2mm(.dW1_Yukakajyuu * .dW1_Futanhaba)
                                        If .dW1 > 0 Then
                                            .nchkW1 = 1 : .nchkW4 = 0
                                            mHari(idx).Long_w = .dW1
                                            .dW0 = .dW1
                                        Else
                                            .nchkW1 = 0 : .nchkW4 = 1
                                        End If
                                        ' W2 and W3 are taken from the default beam in mInp.inH, so
                                        ' it must hold the wanted values before loading.
                                        .nchkW2 = 1 : .dW2_Tairyoku = mInp.inH.dW2_Tairyoku
                                        .nchkW3 = 1 : .dW3_Tawami = mInp.inH.dW3_Tawami
                                        .nchkW5_1 = 0 : .nchkW0 = 0

                                        ' Sizes are resolved in the order centre, left, right
                                        ' (slots 0, 1, 2), and an end without its own size reuses
                                        ' the centre size. Calc_W1234 is called only after all
                                        ' three slots are filled.
                                        Get_Hari_Size(mHari(idx), 0, .sMHariSize)
                                        If .sLHariSize = "" Then
                                            Get_Hari_Size(mHari(idx), 1, .sMHariSize)
                                        Else
                                            Get_Hari_Size(mHari(idx), 1, .sLHariSize)
                                        End If
                                        If .sRHariSize = "" Then
                                            Get_Hari_Size(mHari(idx), 2, .sMHariSize)
                                        Else
                                            Get_Hari_Size(mHari(idx), 2, .sRHariSize)
                                        End If
                                        Calc_W1234(mHari(idx))
                                    End With
                                    ' The new ring goes at index nRing, counting from 1; this code
                                    ' does not fill slot 0.
                                    .nRing += 1 : ReDim Preserve .mRing(.nRing)
                                    With .mRing(.nRing)
                                        .strCSV = ""
                                        ' The row's own values in front of the ring column are
                                        ' kept with trailing commas, so WriteKAP_csv and
                                        ' WriteEG_csv can put them back at the start of this
                                        ' ring's output row.
                                        For i As Short = 0 To pRing - 1
                                            .strCSV &= arrSTR(i) & ","
                                        Next
                                        .sRingNo = arrSTR(pRing) 'リングＮｏ.
                                        .s_RingType = "EG"
                                        ' Ring position, hole diameter and ring height are stored
                                        ' divided by 1000, so a hole of 125 becomes 0.125; the
                                        ' writers multiply by 1000 again. d_KAP keeps the hole
                                        ' size as it was read.
                                        .Lh = Val(arrSTR(pRing + 13)) / 1000
                                        .d = Val(arrSTR(pRing + 20)) / 1000 : .d_KAP = .d '貫通孔径
                                        .E = Val(arrSTR(pRing + 21)) / 1000

                                        ' The ring strength table depends on the centre web
                                        ' strength: mDefF.F235_DefF when it is exactly 235,
                                        ' mDefF.F_DefF otherwise. Each table is indexed through
                                        ' Get_DNS by the hole size and a corner suffix, so hole
                                        ' 0.125 gives the key "125ZE", and then "125ZN" and
                                        ' "125ZS" for the other two corners. Each corner's option
                                        ' flag is reset to 0.
                                        If mHari(idx).inH.MFw = 235 Then '梁のF値でリングのF値を選択
                                            .F_DefE = mDefF.F235_DefF(Get_DNS(.d * 1000 & "ZE"))
                                        Else
                                            .F_DefE = mDefF.F_DefF(Get_DNS(.d * 1000 & "ZE")) 'リングのF値を選択
                                        End If
                                        .n_OpE = 0

                                        If mHari(idx).inH.MFw = 235 Then '梁のF値でリングのF値を選択
                                            .F_DefN = mDefF.F235_DefF(Get_DNS(.d * 1000 & "ZN"))
                                        Else
                                            .F_DefN = mDefF.F_DefF(Get_DNS(.d * 1000 & "ZN")) 'リングのF値を選択
                                        End If
                                        .n_OpN = 0

                                        If mHari(idx).inH.MFw = 235 Then '梁のF値でリングのF値を選択
                                            .F_DefS = mDefF.F235_DefF(Get_DNS(.d * 1000 & "ZS"))
                                        Else
                                            .F_DefS = mDefF.F_DefF(Get_DNS(.d * 1000 & "ZS"))
                                        End If
                                        .n_OpS = 0
                                    End With
                                End With
                            End If
                        End If

                    Case 2

                        ' Format 2 rows need fields up to offset 32 from the ring column; shorter
                        ' rows are skipped without a message.
                        If UBound(arrSTR) >= pRing + 28 + 4 Then
                            '「梁IDNO」が無いときは、梁情報は新たな行に記載されているので
                            If arrSTR(pRing) <> "" Then
                                ' The same lookup by beam ID as in format 1. A matching ID adds a
                                ' ring to the existing beam and rewrites its beam fields.
                                idx = 0
                                h = arrSTR(pRing + 1)
                                For j As Integer = 1 To nHari
                                    If mHari(j).inH.sIDNO = h Then
                                        idx = j
                                        Exit For
                                    End If
                                Next
                                ' A new beam again starts from the template, with no rings and its
                                ' own 40-entry zone array.
                                If idx = 0 Then
                                    nHari = nHari + 1 : ReDim Preserve mHari(nHari)
                                    mHari(nHari) = mHari(0)
                                    mHari(nHari).nRing = 0 : ReDim mHari(nHari).mZone(39)
                                    idx = nHari
                                End If

                                With mHari(idx)
                                    ' Unlike format 1, the ID is not set before the loop; offset 1
                                    ' sets it. The offsets follow the column list in the comment
                                    ' below, which is also the order WriteKAP_csv writes, so an
                                    ' exported file reads back through this branch.
                                    For j As Short = pRing To KAPtmp
                                        '//// ｷｰの読込
                                        '// 梁IDNO	梁FL	通り芯X	通り芯Y	梁符号	梁種別	梁サイズ	梁F値	梁W値	
                                        './ 左梁サイズ	左梁Ｆ値	左梁Ｗ値	右梁サイズ	右梁Ｆ値	右梁Ｗ値	接合部形式	Ｌ	Ｌｈ
                                        '// 左右柱外寸	Ｃ１	Ｃ２	Ｃ３	Ｃ４	Ｃ５	Ｃ６	Ｗ１	Ｗ４	左右梁幅	軸力
                                        With .inH
                                            Select Case j - pRing
                                                Case 1
                                                    .sIDNO = arrSTR(j)
                                                Case 2
                                                    .sFL = arrSTR(j)
                                                Case 3
                                                    .stX = arrSTR(j)
                                                Case 4 : .stY = arrSTR(j)
                                                Case 5
                                                    .sSign = arrSTR(j)
                                                Case 6
                                                    ' Beam type B gives 1, CG gives 2, and anything
                                                    ' else, G or empty, gives 0; WriteKAP_csv writes 0
                                                    ' back as G.
                                                    Select Case arrSTR(j)
                                                        Case "B" : .indexSyubetu = 1
                                                        Case "CG" : .indexSyubetu = 2
                                                        Case Else : .indexSyubetu = 0
                                                    End Select
                                                Case 7
                                                    .sMHariSize = arrSTR(j) '中央梁サイズ
                                                    str = .sMHariSize.Split("-"c) 'split( ハイフン )
                                                    Dim iStr As String = str(0)
                                                    Select Case iStr
                                                        Case "BH"
                                                            Dim str2() As String = str(1).Split("x"c) 'split(x)
                                                            Dim dTmp As Double = Val(str2(2))
                                                            .sMFillet = Get_Fillet_t(dTmp)
                                                        Case Else
                                                            .sMFillet = Get_Fillet_Size(str(1))
                                                    End Select
                                                Case 8
                                                    .MFf = Val(arrSTR(j)) '中央梁フランジF値
                                                Case 9
                                                    .MFw = Val(arrSTR(j)) '中央梁ウェブF値
                                                    ' A zero or empty web strength takes the flange
                                                    ' value. A web that differs from the flange sets the
                                                    ' hybrid flag; this code sets the flag to 1 and
                                                    ' never back to 0, so otherwise it keeps the
                                                    ' template's value or an earlier row's value.
                                                    If .MFw = 0 Then .MFw = .MFf
                                                    If .MFf <> .MFw Then .nchkHybrid = 1
                                                Case 10
                                                    .sLHariSize = arrSTR(j) '左梁サイズ
                                                    If .sLHariSize <> "" Then
                                                        .nchkLTan = 1
                                                        str = .sLHariSize.Split("-"c) 'split( ハイフン )
                                                        Select Case str(0)
                                                            Case "BH"
                                                                Dim str2() As String = str(1).Split("x"c) 'split(x)
                                                                Dim dTmp As Double = Val(str2(2))
                                                                .sLFillet = Get_Fillet_t(dTmp)
                                                            Case Else
                                                                .sLFillet = Get_Fillet_Size(str(1))
                                                        End Select
                                                    Else
                                                        .nchkLTan = 0
                                                    End If
                                                Case 11
                                                    .LFf = Val(arrSTR(j)) '左梁フランジF値
                                                    ' End strengths fall back only when that end has a
                                                    ' size: a missing end flange takes the centre
                                                    ' flange, and a missing end web takes that end's
                                                    ' flange. This works because the column order reads
                                                    ' the end size at offset 10 and the centre flange at
                                                    ' offset 8 before offsets 11 and 12.
                                                    If .sLHariSize <> "" And .LFf = 0 Then .LFf = .MFf
                                                Case 12
                                                    .LFw = Val(arrSTR(j)) '左梁ウェブF値
                                                    If .sLHariSize <> "" And .LFw = 0 Then .LFw = .LFf
                                                Case 13
                                                    .sRHariSize = arrSTR(j) '右梁サイズ
                                                    If .sRHariSize <> "" Then
                                                        .nchkRTan = 1
                                                        str = .sRHariSize.Split("-"c)
                                                        Select Case str(0)
                                                            Case "BH"
                                                                Dim str2() As String = str(1).Split("x"c)
                                                                Dim dTmp As Double = Val(str2(2))
                                                                .sRFillet = Get_Fillet_t(dTmp)
                                                            Case Else
                                                                .sRFillet = Get_Fillet_Size(str(1))
                                                        End Select
                                                    Else
                                                        .nchkRTan = 0
                                                    End If
                                                Case 14
                                                    .RFf = Val(arrSTR(j)) '右梁フランジF値
                                                    If .sRHariSize <> "" And .RFf = 0 Then .RFf = .MFf
                                                Case 15
                                                    .RFw = Val(arrSTR(j)) '右梁ウェブF値
                                                    If .sRHariSize <> "" And .RFw = 0 Then .RFw = .RFf
                                                Case 16
                                                    ' Keeps the file value minus one (0 to 5 for valid
                                                    ' types) for Set_17_Setugou after the loop and for
                                                    ' the W5_1 test below; an empty field gives -1.
                                                    _17_Setugou = (Val(arrSTR(j)) - 1)
                                                    Select Case (Val(arrSTR(j)) - 1)
                                                        Case 0 : .nSetugou = 0
                                                        Case 1 : .nSetugou = 4
                                                        Case 2 : .nSetugou = 8
                                                        Case 3 : .nSetugou = 12
                                                        Case 4 : .nSetugou = 16
                                                        Case 5 : .nSetugou = 18
                                                    End Select
                                                    .sSetugou = Get_sSetugou(.nSetugou)
                                                Case 17
                                                    .iLS = Round_2mm(Val(arrSTR(j)))
                                                ' Offset 18 is the ring position, read into mRing
                                                ' after this loop.
                                                Case 18
                                                Case 19
                                                    .iL1 = Round_2mm(Val(arrSTR(j)))
                                                Case 20
                                                    .iL2 = Round_2mm(Val(arrSTR(j)))
                                                Case 21
                                                    .iL3 = Round_2mm(Val(arrSTR(j)))
                                                Case 22
                                                    .iL4 = Round_2mm(Val(arrSTR(j)))
                                                Case 23
                                                    .iL5 = Round_2mm(Val(arrSTR(j)))
                                                Case 24
                                                    .iL6 = Round_2mm(Val(arrSTR(j)))
                                                ' Offsets 25 and 26 are the hole diameter and ring
                                                ' height, also read per ring after this loop.
                                                Case 25
                                                Case 26
                                                Case 27
                                                    .dW1_Yukakajyuu = Round_1M(Val(arrSTR(j)) / 1000) '床面荷重
                                                Case 28
                                                    .dW1_Futanhaba = Round_1M(Val(arrSTR(j)) / 1000) '負担幅
                                                Case 29
                                                    .dW4_LQL = Round_2mm(Val(arrSTR(j)))
                                                Case 30
                                                    .dW4_RQL = Round_2mm(Val(arrSTR(j)))
                                                Case 31
                                                    ' The end widths are also kept in dWL and dWR, which
                                                    ' Set_17_Setugou receives as the second value for
                                                    ' each end.
                                                    .dLHariHaba = Round_2mm(Val(arrSTR(j))) : dWL = .dLHariHaba
                                                Case 32
                                                    .dRHariHaba = Round_2mm(Val(arrSTR(j))) : dWR = .dRHariHaba
                                                Case 33
                                                    If arrSTR(j) <> "" Then
                                                        .dJikuForce = Val(arrSTR(j))
                                                        If .dJikuForce <> 0 Then
                                                            .nchkJikuForce = 1
                                                        Else
                                                            .nchkJikuForce = 0
                                                        End If
                                                    Else
                                                        .dJikuForce = 0
                                                        .nchkJikuForce = 0
                                                    End If
                                            End Select
                                            .iL7 = 0 : .iL8 = 0
                                        End With
                                    Next j

                                    ' Refines the family code set at offset 16 by checking, at
                                    ' each end, whether C1 or C2 and the end width are given. It
                                    ' may replace the beam's iL1 or iL2 with the end width, so it
                                    ' must run before Calc_iL0 reads inH.
                                    Set_17_Setugou(_17_Setugou, .inH.nSetugou, .inH.iL1, .inH.iL2, dWL, dWR)

                                    .iL0 = Calc_iL0(.inH)
                                    With .inH
                                        .dW1 = Round_2mm(.dW1_Yukakajyuu * .dW1_Futanhaba)
                                        If .dW1 > 0 Then
                                            .nchkW1 = 1 : .nchkW4 = 0
                                            mHari(idx).Long_w = .dW1
                                            .dW0 = .dW1
                                        Else
                                            .nchkW1 = 0 : .nchkW4 = 1
                                        End If
                                        .nchkW2 = 1 : .dW2_Tairyoku = mInp.inH.dW2_Tairyoku
                                        .nchkW3 = 1 : .dW3_Tawami = mInp.inH.dW3_Tawami
                                        ' W5_1 is on only for type index 0 (neither B nor CG) with
                                        ' a file joint type other than 4 (_17_Setugou 3).
                                        If .indexSyubetu = 0 And _17_Setugou <> 3 Then
                                            .nchkW5_1 = 1
                                        Else
                                            .nchkW5_1 = 0
                                        End If
                                        .nchkW0 = 0

                                        Get_Hari_Size(mHari(idx), 0, mHari(idx).inH.sMHariSize) '中央梁サイズ用
                                        If mHari(idx).inH.sLHariSize = "" Then
                                            Get_Hari_Size(mHari(idx), 1, mHari(idx).inH.sMHariSize) '左梁サイズ用
                                        Else
                                            Get_Hari_Size(mHari(idx), 1, mHari(idx).inH.sLHariSize) '左梁サイズ用
                                        End If
                                        If mHari(idx).inH.sRHariSize = "" Then
                                            Get_Hari_Size(mHari(idx), 2, mHari(idx).inH.sMHariSize) '右梁サイズ用
                                        Else
                                            Get_Hari_Size(mHari(idx), 2, mHari(idx).inH.sRHariSize) '右梁サイズ用
                                        End If

                                        '	・接合部（梁幅、外寸）をセット
                                        '	・L_Sos、L_SosFをセット
                                        Calc_SoseiL(mHari(idx))

                                        '	・各寸法Ｃ１～Ｃ８、Ｗ０～Ｗ５をセット
                                        '	・下孔強さによる梁長さの設定
                                        '  -> Calc_Long_Weld を呼び出す】 必ず順に、　
                                        '    ２．L_SosにL_W1、Long_L0 の設定
                                        '    ３．Long_wに施工性による長さをセット
                                        '    ５．左右梁Zone・中央梁ZoneにＬｗの設定
                                        '    ６．中央梁Ｗ５２にZoneだしのための部分を設定
                                        '    ７．SectionにLw,L_W0、L_Sos,L_SosF,Long_L0 の設定
                                        ' 	・最長・最短孔径でE,N,Sコーナーの梁の決定(全リングにて)
                                        Calc_W1234(mHari(idx))
                                    End With
                                    .nRing = .nRing + 1 : ReDim Preserve .mRing(.nRing)
                                    With .mRing(.nRing)
                                        .strCSV = "" : For i As Short = 0 To pRing - 1
                                            .strCSV &= arrSTR(i) & ","
                                        Next i
                                        .sRingNo = arrSTR(pRing) 'リングＮｏ.
                                        .s_RingType = "EG"
                                        ' In this layout the ring fields sit at offsets 18, 25 and
                                        ' 26, against 13, 20 and 21 in format 1. Both layouts
                                        ' scale them the same way.
                                        .Lh = Val(arrSTR(pRing + 18)) / 1000
                                        .d = Val(arrSTR(pRing + 25)) / 1000 : .d_KAP = .d '貫通孔径
                                        .E = Val(arrSTR(pRing + 26)) / 1000

                                        If mHari(idx).inH.MFw = 235 Then '梁のF値でリングのF値を選択
                                            .F_DefE = mDefF.F235_DefF(Get_DNS(.d * 1000 & "ZE"))
                                        Else
                                            .F_DefE = mDefF.F_DefF(Get_DNS(.d * 1000 & "ZE")) 'リングのF値を選択
                                        End If
                                        .n_OpE = 0

                                        If mHari(idx).inH.MFw = 235 Then '梁のF値でリングのF値を選択
                                            .F_DefN = mDefF.F235_DefF(Get_DNS(.d * 1000 & "ZN"))
                                        Else
                                            .F_DefN = mDefF.F_DefF(Get_DNS(.d * 1000 & "ZN")) 'リングのF値を選択
                                        End If
                                        .n_OpN = 0

                                        If mHari(idx).inH.MFw = 235 Then '梁のF値でリングのF値を選択
                                            .F_DefS = mDefF.F235_DefF(Get_DNS(.d * 1000 & "ZS"))
                                        Else
                                            .F_DefS = mDefF.F_DefF(Get_DNS(.d * 1000 & "ZS"))
                                        End If
                                        .n_OpS = 0
                                    End With
                                End With
                            End If
                        End If
                End Select
            End If
            sRead = kStreamReader.ReadLine  ' 次の行を読込む。
        Loop
        '//////////////////////////////////////////////////////////////////////////////////////
        'Check File Format (e.g.) 間違ったファイルを読んだときの強引な処置
        '= 「リングデータ」の行の開始位置を検出できなかったとき。
        Call Init_mTeki_Entyoku()
        ' Init_mTeki_Entyoku has already run at this point, whether the load succeeded or not.
        ' pRing -1 means no "header_end" line was found, an empty file included. pRing 0 means the
        ' header ended but no title row with a usable ring column followed. In automatic mode the
        ' message goes to mAuto.sLogText and fErr is set instead of showing a dialog.
        Select Case pRing
            Case -1, 0
                If pRing = -1 Then 'KAP.csv FileがKAPを含まないとき。
                    Load_KAP_csv = -1 'error
                    If mAuto.bExecution = KAP_Data Then
                        With mAuto
                            .sLogText &= "// Err:" & .sOpen_csv_FileNmame & "はKAP.csvではありません。" & vbCrLf
                            .fErr = True
                        End With
                    Else
                        msg = "このファイルはKAP.csvではありません。"
                        MsgBox(msg, MsgBoxStyle.Critical Or MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, "KAP.csv読み込み")
                    End If
                Else 'KAP.csv FileがKAPを含んでいるが、リングデータの列位置を検出できなかったとき。
                    Load_KAP_csv = -1 'error
                    If mAuto.bExecution = KAP_Data Then
                        With mAuto
                            .sLogText &= "// Err:" & .sOpen_csv_FileNmame & "は有効なKAP.csvではありません。" & vbCrLf
                            .fErr = True
                        End With
                    Else
                        msg = "このファイルは有効なKAP.csvではありません。"
                        MsgBox(msg, MsgBoxStyle.Critical Or MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, "KAP.csv読み込み")
                    End If
                End If
            Case Else
                Load_KAP_csv = 0
        End Select
        kStreamReader.Close()
        kFileStream.Close()
    End Function
    '//////////////////////////////////////////////////////////////////////////////////////


    '//////////////////////////////////////////////////////////////////////////////////////
    ' 入力連携機能		KAPrange.csv　の読込 (for KAPrange.csv format)
    '//////////////////////////////////////////////////////////////////////////////////////
    Public Function Load_KAPRange_csv(ByVal sFilename As String) As Short

        ' Reads a KAPrange.csv. The first line must start with "kaprangeデータ", and the next line is
        ' a title row that sets the layout and must hold a beam ID title. Every later line becomes
        ' a new beam: rows are not merged by ID and no rings are created. Columns are addressed by
        ' absolute index, not from the ID column. pRing is -2 before the first line, -1 while
        ' looking for the title row, and then the ID column index. Returns 0 once the ID column
        ' has been found, -1 otherwise.
        Dim sLine As String
        Dim FL_ As String         'フロア
        Dim stX_ As String        '通り芯X
        Dim stY_ As String        '通り芯Y
        Dim Hari_Type_ As String  '梁種別
        Dim Hari_Size_ As String  '中央梁サイズ
        Dim S_Hari_Size_ As String '左梁サイズ
        Dim E_Hari_Size_ As String '右梁サイズ
        Dim Hari_F_ As String     '梁基準フランジ強度 (N/mm2)
        Dim Hari_W_Type_ As String '梁ウェブ種別
        Dim Hari_W_ As String     '梁基準ウェブ強度 (N/mm2)
        Dim M_F_ As String        '中央梁基準フランジ強度 (N/mm2)
        Dim M_W_ As String        '中央梁基準ウェブ強度 (N/mm2)
        Dim L_F_ As String        '左梁基準フランジ強度 (N/mm2)
        Dim L_W_ As String        '左梁基準ウェブ強度 (N/mm2)
        Dim R_F_ As String        '右梁基準フランジ強度 (N/mm2)
        Dim R_W_ As String        '右梁基準ウェブ強度 (N/mm2)
        Dim pRing As Short        'リングポインタ
        Dim idx As Short          '梁ポインタ
        Dim fExcel As Short        'Excel 変換 flag  1:BLTのKAPrange.CSV出力(24列) 2:BLTのKAPrange.CSV出力(28列以上)
        Dim str As String()
        Dim msgStr As String
        Dim fSize As Short        '中央梁サイズの判定 1:有効 0:無効
        Dim KAP_ As String        'KAP
        Dim h As String           '梁ID
        Dim dWL As Double
        Dim dWR As Double

        Dim KAPRange_Data As Boolean = True
        Dim bErr As Boolean

        Dim kFileStream As FileStream = New FileStream(sFilename, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
        Dim kStreamReader As StreamReader = New StreamReader(kFileStream, System.Text.Encoding.GetEncoding("shift-jis"))
        Dim ch(2) As Char
        Load_KAPRange_csv = -1 'error
        mKAP.strLoadKAP = ""
        ' Only the counter is reset here; the array itself is emptied when the ID title is found.
        nHari = 0 'カレント梁の初期化
        ' _17_Setugou, dWL and dWR are set by each row's joint type and end beam widths.
        Dim _17_Setugou As Integer = 0 '17_setugou 8,0:1,4:2,8:3,12

        'File Formatチェック
        pRing = -2 ' 最初の行は「kaprangeデータ」
        Dim sRead As String = kStreamReader.ReadLine ' 最初の行を読込む
        Dim arrSTR() As String
        ' As in Load_KAP_csv, reading stops at end of file or at the first blank line, and an
        ' empty file ends with pRing -2.
        Do While sRead <> ""
            arrSTR = Split(sRead, ",")
            If pRing = -2 Then 'kapRange
                Dim KAPtmp As Short = UBound(arrSTR)
                ' A wrong first line jumps straight to the error report, which skips the
                ' status-bar clearing after the loop.
                If arrSTR(0) <> "kaprangeデータ" Then
                    GoTo Err_KAPrange_Data
                Else
                    pRing = -1 'KAPrangeがあれば次の行へ
                End If
            ElseIf pRing = -1 Then ' 次の行
                Dim KAPtmp As Short = UBound(arrSTR)
                ' UBound 23 (24 columns) selects format 1, and 27 or more selects format 2. Any
                ' other width leaves fExcel 0; the rows are still added as beams, but no column is
                ' read, so each beam keeps the template values before the calculations run.
                If KAPtmp = 23 Then 'BLTにてKAPrange.csv出力
                    fExcel = 1
                ElseIf KAPtmp >= 27 Then 'BLTにてKAPrange.csv出力
                    fExcel = 2
                End If

                ' Any of three spellings of the ID title is accepted. Unlike the ring title in
                ' Load_KAP_csv, a match at index 0 counts, so a layout with the ID first is
                ' accepted. Without a match, the next line is tried as the title row.
                For i As Short = 0 To KAPtmp
                    If arrSTR(i) = "梁IDＮｏ" Or arrSTR(i) = "梁IDNo" Or arrSTR(i) = "梁IDNO" Then
                        pRing = i 'リングデータ　開始の列位置を記録する
                        nHari = 0 : ReDim mHari(nHari)
                        Exit For
                    End If
                Next
            Else
                ' Each data line appends a beam that starts from the template mHari(0), with no
                ' rings and its own 40-entry zone array. The status text and the beam label, shown
                ' as count and ID, are refreshed per row so progress shows during a long load.
                nHari = nHari + 1
                frmMain.stlInfo.Text = "読込み中・・・"
                ReDim Preserve mHari(nHari)
                mHari(nHari) = mHari(0)
                mHari(nHari).nRing = 0 : ReDim mHari(nHari).mZone(39)
                With mHari(nHari)
                    Select Case fExcel
                        Case 1
                            '0=カレント梁 (mHeader(0))
                            For i As Short = 0 To UBound(arrSTR)
                                With .inH
                                    Select Case i
                                        Case 0 : .sIDNO = arrSTR(i) : frmMain.tslHariN.Text = nHari & ":" & .sIDNO : frmMain.StatusStrip.Refresh() '梁IDNO
                                        Case 1 : .sFL = arrSTR(i) '階
                                        Case 2 : .stX = arrSTR(i) 'X通り芯
                                        Case 3 : .stY = arrSTR(i) 'Y通り芯
                                        Case 4 : .sSign = arrSTR(i) '梁符号
                                        Case 5
                                            '中央梁サイズ
                                            .sMHariSize = arrSTR(i) '中央梁サイズ
                                            str = .sMHariSize.Split("-"c) 'split( ハイフン )
                                            Dim iStr As String = str(0)
                                            Select Case iStr
                                                Case "BH"
                                                    Dim str2() As String = str(1).Split("x"c) 'split(x)
                                                    Dim dTmp As Double = Val(str2(2))
                                                    .sMFillet = Get_Fillet_t(dTmp)
                                                Case Else
                                                    .sMFillet = Get_Fillet_Size(str(1))
                                            End Select
                                        ' Only the centre web strength is read in this layout; the
                                        ' centre flange strength and the hybrid flag keep their
                                        ' template values.
                                        Case 6 : .MFw = Val(arrSTR(i)) '中央梁Ｗ値
                                        Case 7
                                            '左梁サイズ
                                            .sLHariSize = arrSTR(i) '左梁サイズ
                                            If .sLHariSize <> "" Then
                                                .nchkLTan = 1
                                                str = .sLHariSize.Split("-"c) 'split( ハイフン )
                                                Select Case str(0)
                                                    Case "BH"
                                                        Dim str2() As String = str(1).Split("x"c) 'split(x)
                                                        Dim dTmp As Double = Val(str2(2))
                                                        .sLFillet = Get_Fillet_t(dTmp)
                                                    Case Else
                                                        .sLFillet = Get_Fillet_Size(str(1))
                                                End Select
                                            Else
                                                .nchkLTan = 0
                                            End If
                                        Case 8
                                            '右梁サイズ
                                            .sRHariSize = arrSTR(i) '右梁サイズ
                                            If .sRHariSize <> "" Then
                                                .nchkRTan = 1
                                                str = .sRHariSize.Split("-"c)
                                                Select Case str(0)
                                                    Case "BH"
                                                        Dim str2() As String = str(1).Split("x"c)
                                                        Dim dTmp As Double = Val(str2(2))
                                                        .sRFillet = Get_Fillet_t(dTmp)
                                                    Case Else
                                                        .sRFillet = Get_Fillet_Size(str(1))
                                                End Select
                                            Else
                                                .nchkRTan = 0
                                            End If
                                        ' One value serves as the web strength of both ends; end
                                        ' flange strengths are not read in this layout.
                                        Case 9
                                            .LFw = Val(arrSTR(i))
                                            .RFw = Val(arrSTR(i))
                                        Case 10 '接合部形式
                                            ' _17_Setugou keeps the file value minus one for
                                            ' Set_17_Setugou after the loop. The Select gives the
                                            ' first code of the family, so file value 2 gives 1
                                            ' and then code 4.
                                            _17_Setugou = (Val(arrSTR(i)) - 1)
                                            Select Case (Val(arrSTR(i)) - 1)
                                                Case 0 : .nSetugou = 0
                                                Case 1 : .nSetugou = 4
                                                Case 2 : .nSetugou = 8
                                                Case 3 : .nSetugou = 12
                                                Case 4 : .nSetugou = 16
                                                Case 5 : .nSetugou = 18
                                            End Select
                                            .sSetugou = Get_sSetugou(.nSetugou)
                                        Case 11 : .iLS = Round_2mm(Val(arrSTR(i)))
                                        Case 12 : .iL1 = Round_2mm(Val(arrSTR(i)))
                                        Case 13 : .iL2 = Round_2mm(Val(arrSTR(i)))
                                        Case 14 : .iL3 = Round_2mm(Val(arrSTR(i)))
                                        Case 15 : .iL4 = Round_2mm(Val(arrSTR(i)))
                                        Case 16 : .iL5 = Round_2mm(Val(arrSTR(i)))
                                        Case 17 : .iL6 = Round_2mm(Val(arrSTR(i)))
                                        Case 18 : .dW1_Yukakajyuu = Round_1M(Val(arrSTR(i)) / 1000)     '床面荷重
                                        Case 19 : .dW1_Futanhaba = Round_1M(Val(arrSTR(i)) / 1000)     '負担幅
                                        Case 20 : .dW4_LQL = Round_2mm(Val(arrSTR(i)))
                                        Case 21 : .dW4_RQL = Round_2mm(Val(arrSTR(i)))
                                        Case 22 : .dLHariHaba = Round_2mm(Val(arrSTR(i))) : dWL = .dLHariHaba
                                        Case 23 : .dRHariHaba = Round_2mm(Val(arrSTR(i))) : dWR = .dRHariHaba
                                        Case 24
                                            '梁軸力、圧縮
                                            If arrSTR(i) <> "" Then
                                                .dJikuForce = Val(arrSTR(i))
                                                If .dJikuForce <> 0 Then
                                                    .nchkJikuForce = 1
                                                Else
                                                    .nchkJikuForce = 0
                                                End If
                                            Else
                                                .dJikuForce = 0
                                                .nchkJikuForce = 0
                                            End If
                                    End Select
                                    .iL7 = 0 : .iL8 = 0 'KAP の出力項目ではないため ０
                                End With
                            Next
                        Case 2
                            '「17B-3C」
                            'split( ハイフン )
                            str = arrSTR(6).Split("-"c)

                            ' Format 2 rows are filtered on the centre size in column 6: it must
                            ' split on "-" into exactly two parts with prefix BH, H, HY or SH.
                            ' "H-400x200x8x13" passes, while "400x200" or "RC-600x600" is dropped.
                            If UBound(str) = 1 Then
                                Select Case str(0)
                                    Case "BH", "H", "HY", "SH" : fSize = 1
                                    Case Else : fSize = 0
                                End Select
                            Else
                                fSize = 0
                            End If
                            If fSize = 0 Then
                                ' A rejected row gives its slot back: the counter and the array
                                ' shrink by one, and the jump skips all calculations for that
                                ' line.
                                nHari = nHari - 1
                                ReDim Preserve mHari(nHari)
                                GoTo Next_Line
                            End If

                            '-------------------------
                            '0=カレント梁 (mHeader(0))
                            For i As Short = 0 To UBound(arrSTR)
                                With .inH
                                    Select Case i
                                        Case 0 : .sIDNO = arrSTR(i) : frmMain.tslHariN.Text = nHari & ":" & .sIDNO : frmMain.StatusStrip.Refresh()
                                        Case 1 : .sFL = arrSTR(i)             '階
                                        Case 2 : .stX = arrSTR(i)             'X通り芯
                                        Case 3 : .stY = arrSTR(i)             'Y通り芯
                                        Case 4 : .sSign = arrSTR(i)         '梁符号

                                        Case 5
                                            '----------------------
                                            '中央梁名（B,G,CG)
                                            Select Case arrSTR(i)
                                                Case "B" : .indexSyubetu = 1
                                                Case "CG" : .indexSyubetu = 2
                                                Case Else : .indexSyubetu = 0
                                            End Select
                                        Case 6
                                            '中央梁サイズ
                                            .sMHariSize = arrSTR(i)
                                            str = .sMHariSize.Split("-"c) 'split( ハイフン )
                                            Dim iStr As String = str(0)
                                            Select Case iStr
                                                Case "BH"
                                                    Dim str2() As String = str(1).Split("x"c) 'split(x)
                                                    Dim dTmp As Double = Val(str2(2))
                                                    .sMFillet = Get_Fillet_t(dTmp)
                                                Case Else
                                                    .sMFillet = Get_Fillet_Size(str(1))
                                            End Select
                                        Case 7 : .MFf = Val(arrSTR(i))
                                        Case 8
                                            .MFw = Val(arrSTR(i))
                                            ' The same fallback as in Load_KAP_csv: an empty web
                                            ' takes the flange value, and a web that differs from
                                            ' the flange sets the hybrid flag.
                                            If .MFw = 0 Then .MFw = .MFf
                                            If .MFf <> .MFw Then .nchkHybrid = 1
                                        Case 9
                                            .sLHariSize = arrSTR(i) '左梁サイズ
                                            If .sLHariSize <> "" Then
                                                .nchkLTan = 1
                                                str = .sLHariSize.Split("-"c) 'split( ハイフン )
                                                Select Case str(0)
                                                    Case "BH"
                                                        Dim str2() As String = str(1).Split("x"c) 'split(x)
                                                        Dim dTmp As Double = Val(str2(2))
                                                        .sLFillet = Get_Fillet_t(dTmp)
                                                    Case Else
                                                        .sLFillet = Get_Fillet_Size(str(1))
                                                End Select
                                            Else
                                                .nchkLTan = 0
                                            End If
                                        Case 10
                                            .LFf = Val(arrSTR(i))
                                            ' End strength fallbacks depend on that end's size,
                                            ' which is read in the column just before.
                                            If .sLHariSize <> "" And .LFf = 0 Then .LFf = .MFf
                                        Case 11
                                            .LFw = Val(arrSTR(i))
                                            If .sLHariSize <> "" And .LFw = 0 Then .LFw = .LFf
                                        Case 12
                                            .sRHariSize = arrSTR(i) '右梁サイズ
                                            If .sRHariSize <> "" Then
                                                .nchkRTan = 1
                                                str = .sRHariSize.Split("-"c)
                                                Select Case str(0)
                                                    Case "BH"
                                                        Dim str2() As String = str(1).Split("x"c)
                                                        Dim dTmp As Double = Val(str2(2))
                                                        .sRFillet = Get_Fillet_t(dTmp)
                                                    Case Else
                                                        .sRFillet = Get_Fillet_Size(str(1))
                                                End Select
                                            Else
                                                .nchkRTan = 0
                                            End If
                                        Case 13
                                            .RFf = Val(arrSTR(i))
                                            If .sRHariSize <> "" And .RFf = 0 Then .RFf = .MFf
                                        Case 14
                                            .RFw = Val(arrSTR(i))
                                            If .sRHariSize <> "" And .RFw = 0 Then .RFw = .RFf
                                        Case 15
                                            _17_Setugou = (Val(arrSTR(i)) - 1)
                                            Select Case (Val(arrSTR(i)) - 1)
                                                Case 0 : .nSetugou = 0
                                                Case 1 : .nSetugou = 4
                                                Case 2 : .nSetugou = 8
                                                Case 3 : .nSetugou = 12
                                                Case 4 : .nSetugou = 16
                                                Case 5 : .nSetugou = 18
                                            End Select
                                            .sSetugou = Get_sSetugou(.nSetugou)
                                        Case 16 : .iLS = Round_2mm(Val(arrSTR(i)))
                                        Case 17 : .iL1 = Round_2mm(Val(arrSTR(i)))
                                        Case 18 : .iL2 = Round_2mm(Val(arrSTR(i)))
                                        Case 19 : .iL3 = Round_2mm(Val(arrSTR(i)))
                                        Case 20 : .iL4 = Round_2mm(Val(arrSTR(i)))
                                        Case 21 : .iL5 = Round_2mm(Val(arrSTR(i)))
                                        Case 22 : .iL6 = Round_2mm(Val(arrSTR(i)))
                                        Case 23 : .dW1_Yukakajyuu = Round_1M(Val(arrSTR(i)) / 1000)     '床面荷重
                                        Case 24 : .dW1_Futanhaba = Round_1M(Val(arrSTR(i)) / 1000)     '負担幅
                                        Case 25 : .dW4_LQL = Round_2mm(Val(arrSTR(i)))
                                        Case 26 : .dW4_RQL = Round_2mm(Val(arrSTR(i)))
                                        Case 27
                                            .dLHariHaba = Round_2mm(Val(arrSTR(i))) : dWL = .dLHariHaba
                                        Case 28
                                            .dRHariHaba = Round_2mm(Val(arrSTR(i))) : dWR = .dRHariHaba
                                    End Select
                                    .iL7 = 0 : .iL8 = 0 'KAP の出力項目ではないため ０
                                End With
                            Next
                    End Select
                    '-------------------------
                    '.nSetugou calc_setugou用　17-18 setugou 使用
                    Set_17_Setugou(_17_Setugou, mHari(nHari).inH.nSetugou, mHari(nHari).inH.iL1, mHari(nHari).inH.iL2, dWL, dWR)
                    ' Calc_iL0 comes after Set_17_Setugou, which may have replaced iL1 or iL2 with
                    ' an end width.
                    .iL0 = Calc_iL0(.inH)
                    With .inH
                        .dW1 = Round_2mm(.dW1_Yukakajyuu * .dW1_Futanhaba)
                        If .dW1 > 0 Then
                            .nchkW1 = 1 : .nchkW4 = 0
                            mHari(nHari).Long_w = .dW1
                            .dW0 = .dW1
                        Else
                            .nchkW1 = 0 : .nchkW4 = 1
                        End If
                        .nchkW2 = 1 : .dW2_Tairyoku = mInp.inH.dW2_Tairyoku
                        .nchkW3 = 1 : .dW3_Tawami = mInp.inH.dW3_Tawami
                        ' The same W5_1 rule as in Load_KAP_csv format 2; in format 1 indexSyubetu
                        ' is not read, so the template's value decides.
                        If .indexSyubetu = 0 And _17_Setugou <> 3 Then
                            .nchkW5_1 = 1
                        Else
                            .nchkW5_1 = 0
                        End If
                        .nchkW0 = 0

                        ' iH is assigned the beam here, before the size lookups and calculations
                        ' below run on mHari(nHari).
                        iH = mHari(nHari)
                    End With
                    Get_Hari_Size(mHari(nHari), 0, mHari(nHari).inH.sMHariSize) '中央梁サイズ用
                    If mHari(nHari).inH.sLHariSize = "" Then
                        Get_Hari_Size(mHari(nHari), 1, mHari(nHari).inH.sMHariSize) '左梁サイズ用
                    Else
                        Get_Hari_Size(mHari(nHari), 1, mHari(nHari).inH.sLHariSize) '左梁サイズ用
                    End If
                    If mHari(nHari).inH.sRHariSize = "" Then
                        Get_Hari_Size(mHari(nHari), 2, mHari(nHari).inH.sMHariSize) '右梁サイズ用
                    Else
                        Get_Hari_Size(mHari(nHari), 2, mHari(nHari).inH.sRHariSize) '右梁サイズ用
                    End If

                    '	・接合部（梁幅、外寸）をセット
                    '	・L_Sos、L_SosFをセット
                    Calc_SoseiL(mHari(nHari))

                    '	・各寸法Ｃ１～Ｃ８、Ｗ０～Ｗ５をセット
                    '	・下孔強さによる梁長さの設定
                    '  -> Calc_Long_Weld を呼び出す】 必ず順に、　
                    '    ２．L_SosにL_W1、Long_L0 の設定
                    '    ３．Long_wに施工性による長さをセット
                    '    ５．左右梁Zone・中央梁ZoneにＬｗの設定
                    '    ６．中央梁Ｗ５２にZoneだしのための部分を設定
                    '    ７．SectionにLw,L_W0、L_Sos,L_SosF,Long_L0 の設定
                    ' 	・最長・最短孔径でE,N,Sコーナーの梁の決定(全リングにて)
                    Calc_W1234(mHari(nHari))
                End With
            End If
Next_Line:
            sRead = kStreamReader.ReadLine  ' 次の行を読込む。
        Loop
        '//////////////////////////////////////////////////////////////////////////////////////

        '((3) Check File Format (e.g.) 間違ったファイルを読んだときの強引な処置
        '//////////////////////////////////////////////////////////////////////////////////////
        '= 「梁IDNo」の列位置を検出できなかったとき。
        frmMain.stlInfo.Text = ""
        ' Reached only when the loop ends normally; the early jump lands on the label below and
        ' leaves the status texts as they were.
        frmMain.tslHariN.Text = ""
Err_KAPrange_Data:
        ' pRing -2 means the first line was not the "kaprangeデータ" marker, an empty file included.
        ' pRing -1 means the marker was there but no ID title was found. Beams already appended
        ' are not removed when an error is reported.
        Select Case pRing
            Case -2, -1
                If pRing = -2 Then 'KAPrange.csv FileがKAPrangeを含まないとき。
                    Load_KAPRange_csv = -1 'error
                    If mAuto.bExecution = KAPRange_Data Then
                        With mAuto
                            .sLogText &= "// Err:" & .sOpen_csv_FileNmame & "はKAPRange.csvではありません。" & vbCrLf
                            .fErr = True
                        End With
                    Else
                        msgStr = "このファイルはKAPRange.csvではありません。"
                        MsgBox(msgStr, MsgBoxStyle.Critical Or MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, "KAPRange.csv読み込み")
                    End If
                Else 'KAPrange.csv FileがKAPrangeを含んでいるが、リングデータの列位置を検出できなかったとき。
                    Load_KAPRange_csv = -1 'error
                    If mAuto.bExecution = KAPRange_Data Then
                        With mAuto
                            .sLogText &= "// Err:" & .sOpen_csv_FileNmame & "は有効なKAPRange.csvではありません。" & vbCrLf
                            .fErr = True
                        End With
                    Else
                        msgStr = "このファイルは有効なKAPRange.csvではありません。"
                        MsgBox(msgStr, MsgBoxStyle.Critical Or MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, "KAPRange.csv読み込み")
                    End If
                End If
            Case Else
                Load_KAPRange_csv = 0
        End Select
        kStreamReader.Close()
        kFileStream.Close()
    End Function


    ''' <summary>
    ''' Turns a joint family (0 to 5, the file's joint type minus one) into one of the internal
    ''' codes 0 to 19, based on how each end is dimensioned. The code is written to _nSetugou ByRef.
    ''' For some cases the end's second value is copied into _L1 or _L2, which callers pass as the
    ''' beam's iL1 and iL2, so those fields can change.
    ''' </summary>
    Public Sub Set_17_Setugou(ByVal _17_Setugou As Integer, ByRef _nSetugou As Integer, ByRef _L1 As Double, ByRef _L2 As Double, _H1 As Double, _H2 As Double)
        ' from 17setugou to LC1 LC2 LH1 LH2 
        Dim setugouL1 As Integer
        Dim setugouL2 As Integer
        ' And binds tighter than Or, so this reads (L>0 And H>0) Or (L=0 And H=0): class 0 when
        ' both values are given or neither is. Class 1 means only the C value is positive, and
        ' class 2 means only the H value is positive. An end with no positive value that is not
        ' all zero also keeps class 0.
        If _L1 > 0 And _H1 > 0 Or _L1 = 0 And _H1 = 0 Then
            'LC1 LH1の　ある/なしを判定
            setugouL1 = 0
        ElseIf _L1 > 0 Then
            setugouL1 = 1
        ElseIf _H1 > 0 Then
            setugouL1 = 2
        End If

        If _L2 > 0 And _H2 > 0 Or _L2 = 0 And _H2 = 0 Then
            'LC2 LH2の　ある/なしを判定
            setugouL2 = 0
        ElseIf _L2 > 0 Then
            setugouL2 = 1
        ElseIf _H2 > 0 Then
            setugouL2 = 2
        End If

        ' The pair of end classes (left, right) picks the code within the family; for family 0,
        ' (1,1) gives 0, (1,2) 1, (2,1) 2 and (2,2) 3. For example, C1 300 with no left width and
        ' C2 0 with right width 250 gives classes 1 and 2, so the code is 1 and _L2 becomes 250.
        ' Pairs that include a class 0 fall to the family's base code. A family outside 0 to 5,
        ' such as -1 from an empty joint field, leaves _nSetugou unchanged.
        Select Case _17_Setugou
            Case 0
                If setugouL1 = 1 And setugouL2 = 1 Then
                    _nSetugou = 0
                ElseIf setugouL1 = 1 And setugouL2 = 2 Then
                    _nSetugou = 1 : _L2 = _H2
                ElseIf setugouL1 = 2 And setugouL2 = 1 Then
                    _nSetugou = 2 : _L1 = _H1
                ElseIf setugouL1 = 2 And setugouL2 = 2 Then
                    _nSetugou = 3 : _L1 = _H1 : _L2 = _H2
                Else
                    _nSetugou = 0
                End If
            ' Family 1 orders its codes differently: (1,2) keeps the base code 4 and (1,1) gives
            ' 5. Only a left end of class 2 copies its H value into _L1.
            Case 1
                If setugouL1 = 1 And setugouL2 = 1 Then
                    _nSetugou = 5
                ElseIf setugouL1 = 1 And setugouL2 = 2 Then
                    _nSetugou = 4
                ElseIf setugouL1 = 2 And setugouL2 = 1 Then
                    _nSetugou = 7 : _L1 = _H1
                ElseIf setugouL1 = 2 And setugouL2 = 2 Then
                    _nSetugou = 6 : _L1 = _H1
                Else
                    _nSetugou = 4
                End If
            ' In family 2, (2,1) is the base code 8, and a right end of class 2 copies its H value
            ' into _L2.
            Case 2
                If setugouL1 = 1 And setugouL2 = 1 Then
                    _nSetugou = 9
                ElseIf setugouL1 = 1 And setugouL2 = 2 Then
                    _nSetugou = 11 : _L2 = _H2
                ElseIf setugouL1 = 2 And setugouL2 = 1 Then
                    _nSetugou = 8
                ElseIf setugouL1 = 2 And setugouL2 = 2 Then
                    _nSetugou = 10 : _L2 = _H2
                Else
                    _nSetugou = 8
                End If
            ' Family 3 counts down from 15 for (1,1) to 12 for (2,2) and never copies an H value
            ' into _L1 or _L2.
            Case 3
                If setugouL1 = 1 And setugouL2 = 1 Then
                    _nSetugou = 15
                ElseIf setugouL1 = 1 And setugouL2 = 2 Then
                    _nSetugou = 14
                ElseIf setugouL1 = 2 And setugouL2 = 1 Then
                    _nSetugou = 13
                ElseIf setugouL1 = 2 And setugouL2 = 2 Then
                    _nSetugou = 12
                Else
                    _nSetugou = 12
                End If
            ' Families 4 and 5 look at one end only: the left end for family 4 (codes 16 and 17)
            ' and the right end for family 5 (codes 18 and 19).
            Case 4
                If setugouL1 = 1 Then
                    _nSetugou = 16
                ElseIf setugouL1 = 2 Then
                    _nSetugou = 17 : _L1 = _H1
                Else
                    _nSetugou = 16
                End If
            Case 5
                If setugouL2 = 1 Then
                    _nSetugou = 18
                ElseIf setugouL2 = 2 Then
                    _nSetugou = 19 : _L2 = _H2
                Else
                    _nSetugou = 18
                End If

        End Select
    End Sub

    '//////////////////////////////////////////////////////////////////////////////////////
    '出力連携機能　KAP.csv　の出力
    '//////////////////////////////////////////////////////////////////////////////////////
    Public Sub WriteKAP_csv(ByVal sCSVFilaname As String)

        ' Writes the loaded beams back as a KAP.csv. First comes the kept header block and prefix
        ' titles with this function's ring column titles. Then comes one row per ring of every
        ' beam, each starting with that ring's kept prefix values and repeating its beam's fields.
        ' The column order is the one Load_KAP_csv reads as format 2.
        Dim i As Short, j As Short
        Dim strKAP As String
        Dim sIDNO As String, sFL As String, sStX As String, sStY As String, sSign As String, sSyubetu As String
        Dim sMHariSize As String, sMFf As String, sMFw As String
        Dim sLHariSize As String, sLFf As String, sLFw As String
        Dim sRHariSize As String, sRFf As String, sRFw As String
        Dim sLS As String, sL1 As String, sL2 As String, sL3 As String, sL4 As String, sL5 As String, sL6 As String
        Dim sYukakajyuu As String, sFutanhaba As String, sLQL As String, sRQL As String
        Dim sLHariHaba As String, sRHariHaba As String, sJikuForce As String
        Dim iSetugou As Short

        ' The file is created or overwritten (append False) and encoded as Shift-JIS.
        Dim sr As New System.IO.StreamWriter(sCSVFilaname, False,
            System.Text.Encoding.GetEncoding("shift_jis"))

        '列タイトル
        '=====================================================================
        With mKAP
            ' Titles are appended to mKAP.strLoadKAP itself, after the header block and
            ' prefix columns kept by the loader, so the prefix titles and these ring titles form
            ' one column-header row. The loaded text is put back after the write, so a later
            ' export starts again from it.
            Dim sLoaded As String = .strLoadKAP
            .strLoadKAP &= "01_リングNO,"
            .strLoadKAP &= "02_梁IDNO,"
            .strLoadKAP &= "03_階,"
            .strLoadKAP &= "04_X通り,"
            .strLoadKAP &= "05_Y通り,"
            .strLoadKAP &= "06_梁符合,"
            .strLoadKAP &= "07_梁種別,"
            .strLoadKAP &= "08_中央梁サイズ,"
            .strLoadKAP &= "09_中央梁フランジF値,"
            .strLoadKAP &= "10_中央梁ウェブF値,"
            .strLoadKAP &= "11_S側端部梁サイズ,"
            .strLoadKAP &= "12_S側端部梁フランジF値,"
            .strLoadKAP &= "13_S側端部梁ウェブF値,"
            .strLoadKAP &= "14_E側端部梁サイズ,"
            .strLoadKAP &= "15_E側端部梁フランジF値,"
            .strLoadKAP &= "16_E側端部梁ウェブF値,"
            .strLoadKAP &= "17_接合部形式,"
            .strLoadKAP &= "18_L（スパン寸法，柱心からの寸法）,"
            .strLoadKAP &= "19_LH（リング位置，通り心からの寸法）,"
            .strLoadKAP &= "20_S側柱外寸,"
            .strLoadKAP &= "21_E側柱外寸,"
            .strLoadKAP &= "22_S側ハンチ寸法,"
            .strLoadKAP &= "23_E側ハンチ寸法,"
            .strLoadKAP &= "24_S側継手位置,"
            .strLoadKAP &= "25_E側継手位置,"
            .strLoadKAP &= "26_貫通孔径,"
            .strLoadKAP &= "27_上下リング位置（梁天からの下がり）,"
            .strLoadKAP &= "28_床荷重,"
            .strLoadKAP &= "29_負担幅,"
            .strLoadKAP &= "30_S側QL,"
            .strLoadKAP &= "31_E側QL,"
            .strLoadKAP &= "32_S側梁幅,"
            .strLoadKAP &= "33_E側梁幅,"
            .strLoadKAP &= "34_軸力梁,"
            ' Three extra titles close the row, the last being "kap_data", which Load_KAP_csv
            ' requires before it accepts the ring title. With these, the title row ends 36 columns
            ' after the ring title, which the loader treats as format 2. Data rows carry only the
            ' 34 ring columns.
            .strLoadKAP &= "物件名,"
            .strLoadKAP &= "テスト,"
            .strLoadKAP &= "kap_data"
            sr.Write(.strLoadKAP)
            .strLoadKAP = sLoaded
            sr.Write(vbCrLf)
        End With

        ' Beams 1 to nHari are written and the template mHari(0) is skipped. A beam with no rings
        ' writes no row, so beams loaded from KAPrange.csv, which have none, produce only the
        ' title row.
        For i = 1 To nHari
            With mHari(i)
                sIDNO = .inH.sIDNO
                sFL = .inH.sFL
                sStX = .inH.stX
                sStY = .inH.stY
                sSign = .inH.sSign
                ' Type index 1 writes B, 2 writes CG, and any other value writes G, matching the
                ' loader's reverse mapping.
                Select Case .inH.indexSyubetu
                    Case 1 : sSyubetu = "B"
                    Case 2 : sSyubetu = "CG"
                    Case Else : sSyubetu = "G"
                End Select
                sMHariSize = .inH.sMHariSize
                ' With Option Strict Off, numbers become strings here by implicit conversion, so a
                ' strength of 235 writes as "235" and a zero as "0".
                sMFf = .inH.MFf
                sMFw = .inH.MFw
                sLHariSize = .inH.sLHariSize
                sLFf = .inH.LFf
                sLFw = .inH.LFw
                sRHariSize = .inH.sRHariSize
                sRFf = .inH.RFf
                sRFw = .inH.RFw
                sLS = .inH.iLS
                sL1 = .inH.iL1
                sL2 = .inH.iL2
                sL3 = .inH.iL3
                sL4 = .inH.iL4
                sL5 = .inH.iL5
                sL6 = .inH.iL6
                ' Floor load and tributary width go back to file units by multiplying by 1000,
                ' which undoes the loader's division.
                sYukakajyuu = .inH.dW1_Yukakajyuu * 1000
                sFutanhaba = .inH.dW1_Futanhaba * 1000
                sLQL = .inH.dW4_LQL
                sRQL = .inH.dW4_RQL
                sLHariHaba = .inH.dLHariHaba
                sRHariHaba = .inH.dRHariHaba
                sJikuForce = .inH.dJikuForce
                iSetugou = .inH.nSetugou

                ' Every ring row repeats the beam values gathered above, so a change to a beam
                ' shows on each of its rings.
                For j = 1 To .nRing
                    With .mRing(j)
                        ' The kept prefix already ends with a comma, so the ring number follows it
                        ' directly; a ring with an empty prefix starts its row with the ring
                        ' number.
                        strKAP = .strCSV
                        strKAP &= .sRingNo
                        strKAP &= "," & sIDNO
                        strKAP &= "," & sFL
                        strKAP &= "," & sStX
                        strKAP &= "," & sStY
                        strKAP &= "," & sSign
                        strKAP &= "," & sSyubetu
                        strKAP &= "," & sMHariSize
                        strKAP &= "," & sMFf
                        strKAP &= "," & sMFw
                        strKAP &= "," & sLHariSize
                        strKAP &= "," & sLFf
                        strKAP &= "," & sLFw
                        strKAP &= "," & sRHariSize
                        strKAP &= "," & sRFf
                        strKAP &= "," & sRFw
                        '接合部形式 (1～6)
                        Select Case iSetugou
                            ' Folds the internal joint codes back into the file's 1 to 6: four
                            ' codes each for types 1 to 4 and two each for types 5 and 6. For
                            ' example, code 10 writes 3.
                            Case 0, 1, 2, 3 : strKAP &= ",1"
                            Case 4, 5, 6, 7 : strKAP &= ",2"
                            Case 8, 9, 10, 11 : strKAP &= ",3"
                            Case 12, 13, 14, 15 : strKAP &= ",4"
                            Case 16, 17 : strKAP &= ",5"
                            Case 18, 19 : strKAP &= ",6"
                        End Select
                        strKAP &= "," & sLS
                        ' Ring position, hole and ring height are per-ring values and go back to
                        ' file units by multiplying by 1000 (0.125 gives 125).
                        strKAP &= "," & (.Lh * 1000)
                        strKAP &= "," & sL1
                        strKAP &= "," & sL2
                        strKAP &= "," & sL3
                        strKAP &= "," & sL4
                        strKAP &= "," & sL5
                        strKAP &= "," & sL6
                        strKAP &= "," & (.d * 1000)
                        strKAP &= "," & (.E * 1000)
                        strKAP &= "," & sYukakajyuu
                        strKAP &= "," & sFutanhaba
                        strKAP &= "," & sLQL
                        strKAP &= "," & sRQL
                        strKAP &= "," & sLHariHaba
                        strKAP &= "," & sRHariHaba
                        strKAP &= "," & sJikuForce
                        sr.Write(strKAP)
                        sr.Write(vbCrLf)
                    End With
                Next
            End With
        Next

        ' The document is marked as not edited and its path recorded under "KAP" before the stream
        ' is closed.
        m_Doc.fEdit = False : Call Set_DocPath_New(sCSVFilaname, "KAP") : sr.Close()

    End Sub
    '//////////////////////////////////////////////////////////////////////////////////////

    '//////////////////////////////////////////////////////////////////////////////////////
    'このモジュールは、出力連携機能　EG.csv　に関わる入出力処理のモジュールです。
    '//////////////////////////////////////////////////////////////////////////////////////
    Public Function WriteEG_csv(ByVal sCSVFilaname As String) As Integer

        ' Writes one result row per ring. Each row holds the ring's kept prefix values, its type
        ' name, hole size, OK or NG judgement and position, and the OK ranges stored in the zone
        ' that matches its type. It also holds the ring height and eccentric ranges, the move
        ' distances and the ring's stage and hole values. Returns -1 when the open probe fails and
        ' 0 otherwise.
        Dim IN_Str As String 'IN
        Dim OU_Str As String 'OU
        Dim isCsvFile As Boolean
        Dim isXlsFile As Boolean
        Dim isBinFile As Boolean

        '---------------------------------------------------------------------
        'ファイルが、すでに開かれていればエラーを表示して終了する。
        Dim fs As System.IO.FileStream = Nothing
        ' The probe opens the existing file for read and write. A missing file is ignored, so the
        ' write below still runs. Any other exception, a sharing conflict included, is reported
        ' (message box in manual mode, log line in automatic mode) and returns -1; on success the
        ' function returns the default 0.
        Try
            fs = New System.IO.FileStream(sCSVFilaname, System.IO.FileMode.Open, IO.FileAccess.ReadWrite, System.IO.FileShare.ReadWrite)
            fs.Close()
        Catch ex As System.IO.FileNotFoundException
        Catch ex As Exception
            With mAuto
                If .bExecution = False Then
                    MsgBox("ファイルの入出力でエラーが発生しました。" & vbCrLf & ex.Message)
                Else
                    .sLogText &= "// Err:" & .sSave_csv_FileNmame & " はファイルの入出力でエラーが発生しました。" & vbCrLf
                End If
                WriteEG_csv = -1
                Exit Function
            End With
        Finally
            If fs IsNot Nothing Then fs.Close()
        End Try

        Dim sr As New System.IO.StreamWriter(sCSVFilaname, False,
            System.Text.Encoding.GetEncoding("shift_jis"))

        '列タイトル
        '=====================================================================
        With mKAP
            Dim sLoaded As String = .strLoadKAP
            .strLoadKAP &= "01_リングNo,"
            .strLoadKAP &= "02_リング型式," '形式
            .strLoadKAP &= "03_貫通孔径,"
            .strLoadKAP &= "04_判定結果," '判定結果
            .strLoadKAP &= "05_判定理由," '判定理由
            .strLoadKAP &= "06_Lh(リング位置),"
            .strLoadKAP &= "07_S側OK範囲1,"
            .strLoadKAP &= "08_E側OK範囲1,"
            .strLoadKAP &= "09_S側OK範囲2,"
            .strLoadKAP &= "10_E側OK範囲2,"
            .strLoadKAP &= "11_S側OK範囲3,"
            .strLoadKAP &= "12_E側OK範囲3,"
            .strLoadKAP &= "13_上下リング位置," '上下リング位置
            .strLoadKAP &= "14_偏心上側OK範囲,"
            .strLoadKAP &= "15_偏心下側OK範囲,"
            .strLoadKAP &= "16_最小左右OK距離,"
            .strLoadKAP &= "17_最小上下OK距離,"
            .strLoadKAP &= "18_最小左右OK距離2,"
            .strLoadKAP &= "19_最小上下OK距離2,"
            .strLoadKAP &= "20_リング設置段," 'リング設置段
            .strLoadKAP &= "21_梁下孔径,"
            .strLoadKAP &= "egring_kapdata"
            sr.Write(.strLoadKAP)
            .strLoadKAP = sLoaded
            sr.Write(vbCrLf)
        End With

        '=====================================================================
        Check_IdouJudge()

        Dim i5 As Short, i4 As Short
        Dim ii As Short
        Dim i As Short, j As Short
        Dim strZone As String
        Dim strEG As String
        Dim sLh1 As String, sLh2 As String, sLh3 As String, sLh4 As String, sLh5 As String, sLh6 As String
        Dim sE1 As String, sE2 As String
        Dim TAG_cnt As Short

        ' Rows are built only after Check_IdouJudge has run; its results are not used before this
        ' point.
        For i = 1 To nHari
            For j = 1 To mHari(i).nRing
                With mHari(i).mRing(j)
                    strEG = .strCSV
                    ' The zone is picked from the ring's type name through Get_Katasiki, so each
                    ' ring reports the OK ranges stored for its type on its own beam.
                    ii = Get_Katasiki(.sDSizeNS)
                    With mHari(i).mZone(ii)
                        If .nNG = 0 Then
                            ' Start bounds are rounded up and end bounds down, in millimetres, so
                            ' the written range stays inside the computed one: 0.3504 gives 351
                            ' and 0.8996 gives 899.
                            sLh1 = Math.Ceiling(.dLh1 * 1000) : sLh2 = Math.Floor(.dLh2 * 1000)
                            ' fDev decides how many position ranges exist: 2 gives three pairs, 1
                            ' gives two and any other value one. Missing pairs are written as
                            ' empty fields, so the column count stays the same.
                            Select Case .fDev
                                Case 2
                                    sLh3 = Math.Ceiling(.dLh3 * 1000) : sLh4 = Math.Floor(.dLh4 * 1000)
                                    sLh5 = Math.Ceiling(.dLh5 * 1000) : sLh6 = Math.Floor(.dLh6 * 1000)
                                Case 1 '上下横偏心用
                                    sLh3 = Math.Ceiling(.dLh3 * 1000) : sLh4 = Math.Floor(.dLh4 * 1000)
                                    sLh5 = "" : sLh6 = ""
                                Case Else
                                    sLh3 = "" : sLh4 = ""
                                    sLh5 = "" : sLh6 = ""
                            End Select

                            ' The eccentric range follows the same rule: round up the lower bound
                            ' and round down the upper one.
                            sE1 = Math.Ceiling((.dE1) * 1000) : sE2 = Math.Floor((.dE2) * 1000)
                        Else
                            ' A zone marked NG writes "---" in all eight range fields.
                            sLh1 = "---" : sLh2 = "---" : sLh3 = "---" : sLh4 = "---" : sLh5 = "---" : sLh6 = "---" : sE1 = "---" : sE2 = "---"
                        End If
                    End With
                    strEG &= .sRingNo
                    strEG &= "," & .sDSizeNSF

                    strEG &= "," & (.d * 1000)
                    ' An OK ring writes "OK" with "-" as its reason. Any other judgement text
                    ' writes "NG" and puts that text in the reason column.
                    If .sHantei = "OK" Then
                        strEG &= "," & .sHantei
                        strEG &= "," & "-"
                    Else
                        strEG &= "," & "NG"
                        strEG &= "," & .sHantei
                    End If

                    strEG &= "," & (.Lh * 1000)

                    strEG &= "," & sLh1
                    strEG &= "," & sLh2
                    strEG &= "," & sLh3
                    strEG &= "," & sLh4
                    strEG &= "," & sLh5
                    strEG &= "," & sLh6
                    strEG &= "," & (.E * 1000)
                    strEG &= "," & sE1
                    strEG &= "," & sE2

                    ' fIdouJudge acts as two bits: 1 writes the X distance, 2 the Y distance and 3
                    ' both, and a zero distance writes "-". The Y distance is also written as "-"
                    ' when the zone is NG, which shows as "---" in both eccentric fields.
                    Select Case .fIdouJudge
                        Case 0 : strEG &= "," & "-"
                            strEG &= "," & "-"
                        Case 1 : If .dIdouX <> 0 Then strEG &= "," & .dIdouX Else strEG &= "," & "-"
                            strEG &= "," & "-"
                        Case 2 : strEG &= "," & "-"
                            If sE1 = "---" And sE2 = "---" Then
                                strEG &= "," & "-"
                            Else
                                If .dIdouY <> 0 Then strEG &= "," & .dIdouY Else strEG &= "," & "-"
                            End If
                        Case 3
                            If .dIdouX <> 0 Then strEG &= "," & .dIdouX Else strEG &= "," & "-"
                            If sE1 = "---" And sE2 = "---" Then
                                strEG &= "," & "-"
                            Else
                                If .dIdouY <> 0 Then strEG &= "," & .dIdouY Else strEG &= "," & "-"
                            End If
                    End Select
                    ' The second pair of distance columns uses the _S fields with the same bit
                    ' rule, but has no NG check on the Y value.
                    Select Case .fIdouJudge_S
                        Case 0 : strEG &= "," & "-"
                            strEG &= "," & "-"
                        Case 1 : If .dIdouX_S <> 0 Then strEG &= "," & .dIdouX_S Else strEG &= "," & "-"
                            strEG &= "," & "-"
                        Case 2 : strEG &= "," & "-"
                            If .dIdouY_S <> 0 Then strEG &= "," & .dIdouY_S Else strEG &= "," & "-"
                        Case 3
                            If .dIdouX_S <> 0 Then strEG &= "," & .dIdouX_S Else strEG &= "," & "-"
                            If .dIdouY_S <> 0 Then strEG &= "," & .dIdouY_S Else strEG &= "," & "-"
                    End Select
                    strEG &= "," & .nsDan
                    strEG &= "," & .dlHole

                    sr.Write(strEG)
                    sr.Write(vbCrLf)
                End With
            Next
        Next

        ' As in WriteKAP_csv, the document is marked saved and its path recorded under "KAP"
        ' before the file is closed.
        m_Doc.fEdit = False : Call Set_DocPath_New(sCSVFilaname, "KAP") : sr.Close()

    End Function
    '//////////////////////////////////////////////////////////////////////////////////////

    '///////////////////////////////////////////////////////////////////////////////////////////////////////////////
    'このモジュールは、出力連携機能　rEGrange.csv　に関わる入出力処理のモジュールです。
    '///////////////////////////////////////////////////////////////////////////////////////////////////////////////
    Public Function WriteEGRange_csv(ByVal sCSVFilaname As String) As Integer

        ' Writes one row per beam with the OK ranges of all 39 ring types from the beam's zone
        ' array, after a marker line and a title row. Each type takes nine fields: its name from
        ' sKatasiki, three start/end pairs, and the upper and lower eccentric bounds. Rings are
        ' not read. Returns -1 when the open probe fails and 0 otherwise.
        Dim IN_Str As String 'IN
        Dim OU_Str As String 'OU
        Dim str As String
        Dim isCsvFile As Boolean
        Dim isXlsFile As Boolean
        Dim isBinFile As Boolean

        '---------------------------------------------------------------------
        'ファイルが、すでに開かれていればエラーを表示して終了する。
        Dim fs As System.IO.FileStream = Nothing
        Try
            fs = New System.IO.FileStream(sCSVFilaname, System.IO.FileMode.Open, IO.FileAccess.ReadWrite, System.IO.FileShare.ReadWrite)
            fs.Close()
        Catch ex As System.IO.FileNotFoundException
        Catch ex As Exception
            With mAuto
                If .bExecution = False Then
                    MsgBox("ファイルの入出力でエラーが発生しました。" & vbCrLf & ex.Message)
                Else
                    .sLogText &= "// Err:" & .sSave_csv_FileNmame & " はファイルの入出力でエラーが発生しました。" & vbCrLf
                End If
                WriteEGRange_csv = -1
                Exit Function
            End With
        Finally
            If fs IsNot Nothing Then fs.Close()
        End Try

        Dim sr As New System.IO.StreamWriter(sCSVFilaname, False,
            System.Text.Encoding.GetEncoding("shift_jis"))

        '=====================================================================
        str = "egrange_kapデータ"
        ' The marker line comes first, then the title row, then one row per beam.
        sr.Write(str & vbCrLf)

        '=====================================================================
        Dim i As Short, ii As Short
        Dim j As Short

        ' Title groups are ZE, ZN and ZS for sizes 100 to 300, then ZN and ZS only for 350 to 600:
        ' 27 plus 12, 39 groups in all, matching zones 1 to 39 in the loop below.
        str = "梁IDNo,100ZE,S側OK範囲1,E側OK範囲1,S側OK範囲2,E側OK範囲2,S側OK範囲3,E側OK範囲3,偏心上側OK範囲,偏心下側OK範囲"
        str &= ",100ZN,S側OK範囲1,E側OK範囲1,S側OK範囲2,E側OK範囲2,S側OK範囲3,E側OK範囲3,偏心上側OK範囲,偏心下側OK範囲"
        str &= ",100ZS,S側OK範囲1,E側OK範囲1,S側OK範囲2,E側OK範囲2,S側OK範囲3,E側OK範囲3,偏心上側OK範囲,偏心下側OK範囲"
        str &= ",125ZE,S側OK範囲1,E側OK範囲1,S側OK範囲2,E側OK範囲2,S側OK範囲3,E側OK範囲3,偏心上側OK範囲,偏心下側OK範囲"
        str &= ",125ZN,S側OK範囲1,E側OK範囲1,S側OK範囲2,E側OK範囲2,S側OK範囲3,E側OK範囲3,偏心上側OK範囲,偏心下側OK範囲"
        str &= ",125ZS,S側OK範囲1,E側OK範囲1,S側OK範囲2,E側OK範囲2,S側OK範囲3,E側OK範囲3,偏心上側OK範囲,偏心下側OK範囲"
        str &= ",150ZE,S側OK範囲1,E側OK範囲1,S側OK範囲2,E側OK範囲2,S側OK範囲3,E側OK範囲3,偏心上側OK範囲,偏心下側OK範囲"
        str &= ",150ZN,S側OK範囲1,E側OK範囲1,S側OK範囲2,E側OK範囲2,S側OK範囲3,E側OK範囲3,偏心上側OK範囲,偏心下側OK範囲"
        str &= ",150ZS,S側OK範囲1,E側OK範囲1,S側OK範囲2,E側OK範囲2,S側OK範囲3,E側OK範囲3,偏心上側OK範囲,偏心下側OK範囲"
        str &= ",175ZE,S側OK範囲1,E側OK範囲1,S側OK範囲2,E側OK範囲2,S側OK範囲3,E側OK範囲3,偏心上側OK範囲,偏心下側OK範囲"
        str &= ",175ZN,S側OK範囲1,E側OK範囲1,S側OK範囲2,E側OK範囲2,S側OK範囲3,E側OK範囲3,偏心上側OK範囲,偏心下側OK範囲"
        str &= ",175ZS,S側OK範囲1,E側OK範囲1,S側OK範囲2,E側OK範囲2,S側OK範囲3,E側OK範囲3,偏心上側OK範囲,偏心下側OK範囲"

        str &= ",200ZE,S側OK範囲1,E側OK範囲1,S側OK範囲2,E側OK範囲2,S側OK範囲3,E側OK範囲3,偏心上側OK範囲,偏心下側OK範囲"
        str &= ",200ZN,S側OK範囲1,E側OK範囲1,S側OK範囲2,E側OK範囲2,S側OK範囲3,E側OK範囲3,偏心上側OK範囲,偏心下側OK範囲"
        str &= ",200ZS,S側OK範囲1,E側OK範囲1,S側OK範囲2,E側OK範囲2,S側OK範囲3,E側OK範囲3,偏心上側OK範囲,偏心下側OK範囲"
        str &= ",225ZE,S側OK範囲1,E側OK範囲1,S側OK範囲2,E側OK範囲2,S側OK範囲3,E側OK範囲3,偏心上側OK範囲,偏心下側OK範囲"
        str &= ",225ZN,S側OK範囲1,E側OK範囲1,S側OK範囲2,E側OK範囲2,S側OK範囲3,E側OK範囲3,偏心上側OK範囲,偏心下側OK範囲"
        str &= ",225ZS,S側OK範囲1,E側OK範囲1,S側OK範囲2,E側OK範囲2,S側OK範囲3,E側OK範囲3,偏心上側OK範囲,偏心下側OK範囲"
        str &= ",250ZE,S側OK範囲1,E側OK範囲1,S側OK範囲2,E側OK範囲2,S側OK範囲3,E側OK範囲3,偏心上側OK範囲,偏心下側OK範囲"
        str &= ",250ZN,S側OK範囲1,E側OK範囲1,S側OK範囲2,E側OK範囲2,S側OK範囲3,E側OK範囲3,偏心上側OK範囲,偏心下側OK範囲"
        str &= ",250ZS,S側OK範囲1,E側OK範囲1,S側OK範囲2,E側OK範囲2,S側OK範囲3,E側OK範囲3,偏心上側OK範囲,偏心下側OK範囲"
        str &= ",275ZE,S側OK範囲1,E側OK範囲1,S側OK範囲2,E側OK範囲2,S側OK範囲3,E側OK範囲3,偏心上側OK範囲,偏心下側OK範囲"
        str &= ",275ZN,S側OK範囲1,E側OK範囲1,S側OK範囲2,E側OK範囲2,S側OK範囲3,E側OK範囲3,偏心上側OK範囲,偏心下側OK範囲"

        str &= ",275ZS,S側OK範囲1,E側OK範囲1,S側OK範囲2,E側OK範囲2,S側OK範囲3,E側OK範囲3,偏心上側OK範囲,偏心下側OK範囲"
        str &= ",300ZE,S側OK範囲1,E側OK範囲1,S側OK範囲2,E側OK範囲2,S側OK範囲3,E側OK範囲3,偏心上側OK範囲,偏心下側OK範囲"
        str &= ",300ZN,S側OK範囲1,E側OK範囲1,S側OK範囲2,E側OK範囲2,S側OK範囲3,E側OK範囲3,偏心上側OK範囲,偏心下側OK範囲"
        str &= ",300ZS,S側OK範囲1,E側OK範囲1,S側OK範囲2,E側OK範囲2,S側OK範囲3,E側OK範囲3,偏心上側OK範囲,偏心下側OK範囲"
        str &= ",350ZN,S側OK範囲1,E側OK範囲1,S側OK範囲2,E側OK範囲2,S側OK範囲3,E側OK範囲3,偏心上側OK範囲,偏心下側OK範囲"
        str &= ",350ZS,S側OK範囲1,E側OK範囲1,S側OK範囲2,E側OK範囲2,S側OK範囲3,E側OK範囲3,偏心上側OK範囲,偏心下側OK範囲"
        str &= ",400ZN,S側OK範囲1,E側OK範囲1,S側OK範囲2,E側OK範囲2,S側OK範囲3,E側OK範囲3,偏心上側OK範囲,偏心下側OK範囲"
        str &= ",400ZS,S側OK範囲1,E側OK範囲1,S側OK範囲2,E側OK範囲2,S側OK範囲3,E側OK範囲3,偏心上側OK範囲,偏心下側OK範囲"
        str &= ",450ZN,S側OK範囲1,E側OK範囲1,S側OK範囲2,E側OK範囲2,S側OK範囲3,E側OK範囲3,偏心上側OK範囲,偏心下側OK範囲"
        str &= ",450ZS,S側OK範囲1,E側OK範囲1,S側OK範囲2,E側OK範囲2,S側OK範囲3,E側OK範囲3,偏心上側OK範囲,偏心下側OK範囲"
        str &= ",500ZN,S側OK範囲1,E側OK範囲1,S側OK範囲2,E側OK範囲2,S側OK範囲3,E側OK範囲3,偏心上側OK範囲,偏心下側OK範囲"
        str &= ",500ZS,S側OK範囲1,E側OK範囲1,S側OK範囲2,E側OK範囲2,S側OK範囲3,E側OK範囲3,偏心上側OK範囲,偏心下側OK範囲"
        str &= ",550ZN,S側OK範囲1,E側OK範囲1,S側OK範囲2,E側OK範囲2,S側OK範囲3,E側OK範囲3,偏心上側OK範囲,偏心下側OK範囲"
        str &= ",550ZS,S側OK範囲1,E側OK範囲1,S側OK範囲2,E側OK範囲2,S側OK範囲3,E側OK範囲3,偏心上側OK範囲,偏心下側OK範囲"
        str &= ",600ZN,S側OK範囲1,E側OK範囲1,S側OK範囲2,E側OK範囲2,S側OK範囲3,E側OK範囲3,偏心上側OK範囲,偏心下側OK範囲"
        str &= ",600ZS,S側OK範囲1,E側OK範囲1,S側OK範囲2,E側OK範囲2,S側OK範囲3,E側OK範囲3,偏心上側OK範囲,偏心下側OK範囲"
        sr.Write(str & vbCrLf)

        ' Beams 1 to nHari are written, template excluded, and every beam writes a row whether or
        ' not it has rings.
        For i = 1 To nHari
            str = mHari(i).inH.sIDNO

            ' Zone 0 is skipped. Each zone writes its own type name first, so every group in the
            ' row carries its own label from sKatasiki(ii).
            For ii = 1 To 39
                With mHari(i).mZone(ii)
                    If .nNG = 0 Then
                        str &= "," & sKatasiki(ii)
                        Select Case .fDev
                            Case 2
                                ' Format with "#" writes no digits for zero, so a bound that
                                ' rounds to 0 leaves an empty field here; WriteEG_csv converts the
                                ' same value to "0".
                                str &= "," & Format(Math.Ceiling(.dLh1 * 1000), "#")
                                str &= "," & Format(Math.Floor(.dLh2 * 1000), "#")
                                str &= "," & Format(Math.Ceiling(.dLh3 * 1000), "#")
                                str &= "," & Format(Math.Floor(.dLh4 * 1000), "#")
                                str &= "," & Format(Math.Ceiling(.dLh5 * 1000), "#")
                                str &= "," & Format(Math.Floor(.dLh6 * 1000), "#")
                            Case 1
                                str &= "," & Format(Math.Ceiling(.dLh1 * 1000), "#")
                                str &= "," & Format(Math.Floor(.dLh2 * 1000), "#")
                                str &= "," & Format(Math.Ceiling(.dLh3 * 1000), "#")
                                str &= "," & Format(Math.Floor(.dLh4 * 1000), "#")
                                ' Empty fields pad the missing pairs so every zone always takes
                                ' nine fields.
                                str &= ","
                                str &= ","
                            Case Else
                                str &= "," & Format(Math.Ceiling(.dLh1 * 1000), "#")
                                str &= "," & Format(Math.Floor(.dLh2 * 1000), "#")
                                str &= ","
                                str &= ","
                                str &= ","
                                str &= ","
                        End Select
                        ' Eccentric bounds use the same rounding, upper bound up and lower bound
                        ' down, and the same "#" format.
                        str &= "," & Format(Math.Ceiling((.dE1) * 1000), "#")
                        str &= "," & Format(Math.Floor((.dE2) * 1000), "#")
                    Else
                        ' A zone marked NG writes its name followed by eight "---" fields.
                        str &= "," & sKatasiki(ii)
                        str &= ",---"
                        str &= ",---"
                        str &= ",---"
                        str &= ",---"
                        str &= ",---"
                        str &= ",---"
                        str &= ",---"
                        str &= ",---"
                    End If
                End With
            Next
            ' Each beam line holds the ID plus 39 × 9 = 351 fields, 352 in all.
            sr.Write(str & vbCrLf)
        Next

        m_Doc.fEdit = False : Call Set_DocPath_New(sCSVFilaname, "KAP") : sr.Close()

    End Function
    '//////////////////////////////////////////////////////////////////////////////////////


End Module
