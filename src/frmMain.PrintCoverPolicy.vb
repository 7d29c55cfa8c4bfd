' Prints the cover page and the design-policy pages of the form's report, and decides which
' document type comes next. Get_PrintDocType walks a fixed order of types and returns the first
' whose flag in mPrintList is 1; some types also need Is_Ring() or a page from
' Get_PrintSyuuseiPage. It stores the page index to print in mPrin.NowNo, and sets both the result
' and NowNo to -1 when nothing is left. Print_Hyousi draws the single cover page, and Print_Housin
' draws one policy page per call, choosing its figure by mPrin.NowNo and advancing it from 1 to 5
' and then to -1. Both add to mPrin.MaxPageNo, and Print_Housin also counts mPrin.NowPrintPage, so
' these counters are shared state that persists between calls; str_Soseika builds one line of the
' first policy page's scope text from mTeki.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    '****************************************************
    ' ＰＲＩＮＴコード
    '****************************************************

    '******************************************
    '　印刷する項目のタイプを設定
    '******************************************
    Private Function Get_PrintDocType(nowType As Short) As Short
        ' Picks the document type that follows nowType and leaves the page index for it in
        ' mPrin.NowNo. The Select jumps past the checks for every type up to and including
        ' nowType. Each label below then tests its mPrintList flag and returns when it is set, or
        ' falls through to the next label. Example: nowType 3 jumps to PRT_KENTOU, and with
        ' n_chkKentou 0 and n_chkNGList 1 the result is 5.
        With mPrintList
            Select Case nowType
                ' -1, and any value with no Case such as 12, falls out of the Select and starts at
                ' the cover check, so the whole order is scanned.
                Case -1
                Case 0
                    GoTo PRT_HOUSIN
                Case 1
                    ' After type 1, the type-2 section is considered only when
                    ' mMuhokyou.fSetMuhokyou is set; otherwise the scan resumes at PRT_SUURYOU.
                    If mMuhokyou.fSetMuhokyou Then GoTo PRT_KUBUN
                    GoTo PRT_SUURYOU
                Case 2
                    GoTo PRT_SUURYOU
                Case 3
                    GoTo PRT_KENTOU
                Case 4, 44
                    GoTo PRT_NGLIST
                Case 5
                    GoTo PRT_TEIAN
                ' Type 6 resumes at PRT_KEISAN, so types 7 to 10 are not reached after it. Types 7
                ' and 8 each resume at the type two above them, skipping the one in between.
                Case 6
                    GoTo PRT_KEISAN
                Case 7
                    GoTo PRT_TEIAN9
                Case 8
                    GoTo PRT_TEIAN10
                Case 9
                    GoTo PRT_KEISAN
                Case 10
                    GoTo PRT_KEISAN
                Case 11
                    GoTo PRT_NONE
            End Select

            ' Type 0, the cover, can only be chosen when the scan starts from the top.
            If .n_chkHyousi = 1 Then
                Get_PrintDocType = 0
                mPrin.NowNo = 1
                Exit Function
            End If
PRT_HOUSIN:
            If .n_chkHousin = 1 Then
                Get_PrintDocType = 1
                mPrin.NowNo = 1
                Exit Function
            End If
PRT_KUBUN:
            If mMuhokyou.fSetMuhokyou Then
                If .n_chkKubun = 1 Then
                    Get_PrintDocType = 2
                    mPrin.NowNo = 1
                    Exit Function
                End If
            End If
PRT_SUURYOU:
            If .n_chkSuuryou = 1 Then
                ' Types 3 and 11 also need Is_Ring() above zero. With the flag set but Is_Ring()
                ' at zero or below, the scan moves on to the next label.
                If Is_Ring() > 0 Then
                    Get_PrintDocType = 3
                    mPrin.NowNo = 1
                    Exit Function
                End If
            End If
PRT_KENTOU:
            If .n_chkKentou = 1 Then
                Get_PrintDocType = 4
                mPrin.NowNo = 1
                Exit Function
            End If
PRT_NGLIST:
            ' Unlike types 0 to 4, 10 and 11, type 5 returns without setting mPrin.NowNo itself.
            If .n_chkNGList = 1 Then
                Get_PrintDocType = 5
                Exit Function
            End If
