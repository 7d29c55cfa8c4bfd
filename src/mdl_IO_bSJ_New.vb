' Reads a comma-separated file into the shared line store mRCSV and, at the same time, builds beam
' records in mHari, each with a list of rings. In the store, each non-comment line is kept as its
' split fields, together with the comment lines that came just before it. Only rows that follow an
' ABSOL line and have at least 83 fields become beams and rings. Writing reverses this:
' Set_RingCSV_Res_New copies geometry and results from mHari back into fixed field positions of
' the stored lines. Write_bSJ_CSV_New then writes the comments and the re-quoted fields in their
' original order. Load_bSJ_CSV_New must run before writing, because the writer relies on the
' stored lines and the beams it created.
Imports System.IO
Module mdl_IO_bSJ_New

    'CSV2.0_Rev8.001_bSJ　bSJ仕様CSVのコメント部(先頭が「"/　～」,「"/　～」,「//　～」,「/　～」の行)については知らない
    'CSV2.0_Rev8.001_bSJ　コメントは全てのブロックの前に挿入可能　構造体削除前
    Public Sub mRCSV_init()
        'ブロックの初期化
        With mRCSV
            ' Stored lines are used from index 1 upward, and both the loader and the writer skip
            ' slot 0.
            .nLine = 0 'nLine=0が格納ブロックなし
            ' The loader grows this array with ReDim Preserve one line at a time, so it starts as
            ' a single unused element.
            ReDim .mLine(0 To .nLine)  '格納ブロックはないが、[0 To 0]の配列を確保
            '----------------------------------------------
            .f_bSJ = 0
            '----------------------------------------------
        End With
    End Sub

    '==============================================================================
    'コメントの判定
    '先頭が「"/　～」,「"/　～」,「//　～」,「/　～」の行
    '==============================================================================
    Public Function Is_Comment(ByRef sStr As String) As Boolean


        ' The rebuilt string s below is not used by any of the tests. Only the first field st_(0)
        ' and the whole string sStr decide the result.
        Dim st_() As String = sStr.Split(","c)

        Dim s As String


        If UBound(st_) = 0 Then
            s = sStr
        Else
            s = st_(0)
            For i As Integer = 1 To UBound(st_)
                s = s & "," & st_(i)
            Next
        End If

        ' Empty lines and one-character lines count as comments, so they are buffered and attached
        ' to the next stored line instead of becoming data lines.
        If sStr = "" Then
            Is_Comment = True
        ElseIf sStr.Length = 1 Then
            Is_Comment = True
        ElseIf sStr.Length >= 2 Then

            Dim stBuff As String = Left(st_(0), 2)

            ' Only the first field is tested here, so a line such as //,abc counts as a comment
            ' even when it has more fields.
            If Left(st_(0), 2) = "//" Then 'コメントのある場合(1)
                Is_Comment = True
            ElseIf Left(sStr, 3) = """//" Then 'コメントのある場合(2)
                Is_Comment = True
            ElseIf Left(st_(0), 2) = """/" Then 'コメントのある場合(3)
                Is_Comment = True
            ElseIf Left(st_(0), 1) = "/" Then 'コメントのある場合(4)
                Is_Comment = True
            End If

        End If

    End Function

    '==============================================================================
    'テスト用
    '==============================================================================
    Public Sub ParseQuotedCsvSample()
        ' The test line is "abc,d,e","",1,,"fghij,","klmno". It has six logical fields, some with
        ' commas inside quotes.
        Dim s As String = """abc,d,e"",""""," _
                        & "1" & "," _
                        & "" & "," _
                        & """fghij,""" & "," _
                        & """klmno"""
        Dim mstr() As String
        Dim mstr_2() As String
        Dim sBuff As String

        ' Splitting on every comma gives nine pieces: "abc, d, e", "", 1, (empty), "fghij, ", and
        ' "klmno".
        mstr = s.Split(","c)

        ' The last piece is left out of the loop and added after it with no separator.
        For i As Integer = 0 To UBound(mstr) - 1

            If mstr(i) = "" Then
                sBuff = sBuff & mstr(i) & ","
            ElseIf mstr(i) = """" Then
                sBuff = sBuff & mstr(i) & ","
            ElseIf mstr(i) = """""" Then
                sBuff = sBuff & mstr(i) & ","
            ElseIf mstr(i).StartsWith("""") And Not mstr(i).EndsWith("""") Then
                sBuff = sBuff & mstr(i) & " "
            ElseIf mstr(i).IndexOf("""") = -1 And Not IsNumeric(mstr(i)) Then
                sBuff = sBuff & mstr(i) & " "
            Else
                sBuff = sBuff & mstr(i) & ","
            End If

        Next

        ' Tracing the loop gives "abc d e","",1,,"fghij ","klmno". Commas inside quotes have
        ' become spaces.
        sBuff = sBuff & mstr(UBound(mstr))

        ' The second split yields six fields, matching the six logical fields of the test line.
        mstr_2 = sBuff.Split(","c)

    End Sub

    ''==============================================================================
    '                         2022/05/12
    '                       bSJ_CSV(Ver2 用)
    '                       EG形式CSV読込
    '           仕様：ブロック構造型
    '           【機能】上げた順にRing番号を付け、直径(d_inp)をセットする
    '           !!!!! 梁リングの場合 !!!!!
    '                   全てのリングに対してDefF_Eとn_OpEをセットする
    '==============================================================================
    Public Function Load_bSJ_CSV_New(ByVal sFilename As String, ByVal fibSJ As Integer) As Short
        ' This counter is shared by both loops that copy buffered comments into a stored line.
        Dim i As Integer
        '==============================================================================
        'ファイルに接続
        Const ci_CSV_Load_NG As Short = -1 '読込禁止(バージョンが古い、EG形式でない等)
        ' The result starts as ci_CSV_Load_NG. Only the final Select changes it, based on I_MODE.
        Const ci_CSV_Load_OK As Short = 0 '読込可能

        ' The file is opened read-only, but it stays shareable for reading and writing by other
        ' handles while it is parsed.
        Dim ftbSJ As FileStream = New System.IO.FileStream(sFilename, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.ReadWrite)

        '==============================================================================
        Dim reader As StreamReader = New System.IO.StreamReader(ftbSJ, System.Text.Encoding.GetEncoding("shift-jis"))
        ' The Finally block closes the reader and the stream on every exit path, including the
        ' GoTo to CSV_READ_END and any exception.
        Try
        Dim nLine As Integer = 0
        ' nCm is the index of the last buffered comment line. A value of -1 means no comment is
        ' waiting to be attached.
        Dim nCm As Integer = -1
        ' This buffer is reused for every block. After nCm is reset, old entries may remain, but
        ' nCm limits what gets copied.
        Dim s___Comment() As String
        '=============================================================================
        '読込開始
        Load_bSJ_CSV_New = ci_CSV_Load_NG  '有効なEG形式ではない
        ' Resetting the count discards beams from an earlier load. The mHari array itself is only
        ' resized when the first new beam is added.
        nHari = 0
        mKAP.strLoadKAP = ""
        ' I_MODE works as a state machine: -1 means nothing recognised yet, 1 means VER 2 was
        ' seen, -2 means an old version, 2 means inside the ABSOL data block, 3 means after ID,
        ' and 4 means after an END row that has more fields.
        Dim I_MODE As Short = -1  'ファイルの最初は-1
        ' The line store is cleared so that stored lines match only this file.
        Call mRCSV_init()
        '-----------------------------------------------------------------------------
        'EG仕様CSV読込み
        '-----------------------------------------------------------------------------
        Dim sStr_Msg As String
        Dim Line() As String
        '-----------------------------------------------------------------------------
        Dim buff As String
        ' A Peek value below zero means the end of the stream has been reached.
        Do Until reader.Peek < 0
            buff = reader.ReadLine
            ' Comment lines are not stored on their own. They wait in the buffer until the next
            ' stored line takes them.
            If Is_Comment(buff) Then
                nCm = nCm + 1
                ReDim Preserve s___Comment(0 To nCm) '構造体
                s___Comment(nCm) = buff
            Else
                ' All quotes are removed before any test, so quoted and unquoted files compare the
                ' same way. A comma inside a quoted field is then treated as a separator.
                buff = Replace(buff, """", "")
                ' A line that is exactly END is stored with its comments and skips the mode logic.
                ' An END line with more fields goes to the branch below instead.
                If buff = "END" Then
                    '-----------------------------------------------------------------------------
                    With mRCSV
                        .nLine = .nLine + 1
                        ReDim Preserve .mLine(0 To .nLine)
                        With .mLine(.nLine)
                            If nCm >= 0 Then
                                ' nComment always equals nCm, so -1 tells the writer that there
                                ' are no comments to output.
                                .nComment = nCm
                                ReDim .s___Comment(0 To nCm)
                                For i = 0 To nCm
                                    .s___Comment(i) = s___Comment(i)
                                Next
                            Else
                                .nComment = nCm
                            End If
                            ' The buffer is emptied so that these comments are not attached to a
                            ' later line as well.
                            nCm = -1
                            .mStr = Split(buff, ",")
                            .nStr = UBound(.mStr)
                        End With
                    End With
                ElseIf buff = "==============================" Then
                    ' Exit Do continues at Init_mTeki_Entyoku, not at CSV_READ_END. Comments
                    ' buffered just before the separator are not stored.
                    Exit Do
                Else
                    With mRCSV
                        '構造体
                        .nLine = .nLine + 1   'mline=0～１行以上
                        ReDim Preserve .mLine(0 To .nLine)
                        ' The default of -1 is set first, so a line with no preceding comments
                        ' still has a valid nComment.
                        .mLine(.nLine).nComment = -1
                        If nCm >= 0 Then
                            With .mLine(.nLine)
                                .nComment = nCm
                                ReDim .s___Comment(0 To nCm)
                                For i = 0 To nCm
                                    .s___Comment(i) = s___Comment(i)
                                Next
                                nCm = -1
                            End With
                        End If
                    End With

                    ' Line holds a second split of the same text for parsing, while mStr holds the
                    ' copy that the writer later updates and writes out.
                    Line = Split(buff, ",")

                    With mRCSV.mLine(mRCSV.nLine)
                        .mStr = Split(buff, ",")
                        .nStr = UBound(.mStr)
                    End With
                    '-----------------------------------------------------------------------------
                    nLine = nLine + 1
                    '-----------------------------------------------------------------------------
                    If I_MODE <= 1 Then
                        '-------------------------------------------------------
                        If Line(0) = "VER" Then
                            ' Val reads the leading number, so both VER,2 and VER,2.0 select
                            ' version 2. Any other value leaves I_MODE unchanged.
                            If Val(Line(1)) = 2 Then
                                I_MODE = 1
                            ElseIf Val(Line(1)) = 1 Then
                                '読込禁止(バージョンが古い、bSJ仕様了形式でない等)
                                I_MODE = -2
                                ' The jump skips Init_mTeki_Entyoku, the f_bSJ flag and the
                                ' second-section load. It still stays inside the Try block, so the
                                ' Finally block closes the file.
                                GoTo CSV_READ_END
                            End If
                        ElseIf Line(0) = "ABSOL" Then
                            ' Once I_MODE is above 1, the header tests stop running. Every later
                            ' row is then handled as data until a row whose first field is END.
                            I_MODE = 2
                        ElseIf Line(0) = "ID" Then
                            ' In mode 3, rows are stored for rewriting but are not parsed into
                            ' beams.
                            I_MODE = 3
                        End If
                        '-------------------------------------------------------
                    Else
                        ' Reaching mode 4 stops beam parsing for the rest of the file.
                        If Line(0) = "END" Then
                            I_MODE = 4
                        ElseIf I_MODE = 2 Then
                            '-------------------------------------------------------
                            If UBound(Line) >= 82 Then
                                '-------------------------------------------------------
                                Dim R_TYPE As String
                                '-------------------------------------------------------
                                Dim i_H As Short = 0
                                ' Beams are keyed by field 2. Rows that share this value add rings
                                ' to the same beam through a linear search of entries 1 to nHari.
                                Dim sIDNO As String = Line(2)
                                For iFind As Integer = 1 To nHari
                                    If mHari(iFind).inH.sIDNO = sIDNO Then
                                        i_H = CShort(iFind)
                                        Exit For
                                    End If
                                Next
                                If i_H = 0 Then
                                    '-------------------------------------------------------
                                    nHari = nHari + 1
                                    ReDim Preserve mHari(0 To nHari)
                                    ' A new beam starts as a copy of template entry 0 and then
                                    ' gets its own ring count, identifier and a fresh zone array
                                    ' from 0 To 39.
                                    mHari(nHari) = mHari(0)
                                    mHari(nHari).nRing = 0
                                    mHari(nHari).inH.sIDNO = sIDNO
                                    ReDim mHari(nHari).mZone(0 To 39)
                                    i_H = nHari
                                    '-------------------------------------------------------
                                End If
                                '----------------------------------------------
                                With mHari(i_H)
                                    '.mRing(1)のみリングNoが与えられると判断(mRing(XX)まで与えられていないとしたいが、与えられているものとする)
                                    '.mRing(Last)まで取得したらリング数をセット RingNo=1,2,3... mRing(1),mRing(2),...連続して続く場合はRingNoは空欄可
                                    With .inH
                                        ' These beam-level fields are assigned again for every row
                                        ' of the beam, so the values on the beam's last row are
                                        ' the ones kept.
                                        .sFL = Line(3)
                                        .sSign = Line(4)
                                        .stX = Line(5)
                                        ' stY joins fields 6 and 10 with a hyphen.
                                        .stY = Line(6) & "-" & Line(10)
                                        R_TYPE = Line(14)
                                        ' An unlisted type code leaves indexSyubetu as it was,
                                        ' whether from the template or from an earlier row.
                                        If R_TYPE = "G" Then
                                            .indexSyubetu = 0 'G型鋼
                                        ElseIf R_TYPE = "B" Then
                                            .indexSyubetu = 1 '1 B型鋼
                                        ElseIf R_TYPE = "C" Or R_TYPE = "CG" Then
                                            .indexSyubetu = 2 '2 下路式Hト桁・鍵型
                                            ' sSetugou is overwritten a few steps later by
                                            ' Get_sSetugou, so the CG or CB value set here does
                                            ' not last past this row.
                                            .sSetugou = "CG"
                                        ElseIf R_TYPE = "CB" Then
                                            .indexSyubetu = 2 '2 下路式Hト桁・鍵型
                                            .sSetugou = "CB"
                                        End If
                                        'B211,  210,    212
                                        'H330,  150,    610
                                        'H530,  230,    610
                                        .sLHariSize = Line(15)
                                        ' The middle and right size codes come from fields 16 and
                                        ' 17. Their dimensions come from fields 24 to 27 and from
                                        ' fields 28, 30, 32 and 33.
                                        .sMHariSize = Line(16)
                                        .sRHariSize = Line(17)
                                        Dim sBuff As String
                                        ' For H or BH, the size code is extended to a form like
                                        ' H-axbxcxd, where a to d are fields 18, 20, 22 and 23
                                        ' passed through Round_2mm. Any other code stays as the
                                        ' raw field.
                                        Select Case .sLHariSize
                                            Case "H", "BH"
                                                sBuff = CStr(Round_2mm(Val(Line(18)))) & "x" & CStr(Round_2mm(Val(Line(20)))) _
                                                      & "x" & CStr(Round_2mm(Val(Line(22)))) & "x" & CStr(Round_2mm(Val(Line(23))))
                                                Select Case .sLHariSize
                                                    Case "BH"
                                                        ' The fillet comes from field 22 alone for BH, but
                                                        ' from the whole dimension string for H.
                                                        .sLFillet = CStr(Get_Fillet_t(Val(Line(22))))
                                                    Case Else
                                                        .sLFillet = CStr(Get_Fillet_Size(sBuff))
                                                End Select
                                                .sLHariSize = .sLHariSize & "-" & sBuff
                                                ' Only the left and right ends set a tangent-check
                                                ' flag. The middle size has no matching flag.
                                                .nchkLTan = 1 '重複ﾁｪｯｸ Hatチェック:接線位置もチェックする
                                        End Select

                                        Select Case .sMHariSize
                                            Case "H", "BH"
                                                sBuff = CStr(Round_2mm(Val(Line(24)))) & "x" & CStr(Round_2mm(Val(Line(25)))) _
                                                      & "x" & CStr(Round_2mm(Val(Line(26)))) & "x" & CStr(Round_2mm(Val(Line(27))))
                                                Select Case .sMHariSize
                                                    Case "BH"
                                                        .sMFillet = CStr(Get_Fillet_t(Val(Line(26))))
                                                    Case Else
                                                        .sMFillet = CStr(Get_Fillet_Size(sBuff))
                                                End Select
                                                .sMHariSize = .sMHariSize & "-" & sBuff
                                            Case Else
                                        End Select

                                        Select Case .sRHariSize
                                            Case "H", "BH"
                                                sBuff = CStr(Round_2mm(Val(Line(28)))) & "x" & CStr(Round_2mm(Val(Line(30)))) _
                                                      & "x" & CStr(Round_2mm(Val(Line(32)))) & "x" & CStr(Round_2mm(Val(Line(33))))
                                                Select Case .sRHariSize
                                                    Case "BH"
                                                        .sRFillet = CStr(Get_Fillet_t(Val(Line(32))))
                                                    Case Else
                                                        .sRFillet = CStr(Get_Fillet_Size(sBuff))
                                                End Select
                                                .sRHariSize = .sRHariSize & "-" & sBuff
                                                .nchkRTan = 1 'RA_NG
                                            Case Else
                                        End Select

                                        ' An empty end size falls back to the already expanded
                                        ' middle size. After this, the left and right sizes are
                                        ' empty only when the middle size is empty too.
                                        If .sLHariSize = "" Then .sLHariSize = .sMHariSize
                                        If .sRHariSize = "" Then .sRHariSize = .sMHariSize
                                        '端点の条件
                                        Select Case Line(34)
                                            Case "FIX"
                                                Select Case Line(35)
                                                    Case "FIX" '全てのFIX(連続桁のMiddleはFIXと判定)
                                                        .nSetugou = 0 '基本
                                                    Case "PIN"
                                                        If .indexSyubetu = 2 Then
                                                            .nSetugou = 16 '2 下路式Hト桁　端点FIXのY方向拘束剛度(mZ(XX).KYb,KYf)を求める　例：16='16'*KYb,16='16'*KYf
                                                        Else
                                                            .nSetugou = 4
                                                        End If
                                                    Case "FRE"
                                                        .nSetugou = 16
                                                End Select
                                            Case "PIN"
                                                Select Case Line(35)
                                                    Case "FIX"
                                                        If .indexSyubetu = 2 Then
                                                            .nSetugou = 18 '2 下路式Hト桁 端点PINのY方向拘束剛度(mZ(XX).KYb,KYf)を求める  例：18='18'*KYb,18='18'*KYf
                                                        Else
                                                            .nSetugou = 8
                                                        End If
                                                    Case "PIN"
                                                        .nSetugou = 12
                                                    Case "FRE"
                                                        .nSetugou = 12
                                                End Select
                                            Case "FRE"
                                                Select Case Line(35)
                                                    Case "FIX"
                                                        .nSetugou = 18
                                                    Case "PIN"
                                                        .nSetugou = 12
                                                    Case "FRE"
                                                        .nSetugou = 12
                                                End Select
                                        End Select
                                        ' The text form of the end condition is always taken from
                                        ' the numeric code, which replaces any CG or CB set from
                                        ' the type field.
                                        .sSetugou = Get_sSetugou(.nSetugou)
                                        .MFw = Val(Line(38)) 'H鋼強度指定(ウェブ)
                                        .MFf = Val(Line(39)) 'H鋼強度指定(フランジ)
                                        ' A middle flange value of 0 inherits the web value. For
                                        ' example, a web of 235 with a flange of 325 marks the
                                        ' beam as hybrid, while a web of 325 with a flange of 0
                                        ' does not.
                                        If .MFf = 0 Then .MFf = .MFw
                                        If .MFf <> .MFw Then .nchkHybrid = 1
                                        .LFw = Val(Line(36))
                                        .LFf = Val(Line(37))
                                        ' Zero strengths at the left and right ends fall back to
                                        ' the middle web and flange values.
                                        If .LFw = 0 Then .LFw = .MFw
                                        If .LFf = 0 Then .LFf = .MFf
                                        .RFw = Val(Line(40)) 'H鋼強度指定(ウェブ)
                                        .RFf = Val(Line(41)) 'H鋼強度指定(フランジ)
                                        If .RFw = 0 Then .RFw = .MFw
                                        If .RFf = 0 Then .RFf = .MFf
                                        '数値(mm単位)
                                        .iL1 = 2 * Round_2mm(Val(Line(49)))
                                        .iL2 = 2 * Round_2mm(Val(Line(50)))
                                        .iL3 = Round_2mm(Val(Line(51)))
                                        ' iL3 keeps only the part of field 51 beyond half of iL1,
                                        ' floored at 0. The writer adds half of iL1 back to
                                        ' rebuild field 51.
                                        If .iL3 > .iL1 / 2 Then
                                            .iL3 = .iL3 - .iL1 / 2
                                        Else
                                            .iL3 = 0
                                        End If
                                        ' iL4 is field 52 beyond iL2 / 2, floored at 0; e.g. 50
                                        ' and 300 give iL2 = 100 and iL4 = 250.
                                        .iL4 = Round_2mm(Val(Line(52)))
                                        If .iL4 > .iL2 / 2 Then
                                            .iL4 = .iL4 - .iL2 / 2
                                        Else
                                            .iL4 = 0
                                        End If
                                        .iL5 = Round_2mm(Val(Line(53)))
                                        .iL6 = Round_2mm(Val(Line(54)))
                                        .iL7 = 0 '現在は梁リング無し
                                        .iL8 = 0 '現在は梁リング無し
                                        .dW0 = Val(Line(56))
                                        ' An empty or zero field 56 defaults to 30.
                                        If .dW0 = 0 Then .dW0 = 30
                                        ' Field 57 is stored divided by 1000, and a flag is set.
                                        ' The writer multiplies it back and writes an empty field
                                        ' when the flag is 0.
                                        If Line(57) <> "" Then
                                            .dJikuForce = Val(Line(57)) / 1000
                                            .nchkJikuForce = 1
                                        Else
                                            .nchkJikuForce = 0
                                        End If
                                        .iLS = Round_2mm(Val(Line(48)))
                                        ' iL0 is computed after all other lengths are assigned. It
                                        ' is field 48 divided by 1000 minus Calc_iSL_New of the
                                        ' record as it stands at that point.
                                        mHari(i_H).iL0 = .iLS / 1000 - Calc_iSL_New(mHari(i_H).inH)
                                        '-------------------------------------------------------
                                        'Mod:2023/02/14
                                        If Line(81) <> "" Then '孔径
                                            .nchkW1 = 1
                                            ' Field 81 is stored divided by 1000 and defaults to
                                            ' 3. Field 82 is stored as read and defaults to 10.
                                            ' With both empty, dW1 is 3 times 10, which is 30.
                                            .dW1_Futanhaba = Round_2mm(Val(Line(81))) / 1000
                                        Else
                                            .dW1_Futanhaba = 3
                                        End If
                                        If Line(82) <> "" Then '継手段数
                                            .nchkW1 = 1
                                            .dW1_Yukakajyuu = Round_2mm(Val(Line(82)))
                                        Else
                                            .dW1_Yukakajyuu = 10
                                        End If
                                        .dW1 = .dW1_Futanhaba * .dW1_Yukakajyuu
                                        '---------------------
                                        .nchkW1 = 1
                                        ' The W2 to W5 settings are reset to fixed values on every
                                        ' parsed row and are not read from the file.
                                        .nchkW2 = 0
                                        .dW2 = 150
                                        .dW2_Tairyoku = 100
                                        .nchkW3 = 0
                                        .dW3 = 30
                                        .dW3_Tawami = 300
                                        .nchkW4 = 0
                                        .dW4 = 100
                                        .nchkW5_1 = 0
                                        .dW5 = 100
                                        '-------------------------------------------------------
                                    End With
                                    '-------------------------------------------------------
                                    'ハリサイズセット
                                    '-------------------------------------------------------
                                    Get_Hari_Size(mHari(i_H), 0, mHari(i_H).inH.sMHariSize)
                                    If mHari(i_H).inH.sLHariSize = "" Then
                                        Get_Hari_Size(mHari(i_H), 1, mHari(i_H).inH.sMHariSize)
                                    Else
                                        Get_Hari_Size(mHari(i_H), 1, mHari(i_H).inH.sLHariSize)
                                    End If
                                    '-------------------------------------------------------
                                    If mHari(i_H).inH.sRHariSize = "" Then
                                        Get_Hari_Size(mHari(i_H), 2, mHari(i_H).inH.sMHariSize)
                                    Else
                                        Get_Hari_Size(mHari(i_H), 2, mHari(i_H).inH.sRHariSize)
                                    End If
                                    '-------------------------------------------------------
                                    '----------------------------------------------
                                    Call Calc_W1234(mHari(i_H))
                                    '----------------------------------------------
                                    .Long_w = .inH.dW0
                                    '----------------------------------------------
                                    .nRing = .nRing + 1
                                    ReDim Preserve .mRing(0 To .nRing)
                                    With .mRing(.nRing)
                                        .sRingNo = Line(0) 'カンマで区切られた最初のカラム
                                        .s_RingType = Line(55)
                                        ' Length, diameter and the E value are converted from the
                                        ' file's millimetres by dividing by 1000.
                                        .Lh = Round_2mm(Val(Line(58))) / 1000
                                        .d = Round_2mm(Val(Line(60))) / 1000
                                        ' d_KAP keeps a copy of the diameter. The writer uses it
                                        ' for rings whose type is not EG or blank.
                                        .d_KAP = .d
                                        .E = Round_2mm(Val(Line(59))) / 1000
                                        ' A middle web strength of exactly 235 selects the
                                        ' F235_DefF table, and any other value selects F_DefF. The
                                        ' lookup key is the diameter in millimetres plus ZE, so a
                                        ' 0.5 diameter gives 500ZE.
                                        Select Case mHari(i_H).inH.MFw
                                            Case 235
                                                .F_DefE = mDefF.F235_DefF(Get_DNS(CStr(.d * 1000) & "ZE"))
                                            Case Else
                                                .F_DefE = mDefF.F_DefF(Get_DNS(CStr(.d * 1000) & "ZE"))
                                        End Select
                                        .n_OpE = 0
                                        Select Case mHari(i_H).inH.MFw
                                            Case 235
                                                .F_DefN = mDefF.F235_DefF(Get_DNS(CStr(.d * 1000) & "ZN"))
                                            Case Else
                                                .F_DefN = mDefF.F_DefF(Get_DNS(CStr(.d * 1000) & "ZN"))
                                        End Select
                                        .n_OpN = 0
                                        Select Case mHari(i_H).inH.MFw
                                            Case 235
                                                .F_DefS = mDefF.F235_DefF(Get_DNS(CStr(.d * 1000) & "ZS"))
                                            Case Else
                                                .F_DefS = mDefF.F_DefF(Get_DNS(CStr(.d * 1000) & "ZS"))
                                        End Select
                                        .n_OpS = 0
                                        '-------------------------------------------------------
                                        '孔径
                                        If Line(81) <> "" Then .dlHole = Round_2mm(Val(Line(81)))
                                        '継手段数
                                        If Line(82) <> "" Then .nsDan = CShort(Val(Line(82)))
                                        '-------------------------------------------------------
                                    End With
                                End With
                                '-------------------------------------------------------
                            End If
                        End If
                    End If
                End If
            End If
        Loop
        '
        Call Init_mTeki_Entyoku()
        '
        If mRCSV.nLine > 0 Then
            ' f_bSJ becomes -1 once at least one line has been stored.
            mRCSV.f_bSJ = -1
        End If
        '--------------------------------------------------------------------------
        If fibSJ = 1 Then
            ' The file is opened a second time to read the section after the separator line.
            Call Sub_Tekiyou_Load(sFilename, 30000)
        End If
        '-------------------------------------
        'CSV読込終了
CSV_READ_END:
        '-------------------------------------
        Select Case I_MODE
            '-------------------------------------
            '-1=読込禁止(bSJｰbView仕様了CSVでない, .bSJでない, ファイル形式不明等)
            '0=読込OK
            Case -2
                ' Each rejection shows a message, but the return value is the only result the
                ' caller receives.
                Load_bSJ_CSV_New = ci_CSV_Load_NG
                sStr_Msg = "このbSJ仕様のCSVのバージョンには対応していません。。"
                MsgBox(sStr_Msg, MsgBoxStyle.OkCancel Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, "bSJ仕様CSV読み込み")
            Case -1
                Load_bSJ_CSV_New = ci_CSV_Load_NG
                sStr_Msg = "このファイルはbSJ仕様のCSVではありません。"
                MsgBox(sStr_Msg, MsgBoxStyle.OkCancel Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, "bSJ仕様CSV読み込み")
            Case 0
                Load_bSJ_CSV_New = ci_CSV_Load_NG
                sStr_Msg = "このファイルは有効なbSJ仕様のCSVではありません。"
                MsgBox(sStr_Msg, MsgBoxStyle.OkCancel Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, "bSJ仕様CSV読み込み")
            ' Modes 1 to 4 are all accepted, so a file containing only a VER 2 line is reported as
            ' loaded.
            Case Else
                Load_bSJ_CSV_New = ci_CSV_Load_OK
        End Select
        Finally
            ' The reader is closed before the stream it wraps.
            reader.Close()
            ftbSJ.Close()
        End Try
    End Function

    Private Sub Set_RingCSV_Res_New()

        Dim i_H As Integer
        Dim i_Ring As Integer
        Dim stLine As Integer = 2

        Dim t1 As Double
        Dim t2 As Double
        Dim t As Double
        '------------------------------
        Dim sjL1 As String 'LEFT,
        Dim sjS2 As String 'SIDE,
        Dim sjB2 As String 'BRACE,
        Dim sjF2 As String 'FIX,
        Dim sjl_syu As String
        Dim sjm_syu As String
        Dim sjr_syu As String
        Dim sjTYPE_TEL As String
        Dim sjTYPE_TE As String
        Dim sjTYPE_TN As String
        Dim sjLEND_A As String
        Dim sjTYPE_Lh As String
        Dim sjTYPE_E As String
        Dim sjTYPE_N As String
        Dim sjTYPE_Mode As String

        '-------------------------------------------------------------
        For i_H = 1 To nHari
            '----------------------------------------------
            '繰り返し bSJ書込み用
            With mHari(i_H)
                ' t is .tw times 1000 and is used only in the field 71 calculation.
                t = .tw * 1000
                sjL1 = .inH.iLS
                ' Halving iL1 and iL2 restores the field 49 and 50 values that the loader doubled.
                sjS2 = .inH.iL1 / 2
                sjB2 = .inH.iL2 / 2
                ' This adds back the half-length that the loader subtracted from field 51, and
                ' field 52 is rebuilt the same way just below. Both values are then converted to
                ' text.
                sjF2 = sjS2 + (.inH.iL3 + .inH.iL7)
                sjl_syu = sjB2 + (.inH.iL4 + .inH.iL8)
                sjm_syu = .inH.iL5
                sjr_syu = .inH.iL6
                sjTYPE_TEL = .inH.dW0
                If .inH.nchkJikuForce = 1 Then
                    sjTYPE_TE = .inH.dJikuForce * 1000
                Else 'デフォルトは設定なしとする
                    sjTYPE_TE = ""
                End If
                ' Fields 81 and 82 are written in the loader's units again, so field 81 is
                ' multiplied by 1000.
                If .inH.nchkW1 = 1 Then
                    sjTYPE_TN = .inH.dW1_Futanhaba * 1000 '孔径
                    sjLEND_A = .inH.dW1_Yukakajyuu '継手段数
                Else
                    sjTYPE_TN = ""
                    sjLEND_A = ""
                End If
                For i_Ring = 1 To .nRing
                    stLine = stLine + 1
                    '----------------------------------------------
                    With .mRing(i_Ring)
                        '----------------------------------------------
                        '-1行目
                        '----------------------------------------------
                        Select Case .s_RingType
                            ' Judgement results are written only for rings of type EG or blank. A
                            ' dash leaves the field as read, and any value other than OK writes
                            ' NG.
                            Case "EG", ""

                                Select Case .J06_E_NG
                                    Case "OK" : mRCSV.mLine(stLine).mStr(61) = "OK"
                                    Case "-"
                                    Case Else : mRCSV.mLine(stLine).mStr(61) = "NG"
                                End Select

                                Select Case .J07_LH_NG
                                    Case "OK" : mRCSV.mLine(stLine).mStr(62) = "OK"
                                    Case "-"
                                    Case Else : mRCSV.mLine(stLine).mStr(62) = "NG"
                                End Select

                                Select Case .J09_P_NG
                                    Case "OK" : mRCSV.mLine(stLine).mStr(63) = "OK"
                                    Case "-"
                                    Case Else : mRCSV.mLine(stLine).mStr(63) = "NG"
                                End Select

                                ' An empty J12 result leaves field 64 untouched.
                                If .J12_N_NG <> "" Then
                                    Select Case .J12_N_NG
                                        Case "OK" : mRCSV.mLine(stLine).mStr(64) = "OK"
                                        Case "-"
                                        Case Else : mRCSV.mLine(stLine).mStr(64) = "NG"
                                    End Select
                                End If

                                ' Field 65 is NG if any listed flag is set, checking them in this
                                ' order. Otherwise it is OK.
                                If .J13_L_NG = "L_NG" Then
                                    mRCSV.mLine(stLine).mStr(65) = "NG"
                                ElseIf .J14_S_NG = "S_NG" Then
                                    mRCSV.mLine(stLine).mStr(65) = "NG"
                                ElseIf .J15_U_NG = "U_NG" Then
                                    mRCSV.mLine(stLine).mStr(65) = "NG"
                                ElseIf .J03_RA_NG = "RA_NG" Then
                                    mRCSV.mLine(stLine).mStr(65) = "NG"
                                ElseIf .J04_H_NG = "H_NG" Then
                                    mRCSV.mLine(stLine).mStr(65) = "NG"
                                ElseIf .J08_LHK_NG = "LHK_NG" Then
                                    mRCSV.mLine(stLine).mStr(65) = "NG"
                                ElseIf .J05_RT_NG = "RT_NG" Then
                                    mRCSV.mLine(stLine).mStr(65) = "NG"
                                ElseIf .J10_PP_NG = "PP_NG" Then
                                    mRCSV.mLine(stLine).mStr(65) = "NG"
                                Else
                                    mRCSV.mLine(stLine).mStr(65) = "OK"
                                End If
                                '-------------------------------------------------------
                                mRCSV.mLine(stLine).mStr(69) = .sDSizeNS
                                '-------------------------------------------------------
                                If .dOutD > 0 Then
                                    mRCSV.mLine(stLine).mStr(70) = .dOutD * 1000
                                End If
                                '-------------------------------------------------------
                                'Mod_2023/02/14
                                If .dTd > 0 Then
                                    ' Field 71 gets the larger of t1 and t2. For example, naDan 4
                                    ' and nsDan 2 give t1 of 18. With dTd of 0.1 and t of 12, t2
                                    ' is 100 minus 18 minus 12, which is 70, so 70 is written.
                                    t1 = 6 * (.naDan - .nsDan + 1)
                                    t2 = (.dTd * 1000 - t1 - t)
                                    If t1 > t2 Then
                                        mRCSV.mLine(stLine).mStr(71) = t1
                                    Else
                                        mRCSV.mLine(stLine).mStr(71) = t2
                                    End If
                                End If
                                '-------------------------------------------------------
                                '孔径（連結鋼板小口側端面からの距離）
                                mRCSV.mLine(stLine).mStr(79) = .dlHole
                                '継手段数（小口側の段数）　入力項目ではない
                                mRCSV.mLine(stLine).mStr(80) = .nsDan
                                '-------------------------------------------------------
                                sjTYPE_Lh = .Lh * 1000
                                sjTYPE_E = .E * 1000
                                sjTYPE_N = .d * 1000
                                'MODE
                                If mMuhokyou.fSetMuhokyou = True And iH.inH.nSetugou_6 >= 0 Then
                                    Select Case .nMuhoType
                                        Case 0 : sjTYPE_Mode = "NO"
                                        Case 1
                                            If .fFusaiyou = False Then
                                                sjTYPE_Mode = "EG"
                                            Else
                                                sjTYPE_Mode = "CO"
                                            End If
                                        Case 2 : sjTYPE_Mode = "EG"
                                        Case 3 : sjTYPE_Mode = "EG"
                                        Case 4 : sjTYPE_Mode = "EG"
                                    End Select
                                Else
                                    sjTYPE_Mode = "EG"
                                End If
                            Case Else
                                '----------------------------------------------
                                'カーテンパネル・アーチ現場分割用ブランクリング
                                '----------------------------------------------
                                sjTYPE_Mode = .s_RingType
                                ' Other ring types write their own type as the mode and take the
                                ' diameter from d_KAP instead of d.
                                sjTYPE_Lh = .Lh * 1000
                                sjTYPE_E = .E * 1000
                                sjTYPE_N = .d_KAP * 1000
                                '----------------------------------------------

                        End Select
                        With mRCSV.mLine(stLine)

                            ' The beam-level values are written onto every ring line of the beam.
                            .mStr(48) = sjL1 'LEFT,
                            .mStr(49) = sjS2 'SIDE,
                            .mStr(50) = sjB2 'BRACE,
                            .mStr(51) = sjF2 'FIX,
                            .mStr(52) = sjl_syu 'FOOT_Left,
                            .mStr(53) = sjm_syu 'FOOT_Middle,
                            .mStr(54) = sjr_syu 'FOOT_Right,

                            'TYPE_Lh,TYPE_E,TYPE_N
                            .mStr(55) = sjTYPE_Mode 'CO, EG, NO
                            ' Field 56 is written only in EG mode. Otherwise it keeps the value
                            ' read from the file, while field 60 is written in both cases.
                            If sjTYPE_Mode = "EG" Then
                                .mStr(56) = sjTYPE_TEL
                                .mStr(60) = sjTYPE_N
                            Else
                                .mStr(60) = sjTYPE_N
                            End If
                            .mStr(57) = sjTYPE_TE
                            .mStr(58) = sjTYPE_Lh
                            .mStr(59) = sjTYPE_E

                            .mStr(81) = sjTYPE_TN '孔径
                            .mStr(82) = sjLEND_A '継手段数

                        End With
                        '----------------------------------------------

                    End With

                Next
            End With
        Next
    End Sub

    '==============================================================================
    'bSJ_CSV　新型書込み
    '==============================================================================
    Public Sub Write_bSJ_CSV_New(ByVal sbSJ_CSV_Filaname As String, ByVal fibSJ As Integer)
        Dim i_CSV As Integer
        Dim i As Short
        Dim s As String
        '----------------------------------------------
        Dim sDateTensi As DateTime = DateTime.Now
        ' The results are copied into the stored lines first, so the file reflects the current
        ' beam and ring data.
        Call Set_RingCSV_Res_New()
        '----------------------------------------------
        Dim writer As StreamWriter = New System.IO.StreamWriter(sbSJ_CSV_Filaname, False, System.Text.Encoding.GetEncoding("shift_jis"))
        '----------------------------------------------
        With mRCSV
            ' Lines are written from 1 to nLine. Slot 0 never holds file content.
            For i_CSV = 1 To .nLine
                With .mLine(i_CSV)
                    If .nComment >= 0 Then
                        For i = 0 To .nComment
                            ' Comments are written exactly as read, before the line they were
                            ' attached to.
                            writer.Write(.s___Comment(i) & vbNewLine)
                            '-----------------------------------------------------------------------------
                        Next
                    End If
                    If .nStr >= 0 Then
                        s = .mStr(0)
                        For i = 1 To .nStr
                            ' Each field is wrapped in quotes. For example, fields A, 1 and an
                            ' empty field are written as "A","1","".
                            s = s & """,""" & .mStr(i)
                        Next
                        s = """" & s & """"
                        '-----------------------------------------------------------------------------'bSJファイルの場合
                        writer.Write(s & vbNewLine)
                        '-----------------------------------------------------------------------------
                    End If
                End With
            Next
        End With
        ' The document path is recorded after the comma-separated part has been written, but
        ' before the extra section.
        Call Set_DocPath_New(sbSJ_CSV_Filaname, "bSJ")
        '--------------------------------------------------------------------------'再追加
        '.bSJ内容を書込む場合 ※※※従来の読込み形式に対応しない場合(.bSJ内容を書込まない場合)は、以下は不要
        If fibSJ = 1 Then
            ' This separator matches the line that stops Load_bSJ_CSV_New, and the section written
            ' after it is what Sub_Tekiyou_Load reads back.
            writer.Write("==============================" & vbNewLine)
            writer.Write("[MAIN]" & vbNewLine)
            Call Sub_Tekiyou_Write(writer)
        End If
        '-----------------------------------------------------------------------------
        writer.Close()
    End Sub


End Module
