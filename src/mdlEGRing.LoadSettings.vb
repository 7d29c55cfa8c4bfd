' Maps joint codes 0 to 19 to group numbers, in-group positions and display labels. It also
' prepares the per-user data folder and loads the saved settings into module-level structures.
' Get_DBPath fills the shared path variables (sAppPath, sDocPath, sDBPath, the database names,
' sInifileName and sNGListfileName), and Load_Ini and Load_Tekiyou read them, so Get_DBPath has to
' run first. Load_Ini reads the DOC, INP, KANKYOU, OPTION, TOKU and PRINT sections into m_Doc,
' mInp, mKankyou, mDefToku and mPrintList. It hands the TEKI section to Load_Tekiyou and finally
' fills mNGList from the separate NG list file.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO

Partial Module mdlEGRing

    '**************************************************************************************************
    '*　機能　節の番号を返す
    '*　戻り値  柱梁接合部 0  断面性能  1　接合部　２
    '*　機能　Get_IndexSyubetu(numSetugou as integer) as integer
    '*　戻り値  番号 
    '**************************************************************************************************
    Function Get_indexSetugou(numSyubetu As Short, numSetugou As Short) As Short
        ' Returns a position inside the group chosen by numSyubetu. Group 0 numbers the four-code
        ' blocks of numSetugou upward, group 1 numbers them downward, and group 2 only tells codes
        ' 16-17 from 18-19. A result of -1 marks a code outside that group. Neither Select has a
        ' Case Else, so an unlisted numSyubetu or numSetugou returns the Short default 0.
        Select Case numSyubetu
            Case 0
                '[柱]剛-剛[柱] 0,  [柱]剛-剛[梁] 
                '[梁]剛-剛[柱] 
                '[梁]剛-剛[梁]
                Select Case numSetugou
                    ' Each block of four codes shares one position, so numSetugou 9 falls in the
                    ' third block and gives 2, and codes 16 to 19 give -1.
                    Case 0, 1, 2, 3
                        Get_indexSetugou = 0
                    Case 4, 5, 6, 7
                        Get_indexSetugou = 1
                    Case 8, 9, 10, 11
                        Get_indexSetugou = 2
                    Case 12, 13, 14, 15
                        Get_indexSetugou = 3
                    Case 16, 17, 18, 19  '片持ち
                        Get_indexSetugou = -1
                End Select
            Case 1
                ' These are the same blocks as group 0 in reverse order: numSetugou 13 gives 0
                ' here and numSetugou 1 gives 3.
                Select Case numSetugou
                    Case 0, 1, 2, 3
                        Get_indexSetugou = 3
                    Case 4, 5, 6, 7
                        Get_indexSetugou = 2
                    Case 8, 9, 10, 11
                        Get_indexSetugou = 1
                    Case 12, 13, 14, 15
                        Get_indexSetugou = 0
                    Case 16, 17, 18, 19  '片持ち
                        Get_indexSetugou = -1
                End Select
            Case 2
                Select Case numSetugou
                    ' In group 2 every code from 0 to 15 returns -1, so only 16 to 19 get a real
                    ' position.
                    Case 0 To 15
                        Get_indexSetugou = -1
                    Case 16, 17  '片持ち（左支持）
                        Get_indexSetugou = 0
                    Case 18, 19  '片持ち（右支持）
                        Get_indexSetugou = 1
                End Select
        End Select
    End Function

    ''' <summary>
    ''' Returns the group number for a code: 0 for 0-11, 1 for 12-15 and 2 for 16-19, with 0 for
    ''' anything else because there is no Case Else. Fed into Get_indexSetugou, code 13 gives group
    ''' 1 and Get_indexSetugou(1, 13) gives 0. Code 17 gives group 2 and Get_indexSetugou(2, 17)
    ''' gives 0.
    ''' </summary>
    Function Get_indexSyubetu(numSetugou As Short) As Short
        Select Case numSetugou
            Case 0 To 11
                Get_indexSyubetu = 0
            Case 12 To 15
                Get_indexSyubetu = 1
            Case 16 To 19
                Get_indexSyubetu = 2
        End Select
    End Function
    ''' <summary>
    ''' Returns the display label for codes 0 to 19. Codes 0-15 pair [柱]/[梁] ends with 剛 or ピン, and
    ''' codes 16-19 are the 片持ち labels with left or right support. Any other value, including a
    ''' negative one, falls back to the code 0 label rather than an empty string.
    ''' </summary>
    Function Get_sSetugou(numSetugou As Short) As String
        Select Case numSetugou
            Case 0
                Get_sSetugou = "[柱]剛-剛[柱]"
            Case 1
                Get_sSetugou = "[柱]剛-剛[梁]"
            Case 2
                Get_sSetugou = "[梁]剛-剛[柱]"
            Case 3
                Get_sSetugou = "[梁]剛-剛[梁]"
            Case 4
                Get_sSetugou = "[柱]剛-ピン[梁]"
            Case 5
                Get_sSetugou = "[柱]剛-ピン[柱]"
            Case 6
                Get_sSetugou = "[梁]剛-ピン[梁]"
            Case 7
                Get_sSetugou = "[梁]剛-ピン[柱]"
            Case 8
                Get_sSetugou = "[梁]ピン-剛[柱]"
            Case 9
                Get_sSetugou = "[柱]ピン-剛[柱]"
            Case 10
                Get_sSetugou = "[梁]ピン-剛[梁]"
            Case 11
                Get_sSetugou = "[柱]ピン-剛[梁]"
            Case 12
                Get_sSetugou = "[梁]ピン-ピン[梁]"
            Case 13
                Get_sSetugou = "[梁]ピン-ピン[柱]"
            Case 14
                Get_sSetugou = "[柱]ピン-ピン[梁]"
            Case 15
                Get_sSetugou = "[柱]ピン-ピン[柱]"
            Case 16
                Get_sSetugou = "片持ち（左支持）[柱]"
            Case 17
                Get_sSetugou = "片持ち（左支持）[梁]"
            Case 18
                Get_sSetugou = "片持ち（右支持）[柱]"
            Case 19
                Get_sSetugou = "片持ち（右支持）[梁]"
            Case Else
                Get_sSetugou = "[柱]剛-剛[柱]"
        End Select
    End Function
    '***************************************************************************
    '*機能　データベースのフルパスの設定
    '***************************************************************************
    Sub Get_DBPath()
        ' Both variables are Double because they share one Dim. For each database in turn they
        ' hold the user copy's HEADER/VERSION and the installed copy's.
        Dim dOldversion, dNewVersion As Double
        ' The trailing backslash lets names be appended directly, as in sAppPath & "DB\" & name
        ' for the installed copies.
        sAppPath = System.Windows.Forms.Application.StartupPath & "\"
        ' Personal resolves to the user's Documents folder. It is the parent of the data folder
        ' and also the fallback folder used in Load_Ini.
        sDocPath = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal)
        sDBPath = sDocPath & "\EG_RING3\"
        ' With the empty Then branch, an existing folder is left as it is and CreateDirectory runs
        ' only when the folder is missing.
        If System.IO.Directory.Exists(sDBPath) = True Then
        Else
            System.IO.Directory.CreateDirectory(sDBPath)
        End If

        sEG_RING300_Name = sDBPath & sEG_RING300_edb
        ' An existing user copy is replaced only when the installed copy in the DB folder has a
        ' strictly higher HEADER/VERSION. Equal or lower versions keep the user's file unchanged.
        If System.IO.File.Exists(sEG_RING300_Name) = True Then
            dOldversion = GetPrivateProfile_Version("HEADER", "VERSION", 0.0#, sEG_RING300_Name)
            dNewVersion = GetPrivateProfile_Version("HEADER", "VERSION", 0.0#, sAppPath & "DB\" & sEG_RING300_edb)
            If dOldversion < dNewVersion Then
                ' The overwrite flag True is needed here because the target already exists in this
                ' branch.
                System.IO.File.Copy(sAppPath & "DB\" & sEG_RING300_edb, sEG_RING300_Name, True)
            End If
        Else
            ' On the first run the installed copy is copied without overwrite, since the target is
            ' known to be absent. If the source file is missing, File.Copy throws, and none of the
            ' later paths get set.
            System.IO.File.Copy(sAppPath & "DB\" & sEG_RING300_edb, sEG_RING300_Name)
        End If
        dOldversion = 0.0
        dNewVersion = 0.0
        ' The same version check and copy are repeated for the next database file, with the
        ' version variables reset first.
        sEG_RING400300_Name = sDBPath & sEG_RING400300_edb
        If System.IO.File.Exists(sEG_RING400300_Name) = True Then
            dOldversion = GetPrivateProfile_Version("HEADER", "VERSION", 0.0#, sEG_RING400300_Name)
            dNewVersion = GetPrivateProfile_Version("HEADER", "VERSION", 0.0#, sAppPath & "DB\" & sEG_RING400300_edb)
            If dOldversion < dNewVersion Then
                System.IO.File.Copy(sAppPath & "DB\" & sEG_RING400300_edb, sEG_RING400300_Name, True)
            End If

        Else
            System.IO.File.Copy(sAppPath & "DB\" & sEG_RING400300_edb, sEG_RING400300_Name)
        End If
        dOldversion = 0.0
        dNewVersion = 0.0
        ' The same check-and-copy sequence is applied to the sJIS_H2_edb database.
        sJIS_H2_Name = sDBPath & sJIS_H2_edb
        If System.IO.File.Exists(sJIS_H2_Name) = True Then
            dOldversion = GetPrivateProfile_Version("HEADER", "VERSION", 0.0#, sJIS_H2_Name)
            dNewVersion = GetPrivateProfile_Version("HEADER", "VERSION", 0.0#, sAppPath & "DB\" & sJIS_H2_edb)
            If dOldversion < dNewVersion Then
                System.IO.File.Copy(sAppPath & "DB\" & sJIS_H2_edb, sJIS_H2_Name, True)
            End If
        Else
            System.IO.File.Copy(sAppPath & "DB\" & sJIS_H2_edb, sJIS_H2_Name)
        End If
        dOldversion = 0.0
        dNewVersion = 0.0
        ' The same check-and-copy sequence is applied to the sOM_H2_edb database, the last of the
        ' four versioned files.
        sOM_H2_Name = sDBPath & sOM_H2_edb
        If System.IO.File.Exists(sOM_H2_Name) = True Then
            dOldversion = GetPrivateProfile_Version("HEADER", "VERSION", 0.0#, sOM_H2_Name)
            dNewVersion = GetPrivateProfile_Version("HEADER", "VERSION", 0.0#, sAppPath & "DB\" & sOM_H2_edb)
            If dOldversion < dNewVersion Then
                System.IO.File.Copy(sAppPath & "DB\" & sOM_H2_edb, sOM_H2_Name, True)
            End If
        Else
            System.IO.File.Copy(sAppPath & "DB\" & sOM_H2_edb, sOM_H2_Name)
        End If
        '集計表テンプレートファイル
        sSummary_xltx_FullPath = sDBPath & sSummary_xltx
        ' The summary template is copied only when it is missing. Unlike the databases, it is
        ' never refreshed from the installed copy by version.
        If System.IO.File.Exists(sSummary_xltx_FullPath) = True Then
        Else
            System.IO.File.Copy(sAppPath & "DB\" & sSummary_xltx, sSummary_xltx_FullPath)
        End If
        'InifileのFullPath
        sInifileName = sDBPath & sInifile
        ' The ini file sits in the writable per-user folder. The NG list is read in place from the
        ' application's Include folder and is not copied.
        sNGListfileName = sAppPath & "Include\" & sNGListfile
    End Sub
    '**************************************************************************************************
    '*　機能　INI情報よりドキュメントファイルパスなどを読みとるルーチン
    '*　機能　Load_Ini()
    '*　戻り値  なし　       
    '**************************************************************************************************
    Public Sub Load_Ini()
        Dim Result As Integer
        ' One 1024-character buffer is reused for every string read. Each call overwrites its
        ' contents, so each value is taken out with ToString straight after its read, and a longer
        ' value is cut to fit the capacity.
        Dim sBuf As New System.Text.StringBuilder(1024)
        Dim nNum As Short
        Dim sNo, sLine As String
        Dim sRec() As String

        'DOCの情報を読みとります
        With m_Doc
            ' An empty or no-longer-existing saved folder falls back to sDocPath. After this block
            ' each of the three document folders is either an existing directory or sDocPath.
            Result = GetPrivateProfileString("DOC", "DIRECTORY", "", sBuf, sBuf.Capacity, sInifileName)
            .t_EGD.sDirectoryName = sBuf.ToString
            If .t_EGD.sDirectoryName = "" Then
                .t_EGD.sDirectoryName = sDocPath
            Else
                If System.IO.Directory.Exists(.t_EGD.sDirectoryName) Then
                Else
                    .t_EGD.sDirectoryName = sDocPath
                End If
            End If

            ' This folder follows the same fallback rule as DIRECTORY, but uses its own key.
            Result = GetPrivateProfileString("DOC", "KAP_DIRECTORY", "", sBuf, sBuf.Capacity, sInifileName)
            .t_KAP_CSV.sDirectoryName = sBuf.ToString
            If .t_KAP_CSV.sDirectoryName = "" Then
                .t_KAP_CSV.sDirectoryName = sDocPath
            Else
                If System.IO.Directory.Exists(.t_KAP_CSV.sDirectoryName) Then
                Else
                    .t_KAP_CSV.sDirectoryName = sDocPath
                End If
            End If

            ' This folder follows the same fallback rule, using the bSJ_DIRECTORY key.
            Result = GetPrivateProfileString("DOC", "bSJ_DIRECTORY", "", sBuf, sBuf.Capacity, sInifileName)
            .t_bSJ_CSV.sDirectoryName = sBuf.ToString
            If .t_bSJ_CSV.sDirectoryName = "" Then
                .t_bSJ_CSV.sDirectoryName = sDocPath
            Else
                If System.IO.Directory.Exists(.t_bSJ_CSV.sDirectoryName) Then
                Else
                    .t_bSJ_CSV.sDirectoryName = sDocPath
                End If
            End If
        End With
        ' INPの情報を読みとります
        With mInp
            ' GetPrivateProfileInt returns its third argument when the key or the file is absent,
            ' so a missing ini yields these built-in defaults.
            .indexKentouType = GetPrivateProfileInt("INP", "KENTOUTYPE", 0, sInifileName)
            With .inH
                ' When a key is missing, the string default is copied into the buffer as it
                ' stands; for example, the member sizes read as H-400x200x9x12.
                Result = GetPrivateProfileString("INP", "SID", "******", sBuf, sBuf.Capacity, sInifileName)
                .sIDNO = sBuf.ToString
                Result = GetPrivateProfileString("INP", "SFL", "2", sBuf, sBuf.Capacity, sInifileName)
                .sFL = sBuf.ToString
                Result = GetPrivateProfileString("INP", "STX", "X1", sBuf, sBuf.Capacity, sInifileName)
                .stX = sBuf.ToString
                Result = GetPrivateProfileString("INP", "STY", "Y1-Y2", sBuf, sBuf.Capacity, sInifileName)
                .stY = sBuf.ToString
                Result = GetPrivateProfileString("INP", "SSIGN", "******", sBuf, sBuf.Capacity, sInifileName)
                .sSign = sBuf.ToString
                .nchkLTan = GetPrivateProfileInt("INP", "CHECK_LTAN", 0, sInifileName)
                .nchkRTan = GetPrivateProfileInt("INP", "CHECK_RTAN", 0, sInifileName)
                Result = GetPrivateProfileString("INP", "MSIZE", "H-400x200x9x12", sBuf, sBuf.Capacity, sInifileName)
                .sMHariSize = sBuf.ToString
                Result = GetPrivateProfileString("INP", "LSIZE", "H-400x200x9x12", sBuf, sBuf.Capacity, sInifileName)
                .sLHariSize = sBuf.ToString
                Result = GetPrivateProfileString("INP", "RSIZE", "H-400x200x9x12", sBuf, sBuf.Capacity, sInifileName)
                .sRHariSize = sBuf.ToString

                Result = GetPrivateProfileString("INP", "MFILLET", "8", sBuf, sBuf.Capacity, sInifileName)
                .sMFillet = sBuf.ToString
                Result = GetPrivateProfileString("INP", "LFILLET", "8", sBuf, sBuf.Capacity, sInifileName)
                .sLFillet = sBuf.ToString
                Result = GetPrivateProfileString("INP", "RFILLET", "8", sBuf, sBuf.Capacity, sInifileName)
                .sRFillet = sBuf.ToString
                ' The strength values for the three members default to 325.0 each. The M, L and R
                ' entries are read as separate keys, so one can be changed without the others.
                .MFw = GetPrivateProfileDbl("INP", "MFw", 325.0#, sInifileName)
                .LFw = GetPrivateProfileDbl("INP", "LFw", 325.0#, sInifileName)
                .RFw = GetPrivateProfileDbl("INP", "RFw", 325.0#, sInifileName)
                .MFf = GetPrivateProfileDbl("INP", "MFf", 325.0#, sInifileName)
                .LFf = GetPrivateProfileDbl("INP", "LFf", 325.0#, sInifileName)
                .RFf = GetPrivateProfileDbl("INP", "RFf", 325.0#, sInifileName)

                .nchkW0 = GetPrivateProfileInt("INP", "CHECK_W0", 0, sInifileName)
                ' The numeric load values and their CHECK_ flags are read independently. A value
                ' is loaded even when its flag is 0.
                .dW1 = GetPrivateProfileDbl("INP", "W1_KN_M", 93.0#, sInifileName)
                .nchkW1 = GetPrivateProfileInt("INP", "CHECK_W1", 0, sInifileName)
                .dW1_Yukakajyuu = GetPrivateProfileDbl("INP", "YUKAKAJYUU", 10.0#, sInifileName)
                .dW1_Futanhaba = GetPrivateProfileDbl("INP", "FUTANHABA", 3.0#, sInifileName)
                .dW2 = GetPrivateProfileDbl("INP", "W2_KN_M", 100.8, sInifileName)
                .nchkW2 = GetPrivateProfileInt("INP", "CHECK_W2", 0, sInifileName)
                .dW2_Tairyoku = GetPrivateProfileDbl("INP", "TAIRYOKU", 100.0#, sInifileName)

                .dW3 = GetPrivateProfileDbl("INP", "W3_KN_M", 85.2, sInifileName)
                .nchkW3 = GetPrivateProfileInt("INP", "CHECK_W3", 0, sInifileName)
                .dW3_Tawami = GetPrivateProfileDbl("INP", "TAWAMI", 300.0#, sInifileName)
                .dW4 = GetPrivateProfileDbl("INP", "W4_KN_M", 60.0#, sInifileName)
                .nchkW4 = GetPrivateProfileInt("INP", "CHECK_W4", 0, sInifileName)
                .dW4_LQL = GetPrivateProfileDbl("INP", "L_QL", 252.0#, sInifileName)
                .dW4_RQL = GetPrivateProfileDbl("INP", "R_QL", 252.0#, sInifileName)
                .dW5 = GetPrivateProfileDbl("INP", "W5_KN_M", 0.0#, sInifileName)

                .nchkW5_1 = GetPrivateProfileInt("INP", "CHECK_W5_1", 1, sInifileName)

                ' Span and length values are read as integers: ILS defaults to 6000, IL1 and IL2
                ' to 400, and IL3 to IL8 to 0.
                .iLS = GetPrivateProfileInt("INP", "ILS", 6000, sInifileName)
                .iL1 = GetPrivateProfileInt("INP", "IL1", 400, sInifileName)
                .iL2 = GetPrivateProfileInt("INP", "IL2", 400, sInifileName)
                .iL3 = GetPrivateProfileInt("INP", "IL3", 0, sInifileName)
                .iL4 = GetPrivateProfileInt("INP", "IL4", 0, sInifileName)
                .iL5 = GetPrivateProfileInt("INP", "IL5", 0, sInifileName)
                .iL6 = GetPrivateProfileInt("INP", "IL6", 0, sInifileName)
                .iL7 = GetPrivateProfileInt("INP", "IL7", 0, sInifileName)
                .iL8 = GetPrivateProfileInt("INP", "IL8", 0, sInifileName)

                .nchkLNotSosei = GetPrivateProfileInt("INP", "CHECK_LNOTSOSEI", 0, sInifileName)
                .nchkRNotSosei = GetPrivateProfileInt("INP", "CHECK_RNOTSOSEI", 0, sInifileName)
                .nchkSoutai = GetPrivateProfileInt("INP", "CHECK_SOUTAI", 1, sInifileName)

            End With
        End With
        '適用諸元
        Load_Tekiyou(sInifileName)

        'KANKYOU
        With mKankyou
            .nchkKAP = GetPrivateProfileInt("KANKYOU", "chkKAP", 0, sInifileName)
            .nchkSType = GetPrivateProfileInt("KANKYOU", "chkSTYPE", 1, sInifileName)
            ' A stored 0 is not accepted for chkSTYPE and is forced to 1, the same value used when
            ' the key is missing.
            If .nchkSType = 0 Then
                .nchkSType = 1
            End If
            .nchkPinHari = GetPrivateProfileInt("KANKYOU", "chkPINHARI", 0, sInifileName)
            .nchkProviso = GetPrivateProfileInt("KANKYOU", "chkVERSION", 1, sInifileName)
            .nchkbSJ = GetPrivateProfileInt("KANKYOU", "chkbSJ", 0, sInifileName)
            .nOptionRingF = GetPrivateProfileInt("OPTION", "RINGF", 0, sInifileName)
            .nOptionON = GetPrivateProfileInt("OPTION", "nON", 0, sInifileName)
            .fOptionCON = GetPrivateProfileInt("OPTION", "fCONF", 0, sInifileName)
            ' nON is kept only when fCONF is nonzero. For example, fCONF=0 with nON=3 leaves
            ' nOptionON at 0.
            If .fOptionCON = 0 Then
                .nOptionON = 0
            End If
            .nKentou_W2 = GetPrivateProfileInt("OPTION", "nKentou_W2", 0, sInifileName)
            .fOpt_F = GetPrivateProfileInt("OPTION", "fOpt_F", 0, sInifileName)
            .fOpt_Kobetu = GetPrivateProfileInt("OPTION", "fOpt_Kobetu", 0, sInifileName)
            .fOpt_Tadasi = GetPrivateProfileInt("OPTION", "fOpt_Tadasi", 0, sInifileName)
            .fOpt_Tokutyuu = GetPrivateProfileInt("OPTION", "fOpt_Tokutyuu", 0, sInifileName)
            .fOpt_KAP = GetPrivateProfileInt("OPTION", "fOpt_KAP", 0, sInifileName)
            ' fOpt_NS is the one OPTION flag with a default of -1 rather than 0, so a missing key
            ' reads differently from a stored 0.
            .fOpt_NS = GetPrivateProfileInt("OPTION", "fOpt_NS", -1, sInifileName)
            '2022/10/18 EXCELの直接記録のデフォールトはoff EXCELが起動するだけでエラーとなる。
            .fOpt_Excel = GetPrivateProfileInt("OPTION", "fOpt_Excel", 0, sInifileName)
        End With
        With mDefToku
            ' The TOKU section holds a base ring entry, two optional ring entries (each with its
            ' own nchk flag), and Dan entries 1 to 4 (3 and 4 with nchkDSDan flags). Each entry
            ' has its own _Kei or _t/_w values plus a wt_min/wt_max pair.
            .dKei = GetPrivateProfileDbl("TOKU", "dKei", 600.0#, sInifileName)
            Result = GetPrivateProfileString("TOKU", "sKeiT", "600T", sBuf, sBuf.Capacity, sInifileName)
            .sKeiT = sBuf.ToString
            Result = GetPrivateProfileString("TOKU", "sEda", "1", sBuf, sBuf.Capacity, sInifileName)
            .sEda = sBuf.ToString
            .dOutSize = GetPrivateProfileDbl("TOKU", "dOutSize", 800.0#, sInifileName)
            .dRing_t = GetPrivateProfileDbl("TOKU", "dRing_t", 70.0#, sInifileName)
            .dRing_w = GetPrivateProfileDbl("TOKU", "dRing_w", 100.0#, sInifileName)
            .dRing_Fw = GetPrivateProfileDbl("TOKU", "dRing_Fw", 325.0#, sInifileName)

            .nchkRing1 = GetPrivateProfileInt("TOKU", "nchkRing1", 0, sInifileName)
            .dRing1_t = GetPrivateProfileDbl("TOKU", "dRing1_t", 70.0#, sInifileName)
            .dRing1_w = GetPrivateProfileDbl("TOKU", "dRing1_w", 100.0#, sInifileName)
            .dRing1_wt_min = GetPrivateProfileDbl("TOKU", "dRing1_wt_min", 12.0#, sInifileName)
            ' The default ranges run back to back: Ring1 covers 12 to 25 and Ring2 covers 26 to
            ' 32. Dan1 and Dan2 to Dan4 default to the same split.
            .dRing1_wt_max = GetPrivateProfileDbl("TOKU", "dRing1_wt_max", 25.0#, sInifileName)

            .nchkRing2 = GetPrivateProfileInt("TOKU", "nchkRing2", 0, sInifileName)
            .dRing2_t = GetPrivateProfileDbl("TOKU", "dRing2_t", 70.0#, sInifileName)
            .dRing2_w = GetPrivateProfileDbl("TOKU", "dRing2_w", 100.0#, sInifileName)
            .dRing2_wt_min = GetPrivateProfileDbl("TOKU", "dRing2_wt_min", 26.0#, sInifileName)
            .dRing2_wt_max = GetPrivateProfileDbl("TOKU", "dRing2_wt_max", 32.0#, sInifileName)

            'Dan　柱梁接合部
            .dDan1_Kei = GetPrivateProfileDbl("TOKU", "dDan1_Kei", 750.0#, sInifileName)

            .dDan1_wt_min = GetPrivateProfileDbl("TOKU", "dDan1_wt_min", 12.0#, sInifileName)
            .dDan1_wt_max = GetPrivateProfileDbl("TOKU", "dDan1_wt_max", 25.0#, sInifileName)
            .dDan2_Kei = GetPrivateProfileDbl("TOKU", "dDan2_Kei", 762.0#, sInifileName)
            .dDan2_wt_min = GetPrivateProfileDbl("TOKU", "dDan2_wt_min", 26.0#, sInifileName)
            .dDan2_wt_max = GetPrivateProfileDbl("TOKU", "dDan2_wt_max", 32.0#, sInifileName)
            .nchkDSDan3 = GetPrivateProfileInt("TOKU", "nchkDSDan3", 0, sInifileName)  '追加済
            .dDan3_Kei = GetPrivateProfileDbl("TOKU", "dDan3_Kei", 762.0#, sInifileName)
            .dDan3_wt_min = GetPrivateProfileDbl("TOKU", "dDan3_wt_min", 26.0#, sInifileName)
            .dDan3_wt_max = GetPrivateProfileDbl("TOKU", "dDan3_wt_max", 32.0#, sInifileName)
            .nchkDSDan4 = GetPrivateProfileInt("TOKU", "nchkDSDan4", 0, sInifileName)  '追加済
            .dDan4_Kei = GetPrivateProfileDbl("TOKU", "dDan4_Kei", 762.0#, sInifileName)
            .dDan4_wt_min = GetPrivateProfileDbl("TOKU", "dDan4_wt_min", 26.0#, sInifileName)
            .dDan4_wt_max = GetPrivateProfileDbl("TOKU", "dDan4_wt_max", 32.0#, sInifileName)
        End With
        With mMuhokyou
        End With
        With mPrintList
            ' Every PRINT flag defaults to 1 except chkMQ, chkSHani and chkPRINTOK, which default
            ' to 0.
            .n_chkHyousi = GetPrivateProfileInt("PRINT", "chkHYOUSI", 1, sInifileName)
            .n_chkHousin = GetPrivateProfileInt("PRINT", "chkHOUSIN", 1, sInifileName)
            .n_chkKubun = GetPrivateProfileInt("PRINT", "chkKUBUN", 1, sInifileName)
            .n_chkSuuryou = GetPrivateProfileInt("PRINT", "chkSUURYOU", 1, sInifileName)
            .n_chkKentou = GetPrivateProfileInt("PRINT", "chkKENTOU", 1, sInifileName)
            .n_chkMQ = GetPrivateProfileInt("PRINT", "chkMQ", 0, sInifileName)
            .n_chkNGList = GetPrivateProfileInt("PRINT", "chkNGLIST", 1, sInifileName)
            .n_chkTeian = GetPrivateProfileInt("PRINT", "chkTEIAN", 1, sInifileName)
            .n_chkKeisan = GetPrivateProfileInt("PRINT", "chkKEISAN", 1, sInifileName)
            .n_chkDate = GetPrivateProfileInt("PRINT", "chkDATE", 1, sInifileName)
            .n_chkPageNo = GetPrivateProfileInt("PRINT", "chkPAGENO", 1, sInifileName)
            ' The key chkPROVISO fills n_chkVersion here, while in KANKYOU the key chkVERSION
            ' fills nchkProviso. Existing ini files depend on this key-to-field mapping.
            .n_chkVersion = GetPrivateProfileInt("PRINT", "chkPROVISO", 1, sInifileName)
            .n_chkSHani = GetPrivateProfileInt("PRINT", "chkSHani", 0, sInifileName)
            .n_chkPrintOK = GetPrivateProfileInt("PRINT", "chkPRINTOK", 0, sInifileName)

            .n_chk100mm = GetPrivateProfileInt("PRINT", "chk100MM", 1, sInifileName)
        End With
        ' N is read from the NG list file, not the ini. ReDim with N makes N+1 slots (0 to N), and
        ' the inclusive loop fills every one, so N=2 reads NG_00, NG_01 and NG_02.
        nNGList = GetPrivateProfileInt("NG_LIST", "N", 0, sNGListfileName)
        ReDim mNGList(nNGList)
        For nNum = 0 To nNGList
            ' Format pads the number to two digits, so 7 becomes "07" and gives the key NG_07;
            ' from 100 on, the key grows to three digits.
            sNo = Format(nNum, "00")
            Result = GetPrivateProfileString("NG_LIST", "NG_" & sNo, "", sBuf, sBuf.Capacity, sNGListfileName)
            sLine = sBuf.ToString
            ' Each entry is expected to hold at least four |-separated fields, feeding nFlag,
            ' sNG_Sign, sNG_Type and sNG. A missing key returns "", which splits into one field,
            ' so indexing sRec(1) onward throws and ends Load_Ini there.
            sRec = sLine.Split("|")
            ' Val reads the leading number of the first field, so "1" gives 1 and non-numeric text
            ' gives 0.
            mNGList(nNum).nFlag = Val(sRec(0))
            mNGList(nNum).sNG_Sign = sRec(1)
            mNGList(nNum).sNG_Type = sRec(2)
            mNGList(nNum).sNG = sRec(3)
        Next

    End Sub
    ''' <summary>
    ''' Loads the TEKI section from the given ini path into mTeki. Load_Ini calls it with
    ''' sInifileName, and because the path is a parameter, the same reader can fill mTeki from
    ''' another settings file.
    ''' </summary>
    Public Sub Load_Tekiyou(tInifileName As String)
        With mTeki
            ' The four chkF flags default to 1 when their keys are missing.
            .nchkFA = GetPrivateProfileInt("TEKI", "chkFA", 1, tInifileName)
            .nchkFB = GetPrivateProfileInt("TEKI", "chkFB", 1, tInifileName)
            .nchkFC = GetPrivateProfileInt("TEKI", "chkFC", 1, tInifileName)
            .nchkFD = GetPrivateProfileInt("TEKI", "chkFD", 1, tInifileName)
            .dD_1500 = GetPrivateProfileDbl("TEKI", "MAXD", 1500.0#, tInifileName)
            ' idxMind and idxMaxd store positions rather than values, with defaults of 0 and 3.
            ' The limits themselves are looked up below, so both index reads must come before
            ' those lookups.
            .nindexd100 = GetPrivateProfileInt("TEKI", "idxMind", 0, tInifileName)  '2020/05/29 Min:100 MAX:600に変更  マニュアル参照
            .nindexd600 = GetPrivateProfileInt("TEKI", "idxMaxd", 3, tInifileName)
            ' dd_100 and dd_600 take the values found in Divisions100 and Divisions600 at the
            ' stored positions. Changing those tables changes the limits without touching the ini.
            .dd_100 = Divisions100(.nindexd100)  '100から300
            .dd_600 = Divisions600(.nindexd600)  '500から1500
            .n2D = GetPrivateProfileInt("TEKI", "d_2D", 2, tInifileName)
            .nD3 = GetPrivateProfileInt("TEKI", "d_D3", 3, tInifileName)
            ' Key names such as P, PP and SOSEIL are short, and the fields carry suffixes. The
            ' value used when a key is missing is the default passed here, for example 15.0 for
            ' PP.
            .dP_075 = GetPrivateProfileDbl("TEKI", "P", 0.75#, tInifileName)
            .dPP_30 = GetPrivateProfileDbl("TEKI", "PP", 15.0#, tInifileName)
            .nSoseiN = GetPrivateProfileInt("TEKI", "SOSEIN", 2, tInifileName)
            .nchkSoseiL = GetPrivateProfileInt("TEKI", "chkSOSEIL", 1, tInifileName)
            .dSoseiL_01 = GetPrivateProfileDbl("TEKI", "SOSEIL", 0.1, tInifileName)
            .nchkSoseiD = GetPrivateProfileInt("TEKI", "chkSOSEID", 1, tInifileName)
            .dSoseiD_2 = GetPrivateProfileDbl("TEKI", "SOSEID", 2.0#, tInifileName)
            ' SOSEID is capped at 10 with no lower bound. A stored 12 becomes 10.0, while 2 or 10
            ' pass through unchanged.
            If .dSoseiD_2 > 10 Then
                .dSoseiD_2 = 10.0#
            End If
            ' WARIMASIMP, dZaitanMu, dRingMu and dEntyokuCantiG all default to 1, held as a
            ' Double.
            .dWarimasiMp = GetPrivateProfileDbl("TEKI", "WARIMASIMP", 1, tInifileName)
            .nchkMp = GetPrivateProfileInt("TEKI", "chkMP", 1, tInifileName)  'v4023で追加

            .nchkNoWeb = GetPrivateProfileInt("TEKI", "chkNOWEB", 0, tInifileName)
            .nchkP075 = GetPrivateProfileInt("TEKI", "chkP075", 0, tInifileName)
            .nchkG_7D18_D2 = GetPrivateProfileInt("TEKI", "chkG_7D18_D2", 1, tInifileName)
            .nchkB_7D18_D2 = GetPrivateProfileInt("TEKI", "chkB_7D18_D2", 1, tInifileName)
            .nchkSonzaiWarimasi = GetPrivateProfileInt("TEKI", "nchkSonzaiWarimasi", 1, tInifileName)
            .nchkSaidaiMu = GetPrivateProfileInt("TEKI", "nchkSaidaiMu", 0, tInifileName)
            .dZaitanMu = GetPrivateProfileDbl("TEKI", "dZaitanMu", 1, tInifileName)
            .dRingMu = GetPrivateProfileDbl("TEKI", "dRingMu", 1, tInifileName)
            .nchkTugiteAlert = GetPrivateProfileInt("TEKI", "nchkTugiteAlert", 0, tInifileName)
            .nchkJJ_AL_Disp = GetPrivateProfileInt("TEKI", "nchkJJ_AL_Disp", 0, tInifileName)
            .dTugiteAlert = GetPrivateProfileDbl("TEKI", "dTugiteAlert", 30.0#, tInifileName)
            .nchkEntyokuCanti = GetPrivateProfileInt("TEKI", "nchkEntyokuCanti", 1, tInifileName)
            .dEntyokuCantiG = GetPrivateProfileDbl("TEKI", "dEntyokuCantiG", 1, tInifileName)
            .dEntyokuL = GetPrivateProfileDbl("TEKI", "dEntyokuL", 2000, tInifileName)
            ' The ini key dSosei_Add is stored in the field dSosei_Add_0 and defaults to 0.
            .dSosei_Add_0 = GetPrivateProfileDbl("TEKI", "dSosei_Add", 0, tInifileName)
            .nchkEntyokuHari = GetPrivateProfileInt("TEKI", "nchkEntyokuHari", 0, tInifileName)
            .nchkGHari = GetPrivateProfileInt("TEKI", "nchkGHari", 1, tInifileName)
            .nchkBHari = GetPrivateProfileInt("TEKI", "nchkBHari", 1, tInifileName)
            .nchkCHari = GetPrivateProfileInt("TEKI", "nchkCHari", 1, tInifileName)
            ' dEntyokuHariG defaults to 0.2, unlike dEntyokuCantiG, which defaults to 1.
            .dEntyokuHariG = GetPrivateProfileDbl("TEKI", "dEntyokuHariG", 0.2, tInifileName)
            .nchkEntyokuW5 = GetPrivateProfileInt("TEKI", "nchkEntyokuW5", 1, tInifileName)
            .nchkTugiteKaburi = GetPrivateProfileInt("TEKI", "nchkTugiteKaburi", 0, tInifileName)
            .nchkSoseiMM = GetPrivateProfileInt("TEKI", "nchkSoseiMM", 0, tInifileName)
            ' dSoseiMM_03 defaults to 300.0 and is read whatever nchkSoseiMM holds. It is the last
            ' TEKI value, so mTeki is complete once this line runs.
            .dSoseiMM_03 = GetPrivateProfileDbl("TEKI", "dSoseiMM_03", 300.0#, tInifileName)

        End With

    End Sub

End Module
