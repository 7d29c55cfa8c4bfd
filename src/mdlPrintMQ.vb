''' <summary>
''' Draws one page of the ring check-result printout onto the Graphics of a PrintPageEventArgs. All
''' layout is measured in millimetres and converted by Pmm into the 1/100-inch units that the margin
''' bounds use. Print_MQ_Base is the page entry point: it prints the project name, the centred
''' heading and an optional date, then calls Print_Syuusei_Hari twice for the beam header and
''' contents, and Print_MQ_Ring for up to three rings listed in mdlEGRing.mPDoc. Get_InfoHari
''' converts one mHari entry into display strings in the shared mInfoHari, and Print_Syuusei_Hari
''' reads those strings after calling it. Paging state lives in mPDoc: each call advances nStartMQ,
''' npMQ and nNowPageMQ, so pages must be printed in order.
''' </summary>
Module mdlPrintMQ

    'MQ 1ページの出力
    Public Sub Print_MQ_Base(ByVal e As System.Drawing.Printing.PrintPageEventArgs, _
                            ByRef mPrin_MQ_NowNo As Short, _
                            ByVal DateTimePicker1_Text As String)

        ' ===印刷範囲の原点と幅高さ
        Dim OrgPrnX As Integer
        ' Prints one whole page: heading items along the top margin, the beam table starting 10 mm
        ' lower, up to three 12-row ring blocks, and the page number and optional version along
        ' the bottom margin. mPrin_MQ_NowNo selects the mHari entry; it is declared ByRef but is
        ' only passed on here. The origin and size come from e.MarginBounds, which the print
        ' system gives in hundredths of an inch, the same unit that Pmm returns.
        Dim OrgPrnY As Integer
        Dim WPrint As Integer
        Dim HPrint As Integer

        '列・行の位置(mm)
        Dim tColL(22) As Single
        ' Each entry is the previous one plus a width in millimetres, so the arrays hold
        ' cumulative edges. For example, tColL(3) = 8 + 8 + 14 = 30 and tRowL(5) = 18 + 11 + 11 +
        ' 11 + 62 = 113.
        Dim tRowL(8) As Single
        tColL(0) = 0
        tColL(1) = tColL(0) + 8
        tColL(2) = tColL(1) + 8
        tColL(3) = tColL(2) + 14
        tColL(4) = tColL(3) + 20
        tColL(5) = tColL(4) + 11
        tColL(6) = tColL(5) + 11
        tColL(7) = tColL(6) + 7
        tColL(8) = tColL(7) + 28
        tColL(9) = tColL(8) + 11
        tColL(10) = tColL(9) + 11
        tColL(11) = tColL(10) + 11
        tColL(12) = tColL(11) + 11
        tColL(13) = tColL(12) + 11
        tColL(14) = tColL(13) + 11
        tColL(15) = tColL(14) + 11
        tColL(16) = tColL(15) + 11
        tColL(17) = tColL(16) + 11
        tColL(18) = tColL(17) + 11
        tColL(19) = tColL(18) + 4
        tColL(20) = tColL(19) + 11
        tColL(21) = tColL(20) + 30
        tColL(22) = tColL(21) + 30
        tRowL(0) = 0
        tRowL(1) = tRowL(0) + 18
        tRowL(2) = tRowL(1) + 11
        tRowL(3) = tRowL(2) + 11
        tRowL(4) = tRowL(3) + 11
        tRowL(5) = tRowL(4) + 62
        tRowL(6) = tRowL(5) + 18
        tRowL(7) = tRowL(6) + 66
        tRowL(8) = tRowL(7) + 11

        ' Everything on the page is placed relative to the margin rectangle rather than the paper
        ' edge. WPrint is used to centre the heading and the page number, and HPrint puts the
        ' footer text on the bottom margin.
        OrgPrnX = e.MarginBounds.Left
        OrgPrnY = e.MarginBounds.Top
        WPrint = e.MarginBounds.Width
        HPrint = e.MarginBounds.Height

        Dim Star As Boolean

        ''フォント情報
        Dim Fnt9 As New Font("MS UI Gothic", 9)
        Dim Fnt8 As New Font("MS UI Gothic", 8)
        Dim Fnt7 As New Font("MS UI Gothic", 7)
        Dim Fnt6 As New Font("MS UI Gothic", 6)

        ''ペン情報
        Dim p1 As New Pen(Color.Black, 0.75)
        Dim p2 As New Pen(Color.Black, 1.5)
        Dim p3 As New Pen(Color.Gray, 0.5)
        Dim p4 As New Pen(Color.Black, 0.5)

        ''文字列整形用
        Dim sf As New StringFormat

        Dim tStartY As Single

        '項目部分高
        Dim tKoumoku_h As Single

        Dim tRowPitch As Single
        Dim tMojiH9 As Single 'フォントサイズ
        Dim tMojiH8 As Single 'フォントサイズ
        Dim tMojiH7 As Single 'フォントサイズ
        Dim tMojiH6 As Single 'フォントサイズ

        Dim tGyou_X_Offset9 As Single
        Dim tGyou_X_Offset8 As Single
        Dim tGyou_X_Offset7 As Single
        Dim tGyou_X_Offset6 As Single

        ' Font heights are measured on the printer Graphics, so spacing follows the device
        ' actually printing. tMojiH9 sets both the row pitch and the underline level under the
        ' heading texts.
        tMojiH9 = Fnt9.GetHeight(e.Graphics)
        tMojiH8 = Fnt8.GetHeight(e.Graphics)
        tMojiH7 = Fnt7.GetHeight(e.Graphics)
        tMojiH6 = Fnt6.GetHeight(e.Graphics)

        ' One table row is the 9-point text height plus 1 mm of padding. The same pitch goes to
        ' Print_Syuusei_Hari and Print_MQ_Ring, so every table on the page has identical rows. For
        ' a 12-unit font height, tRowPitch = 12 + Pmm(1.0) ≈ 12 + 3.94 = 15.94 units.
        tRowPitch = tMojiH9 + Pmm(1.0)

        '----------------------------------
        tStartY = OrgPrnY

        ''罫線の高さ
        tKoumoku_h = OrgPrnY + tMojiH9

        ' Heading text starts at the top margin. The smaller-font offsets move a font down by half
        ' the difference between the row pitch and its own height, which centres it vertically in
        ' that same row.
        tGyou_X_Offset9 = tStartY
        tGyou_X_Offset8 = tGyou_X_Offset9 + (tRowPitch - tMojiH8) / 2
        tGyou_X_Offset7 = tGyou_X_Offset9 + (tRowPitch - tMojiH7) / 2
        tGyou_X_Offset6 = tGyou_X_Offset9 + (tRowPitch - tMojiH6) / 2

        Dim tStr As String

        '物件名の印刷
        tStr = mInp.sProject
        ' The project name is drawn at the top-left corner. Its underline is placed at OrgPrnY +
        ' tMojiH9, the same level used for the title and date underlines, so all three heading
        ' items line up.
        Draw_Title_Bukken(e, tStr, Fnt9, OrgPrnX, OrgPrnY, p1, tMojiH9)

        ''タイトルの表示
        tStr = "EGリング　リング検討結果"
        ' The 1000-unit layout width (ten inches) is only a wrapping limit for the measurement;
        ' the heading measures as a single line. The measured width then positions both the text
        ' and its underline.
        Dim size As SizeF = e.Graphics.MeasureString(tStr, Fnt9, 1000, sf)

        Dim x01 As Single, x02 As Single
        ' x01 and x02 are the left and right ends of the title, centred on the printable width.
        ' With WPrint = 700 and a 150-unit title, x01 = OrgPrnX + 350 - 75 and x02 = OrgPrnX +
        ' 425. The underline therefore spans exactly the text width.
        x01 = OrgPrnX + (WPrint / 2.0) - (size.Width / 2)
        x02 = OrgPrnX + (WPrint / 2.0) + (size.Width / 2)
        e.Graphics.DrawLine(p1, x01, tKoumoku_h, x02, tKoumoku_h)
        e.Graphics.DrawString(tStr, Fnt9, Brushes.Black, x01, tGyou_X_Offset9)

        ''日付の印刷
        If mPrintList.n_chkDate = 1 Then
            ' The date prints only when the print-option flag is 1. The caller passes the text
            ' already formatted, so it appears exactly as the date picker shows it.
            tStr = "日付：" & DateTimePicker1_Text
            size = e.Graphics.MeasureString(tStr, Fnt9, 1000, sf)

            ' This right-aligns the date: the right end is the right margin, and the left end is
            ' that point minus the measured width, so a longer date grows toward the centred
            ' title.
            x02 = OrgPrnX + WPrint
            x01 = x02 - size.Width
            e.Graphics.DrawLine(p1, x01, tKoumoku_h, x02, tKoumoku_h)
            e.Graphics.DrawString(tStr, Fnt9, Brushes.Black, x01, tGyou_X_Offset9)
        End If

        '-------------------
        '１　梁情報の項目
        Print_Syuusei_Hari(e, mPrin_MQ_NowNo, p1, p2, OrgPrnX, OrgPrnY + Pmm(10), tRowPitch, 0, Star)

        '２　梁情報の内容
        Print_Syuusei_Hari(e, mPrin_MQ_NowNo, p1, p2, OrgPrnX, OrgPrnY + Pmm(10) + tRowPitch * 2, tRowPitch, 1, Star)

        '３～5　Ring部分
        Dim t1 As Short, t2 As Short     '開始位置、終了位置
        Dim t3 As Short
        Dim s1 As Short
        ' The page prints ring indices nStartMQ through nStartMQ + 2 from nCheckNo. If that range
        ' reaches nCheckNum, the end is clamped and npMQ becomes 3. Otherwise nStartMQ moves past
        ' the three rings and npMQ becomes 2. Example: nStartMQ = 1 and nCheckNum = 5 print 1 to 3
        ' and set nStartMQ = 4. The next page prints 4 and 5 and sets npMQ = 3. nStartMQ is left
        ' as it is on that last page.
        t1 = mdlEGRing.mPDoc.nStartMQ
        t2 = CShort(t1 + (3 - 1))        'ページ内で3ring印刷した時の終了番号
        ' Because the test is >=, a list that ends exactly on the third ring of a page (start 4,
        ' count 6) is treated as the last page rather than leaving the remainder for another page.
        If t2 >= mdlEGRing.mPDoc.nCheckNum Then ' ページ内に収まる時
            t2 = mdlEGRing.mPDoc.nCheckNum
            mdlEGRing.mPDoc.npMQ = 3              '次の印刷index
        Else
            mdlEGRing.mPDoc.nStartMQ = CShort(t2 + 1)
            mdlEGRing.mPDoc.npMQ = 2
        End If

        ' s1 counts the rings already placed on this page and starts at -1, so the first ring gets
        ' slot 0. It only chooses the vertical slot; t3 walks the nCheckNo indices.
        s1 = -1
        For t3 = t1 To t2
            s1 += 1      '0.1.2　3つのリング
            ' Each ring block begins below the beam tables: 10 mm below the margin, plus 6 pitches
            ' (two header rows, three content rows and one spacer row), plus 12 pitches for each
            ' earlier ring. So slots 0, 1 and 2 start at 6, 18 and 30 pitches. nCheckNo(t3) gives
            ' the ring number that Print_MQ_Ring looks up in mHari(mPrin_MQ_NowNo).mRing.
            Print_MQ_Ring(e, mPrin_MQ_NowNo, mdlEGRing.mPDoc.nCheckNo(t3), p1, p2, p3, OrgPrnX, OrgPrnY + Pmm(10) + tRowPitch * (3 * 2 + s1 * 12), tRowPitch)
        Next

        '----------------------------------
        '   ページ番号の印刷
        '----------------------------------
        tStr = "（ " & CStr(mdlEGRing.mPDoc.nNowPageMQ) & " / " & CStr(mdlEGRing.mPDoc.nTotalMQ) & " ）"
        ' The page number is centred horizontally and sits one text height above the bottom
        ' margin, so it ends on the margin line. nNowPageMQ is read here and incremented right
        ' after, so each call prints its own number and leaves the counter ready for the next
        ' page.
        size = e.Graphics.MeasureString(tStr, Fnt9, 1000, sf)

        x01 = OrgPrnX + (WPrint / 2.0) - (size.Width / 2)
        ' x02 is reused here to hold a vertical coordinate: the bottom of the margin rectangle
        ' minus the measured text height.
        x02 = OrgPrnY + HPrint - (size.Height)
        e.Graphics.DrawString(tStr, Fnt9, Brushes.Black, x01, x02)

        '-----------------------------------ページ数を1ページ進める
        mdlEGRing.mPDoc.nNowPageMQ += 1

        'Version印刷
        If mPrintList.n_chkVersion = 1 Then
            ' The version string is Application.ProductVersion, drawn in 8-point at the
            ' bottom-left margin corner. Like the page number, it is raised by its own measured
            ' height so it ends on the bottom margin.
            tStr = String.Format("Ver. {0}", Application.ProductVersion.ToString)
            size = e.Graphics.MeasureString(tStr, Fnt8, 1000, sf)
            x01 = OrgPrnX
            x02 = OrgPrnY + HPrint - (size.Height)
            e.Graphics.DrawString(tStr, Fnt8, Brushes.Black, x01, x02)
        End If

        '----------------------------------ペン破棄
        p1.Dispose()
        ' The pens are disposed only at the end because p1, p2 and p3 are lent to
        ' Print_Syuusei_Hari and Print_MQ_Ring. Those helpers create and dispose their own fonts
        ' but leave the received pens alone.
        p2.Dispose()
        p3.Dispose()
        p4.Dispose()
        '----------------------------------フォント破棄
        Fnt9.Dispose()
        Fnt8.Dispose()
        Fnt7.Dispose()
        Fnt6.Dispose()
        sf.Dispose()

    End Sub


    '梁情報・リング情報の表の印刷
    Public Sub Print_Syuusei_Hari(ByVal e As System.Drawing.Printing.PrintPageEventArgs, _
                                  ByVal mPrin_NowNo As Short, _
                                  ByVal p1 As Pen, _
                                  ByVal p2 As Pen, _
                                  ByVal x0 As Single, _
                                  ByVal y0 As Single, _
                                  ByVal tRowPitch As Single, _
                                  ByVal tType As Short, _
                                  ByRef tStar As Boolean)

        ' Draws one part of the summary table at (x0, y0), chosen by tType. 0 draws the two-row
        ' beam header; 1 draws the three-row beam contents; 2 draws the beam header plus a ring
        ' header to its right; 3 draws the beam contents plus one row per ring. Types 2 and 3 use
        ' smaller fonts and narrower beam columns so both tables fit side by side. tStar is only
        ' ever set True, when a ring row prints the ★ marker, so the caller supplies its starting
        ' value.
        Dim NRing As Short, SizeNSF As Short
        Dim tStartX As Single
        Dim tStartY As Single
        '行の位置（3段・2段）
        Dim tRow3_1 As Single, tRow3_2 As Single, tRow3_3 As Single
        Dim tRow2_1 As Single, tRow2_2 As Single
        Dim tGyou_X_Offset8 As Single
        Dim tGyou_X_Offset7 As Single
        Dim tGyou_X_Offset6 As Single

        Dim t_msg As String
        Dim Msg1 As String = ""
        Dim Msg2 As String = ""
        Dim size As SizeF

        Dim LM As Single, LM1 As Single
        Dim RM As Single, RM1 As Single
        Dim tKoumoku_w As Single        '項目の幅

        ''文字列整形用
        Dim sf As New StringFormat
        Dim SizeW As Single, SizeH As Single

        ''フォント情報
        Dim Fnt9 As New Font("MS UI Gothic", 9)
        Dim Fnt8 As New Font("MS UI Gothic", 8)
        Dim Fnt7 As New Font("MS UI Gothic", 7)
        Dim Fnt6 As New Font("MS UI Gothic", 6)

        'フォントの高さ
        Dim tMojiH9 As Single
        Dim tMojiH8 As Single
        Dim tMojiH7 As Single
        Dim tMojiH6 As Single

        '列の幅と位置(mm)
        Dim tSizeW() As Single
        Dim tSizeL() As Single

        ' Default fonts are created above and then replaced here. The old objects are disposed
        ' first so only one set stays alive. A tType outside 0-3 keeps the defaults.
        Select Case tType
            Case 0, 1   '梁情報
                'フォント設定
                Fnt9.Dispose() : Fnt8.Dispose() : Fnt7.Dispose() : Fnt6.Dispose()
                ' For the beam-only views the replacement sizes equal the defaults (9, 8, 7, 6
                ' points), so the visible result is the same set of sizes.
                Fnt9 = New Font("MS UI Gothic", 9)
                Fnt8 = New Font("MS UI Gothic", 8)
                Fnt7 = New Font("MS UI Gothic", 7)
                Fnt6 = New Font("MS UI Gothic", 6)

            Case 2, 3   'リング情報
                'フォント設定
                Fnt9.Dispose() : Fnt8.Dispose() : Fnt7.Dispose() : Fnt6.Dispose()
                ' The ring views lower every size to 8, 7, 6.5 and 5 points. Fnt7, the font every
                ' cell below is drawn with, therefore holds 6.5 points in types 2 and 3.
                Fnt9 = New Font("MS UI Gothic", 8)
                Fnt8 = New Font("MS UI Gothic", 7)
                Fnt7 = New Font("MS UI Gothic", 6.5)
                Fnt6 = New Font("MS UI Gothic", 5)
        End Select

        ' Heights are measured after the font swap, so row centring uses the sizes actually drawn.
        tMojiH9 = Fnt9.GetHeight(e.Graphics)
        tMojiH8 = Fnt8.GetHeight(e.Graphics)
        tMojiH7 = Fnt7.GetHeight(e.Graphics)
        tMojiH6 = Fnt6.GetHeight(e.Graphics)

        ' ReDim creates 26 zeroed entries, and widths not assigned below stay 0. For types 0 and
        ' 1, columns 17-25 therefore have zero width, and every cumulative edge from 16 onward
        ' equals the 208 mm beam-table width.
        ReDim tSizeW(25)
        ReDim tSizeL(25)

        Select Case tType
            Case 0, 1   '梁情報 項目,内容
                ' Beam-table widths in millimetres, indexed by column, with entry 0 as the zero
                ' start. The cumulative edges for types 0 and 1 are 5, 16, 40, 64, 72, 98, then 11
                ' mm steps ending at 208 at column 16.
                tSizeW(0) = 0
                tSizeW(1) = 5
                tSizeW(2) = 11
                tSizeW(3) = 24
                tSizeW(4) = 24
                tSizeW(5) = 8
                tSizeW(6) = 26

                tSizeW(7) = 11
                tSizeW(8) = 11
                tSizeW(9) = 11
                tSizeW(10) = 11
                tSizeW(11) = 11
                tSizeW(12) = 11
                tSizeW(13) = 11
                tSizeW(14) = 11
                tSizeW(15) = 11
                tSizeW(16) = 11

            Case 2, 3   'リング情報 項目,内容
                ' The type 2/3 widths shrink the beam columns and give column 4 zero width, which
                ' removes the separate type/joint column. Those values move into column 3 as three
                ' stacked lines. Columns 17-25 form the ring table, with edges 169, 183, 193 and
                ' so on up to 243, 249 and 277 mm, so it is 108 mm wide and starts 169 mm from x0.
                tSizeW(0) = 0
                tSizeW(1) = 5
                tSizeW(2) = 10
                tSizeW(3) = 22
                tSizeW(4) = 0
                tSizeW(5) = 7

                tSizeW(6) = 25

                tSizeW(7) = 10
                tSizeW(8) = 10
                tSizeW(9) = 10
                tSizeW(10) = 10
                tSizeW(11) = 10
                tSizeW(12) = 10
                tSizeW(13) = 10
                tSizeW(14) = 10
                tSizeW(15) = 10
                tSizeW(16) = 10
                tSizeW(17) = 14
                tSizeW(18) = 10
                tSizeW(19) = 10
                tSizeW(20) = 10
                tSizeW(21) = 10
                tSizeW(22) = 10
                tSizeW(23) = 10
                tSizeW(24) = 6
                tSizeW(25) = 28
        End Select

        '----------------------------------
        tSizeL(0) = 0
        ' tSizeL(i) is the sum of widths 1..i, so the cell for column k spans tSizeL(k-1) to
        ' tSizeL(k). Positions stay in millimetres until Pmm converts them at draw time, which
        ' keeps the width tables readable.
        For i As Integer = 1 To 25
            tSizeL(i) = tSizeL(i - 1) + tSizeW(i)
        Next

        '----------------------------------
        SizeNSF = 0
        tStartY = y0
        ' Each offset places a font's top so its text is vertically centred in the first row, half
        ' of (pitch minus font height) below y0. The labels below use the 7-point offset, adding
        ' tRowPitch to reach the second header row.
        tGyou_X_Offset8 = tStartY + (tRowPitch - tMojiH8) / 2
        tGyou_X_Offset7 = tStartY + (tRowPitch - tMojiH7) / 2
        tGyou_X_Offset6 = tStartY + (tRowPitch - tMojiH6) / 2

        Select Case tType
            Case 0, 2             '項目　梁情報
                '-----------------------梁情報
                t_msg = "梁情報"
                ' The beam group title spans columns 1 to 8. In type 0 that is 5 + 11 + 24 + 24 +
                ' 8 + 26 + 11 + 11 = 120 mm, so the title is centred 60 mm right of x0.
                tKoumoku_w = 0
                For i As Integer = 1 To 8
                    tKoumoku_w += tSizeW(i)
                Next
                size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                ' Every centred label uses the same recipe: convert the cell's left edge plus half
                ' its width to print units, then subtract half the measured text width. The
                ' 1000-unit measuring width only stops wrapping.
                tStartX = x0 + Pmm(tKoumoku_w / 2) - (size.Width / 2)
                e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tGyou_X_Offset7)
                '-----------------------
                t_msg = "階"
                tKoumoku_w = tSizeW(1)
                size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                ' For example, the floor column is column 1 and 5 mm wide, so its centre is
                ' Pmm(2.5) ≈ 9.84 units right of x0. The label is moved left by half its measured
                ' width from there.
                tStartX = x0 + Pmm(tKoumoku_w / 2) - (size.Width / 2)
                e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tGyou_X_Offset7 + tRowPitch)
                '-----------------------
                t_msg = "通り"
                tKoumoku_w = tSizeW(2)
                size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                tStartX = x0 + Pmm(tSizeL(1) + tKoumoku_w / 2) - (size.Width / 2)
                e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tGyou_X_Offset7 + tRowPitch)
                '-----------------------
                Select Case tType
                    ' Type 0 has separate cells for the beam mark and for type/joint. Type 2 has
                    ' no column 4, so a single label naming all three items goes into column 3.
                    Case 0
                        t_msg = "梁符号"
                        tKoumoku_w = tSizeW(3)
                        size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                        tStartX = x0 + Pmm(tSizeL(2) + tKoumoku_w / 2) - (size.Width / 2)
                        e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tGyou_X_Offset7 + tRowPitch)

                        t_msg = "種別 / 接合部"
                        tKoumoku_w = tSizeW(4)
                        size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                        tStartX = x0 + Pmm(tSizeL(3) + tKoumoku_w / 2) - (size.Width / 2)
                        e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tGyou_X_Offset7 + tRowPitch)

                    Case 2
                        t_msg = "梁符号/種別/接合部"
                        tKoumoku_w = tSizeW(3)
                        size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                        tStartX = x0 + Pmm(tSizeL(2) + tKoumoku_w / 2) - (size.Width / 2)
                        e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tGyou_X_Offset7 + tRowPitch)
                    Case Else
                End Select
                '-----------------------
                t_msg = "梁断面"
                ' 梁断面 covers columns 5 and 6 together, because no divider is drawn at tSizeL(5) in
                ' the second row. In type 0 its centre is tSizeL(4) plus half of 8 + 26 mm.
                tKoumoku_w = tSizeW(5) + tSizeW(6)
                size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                tStartX = x0 + Pmm(tSizeL(4) + tKoumoku_w / 2) - (size.Width / 2)
                e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tGyou_X_Offset7 + tRowPitch)
                '-----------------------
                Select Case tType
                    Case 0, 1
                        ' With a hybrid beam the two F columns hold the web and flange values.
                        ' Otherwise there is a single F value and the second heading shows '-'.
                        ' The contents section tests the same nchkHybrid flag before printing the
                        ' flange values, so the heading and the data agree.
                        If mHari(mPrin_NowNo).inH.nchkHybrid = 1 Then
                            Msg1 = "F値(w)"
                            Msg2 = "F値(f)"
                        Else
                            Msg1 = "F値"
                            Msg2 = "-"
                        End If
                    Case 2, 3
                        If mHari(mPrin_NowNo).inH.nchkHybrid = 1 Then
                            Msg1 = "F値(w)"
                            Msg2 = "F値(f)"
                        Else
                            Msg1 = "F値"
                            Msg2 = "-"
                        End If
                End Select
                '---
                tKoumoku_w = tSizeW(7)
                size = e.Graphics.MeasureString(Msg1, Fnt7, 1000, sf)
                tStartX = x0 + Pmm(tSizeL(6) + tKoumoku_w / 2) - (size.Width / 2)
                e.Graphics.DrawString(Msg1, Fnt7, Brushes.Black, tStartX, tGyou_X_Offset7 + tRowPitch)
                '---
                tKoumoku_w = tSizeW(8)
                size = e.Graphics.MeasureString(Msg2, Fnt7, 1000, sf)
                tStartX = x0 + Pmm(tSizeL(7) + tKoumoku_w / 2) - (size.Width / 2)
                e.Graphics.DrawString(Msg2, Fnt7, Brushes.Black, tStartX, tGyou_X_Offset7 + tRowPitch)

                '-----------------------
                t_msg = "スパン長L"
                tKoumoku_w = tSizeW(9)
                size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                tStartX = x0 + Pmm(tSizeL(8) + tKoumoku_w / 2) - (size.Width / 2)
                ' This is a two-line heading with no divider between the rows. The first line sits
                ' in row 1, nudged 0.1 mm down, and the second in row 2, nudged 0.1 mm up, which
                ' pulls the pair together in the undivided two-row cell.
                e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tGyou_X_Offset7 + Pmm(0.1))
                '------------
                t_msg = "L0"
                tKoumoku_w = tSizeW(9)
                size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                tStartX = x0 + Pmm(tSizeL(8) + tKoumoku_w / 2) - (size.Width / 2)
                e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tRowPitch + tGyou_X_Offset7 - Pmm(0.1))
                '-----------------------
                t_msg = "接合元端寸法"
                ' This group heading sits in row 1 over columns 10 to 13. It is one of the two
                ' places where a row divider is drawn beneath a group title.
                tKoumoku_w = tSizeW(10) + tSizeW(11) + tSizeW(12) + tSizeW(13)
                size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                tStartX = x0 + Pmm(tSizeL(9) + tKoumoku_w / 2) - (size.Width / 2)
                e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tGyou_X_Offset7)
                '----------------------
                t_msg = "ハンチ長"
                tKoumoku_w = tSizeW(10)
                size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                tStartX = x0 + Pmm(tSizeL(9) + tKoumoku_w / 2) - (size.Width / 2)
                e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tGyou_X_Offset7 + tRowPitch)
                '----------------------
                t_msg = "継手位置"
                tKoumoku_w = tSizeW(11)
                size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                tStartX = x0 + Pmm(tSizeL(10) + tKoumoku_w / 2) - (size.Width / 2)
                e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tGyou_X_Offset7 + tRowPitch)
                '-----------------------
                t_msg = "柱or梁"
                tKoumoku_w = tSizeW(12)
                size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                tStartX = x0 + Pmm(tSizeL(11) + tKoumoku_w / 2) - (size.Width / 2)
                e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tGyou_X_Offset7 + tRowPitch)
                '-----------------------
                t_msg = "DF出"
                tKoumoku_w = tSizeW(13)
                size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                tStartX = x0 + Pmm(tSizeL(12) + tKoumoku_w / 2) - (size.Width / 2)
                e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tGyou_X_Offset7 + tRowPitch)
                '-----------------------
                tKoumoku_w = tSizeW(14)
                ' This puts three lines in a two-row cell. They sit 0.3 mm above the first-row
                ' position, half a pitch below it, and one pitch plus 0.3 mm below it, which
                ' spreads them evenly over both rows.
                t_msg = "QLA"
                size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                tStartX = x0 + Pmm(tSizeL(13) + tKoumoku_w / 2) - (size.Width / 2)
                e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tGyou_X_Offset7 - Pmm(0.3))
                '------------
                t_msg = "QLB"
                size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                tStartX = x0 + Pmm(tSizeL(13) + tKoumoku_w / 2) - (size.Width / 2)
                e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tRowPitch / 2 + tGyou_X_Offset7)
                '------------
                t_msg = "N"
                size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                tStartX = x0 + Pmm(tSizeL(13) + tKoumoku_w / 2) - (size.Width / 2)
                e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tRowPitch + tGyou_X_Offset7 + Pmm(0.3))
                '-----------------------
                tKoumoku_w = tSizeW(15)
                t_msg = "床荷重"
                size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                tStartX = x0 + Pmm(tSizeL(14) + tKoumoku_w / 2) - (size.Width / 2)
                e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tGyou_X_Offset7 + Pmm(0.1))
                '------------
                t_msg = "負担幅"
                size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                tStartX = x0 + Pmm(tSizeL(14) + tKoumoku_w / 2) - (size.Width / 2)
                e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tRowPitch + tGyou_X_Offset7 - Pmm(0.1))
                '-----------------------
                If tType = 0 Then Get_InfoHari(mPrin_NowNo)
                ' This is a string test against the text Get_InfoHari formats with '#,##0.0', so a
                ' zero short-term W is exactly '0.0' and selects the two-line heading. Any other
                ' value selects the three-line heading, which matches the three values printed in
                ' the contents.
                If mInfoHari.s16_Entyoku_ShortW = "0.0" Then
                    tKoumoku_w = tSizeW(16)
                    t_msg = "W"
                    size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                    tStartX = x0 + Pmm(tSizeL(15) + tKoumoku_w / 2) - (size.Width / 2)
                    e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tGyou_X_Offset7 + Pmm(0.1))
                    '------------
                    t_msg = "要因"
                    size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                    tStartX = x0 + Pmm(tSizeL(15) + tKoumoku_w / 2) - (size.Width / 2)
                    e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tRowPitch + tGyou_X_Offset7 - Pmm(0.1))
                Else
                    tKoumoku_w = tSizeW(16)
                    t_msg = "W"
                    size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                    tStartX = x0 + Pmm(tSizeL(15) + tKoumoku_w / 2) - (size.Width / 2)
                    e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tGyou_X_Offset7 - Pmm(0.3))
                    '------------
                    t_msg = "(長期w)"
                    size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                    tStartX = x0 + Pmm(tSizeL(15) + tKoumoku_w / 2) - (size.Width / 2)
                    e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tRowPitch / 2 + tGyou_X_Offset7)
                    '------------
                    t_msg = "要因"
                    size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                    tStartX = x0 + Pmm(tSizeL(15) + tKoumoku_w / 2) - (size.Width / 2)
                    e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tRowPitch + tGyou_X_Offset7 + Pmm(0.3))
                End If
                '-----------------------------------横線
                LM = y0 + tRowPitch
                ' This is the divider between the two header rows, drawn only under columns 1-8
                ' and 10-13. Column 9 and columns 14-16 stay open because their labels use both
                ' rows.
                LM1 = x0
                RM1 = x0 + Pmm(tSizeL(8))
                e.Graphics.DrawLine(p1, LM1, LM, RM1, LM)

                LM1 = x0 + Pmm(tSizeL(9))
                RM1 = x0 + Pmm(tSizeL(13))
                e.Graphics.DrawLine(p1, LM1, LM, RM1, LM)

                '----------------------------------縦線（２行目）
                LM = y0 + tRowPitch
                ' Second-row column dividers. No line is drawn at tSizeL(5), which merges columns
                ' 5 and 6 under 梁断面. The dividers at 8, 9 and 13-15 are skipped here because they
                ' are drawn full height next.
                RM = y0 + tRowPitch * 2
                LM1 = x0 + Pmm(tSizeL(1))
                e.Graphics.DrawLine(p1, LM1, LM, LM1, RM)
                LM1 = x0 + Pmm(tSizeL(2))
                e.Graphics.DrawLine(p1, LM1, LM, LM1, RM)
                LM1 = x0 + Pmm(tSizeL(3))
                e.Graphics.DrawLine(p1, LM1, LM, LM1, RM)
                LM1 = x0 + Pmm(tSizeL(4))
                e.Graphics.DrawLine(p1, LM1, LM, LM1, RM)
                LM1 = x0 + Pmm(tSizeL(6))
                e.Graphics.DrawLine(p1, LM1, LM, LM1, RM)
                LM1 = x0 + Pmm(tSizeL(7))
                e.Graphics.DrawLine(p1, LM1, LM, LM1, RM)
                LM1 = x0 + Pmm(tSizeL(10))
                e.Graphics.DrawLine(p1, LM1, LM, LM1, RM)
                LM1 = x0 + Pmm(tSizeL(11))
                e.Graphics.DrawLine(p1, LM1, LM, LM1, RM)
                LM1 = x0 + Pmm(tSizeL(12))
                e.Graphics.DrawLine(p1, LM1, LM, LM1, RM)

                '----------------------------------縦線（２行通し）
                LM = y0
                ' These full-height dividers bound the cells whose headings span both rows, and
                ' the start and end of the 接合元端寸法 group.
                RM = y0 + tRowPitch * 2
                LM1 = x0 + Pmm(tSizeL(8))
                e.Graphics.DrawLine(p1, LM1, LM, LM1, RM)
                LM1 = x0 + Pmm(tSizeL(9))
                e.Graphics.DrawLine(p1, LM1, LM, LM1, RM)
                LM1 = x0 + Pmm(tSizeL(13))
                e.Graphics.DrawLine(p1, LM1, LM, LM1, RM)
                LM1 = x0 + Pmm(tSizeL(14))
                e.Graphics.DrawLine(p1, LM1, LM, LM1, RM)
                LM1 = x0 + Pmm(tSizeL(15))
                e.Graphics.DrawLine(p1, LM1, LM, LM1, RM)

                '----------------------------------外枠
                LM1 = x0
                ' The heavy outer frame is drawn after the thin lines and covers their ends. Its
                ' width tSizeL(16) is 208 mm for type 0 and 169 mm for type 2, and it is two rows
                ' tall.
                LM = y0
                SizeW = Pmm(tSizeL(16))
                SizeH = tRowPitch * 2    '２行の高さ
                e.Graphics.DrawRectangle(p2, LM1, LM, SizeW, SizeH)

            Case Else

        End Select

        ' Ring header for type 2, placed to the right of the beam header at tSizeL(16). When
        ' mKankyou.nOptionON is non-zero, a stress column (24) is inserted before the judgement
        ' column, so the group title span, the row divider and the heavy separator all move one
        ' column right.
        Select Case tType
            Case 2                '項目　リング情報
                '----------------------------------
                If mKankyou.nOptionON = 0 Then
                    ' リング情報 is centred over columns 17-23, which is 74 mm (169 to 243). With the
                    ' option it is centred over columns 17-24, which is 80 mm.
                    tKoumoku_w = tSizeW(17) + tSizeW(18) + tSizeW(19) + tSizeW(20) + tSizeW(21) + tSizeW(22) + tSizeW(23)
                Else    'Option時は応力欄を追加
                    tKoumoku_w = tSizeW(17) + tSizeW(18) + tSizeW(19) + tSizeW(20) + tSizeW(21) + tSizeW(22) + tSizeW(23) + tSizeW(24)
                End If

                t_msg = "リング情報"
                size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                tStartX = x0 + Pmm(tSizeL(16) + tKoumoku_w / 2) - (size.Width / 2)
                e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tGyou_X_Offset7)
                '-----------------------
                tKoumoku_w = tSizeW(17)
                t_msg = "No."
                size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                tStartX = x0 + Pmm(tSizeL(16) + tKoumoku_w / 2) - (size.Width / 2)
                e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tGyou_X_Offset7 + tRowPitch)
                '-----------------------
                tKoumoku_w = tSizeW(18)
                t_msg = "型式"
                size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                tStartX = x0 + Pmm(tSizeL(17) + tKoumoku_w / 2) - (size.Width / 2)
                e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tGyou_X_Offset7 + tRowPitch)
                '-----------------------
                tKoumoku_w = tSizeW(19)
                t_msg = "Lh'"
                size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                tStartX = x0 + Pmm(tSizeL(18) + tKoumoku_w / 2) - (size.Width / 2)
                e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tGyou_X_Offset7 + tRowPitch)
                '-----------------------
                tKoumoku_w = tSizeW(20)
                t_msg = "E"
                size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                tStartX = x0 + Pmm(tSizeL(19) + tKoumoku_w / 2) - (size.Width / 2)
                e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tGyou_X_Offset7 + tRowPitch)
                '-----------------------
                tKoumoku_w = tSizeW(21)
                t_msg = "F値"
                size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                tStartX = x0 + Pmm(tSizeL(20) + tKoumoku_w / 2) - (size.Width / 2)
                e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tGyou_X_Offset7 + tRowPitch)
                '-----------------------
                tKoumoku_w = tSizeW(22)
                t_msg = "下孔径"
                size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                tStartX = x0 + Pmm(tSizeL(21) + tKoumoku_w / 2) - (size.Width / 2)
                e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tGyou_X_Offset7 + tRowPitch)
                '-----------------------
                tKoumoku_w = tSizeW(23)
                t_msg = "設置段"
                size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                tStartX = x0 + Pmm(tSizeL(22) + tKoumoku_w / 2) - (size.Width / 2)
                e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tGyou_X_Offset7 + tRowPitch)
                '-----------------------
                If mKankyou.nOptionON = 0 Then
                    ' The judgement label is centred across both rows, using the offset plus half
                    ' a pitch, because the row divider stops before this column. Without the
                    ' option it covers columns 24 and 25 (6 + 28 mm) from tSizeL(23). With it,
                    ' column 24 holds 応力 and the label uses column 25 only.
                    tKoumoku_w = tSizeW(24) + tSizeW(25)
                    t_msg = "総合判定"
                    size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                    tStartX = x0 + Pmm(tSizeL(23) + tKoumoku_w / 2) - (size.Width / 2)
                    e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tGyou_X_Offset7 + tRowPitch / 2)
                Else    'Option時は応力欄を追加
                    tKoumoku_w = tSizeW(24)
                    t_msg = "応力"
                    size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                    tStartX = x0 + Pmm(tSizeL(23) + tKoumoku_w / 2) - (size.Width / 2)
                    e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tGyou_X_Offset7 + tRowPitch)

                    tKoumoku_w = tSizeW(25)
                    t_msg = "総合判定"
                    size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                    tStartX = x0 + Pmm(tSizeL(24) + tKoumoku_w / 2) - (size.Width / 2)
                    e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tGyou_X_Offset7 + tRowPitch / 2)
                End If
                '-----------------------------------横線
                LM = y0 + tRowPitch
                LM1 = x0 + Pmm(tSizeL(16))

                If mKankyou.nOptionON = 0 Then
                    RM1 = x0 + Pmm(tSizeL(23))
                Else
                    RM1 = x0 + Pmm(tSizeL(24))
                End If
                e.Graphics.DrawLine(p1, LM1, LM, RM1, LM)

                '-----------------------------------縦線
                LM = y0 + tRowPitch
                RM = y0 + tRowPitch * 2
                If mKankyou.nOptionON = 0 Then
                    LM1 = x0 + Pmm(tSizeL(17))
                    e.Graphics.DrawLine(p1, LM1, LM, LM1, RM)
                    LM1 = x0 + Pmm(tSizeL(18))
                    e.Graphics.DrawLine(p1, LM1, LM, LM1, RM)
                    LM1 = x0 + Pmm(tSizeL(19))
                    e.Graphics.DrawLine(p1, LM1, LM, LM1, RM)
                    LM1 = x0 + Pmm(tSizeL(20))
                    e.Graphics.DrawLine(p1, LM1, LM, LM1, RM)
                    LM1 = x0 + Pmm(tSizeL(21))
                    e.Graphics.DrawLine(p1, LM1, LM, LM1, RM)
                    LM1 = x0 + Pmm(tSizeL(22))
                    e.Graphics.DrawLine(p1, LM1, LM, LM1, RM)

                    '----------------------------------判定欄の区切り
                    LM = y0
                    ' The judgement column is separated with the heavy pen over both rows. This
                    ' matches the heavy line that type 3 draws in the ring rows.
                    RM = y0 + tRowPitch * 2
                    LM1 = x0 + Pmm(tSizeL(23))
                    e.Graphics.DrawLine(p2, LM1, LM, LM1, RM)
                Else
                    LM1 = x0 + Pmm(tSizeL(17))
                    e.Graphics.DrawLine(p1, LM1, LM, LM1, RM)
                    LM1 = x0 + Pmm(tSizeL(18))
                    e.Graphics.DrawLine(p1, LM1, LM, LM1, RM)
                    LM1 = x0 + Pmm(tSizeL(19))
                    e.Graphics.DrawLine(p1, LM1, LM, LM1, RM)
                    LM1 = x0 + Pmm(tSizeL(20))
                    e.Graphics.DrawLine(p1, LM1, LM, LM1, RM)
                    LM1 = x0 + Pmm(tSizeL(21))
                    e.Graphics.DrawLine(p1, LM1, LM, LM1, RM)
                    LM1 = x0 + Pmm(tSizeL(22))
                    e.Graphics.DrawLine(p1, LM1, LM, LM1, RM)
                    LM1 = x0 + Pmm(tSizeL(23))
                    e.Graphics.DrawLine(p1, LM1, LM, LM1, RM)

                    '----------------------------------判定欄の区切り
                    LM = y0
                    RM = y0 + tRowPitch * 2
                    LM1 = x0 + Pmm(tSizeL(24))
                    e.Graphics.DrawLine(p2, LM1, LM, LM1, RM)
                End If
                '-----------------------------------外枠
                LM1 = x0 + Pmm(tSizeL(16))
                ' The frame width is always the sum of columns 17-25, so it is 108 mm whether or
                ' not the stress column is shown; the option only moves the inner lines.
                SizeW = Pmm(tSizeW(17) + tSizeW(18) + tSizeW(19) + tSizeW(20) + tSizeW(21) + tSizeW(22) + tSizeW(23) + tSizeW(24) + tSizeW(25))
                LM = y0
                SizeH = tRowPitch * 2    '２行の高さ
                e.Graphics.DrawRectangle(p2, LM1, LM, SizeW, SizeH)
        End Select

        Select Case tType
            Case 1, 3             '内容　梁情報

                ' mInfoHari is rebuilt from mHari(mPrin_NowNo) before anything is read, so every
                ' string printed in this block belongs to this beam.
                Get_InfoHari(mPrin_NowNo)
                With mInfoHari

                    LM1 = x0
                    LM = y0

                    tStartY = LM + Pmm(0.5)
                    ' These are the row positions inside the three-row contents block. tRow3_2
                    ' centres text in the middle row; tRow3_1 and tRow3_3 are one pitch above and
                    ' below it, each pulled 0.5 mm toward the middle. With a 16-unit pitch and a
                    ' 10-unit font, tRow3_2 = y0 + 19, tRow3_1 ≈ y0 + 4.97 and tRow3_3 ≈ y0 +
                    ' 33.03.
                    tRow3_2 = LM + (tRowPitch - tMojiH7) / 2 + tRowPitch      '３段の２段目
                    tRow3_3 = tRow3_2 + tRowPitch - Pmm(0.5)                  '３段の３段目
                    tRow3_1 = tRow3_2 - tRowPitch + Pmm(0.5)                  '３段の１段目
                    ' For two values in the three-row cell, the text is centred on the first and
                    ' second row boundaries and pushed 0.5 mm apart. tRow2_1 puts the text centre
                    ' 0.5 mm above y0 + pitch, and tRow2_2 puts it 0.5 mm below y0 + 2 pitches.
                    tRow2_1 = LM + tRowPitch - tMojiH7 / 2 - Pmm(0.5)         '２段の上段
                    tRow2_2 = LM + tRowPitch * 2 - tMojiH7 / 2 + Pmm(0.5)     '２段の下段

                    '--階
                    tKoumoku_w = tSizeW(1)
                    ' The floor goes in the middle row, and the two grid-line names take the
                    ' two-line positions in column 2. All of them are centred in their columns the
                    ' same way as the headings.
                    t_msg = .s01_FL
                    size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                    tStartX = x0 + Pmm(tSizeL(0) + tKoumoku_w / 2) - (size.Width / 2)
                    e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tRow3_2)

                    '--通り
                    tKoumoku_w = tSizeW(2)
                    t_msg = .s02_tX
                    size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                    tStartX = x0 + Pmm(tSizeL(1) + tKoumoku_w / 2) - (size.Width / 2)
                    e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tRow2_1)

                    t_msg = .s02_tY
                    size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                    tStartX = x0 + Pmm(tSizeL(1) + tKoumoku_w / 2) - (size.Width / 2)
                    e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tRow2_2)

                    ' Type 1 has its own column 4, so beam type and joint stack in it on two
                    ' lines. Type 3 gives column 4 zero width, so mark, type and joint stack on
                    ' three lines in column 3.
                    Select Case tType
                        Case 1
                            '--梁符号
                            tKoumoku_w = tSizeW(3)
                            t_msg = .s03_Sign
                            size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                            tStartX = x0 + Pmm(tSizeL(2) + tKoumoku_w / 2) - (size.Width / 2)
                            e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tRow3_2)

                            '--種別
                            tKoumoku_w = tSizeW(4)
                            t_msg = .s04_Syubetu
                            size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                            tStartX = x0 + Pmm(tSizeL(3) + tKoumoku_w / 2) - (size.Width / 2)
                            e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tRow2_1)

                            '--接合部
                            t_msg = .s04_Setugou
                            size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                            tStartX = x0 + Pmm(tSizeL(3) + tKoumoku_w / 2) - (size.Width / 2)
                            e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tRow2_2)

                        Case 3
                            '--梁符号
                            tKoumoku_w = tSizeW(3)
                            t_msg = .s03_Sign
                            size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                            tStartX = x0 + Pmm(tSizeL(2) + tKoumoku_w / 2) - (size.Width / 2)
                            e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tRow3_1)

                            '--種別
                            t_msg = .s04_Syubetu
                            size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                            tStartX = x0 + Pmm(tSizeL(2) + tKoumoku_w / 2) - (size.Width / 2)
                            e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tRow3_2)

                            '--接合部
                            t_msg = .s04_Setugou
                            size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                            tStartX = x0 + Pmm(tSizeL(2) + tKoumoku_w / 2) - (size.Width / 2)
                            e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tRow3_3)

                        Case Else
                    End Select

                    '-----------------------梁断面
                    t_msg = "左端"
                    ' Column 5 holds fixed row labels for the left end, centre and right end,
                    ' matching the three section sizes in column 6. The left and right sizes read
                    ' '-' when Get_InfoHari decided that end does not apply.
                    tKoumoku_w = tSizeW(5)
                    size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                    tStartX = x0 + Pmm(tSizeL(4) + tKoumoku_w / 2) - (size.Width / 2)
                    e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tRow3_1)

                    t_msg = "中央"
                    size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                    tStartX = x0 + Pmm(tSizeL(4) + tKoumoku_w / 2) - (size.Width / 2)
                    e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tRow3_2)

                    t_msg = "右端"
                    size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                    tStartX = x0 + Pmm(tSizeL(4) + tKoumoku_w / 2) - (size.Width / 2)
                    e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tRow3_3)

                    tKoumoku_w = tSizeW(6)
                    t_msg = .s06_LHariSize
                    ' Section sizes are left-aligned at the column-6 edge instead of centred,
                    ' since they are the longest strings in the table. All three lines share one
                    ' tStartX.
                    tStartX = x0 + Pmm(tSizeL(5))
                    e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tRow3_1)

                    t_msg = .s06_MHariSize
                    e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tRow3_2)

                    t_msg = .s06_RHariSize
                    e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tRow3_3)

                    '-----------------------F値(w)
                    tKoumoku_w = tSizeW(7)
                    t_msg = .s07_LFw
                    size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                    tStartX = x0 + Pmm(tSizeL(6) + tKoumoku_w / 2) - (size.Width / 2)
                    e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tRow3_1)

                    t_msg = .s07_MFw
                    size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                    tStartX = x0 + Pmm(tSizeL(6) + tKoumoku_w / 2) - (size.Width / 2)
                    e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tRow3_2)

                    t_msg = .s07_RFw
                    size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                    tStartX = x0 + Pmm(tSizeL(6) + tKoumoku_w / 2) - (size.Width / 2)
                    e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tRow3_3)

                    '-----------------------F値(f)
                    If mHari(mPrin_NowNo).inH.nchkHybrid = 1 Then
                        ' Flange F values are printed only for hybrid beams, which is the same
                        ' condition under which Get_InfoHari writes the s08 strings. Otherwise
                        ' column 8 stays blank under its '-' heading.
                        tKoumoku_w = tSizeW(8)
                        t_msg = .s08_LFf
                        size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                        tStartX = x0 + Pmm(tSizeL(7) + tKoumoku_w / 2) - (size.Width / 2)
                        e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tRow3_1)

                        t_msg = .s08_MFf
                        size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                        tStartX = x0 + Pmm(tSizeL(7) + tKoumoku_w / 2) - (size.Width / 2)
                        e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tRow3_2)

                        t_msg = .s08_RFf
                        size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                        tStartX = x0 + Pmm(tSizeL(7) + tKoumoku_w / 2) - (size.Width / 2)
                        e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tRow3_3)
                    End If

                    '-----------------------スパン長
                    tKoumoku_w = tSizeW(9)
                    t_msg = .s09_iLS
                    size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                    tStartX = x0 + Pmm(tSizeL(8) + tKoumoku_w / 2) - (size.Width / 2)
                    e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tRow2_1)

                    t_msg = .s09_iL0
                    size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                    tStartX = x0 + Pmm(tSizeL(8) + tKoumoku_w / 2) - (size.Width / 2)
                    e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tRow2_2)

                    '-----------------------ハンチ長
                    tKoumoku_w = tSizeW(10)
                    ' Each two-line pair follows Get_InfoHari's end rules. The upper value is
                    ' dashed under the same joint codes as the left-end section size, and the
                    ' lower value under those of the right-end size.
                    t_msg = .s10_iL3
                    size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                    tStartX = x0 + Pmm(tSizeL(9) + tKoumoku_w / 2) - (size.Width / 2)
                    e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tRow2_1)

                    t_msg = .s10_iL4
                    size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                    tStartX = x0 + Pmm(tSizeL(9) + tKoumoku_w / 2) - (size.Width / 2)
                    e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tRow2_2)

                    '-----------------------継手位置
                    tKoumoku_w = tSizeW(11)
                    t_msg = .s11_iL5
                    size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                    tStartX = x0 + Pmm(tSizeL(10) + tKoumoku_w / 2) - (size.Width / 2)
                    e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tRow2_1)

                    t_msg = .s11_iL6
                    size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                    tStartX = x0 + Pmm(tSizeL(10) + tKoumoku_w / 2) - (size.Width / 2)
                    e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tRow2_2)

                    '-----------------------柱or梁
                    tKoumoku_w = tSizeW(12)
                    t_msg = .s12_iLL1
                    size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                    tStartX = x0 + Pmm(tSizeL(11) + tKoumoku_w / 2) - (size.Width / 2)
                    e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tRow2_1)

                    t_msg = .s12_iLL2
                    size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                    tStartX = x0 + Pmm(tSizeL(11) + tKoumoku_w / 2) - (size.Width / 2)
                    e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tRow2_2)

                    '-----------------------DF出
                    tKoumoku_w = tSizeW(13)
                    t_msg = .s13_iL7
                    size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                    tStartX = x0 + Pmm(tSizeL(12) + tKoumoku_w / 2) - (size.Width / 2)
                    e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tRow2_1)

                    t_msg = .s13_iL8
                    size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                    tStartX = x0 + Pmm(tSizeL(12) + tKoumoku_w / 2) - (size.Width / 2)
                    e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tRow2_2)

                    '-----------------------継手応力・軸力
                    tKoumoku_w = tSizeW(14)
                    ' Column 14 stacks the two joint shear values and the axial force on three
                    ' lines, matching the three-line QLA / QLB / N heading.
                    t_msg = .s14_dW4_LQL
                    size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                    tStartX = x0 + Pmm(tSizeL(13) + tKoumoku_w / 2) - (size.Width / 2)
                    e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tRow3_1)

                    t_msg = .s14_dW4_RQL
                    size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                    tStartX = x0 + Pmm(tSizeL(13) + tKoumoku_w / 2) - (size.Width / 2)
                    e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tRow3_2)

                    t_msg = .s14_dJikuForce
                    size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                    tStartX = x0 + Pmm(tSizeL(13) + tKoumoku_w / 2) - (size.Width / 2)
                    e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tRow3_3)

                    '-----------------------床荷重・負担幅
                    tKoumoku_w = tSizeW(15)
                    t_msg = .s15_dW1_Yukakajyuu
                    size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                    tStartX = x0 + Pmm(tSizeL(14) + tKoumoku_w / 2) - (size.Width / 2)
                    e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tRow2_1)

                    t_msg = .s15_dW1_Futanhaba
                    size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                    tStartX = x0 + Pmm(tSizeL(14) + tKoumoku_w / 2) - (size.Width / 2)
                    e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tRow2_2)

                    '-----------------------W・要因
                    If .s16_Entyoku_ShortW = "0.0" Then
                        ' This repeats the heading's '0.0' test. When it is true, the long-term W
                        ' and the factor are printed on two lines. Otherwise three lines are
                        ' printed: the short-term W, the long-term W in parentheses, and the
                        ' factor joined to its multiplier with 'x'.
                        tKoumoku_w = tSizeW(16)
                        t_msg = .s16_LongW
                        size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                        tStartX = x0 + Pmm(tSizeL(15) + tKoumoku_w / 2) - (size.Width / 2)
                        e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tRow2_1)
                        t_msg = .s16_Youin
                        size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                        tStartX = x0 + Pmm(tSizeL(15) + tKoumoku_w / 2) - (size.Width / 2)
                        e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tRow2_2)
                    Else
                        tKoumoku_w = tSizeW(16)
                        t_msg = .s16_Entyoku_ShortW
                        size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                        tStartX = x0 + Pmm(tSizeL(15) + tKoumoku_w / 2) - (size.Width / 2)
                        e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tRow3_1)
                        t_msg = "(" & .s16_LongW & ")"
                        size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                        tStartX = x0 + Pmm(tSizeL(15) + tKoumoku_w / 2) - (size.Width / 2)
                        e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tRow3_2)
                        t_msg = .s16_Youin & "x" & .s16_x_W
                        size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                        tStartX = x0 + Pmm(tSizeL(15) + tKoumoku_w / 2) - (size.Width / 2)
                        e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tRow3_3)
                    End If

                    '----------------------------------縦線
                    LM = y0
                    ' The contents dividers run all three rows at every edge except tSizeL(5),
                    ' which keeps the row labels and section sizes in one cell. The block has no
                    ' lines between its three rows.
                    RM = y0 + tRowPitch * 3

                    LM1 = x0 + Pmm(tSizeL(1))
                    e.Graphics.DrawLine(p1, LM1, LM, LM1, RM)
                    LM1 = x0 + Pmm(tSizeL(2))
                    e.Graphics.DrawLine(p1, LM1, LM, LM1, RM)
                    LM1 = x0 + Pmm(tSizeL(3))
                    e.Graphics.DrawLine(p1, LM1, LM, LM1, RM)
                    LM1 = x0 + Pmm(tSizeL(4))
                    e.Graphics.DrawLine(p1, LM1, LM, LM1, RM)
                    LM1 = x0 + Pmm(tSizeL(6))
                    e.Graphics.DrawLine(p1, LM1, LM, LM1, RM)
                    LM1 = x0 + Pmm(tSizeL(7))
                    e.Graphics.DrawLine(p1, LM1, LM, LM1, RM)
                    LM1 = x0 + Pmm(tSizeL(8))
                    e.Graphics.DrawLine(p1, LM1, LM, LM1, RM)
                    LM1 = x0 + Pmm(tSizeL(9))
                    e.Graphics.DrawLine(p1, LM1, LM, LM1, RM)
                    LM1 = x0 + Pmm(tSizeL(10))
                    e.Graphics.DrawLine(p1, LM1, LM, LM1, RM)
                    LM1 = x0 + Pmm(tSizeL(11))
                    e.Graphics.DrawLine(p1, LM1, LM, LM1, RM)
                    LM1 = x0 + Pmm(tSizeL(12))
                    e.Graphics.DrawLine(p1, LM1, LM, LM1, RM)
                    LM1 = x0 + Pmm(tSizeL(13))
                    e.Graphics.DrawLine(p1, LM1, LM, LM1, RM)
                    LM1 = x0 + Pmm(tSizeL(14))
                    e.Graphics.DrawLine(p1, LM1, LM, LM1, RM)
                    LM1 = x0 + Pmm(tSizeL(15))
                    e.Graphics.DrawLine(p1, LM1, LM, LM1, RM)

                    '---外枠
                    LM1 = x0
                    ' A heavy frame is drawn around the three-row block. For type 3 it ends at 169
                    ' mm, where the ring table begins.
                    SizeW = Pmm(tSizeL(16))
                    LM = y0
                    SizeH = tRowPitch * 3
                    e.Graphics.DrawRectangle(p2, LM1, LM, SizeW, SizeH)

                End With

            Case Else
        End Select

        '-----------------------Ringの印刷
        Select Case tType
            Case 3                '内容　リング情報
                ' One row is drawn per ring of the beam, starting at x0 + tSizeL(16). NRing comes
                ' from the beam itself and is not limited to three, so the ring table can be
                ' taller or shorter than the three-row beam block; the blank part is crossed out
                ' further down.
                NRing = mHari(mPrin_NowNo).nRing

                For i As Integer = 1 To NRing
                    ' The text top for ring i is centred in row i: y0 + (i - 0.5) pitches minus
                    ' half the 7-point height. With a 16-unit pitch and a 10-unit font, ring 1
                    ' starts at y0 + 3 and ring 2 at y0 + 19.
                    tStartY = y0 + (i - 1 + 0.5) * tRowPitch - tMojiH7 / 2

                    ' A ring is treated as not adopted only when the module-wide
                    ' mMuhokyou.fSetMuhokyou and the ring's fFusaiyou are both True. Such a ring
                    ' shows its number, its diameter text in the type column, and its position.
                    ' The strength, pilot-hole and stage cells show '-'.
                    With mHari(mPrin_NowNo).mRing(i)
                        '不採用リングの判定
                        If mMuhokyou.fSetMuhokyou And .fFusaiyou Then
                            '-----------------------RingNo
                            tKoumoku_w = tSizeW(17)
                            t_msg = .sRingNo
                            size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                            tStartX = x0 + Pmm(tSizeL(16) + tKoumoku_w / 2) - (size.Width / 2)
                            e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tStartY)
                            '-----------------------孔径
                            tKoumoku_w = tSizeW(18)
                            ' FN_d_Φ supplies the diameter text for the type cell. Adopted rings
                            ' show their model name in that cell instead.
                            t_msg = FN_d_Φ(.d)
                            size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                            tStartX = x0 + Pmm(tSizeL(17) + tKoumoku_w / 2) - (size.Width / 2)
                            e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tStartY)
                            '-----------------------Lh'
                            tKoumoku_w = tSizeW(19)
                            ' Lh and E are multiplied by 1000 before formatting, the same scaling
                            ' applied to d elsewhere in this module. With the '#,###.#' pattern,
                            ' 1.23456 prints as '1,234.6'.
                            t_msg = Format(.Lh * 1000, "#,###.#")
                            size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                            tStartX = x0 + Pmm(tSizeL(18) + tKoumoku_w / 2) - (size.Width / 2)
                            e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tStartY)
                            '-----------------------E
                            tKoumoku_w = tSizeW(20)
                            t_msg = Format(.E * 1000, "#,###.#")
                            size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                            tStartX = x0 + Pmm(tSizeL(19) + tKoumoku_w / 2) - (size.Width / 2)
                            e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tStartY)
                            '
                            tKoumoku_w = tSizeW(21)
                            ' Strength, pilot hole and stage are not printed for an unadopted
                            ' ring; a '-' keeps each cell visibly empty.
                            t_msg = "-"
                            size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                            tStartX = x0 + Pmm(tSizeL(20) + tKoumoku_w / 2) - (size.Width / 2)
                            e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tStartY)
                            '
                            tKoumoku_w = tSizeW(22)
                            t_msg = "-"
                            size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                            tStartX = x0 + Pmm(tSizeL(21) + tKoumoku_w / 2) - (size.Width / 2)
                            e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tStartY)
                            '
                            tKoumoku_w = tSizeW(23)
                            t_msg = "-"
                            size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                            tStartX = x0 + Pmm(tSizeL(22) + tKoumoku_w / 2) - (size.Width / 2)
                            e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tStartY)

                        Else
                            '-----------------------RingNo
                            tKoumoku_w = tSizeW(17)
                            t_msg = .sRingNo
                            size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                            tStartX = x0 + Pmm(tSizeL(16) + tKoumoku_w / 2) - (size.Width / 2)
                            e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tStartY)
                            '-----------------------型式
                            tKoumoku_w = tSizeW(18)
                            If mMuhokyou.fSetMuhokyou And .fFusaiyou Then
                                t_msg = FN_d_Φ(.d)
                            Else
                                ' In VB, comparing a String with Nothing using = is also True for
                                ' an empty string, so both a missing name and a blank name print
                                ' 適用外.
                                If .sDSizeNSF = Nothing Then
                                    t_msg = "適用外"
                                Else
                                    t_msg = .sDSizeNSF
                                End If
                            End If
                            size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                            tStartX = x0 + Pmm(tSizeL(17) + tKoumoku_w / 2) - (size.Width / 2)
                            e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tStartY)
                            '-----------------------Lh'
                            tKoumoku_w = tSizeW(19)
                            t_msg = Format(.Lh * 1000, "#,###.#")
                            size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                            tStartX = x0 + Pmm(tSizeL(18) + tKoumoku_w / 2) - (size.Width / 2)
                            e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tStartY)
                            '-----------------------E
                            tKoumoku_w = tSizeW(20)
                            t_msg = Format(.E * 1000, "#,###.#")
                            size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                            tStartX = x0 + Pmm(tSizeL(19) + tKoumoku_w / 2) - (size.Width / 2)
                            e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tStartY)
                            '
                            tKoumoku_w = tSizeW(21)            'F値
                            t_msg = .F_w
                            size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                            tStartX = x0 + Pmm(tSizeL(20) + tKoumoku_w / 2) - (size.Width / 2)
                            e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tStartY)
                            '
                            tKoumoku_w = tSizeW(22)            '下孔径
                            t_msg = .dlHole      'mm単位で印刷
                            size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                            tStartX = x0 + Pmm(tSizeL(21) + tKoumoku_w / 2) - (size.Width / 2)
                            e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tStartY)
                            '
                            tKoumoku_w = tSizeW(23)      '設置段
                            t_msg = .nsDan
                            size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                            tStartX = x0 + Pmm(tSizeL(22) + tKoumoku_w / 2) - (size.Width / 2)
                            e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tStartY)
                        End If

                        '-----------------------総合判定
                        If mMuhokyou.fSetMuhokyou And mHari(mPrin_NowNo).inH.nSetugou_6 >= 0 Then
                            ' The judgement text depends on two switches. When the unadopted-ring
                            ' mode is on and the beam's nSetugou_6 is 0 or more, unadopted rings
                            ' get a zone-prefixed status word and adopted rings get zone plus
                            ' sHantei. In every other case only sHantei is printed.
                            If .fFusaiyou Then
                                '--不採用リング
                                Select Case .nMuhoType
                                    ' nMuhoType chooses the status word that follows sMuhoZone.
                                    ' For example, type 0 with an empty sMuho_NG prints the zone,
                                    ' then 無補強, then '・OK'.
                                    Case 0
                                        t_msg = .sMuhoZone & "無補強"
                                    Case 1
                                        t_msg = .sMuhoZone & "在来"
                                    Case 2
                                        t_msg = .sMuhoZone & "不可"
                                    Case 3
                                        t_msg = .sMuhoZone & "※"
                                    Case 4
                                        t_msg = .sMuhoZone & "－"
                                End Select

                                ' A non-empty sMuho_NG is always appended after '・'. '・OK' is
                                ' added only in the 無補強 case with no NG text, so 在来, 不可 and the
                                ' other words print without a suffix.
                                If .sMuho_NG <> "" Then
                                    t_msg = t_msg & "・" & .sMuho_NG
                                Else
                                    If t_msg = .sMuhoZone & "無補強" Then
                                        t_msg += "・OK"
                                    End If
                                End If

                                ' Free-text judgements are left-aligned half a millimetre inside
                                ' their column instead of centred, because they can be longer than
                                ' the column. 1 / 2 is floating-point division in VB, so the
                                ' offset is 0.5 mm. With the option, the stress column gets a
                                ' centred '-', since an unadopted ring has no stress marker.
                                If mKankyou.nOptionON = 0 Then
                                    tKoumoku_w = tSizeW(24)
                                    tStartX = x0 + Pmm(tSizeL(23) + 1 / 2)
                                    e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tStartY)
                                Else    'Option時は応力欄を追加
                                    tKoumoku_w = tSizeW(25)
                                    tStartX = x0 + Pmm(tSizeL(24) + 1 / 2)
                                    e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tStartY)

                                    t_msg = "-"
                                    tKoumoku_w = tSizeW(24)
                                    size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                                    tStartX = x0 + Pmm(tSizeL(23) + tKoumoku_w / 2) - (size.Width / 2)
                                    e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tStartY)
                                End If

                            Else
                                If mKankyou.nOptionON = 0 Then
                                    t_msg = .sMuhoZone & .sHantei
                                    ' ',JJ_AL' is appended only when both mTeki display flags are
                                    ' 1 and the ring's J11_JJ_AL is exactly 'JJ_AL'. The same
                                    ' three-part test is repeated in every judgement branch below.
                                    If mTeki.nchkTugiteAlert = 1 And mTeki.nchkJJ_AL_Disp = 1 And .J11_JJ_AL = "JJ_AL" Then
                                        t_msg += ",JJ_AL"
                                    End If

                                    '孔径の確認
                                    Select Case Check_D_OK(.d, .isToku)
                                        ' When Check_D_OK returns 1 or 2, the hole diameter in
                                        ' millimetres is appended; for example, d = 0.15 adds '
                                        ' (孔径=150)'. This note appears only in the layout without
                                        ' the option.
                                        Case 1, 2
                                            t_msg = t_msg & " (孔径=" & CStr(.d * 1000) & ")"
                                    End Select

                                    tKoumoku_w = tSizeW(24)
                                    tStartX = x0 + Pmm(tSizeL(23) + 1 / 2)
                                    e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tStartY)

                                Else    'Option時は応力欄を追加
                                    ' ★ marks a ring whose stresses were entered by hand
                                    ' (nInpStress = 1). tStar is set True and returned to the
                                    ' caller through ByRef.
                                    If .nInpStress = 1 Then
                                        t_msg = "★"
                                        tStar = True            '応力入力アリ
                                    Else
                                        t_msg = "-"
                                    End If
                                    tKoumoku_w = tSizeW(24)
                                    size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                                    tStartX = x0 + Pmm(tSizeL(23) + tKoumoku_w / 2) - (size.Width / 2)
                                    e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tStartY)

                                    tKoumoku_w = tSizeW(25)
                                    t_msg = .sMuhoZone & .sHantei
                                    If mTeki.nchkTugiteAlert = 1 And mTeki.nchkJJ_AL_Disp = 1 And .J11_JJ_AL = "JJ_AL" Then
                                        t_msg += ",JJ_AL"
                                    End If

                                    tStartX = x0 + Pmm(tSizeL(24) + 1 / 2)
                                    e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tStartY)
                                End If
                            End If
                        Else
                            ' When the unadopted-ring mode is off, or nSetugou_6 is negative, the
                            ' zone prefix and diameter note are not used. Only sHantei and the
                            ' optional JJ_AL suffix are printed.
                            If mKankyou.nOptionON = 0 Then
                                t_msg = .sHantei
                                If mTeki.nchkTugiteAlert = 1 And mTeki.nchkJJ_AL_Disp = 1 And .J11_JJ_AL = "JJ_AL" Then
                                    t_msg += ",JJ_AL"
                                End If
                                tKoumoku_w = tSizeW(24)
                                tStartX = x0 + Pmm(tSizeL(23) + 1 / 2)
                                e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tStartY)

                            Else    'Option時は応力欄を追加
                                If .nInpStress = 1 Then
                                    t_msg = "★"
                                    tStar = True            '応力入力アリ
                                Else
                                    t_msg = "-"
                                End If
                                tKoumoku_w = tSizeW(24)
                                size = e.Graphics.MeasureString(t_msg, Fnt7, 1000, sf)
                                tStartX = x0 + Pmm(tSizeL(23) + tKoumoku_w / 2) - (size.Width / 2)
                                e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tStartY)

                                tKoumoku_w = tSizeW(25)
                                t_msg = .sHantei
                                If mTeki.nchkTugiteAlert = 1 And mTeki.nchkJJ_AL_Disp = 1 And .J11_JJ_AL = "JJ_AL" Then
                                    t_msg += ",JJ_AL"
                                End If

                                tStartX = x0 + Pmm(tSizeL(24) + 1 / 2)
                                e.Graphics.DrawString(t_msg, Fnt7, Brushes.Black, tStartX, tStartY)
                            End If
                        End If
                    End With
                Next

                '----------------------------------横線
                LM1 = x0 + Pmm(tSizeL(16))
                ' Ring rows are separated by thin lines that run across the full ring table, from
                ' 169 to 277 mm.
                RM1 = x0 + Pmm(tSizeL(25))

                ' The loop runs NRing - 1 times, so a single ring has no separator and zero rings
                ' draw none.
                For nLine As Integer = 1 To NRing - 1
                    LM = y0 + tRowPitch * nLine
                    e.Graphics.DrawLine(p1, LM1, LM, RM1, LM)
                Next

                '-----------------------------------縦線
                LM = y0
                RM = y0 + tRowPitch * NRing
                ' Inner ring-table dividers. The last one, at the judgement column's left edge,
                ' uses the heavy pen to match the ring header. With the option, the column-23 line
                ' is thin and the heavy line moves to column 24.
                If mKankyou.nOptionON = 0 Then
                    LM1 = x0 + Pmm(tSizeL(17))
                    e.Graphics.DrawLine(p1, LM1, LM, LM1, RM)
                    LM1 = x0 + Pmm(tSizeL(18))
                    e.Graphics.DrawLine(p1, LM1, LM, LM1, RM)
                    LM1 = x0 + Pmm(tSizeL(19))
                    e.Graphics.DrawLine(p1, LM1, LM, LM1, RM)
                    LM1 = x0 + Pmm(tSizeL(20))
                    e.Graphics.DrawLine(p1, LM1, LM, LM1, RM)
                    LM1 = x0 + Pmm(tSizeL(21))
                    e.Graphics.DrawLine(p1, LM1, LM, LM1, RM)
                    LM1 = x0 + Pmm(tSizeL(22))
                    e.Graphics.DrawLine(p1, LM1, LM, LM1, RM)
                    LM1 = x0 + Pmm(tSizeL(23))
                    e.Graphics.DrawLine(p2, LM1, LM, LM1, RM)
                Else    'Option時は応力欄を追加
                    LM1 = x0 + Pmm(tSizeL(17))
                    e.Graphics.DrawLine(p1, LM1, LM, LM1, RM)
                    LM1 = x0 + Pmm(tSizeL(18))
                    e.Graphics.DrawLine(p1, LM1, LM, LM1, RM)
                    LM1 = x0 + Pmm(tSizeL(19))
                    e.Graphics.DrawLine(p1, LM1, LM, LM1, RM)
                    LM1 = x0 + Pmm(tSizeL(20))
                    e.Graphics.DrawLine(p1, LM1, LM, LM1, RM)
                    LM1 = x0 + Pmm(tSizeL(21))
                    e.Graphics.DrawLine(p1, LM1, LM, LM1, RM)
                    LM1 = x0 + Pmm(tSizeL(22))
                    e.Graphics.DrawLine(p1, LM1, LM, LM1, RM)
                    LM1 = x0 + Pmm(tSizeL(23))
                    e.Graphics.DrawLine(p1, LM1, LM, LM1, RM)
                    LM1 = x0 + Pmm(tSizeL(24))
                    e.Graphics.DrawLine(p2, LM1, LM, LM1, RM)
                End If
                '-----------------------------------外枠
                LM1 = x0 + Pmm(tSizeL(16))
                ' The frame width is the difference of the two converted edges, the same 108 mm as
                ' the header frame. Its height follows NRing.
                SizeW = Pmm(tSizeL(25)) - Pmm(tSizeL(16))
                LM = y0
                SizeH = tRowPitch * NRing    '行の高さ
                e.Graphics.DrawRectangle(p2, LM1, LM, SizeW, SizeH)

                '----------------------------------空欄の斜線
                If NRing > 3 Then
                    ' The beam block is three rows tall and the ring table is NRing rows, so one
                    ' side has blank space. With more than three rings, the area under the beam
                    ' block (rows 3 to NRing, from x0 to the ring table) is framed and struck with
                    ' a bottom-left to top-right diagonal. With four rings that is one row.
                    LM = y0 + 3 * tRowPitch
                    RM = y0 + tRowPitch * NRing

                    LM1 = x0
                    RM1 = x0 + Pmm(tSizeL(16))
                    e.Graphics.DrawLine(p1, LM1, RM, RM1, LM)

                    LM1 = x0
                    SizeW = Pmm(tSizeL(16))
                    LM = y0 + tRowPitch * 3
                    SizeH = tRowPitch * (NRing - 3)    '行の高さ
                    e.Graphics.DrawRectangle(p2, LM1, LM, SizeW, SizeH)
                ElseIf NRing < 3 Then
                    LM = y0 + tRowPitch * NRing
                    RM = y0 + tRowPitch * 3

                    LM1 = x0 + Pmm(tSizeL(16))
                    RM1 = x0 + Pmm(tSizeL(23))
                    e.Graphics.DrawLine(p1, LM1, RM, RM1, LM)

                    LM1 = x0 + Pmm(tSizeL(16))
                    SizeW = Pmm(tSizeL(23)) - Pmm(tSizeL(16))
                    LM = y0 + tRowPitch * NRing
                    SizeH = tRowPitch * (3 - NRing)    '行の高さ
                    e.Graphics.DrawRectangle(p2, LM1, LM, SizeW, SizeH)
                End If
            Case Else
        End Select

        ' Only the fonts and the StringFormat created in this method are disposed; the pens belong
        ' to the caller.
        Fnt9.Dispose()
        Fnt8.Dispose()
        Fnt7.Dispose()
        Fnt6.Dispose()
        sf.Dispose()

    End Sub


    '   Ring 検討結果の印刷*************************************************************************
    Public Sub Print_MQ_Ring(ByVal e As System.Drawing.Printing.PrintPageEventArgs, _
                            ByVal mPrin_NowNo As Short, _
                            ByVal tnRing As Short, _
                            ByVal p1 As Pen, _
                            ByVal p2 As Pen, _
                            ByVal p3 As Pen, _
                            ByVal orgX As Single, _
                            ByVal y0 As Single, _
                            ByVal tRowPitch As Single)

        'Redのペン
        Dim p4 As New Pen(Color.Red, 1.0)

        ' Draws the 12-row result block for ring tnRing of beam mPrin_NowNo at (orgX, y0). On the
        ' left are labels and values, in the middle Draw_MQ_Graph2 draws the MQ graph, and on the
        ' right is a table of capacities, hole stresses, check ratios and judgements. The table
        ' covers the long-term, short-term and full-plastic cases, plus the maximum case when
        ' mTeki.nchkSaidaiMu is 1. Unadopted rings show '-' instead of values. p1, p2 and p3 are
        ' the caller's thin, heavy and grey pens and are not disposed here.
        Dim g As Graphics = e.Graphics

        Dim Row As Integer
        Dim tKoumoku As Integer       '項目の列
        Dim FSize As Short

        Dim x1 As Single
        Dim y1 As Single
        Dim x2 As Single
        Dim y2 As Single

        ''文字列整形用
        Dim sf As New StringFormat

        Dim tStartY As Single
        Dim tStartX As Single

        Dim tGyou_X_Offset8 As Single
        Dim tGyou_X_Offset7 As Single
        Dim tGyou_X_Offset6 As Single

        '外枠・グラフの位置と大きさ
        Dim SizeW As Single, SizeH As Single
        Dim gX As Single, gY As Single, gW As Single, gH As Single

        Dim t1 As String
        Dim t2 As String, t3 As String, t4 As String, t5 As String, t6 As String
        Dim t8 As String, t9 As String, t10 As String, t11 As String, t12 As String
        Dim t14 As String, t15 As String, t16 As String, t17 As String, t18 As String
        Dim t20 As String, t21 As String, t22 As String, t23 As String, t24 As String
        Dim t201 As String, t202 As String, t203 As String, t204 As String
        Dim t25 As String, t26 As String, t27 As String, t28 As String, t29 As String, t30 As String
        Dim t31 As String, t32 As String, t33 As String, t34 As String, t35 As String, t36 As String
        Dim t41 As String, t42 As String, t43 As String, t44 As String, t45 As String, t46 As String

        ''フォント情報
        Dim Fnt9 As New Font("MS UI Gothic", 9)
        Dim Fnt8 As New Font("MS UI Gothic", 8)
        Dim Fnt7 As New Font("MS UI Gothic", 7)
        Dim FntU7 As New Font("MS UI Gothic", 7, FontStyle.Underline)   'アンダーライン付き
        Dim Fnt6 As New Font("MS UI Gothic", 6)

        Dim tMojiH9 As Single     'フォントサイズ
        Dim tMojiH8 As Single
        Dim tMojiH7 As Single
        Dim tMojiH6 As Single

        tMojiH9 = Fnt9.GetHeight(e.Graphics)
        tMojiH8 = Fnt8.GetHeight(e.Graphics)
        tMojiH7 = Fnt7.GetHeight(e.Graphics)
        tMojiH6 = Fnt6.GetHeight(e.Graphics)

        '----------------------------------列の幅と位置
        Dim tSizeW() As Single
        Dim tSizeL() As Single
        Dim tSizeL1() As Single

        ' Each array has twenty entries (0-19), and column k spans edge k to edge k + 1. tSizeL
        ' holds millimetres and is used for lines. tSizeL1 holds the same edges already converted
        ' to print units and is used to centre text.
        ReDim tSizeW(0 To 20 - 1)
        ReDim tSizeL(0 To 20 - 1)
        ReDim tSizeL1(0 To 20 - 1)

        tSizeW(0) = 0
        ' Widths in millimetres. The cumulative edges are: label column 0-16, values 16-40, graph
        ' 40-109, then the table from 109 to 272. Within the table: row labels 109-126, capacities
        ' 126-181, stresses 181-233 (with 4 mm marker columns at 181 and 207), check ratios
        ' 233-259, and judgement 259-272.
        tSizeW(1) = 16
        tSizeW(2) = 24
        tSizeW(3) = 69

        tSizeW(4) = 11
        tSizeW(5) = 6
        tSizeW(6) = 11
        tSizeW(7) = 11
        tSizeW(8) = 11
        tSizeW(9) = 11
        tSizeW(10) = 11
        tSizeW(11) = 4
        tSizeW(12) = 11
        tSizeW(13) = 11
        tSizeW(14) = 4
        tSizeW(15) = 11
        tSizeW(16) = 11

        tSizeW(17) = 13
        tSizeW(18) = 13
        tSizeW(19) = 13
        ''---------------
        tSizeL(0) = 0

        ' _Ring is the mRing entry picked by tnRing and is read throughout. The graph outcome test
        ' further down reads mHari(mPrin_NowNo).mRing(tnRing) directly, which is the same entry.
        Dim _Ring As mdlEGRing.typeR
        Dim tSyearch As String

        '孔位置応力
        Dim Mhl As Double, Qhl As Double
        Dim Mhy1 As Double, Mhy2 As Double
        Dim Qhy1 As Double, Qhy2 As Double
        Dim Mhp1 As Double, Mhp2 As Double
        Dim Qhp1 As Double, Qhp2 As Double
        Dim Mhu1 As Double, Mhu2 As Double
        Dim Qhu1 As Double, Qhu2 As Double

        '---入力応力が計算値と異なる場合のフラグ
        Dim d_Ml As Single, d_Qhl As Single
        ' Each of these flags becomes 1 when a hand-entered stress differs from the computed one.
        ' That value is then drawn with the underlined font FntU7.
        Dim d_iMhy1 As Single, d_iMhy2 As Single
        Dim d_iQhy1 As Single, d_iQhy2 As Single
        Dim d_iMhp1 As Single, d_iMhp2 As Single
        Dim d_iQhp1 As Single, d_iQhp2 As Single
        Dim d_iMhu1 As Single, d_iMhu2 As Single
        Dim d_iQhu1 As Single, d_iQhu2 As Single

        ' Both edge arrays are filled in one pass. tSizeL1 sums converted widths, so tSizeL1(i)
        ' equals Pmm(tSizeL(i)) up to float rounding. For example, tSizeL(5) = 126 mm and
        ' tSizeL1(5) ≈ 496.1 units.
        For i As Integer = 1 To 20 - 1
            tSizeL(i) = tSizeL(i - 1) + tSizeW(i)
            tSizeL1(i) = tSizeL1(i - 1) + Pmm(tSizeW(i))
        Next

        ' The ring number comes from the page's nCheckNo list, so tnRing is an index into this
        ' beam's mRing array, not a position on the page.
        _Ring = mHari(mPrin_NowNo).mRing(tnRing)

        '------------------
        '接合部の種類
        With mHari(mPrin_NowNo)
            ' tSyearch is a code string from Is_SetugouType_Ex, built from the beam's type, joint
            ' code and span. Below, only '〇_〇', '〇_×' and '×_〇' select which stress sides are
            ' printed; any other code prints dashes.
            tSyearch = Is_SetugouType_Ex(.inH.indexSyubetu, .inH.nSetugou, .iL0)
        End With

        '---行の位置
        FSize = 0
        tStartY = y0
        tGyou_X_Offset8 = tStartY + (tRowPitch - tMojiH8) / 2
        tGyou_X_Offset7 = tStartY + (tRowPitch - tMojiH7) / 2
        tGyou_X_Offset6 = tStartY + (tRowPitch - tMojiH6) / 2

        '----------------------------------縦線
        y1 = y0
        ' The left part's dividers run all 12 rows. The heavy line at tSizeL(2) separates the
        ' values column from the graph.
        y2 = y0 + tRowPitch * 12

        x1 = orgX + Pmm(tSizeL(1))
        e.Graphics.DrawLine(p1, x1, y1, x1, y2)

        x1 = orgX + Pmm(tSizeL(2))
        e.Graphics.DrawLine(p2, x1, y1, x1, y2)

        x1 = orgX + Pmm(tSizeL(3))
        e.Graphics.DrawLine(p1, x1, y1, x1, y2)

        '----------------------------------横線
        x1 = orgX
        x2 = orgX + Pmm(tSizeL(2))
        ' Row lines run only under the label and value columns (0-40 mm): eleven lines for twelve
        ' rows. The line after row 2, under 総合判定, is heavy. Rows 7-11 are left empty.
        For nLine As Integer = 1 To 11
            y1 = y0 + tRowPitch * nLine
            If nLine = 2 Then
                e.Graphics.DrawLine(p2, x1, y1, x2, y1)
            Else
                e.Graphics.DrawLine(p1, x1, y1, x2, y1)
            End If
        Next

        'RingのNo. 総合判定 貫通孔径 型式 孔位置 孔レベル F値
        '---項目名
        tKoumoku = 0
        ' Text is positioned at the cell centre. x is the midpoint of the column's converted
        ' edges, and y is the middle of row Row (y0 + half a pitch + Row pitches). Draw_String
        ' receives these centre coordinates and the constant 5 that every call in this module
        ' passes.
        tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2

        t1 = "リングNo."
        Row = 0
        tStartY = y0 + tRowPitch / 2 + tRowPitch * Row
        mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

        t1 = "総合判定"
        Row = 1
        tStartY = y0 + tRowPitch / 2 + tRowPitch * Row
        mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

        t1 = "貫通孔径"
        Row = 2
        tStartY = y0 + tRowPitch / 2 + tRowPitch * Row
        mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

        t1 = "型式"
        Row = 3
        tStartY = y0 + tRowPitch / 2 + tRowPitch * Row
        mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

        t1 = "孔位置（Lh'）"
        Row = 4
        tStartY = y0 + tRowPitch / 2 + tRowPitch * Row
        mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

        t1 = "孔レベル（E）"
        Row = 5
        tStartY = y0 + tRowPitch / 2 + tRowPitch * Row
        mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

        t1 = "F値"
        Row = 6
        tStartY = y0 + tRowPitch / 2 + tRowPitch * Row
        mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

        '---各項目の値
        tKoumoku = 1
        tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2

        t1 = _Ring.sRingNo
        Row = 0
        tStartY = y0 + tRowPitch / 2 + tRowPitch * Row
        mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

        ' Unadopted rings show '-' for judgement and F. Otherwise, only the exact text 'OK' is
        ' printed unchanged; any other sHantei, including an empty one, prints as NG.
        If mMuhokyou.fSetMuhokyou And _Ring.fFusaiyou Then
            t1 = "-"
            Row = 1
            tStartY = y0 + tRowPitch / 2 + tRowPitch * Row
            mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)
        Else
            If _Ring.sHantei = "OK" Then
                t1 = _Ring.sHantei
            Else
                t1 = "NG"
            End If
            Row = 1
            tStartY = y0 + tRowPitch / 2 + tRowPitch * Row
            mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)
        End If
        '
        t1 = CStr(_Ring.d * 1000) 'm->mm単位変換
        ' Diameter, position and level are multiplied by 1000 and printed with CStr, with no
        ' format pattern, so all their digits show; for example, d = 0.125 prints 125.
        Row = 2
        tStartY = y0 + tRowPitch / 2 + tRowPitch * Row
        mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

        ' For unadopted rings the type cell shows the diameter followed by Φ. Otherwise it shows
        ' the model name, or 適用外 when the name is missing or empty.
        If mMuhokyou.fSetMuhokyou And _Ring.fFusaiyou Then
            t1 = CStr(_Ring.d * 1000) & "Φ"
        Else
            If _Ring.sDSizeNSF = Nothing Then
                t1 = "適用外"
            Else
                t1 = _Ring.sDSizeNSF
            End If
        End If
        Row = 3
        tStartY = y0 + tRowPitch / 2 + tRowPitch * Row
        mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)
        '
        t1 = CStr(_Ring.Lh * 1000)
        Row = 4
        tStartY = y0 + tRowPitch / 2 + tRowPitch * Row
        mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)
        '
        t1 = CStr(_Ring.E * 1000)
        Row = 5
        tStartY = y0 + tRowPitch / 2 + tRowPitch * Row
        mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

        If mMuhokyou.fSetMuhokyou And _Ring.fFusaiyou Then
            t1 = "-"
        Else
            t1 = _Ring.F_w
        End If
        Row = 6
        tStartY = y0 + tRowPitch / 2 + tRowPitch * Row
        mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

        '------------------------------MQグラフ
        If mMuhokyou.fSetMuhokyou And _Ring.fFusaiyou Then
            ' The graph fills the 69 mm middle column across all 12 rows, starting 0.3 mm below
            ' y0. Its state argument is 'OK' only for an adopted ring whose J05_RT_NG is 'OK'.
            ' Unadopted rings, and any other J05_RT_NG value, pass 'RT_NG'.
            gX = orgX + Pmm(tSizeL(2))
            gY = y0
            gW = Pmm(tSizeW(3))
            gH = tRowPitch * 12
            Draw_MQ_Graph2(e.Graphics, mHari(mPrin_NowNo), _Ring, gX, gY + Pmm(0.3), gW, gH, "RT_NG", "PRN")
        Else
            gX = orgX + Pmm(tSizeL(2))
            gY = y0
            gW = Pmm(tSizeW(3))
            gH = tRowPitch * 12
            If mHari(mPrin_NowNo).mRing(tnRing).J05_RT_NG = "OK" Then
                Draw_MQ_Graph2(e.Graphics, mHari(mPrin_NowNo), _Ring, gX, gY + Pmm(0.3), gW, gH, "OK", "PRN")
            Else
                Draw_MQ_Graph2(e.Graphics, mHari(mPrin_NowNo), _Ring, gX, gY + Pmm(0.3), gW, gH, "RT_NG", "PRN")
            End If
        End If

        ' ===孔位置応力
        d_Ml = 0 : d_Qhl = 0
        ' All flags start at 0, so only the hand-entered branch can turn underlining on.
        d_iMhy1 = 0 : d_iMhy2 = 0 : d_iQhy1 = 0 : d_iQhy2 = 0
        d_iMhp1 = 0 : d_iMhp2 = 0 : d_iQhp1 = 0 : d_iQhp2 = 0
        d_iMhu1 = 0 : d_iMhu2 = 0 : d_iQhu1 = 0 : d_iQhu2 = 0

        ' This chooses the stress source. nInpStress = 1 takes the inp* values; otherwise the
        ' computed OH_d* values are used. The comparisons are exact equality, so any difference
        ' from the computed value, however small, causes the underline.
        If _Ring.nInpStress = 1 Then
            '入力された応力を使用
            Mhl = _Ring.inpMhl
            Qhl = _Ring.inpQhl
            Mhy1 = _Ring.inpMhy1 : Mhy2 = _Ring.inpMhy2
            Qhy1 = _Ring.inpQhy1 : Qhy2 = _Ring.inpQhy2
            Mhp1 = _Ring.inpMhp1 : Mhp2 = _Ring.inpMhp2
            Qhp1 = _Ring.inpQhp1 : Qhp2 = _Ring.inpQhp2
            Mhu1 = _Ring.inpMhu1 : Mhu2 = _Ring.inpMhu2
            Qhu1 = _Ring.inpQhu1 : Qhu2 = _Ring.inpQhu2
            '---計算値と異なる応力には下線を付ける
            If Not Mhl = _Ring.OH_dMhl Then d_Ml = 1
            If Not Qhl = _Ring.OH_dQhl Then d_Qhl = 1
            If Not Mhy1 = _Ring.OH_dMhy1 Then d_iMhy1 = 1
            If Not Mhy2 = _Ring.OH_dMhy2 Then d_iMhy2 = 1
            If Not Qhy1 = _Ring.OH_dQhy1 Then d_iQhy1 = 1
            If Not Qhy2 = _Ring.OH_dQhy2 Then d_iQhy2 = 1
            If Not Mhp1 = _Ring.OH_dMhp1 Then d_iMhp1 = 1
            If Not Mhp2 = _Ring.OH_dMhp2 Then d_iMhp2 = 1
            If Not Qhp1 = _Ring.OH_dQhp1 Then d_iQhp1 = 1
            If Not Qhp2 = _Ring.OH_dQhp2 Then d_iQhp2 = 1
            If Not Mhu1 = _Ring.OH_dMhu1 Then d_iMhu1 = 1
            If Not Mhu2 = _Ring.OH_dMhu2 Then d_iMhu2 = 1
            If Not Qhu1 = _Ring.OH_dQhu1 Then d_iQhu1 = 1
            If Not Qhu2 = _Ring.OH_dQhu2 Then d_iQhu2 = 1
        Else
            ' Computed stresses are used as they are. With every flag at 0, nothing in the stress
            ' columns is underlined.
            Mhl = _Ring.OH_dMhl
            Qhl = _Ring.OH_dQhl
            Mhy1 = _Ring.OH_dMhy1 : Mhy2 = _Ring.OH_dMhy2
            Qhy1 = _Ring.OH_dQhy1 : Qhy2 = _Ring.OH_dQhy2
            Mhp1 = _Ring.OH_dMhp1 : Mhp2 = _Ring.OH_dMhp2
            Qhp1 = _Ring.OH_dQhp1 : Qhp2 = _Ring.OH_dQhp2
            Mhu1 = _Ring.OH_dMhu1 : Mhu2 = _Ring.OH_dMhu2
            Qhu1 = _Ring.OH_dQhu1 : Qhu2 = _Ring.OH_dQhu2

            d_Ml = 0
            d_Qhl = 0
            d_iMhy1 = 0
            d_iMhy2 = 0
            d_iQhy1 = 0
            d_iQhy2 = 0
            d_iMhp1 = 0
            d_iMhp2 = 0
            d_iQhp1 = 0
            d_iQhp2 = 0
            d_iMhu1 = 0
            d_iMhu2 = 0
            d_iQhu1 = 0
            d_iQhu2 = 0
        End If

        '------------------------------表の縦線
        y1 = y0
        ' The table is 7 rows deep (the heading plus three two-row cases), or 9 rows with the
        ' maximum case. The remaining rows down to 12 belong only to the graph and the left
        ' columns.
        If mTeki.nchkSaidaiMu = 1 Then
            y2 = y0 + tRowPitch * 9
        Else
            y2 = y0 + tRowPitch * 7
        End If

        ' Black dividers bound the groups: row labels end at edge 5, capacities at 10, stresses at
        ' 16, check ratios at 18, and the judgement column at 19.
        x1 = orgX + Pmm(tSizeL(5))
        e.Graphics.DrawLine(p1, x1, y1, x1, y2)
        x1 = orgX + Pmm(tSizeL(10))
        e.Graphics.DrawLine(p1, x1, y1, x1, y2)
        x1 = orgX + Pmm(tSizeL(16))
        e.Graphics.DrawLine(p1, x1, y1, x1, y2)
        x1 = orgX + Pmm(tSizeL(18))
        e.Graphics.DrawLine(p1, x1, y1, x1, y2)
        x1 = orgX + Pmm(tSizeL(19))
        e.Graphics.DrawLine(p1, x1, y1, x1, y2)

        ' Grey dividers inside the groups start under the heading row. They separate the five
        ' capacity columns, the two long-term stress halves at edge 13, and the M and Q check
        ' ratios at edge 17.
        y1 = y0 + tRowPitch
        x1 = orgX + Pmm(tSizeL(6))
        e.Graphics.DrawLine(p3, x1, y1, x1, y2)
        x1 = orgX + Pmm(tSizeL(7))
        e.Graphics.DrawLine(p3, x1, y1, x1, y2)
        x1 = orgX + Pmm(tSizeL(8))
        e.Graphics.DrawLine(p3, x1, y1, x1, y2)
        x1 = orgX + Pmm(tSizeL(9))
        e.Graphics.DrawLine(p3, x1, y1, x1, y2)
        x1 = orgX + Pmm(tSizeL(13))
        e.Graphics.DrawLine(p3, x1, y1, x1, y2)
        x1 = orgX + Pmm(tSizeL(17))
        e.Graphics.DrawLine(p3, x1, y1, x1, y2)

        ' From row 3 down, grey lines at edges 12 and 15 split each stress half into M and Q
        ' cells. The long-term row keeps one M cell and one Q cell.
        y1 = y0 + tRowPitch * 3
        x1 = orgX + Pmm(tSizeL(12))
        e.Graphics.DrawLine(p3, x1, y1, x1, y2)
        x1 = orgX + Pmm(tSizeL(15))
        e.Graphics.DrawLine(p3, x1, y1, x1, y2)

        ' Short grey lines at edge 11 (and at 14 in the later cases) separate the 4 mm marker
        ' columns from the values beside them. They appear only in value rows, which are the rows
        ' that carry markers.
        y1 = y0 + tRowPitch * 2
        y2 = y0 + tRowPitch * 3
        x1 = orgX + Pmm(tSizeL(11))
        e.Graphics.DrawLine(p3, x1, y1, x1, y2)

        y1 = y0 + tRowPitch * 4
        y2 = y0 + tRowPitch * 5
        x1 = orgX + Pmm(tSizeL(11))
        e.Graphics.DrawLine(p3, x1, y1, x1, y2)
        x1 = orgX + Pmm(tSizeL(14))
        e.Graphics.DrawLine(p3, x1, y1, x1, y2)

        y1 = y0 + tRowPitch * 6
        y2 = y0 + tRowPitch * 7
        x1 = orgX + Pmm(tSizeL(11))
        e.Graphics.DrawLine(p3, x1, y1, x1, y2)
        x1 = orgX + Pmm(tSizeL(14))
        e.Graphics.DrawLine(p3, x1, y1, x1, y2)

        If mTeki.nchkSaidaiMu = 1 Then
            y1 = y0 + tRowPitch * 8
            y2 = y0 + tRowPitch * 9
            x1 = orgX + Pmm(tSizeL(11))
            e.Graphics.DrawLine(p3, x1, y1, x1, y2)
            x1 = orgX + Pmm(tSizeL(14))
            e.Graphics.DrawLine(p3, x1, y1, x1, y2)
        End If

        '----------------------------------表の横線
        x1 = orgX + Pmm(tSizeL(3))
        ' Black row lines after rows 1, 3 and 5 close the heading and each case. The grey lines
        ' drawn afterwards split each case into a label row and a value row.
        x2 = orgX + Pmm(tSizeL(19))
        y1 = y0 + tRowPitch * 1
        e.Graphics.DrawLine(p1, x1, y1, x2, y1)
        y1 = y0 + tRowPitch * 3
        e.Graphics.DrawLine(p1, x1, y1, x2, y1)
        y1 = y0 + tRowPitch * 5
        e.Graphics.DrawLine(p1, x1, y1, x2, y1)

        ' The maximum case adds a line after row 9 and starts the row-7 line at edge 4 instead of
        ' 3. It also adds a vertical at edge 4 from row 5 to 9. Column 3 thus becomes one cell for
        ' rows 5-9, while column 4 is split into full-plastic and maximum parts.
        If mTeki.nchkSaidaiMu = 1 Then
            y1 = y0 + tRowPitch * 9
            e.Graphics.DrawLine(p1, x1, y1, x2, y1)

            x1 = orgX + Pmm(tSizeL(4))
            y1 = y0 + tRowPitch * 7
            e.Graphics.DrawLine(p1, x1, y1, x2, y1)

            x1 = orgX + Pmm(tSizeL(4))
            x2 = orgX
            y1 = y0 + tRowPitch * 5
            y2 = y0 + tRowPitch * 9
            e.Graphics.DrawLine(p1, x1, y1, x1, y2)
        Else
            y1 = y0 + tRowPitch * 7
            e.Graphics.DrawLine(p1, x1, y1, x2, y1)
        End If

        ' The grey label/value separators run from edge 5 to edge 18, stopping before the
        ' judgement column so each judgement sits in an undivided two-row cell.
        x1 = orgX + Pmm(tSizeL(5))
        x2 = orgX + Pmm(tSizeL(18))
        y1 = y0 + tRowPitch * 2
        e.Graphics.DrawLine(p3, x1, y1, x2, y1)
        y1 = y0 + tRowPitch * 4
        e.Graphics.DrawLine(p3, x1, y1, x2, y1)
        y1 = y0 + tRowPitch * 6
        e.Graphics.DrawLine(p3, x1, y1, x2, y1)
        If mTeki.nchkSaidaiMu = 1 Then
            y1 = y0 + tRowPitch * 8
            e.Graphics.DrawLine(p3, x1, y1, x2, y1)
        End If

        '----------------------------------表の見出し
        tStartY = y0 + tRowPitch / 2
        ' Group headings go in row 0, each centred over its span of converted edges.
        t1 = "リング耐力"
        tStartX = orgX + (tSizeL1(5) + tSizeL1(10)) / 2
        mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

        ' The stress heading gets a ★ when the values come from hand input, matching the ★ marker
        ' in the summary table.
        If _Ring.nInpStress = 1 Then
            t1 = "★孔位置応力"
        Else
            t1 = "孔位置応力"
        End If
        tStartX = orgX + (tSizeL1(10) + tSizeL1(16)) / 2
        mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

        t1 = "検定比"
        tStartX = orgX + (tSizeL1(16) + tSizeL1(18)) / 2
        mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

        t1 = "判定"
        tStartX = orgX + (tSizeL1(18) + tSizeL1(19)) / 2
        mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

        '---------------------------------長期の項目
        Row = 1
        ' Label rows 1, 3, 5 and 7 share one layout: five capacity columns (5-9), the stress
        ' cells, and the M and Q check ratios in columns 16 and 17.
        tStartY = y0 + tRowPitch / 2 + tRowPitch * Row
        t1 = "Mhl"
        tKoumoku = 5
        tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
        mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

        t1 = "Mhtl"
        tKoumoku = 6
        tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
        mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

        t1 = "Mhfl"
        tKoumoku = 7
        tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
        mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

        t1 = "λQhl"
        tKoumoku = 8
        tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
        mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

        t1 = "Qhl"
        tKoumoku = 9
        tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
        mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

        ' Each long-term stress label spans three columns (10-12 and 13-15), because the long-term
        ' case has one M value and one Q value rather than + and - pairs.
        t1 = "dMhl"
        tKoumoku = 10
        tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 3)) / 2
        mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

        t1 = "dQhl"
        tKoumoku = 13
        tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 3)) / 2
        mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

        t1 = "M検定"
        tKoumoku = 16
        tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
        mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

        t1 = "Q検定"
        tKoumoku = 17
        tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
        mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

        '---------------------------------短期の項目
        Row = 3
        tStartY = y0 + tRowPitch / 2 + tRowPitch * Row

        t1 = "Mhy"
        tKoumoku = 5
        tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
        mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

        t1 = "Mhty"
        tKoumoku = 6
        tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
        mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

        t1 = "Mhfy"
        tKoumoku = 7
        tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
        mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

        t1 = "λQhy"
        tKoumoku = 8
        tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
        mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

        t1 = "Qhy"
        tKoumoku = 9
        tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
        mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

        ' The short-term and later cases have + and - sides. The + values go in columns 11 and 12
        ' and the - values in 14 and 15, leaving columns 10 and 13 for the markers.
        t1 = "dMhy+"
        tKoumoku = 11
        tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
        mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

        t1 = "dQhy+"
        tKoumoku = 12
        tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
        mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

        t1 = "dMhy-"
        tKoumoku = 14
        tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
        mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

        t1 = "dQhy-"
        tKoumoku = 15
        tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
        mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

        t1 = "M検定"
        tKoumoku = 16
        tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
        mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

        t1 = "Q検定"
        tKoumoku = 17
        tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
        mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

        '---------------------------------全塑性の項目
        Row = 5
        tStartY = y0 + tRowPitch / 2 + tRowPitch * Row

        t1 = "Mhp"
        tKoumoku = 5
        tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
        mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

        t1 = "Mhtp"
        tKoumoku = 6
        tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
        mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

        t1 = "Mhfp"
        tKoumoku = 7
        tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
        mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

        t1 = "λQhp"
        tKoumoku = 8
        tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
        mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

        t1 = "Qhp"
        tKoumoku = 9
        tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
        mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

        t1 = "dMhp+"
        tKoumoku = 11
        tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
        mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

        t1 = "dQhp+"
        tKoumoku = 12
        tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
        mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

        t1 = "dMhp-"
        tKoumoku = 14
        tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
        mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

        t1 = "dQhp-"
        tKoumoku = 15
        tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
        mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

        t1 = "M検定"
        tKoumoku = 16
        tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
        mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

        t1 = "Q検定"
        tKoumoku = 17
        tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
        mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

        If mTeki.nchkSaidaiMu = 1 Then
            '---------------------------------最大の項目
            Row = 7
            tStartY = y0 + tRowPitch / 2 + tRowPitch * Row

            t1 = "Mhu"
            tKoumoku = 5
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
            mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

            t1 = "Mhtu"
            tKoumoku = 6
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
            mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

            t1 = "Mhfu"
            tKoumoku = 7
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
            mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

            t1 = "λQhu"
            tKoumoku = 8
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
            mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

            t1 = "Qhu"
            tKoumoku = 9
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
            mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

            t1 = "dMhu+"
            tKoumoku = 11
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
            mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

            t1 = "dQhu+"
            tKoumoku = 12
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
            mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

            t1 = "dMhu-"
            tKoumoku = 14
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
            mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

            t1 = "dQhu-"
            tKoumoku = 15
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
            mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

            t1 = "M検定"
            tKoumoku = 16
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
            mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

            t1 = "Q検定"
            tKoumoku = 17
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
            mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)
        End If

        '長期・短期・終局**************************************************************************
        t1 = "⑬長期"
        ' Case labels are centred on a row boundary, with no half-pitch added. ⑬長期 is therefore
        ' centred across rows 1-2 and ⑭短期 across rows 3-4, in the 17 mm span of columns 3 and 4.
        Row = 2
        tStartY = y0 + tRowPitch * Row
        tKoumoku = 3
        tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 2)) / 2
        mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

        t1 = "⑭短期"
        Row = 4
        tStartY = y0 + tRowPitch * Row
        tKoumoku = 3
        tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 2)) / 2
        mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

        ' With the maximum case, ⑮終局 is centred on row 7 in column 3 only, covering rows 5-9.
        ' Column 4 shows 全塑性 as three 6-point characters spaced half a pitch apart around row 6.
        ' It shows 最大 as two characters a third of a pitch above and below row 8.
        If mTeki.nchkSaidaiMu = 1 Then
            t1 = "⑮終局"
            Row = 7
            tStartY = y0 + tRowPitch * Row
            tKoumoku = 3
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
            mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

            tKoumoku = 4
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2

            t1 = "全"
            Row = 6
            tStartY = y0 + tRowPitch * Row - tRowPitch / 2
            mdlEGRing.Draw_String(g, Fnt6, Brushes.Black, tStartX, tStartY, t1, 5)

            t1 = "塑"
            Row = 6
            tStartY = y0 + tRowPitch * Row
            mdlEGRing.Draw_String(g, Fnt6, Brushes.Black, tStartX, tStartY, t1, 5)

            t1 = "性"
            Row = 6
            tStartY = y0 + tRowPitch * Row + tRowPitch / 2
            mdlEGRing.Draw_String(g, Fnt6, Brushes.Black, tStartX, tStartY, t1, 5)
            '
            tKoumoku = 4
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2

            t1 = "最"
            Row = 8
            tStartY = y0 + tRowPitch * Row - tRowPitch / 3
            mdlEGRing.Draw_String(g, Fnt6, Brushes.Black, tStartX, tStartY, t1, 5)

            t1 = "大"
            Row = 8
            tStartY = y0 + tRowPitch * Row + tRowPitch / 3
            mdlEGRing.Draw_String(g, Fnt6, Brushes.Black, tStartX, tStartY, t1, 5)
        Else
            ' Without the maximum case, ⑮終局 spans columns 3-4 and is centred on row 6, covering
            ' rows 5-6.
            t1 = "⑮終局"
            Row = 6
            tStartY = y0 + tRowPitch * Row
            tKoumoku = 3
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 2)) / 2
            mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)
        End If

        '-------------------------------------------値
        If mMuhokyou.fSetMuhokyou And _Ring.fFusaiyou Then
            '不採用リングは "-" を表示
            Row = 2
            ' For an unadopted ring, every value cell gets '-' in the plain font, the judgements
            ' included, and no legend markers are drawn.
            tStartY = y0 + tRowPitch / 2 + tRowPitch * Row

            t1 = "-"
            tKoumoku = 5
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
            mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

            t1 = "-"
            tKoumoku = 6
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
            mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

            t1 = "-"
            tKoumoku = 7
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
            mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

            t1 = "-"
            tKoumoku = 8
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
            mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

            t1 = "-"
            tKoumoku = 9
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
            mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

            '--短期
            Row = 4
            ' The short-term and full-plastic rows repeat the same five dashes. The maximum row is
            ' dashed only when that case is shown.
            tStartY = y0 + tRowPitch / 2 + tRowPitch * Row

            t1 = "-"
            tKoumoku = 5
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
            mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

            t1 = "-"
            tKoumoku = 6
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
            mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

            t1 = "-"
            tKoumoku = 7
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
            mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

            t1 = "-"
            tKoumoku = 8
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
            mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

            t1 = "-"
            tKoumoku = 9
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
            mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

            '---終局
            Row = 6
            tStartY = y0 + tRowPitch / 2 + tRowPitch * Row

            t1 = "-"
            tKoumoku = 5
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
            mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

            t1 = "-"
            tKoumoku = 6
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
            mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

            t1 = "-"
            tKoumoku = 7
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
            mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

            t1 = "-"
            tKoumoku = 8
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
            mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

            t1 = "-"
            tKoumoku = 9
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
            mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

            If mTeki.nchkSaidaiMu = 1 Then
                '最大
                Row = 8
                tStartY = y0 + tRowPitch / 2 + tRowPitch * Row

                t1 = "-"
                tKoumoku = 5
                tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
                mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

                t1 = "-"
                tKoumoku = 6
                tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
                mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

                t1 = "-"
                tKoumoku = 7
                tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
                mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

                t1 = "-"
                tKoumoku = 8
                tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
                mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

                t1 = "-"
                tKoumoku = 9
                tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
                mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)
            End If

            '----------------------------孔位置応力
            Row = 2
            tStartY = y0 + tRowPitch / 2 + tRowPitch * Row

            t1 = "-"
            tKoumoku = 11
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 2)) / 2
            mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

            t1 = "-"
            tKoumoku = 13
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 2)) / 2
            mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

            Row = 4
            tStartY = y0 + tRowPitch / 2 + tRowPitch * Row

            t1 = "-"
            tKoumoku = 5
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
            mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

            t1 = "-"
            tKoumoku = 6
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
            mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

            t1 = "-"
            tKoumoku = 7
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
            mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

            t1 = "-"
            tKoumoku = 8
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
            mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

            t1 = "-"
            tKoumoku = 9
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
            mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

            t1 = "-"
            tKoumoku = 11
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
            mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

            Row = 6
            tStartY = y0 + tRowPitch / 2 + tRowPitch * Row

            t1 = "-"
            tKoumoku = 5
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
            mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

            t1 = "-"
            tKoumoku = 6
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
            mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

            t1 = "-"
            tKoumoku = 7
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
            mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

            t1 = "-"
            tKoumoku = 8
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
            mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

            t1 = "-"
            tKoumoku = 9
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
            mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

            t1 = "-"
            tKoumoku = 10
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
            mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

            If mTeki.nchkSaidaiMu = 1 Then
                Row = 8
                tStartY = y0 + tRowPitch / 2 + tRowPitch * Row

                t1 = "-"
                tKoumoku = 5
                tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
                mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

                t1 = "-"
                tKoumoku = 6
                tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
                mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

                t1 = "-"
                tKoumoku = 7
                tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
                mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

                t1 = "-"
                tKoumoku = 8
                tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
                mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

                t1 = "-"
                tKoumoku = 9
                tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
                mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

                t1 = "-"
                tKoumoku = 10
                tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
                mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)
            End If

            '--判定
            t1 = "-"
            ' Judgement dashes sit on row boundaries 2, 4, 6 (and 8), the same positions that real
            ' judgements use.
            Row = 2
            tStartY = y0 + tRowPitch * Row
            tKoumoku = 18
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
            mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

            t1 = "-"
            Row = 4
            tStartY = y0 + tRowPitch * Row
            tKoumoku = 18
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
            mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

            t1 = "-"
            Row = 6
            tStartY = y0 + tRowPitch * Row
            tKoumoku = 18
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
            mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

            If mTeki.nchkSaidaiMu = 1 Then
                t1 = "-"
                Row = 8
                tStartY = y0 + tRowPitch * Row
                tKoumoku = 18
                tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
                mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)
            End If

        Else    '有効Ringのみ
            '----------------------------長期耐力
            If _Ring.J13_L_NG = "-" Then
                ' When J13_L_NG is '-', all five long-term capacity cells show '-'. Otherwise each
                ' capacity is multiplied by 1000 and formatted with one decimal.
                t2 = "-"
                t3 = "-"
                t4 = "-"
                t6 = "-"
                t5 = "-"
            Else
                t2 = Format(_Ring.OE_Mhl * 1000, "0.0")
                t4 = Format(_Ring.OE_Mhfl * 1000, "0.0")
                t3 = Format(_Ring.OE_Mhtl * 1000, "0.0")
                ' The λQ column is the shear capacity times 1000, divided by 10. For example,
                ' OE_Qhl = 0.0523 gives '52.3' in the Qhl column and '5.2' in the λQhl column.
                t5 = Format(_Ring.OE_Qhl * 1000 / 10.0, "0.0")
                t6 = Format(_Ring.OE_Qhl * 1000, "0.0")
            End If
            Row = 2
            tStartY = y0 + tRowPitch / 2 + tRowPitch * Row

            t1 = t2
            tKoumoku = 5
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
            mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

            t1 = t3
            tKoumoku = 6
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
            mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

            t1 = t4
            tKoumoku = 7
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
            mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

            t1 = t5
            tKoumoku = 8
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
            mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

            t1 = t6
            tKoumoku = 9
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
            mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

            '----------------------------短期耐力
            Row = 4
            tStartY = y0 + tRowPitch / 2 + tRowPitch * Row

            ' The short-term capacities follow the same pattern, keyed on J14_S_NG.
            If _Ring.J14_S_NG = "-" Then
                t8 = "-"
                t9 = "-"
                t10 = "-"
                t11 = "-"
                t12 = "-"
            Else
                t8 = Format(_Ring.OE_Mhy * 1000, "0.0")
                t9 = Format(_Ring.OE_Mhty * 1000, "0.0")
                t10 = Format(_Ring.OE_Mhfy * 1000, "0.0")
                t11 = Format(_Ring.OE_Qhy * 1000 / 10.0, "0.0")
                t12 = Format(_Ring.OE_Qhy * 1000, "0.0")
            End If

            t1 = t8
            tKoumoku = 5
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
            mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

            t1 = t9
            tKoumoku = 6
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
            mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

            t1 = t10
            tKoumoku = 7
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
            mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

            t1 = t11
            tKoumoku = 8
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
            mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

            t1 = t12
            tKoumoku = 9
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
            mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

            '----------------------------全塑性耐力
            If _Ring.J15_U_NG = "-" Then
                ' The full-plastic capacities follow the same pattern, keyed on J15_U_NG.
                t14 = "-"
                t15 = "-"
                t16 = "-"
                t17 = "-"
                t18 = "-"
            Else
                t14 = Format(_Ring.OE_Mhp * 1000, "0.0")
                t15 = Format(_Ring.OE_Mhtp * 1000, "0.0")
                t16 = Format(_Ring.OE_Mhfp * 1000, "0.0")
                t17 = Format(_Ring.OE_Qhp * 1000 / 10.0, "0.0")
                t18 = Format(_Ring.OE_Qhp * 1000, "0.0")
            End If

            Row = 6
            tStartY = y0 + tRowPitch / 2 + tRowPitch * Row

            t1 = t14
            tKoumoku = 5
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
            mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

            t1 = t15
            tKoumoku = 6
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
            mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

            t1 = t16
            tKoumoku = 7
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
            mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

            t1 = t17
            tKoumoku = 8
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
            mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

            t1 = t18
            tKoumoku = 9
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
            mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

            If mTeki.nchkSaidaiMu = 1 Then
                '----------------------------最大耐力
                If _Ring.J15_U_NG = "-" Then
                    ' The maximum row reuses J15_U_NG, the full-plastic flag, to decide whether
                    ' its capacities are dashed. J15_U2_NG is read only for the maximum judgement
                    ' cell.
                    t20 = "-"
                    t21 = "-"
                    t22 = "-"
                    t23 = "-"
                    t24 = "-"
                Else
                    t20 = Format(_Ring.OE_Mhu * 1000, "0.0")
                    t21 = Format(_Ring.OE_Mhtu * 1000, "0.0")
                    t22 = Format(_Ring.OE_Mhfu * 1000, "0.0")
                    t23 = Format(_Ring.OE_Qhu * 1000 / 10.0, "0.0")
                    t24 = Format(_Ring.OE_Qhu * 1000, "0.0")
                End If
                Row = 8
                tStartY = y0 + tRowPitch / 2 + tRowPitch * Row

                t1 = t20
                tKoumoku = 5
                tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
                mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

                t1 = t21
                tKoumoku = 6
                tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
                mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

                t1 = t22
                tKoumoku = 7
                tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
                mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

                t1 = t23
                tKoumoku = 8
                tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
                mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

                t1 = t24
                tKoumoku = 9
                tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
                mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)
            End If

            '----------------------------長期の孔位置応力と検定比
            t201 = Format(Mhl * 1000, "0.0")
            ' Long-term stresses are printed for every adopted ring, whatever tSyearch is. The M
            ' and Q check ratios use two decimals.
            t202 = Format(Qhl * 1000, "0.0")
            t203 = Format(_Ring.dLMKT, "0.00")
            t204 = Format(_Ring.dLQKT, "0.00")
            Row = 2
            tStartY = y0 + tRowPitch / 2 + tRowPitch * Row

            t1 = t201
            tKoumoku = 11
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 2)) / 2
            ' The flag set earlier switches to FntU7, which underlines a hand-entered value that
            ' differs from the computed one.
            If d_Ml = 1 Then
                mdlEGRing.Draw_String(g, FntU7, Brushes.Black, tStartX, tStartY, t1, 5) 'Underline
            Else
                mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)
            End If

            t1 = t202
            tKoumoku = 14
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 2)) / 2
            If d_Qhl = 1 Then
                mdlEGRing.Draw_String(g, FntU7, Brushes.Black, tStartX, tStartY, t1, 5)
            Else
                mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)
            End If

            '--M検定
            If Not t203 = vbNullString Then
                t1 = t203
                tKoumoku = 16
                tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
                mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)
            End If

            '--Q検定
            If Not t204 = vbNullString Then
                t1 = t204
                ' A Q ratio whose formatted text is NaN is shown as '-'.
                If t1 = "NaN" Then t1 = "-"

                tKoumoku = 17
                tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
                mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)
            End If

            '----------------------------短期の孔位置応力と検定比
            Select Case tSyearch
                ' tSyearch decides which sides of the short-term check are printed. '〇_〇' prints
                ' both sides and, for each ratio, the larger of the pair. '〇_×' prints only side 1
                ' and '×_〇' only side 2, with '-' on the other side. Example: dSMKT1 = 0.62 and
                ' dSMKT2 = 0.48 print 0.62.
                Case "〇_〇"
                    t25 = Format(Mhy1 * 1000, "0.0")
                    t26 = Format(Mhy2 * 1000, "0.0")
                    t27 = Format(Qhy1 * 1000, "0.0")
                    t28 = Format(Qhy2 * 1000, "0.0")
                    If _Ring.dSMKT1 > _Ring.dSMKT2 Then
                        t29 = Format(_Ring.dSMKT1, "0.00")
                    Else
                        t29 = Format(_Ring.dSMKT2, "0.00")
                    End If

                    If _Ring.dSQKT1 > _Ring.dSQKT2 Then
                        t30 = Format(_Ring.dSQKT1, "0.00")
                    Else
                        t30 = Format(_Ring.dSQKT2, "0.00")
                    End If
                Case "〇_×"
                    t25 = Format(Mhy1 * 1000, "0.0")
                    t27 = Format(Qhy1 * 1000, "0.0")
                    t26 = "-"
                    t28 = "-"
                    t29 = Format(_Ring.dSMKT1, "0.00")
                    t30 = Format(_Ring.dSQKT1, "0.00")
                Case "×_〇"
                    t25 = "-"
                    t27 = "-"
                    t26 = Format(Mhy2 * 1000, "0.0")
                    t28 = Format(Qhy2 * 1000, "0.0")
                    t29 = Format(_Ring.dSMKT2, "0.00")
                    t30 = Format(_Ring.dSQKT2, "0.00")
                ' Any other code prints dashes in all six cells. The underline flags are cleared
                ' so the dashes use the plain font.
                Case Else
                    t25 = "-"
                    t26 = "-"
                    t27 = "-"
                    t28 = "-"
                    t29 = "-"
                    t30 = "-"

                    d_iMhy1 = 0
                    d_iMhy2 = 0
                    d_iQhy1 = 0
                    d_iQhy2 = 0
            End Select

            Row = 4
            tStartY = y0 + tRowPitch / 2 + tRowPitch * Row

            ' Side-1 values fill the + cells (11 and 12) and side-2 values fill the - cells (14
            ' and 15). Each cell has its own underline flag.
            t1 = t25
            tKoumoku = 11
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
            If d_iMhy1 = 1 Then
                mdlEGRing.Draw_String(g, FntU7, Brushes.Black, tStartX, tStartY, t1, 5) 'Underline
            Else
                mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)
            End If

            t1 = t27
            tKoumoku = 12
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
            If d_iQhy1 = 1 Then
                mdlEGRing.Draw_String(g, FntU7, Brushes.Black, tStartX, tStartY, t1, 5)
            Else
                mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)
            End If

            t1 = t26
            tKoumoku = 14
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
            If d_iMhy2 = 1 Then
                mdlEGRing.Draw_String(g, FntU7, Brushes.Black, tStartX, tStartY, t1, 5)
            Else
                mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)
            End If

            t1 = t28
            tKoumoku = 15
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
            If d_iQhy2 = 1 Then
                mdlEGRing.Draw_String(g, FntU7, Brushes.Black, tStartX, tStartY, t1, 5)
            Else
                mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)
            End If

            t1 = t29
            tKoumoku = 16
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
            mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

            t1 = t30
            tKoumoku = 17
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
            mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

            '----------------------------全塑性の孔位置応力と検定比
            With mHari(mPrin_NowNo).inH
                ' Full-plastic stresses and ratios are shown only when indexSyubetu is 0 (printed
                ' as ［大梁］ by Get_InfoHari), mTeki.nchkMp is 1 and both sides apply ('〇_〇').
                ' Otherwise all six cells read '-'. The larger of each ratio pair is shown, as in
                ' the short-term case.
                If .indexSyubetu = 0 And mTeki.nchkMp = 1 Then
                    Select Case tSyearch
                        Case "〇_〇"
                            t31 = Format(Mhp1 * 1000, "0.0")
                            t32 = Format(Mhp2 * 1000, "0.0")
                            t33 = Format(Qhp1 * 1000, "0.0")
                            t34 = Format(Qhp2 * 1000, "0.0")
                            If _Ring.dEMKT1 > _Ring.dEMKT2 Then
                                t35 = Format(_Ring.dEMKT1, "0.00")
                            Else
                                t35 = Format(_Ring.dEMKT2, "0.00")
                            End If

                            If _Ring.dEQKT1 > _Ring.dEQKT2 Then
                                t36 = Format(_Ring.dEQKT1, "0.00")
                            Else
                                t36 = Format(_Ring.dEQKT2, "0.00")
                            End If

                        Case Else
                            t31 = "-"
                            t32 = "-"
                            t33 = "-"
                            t34 = "-"
                            t35 = "-"
                            t36 = "-"
                    End Select
                Else
                    t31 = "-"
                    t32 = "-"
                    t33 = "-"
                    t34 = "-"
                    t35 = "-"
                    t36 = "-"
                End If

                Row = 6
                tStartY = y0 + tRowPitch / 2 + tRowPitch * Row

                t1 = t31
                tKoumoku = 11
                tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
                If d_iMhp1 = 1 Then
                    mdlEGRing.Draw_String(g, FntU7, Brushes.Black, tStartX, tStartY, t1, 5)
                Else
                    mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)
                End If

                t1 = t33
                tKoumoku = 12
                tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
                If d_iQhp1 = 1 Then
                    mdlEGRing.Draw_String(g, FntU7, Brushes.Black, tStartX, tStartY, t1, 5)
                Else
                    mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)
                End If

                t1 = t32
                tKoumoku = 14
                tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
                If d_iMhp2 = 1 Then
                    mdlEGRing.Draw_String(g, FntU7, Brushes.Black, tStartX, tStartY, t1, 5)
                Else
                    mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)
                End If

                t1 = t34
                tKoumoku = 15
                tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
                If d_iQhp2 = 1 Then
                    mdlEGRing.Draw_String(g, FntU7, Brushes.Black, tStartX, tStartY, t1, 5)
                Else
                    mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)
                End If

                t1 = t35
                tKoumoku = 16
                tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
                mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

                t1 = t36
                tKoumoku = 17
                tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
                mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

                If mTeki.nchkSaidaiMu = 1 Then
                    '----------------------------最大の孔位置応力と検定比
                    If .indexSyubetu = 0 Then
                        ' The maximum case uses the same three conditions as full-plastic, with
                        ' the Mhu/Qhu stresses and the du* ratios.
                        If mTeki.nchkMp = 1 Then
                            Select Case tSyearch
                                Case "〇_〇"
                                    t41 = Format(Mhu1 * 1000, "0.0")
                                    t42 = Format(Mhu2 * 1000, "0.0")
                                    t43 = Format(Qhu1 * 1000, "0.0")
                                    t44 = Format(Qhu2 * 1000, "0.0")
                                    If _Ring.duMKT1 > _Ring.duMKT2 Then
                                        t45 = Format(_Ring.duMKT1, "0.00")
                                    Else
                                        t45 = Format(_Ring.duMKT2, "0.00")
                                    End If

                                    If _Ring.duQKT1 > _Ring.duQKT2 Then
                                        t46 = Format(_Ring.duQKT1, "0.00")
                                    Else
                                        t46 = Format(_Ring.duQKT2, "0.00")
                                    End If
                                Case Else
                                    t41 = "-"
                                    t42 = "-"
                                    t43 = "-"
                                    t44 = "-"
                                    t45 = "-"
                                    t46 = "-"
                            End Select
                        Else
                            t41 = "-"
                            t42 = "-"
                            t43 = "-"
                            t44 = "-"
                            t45 = "-"
                            t46 = "-"
                        End If

                    Else    '大梁以外の場合
                        t41 = "-"
                        t42 = "-"
                        t43 = "-"
                        t44 = "-"
                        t45 = "-"
                        t46 = "-"
                    End If

                    Row = 8
                    tStartY = y0 + tRowPitch / 2 + tRowPitch * Row

                    t1 = t41
                    tKoumoku = 11
                    tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
                    If d_iMhu1 = 1 Then
                        mdlEGRing.Draw_String(g, FntU7, Brushes.Black, tStartX, tStartY, t1, 5)
                    Else
                        mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)
                    End If

                    t1 = t43
                    tKoumoku = 12
                    tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
                    If d_iQhu1 = 1 Then
                        mdlEGRing.Draw_String(g, FntU7, Brushes.Black, tStartX, tStartY, t1, 5)
                    Else
                        mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)
                    End If

                    t1 = t42
                    tKoumoku = 14
                    tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
                    If d_iMhu2 = 1 Then
                        mdlEGRing.Draw_String(g, FntU7, Brushes.Black, tStartX, tStartY, t1, 5)
                    Else
                        mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)
                    End If

                    t1 = t44
                    tKoumoku = 15
                    tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
                    If d_iQhu2 = 1 Then
                        mdlEGRing.Draw_String(g, FntU7, Brushes.Black, tStartX, tStartY, t1, 5)
                    Else
                        mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)
                    End If
                    '--
                    t1 = t45
                    tKoumoku = 16
                    tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
                    mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)

                    t1 = t46
                    tKoumoku = 17
                    tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
                    mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)
                End If
            End With

            '----------------------------判定
            t1 = _Ring.J13_L_NG    '長期
            ' Judgements are drawn on the boundary between a case's label row and value row. 'OK'
            ' and '-' print in black; any other text prints in red.
            Row = 2
            tStartY = y0 + tRowPitch * Row
            tKoumoku = 18
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
            Select Case t1
                Case "OK", "-"
                    mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)
                Case Else
                    mdlEGRing.Draw_String(g, Fnt7, Brushes.Red, tStartX, tStartY, t1, 5)
            End Select

            t1 = _Ring.J14_S_NG    '短期
            Row = 4
            tStartY = y0 + tRowPitch * Row
            tKoumoku = 18
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
            Select Case t1
                Case "OK", "-"
                    mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)
                Case Else
                    mdlEGRing.Draw_String(g, Fnt7, Brushes.Red, tStartX, tStartY, t1, 5)
            End Select

            t1 = _Ring.J15_U_NG    '終局
            Row = 6
            tStartY = y0 + tRowPitch * Row
            tKoumoku = 18
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
            Select Case t1
                Case "OK", "-"
                    mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)
                Case Else
                    mdlEGRing.Draw_String(g, Fnt7, Brushes.Red, tStartX, tStartY, t1, 5)
            End Select

            ' The maximum judgement comes from J15_U2_NG and is printed only when nchkSaidaiMu is
            ' 1.
            If mTeki.nchkSaidaiMu = 1 Then
                t1 = _Ring.J15_U2_NG    '最大
                Row = 8
                tStartY = y0 + tRowPitch * Row
                tKoumoku = 18
                tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
                Select Case t1
                    Case "OK", "-"
                        mdlEGRing.Draw_String(g, Fnt7, Brushes.Black, tStartX, tStartY, t1, 5)
                    Case Else
                        mdlEGRing.Draw_String(g, Fnt7, Brushes.Red, tStartX, tStartY, t1, 5)
                End Select
            End If

            '----------------------------グラフの凡例記号
            t1 = "〇"
            ' Coloured markers go in the 4 mm columns 10 and 13, beside each case's stress values:
            ' green for long-term, red for short-term, blue for full-plastic and magenta for
            ' maximum. They are drawn for adopted rings only.
            Row = 2
            tStartY = y0 + tRowPitch / 2 + tRowPitch * Row
            tKoumoku = 10
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
            mdlEGRing.Draw_String(g, Fnt7, Brushes.Green, tStartX, tStartY, t1, 5)

            t1 = "■"
            Row = 4
            tStartY = y0 + tRowPitch / 2 + tRowPitch * Row
            tKoumoku = 10
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
            mdlEGRing.Draw_String(g, Fnt7, Brushes.Red, tStartX, tStartY, t1, 5)

            t1 = "●"
            Row = 4
            tStartY = y0 + tRowPitch / 2 + tRowPitch * Row
            tKoumoku = 13
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
            mdlEGRing.Draw_String(g, Fnt7, Brushes.Red, tStartX, tStartY, t1, 5)

            t1 = "■"
            Row = 6
            tStartY = y0 + tRowPitch / 2 + tRowPitch * Row
            tKoumoku = 10
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
            mdlEGRing.Draw_String(g, Fnt7, Brushes.Blue, tStartX, tStartY, t1, 5)

            t1 = "●"
            Row = 6
            tStartY = y0 + tRowPitch / 2 + tRowPitch * Row
            tKoumoku = 13
            tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
            mdlEGRing.Draw_String(g, Fnt7, Brushes.Blue, tStartX, tStartY, t1, 5)

            If mTeki.nchkSaidaiMu = 1 Then
                t1 = "□"
                Row = 8
                tStartY = y0 + tRowPitch / 2 + tRowPitch * Row
                tKoumoku = 10
                tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
                mdlEGRing.Draw_String(g, Fnt7, Brushes.Magenta, tStartX, tStartY, t1, 5)

                t1 = "○"
                Row = 8
                tStartY = y0 + tRowPitch / 2 + tRowPitch * Row
                tKoumoku = 13
                tStartX = orgX + (tSizeL1(tKoumoku) + tSizeL1(tKoumoku + 1)) / 2
                mdlEGRing.Draw_String(g, Fnt7, Brushes.Magenta, tStartX, tStartY, t1, 5)
            End If
        End If

        '----------------------------------外枠
        x1 = orgX
        ' The heavy frame is drawn after all the contents and covers the whole 272 mm by 12-row
        ' block.
        y1 = y0
        SizeW = Pmm(tSizeL(19))
        SizeH = tRowPitch * 12

        e.Graphics.DrawRectangle(p2, x1, y1, SizeW, SizeH)
        ' The fonts, the StringFormat and the red pen created in this method are disposed; the
        ' pens passed in stay with the caller.
        Fnt9.Dispose()
        Fnt8.Dispose()
        Fnt7.Dispose()
        FntU7.Dispose()
        Fnt6.Dispose()

        sf.Dispose()
        p4.Dispose()

    End Sub

    '物件名の印刷
    Public Sub Draw_Title_Bukken(ByVal e As System.Drawing.Printing.PrintPageEventArgs, _
                                 ByVal tBukken As String, _
                                 ByVal fnt9 As Font, _
                                 ByVal tOrgX As Single, _
                                 ByVal tOrgY As Single, _
                                 ByVal p As Pen, _
                                 ByVal tMojiH9 As Single)

        ' Prints '物件名：' and the project name above a 100 mm underline starting at the top-left
        ' margin. The name text is read from mInp.sProject.
        Dim msg As String = "物件名："

        '原点座標
        Dim tStartX As Single = tOrgX
        Dim tStartY As Single = tOrgY
        '罫線の終点(100mm)
        Dim tKoumoku_w As Single = tOrgX + 10000 / 25.4
        '罫線のY軸位置
        Dim tFuH As Single = tOrgY + tMojiH9

        ' The underline sits one 9-point text height below tOrgY, the same level that
        ' Print_MQ_Base uses for the title and date underlines.
        e.Graphics.DrawLine(p, tStartX, tFuH, tKoumoku_w, tFuH)

        Dim L As Single = tStartX
        Dim t1 As Single = tStartY
        e.Graphics.DrawString(msg, fnt9, Brushes.Black, L, t1)

        msg = mInp.sProject
        If Not msg = "" Then
            ' The name starts 11.45 mm to the right of the label and may use 88.55 mm, so it ends
            ' exactly where the underline ends (11.45 + 88.55 = 100).
            L += Pmm(11.45)

            Dim stringFormat As New StringFormat()
            Dim w_text As Single
            Dim WPrint As Single = 88.55      '文字印刷可能な幅(mm)

            'CharacterRangeオブジェクトの配列を作成する
            Dim cr() As CharacterRange = _
                {New CharacterRange(0, msg.Length)}
            ' Measuring one character range over the whole string gives the bounds of the name
            ' laid out on a single line. The 1000 by 100 unit rectangle is wide enough that it
            ' does not wrap.
            stringFormat.SetMeasurableCharacterRanges(cr)

            Dim r As New RectangleF(0, 0, 1000, 100)
            Dim charRgd() As Region = _
                e.Graphics.MeasureCharacterRanges(msg, fnt9, r, stringFormat)

            '文字の幅を取得。単位=mm
            w_text = charRgd(0).GetBounds(e.Graphics).Width / 100 * 25.4

            ' The width is converted from hundredths of an inch to millimetres (divide by 100,
            ' multiply by 25.4). If it exceeds 88.55 mm, the font size is scaled by WPrint /
            ' w_text. For example, a 110.7 mm name gives a ratio of about 0.8 and a 7.2-point
            ' font, which fits.
            If w_text > WPrint Then
                '幅に収まるよう文字を縮小する
                Dim fnt10 As New Font("MS UI Gothic", 9 * WPrint / w_text)
                ' The smaller text is moved down by half the height it lost (0.1 × tMojiH9 in that
                ' example), so it stays vertically centred beside the label.
                t1 += tMojiH9 * (1 - WPrint / w_text) / 2
                e.Graphics.DrawString(msg, fnt10, Brushes.Black, L, t1)
                fnt10.Dispose()
            Else
                ' A name that fits is drawn at the label's size. An empty project name skips this
                ' block, leaving only the label and the underline.
                e.Graphics.DrawString(msg, fnt9, Brushes.Black, L, t1)
            End If

        End If
    End Sub

    '梁情報を印刷用の文字列にする
    Public Sub Get_InfoHari(ByVal n As Short)
        ' Builds the display strings for beam n into the shared mInfoHari, which
        ' Print_Syuusei_Hari reads after calling this. Each call overwrites every field, with two
        ' exceptions: s04_Syubetu when indexSyubetu is outside 0-2, and the three s08 flange
        ' fields, which are written only for hybrid beams. Lengths of 0 and ends that do not apply
        ' to the joint code print as '-'.
        Dim dMFf As Double, dLFf As Double, dRFf As Double

        With mHari(n)
            With .inH
                ' dLFf, dMFf and dRFf take the flange values for hybrid beams and the web values
                ' otherwise. They are read only inside the hybrid branch further down.
                If .nchkHybrid = 1 Then
                    dMFf = .MFf
                    dLFf = .LFf
                    dRFf = .RFf
                Else
                    dMFf = .MFw
                    dLFf = .LFw
                    dRFf = .RFw
                End If
            End With

            mInfoHari.s01_FL = .inH.sFL
            mInfoHari.s02_tX = .inH.stX
            mInfoHari.s02_tY = .inH.stY
            mInfoHari.s03_Sign = .inH.sSign

            ' Only indexSyubetu 0, 1 and 2 have labels; any other value leaves s04_Syubetu as the
            ' previous call set it.
            Select Case .inH.indexSyubetu
                Case 0
                    mInfoHari.s04_Syubetu = "［大梁］"
                Case 1
                    mInfoHari.s04_Syubetu = "［小梁］"
                Case 2
                    mInfoHari.s04_Syubetu = "［片持ち梁］"
            End Select

            ' Codes 16-19 get fixed cantilever labels naming the side and the support. Every other
            ' code uses the stored sSetugou text.
            Select Case .inH.nSetugou
                Case 16
                    mInfoHari.s04_Setugou = "片持ち[左・柱]"
                Case 17
                    mInfoHari.s04_Setugou = "片持ち[左・梁]"
                Case 18
                    mInfoHari.s04_Setugou = "片持ち[右・柱]"
                Case 19
                    mInfoHari.s04_Setugou = "片持ち[右・梁]"
                Case Else
                    mInfoHari.s04_Setugou = .inH.sSetugou
            End Select

            '--梁断面
            Select Case .inH.nSetugou
                ' Codes 8-15, 18 and 19 dash the left-end values, and codes 4-7 and 12-17 dash the
                ' right-end values. These two code sets also govern the F values, the hunch
                ' lengths and the joint positions below. Otherwise a left or right value appears
                ' only when its nchkLTan or nchkRTan flag is 1. The centre values are always
                ' shown.
                Case 8 To 15, 18, 19
                    mInfoHari.s06_LHariSize = "-"
                Case Else
                    If .inH.nchkLTan = 1 Then
                        mInfoHari.s06_LHariSize = .inH.sLHariSize
                    Else
                        mInfoHari.s06_LHariSize = "-"
                    End If
            End Select

            mInfoHari.s06_MHariSize = .inH.sMHariSize

            Select Case .inH.nSetugou
                Case 4 To 7, 12 To 17
                    mInfoHari.s06_RHariSize = "-"
                Case Else
                    If .inH.nchkRTan = 1 Then
                        mInfoHari.s06_RHariSize = .inH.sRHariSize
                    Else
                        mInfoHari.s06_RHariSize = "-"
                    End If
            End Select

            '--F値(w)
            Select Case .inH.nSetugou
                Case 8 To 15, 18, 19
                    mInfoHari.s07_LFw = "-"
                Case Else
                    If .inH.nchkLTan = 1 Then
                        mInfoHari.s07_LFw = CStr(.inH.LFw)
                    Else
                        mInfoHari.s07_LFw = "-"
                    End If
            End Select

            mInfoHari.s07_MFw = CStr(.inH.MFw)

            Select Case .inH.nSetugou
                Case 4 To 7, 12 To 17
                    mInfoHari.s07_RFw = "-"
                Case Else
                    If .inH.nchkRTan = 1 Then
                        mInfoHari.s07_RFw = CStr(.inH.RFw)
                    Else
                        mInfoHari.s07_RFw = "-"
                    End If
            End Select

            '--F値(f)
            If .inH.nchkHybrid = 1 Then
                Select Case .inH.nSetugou
                    Case 8 To 15, 18, 19
                        mInfoHari.s08_LFf = "-"
                    Case Else
                        If .inH.nchkLTan = 1 Then
                            mInfoHari.s08_LFf = CStr(dLFf)
                        Else
                            mInfoHari.s08_LFf = "-"
                        End If
                End Select

                mInfoHari.s08_MFf = CStr(dMFf)

                Select Case .inH.nSetugou
                    Case 4 To 7, 12 To 17
                        mInfoHari.s08_RFf = "-"
                    Case Else
                        If .inH.nchkRTan = 1 Then
                            mInfoHari.s08_RFf = CStr(dRFf)
                        Else
                            mInfoHari.s08_RFf = "-"
                        End If
                End Select
            End If

            '--スパン長
            mInfoHari.s09_iLS = Format(.inH.iLS, "#,###.#")
            ' iLS is formatted as stored, while iL0 is multiplied by 1000 first; for example, an
            ' iL0 of 7.2 prints '7,200'.
            mInfoHari.s09_iL0 = Format(.iL0 * 1000, "#,###.#")

            '--ハンチ長
            Select Case .inH.nSetugou
                Case 8 To 15, 18, 19
                    mInfoHari.s10_iL3 = "-"
                Case Else
                    ' A stored length of exactly 0 is treated as not entered and prints '-'. Other
                    ' values use '#,##0.#', so 1234.56 prints '1,234.6'.
                    If .inH.iL3 = 0 Then
                        mInfoHari.s10_iL3 = "-"
                    Else
                        mInfoHari.s10_iL3 = Format(.inH.iL3, "#,##0.#")
                    End If
            End Select

            Select Case .inH.nSetugou
                Case 4 To 7, 12 To 17
                    mInfoHari.s10_iL4 = "-"
                Case Else
                    If .inH.iL4 = 0 Then
                        mInfoHari.s10_iL4 = "-"
                    Else
                        mInfoHari.s10_iL4 = Format(.inH.iL4, "#,##0.#")
                    End If
            End Select

            '--継手位置
            Select Case .inH.nSetugou
                Case 8 To 15, 18, 19
                    mInfoHari.s11_iL5 = "-"
                Case Else
                    If .inH.iL5 = 0 Then
                        mInfoHari.s11_iL5 = "-"
                    Else
                        mInfoHari.s11_iL5 = Format(.inH.iL5, "#,##0.#")
                    End If
            End Select

            Select Case .inH.nSetugou
                Case 4 To 7, 12 To 17
                    mInfoHari.s11_iL6 = "-"
                Case Else
                    If .inH.iL6 = 0 Then
                        mInfoHari.s11_iL6 = "-"
                    Else
                        mInfoHari.s11_iL6 = Format(.inH.iL6, "#,##0.#")
                    End If
            End Select

            '--柱or梁
            Select Case .inH.nSetugou
                ' For the column-or-beam lengths, the left one is dashed only for codes 18 and 19,
                ' and the right one only for codes 16 and 17.
                Case 18, 19
                    mInfoHari.s12_iLL1 = "-"
                Case Else
                    If .inH.iLL1 = 0 Then
                        mInfoHari.s12_iLL1 = "-"
                    Else
                        mInfoHari.s12_iLL1 = Format(.inH.iLL1, "#,##0.#")
                    End If
            End Select

            Select Case .inH.nSetugou
                Case 16, 17
                    mInfoHari.s12_iLL2 = "-"
                Case Else
                    If .inH.iLL2 = 0 Then
                        mInfoHari.s12_iLL2 = "-"
                    Else
                        mInfoHari.s12_iLL2 = Format(.inH.iLL2, "#,##0.#")
                    End If
            End Select

            '--DF出
            Select Case .inH.nSetugou
                ' The two DF lengths use their own lists of codes, separate from the left-end and
                ' right-end sets above.
                Case 2, 3, 6 To 15, 17, 18, 19
                    mInfoHari.s13_iL7 = "-"
                Case Else
                    If .inH.iL7 = 0 Then
                        mInfoHari.s13_iL7 = "-"
                    Else
                        mInfoHari.s13_iL7 = Format(.inH.iL7, "#,##0.#")
                    End If
            End Select

            Select Case .inH.nSetugou
                Case 1, 3 To 7, 10 To 17, 19
                    mInfoHari.s13_iL8 = "-"
                Case Else
                    If .inH.iL8 = 0 Then
                        mInfoHari.s13_iL8 = "-"
                    Else
                        mInfoHari.s13_iL8 = Format(.inH.iL8, "#,##0.#")
                    End If
            End Select

            '--継手応力
            Select Case .inH.nSetugou
                ' Joint shear values are shown for codes 0-15 when nchkW4 is 1. Cantilever codes
                ' 16-19 always show '-'.
                Case 0 To 15
                    If .inH.nchkW4 = 1 Then
                        mInfoHari.s14_dW4_LQL = Format(.inH.dW4_LQL, "#,##0.#")
                    Else
                        mInfoHari.s14_dW4_LQL = "-"
                    End If
                Case Else
                    mInfoHari.s14_dW4_LQL = "-"
            End Select

            Select Case .inH.nSetugou
                Case 0 To 15
                    If .inH.nchkW4 = 1 Then
                        mInfoHari.s14_dW4_RQL = Format(.inH.dW4_RQL, "#,##0.#")
                    Else
                        mInfoHari.s14_dW4_RQL = "-"
                    End If
                Case Else
                    mInfoHari.s14_dW4_RQL = "-"
            End Select

            '--軸力
            If .inH.nchkJikuForce = 1 Then
                ' Axial force is multiplied by 1000 with one optional decimal. Floor load and
                ' tributary width are multiplied by 1000 and rounded to whole numbers; for
                ' example, 0.0034 prints '3'.
                mInfoHari.s14_dJikuForce = Format(.inH.dJikuForce * 1000, "#,##0.#")
            Else
                mInfoHari.s14_dJikuForce = "-"
            End If

            '--床荷重・負担幅
            If .inH.nchkW1 = 1 Then
                mInfoHari.s15_dW1_Yukakajyuu = Format(.inH.dW1_Yukakajyuu * 1000, "#,##0")
            Else
                mInfoHari.s15_dW1_Yukakajyuu = "-"
            End If

            If .inH.nchkW1 = 1 Then
                mInfoHari.s15_dW1_Futanhaba = Format(.inH.dW1_Futanhaba * 1000, "#,##0")
            Else
                mInfoHari.s15_dW1_Futanhaba = "-"
            End If

            '--W・要因
            mInfoHari.s16_LongW = Format(.Long_w, "#,##0.0")
            ' The short-term W uses '#,##0.0', so zero becomes exactly '0.0'. That is the string
            ' Print_Syuusei_Hari compares against to choose the two-line W layout.
            mInfoHari.s16_Entyoku_ShortW = Format(.Entyoku_ShortW, "#,##0.0")
            mInfoHari.s16_x_W = Format(.Entyoku_x_W, "#,##0.0")
            mInfoHari.s16_Youin = .inH.sYouin
        End With
    End Sub

    'mmを印刷単位(1/100インチ)に変換
    Public Function Pmm(ByVal d As Single) As Single
        ' Converts millimetres to hundredths of an inch (100 / 25.4 per mm): Pmm(25.4) = 100,
        ' Pmm(10) ≈ 39.37 and Pmm(100) ≈ 393.7. Every millimetre value in this module goes through
        ' here, which relies on the Graphics page unit being the printer default of 1/100 inch.
        Return CSng(100 / 25.4 * d)
    End Function

End Module
