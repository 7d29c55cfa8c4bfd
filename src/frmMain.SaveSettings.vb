' Writes the program's current settings, held in several shared structures, into the INI file
' named by sInifileName through the Windows WritePrivateProfileString call, one key per field, and
' decides whether the Excel output commands are shown. Save_ini walks the document folders and
' then the mTeki, mKankyou, mDefToku, mMuhokyou and mPrintList structures in turn, turning numbers
' and flags into text with CStr, and writes nothing when mAuto.bExecution is True. Set_Btn_Excel
' reads two fields of mKankyou, so the Excel commands follow whatever those fields hold at the
' moment it is called.
Option Strict Off
Option Explicit On

Imports EGRing3.mdlEGRing
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each WritePrivateProfileString call creates the file, section or key if it is absent and
    ''' replaces an existing value, so calling this repeatedly leaves one entry per key holding the
    ''' latest value, while keys not named here stay as they were.
    ''' </summary>
    Private Sub Save_ini()
        ' Receives the result of each API call in turn; nothing reads it, so a write that returns
        ' zero does not stop the writes after it.
        Dim rtn As Integer


        ' Because the return comes before any write, the INI file is left exactly as it was, and
        ' settings changed during such a run are not stored.
        If mAuto.bExecution = True Then Return 'Client Server Mode Execution.

        ' The three folder paths are already strings and go under DOC without conversion, taken
        ' from the t_EGD, t_KAP_CSV and t_bSJ_CSV parts of m_Doc.
        rtn = WritePrivateProfileString("DOC", "DIRECTORY", m_Doc.t_EGD.sDirectoryName, sInifileName)
        rtn = WritePrivateProfileString("DOC", "KAP_DIRECTORY", m_Doc.t_KAP_CSV.sDirectoryName, sInifileName)
        rtn = WritePrivateProfileString("DOC", "bSJ_DIRECTORY", m_Doc.t_bSJ_CSV.sDirectoryName, sInifileName)

        'チェック状態
        With mTeki
            ' Values become text through CStr, which formats numbers with the current culture, so
            ' a Double of 1.5 is written as "1.5" under a period-decimal locale and as "1,5" under
            ' a comma-decimal one.
            rtn = WritePrivateProfileString("TEKI", "chkFA", CStr(.nchkFA), sInifileName)
            rtn = WritePrivateProfileString("TEKI", "chkFB", CStr(.nchkFB), sInifileName)
            rtn = WritePrivateProfileString("TEKI", "chkFC", CStr(.nchkFC), sInifileName)
            rtn = WritePrivateProfileString("TEKI", "chkFD", CStr(.nchkFD), sInifileName)
            ' Several keys differ from their fields: MAXD holds dD_1500, idxMind and idxMaxd hold
            ' nindexd100 and nindexd600, and SOSEIL holds dSoseiL_01, so the key text, not the
            ' field name, is what identifies each value in the file.
            rtn = WritePrivateProfileString("TEKI", "MAXD", CStr(.dD_1500), sInifileName)
            rtn = WritePrivateProfileString("TEKI", "idxMind", CStr(.nindexd100), sInifileName)
            rtn = WritePrivateProfileString("TEKI", "idxMaxd", CStr(.nindexd600), sInifileName)
            rtn = WritePrivateProfileString("TEKI", "d_2D", CStr(.n2D), sInifileName)
            rtn = WritePrivateProfileString("TEKI", "d_D3", CStr(.nD3), sInifileName)

            rtn = WritePrivateProfileString("TEKI", "P", CStr(.dP_075), sInifileName)
            rtn = WritePrivateProfileString("TEKI", "PP", CStr(.dPP_30), sInifileName)

            rtn = WritePrivateProfileString("TEKI", "SOSEIN", CStr(.nSoseiN), sInifileName)
            rtn = WritePrivateProfileString("TEKI", "chkSOSEIL", CStr(.nchkSoseiL), sInifileName)
            rtn = WritePrivateProfileString("TEKI", "SOSEIL", CStr(.dSoseiL_01), sInifileName)
            rtn = WritePrivateProfileString("TEKI", "chkSOSEID", CStr(.nchkSoseiD), sInifileName)
            rtn = WritePrivateProfileString("TEKI", "SOSEID", CStr(.dSoseiD_2), sInifileName)
            rtn = WritePrivateProfileString("TEKI", "WARIMASIMP", CStr(.dWarimasiMp), sInifileName)


            rtn = WritePrivateProfileString("TEKI", "chkNOWEB", CStr(.nchkNoWeb), sInifileName)

            rtn = WritePrivateProfileString("TEKI", "chkP075", CStr(.nchkP075), sInifileName)
            rtn = WritePrivateProfileString("TEKI", "chkG_7D18_D2", CStr(.nchkG_7D18_D2), sInifileName)
            rtn = WritePrivateProfileString("TEKI", "chkB_7D18_D2", CStr(.nchkB_7D18_D2), sInifileName)
            rtn = WritePrivateProfileString("TEKI", "chkMP", CStr(.nchkMp), sInifileName)

            rtn = WritePrivateProfileString("TEKI", "nchkSonzaiWarimasi", CStr(.nchkSonzaiWarimasi), sInifileName)
            rtn = WritePrivateProfileString("TEKI", "nchkSaidaiMu", CStr(.nchkSaidaiMu), sInifileName)


            rtn = WritePrivateProfileString("TEKI", "dZaitanMu", CStr(.dZaitanMu), sInifileName)
            rtn = WritePrivateProfileString("TEKI", "dRingMu", CStr(.dRingMu), sInifileName)

            rtn = WritePrivateProfileString("TEKI", "nchkTugiteAlert", CStr(.nchkTugiteAlert), sInifileName)
            rtn = WritePrivateProfileString("TEKI", "nchkJJ_AL_Disp", CStr(.nchkJJ_AL_Disp), sInifileName)
            rtn = WritePrivateProfileString("TEKI", "dTugiteAlert", CStr(.dTugiteAlert), sInifileName)

            rtn = WritePrivateProfileString("TEKI", "nchkEntyokuCanti", CStr(.nchkEntyokuCanti), sInifileName)
            rtn = WritePrivateProfileString("TEKI", "dEntyokuCantiG", CStr(.dEntyokuCantiG), sInifileName)
            rtn = WritePrivateProfileString("TEKI", "dEntyokuL", CStr(.dEntyokuL), sInifileName)

            ' Key dSosei_Add drops the _0 suffix of the field dSosei_Add_0 it stores.
            rtn = WritePrivateProfileString("TEKI", "dSosei_Add", CStr(.dSosei_Add_0), sInifileName)

            rtn = WritePrivateProfileString("TEKI", "nchkEntyokuHari", CStr(.nchkEntyokuHari), sInifileName)
            rtn = WritePrivateProfileString("TEKI", "nchkGHari", CStr(.nchkGHari), sInifileName)
            rtn = WritePrivateProfileString("TEKI", "nchkBHari", CStr(.nchkBHari), sInifileName)
            rtn = WritePrivateProfileString("TEKI", "nchkCHari", CStr(.nchkCHari), sInifileName)
            rtn = WritePrivateProfileString("TEKI", "dEntyokuHariG", CStr(.dEntyokuHariG), sInifileName)

            rtn = WritePrivateProfileString("TEKI", "nchkEntyokuW5", CStr(.nchkEntyokuW5), sInifileName)

            rtn = WritePrivateProfileString("TEKI", "nchkTugiteKaburi", CStr(.nchkTugiteKaburi), sInifileName)

            rtn = WritePrivateProfileString("TEKI", "nchkSoseiMM", CStr(.nchkSoseiMM), sInifileName)
            rtn = WritePrivateProfileString("TEKI", "dSoseiMM_03", CStr(.dSoseiMM_03), sInifileName)

        End With

        With mKankyou
            rtn = WritePrivateProfileString("KANKYOU", "chkKAP", CStr(.nchkKAP), sInifileName)
            rtn = WritePrivateProfileString("KANKYOU", "chkSTYPE", CStr(.nchkSType), sInifileName)
            rtn = WritePrivateProfileString("KANKYOU", "chkPINHARI", CStr(.nchkPinHari), sInifileName)
            ' Key chkVERSION takes nchkProviso, while under PRINT the key chkPROVISO takes
            ' n_chkVersion, so the two names cross over between the sections.
            rtn = WritePrivateProfileString("KANKYOU", "chkVERSION", CStr(.nchkProviso), sInifileName)
            rtn = WritePrivateProfileString("KANKYOU", "chkbSJ", CStr(.nchkbSJ), sInifileName)
            '2014/03/20 GeoMultiEX  検証用
            rtn = WritePrivateProfileString("OPTION", "fOpt_F", CStr(.fOpt_F), sInifileName)
            ' Still inside With mKankyou, the fOpt_ flags go to a separate OPTION section, so the
            ' fields of mKankyou are split across KANKYOU and OPTION in the file.
            rtn = WritePrivateProfileString("OPTION", "fOpt_Kobetu", CStr(.fOpt_Kobetu), sInifileName)
            rtn = WritePrivateProfileString("OPTION", "fOpt_Tadasi", CStr(.fOpt_Tadasi), sInifileName)
            rtn = WritePrivateProfileString("OPTION", "fOpt_Tokutyuu", CStr(.fOpt_Tokutyuu), sInifileName)
            rtn = WritePrivateProfileString("OPTION", "fOpt_KAP", CStr(.fOpt_KAP), sInifileName)
            rtn = WritePrivateProfileString("OPTION", "fOpt_NS", CStr(.fOpt_NS), sInifileName)

            'EXCEL出力 2018/10 
            rtn = WritePrivateProfileString("OPTION", "fOpt_Excel", CStr(.fOpt_Excel), sInifileName)


        End With
        ' Every key in TOKU is spelled exactly like its mDefToku field, unlike the TEKI and PRINT
        ' sections where names are changed.
        With mDefToku
            rtn = WritePrivateProfileString("TOKU", "dKei", CStr(.dKei), sInifileName)
            ' sKeiT and sEda are already strings and are passed as they are without CStr.
            rtn = WritePrivateProfileString("TOKU", "sKeiT", .sKeiT, sInifileName)
            rtn = WritePrivateProfileString("TOKU", "sEda", .sEda, sInifileName)
            rtn = WritePrivateProfileString("TOKU", "dOutSize", CStr(.dOutSize), sInifileName)
            rtn = WritePrivateProfileString("TOKU", "dRing_t", CStr(.dRing_t), sInifileName)
            rtn = WritePrivateProfileString("TOKU", "dRing_w", CStr(.dRing_w), sInifileName)
            rtn = WritePrivateProfileString("TOKU", "dRing_Fw", CStr(.dRing_Fw), sInifileName)
            rtn = WritePrivateProfileString("TOKU", "nchkRing1", CStr(.nchkRing1), sInifileName)
            rtn = WritePrivateProfileString("TOKU", "dRing1_t", CStr(.dRing1_t), sInifileName)
            rtn = WritePrivateProfileString("TOKU", "dRing1_w", CStr(.dRing1_w), sInifileName)
            rtn = WritePrivateProfileString("TOKU", "dRing1_wt_min", CStr(.dRing1_wt_min), sInifileName)
            rtn = WritePrivateProfileString("TOKU", "dRing1_wt_max", CStr(.dRing1_wt_max), sInifileName)
            rtn = WritePrivateProfileString("TOKU", "nchkRing2", CStr(.nchkRing2), sInifileName)
            rtn = WritePrivateProfileString("TOKU", "dRing2_t", CStr(.dRing2_t), sInifileName)
            rtn = WritePrivateProfileString("TOKU", "dRing2_w", CStr(.dRing2_w), sInifileName)
            rtn = WritePrivateProfileString("TOKU", "dRing2_wt_min", CStr(.dRing2_wt_min), sInifileName)
            rtn = WritePrivateProfileString("TOKU", "dRing2_wt_max", CStr(.dRing2_wt_max), sInifileName)

            rtn = WritePrivateProfileString("TOKU", "dDan1_Kei", CStr(.dDan1_Kei), sInifileName)
            rtn = WritePrivateProfileString("TOKU", "dDan1_wt_min", CStr(.dDan1_wt_min), sInifileName)
            rtn = WritePrivateProfileString("TOKU", "dDan1_wt_max", CStr(.dDan1_wt_max), sInifileName)
            rtn = WritePrivateProfileString("TOKU", "dDan2_Kei", CStr(.dDan2_Kei), sInifileName)
            rtn = WritePrivateProfileString("TOKU", "dDan2_wt_min", CStr(.dDan2_wt_min), sInifileName)
            rtn = WritePrivateProfileString("TOKU", "dDan2_wt_max", CStr(.dDan2_wt_max), sInifileName)

            ' Groups 3 and 4 each have their own check flag (nchkDSDan3, nchkDSDan4) while groups
            ' 1 and 2 have none; all four groups' values are written whether or not any flag is
            ' set.
            rtn = WritePrivateProfileString("TOKU", "nchkDSDan3", CStr(.nchkDSDan3), sInifileName)
            rtn = WritePrivateProfileString("TOKU", "dDan3_Kei", CStr(.dDan3_Kei), sInifileName)
            rtn = WritePrivateProfileString("TOKU", "dDan3_wt_min", CStr(.dDan3_wt_min), sInifileName)
            rtn = WritePrivateProfileString("TOKU", "dDan3_wt_max", CStr(.dDan3_wt_max), sInifileName)

            'dDan4
            rtn = WritePrivateProfileString("TOKU", "nchkDSDan4", CStr(.nchkDSDan4), sInifileName)
            rtn = WritePrivateProfileString("TOKU", "dDan4_Kei", CStr(.dDan4_Kei), sInifileName)
            rtn = WritePrivateProfileString("TOKU", "dDan4_wt_min", CStr(.dDan4_wt_min), sInifileName)
            rtn = WritePrivateProfileString("TOKU", "dDan4_wt_max", CStr(.dDan4_wt_max), sInifileName)

        End With

        '無孔ブロック
        With mMuhokyou
            ' The block flag from mMuhokyou has its own section, MUHOKYOU, apart from the TOKU
            ' defaults.
            rtn = WritePrivateProfileString("MUHOKYOU", "SETMUHOKYOU", CStr(.fSetMuhokyou), sInifileName)
        End With
        '印刷リスト
        With mPrintList
            ' Print flags keep the n_ prefix in fields but drop it in keys, mostly upper-cased, so
            ' n_chkHyousi becomes chkHYOUSI, while chkSHani and chk100MM keep mixed case; INI key
            ' lookups are case-insensitive, so only the spelling matters.
            rtn = WritePrivateProfileString("PRINT", "chkHYOUSI", CStr(.n_chkHyousi), sInifileName)
            rtn = WritePrivateProfileString("PRINT", "chkHOUSIN", CStr(.n_chkHousin), sInifileName)
            rtn = WritePrivateProfileString("PRINT", "chkSUURYOU", CStr(.n_chkSuuryou), sInifileName)
            rtn = WritePrivateProfileString("PRINT", "chkKENTOU", CStr(.n_chkKentou), sInifileName)
            rtn = WritePrivateProfileString("PRINT", "chkKUBUN", CStr(.n_chkKubun), sInifileName)
            rtn = WritePrivateProfileString("PRINT", "chkNGLIST", CStr(.n_chkNGList), sInifileName)
            rtn = WritePrivateProfileString("PRINT", "chkTEIAN", CStr(.n_chkTeian), sInifileName)
            rtn = WritePrivateProfileString("PRINT", "chkMQ", CStr(.n_chkMQ), sInifileName)
            rtn = WritePrivateProfileString("PRINT", "chkKEISAN", CStr(.n_chkKeisan), sInifileName)
            rtn = WritePrivateProfileString("PRINT", "chkDATE", CStr(.n_chkDate), sInifileName)
            rtn = WritePrivateProfileString("PRINT", "chkPAGENO", CStr(.n_chkPageNo), sInifileName)
            rtn = WritePrivateProfileString("PRINT", "chkPROVISO", CStr(.n_chkVersion), sInifileName)
            rtn = WritePrivateProfileString("PRINT", "chkSHani", CStr(.n_chkSHani), sInifileName)
            rtn = WritePrivateProfileString("PRINT", "chkPRINTOK", CStr(.n_chkPrintOK), sInifileName)

            rtn = WritePrivateProfileString("PRINT", "chk100MM", CStr(.n_chk100mm), sInifileName)

        End With
    End Sub

    Private Sub Set_Muhokyou_Btn()
        '今までの無孔ブロックボタン処理ルーチン

        Dim fRead As Boolean

        Dim dgv As DataGridView
        Dim dgv2 As DataGridView


    End Sub

    '２２－４　EXCEL出力  
    Public Sub Set_Btn_Excel()

        ' Both tests must pass: nOptionON must equal 1 and fOpt_Excel must equal fOptMode.iON. For
        ' example, nOptionON = 1 with fOpt_Excel off, or nOptionON = 0 with it on, hides both
        ' controls; And evaluates both sides, each a plain field read.
        If mKankyou.nOptionON = 1 And mKankyou.fOpt_Excel = fOptMode.iON Then

            ' The menu item and the toolbar button are set as a pair in both branches, so after
            ' this method they always show the same visibility.
            tsmExcel.Visible = True
            tsbExcel.Visible = True
        Else

            tsmExcel.Visible = False
            tsbExcel.Visible = False

        End If

    End Sub

End Class