PRT_TEIAN:
            If .n_chkTeian = 1 Then
                ' Types 6 and 7 take their page index from Get_PrintSyuuseiPage(1) and are
                ' returned only when it is above zero. The value stays in mPrin.NowNo either way,
                ' and types 8 and 9 below test that stored value rather than looking up a new one.
                mPrin.NowNo = Get_PrintSyuuseiPage(1)
                If mPrin.NowNo > 0 Then
                    Get_PrintDocType = 6
                    Exit Function
                End If
            End If
            If .n_chkTeian = 1 Then
                mPrin.NowNo = Get_PrintSyuuseiPage(1)
                If mPrin.NowNo > 0 Then
                    Get_PrintDocType = 7
                    Exit Function
                End If
            End If
            If .n_chkTeian = 1 Then
                If mPrin.NowNo > 0 Then
                    Get_PrintDocType = 8
                    Exit Function
                End If
            End If
PRT_TEIAN9:
            ' When case 7 jumps straight here, mPrin.NowNo is whatever value the caller left in
            ' it, not a fresh page lookup.
            If .n_chkTeian = 1 Then
                If mPrin.NowNo > 0 Then
                    Get_PrintDocType = 9
                    Exit Function
                End If
            End If
PRT_TEIAN10:
            ' Type 10 passes on the same NowNo test as types 8 and 9, but then resets NowNo to 1
            ' for its own pages.
            If .n_chkTeian = 1 Then
                If mPrin.NowNo > 0 Then
                    Get_PrintDocType = 10
                    mPrin.NowNo = 1
                    Exit Function
                End If
            End If
PRT_KEISAN:
            If .n_chkKeisan = 1 Then
                If Is_Ring() > 0 Then

                    Get_PrintDocType = 11
                    mPrin.NowNo = 1
                    Exit Function
                End If
            End If
