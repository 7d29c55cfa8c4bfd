' Declares the value-type records used across mdlEGRing: a raw beam input (BeamInput), a per-beam
' working record that wraps it (typeH, with its typeR and typeZ arrays), settings groups, document
' and CSV holders, and tally records. Records nest by value: typeH and typeINP each embed a whole
' BeamInput and typeDOCS embeds three type_DOC, so assigning one of them copies every nested
' field. Repeated data is held as a count field beside an unsized dynamic array (nRing/mRing,
' nKai/mKai, nLine/mLine and others). These arrays are Nothing until some code ReDims them, and
' nothing here ties a count to its array's bounds. Arrays are references, so a copied structure
' still shares its arrays with the original.
Partial Module mdlEGRing
    ''' <summary>
    ''' Holds fields only. In a default instance every String is Nothing and every numeric field is
    ''' 0. The nchk- and f-prefixed fields are Short rather than Boolean, so any value in the Short
    ''' range fits, and the reading code decides what each value means.
    ''' </summary>
    Structure BeamInput
        ''' <summary>
        ''' These identifying values are kept as String, so they are stored as given rather than
        ''' parsed into numbers.
        ''' </summary>
        Public sIDNO As String
        Public sFL As String
        Public stX As String
        Public stY As String
        Public sSign As String
        ''' <summary>
        ''' nSetugou and sSetugou hold the same name in numeric and text form side by side, and
        ''' nothing in this structure keeps the two in agreement.
        ''' </summary>
        Public nSetugou As Short
        Public sSetugou As String
        Public indexSyubetu As Short
        Public sSubSyubetu As String
        ''' <summary>
        ''' Each nchkW Short comes before the Doubles that share its W number: W1 and W4 have two
        ''' each, W2 and W3 have one, and W5 has two Shorts (_0 and _1) and no Double of its own.
        ''' dW0 to dW5 follow as a separate run.
        ''' </summary>
        Public nchkW1 As Short
        Public dW1_Yukakajyuu As Double
        Public dW1_Futanhaba As Double
        Public nchkW2 As Short
        Public dW2_Tairyoku As Double
        Public nchkW3 As Short
        Public dW3_Tawami As Double
        Public nchkW4 As Short
        Public dW4_LQL As Double
        Public dW4_RQL As Double
        Public nchkW5_0 As Short
        Public nchkW5_1 As Short
        Public dW0 As Double
        Public dW1 As Double
        Public dW2 As Double
        Public dW3 As Double
        Public dW4 As Double
        Public dW5 As Double

        Public sYouin As String

        ''' <summary>
        ''' The M, L and R groups have the same shape: a size String, Fw and Ff Doubles, and a
        ''' fillet String. Only L and R also have a leading nchk Short.
        ''' </summary>
        Public sMHariSize As String
        Public MFw As Double
        Public MFf As Double
        Public sMFillet As String

        Public nchkLTan As Short
        Public sLHariSize As String
        Public LFw As Double
        Public LFf As Double
        Public sLFillet As String

        Public nchkRTan As Short
        Public sRHariSize As String
        Public RFw As Double
        Public RFf As Double
        Public sRFillet As String

        ''' <summary>
        ''' Although these are i-prefixed, they are Double, so fractional values are kept. typeH
        ''' adds iL0 separately rather than holding it here.
        ''' </summary>
        Public iLS As Double
        Public iL1 As Double
        Public iL2 As Double
        Public iL3 As Double
        Public iL4 As Double
        Public iL5 As Double
        Public iL6 As Double
        Public iL7 As Double
        Public iL8 As Double

        Public nchkLNotSosei As Short
        Public nchkRNotSosei As Short

        Public iLL1 As Double
        Public iLL2 As Double

        Public nchkHybrid As Short

        Public nchkJikuForce As Short
        Public dJikuForce As Double
        Public dTotalStress_01 As Double

        Public nchkW0 As Short
        Public dEntyokuHari_G As Double

        Public dLHariHaba As Double
        Public dRHariHaba As Double

        Public Lsosei As Double
        Public Rsosei As Double
        Public nchkSoutai As Short

        ' 補強タイプ　'24.02.05
        Public offL0 As Double
        Public hL1 As Double
        Public hL2 As Double

        ''' <summary>
        ''' The L and R kinds are a matched pair of Shorts, in the same way as the
        ''' nchkLNotSosei/nchkRNotSosei and Lsosei/Rsosei pairs above.
        ''' </summary>
        Public fLSetuType As Short
        Public fRSetuType As Short

        Public sHokyouType_AK As String
        ''' <summary>
        ''' The same field names reappear in typeMULIST, where the n-prefixed type value is declared
        ''' String instead of Integer, so moving a value between the two needs a conversion.
        ''' </summary>
        Public nHokyouType As Integer

        ''' <summary>
        ''' Like the iL fields, nR1 to nR3 are Double despite their n prefix.
        ''' </summary>
        Public nR1 As Double
        Public nR2 As Double
        Public nR3 As Double
        Public fHanch As Short
        Public nSetugou_6 As Short

        Public muOffX1 As Double
        Public muOffX2 As Double

        Public D1 As Double
        Public D2 As Double
        Public D3 As Double
        Public D4 As Double
        Public D5 As Double

    End Structure

    ''' <summary>
    ''' Holds two independent count-and-array pairs. Both counts are plain Integers, so code that
    ''' walks mZone or mRank must choose between the count and UBound as its limit.
    ''' </summary>
    Structure mOK_Zone
        Public nz As Integer
        Public mZone() As OK_OneZone

        Public nRank As Integer
        Public mRank() As Integer
    End Structure

    ''' <summary>
    ''' Holds one name and its tally. The tally is a Short, so it cannot go above 32767.
    ''' </summary>
    Structure mTokuRingTotal
        Public sTokuRingName As String
        Public nTokuTotal As Short
    End Structure

    Structure typeAD
        Public dON As Double
        Public dPN As Double
        Public dRN As Double

        Public sRyo As String
    End Structure

    ''' <summary>
    ''' Gathers the file names used by one run: an input csv, output csv and egd files, an ini file
    ''' and a log file. sLogText and fErr sit alongside them as per-run state.
    ''' </summary>
    Structure typeAuto
        Public bExecution As Boolean
        Public nType As Short

        Public sOpen_csv_FileNmame As String

        Public sSave_csv_FileNmame As String
        Public sSave_egd_FileNmame As String

        Public sIniFileName As String

        Public sLogFileName As String
        Public sLogText As String
        Public fErr As Boolean

    End Structure

    ''' <summary>
    ''' nBLine is kept beside mBline, which is unsized until some code ReDims it.
    ''' </summary>
    Structure typeBLine
        Public nBLine As Short
        Public mBline() As Short
    End Structure


    ''' <summary>
    ''' Holds two parallel sets of the five path-part strings. The second set, with the sRingCSV_
    ''' prefix, mirrors the first. The first set repeats type_DOC's fields inline instead of nesting
    ''' a type_DOC.
    ''' </summary>
    Structure typeDOC
        Public sFullPathName As String
        Public sFileName As String
        Public sDirectoryName As String
        Public sExt As String
        Public sWithourExt As String

        Public fEdit As Boolean
        Public fSave As Boolean
        Public nNewNo As Short

        Public sRingCSV_FullPathName As String
        Public sRingCSV_FileName As String
        Public sRingCSV_DirectoryName As String
        Public sRingCSV_Ext As String
        Public sRingCSV_WithourExt As String

    End Structure

    ''' <summary>
    ''' Nests three type_DOC records by value, so copying a typeDOCS copies all fifteen path
    ''' strings. fEdit, fSave and nNewNo repeat the fields of the same names on typeDOC.
    ''' </summary>
    Structure typeDOCS
        Public t_EGD As type_DOC
        Public t_KAP_CSV As type_DOC
        Public t_bSJ_CSV As type_DOC

        Public sNowType As String
        Public fEdit As Boolean
        Public fSave As Boolean
        Public nNewNo As Short
    End Structure

    ''' <summary>
    ''' Wraps a complete BeamInput by value and adds a main section plus L_ and R_ sections. Each
    ''' side section repeats the first six main names (B, Be, D, h, tw, tf) with a side prefix.
    ''' </summary>
    Structure typeH
        Public inH As BeamInput

        Public B As Double
        Public Be As Double
        Public D As Double
        Public h As Double
        Public tw As Double
        Public tf As Double
        Public Fillet As Double
        Public iL0 As Double
        Public Long_w As Double
        Public Entyoku_LongW As Double
        Public Entyoku_ShortW As Double
        Public Entyoku_EndW As Double
        Public Entyoku_x_W As Double
        Public Mpx As Double

        Public L_B As Double
        Public L_Be As Double
        Public L_D As Double
        Public L_h As Double
        Public L_tw As Double
        Public L_tf As Double

        Public R_B As Double
        Public R_Be As Double
        Public R_D As Double
        Public R_h As Double
        Public R_tw As Double
        Public R_tf As Double

        ''' <summary>
        ''' mRing is paired with the Short count nRing. mZone has no count field, so its length can
        ''' only come from UBound or from the calling code.
        ''' </summary>
        Public mRing() As typeR
        Public nRing As Short
        Public mZone() As typeZ

        ''' <summary>
        ''' fDiffH and fW_G are Integer, while most other flag fields in this file are Short.
        ''' </summary>
        Public sAllHantei As String
        Public fDiffH As Integer
        Public fW_G As Integer
    End Structure

    ''' <summary>
    ''' This is the element type of typeMU.mHokyouType. nID_nSign is String even though it has an n
    ''' prefix, and sHoSetugou_6/nHoSetugou_6 store one value as both text and number.
    ''' </summary>
    Structure typeHOKYOUTYPE
        Public sSign As String
        Public nID_nSign As String

        Public sHoSetugou_6 As String
        Public nHoSetugou_6 As Integer
        Public sHoType_1 As String
        Public sHoType_2 As String
        Public sHoType_3 As String

        Public fOnOff As Integer
        Public nSetuType As Integer
    End Structure


    ''' <summary>
    ''' Every field is a String. The numeric prefix groups the fields: 02 pairs tX and tY, and 06 to
    ''' 08 each hold an L, M and R triple. The names parallel the BeamInput and typeH fields, so
    ''' filling this structure from them means formatting numbers as text.
    ''' </summary>
    Structure typeINFOHARI

        Public s01_FL As String
        Public s02_tX As String
        Public s02_tY As String
        Public s03_Sign As String
        Public s04_Syubetu As String
        Public s04_Setugou As String
        Public s06_LHariSize As String
        Public s06_MHariSize As String
        Public s06_RHariSize As String
        Public s07_LFw As String
        Public s07_MFw As String
        Public s07_RFw As String
        Public s08_LFf As String
        Public s08_MFf As String
        Public s08_RFf As String

        Public s09_iLS As String
        Public s09_iL0 As String
        Public s10_iL3 As String
        Public s10_iL4 As String
        Public s11_iL5 As String
        Public s11_iL6 As String
        Public s12_iLL1 As String
        Public s12_iLL2 As String
        Public s13_iL7 As String
        Public s13_iL8 As String

        Public s14_dW4_LQL As String
        Public s14_dW4_RQL As String
        Public s14_dJikuForce As String
        Public s15_dW1_Yukakajyuu As String
        Public s15_dW1_Futanhaba As String
        Public s16_LongW As String
        Public s16_Entyoku_ShortW As String
        Public s16_Youin As String
        Public s16_x_W As String

    End Structure

    ''' <summary>
    ''' Also embeds a BeamInput by value, so the same input can live in both typeINP and typeH.
    ''' Moving it between them is a full copy, not a shared reference.
    ''' </summary>
    Structure typeINP
        Public sProject As String
        Public indexKentouType As Short

        Public inH As BeamInput

    End Structure

    Structure typeKAP
        Public fLoadKAP As Short
        Public strLoadKAP As String
    End Structure

    Structure typeKankyou
        Public nchkKAP As Short

        Public nchkSType As Short
        Public nchkPinHari As Short
        Public nchkProviso As Short

        Public nchkbSJ As Short

        Public nOptionRingF As Short
        Public nOptionON As Short
        Public fOptionCON As Short

        Public nKentou_W2 As Short

        '   	オプションの選択　'21.09.01
        Public fOpt_F As Short
        '   1まかせ　2個別選択
        Public fOpt_Kobetu As Short
        '   補強リング　1まかせ　○ 2個別選択 
        Public fOpt_Tadasi As Short
        '   補強帯板  3通常   4特注
        Public fOpt_Tokutyuu As Short
        ''' <summary>
        ''' fOpt_KAP, fOpt_Excel and nOpt_Z are Shorts like the commented options above, with no
        ''' stated set of values.
        ''' </summary>
        Public fOpt_KAP As Short
        '   1 限界状態設計法　2 許容応力度設計法
        Public fOpt_NS As Short
        Public fOpt_Excel As Short
        Public nOpt_Z As Short

    End Structure

    ''' <summary>
    ''' Holds mMuList with its Integer count nMu. mHokyouType has no count field, and the
    ''' serial-number and release-key strings are empty until set elsewhere.
    ''' </summary>
    Structure typeMU
        Public fLogin As Integer
        Public sSerialNumber As String
        Public sReleaseKey As String
        Public fSetMuhokyou As Boolean
        Public fSetFirstMuList As Boolean
        Public nMu As Integer
        Public mMuList() As typeMULIST
        Public dP_150 As Double
        Public dP_D As Double
        Public nIndex_D1 As Short
        Public nIndex_D2 As Short
        Public nIndex_D3 As Short
        Public nIndex_D4 As Short
        Public nIndex_D5 As Short
        Public nIndex_D6 As Short
        Public mHokyouType() As typeHOKYOUTYPE
    End Structure

    ''' <summary>
    ''' This is the element type of typeMU.mMuList. Each entry holds one sign's data, together with
    ''' the same nR1 to nR3 and fHanch fields that BeamInput has.
    ''' </summary>
    Structure typeMULIST

        '   MU
        Public sMuSign As String
        Public sMuFL As String
        Public sMuSetugou_19 As String
        Public nMuSetugou_19 As Short
        Public nMuSyubetu_3 As Short
        Public ret_Setugou_6 As Integer
        Public sMuHokyouType_AK As String

        Public nMuHokyouType As String
        Public nR1 As Double
        Public nR2 As Double
        Public nR3 As Double
        Public fHanch As Short

        Public fNotMatch As Integer

    End Structure

    Structure typeNG
        Public nFlag As Short
        Public sNG_Sign As String
        Public sNG_Type As String
        Public sNG As String
    End Structure

    ''' <summary>
    ''' nCheckNum is kept beside the unsized nCheckNo array, and nothing here stops the two from
    ''' disagreeing.
    ''' </summary>
    Structure typePDOC
        Public nViewType As Short

        Public npType As Short
        Public npMQ As Short
        Public nStartMQ As Short
        Public nTotalMQ As Short
        Public nNowPageMQ As Short

        Public nCheckNum As Short

        Public nCheckNo() As Short

    End Structure

    Structure typePrin
        Public NowPrintPage As Short
        Public NowNo As Short
        Public MaxPageNo As Short
        Public NowPageNo As Short
    End Structure

    ''' <summary>
    ''' All fifteen fields are Shorts, grouped in runs of eight, five and two.
    ''' </summary>
    Structure typePrintList
        Public n_chkHyousi As Short
        Public n_chkHousin As Short
        Public n_chkKubun As Short
        Public n_chkSuuryou As Short
        Public n_chkKentou As Short
        Public n_chkNGList As Short
        Public n_chkTeian As Short
        Public n_chkKeisan As Short

        Public n_chkPageNo As Short
        Public n_chkDate As Short
        Public n_chkVersion As Short
        Public n_chkMQ As Short
        Public n_chkSHani As Short

        Public n_chkPrintOK As Short
        Public n_chk100mm As Short

    End Structure

    ''' <summary>
    ''' This is the element type of typeH.mRing. Each typeH carries one typeR per entry, up to
    ''' nRing.
    ''' </summary>
    Structure typeR

        Public sRingNo As String

        Public Lh As Double
        Public pLh As Double
        Public pLh_OK As Double

        Public E As Double
        Public d As Double
        Public d_KAP As Double

        Public R As Double
        Public dTd As Double
        Public dPr As Double
        Public F_DefE As Double
        Public F_DefN As Double
        Public F_DefS As Double

        Public F_OpN As Double
        Public F_OpE As Double
        Public F_OpS As Double
        Public F_w As Double
        Public n_OpE As Short
        Public n_OpN As Short
        Public n_OpS As Short

        Public sDSizeNS As String    ' 90 x 12
        Public sDSizeNSF As String    ' 90 x 12 no Fillet
        Public sSignENS As String
        Public dOutD As Double
        Public dlHole As Double
        Public nsDan As Short
        Public naDan As Short
        Public n_SType As Short

        Public s_RingType As String

        ''' <summary>
        ''' The OE_ results come in four blocks with the suffixes l, y, p and u. Each block has Mh,
        ''' Mht, Mhf and Qh Doubles, followed by String fields: one for l, two each for y, p and u.
        ''' </summary>
        Public OE_Mhl As Double
        Public OE_Mhtl As Double
        Public OE_Mhfl As Double
        Public OE_Qhl As Double
        Public fsOE_Tyouki As String

        Public OE_Mhy As Double
        Public OE_Mhty As Double
        Public OE_Mhfy As Double
        Public OE_Qhy As Double
        Public fsOE_Tanki1 As String
        Public fsOE_Tanki2 As String

        Public OE_Mhp As Double
        Public OE_Mhtp As Double
        Public OE_Mhfp As Double
        Public OE_Qhp As Double
        Public fsOE_Syuukyoku1 As String
        Public fsOE_Syuukyoku2 As String


        Public OE_Mhu As Double
        Public OE_Mhtu As Double
        Public OE_Mhfu As Double
        Public OE_Qhu As Double

        Public fsOEu_Syuukyoku1 As String
        Public fsOEu_Syuukyoku2 As String


        ''' <summary>
        ''' The OH_ Doubles use the same suffixes: l has a single M/Q pair, while y, p and u each
        ''' have two pairs numbered 1 and 2.
        ''' </summary>
        Public OH_dMhl As Double
        Public OH_dQhl As Double

        Public OH_dMhy1 As Double
        Public OH_dQhy1 As Double
        Public OH_dMhy2 As Double
        Public OH_dQhy2 As Double


        Public OH_dMhp1 As Double
        Public OH_dQhp1 As Double
        Public OH_dMhp2 As Double
        Public OH_dQhp2 As Double

        Public OH_dMhu1 As Double
        Public OH_dQhu1 As Double
        Public OH_dMhu2 As Double
        Public OH_dQhu2 As Double

        Public sHantei As String

        ''' <summary>
        ''' There are seventeen result strings: J15 has two fields (U and U2), and J11 ends in _AL
        ''' instead of _NG.
        ''' </summary>
        Public J01_DD_NG As String
        Public J02_HFT_NG As String
        Public J03_RA_NG As String
        Public J04_H_NG As String
        Public J05_RT_NG As String
        Public J06_E_NG As String
        Public J07_LH_NG As String
        Public J08_LHK_NG As String
        Public J09_P_NG As String
        Public J10_PP_NG As String
        Public J11_JJ_AL As String
        Public J12_N_NG As String
        Public J13_L_NG As String
        Public J14_S_NG As String
        Public J15_U_NG As String
        Public J15_U2_NG As String
        Public J16_NA_NG As String


        Public fInsosei As Short
        Public dInsoE1 As Double
        Public dInsoE2 As Double

        ''' <summary>
        ''' The second set with the _S suffix repeats the first set's flag and X/Y Double pair.
        ''' </summary>
        Public fIdouJudge As Short
        Public dIdouX As Double
        Public dIdouY As Double
        Public fIdouJudge_S As Short
        Public dIdouX_S As Double
        Public dIdouY_S As Double

        ''' <summary>
        ''' The KT Doubles follow the OH_ layout: a single L pair, then numbered 1 and 2 pairs for
        ''' S, E and u.
        ''' </summary>
        Public dLMKT As Double
        Public dLQKT As Double

        Public dSMKT1 As Double
        Public dSQKT1 As Double
        Public dSMKT2 As Double
        Public dSQKT2 As Double

        Public dEMKT1 As Double
        Public dEQKT1 As Double
        Public dEMKT2 As Double
        Public dEQKT2 As Double

        Public duMKT1 As Double
        Public duQKT1 As Double
        Public duMKT2 As Double
        Public duQKT2 As Double

        ''' <summary>
        ''' The inp fields repeat the OH_ layout with the d dropped (l single; y, p and u paired),
        ''' next to the Integer nInpStress.
        ''' </summary>
        Public nInpStress As Integer

        Public inpMhl As Double
        Public inpQhl As Double

        Public inpMhy1 As Double
        Public inpMhy2 As Double

        Public inpQhy1 As Double
        Public inpQhy2 As Double

        Public inpMhp1 As Double
        Public inpMhp2 As Double

        Public inpQhp1 As Double
        Public inpQhp2 As Double

        Public inpMhu1 As Double
        Public inpMhu2 As Double

        Public inpQhu1 As Double
        Public inpQhu2 As Double

        Public strCSV As String

        Public sMuhoZone As String
        Public fFusaiyou As Boolean
        Public nMuhoType As Integer
        Public nMuho_Type1 As Integer
        Public nMuho_Type2 As Integer
        Public nMuho_Type3 As Integer
        Public sMuho_NG As String

        '   特殊リング '22.03.20
        Public isToku As Integer
        Public sToku As String
        '   特殊帯板選択　'23.06.15
        Public nTokuListNo As Integer
    End Structure

    ''' <summary>
    ''' nLine counts the entries of mLine. Each typeStrRCSV entry in turn holds two count-and-array
    ''' pairs of its own.
    ''' </summary>
    Structure typeRCSV
        Public f_bSJ As Integer

        Public nLine As Integer ' 最大行数
        Public mLine() As typeStrRCSV

    End Structure

    ''' <summary>
    ''' The string array and the comment array have separate counts, so one entry can hold a
    ''' different number of each.
    ''' </summary>
    Structure typeStrRCSV
        Public nStr As Integer
        Public mStr() As String

        Public nComment As Integer
        Public s___Comment() As String
    End Structure

    ''' <summary>
    ''' The four Short arrays have no sizes here, so each must be ReDim'd on its own and they may
    ''' end up with different lengths.
    ''' </summary>
    Structure typeTKai

        Public sKai As String   ' 'c'
        Public sKata As String  ' 'G'

        Public ZE() As Short
        Public ZN() As Short
        Public ZS() As Short
        Public TC() As Short   ' T,C

    End Structure

    Structure typeTeki

        Public nchkFA As Short
        Public nchkFB As Short
        Public nchkFC As Short
        Public nchkFD As Short
        Public dD_1500 As Double
        Public nindexd100 As Short
        Public nindexd600 As Short
        Public dd_100 As Double ' 中間補強帯板間隔
        Public dd_600 As Double '<= 600
        Public n2D As Short
        Public nD3 As Short
        Public dP_075 As Double
        Public dPP_30 As Double
        Public nSoseiN As Short
        Public nchkSoseiL As Short
        Public dSoseiL_01 As Double
        Public nchkSoseiD As Short
        Public dSoseiD_2 As Double
        Public dWarimasiMp As Double

        '補強リングＩランク強制判定用に追加
        Public nchkNoMp As Short
        Public nchkNoWeb As Short
        Public nchkP075 As Short
        '組立補強帯板の主軸方向に軸力を分担させる場合
        Public nchkG_7D18_D2 As Short	'限界状態
        Public nchkB_7D18_D2 As Short '許容応力度
        'メンテナンス性を考慮した組立補強ボルトサイズ製作
        Public nchkMp As Short

        ''' <summary>
        ''' Groups Short switches with the Double values named after them, such as nchkTugiteAlert
        ''' with dTugiteAlert.
        ''' </summary>
        Public nchkSonzaiWarimasi As Short
        Public nchkSaidaiMu As Short
        Public dZaitanMu As Double
        Public dRingMu As Double

        Public nchkTugiteAlert As Short
        Public nchkJJ_AL_Disp As Short
        Public dTugiteAlert As Double

        Public nchkEntyokuCanti As Short
        Public dEntyokuCantiG As Double
        Public dEntyokuL As Double
        Public dSosei_Add_0 As Double      '重複補剛帯板のｵﾌｾｯﾄ追加分
        Public nchkEntyokuHari As Short
        Public nchkGHari As Short		'限界状態設計法
        Public nchkBHari As Short     '許容応力度設計法
        Public nchkCHari As Short     '許容応力度設計法Ｃランク
        Public dEntyokuHariG As Double
        Public nchkEntyokuW5 As Short
        Public nchkTugiteKaburi As Short
        Public nchkSoseiMM As Short
        Public dSoseiMM_03 As Double

    End Structure


    Structure typeToku

        Public dKei As Double           '外径
        Public sKeiT As String
        Public sEda As String           '枝番
        Public dOutSize As Double       '10*240*4
        Public dRing_t As Double
        Public dRing_w As Double
        Public dRing_Fw As Double
        ''' <summary>
        ''' Ring1 and Ring2 each have an Integer nchk switch followed by t and w Doubles and a wt
        ''' min/max range.
        ''' </summary>
        Public nchkRing1 As Integer
        Public dRing1_t As Double
        Public dRing1_w As Double
        Public dRing1_wt_min As Double        '   3以上
        Public dRing1_wt_max As Double
        Public nchkRing2 As Integer
        Public dRing2_t As Double
        Public dRing2_w As Double
        Public dRing2_wt_min As Double        ' 20 on
        Public dRing2_wt_max As Double        ' 40 on
        ''' <summary>
        ''' Four Dan blocks follow, each with the same Kei plus wt_min/wt_max shape. Only Dan3 and
        ''' Dan4 get an nchkDSDan switch below.
        ''' </summary>
        Public dDan1_Kei As Double       '外径
        Public dDan1_wt_min As Double
        Public dDan1_wt_max As Double
        Public dDan2_Kei As Double       '外径
        Public dDan2_wt_min As Double
        Public dDan2_wt_max As Double
        Public dDan3_Kei As Double       '外径
        Public dDan3_wt_min As Double
        Public dDan3_wt_max As Double
        Public dDan4_Kei As Double       '外径
        Public dDan4_wt_min As Double
        Public dDan4_wt_max As Double
        Public nchkDSDan3 As Integer
        Public nchkDSDan4 As Integer
    End Structure

    ''' <summary>
    ''' Holds the Integer count n beside the unsized mTList of typeToku entries.
    ''' </summary>
    Structure typeTokuList
        Public n As Integer
        Public mTList() As typeToku
    End Structure

    ''' <summary>
    ''' Both counts here, and nTG, are Shorts. Each array is a separate reference that must be
    ''' ReDim'd before its elements can be set.
    ''' </summary>
    Structure typeTotal

        Public mKai() As typeTKai       ' 中管 最大10個
        Public nKai As Short           ' 中管 個数

        Public nToku As Short           ' 特注管 個数
        Public mToku() As typeTKai       ' 特注管 最大100個

        Public nTG As Short           ' 最大計算数

    End Structure

    ''' <summary>
    ''' This is the element type of typeH.mZone. dLh0 is declared after dLh6, but the field order
    ''' has no effect on how the fields are read by name.
    ''' </summary>
    Structure typeZ

        Public nNG As Short
        Public nCheck As Short

        Public dE1 As Double
        Public dE2 As Double

        Public dsE1 As Double
        Public dsE2 As Double

        Public dLh1 As Double
        Public dLh2 As Double
        Public dLh3 As Double
        Public dLh4 As Double
        Public dLh5 As Double
        Public dLh6 As Double
        Public dLh0 As Double

        Public fDev As Integer

    End Structure

    ''' <summary>
    ''' Holds the five path-part strings. It is nested three times in typeDOCS, and its fields are
    ''' repeated inline, without nesting, in typeDOC.
    ''' </summary>
    Structure type_DOC
        Public sFullPathName As String
        Public sFileName As String
        Public sDirectoryName As String

        Public sExt As String
        Public sWithourExt As String
    End Structure

End Module
