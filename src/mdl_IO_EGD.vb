Option Strict Off
Option Explicit On
Module mdl_IO_EGD
    ''' <summary>
    ''' Loads an .egd file into the module-level model in a fixed order. It computes the packed
    ''' format number first, then reads the MAIN settings, the beams with their rings, the optional
    ''' classification section and finally the special-order list. Later steps rely on earlier ones:
    ''' the beam loop reads mTeki, and the ring capacity tables use each beam's MFw, so this order
    ''' must be kept when adding keys.
    ''' </summary>
    Public Function Load_EGD(ByVal sFilename As String) As Short

        Dim n As Integer
        Dim c(2) As Char
        Dim i, j As Short
        ' Packed format number computed once from HEADER/VERSION. Every version test further down
        ' compares against it.
        Dim sFormatVer As Long
        Dim sBuffer As String
        Dim sSubDatas() As String
        Dim R As Integer
        Dim LF As Integer

        ' One 1024-character buffer is shared by every read in this function. Each result is
        ' copied out with ToString before the next GetPrivateProfileString call overwrites the
        ' buffer.
        Dim strBuff As New System.Text.StringBuilder(1024)

        ' Result is -1 until the end is reached, 1 when the file holds special-order rings outside
        ' option mode, and 0 on success.
        Load_EGD = -1

        ' VERSION is expected as four dot-separated integers, the form Write_EGD writes.
        R = GetPrivateProfileString("HEADER", "VERSION", "", strBuff, strBuff.Capacity, sFilename)
        sBuffer = strBuff.ToString
        sSubDatas = sBuffer.Split("."c)
        sFormatVer = (CDbl(sSubDatas(0)) * 10000) + (CDbl(sSubDatas(1)) * 1000) + (CDbl(sSubDatas(2)) * 10) + CDbl((sSubDatas(3)))


        ' A missing PROJECT key leaves an empty project name through the empty default.
        R = GetPrivateProfileString("MAIN", "PROJECT", "", strBuff, strBuff.Capacity, sFilename)
        With mInp
            .sProject = strBuff.ToString


        End With

        ' Must run before the beam loop. Files older than 33000 take each beam's dEntyokuHari_G
        ' from mTeki.dEntyokuHariG, which this call fills in.
        Sub_Tekiyou_Load(sFilename, sFormatVer)

        ' The default "TTT" splits into one element (UBound 0). A missing KANKYOU key therefore
        ' skips the block and leaves mKankyou unchanged.
        R = GetPrivateProfileString("MAIN", "KANKYOU", "TTT", strBuff, strBuff.Capacity, sFilename)
        sBuffer = strBuff.ToString
        sSubDatas = sBuffer.Split("|"c)

        ' At least 12 fields are needed, because field 11 is the highest one read. Write_EGD
        ' leaves fields 2-4 and 6-10 empty.
        If UBound(sSubDatas) > 10 Then
            With mKankyou
                ' Fields are positional. Val turns each one into a number and gives 0 for empty
                ' text.
                .nchkKAP = Val(sSubDatas(0))
                .nchkSType = Val(sSubDatas(1))
                ' An empty or missing field reads as 0 through Val and is taken as type 1.
                If .nchkSType = 0 Then .nchkSType = 1

                ' Field 2 is one of the fields Write_EGD leaves empty, so a file saved by it reads
                ' nchkPinHari back as 0.
                .nchkPinHari = Val(sSubDatas(2))
                .nchkbSJ = Val(sSubDatas(5))
                ' Field 11 sits after the run of empty fields 6-10 that Write_EGD writes after
                ' nchkbSJ.
                .nOptionRingF = Val(sSubDatas(11))
            End With
        End If

        '字土ハリ情報
        R = GetPrivateProfileString("HARI", "N", "", strBuff, strBuff.Capacity, sFilename)
        ' An absent N gives empty text, which Val turns into 0 beams.
        nHari = Val(strBuff.ToString)
        ' Arrays here are 1-based and index 0 is never filled. N = 0 leaves the loop empty.
        ReDim mHari(nHari)
        ' i is also reused later for the classification list and the special-order list, after
        ' this loop has finished.
        For i = 1 To nHari
            ' Each beam gets 40 zone slots (0 to 39), allocated fresh on every load.
            ReDim mHari(i).mZone(39)

            ' Beam keys are numbered from 1 with four digits, so beam 7 is read from HARI_0007,
            ' the same form Write_EGD writes.
            R = GetPrivateProfileString("HARI", "HARI_" & Format(i, "0000"), "", strBuff, strBuff.Capacity, sFilename)
            sBuffer = strBuff.ToString
            sSubDatas = sBuffer.Split("|"c)
            With mHari(i)
                ' Field 0 is the ring count. RING_ keys are read for 1 through this number further
                ' down.
                .nRing = Val(sSubDatas(0))
                With .inH
                    .sIDNO = sSubDatas(1)
                    .sFL = sSubDatas(2)
                    .stX = sSubDatas(3)
                    .stY = sSubDatas(4)
                    .sSign = sSubDatas(5)
                    .nSetugou = Val(sSubDatas(6))
                    ' The joint name is not stored in the file. It is rebuilt here from the joint
                    ' code in field 6.
                    .sSetugou = Get_sSetugou(.nSetugou)
                    .nchkW1 = Val(sSubDatas(7))
                    .dW1_Yukakajyuu = Val(sSubDatas(8))
                    .dW1_Futanhaba = Val(sSubDatas(9))
                    .nchkW2 = Val(sSubDatas(10))
                    .dW2_Tairyoku = Val(sSubDatas(11))
                    .nchkW3 = Val(sSubDatas(12))
                    .dW3_Tawami = Val(sSubDatas(13))
                    .nchkW4 = Val(sSubDatas(14))
                    .dW4_LQL = Val(sSubDatas(15))
                    .dW4_RQL = Val(sSubDatas(16))
                    .sMHariSize = sSubDatas(17)
                    ' MFw is the main strength. The ring loop later compares it with 235 to choose
                    ' a capacity table.
                    .MFw = Val(sSubDatas(18))
                    ' Flange strengths start equal to the web strengths. Only files of 20000 and
                    ' later overwrite them from fields 41-43.
                    .MFf = .MFw
                    .nchkLTan = Val(sSubDatas(19))
                    .sLHariSize = sSubDatas(20)
                    .LFw = Val(sSubDatas(21))
                    .LFf = .LFw
                    .nchkRTan = Val(sSubDatas(22))
                    .sRHariSize = sSubDatas(23)
                    .RFw = Val(sSubDatas(24))
                    .RFf = .RFw
                    ' iLS is stored as read, while the eight lengths in fields 26-33 each pass
                    ' through Round_2mm before being stored.
                    .iLS = Val(sSubDatas(25))
                    .iL1 = Round_2mm(Val(sSubDatas(26)))
                    .iL2 = Round_2mm(Val(sSubDatas(27)))
                    .iL3 = Round_2mm(Val(sSubDatas(28)))
                    .iL4 = Round_2mm(Val(sSubDatas(29)))
                    .iL5 = Round_2mm(Val(sSubDatas(30)))
                    .iL6 = Round_2mm(Val(sSubDatas(31)))
                    .iL7 = Round_2mm(Val(sSubDatas(32)))
                    .iL8 = Round_2mm(Val(sSubDatas(33)))
                    .nchkLNotSosei = Val(sSubDatas(34))
                    .nchkRNotSosei = Val(sSubDatas(35))
                    ' An empty classification index is derived from the joint code instead.
                    If sSubDatas(36) <> "" Then
                        .indexSyubetu = Val(sSubDatas(36))
                    Else
                        .indexSyubetu = Get_indexSyubetu(.nSetugou)
                    End If
                    ' An empty dW0 field loads as 60.
                    If sSubDatas(37) <> "" Then
                        .dW0 = Val(sSubDatas(37))
                    Else
                        .dW0 = 60
                    End If
                    ' Field 38 is the last field that every format version carries.
                    .nchkW5_1 = Val(sSubDatas(38))

                    ' Files before 20000 end at field 38. Fillet sizes default to "13", flange
                    ' strengths copy the web values, and the hybrid flag is off. Fields 39 and 40
                    ' are not read in either branch.
                    If sFormatVer < 20000 Then
                        .MFf = .MFw
                        .LFf = .LFw
                        .RFf = .RFw
                        .sMFillet = "13"
                        .sLFillet = "13"
                        .sRFillet = "13"
                        .nchkHybrid = 0
                    Else
                        ' In a 20000-or-later line, Write_EGD leaves fields 39 and 40 empty, so
                        ' the flange strengths start at field 41.
                        .MFf = Val(sSubDatas(41))
                        .LFf = Val(sSubDatas(42))
                        .RFf = Val(sSubDatas(43))
                        .sMFillet = sSubDatas(44)
                        .sLFillet = sSubDatas(45)
                        .sRFillet = sSubDatas(46)
                        .nchkHybrid = Val(sSubDatas(47))
                        ' The axial force flag and value, fields 48 and 49, are read for every
                        ' file of format 20000 or later.
                        .nchkJikuForce = Val(sSubDatas(48))
                        .dJikuForce = Val(sSubDatas(49))
                        ' Fields 50 and 51 exist from format 31400. For older files these two
                        ' members keep the defaults that the ReDim of mHari gave the element at
                        ' the top of the load.
                        If sFormatVer >= 31400 Then
                            .dTotalStress_01 = Val(sSubDatas(50))
                            .nchkW0 = Val(sSubDatas(51))
                        End If
                        ' Below 33000 the beam has no stored value, so it inherits the current
                        ' setting from mTeki.
                        If sFormatVer >= 33000 Then
                            .dEntyokuHari_G = Val(sSubDatas(52))
                        Else
                            .dEntyokuHari_G = mTeki.dEntyokuHariG
                        End If
                    End If
                End With
                ' Runs only after every .inH field, including the version-dependent ones, has been
                ' filled.
                mHari(i).iL0 = Calc_iL0(.inH)
                ' ReDim without Preserve clears every ring. Fields a given format does not carry
                ' keep the element defaults.
                ReDim .mRing(.nRing)
                ' j counts rings from 1 to nRing. An nRing of 0 skips the ring block and leaves
                ' only element 0.
                For j = 1 To .nRing
                    ' Ring keys combine a four-digit beam number and a three-digit ring number, so
                    ' ring 2 of beam 7 is read from RING_0007_002.
                    R = GetPrivateProfileString("HARI", "RING_" & Format(i, "0000") & "_" & Format(j, "000"), "", strBuff, strBuff.Capacity, sFilename)
                    sBuffer = strBuff.ToString
                    sSubDatas = sBuffer.Split("|"c)
                    ' LF is the last field index. It guards fields that only newer files carry (6,
                    ' 29 and 30).
                    LF = UBound(sSubDatas)
                    With .mRing(j)
                        .sRingNo = sSubDatas(0)
                        ' d is rounded before anything else uses it, so the table keys built below
                        ' come from the rounded value.
                        .d = Round_2M(Val(sSubDatas(1)))
                        ' d_KAP starts equal to the rounded diameter.
                        .d_KAP = .d
                        ' Lh and E pass through the same rounding as d.
                        .Lh = Round_2M(Val(sSubDatas(2)))
                        .E = Round_2M(Val(sSubDatas(3)))
                        ' An empty field leaves n_SType at its default rather than forcing 0.
                        If sSubDatas(4) <> "" Then
                            .n_SType = Val(sSubDatas(4))
                        End If
                        If sSubDatas(5) <> "" Then
                            ' Write_EGD stores this flag as CStr of a Boolean, so it reads back
                            ' through CBool.
                            .fFusaiyou = CBool(sSubDatas(5))
                        End If
                        If LF >= 6 Then
                            .s_RingType = sSubDatas(6)
                        End If
                        ' Files before 20020 carry no stress data. All three directional
                        ' capacities come from the force table, keyed by d*1000 plus a direction
                        ' suffix; d = 0.25 gives keys "250ZE", "250ZN" and "250ZS". A main
                        ' strength MFw of exactly 235 uses the F235 table, and every other value
                        ' uses the general one. All option flags and stress inputs are reset to 0.
                        If sFormatVer < 20020 Then
                            '応力検定なし
                            Select Case mHari(i).inH.MFw
                                ' Only an MFw of exactly 235 selects the F235 table. Values such
                                ' as 235.5 or 325 fall to the general table.
                                Case 235
                                    .F_DefE = mDefF.F235_DefF(Get_DNS(CStr(.d * 1000) & "ZE"))
                                    .F_DefN = mDefF.F235_DefF(Get_DNS(CStr(.d * 1000) & "ZN"))
                                    .F_DefS = mDefF.F235_DefF(Get_DNS(CStr(.d * 1000) & "ZS"))
                                Case Else
                                    .F_DefE = mDefF.F_DefF(Get_DNS(CStr(.d * 1000) & "ZE"))
                                    .F_DefN = mDefF.F_DefF(Get_DNS(CStr(.d * 1000) & "ZN"))
                                    .F_DefS = mDefF.F_DefF(Get_DNS(CStr(.d * 1000) & "ZS"))
                            End Select
                            .n_OpE = 0
                            .n_OpN = 0
                            .n_OpS = 0
                            .nInpStress = 0
                            .inpMhl = 0
                            .inpQhl = 0
                            .inpMhy1 = 0
                            .inpMhy2 = 0
                            .inpQhy1 = 0
                            .inpQhy2 = 0
                            .inpMhp1 = 0
                            .inpMhp2 = 0
                            .inpQhp1 = 0
                            .inpQhp2 = 0
                            .inpMhu1 = 0
                            .inpMhu2 = 0
                            .inpQhu1 = 0
                            .inpQhu2 = 0
                        ElseIf sFormatVer < 30000 Then
                            .F_DefN = Val(sSubDatas(8))
                            .F_DefS = Val(sSubDatas(9))
                            .n_OpN = Val(sSubDatas(10))
                            .n_OpS = Val(sSubDatas(11))
                            ' A stored capacity of 0 means none was entered. The table value is
                            ' taken instead, and the matching option flag is cleared so the two
                            ' stay consistent.
                            If .F_DefN = 0 Then
                                Select Case mHari(i).inH.MFw
                                    Case 235
                                        .F_DefN = mDefF.F235_DefF(Get_DNS(CStr(.d * 1000) & "ZN"))
                                    Case Else
                                        .F_DefN = mDefF.F_DefF(Get_DNS(CStr(.d * 1000) & "ZN"))
                                End Select
                                .n_OpN = 0
                            End If
                            ' Same fallback as for N. An empty or zero S capacity takes the table
                            ' value and clears n_OpS.
                            If .F_DefS = 0 Then
                                Select Case mHari(i).inH.MFw
                                    Case 235
                                        .F_DefS = mDefF.F235_DefF(Get_DNS(CStr(.d * 1000) & "ZS"))
                                    Case Else
                                        .F_DefS = mDefF.F_DefF(Get_DNS(CStr(.d * 1000) & "ZS"))
                                End Select
                                .n_OpS = 0
                            End If
                            ' Field 14 and the eleven stress inputs in fields 15-24 sit at the
                            ' same positions in every layout from 20020 on.
                            .nInpStress = Val(sSubDatas(14))
                            .inpMhl = Val(sSubDatas(15))
                            .inpQhl = Val(sSubDatas(16))
                            .inpMhy1 = Val(sSubDatas(17))
                            .inpMhy2 = Val(sSubDatas(18))
                            .inpQhy1 = Val(sSubDatas(19))
                            .inpQhy2 = Val(sSubDatas(20))
                            .inpMhp1 = Val(sSubDatas(21))
                            .inpMhp2 = Val(sSubDatas(22))
                            .inpQhp1 = Val(sSubDatas(23))
                            .inpQhp2 = Val(sSubDatas(24))
                        ElseIf sFormatVer < 33180 Then
                            .F_DefE = Val(sSubDatas(8))
                            .F_DefN = Val(sSubDatas(9))
                            .F_DefS = Val(sSubDatas(10))
                            .n_OpE = Val(sSubDatas(11))
                            .n_OpN = Val(sSubDatas(12))
                            .n_OpS = Val(sSubDatas(13))
                            ' Each direction falls back on its own. With F_DefE 0 and F_DefN 12 in
                            ' the file, only E is taken from the table, and N keeps 12 along with
                            ' its option flag.
                            If .F_DefE = 0 Then
                                Select Case mHari(i).inH.MFw
                                    Case 235
                                        .F_DefE = mDefF.F235_DefF(Get_DNS(CStr(.d * 1000) & "ZE"))
                                    Case Else
                                        .F_DefE = mDefF.F_DefF(Get_DNS(CStr(.d * 1000) & "ZE"))
                                End Select
                                .n_OpE = 0
                            End If
                            If .F_DefN = 0 Then
                                Select Case mHari(i).inH.MFw
                                    Case 235
                                        .F_DefN = mDefF.F235_DefF(Get_DNS(CStr(.d * 1000) & "ZN"))
                                    Case Else
                                        .F_DefN = mDefF.F_DefF(Get_DNS(CStr(.d * 1000) & "ZN"))
                                End Select
                                .n_OpN = 0
                            End If
                            If .F_DefS = 0 Then
                                Select Case mHari(i).inH.MFw
                                    Case 235
                                        .F_DefS = mDefF.F235_DefF(Get_DNS(CStr(.d * 1000) & "ZS"))
                                    Case Else
                                        .F_DefS = mDefF.F_DefF(Get_DNS(CStr(.d * 1000) & "ZS"))
                                End Select
                                .n_OpS = 0
                            End If
                            .nInpStress = Val(sSubDatas(14))
                            .inpMhl = Val(sSubDatas(15))
                            .inpQhl = Val(sSubDatas(16))
                            .inpMhy1 = Val(sSubDatas(17))
                            .inpMhy2 = Val(sSubDatas(18))
                            .inpQhy1 = Val(sSubDatas(19))
                            .inpQhy2 = Val(sSubDatas(20))
                            .inpMhp1 = Val(sSubDatas(21))
                            .inpMhp2 = Val(sSubDatas(22))
                            .inpQhp1 = Val(sSubDatas(23))
                            .inpQhp2 = Val(sSubDatas(24))
                            ' In this layout the special-order fields follow the stress inputs
                            ' directly, at fields 25-27. Format 33180 and later hold inpMhu1 to
                            ' inpQhu2 there instead and move the special-order data to fields
                            ' 29-31.
                            .isToku = Val(sSubDatas(25))
                            .sToku = sSubDatas(26)
                            .nTokuListNo = Val(sSubDatas(27))
                        Else
                            .F_DefE = Val(sSubDatas(8))
                            .F_DefN = Val(sSubDatas(9))
                            .F_DefS = Val(sSubDatas(10))
                            .n_OpE = Val(sSubDatas(11))
                            .n_OpN = Val(sSubDatas(12))
                            .n_OpS = Val(sSubDatas(13))
                            If .F_DefE = 0 Then
                                Select Case mHari(i).inH.MFw
                                    Case 235
                                        .F_DefE = mDefF.F235_DefF(Get_DNS(CStr(.d * 1000) & "ZE"))
                                    Case Else
                                        .F_DefE = mDefF.F_DefF(Get_DNS(CStr(.d * 1000) & "ZE"))
                                End Select
                                .n_OpE = 0
                            End If
                            If .F_DefN = 0 Then
                                Select Case mHari(i).inH.MFw
                                    Case 235
                                        .F_DefN = mDefF.F235_DefF(Get_DNS(CStr(.d * 1000) & "ZN"))
                                    Case Else
                                        .F_DefN = mDefF.F_DefF(Get_DNS(CStr(.d * 1000) & "ZN"))
                                End Select
                                .n_OpN = 0
                            End If
                            If .F_DefS = 0 Then
                                Select Case mHari(i).inH.MFw
                                    Case 235
                                        .F_DefS = mDefF.F235_DefF(Get_DNS(CStr(.d * 1000) & "ZS"))
                                    Case Else
                                        .F_DefS = mDefF.F_DefF(Get_DNS(CStr(.d * 1000) & "ZS"))
                                End Select
                                .n_OpS = 0
                            End If
                            ' Fields 14-24 sit as in the older layouts, then four more stress
                            ' inputs follow in fields 25-28.
                            .nInpStress = Val(sSubDatas(14))
                            .inpMhl = Val(sSubDatas(15))
                            .inpQhl = Val(sSubDatas(16))
                            .inpMhy1 = Val(sSubDatas(17))
                            .inpMhy2 = Val(sSubDatas(18))
                            .inpQhy1 = Val(sSubDatas(19))
                            .inpQhy2 = Val(sSubDatas(20))
                            .inpMhp1 = Val(sSubDatas(21))
                            .inpMhp2 = Val(sSubDatas(22))
                            .inpQhp1 = Val(sSubDatas(23))
                            .inpQhp2 = Val(sSubDatas(24))
                            .inpMhu1 = Val(sSubDatas(25))
                            .inpMhu2 = Val(sSubDatas(26))
                            .inpQhu1 = Val(sSubDatas(27))
                            .inpQhu2 = Val(sSubDatas(28))
                            ' isToku and sToku are read only when the line is long enough.
                            ' nTokuListNo at field 31 is read in every case.
                            If LF >= 29 Then
                                .isToku = Val(sSubDatas(29))
                            End If
                            If LF >= 30 Then
                                .sToku = sSubDatas(30)
                            End If
                            ' Write_EGD puts nTokuListNo at field 31 and follows it with three
                            ' empty fields.
                            .nTokuListNo = Val(sSubDatas(31))
                        End If
                    End With
                Next
                ' Ring data must be complete before Calc_iH. The three Get_Hari_Size calls must
                ' also follow it, with Calc_W1234 last, since it comes after the sizes are set.
                Call Calc_iH(mHari(i))
                ' Slot 0 of the beam always takes the main beam size.
                Call Get_Hari_Size(mHari(i), 0, .inH.sMHariSize)
                ' An empty left or right size falls back to the main beam size. Slot 1 takes the
                ' left size and slot 2 the right.
                If .inH.sLHariSize = "" Then
                    Call Get_Hari_Size(mHari(i), 1, .inH.sMHariSize)
                Else
                    Call Get_Hari_Size(mHari(i), 1, .inH.sLHariSize)
                End If
                If .inH.sRHariSize = "" Then
                    Call Get_Hari_Size(mHari(i), 2, .inH.sMHariSize)
                Else
                    Call Get_Hari_Size(mHari(i), 2, .inH.sRHariSize)
                End If
                Call Calc_W1234(mHari(i))
            End With
        Next

        ' Write_EGD writes this section only when both fLogin and fSetMuhokyou are true. A missing
        ' section leaves mMuhokyou untouched.
        R = GetPrivateProfileString("M_KUBUN", "MUHOKYOU", "", strBuff, strBuff.Capacity, sFilename)
        ' The section is optional. The empty default means it was not written, and the whole
        ' classification load is skipped.
        sBuffer = strBuff.ToString

        If sBuffer <> "" Then
            sSubDatas = sBuffer.Split("|"c)
            ' A line from Write_EGD has 17 fields (UBound 16), so it passes this check. A shorter
            ' line skips the type rows and the member list as well.
            If UBound(sSubDatas) > 10 Then
                ' mMuhokyou holds the classification flags, the twelve reinforcement-type rows and
                ' the per-member list read below.
                With mMuhokyou
                ' Field 0 holds fLogin on write but is not read back; only field 1 is used.
                .fSetMuhokyou = CBool(Val(sSubDatas(1)))

                ' Marks the classification list as loaded from the file whenever this section is
                ' present.
                .fSetFirstMuList = True

                '補強区分読み込み
                '============================
                '0
                R = GetPrivateProfileString("M_KUBUN", "HOKYOU_TYPE_-", "－|0|大梁/剛-剛|0|無補強|補強|不可|1||||", strBuff, strBuff.Capacity, sFilename)
                ' When a HOKYOU_TYPE key is missing, its default string supplies a full row in the
                ' same 12-field layout Write_EGD uses. The on flag in that default is 1 for rows －
                ' and A and 0 for rows B onward.
                sBuffer = strBuff.ToString
                sSubDatas = sBuffer.Split("|"c)
                ' The type rows start at index 0, unlike the 1-based beam, member and
                ' special-order arrays.
                With .mHokyouType(0)
                    .sSign = sSubDatas(0)
                    ' Field 1 repeats the row index, running from 0 for row － to 11 for row K.
                    .nID_nSign = Val(sSubDatas(1))
                    .sHoSetugou_6 = sSubDatas(2)
                    .nHoSetugou_6 = Val(sSubDatas(3))
                    .sHoType_1 = sSubDatas(4)
                    .sHoType_2 = sSubDatas(5)
                    .sHoType_3 = sSubDatas(6)
                    ' Field 7 is the on flag. Fields 8-11 are padding and are not read.
                    .fOnOff = Val(sSubDatas(7))
                End With

                '1
                R = GetPrivateProfileString("M_KUBUN", "HOKYOU_TYPE_A", "A|1|大梁/剛-剛|0|無補強|補強|不可|1||||", strBuff, strBuff.Capacity, sFilename)
                sBuffer = strBuff.ToString
                sSubDatas = sBuffer.Split("|"c)
                ' Row A. Write_EGD stores 1 as its on flag regardless of fOnOff, so after a save
                ' and load this row's fOnOff is 1.
                With .mHokyouType(1)
                    .sSign = sSubDatas(0)
                    .nID_nSign = Val(sSubDatas(1))
                    .sHoSetugou_6 = sSubDatas(2)
                    .nHoSetugou_6 = Val(sSubDatas(3))
                    .sHoType_1 = sSubDatas(4)
                    .sHoType_2 = sSubDatas(5)
                    .sHoType_3 = sSubDatas(6)
                    .fOnOff = Val(sSubDatas(7))
                End With

                '2
                R = GetPrivateProfileString("M_KUBUN", "HOKYOU_TYPE_B", "B|2|大梁/剛-剛|0|無補強|補強|不可|0||||", strBuff, strBuff.Capacity, sFilename)
                sBuffer = strBuff.ToString
                sSubDatas = sBuffer.Split("|"c)
                ' Rows B to K repeat the same eight reads. Only the key letter, the row index and
                ' the default on flag differ.
                With .mHokyouType(2)
                    .sSign = sSubDatas(0)
                    .nID_nSign = Val(sSubDatas(1))
                    .sHoSetugou_6 = sSubDatas(2)
                    .nHoSetugou_6 = Val(sSubDatas(3))
                    .sHoType_1 = sSubDatas(4)
                    .sHoType_2 = sSubDatas(5)
                    .sHoType_3 = sSubDatas(6)
                    .fOnOff = Val(sSubDatas(7))
                End With

                '3
                R = GetPrivateProfileString("M_KUBUN", "HOKYOU_TYPE_C", "C|3|大梁/剛-剛|0|無補強|補強|不可|0||||", strBuff, strBuff.Capacity, sFilename)
                sBuffer = strBuff.ToString
                sSubDatas = sBuffer.Split("|"c)
                With .mHokyouType(3)
                    .sSign = sSubDatas(0)
                    .nID_nSign = Val(sSubDatas(1))
                    .sHoSetugou_6 = sSubDatas(2)
                    .nHoSetugou_6 = Val(sSubDatas(3))
                    .sHoType_1 = sSubDatas(4)
                    .sHoType_2 = sSubDatas(5)
                    .sHoType_3 = sSubDatas(6)
                    .fOnOff = Val(sSubDatas(7))
                End With

                '4
                R = GetPrivateProfileString("M_KUBUN", "HOKYOU_TYPE_D", "D|4|大梁/剛-剛|0|無補強|補強|不可|0||||", strBuff, strBuff.Capacity, sFilename)
                sBuffer = strBuff.ToString
                sSubDatas = sBuffer.Split("|"c)
                With .mHokyouType(4)
                    .sSign = sSubDatas(0)
                    .nID_nSign = Val(sSubDatas(1))
                    .sHoSetugou_6 = sSubDatas(2)
                    .nHoSetugou_6 = Val(sSubDatas(3))
                    .sHoType_1 = sSubDatas(4)
                    .sHoType_2 = sSubDatas(5)
                    .sHoType_3 = sSubDatas(6)
                    .fOnOff = Val(sSubDatas(7))
                End With

                '5
                R = GetPrivateProfileString("M_KUBUN", "HOKYOU_TYPE_E", "E|5|大梁/剛-剛|0|無補強|補強|不可|0||||", strBuff, strBuff.Capacity, sFilename)
                sBuffer = strBuff.ToString
                sSubDatas = sBuffer.Split("|"c)
                With .mHokyouType(5)
                    .sSign = sSubDatas(0)
                    .nID_nSign = Val(sSubDatas(1))
                    .sHoSetugou_6 = sSubDatas(2)
                    .nHoSetugou_6 = Val(sSubDatas(3))
                    .sHoType_1 = sSubDatas(4)
                    .sHoType_2 = sSubDatas(5)
                    .sHoType_3 = sSubDatas(6)
                    .fOnOff = Val(sSubDatas(7))
                End With

                '6
                R = GetPrivateProfileString("M_KUBUN", "HOKYOU_TYPE_F", "F|6|大梁/剛-剛|0|無補強|補強|不可|0||||", strBuff, strBuff.Capacity, sFilename)
                sBuffer = strBuff.ToString
                sSubDatas = sBuffer.Split("|"c)
                With .mHokyouType(6)
                    .sSign = sSubDatas(0)
                    .nID_nSign = Val(sSubDatas(1))
                    .sHoSetugou_6 = sSubDatas(2)
                    .nHoSetugou_6 = Val(sSubDatas(3))
                    .sHoType_1 = sSubDatas(4)
                    .sHoType_2 = sSubDatas(5)
                    .sHoType_3 = sSubDatas(6)
                    .fOnOff = Val(sSubDatas(7))
                End With

                '7
                R = GetPrivateProfileString("M_KUBUN", "HOKYOU_TYPE_G", "G|7|大梁/剛-剛|0|無補強|補強|不可|0||||", strBuff, strBuff.Capacity, sFilename)
                sBuffer = strBuff.ToString
                sSubDatas = sBuffer.Split("|"c)
                With .mHokyouType(7)
                    .sSign = sSubDatas(0)
                    .nID_nSign = Val(sSubDatas(1))
                    .sHoSetugou_6 = sSubDatas(2)
                    .nHoSetugou_6 = Val(sSubDatas(3))
                    .sHoType_1 = sSubDatas(4)
                    .sHoType_2 = sSubDatas(5)
                    .sHoType_3 = sSubDatas(6)
                    .fOnOff = Val(sSubDatas(7))
                End With

                '8
                R = GetPrivateProfileString("M_KUBUN", "HOKYOU_TYPE_H", "H|8|大梁/剛-剛|0|無補強|補強|不可|0||||", strBuff, strBuff.Capacity, sFilename)
                sBuffer = strBuff.ToString
                sSubDatas = sBuffer.Split("|"c)
                With .mHokyouType(8)
                    .sSign = sSubDatas(0)
                    .nID_nSign = Val(sSubDatas(1))
                    .sHoSetugou_6 = sSubDatas(2)
                    .nHoSetugou_6 = Val(sSubDatas(3))
                    .sHoType_1 = sSubDatas(4)
                    .sHoType_2 = sSubDatas(5)
                    .sHoType_3 = sSubDatas(6)
                    .fOnOff = Val(sSubDatas(7))
                End With

                '9
                R = GetPrivateProfileString("M_KUBUN", "HOKYOU_TYPE_I", "I|9|大梁/剛-剛|0|無補強|補強|不可|0||||", strBuff, strBuff.Capacity, sFilename)
                sBuffer = strBuff.ToString
                sSubDatas = sBuffer.Split("|"c)
                With .mHokyouType(9)
                    .sSign = sSubDatas(0)
                    .nID_nSign = Val(sSubDatas(1))
                    .sHoSetugou_6 = sSubDatas(2)
                    .nHoSetugou_6 = Val(sSubDatas(3))
                    .sHoType_1 = sSubDatas(4)
                    .sHoType_2 = sSubDatas(5)
                    .sHoType_3 = sSubDatas(6)
                    .fOnOff = Val(sSubDatas(7))
                End With

                '10
                R = GetPrivateProfileString("M_KUBUN", "HOKYOU_TYPE_J", "J|10|大梁/剛-剛|0|無補強|補強|不可|0||||", strBuff, strBuff.Capacity, sFilename)
                sBuffer = strBuff.ToString
                sSubDatas = sBuffer.Split("|"c)
                With .mHokyouType(10)
                    .sSign = sSubDatas(0)
                    .nID_nSign = Val(sSubDatas(1))
                    .sHoSetugou_6 = sSubDatas(2)
                    .nHoSetugou_6 = Val(sSubDatas(3))
                    .sHoType_1 = sSubDatas(4)
                    .sHoType_2 = sSubDatas(5)
                    .sHoType_3 = sSubDatas(6)
                    .fOnOff = Val(sSubDatas(7))
                End With

                '11
                R = GetPrivateProfileString("M_KUBUN", "HOKYOU_TYPE_K", "K|11|大梁/剛-剛|0|無補強|補強|不可|0||||", strBuff, strBuff.Capacity, sFilename)
                sBuffer = strBuff.ToString
                sSubDatas = sBuffer.Split("|"c)
                With .mHokyouType(11)
                    .sSign = sSubDatas(0)
                    .nID_nSign = Val(sSubDatas(1))
                    .sHoSetugou_6 = sSubDatas(2)
                    .nHoSetugou_6 = Val(sSubDatas(3))
                    .sHoType_1 = sSubDatas(4)
                    .sHoType_2 = sSubDatas(5)
                    .sHoType_3 = sSubDatas(6)
                    .fOnOff = Val(sSubDatas(7))
                End With

                ' GetPrivateProfileInt returns the given default when the key is absent, so older
                ' files get 0, 1, 2, 3, 5 and 10.
                .nIndex_D1 = GetPrivateProfileInt("M_KUBUN", "IDXMIN_D1", 0, sFilename)
                .nIndex_D2 = GetPrivateProfileInt("M_KUBUN", "IDXMIN_D2", 1, sFilename)
                .nIndex_D3 = GetPrivateProfileInt("M_KUBUN", "IDXMIN_D3", 2, sFilename)
                .nIndex_D4 = GetPrivateProfileInt("M_KUBUN", "IDXMIN_D4", 3, sFilename)
                .nIndex_D5 = GetPrivateProfileInt("M_KUBUN", "IDXMIN_D5", 5, sFilename)
                .nIndex_D6 = GetPrivateProfileInt("M_KUBUN", "IDXMIN_D6", 10, sFilename)

                ' 1.5 and 1.0 are passed as the fallback values for P150 and PD, in the same way
                ' as the integer defaults above.
                .dP_150 = GetPrivateProfileDbl("M_KUBUN", "P150", 1.5, sFilename)

                .dP_D = GetPrivateProfileDbl("M_KUBUN", "PD", 1.0, sFilename)

                'データ数
                R = GetPrivateProfileString("M_KUBUN", "N", "", strBuff, strBuff.Capacity, sFilename)
                ' An absent N gives 0 entries through Val.
                .nMu = Val(strBuff.ToString)
                ' 1-based like the beam list. N missing or 0 leaves only index 0.
                ReDim .mMuList(.nMu)

                ' Reuses i, which the beam loop above has finished with.
                For i = 1 To .nMu
                    With .mMuList(i)
                        ' The four-digit key must match the Format used in Write_EGD.
                        R = GetPrivateProfileString("M_KUBUN", "MULIST_" & Format(i, "0000"), "", strBuff, strBuff.Capacity, sFilename)
                        sBuffer = strBuff.ToString
                        ' Each row carries 13 used fields, 0 to 12, followed by six empty ones
                        ' that Write_EGD appends.
                        sSubDatas = sBuffer.Split("|"c)
                        '0=.sMuSign
                        .sMuSign = sSubDatas(0)
                        '1=.sMuFL
                        .sMuFL = sSubDatas(1)
                        '2=.sMuSetugou
                        .sMuSetugou_19 = sSubDatas(2)
                        '3=.nMuSetugou
                        .nMuSetugou_19 = Val(sSubDatas(3))
                        '4=.nMuSyubetu
                        .nMuSyubetu_3 = Val(sSubDatas(4))

                        '5=.ret_Setugou
                        .ret_Setugou_6 = Val(sSubDatas(5))

                        '6=.sMuHokyouType_AK
                        .sMuHokyouType_AK = sSubDatas(6)
                        '7=.nMuHokyouType
                        .nMuHokyouType = Val(sSubDatas(7))

                        '8=.nR1
                        .nR1 = Val(sSubDatas(8))
                        '9=.nR2
                        .nR2 = Val(sSubDatas(9))
                        '10=.nR3
                        .nR3 = Val(sSubDatas(10))

                        '11=.fHanch
                        .fHanch = Val(sSubDatas(11))

                        '12=.fNotMatch
                        .fNotMatch = Val(sSubDatas(12))
                    End With
                Next
                End With
            End If
        End If

        ' Write_EGD always writes this section, with TOKU=0 when there are no special-order rings.
        ' That value skips the block.
        R = GetPrivateProfileString("特注設定", "TOKU", "", strBuff, strBuff.Capacity, sFilename)
        ' An absent section gives empty text and skips the whole block. A present value must be
        ' numeric, because CInt converts it.
        If strBuff.ToString <> "" Then
            Dim n_Toku As Integer
            n_Toku = CInt(strBuff.ToString)
            ' By the time this check runs, the beams and classification table are already in the
            ' globals. Returning 1 here does not undo them.
            If n_Toku > 0 Then
                '特注リングが含まれている場合
                With mKankyou
                    ' Special-order rings load only when nOptionON is 1. Otherwise the function
                    ' returns 1 and the special-order list is left as it was.
                    If .nOptionON <> 1 Then
                        Dim sMsg As String
                        sMsg = "特注リングが含まれているので通常モードでは読み込みできません。"
                        ' The dialog offers OK and Cancel, but its result is not read, so both
                        ' buttons lead to the return of 1 below.
                        MsgBox(sMsg, MsgBoxStyle.OKCancel + MsgBoxStyle.Question + MsgBoxStyle.Critical, "egdデータ読み込み")
                        Load_EGD = 1
                        Exit Function
                    Else
                        ' Loading special-order rings also turns the special-order option on.
                        If .fOpt_Tokutyuu = False Then .fOpt_Tokutyuu = True

                    End If
                End With
                ' The list is rebuilt from scratch. .n takes the file's count, and the ReDim drops
                ' any earlier entries.
                With mTokuList
                    .n = n_Toku
                    ReDim .mTList(.n)
                    For i = 1 To .n
                        ' Two-digit keys, TOKU_01 onward, matching Write_EGD.
                        R = GetPrivateProfileString("特注設定", "TOKU_" & Format(i, "00"), "", strBuff, strBuff.Capacity, sFilename)
                        sBuffer = strBuff.ToString
                        sSubDatas = sBuffer.Split("|"c)
                        With .mTList(i)
                            .dKei = Val(sSubDatas(0))
                            .sKeiT = sSubDatas(1)
                            .sEda = sSubDatas(2)
                            .dOutSize = Val(sSubDatas(3))
                            .dRing_t = Val(sSubDatas(4))
                            .dRing_w = Val(sSubDatas(5))
                            .nchkRing1 = Val(sSubDatas(6))
                            .dRing1_t = Val(sSubDatas(7))
                            .dRing1_w = Val(sSubDatas(8))
                            .dRing1_wt_min = CDbl(sSubDatas(9))
                            .dRing1_wt_max = Val(sSubDatas(10))
                            ' nchkRing2 receives the field text directly. With Option Strict Off
                            ' the conversion to the member's type happens implicitly.
                            .nchkRing2 = sSubDatas(11)
                            .dRing2_t = Val(sSubDatas(12))
                            .dRing2_w = Val(sSubDatas(13))
                            .dRing2_wt_min = Val(sSubDatas(14))
                            .dRing2_wt_max = Val(sSubDatas(15))
                            .dDan1_Kei = Val(sSubDatas(16))
                            .dDan1_wt_min = Val(sSubDatas(17))
                            .dDan1_wt_max = Val(sSubDatas(18))
                            .dDan2_Kei = Val(sSubDatas(19))
                            .dDan2_wt_min = Val(sSubDatas(20))
                            .dDan2_wt_max = Val(sSubDatas(21))
                            .dRing_Fw = Val(sSubDatas(22))

                            ' Stepped-diameter levels 3 and 4 (fields 23-30) exist only from
                            ' format 32000. Older files keep the zero defaults from the ReDim.
                            If sFormatVer >= 32000 Then
                                .nchkDSDan3 = Val(sSubDatas(23))
                                .dDan3_Kei = Val(sSubDatas(24))
                                .dDan3_wt_min = Val(sSubDatas(25))
                                .dDan3_wt_max = Val(sSubDatas(26))
                                .nchkDSDan4 = Val(sSubDatas(27))
                                .dDan4_Kei = Val(sSubDatas(28))
                                .dDan4_wt_min = Val(sSubDatas(29))
                                .dDan4_wt_max = Val(sSubDatas(30))
                            End If
                        End With
                    Next
                End With
            End If
        End If
        ' Reached only when the load runs to the end without taking the early exit for
        ' special-order rings.
        Load_EGD = 0
        iH = Nothing
    End Function
    ''' <summary>
    ''' Fills mTeki from TEKIYOU, TEKIYOU3, TEKIYOU4 and TEKIYOU5 in the MAIN section. Each block
    ''' reads only when its line has enough fields.
    ''' </summary>
    Sub Sub_Tekiyou_Load(ByVal sFilename As String, ByVal nDataVersion As Long)
        Dim R As Integer
        Dim strBuff As New System.Text.StringBuilder(1024)
        Dim sBuffer As String
        Dim sSubDatas() As String
        Dim nObj As Integer

        ' The "TTT" default splits to UBound 0. When TEKIYOU is missing, mTeki keeps its current
        ' values, since there is no default branch.
        R = GetPrivateProfileString("MAIN", "TEKIYOU", "TTT", strBuff, strBuff.Capacity, sFilename)
        sBuffer = strBuff.ToString
        sSubDatas = sBuffer.Split("|"c)
        ' Write_EGD writes 23 values plus an empty trailing field here.
        If UBound(sSubDatas) > 16 Then
            With mTeki
                ' Fields 0-3 are the four check flags that Sub_Tekiyou_Write puts first.
                .nchkFA = Val(sSubDatas(0))
                .nchkFB = Val(sSubDatas(1))
                .nchkFC = Val(sSubDatas(2))
                .nchkFD = Val(sSubDatas(3))

                ' Fields 4-16 are numeric settings, in the order Sub_Tekiyou_Write emits them.
                .dD_1500 = Val(sSubDatas(4))
                .nindexd100 = Val(sSubDatas(5))
                .nindexd600 = Val(sSubDatas(6))
                .n2D = Val(sSubDatas(7))
                .nD3 = Val(sSubDatas(8))
                .dP_075 = Val(sSubDatas(9))
                .dPP_30 = Val(sSubDatas(10))
                .nSoseiN = Val(sSubDatas(11))
                .nchkSoseiL = Val(sSubDatas(12))
                .dSoseiL_01 = Val(sSubDatas(13))
                .nchkSoseiD = Val(sSubDatas(14))
                .dSoseiD_2 = Val(sSubDatas(15))
                .dWarimasiMp = Val(sSubDatas(16))
                ' A zero or empty multiplier is taken as 1.
                If .dWarimasiMp = 0 Then .dWarimasiMp = 1

                ' Fields 17-22. The writer stores nchkNoMp at field 17 and nchkMp at field 22 as
                ' opposites.
                .nchkNoMp = Val(sSubDatas(17))
                .nchkNoWeb = Val(sSubDatas(18))
                .nchkP075 = Val(sSubDatas(19))
                .nchkG_7D18_D2 = Val(sSubDatas(20))
                .nchkB_7D18_D2 = Val(sSubDatas(21))
                .nchkMp = Val(sSubDatas(22))
                ' Files before 30000 had only the inverted nchkNoMp flag. nchkMp is rebuilt as its
                ' opposite, and both 7D18 checks are switched on.
                If nDataVersion < 30000 Then
                    .nchkG_7D18_D2 = 1
                    .nchkB_7D18_D2 = 1
                    ' Only 0 and 1 are translated. Any other nchkNoMp leaves nchkMp as read from
                    ' field 22.
                    Select Case .nchkNoMp
                        Case 0
                            .nchkMp = 1
                        Case 1
                            .nchkMp = 0
                    End Select
                End If
            End With
        End If
        ' TEKIYOU2, which Sub_Tekiyou_Write also emits, is not read here. The same values are
        ' taken from TEKIYOU3.
        R = GetPrivateProfileString("MAIN", "TEKIYOU3", "TTT", strBuff, strBuff.Capacity, sFilename)
        sBuffer = strBuff.ToString
        sSubDatas = sBuffer.Split("|"c)
        ' A line from Sub_Tekiyou_Write has 11 fields, so nObj is 10 and fields 6-9 are all read.
        nObj = UBound(sSubDatas)
        ' When TEKIYOU3 is short or missing, the Else branch sets fixed defaults. Fields 6-9 fall
        ' back individually when absent.
        If nObj > 5 Then
            With mTeki
                .nchkSonzaiWarimasi = Val(sSubDatas(0))
                .nchkSaidaiMu = Val(sSubDatas(1))
                .dZaitanMu = Val(sSubDatas(2))
                .dRingMu = Val(sSubDatas(3))
                .nchkTugiteAlert = Val(sSubDatas(4))
                .dTugiteAlert = Val(sSubDatas(5))
                ' Each optional field has its own test. A line with nObj 8 reads fields 6 to 8 and
                ' takes 0 for dSosei_Add_0.
                If nObj > 6 Then
                    .nchkEntyokuCanti = Val(sSubDatas(6))
                Else
                    .nchkEntyokuCanti = 1
                End If
                If nObj > 7 Then
                    .dEntyokuCantiG = Val(sSubDatas(7))
                Else
                    .dEntyokuCantiG = 1
                End If
                If nObj > 8 Then
                    .dEntyokuL = Val(sSubDatas(8))
                Else
                    .dEntyokuL = 2000
                End If
                If nObj > 9 Then
                    .dSosei_Add_0 = Val(sSubDatas(9))
                Else
                    .dSosei_Add_0 = 0
                End If
            End With
        Else
            With mTeki
                .nchkSonzaiWarimasi = 1
                .nchkSaidaiMu = 0
                .dZaitanMu = 1
                .dRingMu = 1
                .nchkTugiteAlert = 0
                ' nchkJJ_AL_Disp is set only in this default branch.
                .nchkJJ_AL_Disp = 0
                ' In the default branch the joint alert threshold is 30 while its check flag stays
                ' off.
                .dTugiteAlert = 30
                .nchkEntyokuCanti = 1
                .dEntyokuCantiG = 1
                .dEntyokuL = 2000
                .dSosei_Add_0 = 0
            End With
        End If

        R = GetPrivateProfileString("MAIN", "TEKIYOU4", "TTT", strBuff, strBuff.Capacity, sFilename)
        sBuffer = strBuff.ToString
        sSubDatas = sBuffer.Split("|"c)
        ' A line from Sub_Tekiyou_Write has 8 fields, giving nObj 7.
        nObj = UBound(sSubDatas)
        ' Write_EGD writes seven values plus an empty trailing field here. Field 6 is optional for
        ' shorter lines.
        If nObj > 4 Then
            With mTeki
                .nchkEntyokuHari = Val(sSubDatas(0))
                .nchkGHari = Val(sSubDatas(1))
                .nchkBHari = Val(sSubDatas(2))
                .nchkCHari = Val(sSubDatas(3))
                .dEntyokuHariG = Val(sSubDatas(4))
                .nchkEntyokuW5 = Val(sSubDatas(5))

                ' With nObj exactly 5 there is no field 6 and no Else, so nchkTugiteKaburi keeps
                ' whatever value it held before the load.
                If nObj > 5 Then .nchkTugiteKaburi = Val(sSubDatas(6))
            End With
        Else
            With mTeki
                .nchkEntyokuHari = 0
                .nchkGHari = 1
                .nchkBHari = 1
                .nchkCHari = 1
                ' The default gravity factor is 0.2 when TEKIYOU4 is absent.
                .dEntyokuHariG = 0.2
                .nchkEntyokuW5 = 1
                .nchkTugiteKaburi = 0
            End With
        End If

        R = GetPrivateProfileString("MAIN", "TEKIYOU5", "TTT", strBuff, strBuff.Capacity, sFilename)
        sBuffer = strBuff.ToString
        sSubDatas = sBuffer.Split("|"c)
        ' A missing key returns "TTT", which splits to nObj 0 and takes the defaults below.
        nObj = UBound(sSubDatas)
        ' Write_EGD writes "a|b|", which splits to UBound 2.
        If nObj > 1 Then
            With mTeki
                .nchkSoseiMM = Val(sSubDatas(0))
                .dSoseiMM_03 = Val(sSubDatas(1))
            End With
        Else
            With mTeki
                .nchkSoseiMM = 0
                .dSoseiMM_03 = 300
            End With
        End If
    End Sub
    ''' <summary>
    ''' Writes the TEKIYOU lines into the MAIN section. The field order must match Sub_Tekiyou_Load.
    ''' </summary>
    Sub Sub_Tekiyou_Write(ByRef sw As System.IO.StreamWriter)

        ' Each line is assembled from sHeader and sBody and written as one text line ending in
        ' vbCrLf.
        Dim sHeader As String
        Dim sBody As String
        With mTeki
            ' Keeps nchkNoMp the inverse of nchkMp. Files read by the pre-30000 rule in
            ' Sub_Tekiyou_Load then rebuild the same nchkMp.
            Select Case .nchkMp
                Case 0
                    .nchkNoMp = 1
                Case 1
                    .nchkNoMp = 0
            End Select
            sHeader = "TEKIYOU="
            ' Fields 0-3 of TEKIYOU, the same positions Sub_Tekiyou_Load reads first.
            sBody = CStr(.nchkFA) & "|" & CStr(.nchkFB) & "|" & CStr(.nchkFC) & "|" & CStr(.nchkFD) & "|"
            ' Fields 4-10, from dD_1500 to dPP_30.
            sBody = sBody & CStr(.dD_1500) & "|" & CStr(.nindexd100) & "|" & CStr(.nindexd600) & "|" & CStr(.n2D) & "|" & CStr(.nD3) & "|" & CStr(.dP_075) & "|" & CStr(.dPP_30) & "|"
            ' Fields 11-16, ending with dWarimasiMp at field 16.
            sBody = sBody & CStr(.nSoseiN) & "|" & CStr(.nchkSoseiL) & "|" & CStr(.dSoseiL_01) & "|" & CStr(.nchkSoseiD) & "|" & CStr(.dSoseiD_2) & "|" & CStr(.dWarimasiMp) & "|"
            ' Fields 17-22. The line goes well past the loader's minimum of UBound above 16.
            sBody = sBody & CStr(.nchkNoMp) & "|" & CStr(.nchkNoWeb) & "|" & CStr(.nchkP075) & "|" & CStr(.nchkG_7D18_D2) & "|" & CStr(.nchkB_7D18_D2) & "|" & CStr(.nchkMp) & "||"
        End With
        ' No section header is written here. The lines land in whichever section the caller opened
        ' last, which is [MAIN] in Write_EGD.
        sw.Write(sHeader & sBody & vbCrLf)
        With mTeki
            ' The same five values also go into TEKIYOU3 fields 1-5, which is the line
            ' Sub_Tekiyou_Load reads.
            sHeader = "TEKIYOU2="
            ' TEKIYOU2 holds fields 0-4 of TEKIYOU3's values, shifted by one, followed by padding.
            sBody = .nchkSaidaiMu & "|" & .dZaitanMu & "|" & .dRingMu & "|" & .nchkTugiteAlert & "|" & .dTugiteAlert & "|||||"
        End With
        sw.Write(sHeader & sBody & vbCrLf)
        With mTeki
            sHeader = "TEKIYOU3="
            ' TEKIYOU3 fields 0-5 start with nchkSonzaiWarimasi, which TEKIYOU2 does not carry.
            sBody = .nchkSonzaiWarimasi & "|" & .nchkSaidaiMu & "|" & .dZaitanMu & "|" & .dRingMu & "|" & .nchkTugiteAlert & "|" & .dTugiteAlert & "|"
            ' Fields 6-8. The loader reads each of them only when the line reaches that far.
            sBody = sBody & .nchkEntyokuCanti & "|" & .dEntyokuCantiG & "|" & .dEntyokuL & "|"
            ' Field 9, with a trailing separator that gives UBound 10.
            sBody = sBody & .dSosei_Add_0 & "|"
        End With
        sw.Write(sHeader & sBody & vbCrLf)
        With mTeki
            sHeader = "TEKIYOU4="
            ' Seven values in the loader's field order 0-6. The trailing separator gives UBound 7.
            sBody = .nchkEntyokuHari & "|" & .nchkGHari & "|" & .nchkBHari & "|" & .nchkCHari & "|" & .dEntyokuHariG & "|" & .nchkEntyokuW5 & "|" & .nchkTugiteKaburi & "|"
        End With
        sw.Write(sHeader & sBody & vbCrLf)
        With mTeki
            sHeader = "TEKIYOU5="
            ' Two values then a separator. For example "0|300|" splits to UBound 2, above the
            ' loader's threshold of 1.
            sBody = .nchkSoseiMM & "|" & .dSoseiMM_03 & "|"
        End With

        sw.Write(sHeader & sBody & vbCrLf)

    End Sub
    ''' <summary>
    ''' Writes the current model to sEGDFilaname as INI-style text, in the section and field layout
    ''' that Load_EGD reads. The False argument replaces any existing file rather than appending to
    ''' it.
    ''' </summary>
    Public Sub Write_EGD(ByVal sEGDFilaname As String)

        Dim i, j As Short
        Dim sHeader1 As String
        Dim sBody1 As String
        Dim dtimNow As Date
        dtimNow = DateTime.Now
        'ファイルに書き込む
        Dim sw As New System.IO.StreamWriter(sEGDFilaname, False, System.Text.Encoding.GetEncoding("shift_jis"))
        sw.Write("[HEADER]" & vbCrLf)
        ' This fixed version makes every file written here take the newest branch of each format
        ' test in Load_EGD and Sub_Tekiyou_Load.
        sw.Write("VERSION=3.3.18.0" & vbCrLf)
        ' APP_VERSION, CREATED_DATE and DATA_DATE are written for information only. Load_EGD does
        ' not read them back.
        sw.Write("APP_VERSION=" & String.Format("{0}", System.Windows.Forms.Application.ProductVersion.ToString) & vbCrLf)
        sw.Write("CREATED_DATE=" & dtimNow.ToString & vbCrLf)
        sw.Write("[MAIN]" & vbCrLf)
        ' PROJECT is the only plain MAIN value that Load_EGD reads besides the TEKIYOU and KANKYOU
        ' lines.
        sw.Write("PROJECT=" & mInp.sProject & vbCrLf)
        sw.Write("DATA_DATE=" & frmMain.DateTimePicker1.Text & vbCrLf)
        ' The TEKIYOU lines go between PROJECT and KANKYOU, still inside [MAIN].
        Sub_Tekiyou_Write(sw)
        With mKankyou
            sHeader1 = "KANKYOU="
            ' The field positions must match the reads in Load_EGD: 0, 1, 5 and 11. The empty
            ' fields keep those positions fixed.
            sBody1 = CStr(.nchkKAP) & "|" & CStr(.nchkSType) & "||||"
            sBody1 = sBody1 & CStr(.nchkbSJ) & "||||||" & CStr(.nOptionRingF) & "|"
            ' Twelve more separators bring the line to 25 fields. The loader only needs more than
            ' 11.
            sBody1 = sBody1 & "||||||||||||"
        End With
        sw.Write(sHeader1 & sBody1 & vbCrLf)

        sw.Write("[HARI]" & vbCrLf)

        ' The loader reads exactly N beam lines, so this count must match the HARI_ lines written
        ' below.
        sw.Write("N=" & nHari & vbCrLf)
        For i = 1 To nHari
            With mHari(i)
                ' Here the "=" is part of the header, unlike the ring and member keys.
                sHeader1 = "HARI_" & Format(i, "0000") & "="
                ' Field 0 is the ring count. The loader uses it as the number of RING_ keys to
                ' read for this beam.
                sBody1 = CStr(.nRing) & "|"
                With .inH
                    ' Fields 1-6. The joint name is not written, since the loader rebuilds it from
                    ' nSetugou.
                    sBody1 = sBody1 & .sIDNO & "|" & .sFL & "|" & .stX & "|" & .stY & "|" & .sSign & "|" & CStr(.nSetugou) & "|"
                    ' Fields 7-9. Fields 10-11, 12-13 and 14-16 follow, each group a check flag
                    ' with its values.
                    sBody1 = sBody1 & CStr(.nchkW1) & "|" & CStr(.dW1_Yukakajyuu) & "|" & CStr(.dW1_Futanhaba) & "|"
                    sBody1 = sBody1 & CStr(.nchkW2) & "|" & CStr(.dW2_Tairyoku) & "|"
                    sBody1 = sBody1 & CStr(.nchkW3) & "|" & CStr(.dW3_Tawami) & "|"
                    sBody1 = sBody1 & CStr(.nchkW4) & "|" & CStr(.dW4_LQL) & "|" & CStr(.dW4_RQL) & "|"
                    ' Fields 17-18. Fields 19-21 and 22-24 repeat the pattern for the left and
                    ' right sizes.
                    sBody1 = sBody1 & .sMHariSize & "|" & CStr(.MFw) & "|"
                    sBody1 = sBody1 & CStr(.nchkLTan) & "|" & .sLHariSize & "|" & CStr(.LFw) & "|"
                    sBody1 = sBody1 & CStr(.nchkRTan) & "|" & .sRHariSize & "|" & CStr(.RFw) & "|"
                    ' Fields 25-33: iLS, then the eight lengths.
                    sBody1 = sBody1 & CStr(.iLS) & "|" & CStr(.iL1) & "|" & CStr(.iL2) & "|" & CStr(.iL3) & "|" & CStr(.iL4) & "|" & CStr(.iL5) & "|" & CStr(.iL6) & "|" & CStr(.iL7) & "|" & CStr(.iL8) & "|"
                    ' The trailing "|||" leaves fields 39 and 40 empty, so MFf lands at field 41
                    ' as the 20000+ reader expects.
                    sBody1 = sBody1 & CStr(.nchkLNotSosei) & "|" & CStr(.nchkRNotSosei) & "|" & CStr(.indexSyubetu) & "|" & CStr(.dW0) & "|" & CStr(.nchkW5_1) & "|||"
                    ' Fields 41-49, from the flange strengths to the axial force value.
                    sBody1 = sBody1 & CStr(.MFf) & "|" & CStr(.LFf) & "|" & CStr(.RFf) & "|" & .sMFillet & "|" & .sLFillet & "|" & .sRFillet & "|" & CStr(.nchkHybrid) & "|" & CStr(.nchkJikuForce) & "|" & CStr(.dJikuForce) & "|"

                    ' Fields 50-52 end the beam line without a trailing separator. Field 52 is
                    ' read only from format 33000.
                    sBody1 = sBody1 & CStr(.dTotalStress_01) & "|" & CStr(.nchkW0)
                    sBody1 = sBody1 & "|" & CStr(.dEntyokuHari_G)
                End With
                ' Values the loader derives, such as iL0 and the sizes set through Get_Hari_Size,
                ' are not written. Load_EGD recomputes them after reading.
                sw.Write(sHeader1 & sBody1 & vbCrLf)
                For j = 1 To .nRing
                    ' This key has no "="; it is added when the line is written.
                    sHeader1 = "RING_" & Format(i, "0000") & "_" & Format(j, "000")
                    With .mRing(j)
                        ' The "||" leaves field 7 empty, so F_DefE lands at field 8.
                        sBody1 = .sRingNo & "|" & .d & "|" & .Lh & "|" & .E & "|" & CStr(.n_SType) & "|" & CStr(.fFusaiyou) & "|" & CStr(.s_RingType) & "||"

                        ' Fields 8-13: the three capacities, then the three option flags.
                        sBody1 = sBody1 & .F_DefE & "|" & .F_DefN & "|" & .F_DefS & "|" & CStr(.n_OpE) & "|" & CStr(.n_OpN) & "|" & CStr(.n_OpS) & "|"
                        ' Fields 14-16.
                        sBody1 = sBody1 & CStr(.nInpStress) & "|" & .inpMhl & "|" & .inpQhl & "|"
                        ' Fields 17-20.
                        sBody1 = sBody1 & .inpMhy1 & "|" & .inpMhy2 & "|" & .inpQhy1 & "|" & .inpQhy2 & "|"
                        ' Fields 21-24.
                        sBody1 = sBody1 & .inpMhp1 & "|" & .inpMhp2 & "|" & .inpQhp1 & "|" & .inpQhp2 & "|"
                        ' Fields 25-28, the inputs read only in the 33180 layout.
                        sBody1 = sBody1 & .inpMhu1 & "|" & .inpMhu2 & "|" & .inpQhu1 & "|" & .inpQhu2 & "|"
                        ' Fields 29-31 are the special-order fields read by the 33180 branch.
                        sBody1 = sBody1 & .isToku & "|" & .sToku & "|" & .nTokuListNo & "|||"
                    End With

                    ' The key and "=" are joined to the body here.
                    sw.Write(sHeader1 & "=" & sBody1 & vbCrLf)
                Next
            End With
        Next


        With mMuhokyou
            ' The section is written only when both flags are set. Otherwise the file falls back
            ' to the loader's defaults.
            If .fLogin = True And .fSetMuhokyou = True Then
                sw.Write("[M_KUBUN]" & vbCrLf)
                sHeader1 = "MUHOKYOU="
                sBody1 = CStr(Val(.fLogin)) & "|" & CStr(Val(.fSetMuhokyou)) & "|||"
                ' The padding brings the line to 17 fields (UBound 16), enough for the loader's
                ' test of more than 10.
                sBody1 = sBody1 & "||||||||||||"
                sw.Write(sHeader1 & sBody1 & vbCrLf)

                With .mHokyouType(0)
                    ' Rows "－" and A always store 1 as the on flag, whatever their fOnOff holds.
                    ' Rows B to K store fOnOff.
                    sBody1 = "－|0|" & .sHoSetugou_6 & "|" & .nHoSetugou_6 & "|" & .sHoType_1 & "|" & .sHoType_2 & "|" & .sHoType_3 & "|1"
                    ' Four trailing empty fields give 12 fields, the same shape as the loader's
                    ' default rows.
                    sBody1 = sBody1 & "||||"
                    sw.Write("HOKYOU_TYPE_-" & "=" & sBody1 & vbCrLf)
                End With

                With .mHokyouType(1)
                    sBody1 = "A|1|" & .sHoSetugou_6 & "|" & .nHoSetugou_6 & "|" & .sHoType_1 & "|" & .sHoType_2 & "|" & .sHoType_3 & "|1"
                    sBody1 = sBody1 & "||||"
                    sw.Write("HOKYOU_TYPE_A" & "=" & sBody1 & vbCrLf)
                End With

                With .mHokyouType(2)
                    ' From row B on, the stored flag is the row's own fOnOff.
                    sBody1 = "B|2|" & .sHoSetugou_6 & "|" & .nHoSetugou_6 & "|" & .sHoType_1 & "|" & .sHoType_2 & "|" & .sHoType_3 & "|" & .fOnOff
                    sBody1 = sBody1 & "||||"
                    sw.Write("HOKYOU_TYPE_B" & "=" & sBody1 & vbCrLf)
                End With

                With .mHokyouType(3)
                    sBody1 = "C|3|" & .sHoSetugou_6 & "|" & .nHoSetugou_6 & "|" & .sHoType_1 & "|" & .sHoType_2 & "|" & .sHoType_3 & "|" & .fOnOff
                    sBody1 = sBody1 & "||||"
                    sw.Write("HOKYOU_TYPE_C" & "=" & sBody1 & vbCrLf)
                End With

                With .mHokyouType(4)
                    sBody1 = "D|4|" & .sHoSetugou_6 & "|" & .nHoSetugou_6 & "|" & .sHoType_1 & "|" & .sHoType_2 & "|" & .sHoType_3 & "|" & .fOnOff
                    sBody1 = sBody1 & "||||"
                    sw.Write("HOKYOU_TYPE_D" & "=" & sBody1 & vbCrLf)
                End With

                With .mHokyouType(5)
                    sBody1 = "E|5|" & .sHoSetugou_6 & "|" & .nHoSetugou_6 & "|" & .sHoType_1 & "|" & .sHoType_2 & "|" & .sHoType_3 & "|" & .fOnOff
                    sBody1 = sBody1 & "||||"
                    sw.Write("HOKYOU_TYPE_E" & "=" & sBody1 & vbCrLf)
                End With

                With .mHokyouType(6)
                    sBody1 = "F|6|" & .sHoSetugou_6 & "|" & .nHoSetugou_6 & "|" & .sHoType_1 & "|" & .sHoType_2 & "|" & .sHoType_3 & "|" & .fOnOff
                    sBody1 = sBody1 & "||||"
                    sw.Write("HOKYOU_TYPE_F" & "=" & sBody1 & vbCrLf)
                End With

                With .mHokyouType(7)
                    sBody1 = "G|7|" & .sHoSetugou_6 & "|" & .nHoSetugou_6 & "|" & .sHoType_1 & "|" & .sHoType_2 & "|" & .sHoType_3 & "|" & .fOnOff
                    sBody1 = sBody1 & "||||"
                    sw.Write("HOKYOU_TYPE_G" & "=" & sBody1 & vbCrLf)
                End With

                With .mHokyouType(8)
                    sBody1 = "H|8|" & .sHoSetugou_6 & "|" & .nHoSetugou_6 & "|" & .sHoType_1 & "|" & .sHoType_2 & "|" & .sHoType_3 & "|" & .fOnOff
                    sBody1 = sBody1 & "||||"
                    sw.Write("HOKYOU_TYPE_H" & "=" & sBody1 & vbCrLf)
                End With

                With .mHokyouType(9)
                    sBody1 = "I|9|" & .sHoSetugou_6 & "|" & .nHoSetugou_6 & "|" & .sHoType_1 & "|" & .sHoType_2 & "|" & .sHoType_3 & "|" & .fOnOff
                    sBody1 = sBody1 & "||||"
                    sw.Write("HOKYOU_TYPE_I" & "=" & sBody1 & vbCrLf)
                End With

                With .mHokyouType(10)
                    sBody1 = "J|10|" & .sHoSetugou_6 & "|" & .nHoSetugou_6 & "|" & .sHoType_1 & "|" & .sHoType_2 & "|" & .sHoType_3 & "|" & .fOnOff
                    sBody1 = sBody1 & "||||"
                    sw.Write("HOKYOU_TYPE_J" & "=" & sBody1 & vbCrLf)
                End With

                With .mHokyouType(11)
                    sBody1 = "K|11|" & .sHoSetugou_6 & "|" & .nHoSetugou_6 & "|" & .sHoType_1 & "|" & .sHoType_2 & "|" & .sHoType_3 & "|" & .fOnOff
                    sBody1 = sBody1 & "||||"
                    sw.Write("HOKYOU_TYPE_K" & "=" & sBody1 & vbCrLf)
                End With

                ' Each index goes on its own key. The loader reads these keys back as integers.
                sw.Write("IDXMIN_D1=" & CStr(.nIndex_D1) & vbCrLf)
                sw.Write("IDXMIN_D2=" & CStr(.nIndex_D2) & vbCrLf)
                sw.Write("IDXMIN_D3=" & CStr(.nIndex_D3) & vbCrLf)
                sw.Write("IDXMIN_D4=" & CStr(.nIndex_D4) & vbCrLf)
                sw.Write("IDXMIN_D5=" & CStr(.nIndex_D5) & vbCrLf)
                sw.Write("IDXMIN_D6=" & CStr(.nIndex_D6) & vbCrLf)

                ' P150 and PD are the two decimal-valued keys in the section.
                sw.Write("P150=" & CStr(.dP_150) & vbCrLf)

                sw.Write("PD=" & CStr(.dP_D) & vbCrLf)


                ' The loader reads exactly this many MULIST lines, so the count must match the
                ' loop below.
                sw.Write("N=" & CStr(.nMu) & vbCrLf)
                For i = 1 To .nMu
                    With .mMuList(i)
                        ' The key has no "="; it is added when the line is written.
                        sHeader1 = "MULIST_" & Format(i, "0000")
                        ' Fields 0-4.
                        sBody1 = .sMuSign & "|" & .sMuFL & "|" & .sMuSetugou_19 & "|" & CStr(.nMuSetugou_19) & "|" & CStr(.nMuSyubetu_3) & "|"
                        ' Fields 5-7.
                        sBody1 = sBody1 & CStr(.ret_Setugou_6) & "|" & .sMuHokyouType_AK & "|" & CStr(.nMuHokyouType) & "|"
                        ' Fields 8-10.
                        sBody1 = sBody1 & CStr(.nR1) & "|" & CStr(.nR2) & "|" & CStr(.nR3) & "|"
                        ' Fields 11-12, the last fields the loader reads.
                        sBody1 = sBody1 & CStr(.fHanch) & "|" & CStr(.fNotMatch) & "|"

                        ' Six empty padding fields.
                        sBody1 = sBody1 & "||||||"
                        sw.Write(sHeader1 & "=" & sBody1 & vbCrLf)
                    End With
                Next
            End If
        End With


        ' Always written, even with n = 0, so the loader finds TOKU and skips the list.
        With mTokuList
            sw.Write("[特注設定]" & vbCrLf)
            sHeader1 = "TOKU="
            ' The count of special-order entries. The loader reads that many TOKU_ lines and skips
            ' the list when it is 0.
            sBody1 = CStr(.n)
            sw.Write(sHeader1 & sBody1 & vbCrLf)
            For i = 1 To .n
                With .mTList(i)
                    ' Two-digit numbering, the same format the loader builds its keys with.
                    sHeader1 = "TOKU_" & Format(i, "00") & "="
                    ' With Option Strict Off the number converts to text implicitly. The field
                    ' order must match the reads in Load_EGD.
                    sBody1 = .dKei
                    sBody1 = sBody1 & "|" & .sKeiT
                    sBody1 = sBody1 & "|" & .sEda
                    sBody1 = sBody1 & "|" & .dOutSize
                    sBody1 = sBody1 & "|" & .dRing_t
                    sBody1 = sBody1 & "|" & .dRing_w
                    sBody1 = sBody1 & "|" & .nchkRing1
                    sBody1 = sBody1 & "|" & .dRing1_t
                    sBody1 = sBody1 & "|" & .dRing1_w
                    sBody1 = sBody1 & "|" & .dRing1_wt_min
                    sBody1 = sBody1 & "|" & .dRing1_wt_max
                    sBody1 = sBody1 & "|" & .nchkRing2
                    sBody1 = sBody1 & "|" & .dRing2_t
                    sBody1 = sBody1 & "|" & .dRing2_w
                    sBody1 = sBody1 & "|" & .dRing2_wt_min
                    sBody1 = sBody1 & "|" & .dRing2_wt_max
                    sBody1 = sBody1 & "|" & .dDan1_Kei
                    sBody1 = sBody1 & "|" & .dDan1_wt_min
                    sBody1 = sBody1 & "|" & .dDan1_wt_max
                    sBody1 = sBody1 & "|" & .dDan2_Kei
                    sBody1 = sBody1 & "|" & .dDan2_wt_min
                    sBody1 = sBody1 & "|" & .dDan2_wt_max
                    ' Field 22, the last field every format reads.
                    sBody1 = sBody1 & "|" & .dRing_Fw

                    ' Levels 3 and 4 are always written. The loader reads them only for format
                    ' 32000 and later, which the version written above satisfies.
                    sBody1 = sBody1 & "|" & .nchkDSDan3
                    sBody1 = sBody1 & "|" & .dDan3_Kei
                    sBody1 = sBody1 & "|" & .dDan3_wt_min
                    sBody1 = sBody1 & "|" & .dDan3_wt_max

                    sBody1 = sBody1 & "|" & .nchkDSDan4
                    sBody1 = sBody1 & "|" & .dDan4_Kei
                    sBody1 = sBody1 & "|" & .dDan4_wt_min
                    sBody1 = sBody1 & "|" & .dDan4_wt_max
                    ' No trailing separator is written, so field 30 is the last one on the line.
                    sw.Write(sHeader1 & sBody1 & vbCrLf)
                End With
            Next
        End With
        ' Closes the last section with an [END] marker.
        sw.Write("[END]")
        ' Marks the document as saved before the stream is closed.
        m_Doc.fEdit = False
        ' StreamWriter buffers its output, so the file's content is complete only once Close
        ' flushes it.
        sw.Close()

    End Sub

End Module
