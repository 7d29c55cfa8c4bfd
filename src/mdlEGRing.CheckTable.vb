Partial Module mdlEGRing


#Region "階配筋検討用"
    ''' <summary>
    ''' 検討表を表示する
    ''' </summary>
    ''' <param name="fFill">0:横幅を内容に合わせる、1:横幅をグリッドに合わせる</param>
    ''' <remarks></remarks>
    Public Sub Show_Check_outH(ByVal fFill As Short)
        ' d, e, f, g, h and i carry Mhl, Qhl, Mhy1, Mhy2, Qhy1 and Qhy2. l, m, n and o carry Mhp1,
        ' Mhp2, Qhp1 and Qhp2. Values come either from direct input or from the computed OH_
        ' fields.
        Dim mR As Short
        ' Grid row currently being written. It starts on the first row of this section and is
        ' stepped back one row before the opening loop. It then advances one row per opening, so
        ' after the loop it holds the last opening row.
        Dim myC As Short
        ' Last grid row of this section. It first marks the last beam-data row and is raised to
        ' the last opening row if that lies lower. It is finally stored in mBL.mBline.
        Dim c As Short
        Dim d As Double, e As Double, f As Double, g As Double, h As Double, i As Double
        ' p, s, u and v carry Mhu1, Mhu2, Qhu1 and Qhu2. They are filled by the same branch rules
        ' as the other stress variables, and each has its own difference flag below.
        Dim l As Double, m As Double, n As Double, o As Double, p As Double, s As Double, u As Double, v As Double
        '制限値を超えていたらフラグを立て、色を黄色にする
        Dim OH_dMhl_f As Single = 0
        Dim OH_dQhl_f As Single = 0
        ' The Mhy1, Mhy2, Qhy1 and Qhy2 flags decide the ★ marks in columns 27 to 30. The Mhl and
        ' Qhl flags above decide them for columns 19 and 20.
        Dim OH_dMhy1_f As Single = 0
        Dim OH_dMhy2_f As Single = 0
        Dim OH_dQhy1_f As Single = 0
        Dim OH_dQhy2_f As Single = 0
        ' The Mhp and Qhp flags decide the ★ marks in columns 37 to 40.
        Dim OH_dMhp1_f As Single = 0
        Dim OH_dMhp2_f As Single = 0
        Dim OH_dQhp1_f As Single = 0
        Dim OH_dQhp2_f As Single = 0
        Dim OH_dMhu1_f As Single = 0
        Dim OH_dMhu2_f As Single = 0
        Dim OH_dQhu1_f As Single = 0
        Dim OH_dQhu2_f As Single = 0
        ' dimX, dimY, dimSx and dimSy are declared once for the whole call, not per opening. A
        ' value set for one opening stays until the displacement cases below overwrite it.
        Dim dimX As String = ""
        Dim dimY As String = ""
        Dim dimSx As String = ""
        Dim dimSy As String = ""
        Dim OE_dlHole As String = ""
        Dim OE_nsDan As String = ""
        ' Diameter text for the current opening. Every branch of the 無補強 test below assigns it
        ' before column 10 is written.
        Dim csDsizeNSFtemp As String

        ' Shape_H receives outH before any grid cell is written, so every value shown below is
        ' read from outH after that call has returned.
        Shape_H(outH)
        '梁検討テーブルへ書き込み
        With frmCheck.dgvCheckEx
            ' Divider lines separate the column groups. Column 9 ends the verdict, 15 ends the
            ' opening data, and 23, 33 and 43 end the L, S and U check groups.
            .Columns(1).DividerWidth = 1
            .Columns(5).DividerWidth = 1
            '幅員<->床荷重の区切幅変更
            .Columns(7).DividerWidth = 2
            .Columns(9).DividerWidth = 1
            .Columns(15).DividerWidth = 1
            .Columns(23).DividerWidth = 1
            .Columns(33).DividerWidth = 1
            .Columns(43).DividerWidth = 1

            ' The section starts on the last row that exists before this call. Rows myC to myC+7
            ' hold the eight beam-data rows added on the next line.
            myC = .RowCount - 1
            ' After this line, rows myC to myC+7 exist for the eight beam-data items below.
            .RowCount = .RowCount + 8 '８行追加（余白)
            '階
            .Rows(myC).Cells(0).Value = "階"
            ' In the eight beam-data rows, column 0 holds a label and column 1 its value. Columns
            ' 2 to 5 and columns 6 and 7 repeat the same label-then-value layout for the second
            ' and third blocks.
            .Rows(myC).Cells(1).Value = outH.inH.sFL
            '通り芯1
            .Rows(myC + 1).Cells(0).Value = "通り1"
            .Rows(myC + 1).Cells(1).Value = outH.inH.stX
            '通り芯2
            .Rows(myC + 2).Cells(0).Value = "通り2"
            .Rows(myC + 2).Cells(1).Value = outH.inH.stY
            '梁符号
            .Rows(myC + 3).Cells(0).Value = "梁符号"
            .Rows(myC + 3).Cells(1).Value = outH.inH.sSign
            '種別
            .Rows(myC + 4).Cells(0).Value = "種別"
            ' Only types 0 to 2 have a label. Any other value leaves this cell empty.
            Select Case outH.inH.indexSyubetu
                Case 0
                    .Rows(myC + 4).Cells(1).Value = "大梁"
                Case 1
                    .Rows(myC + 4).Cells(1).Value = "小梁"
                Case 2
                    .Rows(myC + 4).Cells(1).Value = "片持ち梁"
            End Select
            '接合部
            .Rows(myC + 5).Cells(0).Value = "接合部"
            ' Joint types 16 to 19 are cantilevers with fixed labels. Every other type shows its
            ' stored name sSetugou.
            Select Case outH.inH.nSetugou
                Case 16
                    .Rows(myC + 5).Cells(1).Value = "片持ち[左・柱]"
                Case 17
                    .Rows(myC + 5).Cells(1).Value = "片持ち[左・梁]"
                Case 18
                    .Rows(myC + 5).Cells(1).Value = "片持ち[右・柱]"
                Case 19
                    .Rows(myC + 5).Cells(1).Value = "片持ち[右・梁]"
                Case Else
                    ' Joint types outside 16 to 19 show sSetugou exactly as stored, so an empty
                    ' name leaves the cell blank.
                    .Rows(myC + 5).Cells(1).Value = outH.inH.sSetugou
            End Select
            'スパン長L
            .Rows(myC + 6).Cells(0).Value = "スパン長L"
            .Rows(myC + 6).Cells(1).Value = outH.inH.iLS
            '検討スパン
            .Rows(myC + 7).Cells(0).Value = "検討スパンL0"
            ' L0 is multiplied by 1000 for display in the same unit as the span length above.
            .Rows(myC + 7).Cells(1).Value = outH.iL0 * 1000
            'サイズ
            .Rows(myC).Cells(2).Value = "梁断面"
            ' Columns 3, 4 and 5 of the second block act as left end, centre and right end. The
            ' centre holds the beam's own section and F values. The end columns are filled or set
            ' to "-" by the joint-type cases below, and from the fourth row on the centre column
            ' is fixed at "-".
            .Rows(myC).Cells(4).Value = outH.inH.sMHariSize
            'F値
            If outH.inH.nchkHybrid = 1 Then
                ' For a hybrid beam (nchkHybrid = 1), the web value MFw and the flange value MFf
                ' get separate rows. Otherwise the single row labelled F値 shows MFw, and the
                ' flange row shows "-" with an empty value cell.
                .Rows(myC + 1).Cells(2).Value = "F値(w)"
                .Rows(myC + 1).Cells(4).Value = outH.inH.MFw
                .Rows(myC + 2).Cells(2).Value = "F値(f)"
                .Rows(myC + 2).Cells(4).Value = outH.inH.MFf
            Else
                .Rows(myC + 1).Cells(2).Value = "F値"
                .Rows(myC + 1).Cells(4).Value = outH.inH.MFw
                .Rows(myC + 2).Cells(2).Value = "-"
                .Rows(myC + 2).Cells(4).Value = ""
            End If
            '片持ちならば
            Select Case outH.inH.nSetugou
                ' Joint types 8 to 15, 18 and 19 have no left end, so the left beam size and both
                ' left F values show "-".
                Case 8 To 15, 18, 19
                    .Rows(myC).Cells(3).Value = "-"
                    .Rows(myC + 1).Cells(3).Value = "-"
                    .Rows(myC + 2).Cells(3).Value = "-"
                Case Else
                    'F値（左）
                    If outH.inH.nchkLTan = 1 Then
                        .Rows(myC).Cells(3).Value = outH.inH.sLHariSize
                        .Rows(myC + 1).Cells(3).Value = outH.inH.LFw
                        ' The left flange F value LFf needs both the left-end option nchkLTan and
                        ' the hybrid option. A left end on a non-hybrid beam shows only its web
                        ' value LFw.
                        If outH.inH.nchkHybrid = 1 Then
                            .Rows(myC + 2).Cells(3).Value = outH.inH.LFf
                        Else
                            .Rows(myC + 2).Cells(3).Value = "-"
                        End If
                    Else
                        .Rows(myC).Cells(3).Value = "-"
                        .Rows(myC + 1).Cells(3).Value = "-"
                        ' When nchkLTan is not 1, the left end shows "-" even for a joint type
                        ' that has a left end.
                        .Rows(myC + 2).Cells(3).Value = "-"
                    End If
            End Select
            'F値（右）
            Select Case outH.inH.nSetugou
                ' Joint types 4 to 7 and 12 to 17 have no right end, so the right beam size and
                ' both right F values show "-".
                Case 4 To 7, 12 To 17
                    .Rows(myC).Cells(5).Value = "-"
                    .Rows(myC + 1).Cells(5).Value = "-"
                    .Rows(myC + 2).Cells(5).Value = "-"
                Case Else
                    ' The right end follows the same rules as the left, using nchkRTan,
                    ' sRHariSize, RFw and RFf. Without nchkRTan = 1 all three right cells show
                    ' "-".
                    If outH.inH.nchkRTan = 1 Then
                        .Rows(myC).Cells(5).Value = outH.inH.sRHariSize
                        .Rows(myC + 1).Cells(5).Value = outH.inH.RFw
                        If outH.inH.nchkHybrid = 1 Then
                            .Rows(myC + 2).Cells(5).Value = outH.inH.RFf
                        Else
                            .Rows(myC + 2).Cells(5).Value = "-"
                        End If
                    Else
                        .Rows(myC).Cells(5).Value = "-"
                        .Rows(myC + 1).Cells(5).Value = "-"
                        .Rows(myC + 2).Cells(5).Value = "-"
                    End If
            End Select
            '柱(梁)サイズ（左）
            .Rows(myC + 3).Cells(2).Value = "柱(梁)サイズ"
            ' Types 18 and 19 have no left support, so the left column or beam size shows "-".
            Select Case outH.inH.nSetugou
                Case 18, 19
                    .Rows(myC + 3).Cells(3).Value = "-"
                Case Else
                    ' iLL1 and iLL2 are shown as stored, with no unit scaling, unlike the span L0
                    ' and the floor load values.
                    .Rows(myC + 3).Cells(3).Value = outH.inH.iLL1
            End Select
            '柱(梁)サイズ（右）
            .Rows(myC + 3).Cells(4).Value = "-"
            ' Types 16 and 17 have no right support, so the right column or beam size shows "-".
            Select Case outH.inH.nSetugou
                Case 16, 17
                    .Rows(myC + 3).Cells(5).Value = "-"
                Case Else
                    .Rows(myC + 3).Cells(5).Value = outH.inH.iLL2
            End Select
            'ハンチ長（左）
            .Rows(myC + 4).Cells(2).Value = "ハンチ長"
            ' Haunch length, joint position and plastic zone use the same joint-type sets as the F
            ' values. The left side is "-" for 8 to 15, 18 and 19, and the right side is "-" for 4
            ' to 7 and 12 to 17.
            Select Case outH.inH.nSetugou
                Case 8 To 15, 18, 19
                    .Rows(myC + 4).Cells(3).Value = "-"
                Case Else
                    .Rows(myC + 4).Cells(3).Value = outH.inH.iL3
            End Select
            'ハンチ長（右）
            .Rows(myC + 4).Cells(4).Value = "-"
            Select Case outH.inH.nSetugou
                Case 4 To 7, 12 To 17
                    .Rows(myC + 4).Cells(5).Value = "-"
                Case Else
                    .Rows(myC + 4).Cells(5).Value = outH.inH.iL4
            End Select
            '継手位置（左）
            .Rows(myC + 5).Cells(2).Value = "継手位置"
            ' Worked case for nSetugou = 16: every left-end item is shown, since 16 lies outside 8
            ' to 15, 18 and 19. The right beam size, F values, haunch, joint and plastic zone show
            ' "-", as does the right support size. The left DF length shows iL7 and the right DF
            ' length shows "-". Type 0 falls in none of the "-" sets, so every end item is shown.
            Select Case outH.inH.nSetugou
                Case 8 To 15, 18, 19
                    .Rows(myC + 5).Cells(3).Value = "-"
                Case Else
                    .Rows(myC + 5).Cells(3).Value = outH.inH.iL5
            End Select
            '継手位置（右）
            .Rows(myC + 5).Cells(4).Value = "-"
            Select Case outH.inH.nSetugou
                Case 4 To 7, 12 To 17
                    .Rows(myC + 5).Cells(5).Value = "-"
                Case Else
                    .Rows(myC + 5).Cells(5).Value = outH.inH.iL6
            End Select
            'DF寸法（左）
            .Rows(myC + 6).Cells(2).Value = "DF出寸法"
            ' The left DF length is shown only for joint types outside 2, 3, 6 to 15 and 17 to 19.
            Select Case outH.inH.nSetugou
                Case 2, 3, 6 To 15, 17 To 19
                    .Rows(myC + 6).Cells(3).Value = "-"
                Case Else
                    ' Worked case for nSetugou = 3: both ends show sizes, F values, haunch and
                    ' joint positions. Both DF lengths show "-", because 3 is in the left set (2,
                    ' 3) and also in the right set (3 to 7).
                    .Rows(myC + 6).Cells(3).Value = outH.inH.iL7
            End Select
            'DF寸法（右）
            .Rows(myC + 6).Cells(4).Value = "-"
            ' The right DF length is shown only for joint types outside 1, 3 to 7, 10 to 17 and
            ' 19.
            Select Case outH.inH.nSetugou
                Case 1, 3 To 7, 10 To 17, 19
                    .Rows(myC + 6).Cells(5).Value = "-"
                Case Else
                    .Rows(myC + 6).Cells(5).Value = outH.inH.iL8
            End Select
            '塑性化領域設定かしない(左)
            .Rows(myC + 7).Cells(2).Value = "塑性化領域"
            Select Case outH.inH.nSetugou
                Case 8 To 15, 18, 19
                    .Rows(myC + 7).Cells(3).Value = "-"
                Case Else
                    ' nchkLNotSosei = 1 means no plastic zone is set at the left end.
                    If outH.inH.nchkLNotSosei = 1 Then
                        .Rows(myC + 7).Cells(3).Value = "設定しない"
                    Else
                        .Rows(myC + 7).Cells(3).Value = "設定する"
                    End If
            End Select

            '塑性化領域設定かしない(右)
            .Rows(myC + 7).Cells(4).Value = "-"
            Select Case outH.inH.nSetugou
                Case 4 To 7, 12 To 17
                    .Rows(myC + 7).Cells(5).Value = "-"
                Case Else
                    ' nchkRNotSosei = 1 means no plastic zone is set at the right end.
                    If outH.inH.nchkRNotSosei = 1 Then
                        .Rows(myC + 7).Cells(5).Value = "設定しない"
                    Else
                        .Rows(myC + 7).Cells(5).Value = "設定する"
                    End If
            End Select

            '各荷重,値

            '床荷重
            .Rows(myC).Cells(6).Value = "床荷重"
            If outH.inH.nchkW1 = 1 Then
                ' Floor load and tributary width are multiplied by 1000 for display, and shown
                ' only when nchkW1 = 1.
                .Rows(myC).Cells(7).Value = outH.inH.dW1_Yukakajyuu * 1000
            Else
                .Rows(myC).Cells(7).Value = "-"
            End If
            '負担幅
            .Rows(myC + 1).Cells(6).Value = "負担幅"
            If outH.inH.nchkW1 = 1 Then
                .Rows(myC + 1).Cells(7).Value = outH.inH.dW1_Futanhaba * 1000
            Else
                .Rows(myC + 1).Cells(7).Value = "-"
            End If

            ' Long-term capacity is shown as stored when nchkW2 = 1, without the ×1000 scaling
            ' applied to floor load and tributary width.
            .Rows(myC + 2).Cells(6).Value = "長期耐力"
            If outH.inH.nchkW2 = 1 Then
                .Rows(myC + 2).Cells(7).Value = outH.inH.dW2_Tairyoku
            Else
                .Rows(myC + 2).Cells(7).Value = "-"
            End If

            'たわみ
            .Rows(myC + 3).Cells(6).Value = "たわみ"
            ' Deflection follows the same rule with nchkW3 and is shown as stored.
            If outH.inH.nchkW3 = 1 Then
                .Rows(myC + 3).Cells(7).Value = outH.inH.dW3_Tawami
            Else
                .Rows(myC + 3).Cells(7).Value = "-"
            End If

            '左QL
            .Rows(myC + 4).Cells(6).Value = "左QL"
            Select Case outH.inH.nSetugou
                ' End shear QL is shown only for joint types 0 to 11, and only when nchkW4 = 1.
                Case 0 To 11
                    ' Both conditions are needed. Type 5 with nchkW4 = 0 shows "-", and so does
                    ' type 12 with nchkW4 = 1.
                    If outH.inH.nchkW4 = 1 Then
                        .Rows(myC + 4).Cells(7).Value = outH.inH.dW4_LQL
                    Else
                        .Rows(myC + 4).Cells(7).Value = "-"
                    End If
                Case Else
                    .Rows(myC + 4).Cells(7).Value = "-"
            End Select

            '右QL
            .Rows(myC + 5).Cells(6).Value = "右QL"
            Select Case outH.inH.nSetugou
                Case 0 To 11
                    If outH.inH.nchkW4 = 1 Then
                        .Rows(myC + 5).Cells(7).Value = outH.inH.dW4_RQL
                    Else
                        .Rows(myC + 5).Cells(7).Value = "-"
                    End If
                Case Else
                    .Rows(myC + 5).Cells(7).Value = "-"
            End Select

            'w
            .Rows(myC + 6).Cells(6).Value = "w | 要因"
            ' w and its governing cause share one cell, separated by " | ".
            .Rows(myC + 6).Cells(7).Value = outH.Long_w & " | " & outH.inH.sYouin

            '0.1応力と軸力(柱列用)
            .Rows(myC + 7).Cells(6).Value = "0.1応力|軸力"
            ' Shown only when the option is on and the axial force is positive. A zero or negative
            ' force shows "-". Both values are formatted to three decimals.
            If outH.inH.nchkJikuForce = 1 And outH.inH.dJikuForce > 0 Then
                ' For example, dTotalStress_01 = 1.5 and dJikuForce = 20 give "1.500 | 20.000".
                .Rows(myC + 7).Cells(7).Value = Format(outH.inH.dTotalStress_01, "0.000") & " | " & Format(outH.inH.dJikuForce, "0.000")
            Else
                .Rows(myC + 7).Cells(7).Value = "-"
            End If

            'RowCount'data追加する前の行数
            c = myC + 7
            ' Step back one row so that the increment at the top of the loop puts the first
            ' opening on the first beam-data row. Openings then sit beside the beam data rather
            ' than below it.
            myC = myC - 1

            ' mRing is read from index 1 to nRing. The index-0 element is never shown here.
            For mR = 1 To outH.nRing
                '荷重の入り方で値セット
                With outH.mRing(mR)
                    ' Directly entered stresses are used only when the option is on and this
                    ' opening has nInpStress = 1. In every other case the computed OH_ values are
                    ' shown.
                    If mKankyou.nOptionON = 1 Then
                        ' nInpStress is read per opening, so within one beam some opening rows can
                        ' show entered stresses and others computed ones.
                        If .nInpStress = 1 Then
                            ' Entered values are copied unchanged. They are compared only with the
                            ' matching OH_ values below, not with any limit.
                            d = .inpMhl
                            e = .inpQhl
                            f = .inpMhy1
                            g = .inpMhy2
                            h = .inpQhy1
                            i = .inpQhy2
                            '
                            l = .inpMhp1
                            m = .inpMhp2
                            n = .inpQhp1
                            o = .inpQhp2
                            p = .inpMhu1
                            s = .inpMhu2
                            u = .inpQhu1
                            v = .inpQhu2
                            '制限値を超えていたらフラグを立て、色を黄色にする
                            If d <> .OH_dMhl Then OH_dMhl_f = 1 Else OH_dMhl_f = 0
                            If e <> .OH_dQhl Then OH_dQhl_f = 1 Else OH_dQhl_f = 0
                            If f <> .OH_dMhy1 Then OH_dMhy1_f = 1 Else OH_dMhy1_f = 0
                            If g <> .OH_dMhy2 Then OH_dMhy2_f = 1 Else OH_dMhy2_f = 0
                            If h <> .OH_dQhy1 Then OH_dQhy1_f = 1 Else OH_dQhy1_f = 0
                            If i <> .OH_dQhy2 Then OH_dQhy2_f = 1 Else OH_dQhy2_f = 0
                            '
                            If l <> .OH_dMhp1 Then OH_dMhp1_f = 1 Else OH_dMhp1_f = 0
                            If m <> .OH_dMhp2 Then OH_dMhp2_f = 1 Else OH_dMhp2_f = 0
                            If n <> .OH_dQhp1 Then OH_dQhp1_f = 1 Else OH_dQhp1_f = 0
                            If o <> .OH_dQhp2 Then OH_dQhp2_f = 1 Else OH_dQhp2_f = 0
                            If p <> .OH_dMhu1 Then OH_dMhu1_f = 1 Else OH_dMhu1_f = 0
                            If s <> .OH_dMhu2 Then OH_dMhu2_f = 1 Else OH_dMhu2_f = 0
                            If u <> .OH_dQhu1 Then OH_dQhu1_f = 1 Else OH_dQhu1_f = 0
                            If v <> .OH_dQhu2 Then OH_dQhu2_f = 1 Else OH_dQhu2_f = 0
                        Else
                            ' The option is on but this opening has no entered stresses. The
                            ' computed values are used and every flag is cleared, so no value in
                            ' this row gets a ★.
                            d = .OH_dMhl
                            e = .OH_dQhl
                            f = .OH_dMhy1
                            g = .OH_dMhy2
                            h = .OH_dQhy1
                            i = .OH_dQhy2
                            '
                            l = .OH_dMhp1
                            m = .OH_dMhp2
                            n = .OH_dQhp1
                            o = .OH_dQhp2
                            p = .OH_dMhu1
                            s = .OH_dMhu2
                            u = .OH_dQhu1
                            v = .OH_dQhu2
                            '制限値を超えていたらフラグを立て、色を黄色にする
                            OH_dMhl_f = 0
                            OH_dQhl_f = 0
                            OH_dMhy1_f = 0
                            OH_dMhy2_f = 0
                            OH_dQhy1_f = 0
                            OH_dQhy2_f = 0
                            '
                            OH_dMhp1_f = 0
                            OH_dMhp2_f = 0
                            OH_dQhp1_f = 0
                            OH_dQhp2_f = 0
                            OH_dMhu1_f = 0
                            OH_dMhu2_f = 0
                            OH_dQhu1_f = 0
                            OH_dQhu2_f = 0
                        End If
                    Else
                        '１次応力を直接入力するかしないに関係なく値セット
                        d = .OH_dMhl
                        e = .OH_dQhl
                        f = .OH_dMhy1
                        g = .OH_dMhy2
                        h = .OH_dQhy1
                        i = .OH_dQhy2
                        '
                        l = .OH_dMhp1
                        m = .OH_dMhp2
                        n = .OH_dQhp1
                        o = .OH_dQhp2
                        p = .OH_dMhu1
                        s = .OH_dMhu2
                        u = .OH_dQhu1
                        v = .OH_dQhu2
                        '制限値を超えていたらフラグを立て、色を黄色にする
                        OH_dMhl_f = 0
                        OH_dQhl_f = 0
                        OH_dMhy1_f = 0
                        OH_dMhy2_f = 0
                        OH_dQhy1_f = 0
                        OH_dQhy2_f = 0
                        '
                        OH_dMhp1_f = 0
                        OH_dMhp2_f = 0
                        OH_dQhp1_f = 0
                        OH_dQhp2_f = 0
                        OH_dMhu1_f = 0
                        OH_dMhu2_f = 0
                        OH_dQhu1_f = 0
                        OH_dQhu2_f = 0
                    End If
                End With

                '梁をはみ出すようなら行追加
                If mR > 8 Then
                    ' From the 9th opening on, one row is added per opening. The grid already ends
                    ' one row past the eight beam-data rows, so each opening lands on an existing
                    ' row and one unwritten row always remains at the end. Example: RowCount 1
                    ' gives myC 0 and RowCount 9 (rows 0 to 8). Openings 1 to 8 use rows 0 to 7,
                    ' and opening 9 raises RowCount to 10 and uses row 8, leaving row 9 empty. The
                    ' next call starts its section on that last row.
                    .RowCount = .RowCount + 1
                End If
                'RingNo'
                myC = myC + 1
                ' Ring numbers are shown on a light blue background so that each opening row is
                ' easy to pick out.
                With .Rows(myC).Cells(8)
                    ' The back colour is set on this one cell's style, so only column 8 of the row
                    ' is tinted.
                    .Value = outH.mRing(mR).sRingNo
                    .Style.BackColor = Color.FromArgb(192, 192, 255)
                End With
                '判定'
                If outH.mRing(mR).sHantei = "OK" Then
                    .Rows(myC).Cells(9).Value = outH.mRing(mR).sHantei
                    .Rows(myC).Cells(9).Style.BackColor = Color.FromArgb(192, 255, 192)
                Else
                    .Rows(myC).Cells(9).Value = "NG"
                    .Rows(myC).Cells(9).Style.BackColor = Color.FromArgb(255, 192, 192)
                End If

                '無孔の場合は整数とする
                With outH.mRing(mR)
                    ' With 無補強 set and the opening flagged fFusaiyou, the diameter text comes from
                    ' FN_d_Φ on the opening's d. Otherwise the stored size text is shown.
                    If mMuhokyou.fSetMuhokyou = True And .fFusaiyou = True Then
                        csDsizeNSFtemp = FN_d_Φ(.d)
                    Else
                        ' The "=" comparison with vbNullString matches both Nothing and an empty
                        ' string, so either one shows "適用外".
                        If .sDSizeNSF = vbNullString Then
                            csDsizeNSFtemp = "適用外"
                        Else
                            csDsizeNSFtemp = (.sDSizeNSF)
                        End If
                    End If
                End With
                '孔径'
                .Rows(myC).Cells(10).Value = csDsizeNSFtemp

                ' LH'
                .Rows(myC).Cells(11).Value = outH.mRing(mR).Lh * 1000
                'E'
                .Rows(myC).Cells(12).Value = outH.mRing(mR).E * 1000
                'Fw'
                .Rows(myC).Cells(13).Value = outH.mRing(mR).F_w
                'dlHole'
                .Rows(myC).Cells(14).Value = outH.mRing(mR).dlHole
                'nsDan'
                .Rows(myC).Cells(15).Value = outH.mRing(mR).nsDan

                'Mhl,Mhfl,Qhl
                If outH.mRing(mR).J13_L_NG = "-" Then
                    ' A verdict of "-" marks the L check as not applicable here, so the three
                    ' capacity cells show "-" instead of numbers. The verdict itself is still
                    ' written to column 23, and the stress cells 19 and 20 are written either way.
                    .Rows(myC).Cells(16).Value = "-"
                    .Rows(myC).Cells(17).Value = "-"
                    .Rows(myC).Cells(18).Value = "-"
                Else
                    ' Forces are multiplied by 1000 for display and rounded to one decimal. For
                    ' example, 0.01234 shows as "12.3".
                    .Rows(myC).Cells(16).Value = Format(outH.mRing(mR).OE_Mhl * 1000, "0.0")
                    .Rows(myC).Cells(17).Value = Format(outH.mRing(mR).OE_Mhfl * 1000, "0.0")
                    .Rows(myC).Cells(18).Value = Format(outH.mRing(mR).OE_Qhl * 1000, "0.0")
                End If

                'dMhl
                If OH_dMhl_f = 1 Then
                    ' The value is shown ×1000 to one decimal, and ★ marks a directly entered
                    ' value that differs from the computed one.
                    .Rows(myC).Cells(19).Value = "★" & Format(d * 1000, "0.0")
                Else
                    .Rows(myC).Cells(19).Value = Format(d * 1000, "0.0")
                End If
                'dQhl
                If OH_dQhl_f = 1 Then
                    ' e carries Qhl and has its own flag, so the moment and shear cells can be
                    ' starred independently of each other.
                    .Rows(myC).Cells(20).Value = "★" & Format(e * 1000, "0.0")
                Else
                    .Rows(myC).Cells(20).Value = Format(e * 1000, "0.0")
                End If
                'L端應力式RingNo'
                .Rows(myC).Cells(21).Value = CStr(outH.mRing(mR).dLMKT)
                'Q端應力式RingNo'
                .Rows(myC).Cells(22).Value = CStr(outH.mRing(mR).dLQKT)
                'Lng
                .Rows(myC).Cells(23).Value = outH.mRing(mR).J13_L_NG
                With .Rows(myC).Cells(23)
                    ' "OK" is green and "-" (not applicable) has no colour. Any other text,
                    ' including an empty string, is red.
                    Select Case .Value
                        Case "OK"
                            .Style.BackColor = Color.FromArgb(192, 255, 192)
                        Case "-"
                            .Style.BackColor = Color.Transparent
                        Case Else
                            .Style.BackColor = Color.FromArgb(255, 192, 192)
                    End Select
                End With

                'Mhy,Mhfy,Qhy
                If outH.mRing(mR).J14_S_NG = "-" Then
                    ' The S check uses the same not-applicable rule with J14_S_NG for columns 24
                    ' to 26, and its verdict goes to column 33.
                    .Rows(myC).Cells(24).Value = "-"
                    .Rows(myC).Cells(25).Value = "-"
                    .Rows(myC).Cells(26).Value = "-"
                Else
                    ' For example, OE_Mhy = 0.2456 is shown as "245.6".
                    .Rows(myC).Cells(24).Value = Format(outH.mRing(mR).OE_Mhy * 1000, "0.0")
                    .Rows(myC).Cells(25).Value = Format(outH.mRing(mR).OE_Mhfy * 1000, "0.0")
                    .Rows(myC).Cells(26).Value = Format(outH.mRing(mR).OE_Qhy * 1000, "0.0")
                End If

                ' End stresses for this check are shown only for 大梁 (indexSyubetu 0) with joint
                ' types 0 to 11. Every other case fills the six cells with "-".
                If outH.inH.indexSyubetu = 0 Then
                    Select Case outH.inH.nSetugou
                        Case 0 To 11
                            'dMhy1
                            If OH_dMhy1_f = 1 Then
                                ' The cells run moment then shear for end 1, then end 2: f (Mhy1),
                                ' h (Qhy1), g (Mhy2), i (Qhy2). This differs from the order in
                                ' which the variables are declared.
                                .Rows(myC).Cells(27).Value = "★" & Format(f * 1000, "0.0")
                            Else
                                .Rows(myC).Cells(27).Value = Format(f * 1000, "0.0")
                            End If
                            'dQhy1
                            If OH_dQhy1_f = 1 Then
                                .Rows(myC).Cells(28).Value = "★" & Format(h * 1000, "0.0")
                            Else
                                .Rows(myC).Cells(28).Value = Format(h * 1000, "0.0")
                            End If
                            'dMhy2
                            If OH_dMhy2_f = 1 Then
                                .Rows(myC).Cells(29).Value = "★" & Format(g * 1000, "0.0")
                            Else
                                .Rows(myC).Cells(29).Value = Format(g * 1000, "0.0")
                            End If
                            'dQhy2
                            If OH_dQhy2_f = 1 Then
                                .Rows(myC).Cells(30).Value = "★" & Format(i * 1000, "0.0")
                            Else
                                .Rows(myC).Cells(30).Value = Format(i * 1000, "0.0")
                            End If
                            'S1 = M1/M2 < M2/M1 =S2ならばS1を最後に代入する＞
                            If outH.mRing(mR).dSMKT1 > outH.mRing(mR).dSMKT2 Then
                                ' Only the larger of the two ratios is shown, and on a tie the
                                ' second one is taken. For example, dSMKT1 = 0.8 and dSMKT2 = 0.6
                                ' show 0.8, and 0.7 against 0.7 shows dSMKT2.
                                .Rows(myC).Cells(31).Value = outH.mRing(mR).dSMKT1
                            Else
                                .Rows(myC).Cells(31).Value = outH.mRing(mR).dSMKT2
                            End If
                            ' Shear ratios use the same larger-of-two rule with dSQKT1 and dSQKT2.
                            If outH.mRing(mR).dSQKT1 > outH.mRing(mR).dSQKT2 Then
                                .Rows(myC).Cells(32).Value = outH.mRing(mR).dSQKT1
                            Else
                                .Rows(myC).Cells(32).Value = outH.mRing(mR).dSQKT2
                            End If
                        Case Else
                            .Rows(myC).Cells(27).Value = "-"
                            .Rows(myC).Cells(28).Value = "-"
                            .Rows(myC).Cells(29).Value = "-"
                            .Rows(myC).Cells(30).Value = "-"
                            .Rows(myC).Cells(31).Value = "-"
                            .Rows(myC).Cells(32).Value = "-"
                    End Select
                Else
                    ' Any beam type other than 大梁 gets "-" in all six cells, whatever its joint
                    ' type.
                    .Rows(myC).Cells(27).Value = "-"
                    .Rows(myC).Cells(28).Value = "-"
                    .Rows(myC).Cells(29).Value = "-"
                    .Rows(myC).Cells(30).Value = "-"
                    .Rows(myC).Cells(31).Value = "-"
                    .Rows(myC).Cells(32).Value = "-"
                End If


                'Sng
                .Rows(myC).Cells(33).Value = outH.mRing(mR).J14_S_NG
                With .Rows(myC).Cells(33)
                    Select Case .Value
                        Case "OK"
                            .Style.BackColor = Color.FromArgb(192, 255, 192)
                        Case "-"
                            .Style.BackColor = Color.Transparent
                        Case Else
                            .Style.BackColor = Color.FromArgb(255, 192, 192)
                    End Select
                End With

                'Mhp,Mhfp,Qhp
                If outH.mRing(mR).J15_U_NG = "-" Then
                    ' The U check repeats the pattern with J15_U_NG for columns 34 to 36, and its
                    ' verdict goes to column 43.
                    .Rows(myC).Cells(34).Value = "-"
                    .Rows(myC).Cells(35).Value = "-"
                    .Rows(myC).Cells(36).Value = "-"
                Else
                    .Rows(myC).Cells(34).Value = Format(outH.mRing(mR).OE_Mhp * 1000, "0.0")
                    .Rows(myC).Cells(35).Value = Format(outH.mRing(mR).OE_Mhfp * 1000, "0.0")
                    .Rows(myC).Cells(36).Value = Format(outH.mRing(mR).OE_Qhp * 1000, "0.0")
                End If

                If outH.inH.indexSyubetu = 0 Then
                    ' This check also needs nchkMp = 1 in mTeki. Without it the six end-stress
                    ' cells show "-" even for 大梁.
                    If mTeki.nchkMp = 1 Then
                        Select Case outH.inH.nSetugou
                            Case 0 To 11
                                'dMhp1
                                If OH_dMhp1_f = 1 Then
                                    ' Cells 37 to 40 take l (Mhp1), n (Qhp1), m (Mhp2) and o
                                    ' (Qhp2), the same end-by-end order as the S check.
                                    .Rows(myC).Cells(37).Value = "★" & Format(l * 1000, "0.0")
                                Else
                                    .Rows(myC).Cells(37).Value = Format(l * 1000, "0.0")
                                End If
                                'dQhp1
                                If OH_dQhp1_f = 1 Then
                                    .Rows(myC).Cells(38).Value = "★" & Format(n * 1000, "0.0")
                                Else
                                    .Rows(myC).Cells(38).Value = Format(n * 1000, "0.0")
                                End If
                                'dMhp2
                                If OH_dMhp2_f = 1 Then
                                    .Rows(myC).Cells(39).Value = "★" & Format(m * 1000, "0.0")
                                Else
                                    .Rows(myC).Cells(39).Value = Format(m * 1000, "0.0")
                                End If
                                'dQhp2
                                If OH_dQhp2_f = 1 Then
                                    .Rows(myC).Cells(40).Value = "★" & Format(o * 1000, "0.0")
                                Else
                                    .Rows(myC).Cells(40).Value = Format(o * 1000, "0.0")
                                End If
                                'E1 = M1/M2 < M2/M1 =E2ならばE1を最後に代入する＞
                                If outH.mRing(mR).dEMKT1 > outH.mRing(mR).dEMKT2 Then
                                    ' The larger of dEMKT1 and dEMKT2 is shown, with a tie going
                                    ' to dEMKT2. dEQKT1 and dEQKT2 below follow the same rule.
                                    .Rows(myC).Cells(41).Value = outH.mRing(mR).dEMKT1
                                Else
                                    .Rows(myC).Cells(41).Value = outH.mRing(mR).dEMKT2
                                End If
                                If outH.mRing(mR).dEQKT1 > outH.mRing(mR).dEQKT2 Then
                                    .Rows(myC).Cells(42).Value = outH.mRing(mR).dEQKT1
                                Else
                                    .Rows(myC).Cells(42).Value = outH.mRing(mR).dEQKT2
                                End If

                            Case Else
                                .Rows(myC).Cells(37).Value = "-"
                                .Rows(myC).Cells(38).Value = "-"
                                .Rows(myC).Cells(39).Value = "-"
                                .Rows(myC).Cells(40).Value = "-"
                                .Rows(myC).Cells(41).Value = "-"
                                .Rows(myC).Cells(42).Value = "-"
                        End Select
                    Else
                        ' A 大梁 whose nchkMp is not 1 ends up here, and its row looks the same as
                        ' that of a non-大梁 beam.
                        .Rows(myC).Cells(37).Value = "-"
                        .Rows(myC).Cells(38).Value = "-"
                        .Rows(myC).Cells(39).Value = "-"
                        .Rows(myC).Cells(40).Value = "-"
                        .Rows(myC).Cells(41).Value = "-"
                        .Rows(myC).Cells(42).Value = "-"
                    End If
                Else
                    .Rows(myC).Cells(37).Value = "-"
                    .Rows(myC).Cells(38).Value = "-"
                    .Rows(myC).Cells(39).Value = "-"
                    .Rows(myC).Cells(40).Value = "-"
                    .Rows(myC).Cells(41).Value = "-"
                    .Rows(myC).Cells(42).Value = "-"
                End If

                'Ung
                .Rows(myC).Cells(43).Value = outH.mRing(mR).J15_U_NG
                With .Rows(myC).Cells(43)
                    Select Case .Value
                        Case "OK"
                            .Style.BackColor = Color.FromArgb(192, 255, 192)
                        Case "-"
                            .Style.BackColor = Color.Transparent
                        Case Else
                            .Style.BackColor = Color.FromArgb(255, 192, 192)
                    End Select
                End With

                '梁塑性変形倍率
                With .Rows(myC).Cells(44)
                    ' Columns 44 to 56 each show one verdict text from the opening and colour it
                    ' by the same three-way rule. They have no numeric cells in front of them, so
                    ' they are written whether or not any check above was marked "-".
                    .Value = outH.mRing(mR).J01_DD_NG
                    Select Case .Value
                        Case "OK"
                            .Style.BackColor = Color.FromArgb(192, 255, 192)
                        Case "-"
                            .Style.BackColor = Color.Transparent
                        Case Else
                            .Style.BackColor = Color.FromArgb(255, 192, 192)
                    End Select
                End With
                'A2/A400
                With .Rows(myC).Cells(45)
                    .Value = outH.mRing(mR).J02_HFT_NG
                    Select Case .Value
                        Case "OK"
                            .Style.BackColor = Color.FromArgb(192, 255, 192)
                        Case "-"
                            .Style.BackColor = Color.Transparent
                        Case Else
                            .Style.BackColor = Color.FromArgb(255, 192, 192)
                    End Select
                End With

                '圧縮
                With .Rows(myC).Cells(46)
                    .Value = outH.mRing(mR).J03_RA_NG
                    Select Case .Value
                        Case "OK"
                            .Style.BackColor = Color.FromArgb(192, 255, 192)
                        Case "-"
                            .Style.BackColor = Color.Transparent
                        Case Else
                            .Style.BackColor = Color.FromArgb(255, 192, 192)
                    End Select
                End With
                '引張
                With .Rows(myC).Cells(47)
                    .Value = outH.mRing(mR).J04_H_NG
                    Select Case .Value
                        Case "OK"
                            .Style.BackColor = Color.FromArgb(192, 255, 192)
                        Case "-"
                            .Style.BackColor = Color.Transparent
                        Case Else
                            .Style.BackColor = Color.FromArgb(255, 192, 192)
                    End Select
                End With
                '引張合成
                With .Rows(myC).Cells(48)
                    .Value = outH.mRing(mR).J05_RT_NG
                    Select Case .Value
                        Case "OK"
                            .Style.BackColor = Color.FromArgb(192, 255, 192)
                        Case "-"
                            .Style.BackColor = Color.Transparent
                        Case Else
                            .Style.BackColor = Color.FromArgb(255, 192, 192)
                    End Select
                End With
                '変形量の制限値
                With .Rows(myC).Cells(49)
                    .Value = outH.mRing(mR).J06_E_NG
                    Select Case .Value
                        Case "OK"
                            .Style.BackColor = Color.FromArgb(192, 255, 192)
                        Case "-"
                            .Style.BackColor = Color.Transparent
                        Case Else
                            .Style.BackColor = Color.FromArgb(255, 192, 192)
                    End Select
                End With
                '孔間距離
                With .Rows(myC).Cells(50)
                    .Value = outH.mRing(mR).J07_LH_NG
                    Select Case .Value
                        Case "OK"
                            .Style.BackColor = Color.FromArgb(192, 255, 192)
                        Case "-"
                            .Style.BackColor = Color.Transparent
                        Case Else
                            .Style.BackColor = Color.FromArgb(255, 192, 192)
                    End Select
                End With
                '孔間距離と孔の変形量比較
                With .Rows(myC).Cells(51)
                    .Value = outH.mRing(mR).J08_LHK_NG
                    Select Case .Value
                        Case "OK"
                            .Style.BackColor = Color.FromArgb(192, 255, 192)
                        Case "-"
                            .Style.BackColor = Color.Transparent
                        Case Else
                            .Style.BackColor = Color.FromArgb(255, 192, 192)
                    End Select
                End With
                'レの中心距離
                With .Rows(myC).Cells(52)
                    .Value = outH.mRing(mR).J09_P_NG
                    Select Case .Value
                        Case "OK"
                            .Style.BackColor = Color.FromArgb(192, 255, 192)
                        Case "-"
                            .Style.BackColor = Color.Transparent
                        Case Else
                            .Style.BackColor = Color.FromArgb(255, 192, 192)
                    End Select
                End With
                '孔の中心変形間隔
                With .Rows(myC).Cells(53)
                    .Value = outH.mRing(mR).J10_PP_NG
                    Select Case .Value
                        Case "OK"
                            .Style.BackColor = Color.FromArgb(192, 255, 192)
                        Case "-"
                            .Style.BackColor = Color.Transparent
                        Case Else
                            .Style.BackColor = Color.FromArgb(255, 192, 192)
                    End Select
                    .Value = outH.mRing(mR).J10_PP_NG
                End With
                'せん断座屈
                With .Rows(myC).Cells(54)
                    ' Column 54 takes J11_JJ_AL, whose name ends in _AL instead of _NG. It is
                    ' coloured by the same rule, so only the text "OK" is green.
                    .Value = outH.mRing(mR).J11_JJ_AL
                    Select Case .Value
                        Case "OK"
                            .Style.BackColor = Color.FromArgb(192, 255, 192)
                        Case "-"
                            .Style.BackColor = Color.Transparent
                        Case Else
                            .Style.BackColor = Color.FromArgb(255, 192, 192)
                    End Select
                End With
                'σ5N/n12'
                With .Rows(myC).Cells(55)
                    ' Like the other verdict cells, "OK" is green, "-" has no colour and anything
                    ' else is red.
                    .Value = outH.mRing(mR).J12_N_NG
                    Select Case .Value
                        Case "OK"
                            .Style.BackColor = Color.FromArgb(192, 255, 192)
                        Case "-"
                            .Style.BackColor = Color.Transparent
                        Case Else
                            .Style.BackColor = Color.FromArgb(255, 192, 192)
                    End Select
                End With
                '追加NG項目
                'faNA_cXA
                With .Rows(myC).Cells(56)
                    ' J16_NA_NG fills column 56, the last verdict column, before the displacement
                    ' columns 57 to 62.
                    .Value = outH.mRing(mR).J16_NA_NG
                    Select Case .Value
                        Case "OK"
                            .Style.BackColor = Color.FromArgb(192, 255, 192)
                        Case "-"
                            .Style.BackColor = Color.Transparent
                        Case Else
                            .Style.BackColor = Color.FromArgb(255, 192, 192)
                    End Select
                End With

                'Idou X, Y
                Select Case outH.mRing(mR).fIdouJudge
                    ' fIdouJudge selects which displacement is shown: 1 shows X only, 2 shows Y
                    ' only, 3 shows both, 0 shows neither. A zero displacement is shown as "-"
                    ' rather than 0.
                    Case 0
                        ' Case 0 shows "-" in both columns, whatever displacements are stored.
                        dimX = "-"
                        dimY = "-"

                    Case 1
                        If outH.mRing(mR).dIdouX <> 0 Then
                            ' dimX is declared as String, so the displacement is kept as text and
                            ' written to the grid as text.
                            dimX = outH.mRing(mR).dIdouX
                        Else
                            dimX = "-"
                        End If
                        dimY = "-"

                    Case 2
                        dimX = "-"
                        If outH.mRing(mR).dIdouY <> 0 Then
                            dimY = outH.mRing(mR).dIdouY
                        Else
                            dimY = "-"
                        End If

                    ' Case 3 combines cases 1 and 2. An fIdouJudge outside 0 to 3 matches no case,
                    ' so dimX and dimY keep the text from the previous opening, or "" for the
                    ' first opening.
                    Case 3
                        If outH.mRing(mR).dIdouX <> 0 Then
                            dimX = outH.mRing(mR).dIdouX
                        Else
                            dimX = "-"
                        End If
                        If outH.mRing(mR).dIdouY <> 0 Then
                            dimY = outH.mRing(mR).dIdouY
                        Else
                            dimY = "-"
                        End If
                End Select

                ' The same rule as fIdouJudge applies, using the _S displacements and
                ' fIdouJudge_S.
                Select Case outH.mRing(mR).fIdouJudge_S
                    Case 0
                        dimSx = "-"
                        dimSy = "-"

                    Case 1
                        If outH.mRing(mR).dIdouX_S <> 0 Then
                            dimSx = outH.mRing(mR).dIdouX_S
                        Else
                            dimSx = "-"
                        End If
                        dimSy = "-"
                    Case 2
                        dimSx = "-"
                        If outH.mRing(mR).dIdouY_S <> 0 Then
                            dimSy = outH.mRing(mR).dIdouY_S
                        Else
                            dimSy = "-"
                        End If
                    ' As with fIdouJudge, a value of fIdouJudge_S outside 0 to 3 matches no case.
                    ' dimSx and dimSy then keep the previous opening's text, or "" for the first
                    ' opening.
                    Case 3
                        If outH.mRing(mR).dIdouX_S <> 0 Then
                            dimSx = outH.mRing(mR).dIdouX_S
                        Else
                            dimSx = "-"
                        End If
                        If outH.mRing(mR).dIdouY_S <> 0 Then
                            dimSy = outH.mRing(mR).dIdouY_S
                        Else
                            dimSy = "-"
                        End If
                End Select

                '変位
                OE_dlHole = outH.mRing(mR).dlHole
                ' dlHole and nsDan, already shown in columns 14 and 15, are taken again as text
                ' and repeated in columns 61 and 62 at the end of the row.
                OE_nsDan = outH.mRing(mR).nsDan

                ' X方向 IDOU'
                .Rows(myC).Cells(57).Value = dimX
                ' Y方向 IDOU'
                .Rows(myC).Cells(58).Value = dimY
                ' X方向 SIDOU'
                .Rows(myC).Cells(59).Value = dimSx
                ' Y方向 SIDOU'
                .Rows(myC).Cells(60).Value = dimSy
                'dlHole'
                .Rows(myC).Cells(61).Value = OE_dlHole
                'nsDan'
                .Rows(myC).Cells(62).Value = OE_nsDan
            Next

            ' The section ends at whichever is lower: the last beam-data row or the last opening
            ' row. With no openings (nRing = 0) the loop is skipped and c stays on the last
            ' beam-data row.
            If c < myC Then c = myC

            '配列nBlineの要素数を1つ増やす
            mBL.nBLine = mBL.nBLine + 1
            ' ReDim Preserve keeps the existing entries and makes nBLine the new upper bound, so
            ' earlier sections' rows stay and the element set on the next line is new. Example:
            ' with nBLine 2 before this call, it becomes 3 and mBline(3) receives c.
            ReDim Preserve mBL.mBline(mBL.nBLine)

            '配列mBline.lngに検討結果表の行を代入する
            mBL.mBline(mBL.nBLine) = c

        End With

    End Sub


#End Region

End Module