PRT_NONE:
            ' Reached only when no enabled type remains. The -1 in both places ends the sequence.
            Get_PrintDocType = -1
            mPrin.NowNo = -1
        End With
    End Function
    Private Function MillimetersToInches(d As Single) As Single
        ' Divides by 0.254 rather than 25.4, so the result is in hundredths of an inch, the unit
        ' of MarginBounds: 25.4 mm gives 100.
        MillimetersToInches = CSng(1 / 0.254 * d)
    End Function

    '******************************************
    ' (1)を印刷
    '******************************************
    Private Sub Print_Hyousi(e As System.Drawing.Printing.PrintPageEventArgs)
        Dim scaleX As Double
        Dim pwid1 As Integer
        Dim phei1 As Integer
        Dim nowx As Integer = e.MarginBounds.Left
        Dim nowy As Integer = e.MarginBounds.Top
        pwid1 = e.MarginBounds.Width
        phei1 = e.MarginBounds.Height

        Dim strSIZ As SizeF
        scaleX = 1
        'フォントの設定
        Dim fnt1 As New Font("MS UI Gothic", 12)
        Dim x As Single, y As Single
        Dim sText As String
        Dim sf As New StringFormat

        'ペンを作成する
        Dim p1 As New Pen(Color.Gray, 1)

        sText = "EGリング　検討書"
        strSIZ = e.Graphics.MeasureString(sText, fnt1, 1000, sf)
        ' Centres the text in the margin box. With Left 100, Width 650 and a text 200 wide, x =
        ' 100 + 325 - 100 = 325. MeasureString wraps at 1000 units, so longer text is measured as
        ' several lines.
        x = CSng(nowx + pwid1 / 2 - strSIZ.Width / 2)
        ' 30 / 0.254 turns 30 mm into about 118 hundredths of an inch below the top margin. The
        ' lines below sit at 40, 140 and 150 mm in the same way.
        y = CSng(nowy + 30 / 0.254)
        e.Graphics.DrawString(sText, fnt1, Brushes.Black, x, y)

        sText = "物件名：" & mInp.sProject
        strSIZ = e.Graphics.MeasureString(sText, fnt1, 1000, sf)
        x = CSng(nowx + pwid1 / 2 - strSIZ.Width / 2)
        y = CSng(nowy + 40 / 0.254)
        e.Graphics.DrawString(sText, fnt1, Brushes.Black, x, y)

        If mPrintList.n_chkDate = 1 Then
            sText = "日付：" & DateTimePicker1.Text
            strSIZ = e.Graphics.MeasureString(sText, fnt1, 1000, sf)
            x = CSng(nowx + pwid1 / 2 - strSIZ.Width / 2)
            y = CSng(nowy + 140 / 0.254)
            e.Graphics.DrawString(sText, fnt1, Brushes.Black, x, y)
        End If
        If mPrintList.n_chkVersion = 1 Then
            sText = String.Format("Ver. {0}", Application.ProductVersion.ToString)
            strSIZ = e.Graphics.MeasureString(sText, fnt1, 1000, sf)
            x = CSng(nowx + pwid1 / 2 - strSIZ.Width / 2)
            y = CSng(nowy + 150 / 0.254)
            e.Graphics.DrawString(sText, fnt1, Brushes.Black, x, y)
        End If

        ' The cover counts toward mPrin.MaxPageNo, but unlike Print_Housin it draws no page number
        ' and leaves mPrin.NowPrintPage and mPrin.NowNo untouched.
        mPrin.MaxPageNo = mPrin.MaxPageNo + 1

        '後処理
        p1.Dispose()
        fnt1.Dispose()
        sf.Dispose()
    End Sub

    ''' <summary>
    ''' Draws one page of the design-policy section. mPrin.NowNo selects the figure, and only page 1
    ''' adds the scope-of-application text. NowNo must already hold the page to draw, as
    ''' Get_PrintDocType leaves 1 for type 1, and this routine advances it after drawing.
    ''' </summary>
    Private Sub Print_Housin(e As System.Drawing.Printing.PrintPageEventArgs)
        Dim scaleX As Double
        Dim pwid1 As Integer
        Dim phei1 As Integer
        Dim nowx As Integer = e.MarginBounds.Left
        Dim nowy As Integer = e.MarginBounds.Top
        pwid1 = e.MarginBounds.Width
        phei1 = e.MarginBounds.Height

        Dim px1 As Single, py1 As Single, px2 As Single, py2 As Single
        Dim x As Single, y As Single
        'ペンを作成する
        Dim p1 As New Pen(Color.Black, 0.75)
        Dim p2 As New Pen(Color.Black, 1.5)
        Dim p3 As New Pen(Color.Black, 0.5)
        Dim f1 As Font
        Dim ft6 As Font
        Dim ft75 As Font
        Dim ft7 As Font
        Dim ft8 As Font
        Dim hft9 As Single
        Dim hft95 As Single
        Dim hft75 As Single
        Dim hft7 As Single
        Dim hft8 As Single

        f1 = New Font("MS UI Gothic", 9)
        ft8 = New Font("MS UI Gothic", 8)
        ft75 = New Font("MS UI Gothic", 7.5)
        ft7 = New Font("MS UI Gothic", 7)
        ft6 = New Font("MS UI Gothic", 6)

        ' Heights are measured on the printer Graphics so that row spacing below matches the fonts
        ' as rendered. hft95 is measured from the 6-point font.
        hft9 = f1.GetHeight(e.Graphics)
        hft8 = ft8.GetHeight(e.Graphics)
        hft75 = ft75.GetHeight(e.Graphics)
        hft7 = ft7.GetHeight(e.Graphics)
        hft95 = ft6.GetHeight(e.Graphics)

        Dim sText As String
        Dim strSIZ As SizeF
        Dim sf As New StringFormat

        scaleX = 1

        sText = mInp.sProject
        Call Draw_Title_Bukken(e, sText, f1, nowx, nowy, p1, hft9)

        sText = "EGリング　設計方針"
        ' The title's underline is drawn one 9-point line height below the top margin and spans
        ' exactly the measured text width.
        strSIZ = e.Graphics.MeasureString(sText, f1, 1000, sf)
        px1 = CSng(nowx + pwid1 / 2 - strSIZ.Width / 2)
        py1 = nowy
        px2 = CSng(nowx + pwid1 / 2 + strSIZ.Width / 2)
        py2 = CSng(nowy + hft9)
        e.Graphics.DrawLine(p1, px1, py2, px2, py2)
        x = px1
        y = py1
        e.Graphics.DrawString(sText, f1, Brushes.Black, x, y)

        If mPrintList.n_chkDate = 1 Then
            sText = "日付：" & DateTimePicker1.Text
            strSIZ = e.Graphics.MeasureString(sText, f1, 1000, sf)
            ' The date is right-aligned: its right end sits on the right margin and it starts its
            ' measured width to the left, with an underline of the same span.
            px2 = CSng(nowx + pwid1)
            px1 = px2 - strSIZ.Width
            py1 = nowy
            py2 = CSng(nowy + hft9)
            e.Graphics.DrawLine(p1, px1, py2, px2, py2)
            x = px1
            y = py1
            e.Graphics.DrawString(sText, f1, Brushes.Black, x, y)
        End If

        Dim kImage As Image
        ' The figure file follows the page number: page 1 loads Include\Z31.emf. sAppPath must end
        ' with a path separator. A missing file makes Image.FromFile throw, and the page stops
        ' printing. GDI+ opens the path itself, so the "\" joins become the system's separator.
        kImage = Image.FromFile((sAppPath & "Include\" & "Z3" & mPrin.NowNo & ".emf").Replace("\"c, IO.Path.DirectorySeparatorChar))
        ' DrawImage scales the figure to fill this fixed rectangle whatever its own size.
        e.Graphics.DrawImage(kImage, New Rectangle(CInt(nowx + Pmm(10)), CInt(nowy + Pmm(10)), CInt(Pmm(260)), CInt(Pmm(195))))
        kImage.Dispose()

        '***************************
        ' 適用範囲
        '***************************
        If mPrin.NowNo = 1 Then
            With mTeki
                Dim sp As Single
                Dim colItiX As Single
                Dim colTxtX As Single

                colItiX = CSng(nowx + Pmm(20))
                colTxtX = CSng(colItiX + Pmm(43))
                ' Each scope row below advances sp by one 7.5-point line height plus Pmm(1). Rows
                ' whose option is off are skipped without leaving a gap.
                sp = nowy + Pmm(128) - Pmm(3)

                sText = "【本工事での適用範囲】"
                e.Graphics.DrawString(sText, ft75, Brushes.Black, colItiX, sp)

                colItiX += Pmm(3)
                sp = CSng(sp + hft75 + Pmm(1))

                sText = "・ウエブ幅厚比"
                e.Graphics.DrawString(sText, ft75, Brushes.Black, colItiX, sp)
                ' Ranks are prepended from FD back to FA so they print in ascending order: with FA
                ' and FC set, the text becomes "FA FC ランク".
                sText = "ランク"
                If .nchkFD = 1 Then
                    sText = "FD " & sText
                End If
                If .nchkFC = 1 Then
                    sText = "FC " & sText
                End If
                If .nchkFB = 1 Then
                    sText = "FB " & sText
                End If
                If .nchkFA = 1 Then
                    sText = "FA " & sText
                End If
                sText = ": " & sText
                e.Graphics.DrawString(sText, ft75, Brushes.Black, colTxtX, sp)
                sp = CSng(sp + hft75 + Pmm(1))

                sText = "・最大梁せい"
                e.Graphics.DrawString(sText, ft75, Brushes.Black, colItiX, sp)
                ' "#,###.#" groups thousands and keeps at most one decimal, so 1234.56 prints as
                ' 1,234.6.
                sText = ": " & Format(.dD_1500, "#,###.#") & " mm 以下"
                e.Graphics.DrawString(sText, ft75, Brushes.Black, colTxtX, sp)
                sp = CSng(sp + hft75 + Pmm(1))

                sText = "・貫通孔径"
                e.Graphics.DrawString(sText, ft75, Brushes.Black, colItiX, sp)
                sText = ":  d ≦ " & Format(.dd_600, "###") & " かつ d ≦ " & .n2D & "D / " & .nD3
                e.Graphics.DrawString(sText, ft75, Brushes.Black, colTxtX, sp)
                sp = CSng(sp + hft75 + Pmm(1))

                sText = "・孔の最小ピッチ"
                e.Graphics.DrawString(sText, ft75, Brushes.Black, colItiX, sp)
                sText = ": " & .dP_075 & " ×(d1 + d2 ) 以上"
                If .nchkP075 = 1 Then
                    sText = sText & "  かつ  D の小さい方以上"
                End If
                e.Graphics.DrawString(sText, ft75, Brushes.Black, colTxtX, sp)
                sp = CSng(sp + hft75 + Pmm(1))

                sText = "・リング間隔距離"
                e.Graphics.DrawString(sText, ft75, Brushes.Black, colItiX, sp)
                sText = ": " & .dPP_30 & " mm 以上"
                e.Graphics.DrawString(sText, ft75, Brushes.Black, colTxtX, sp)
                sp = CSng(sp + hft75 + Pmm(1))

                sText = "・塑性化領域への貫通孔設置数"
                e.Graphics.DrawString(sText, ft75, Brushes.Black, colItiX, sp)
                If .nchkMp = 1 Then
                    sText = ": " & .nSoseiN & " 箇所以内"
                Else
                    sText = ": -"
                End If
                e.Graphics.DrawString(sText, ft75, Brushes.Black, colTxtX, sp)
                sp = CSng(sp + hft75 + Pmm(1))

                ' Or does not short-circuit, so Is_Sosei_Positive() is called even when nchkSoseiL
                ' is 1. These three conditions match the three items str_Soseika can add, so the
                ' text it returns here always has at least one item.
                If .nchkSoseiL = 1 Or Is_Sosei_Positive() = 1 Or .nchkSoseiMM = 1 Then
                    sText = "・塑性化領域の範囲"
                    e.Graphics.DrawString(sText, ft75, Brushes.Black, colItiX, sp)
                    sText = str_Soseika()
                    e.Graphics.DrawString(sText, ft75, Brushes.Black, colTxtX, sp)
                    sp = CSng(sp + hft75 + Pmm(1))
                End If

                If .nchkG_7D18_D2 = 1 Then
                    sText = "・塑性化領域外の偏心量 "
                    e.Graphics.DrawString(sText, ft75, Brushes.Black, colItiX, sp)
                    sText = ": eh ≦ 7D / 18 - d / 2"
                    e.Graphics.DrawString(sText, ft75, Brushes.Black, colTxtX, sp)
                    sp = CSng(sp + hft75 + Pmm(1))
                End If

                If .nchkB_7D18_D2 = 1 Then
                    sText = "・小梁の偏心量"
                    e.Graphics.DrawString(sText, ft75, Brushes.Black, colItiX, sp)
                    sText = ": eh ≦ 7D / 18 - d / 2"
                    e.Graphics.DrawString(sText, ft75, Brushes.Black, colTxtX, sp)
                    sp = CSng(sp + hft75 + Pmm(1))
                End If

                If mTeki.nchkMp = 1 Then
                    sText = "・終局応力を検討する"
                    e.Graphics.DrawString(sText, ft75, Brushes.Black, colItiX, sp)
                    ' If neither Mu option is set, the value column prints ": -".
                    If mTeki.nchkSonzaiWarimasi = 1 Then
                        sText = ": Mp割増 = " & Format(.dWarimasiMp, "0.0") & " × Mp"
                    ElseIf mTeki.nchkSaidaiMu = 1 Then
                        sText = ": 材端Mu = " & Format(.dZaitanMu, "0.0") & " × Mp"
                        sText = sText & "   リングMu = " & Format(.dRingMu, "0.0") & " × Mp"
                    Else
                        sText = ": -"
                    End If

                    e.Graphics.DrawString(sText, ft75, Brushes.Black, colTxtX, sp)
                    sp = CSng(sp + hft75 + Pmm(1))
                End If

                If .nchkNoWeb = 1 Then
                    sText = "・短期検討で曲げ設計時のウェブを考慮しない"
                    e.Graphics.DrawString(sText, ft75, Brushes.Black, colItiX, sp)
                    sp = CSng(sp + hft75 + Pmm(1))
                End If

                If .nchkEntyokuCanti = 1 Then
                    sText = "・片持ち梁検討時に鉛直震度を考慮する"
                    e.Graphics.DrawString(sText, ft75, Brushes.Black, colItiX, sp)
                    sp = CSng(sp + hft75 + Pmm(1))
                    sText = ": 鉛直震度 = " & Format(.dEntyokuCantiG, "0.0") & "G"
                    sText = sText & "   検討梁長さ(L) = " & Format(.dEntyokuL, "0") & " mm以上"
                    e.Graphics.DrawString(sText, ft75, Brushes.Black, colTxtX, sp)
                    sp = CSng(sp + hft75 + Pmm(1))
                End If

                ' fLogin is compared with -1, which is the value of True in VB.
                If .nchkEntyokuHari = 1 And mMuhokyou.fLogin = -1 Then
                    sText = "・建物全体で鉛直震度を考慮する"
                    e.Graphics.DrawString(sText, ft75, Brushes.Black, colItiX, sp)
                    sText = ": 鉛直震度 = " & Format(.dEntyokuHariG, "0.0") & "G"
                    e.Graphics.DrawString(sText, ft75, Brushes.Black, colTxtX, sp)
                    sp = CSng(sp + hft75 + Pmm(1))
                End If

                If .nchkTugiteAlert = 1 And .nchkJJ_AL_Disp = 1 Then
                    sText = "・継手アラート（JJ_AL）を有効にする"
                    e.Graphics.DrawString(sText, ft75, Brushes.Black, colItiX, sp)
                    sText = ": クリアランス寸法 " & .dTugiteAlert & " mm"
                    e.Graphics.DrawString(sText, ft75, Brushes.Black, colTxtX, sp)
                    sp = CSng(sp + hft75 + Pmm(1))
                End If

                If .nchkTugiteKaburi = 1 Then
                    sText = "・貫通孔が継手に被る場合、Mpの小さい断面で検討する"
                    e.Graphics.DrawString(sText, ft75, Brushes.Black, colItiX, sp)
                    sp = CSng(sp + hft75 + Pmm(1))
                End If

            End With

        End If

        ' MaxPageNo counts every policy page, while NowPrintPage below advances only when page
        ' numbers are printed.
        mPrin.MaxPageNo = mPrin.MaxPageNo + 1

        If mPrintList.n_chkVersion = 1 Then
            sText = String.Format("Ver. {0}", Application.ProductVersion.ToString)
            strSIZ = e.Graphics.MeasureString(sText, ft8, 1000, sf)
            x = nowx
            ' The version sits at the bottom-left of the margin box, on the same bottom line as
            ' the centred page number.
            y = CSng(nowy + phei1 - strSIZ.Height)
            e.Graphics.DrawString(sText, ft8, Brushes.Black, x, y)
        End If

        'ページ番号を印刷
        If mPrintList.n_chkPageNo = 1 Then
            mPrin.NowPrintPage = mPrin.NowPrintPage + 1
            sText = "- " & mPrin.NowPrintPage & " -"
            strSIZ = e.Graphics.MeasureString(sText, f1, 1000, sf)
            x = CSng(nowx + pwid1 / 2 - strSIZ.Width / 2)
            y = CSng(nowy + phei1 - strSIZ.Height)
            e.Graphics.DrawString(sText, f1, Brushes.Black, x, y)
        End If

        '後処理
        p1.Dispose()
        p2.Dispose()
        p3.Dispose()
        f1.Dispose()
        ft8.Dispose()
        ft75.Dispose()
        ft7.Dispose()
        ft6.Dispose()
        sf.Dispose()

        ' NowNo runs from 1 to 5, one figure per page (Z31 to Z35). It then becomes -1 to mark the
        ' end of the section.
        If mPrin.NowNo < 5 Then
            mPrin.NowNo = mPrin.NowNo + 1
        Else
            mPrin.NowNo = -1
        End If
    End Sub

    Private Function str_Soseika() As String
        Dim rtn As String
        Dim itemCnt As Integer

        itemCnt = 0
        rtn = ": "
        With mTeki
            If .nchkSoseiL = 1 Then
                If itemCnt > 0 Then
                    rtn = rtn & ",　"
                End If
                rtn = rtn & .dSoseiL_01 & " × L0"
                itemCnt = itemCnt + 1
            End If

            If Is_Sosei_Positive() = 1 Then
                If itemCnt > 0 Then
                    rtn = rtn & ",　"
                End If
                ' With dSosei_Add_0 zero only the D term prints, and with dSoseiD_2 zero only the
                ' millimetre term. When both are zero the first branch wins and "0 × D" prints.
                ' Both nonzero, say 1 and 100, gives "1 × D ＋ 100mm".
                If .dSosei_Add_0 = 0 Then
                    rtn = rtn & .dSoseiD_2 & " × D"
                ElseIf .dSoseiD_2 = 0 Then
                    rtn = rtn & .dSosei_Add_0 & "mm"
                Else
                    rtn = rtn & .dSoseiD_2 & " × D ＋ " & .dSosei_Add_0 & "mm"
                End If
                itemCnt = itemCnt + 1
            End If

            If .nchkSoseiMM = 1 Then
                If itemCnt > 0 Then
                    rtn = rtn & ",　"
                End If
                rtn = rtn & .dSoseiMM_03 & "mm"
                itemCnt = itemCnt + 1
            End If

            If itemCnt > 1 Then
                rtn = rtn & " の大きい値"
            End If
        End With
        str_Soseika = rtn
    End Function

End Class
