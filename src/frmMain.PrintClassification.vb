' Prints one page of the ring classification settings. The page shows the title and an optional
' date, then three tables and two images on the left: the reinforcement types table, the beam
' depth to maximum hole diameter table with the hole pitch box beside it, and the drop from beam
' top table. On the right it shows the per-beam reinforcement settings list and a fixed table of
' out-of-range codes. Every element is placed from the page margin origin in steps of one row
' height. The page ends by updating the page counters on mPrin and setting mPrin.NowNo.
Option Strict Off
Option Explicit On
Imports System.Drawing.Printing

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "印刷機能"

    '-------------------------------------------------------------------------------
    '　機能： 印刷実行（区分設定基準）
    '　引数： e             : PrintPageEventArgs
    '　戻値：
    '-------------------------------------------------------------------------------
    Private Sub Print_Kubun(ByVal e As PrintPageEventArgs)

        Dim OrgX As Integer
        Dim OrgY As Integer
        Dim OrgWidth As Integer
        Dim OrgHeight As Integer
        Dim X As Single
        Dim Y As Single
        Dim x1 As Single
        Dim x2 As Single
        Dim y1 As Single
        Dim y2 As Single
        Dim row As Single
        Dim scale As Double
        Dim strText As String

        ' Lookup labels for the depth table, read by index from nIndex_D1 to nIndex_D6; an index
        ' outside 0 to 12 raises an index-out-of-range error for the whole page.
        Dim str(12) As String

        Dim fntP9 As Font
        Dim fntP8 As Font
        Dim fntP7 As Font
        Dim fntP6 As Font

        Dim pi9 As Single
        Dim pi8 As Single
        Dim pi7 As Single
        Dim pi6 As Single

        Dim sf As StringFormat
        Dim fp As SizeF

        Dim h_i As Short
        Dim row1 As Single

        Dim h1_cnt As Single

        Dim oImage As Image
        Dim penNormal As Pen
        Dim penThick As Pen
        Dim penVar As Pen

        ' These three pens and the fonts and StringFormat created below are disposed at the end of
        ' the method, so any early exit added in between would leak them.
        penNormal = New Pen(Color.Black, 0.75)
        penThick = New Pen(Color.Black, 1.5)
        penVar = New Pen(Color.Black, 0.5)

        ' Position in this array matters, because the stored indexes map onto it; inserting or
        ' reordering entries changes what already saved data prints.
        str(0) = "不可"
        str(1) = "100"
        str(2) = "125"
        str(3) = "150"
        str(4) = "175"
        str(5) = "200"
        str(6) = "250"
        str(7) = "300"
        str(8) = "350"
        str(9) = "400"
        str(10) = "D/2"
        str(11) = "D/3"
        str(12) = "2D/3"

        ' All coordinates on the page are offsets from the margin rectangle, so changing the
        ' printer margins moves the whole layout together.
        OrgX = e.MarginBounds.Left
        OrgY = e.MarginBounds.Top
        OrgWidth = e.MarginBounds.Width
        OrgHeight = e.MarginBounds.Height

        fntP9 = New Font("MS UI Gothic", 9)
        fntP8 = New Font("MS UI Gothic", 8)
        fntP7 = New Font("MS UI Gothic", 7)
        fntP6 = New Font("MS UI Gothic", 6)

        ' Font heights are measured against the printer Graphics, so row centering follows the
        ' actual device rather than the screen.
        pi9 = fntP9.GetHeight(e.Graphics)
        pi8 = fntP8.GetHeight(e.Graphics)
        pi7 = fntP7.GetHeight(e.Graphics)
        pi6 = fntP6.GetHeight(e.Graphics)

        sf = New StringFormat()
        ' h1_cnt is the row pitch used for every table: the 9-point line height plus Pmm(1).
        ' Vertical positions below are multiples of it, for example the depth table title sits 27
        ' rows below OrgY + Pmm(10).
        h1_cnt = pi9 + Pmm(1)

        '補強タイプの先頭行はバナー１行目
        scale = 1
        ' Title text is drawn at row1 and underlined at y1, one 9-point line lower, so the line
        ' sits just under the text.
        Y = OrgY
        y1 = OrgY + pi9
        row1 = Y

        strText = mInp.sProject

        ' The project name comes from mInp.sProject and is drawn by the shared title helper before
        ' the centered page title.
        Call Draw_Title_Bukken(e, strText, fntP9, OrgX, OrgY, penNormal, pi9)

        strText = "EGリング　区分設定基準"
        ' Width is measured so the title can be centered: x1 = OrgX + OrgWidth/2 - width/2, and
        ' the underline spans exactly x1 to x2.
        fp = e.Graphics.MeasureString(strText, fntP9, 1000, sf)
        x1 = OrgX + OrgWidth / 2 - fp.Width / 2
        x2 = OrgX + OrgWidth / 2 + fp.Width / 2
        e.Graphics.DrawLine(penNormal, x1, y1, x2, y1)
        X = x1
        e.Graphics.DrawString(strText, fntP9, Brushes.Black, X, row1)

        '日付
        If mPrintList.n_chkDate = 1 Then
            ' The date is right-aligned to the right margin: its width is measured and subtracted
            ' from OrgX + OrgWidth.
            strText = "日付：" & DateTimePicker1.Text
            fp = e.Graphics.MeasureString(strText, fntP9, 1000, sf)
            x2 = OrgX + OrgWidth
            x1 = x2 - fp.Width
            e.Graphics.DrawLine(penNormal, x1, y1, x2, y1)
            X = x1
            e.Graphics.DrawString(strText, fntP9, Brushes.Black, X, row1)
        End If

        '補強タイプ
        h_i = 0
        ' The left tables begin Pmm(10) below the top margin, which leaves room for the title
        ' block above.
        row1 = OrgY + Pmm(10) + Pmm(0.5)

        y1 = OrgY + Pmm(10)
        ' Section captions use the 8-point font, so their vertical offset inside the row uses pi8
        ' rather than pi7.
        row = y1 + (h1_cnt - pi8) / 2
        strText = "補強タイプ"
        fp = e.Graphics.MeasureString(strText, fntP8, 1000, sf)
        X = OrgX
        e.Graphics.DrawString(strText, fntP8, Brushes.Black, X, row)

        y1 = OrgY + Pmm(10) + h1_cnt
        row = y1 + (h1_cnt - pi7) / 2
        strText = "タイプ"
        fp = e.Graphics.MeasureString(strText, fntP7, 1000, sf)
        ' Column layout of this table: type Pmm(12), kind/joint Pmm(28), then three Pmm(20)
        ' columns for I, II and III; each text is centered in its column by subtracting half its
        ' measured width.
        X = OrgX + Pmm(12) / 2 - fp.Width / 2
        e.Graphics.DrawString(strText, fntP7, Brushes.Black, X, row)

        strText = "種別/接合部"
        fp = e.Graphics.MeasureString(strText, fntP7, 1000, sf)
        X = OrgX + Pmm(12) + Pmm(28) / 2 - fp.Width / 2
        e.Graphics.DrawString(strText, fntP7, Brushes.Black, X, row)

        strText = "Ⅰ"
        fp = e.Graphics.MeasureString(strText, fntP7, 1000, sf)
        ' Pmm(12 + 28) gives the left edge of the third column, the sum of the two widths before
        ' it.
        X = OrgX + Pmm(12 + 28) + Pmm(20) / 2 - fp.Width / 2
        e.Graphics.DrawString(strText, fntP7, Brushes.Black, X, row)

        strText = "Ⅱ"
        fp = e.Graphics.MeasureString(strText, fntP7, 1000, sf)
        X = OrgX + Pmm(12 + 28 + 20) + Pmm(20) / 2 - fp.Width / 2
        e.Graphics.DrawString(strText, fntP7, Brushes.Black, X, row)

        strText = "Ⅲ"
        fp = e.Graphics.MeasureString(strText, fntP7, 1000, sf)
        X = OrgX + Pmm(12 + 28 + 20 + 20) + Pmm(20) / 2 - fp.Width / 2
        e.Graphics.DrawString(strText, fntP7, Brushes.Black, X, row)

        With mMuhokyou
            y1 = OrgY + Pmm(10) + h1_cnt * 2
            ' Types 1 to 11 are read, so mHokyouType must hold at least index 11.
            For i As Short = 1 To 11
                h_i = h_i + 1
                ' h_i grows on every pass, whether the type is switched on or not, so a type that
                ' is off leaves a blank row at its fixed position and the table always has 11 data
                ' rows.
                row = y1 + (h_i - 1) * h1_cnt + (h1_cnt - pi7) / 2
                With .mHokyouType(i)
                    ' Only types with fOnOff = 1 print text; any other value leaves the row empty
                    ' but still ruled.
                    If .fOnOff = 1 Then
                        ' タイプ
                        strText = .sSign
                        fp = e.Graphics.MeasureString(strText, fntP7, 1000, sf)
                        X = OrgX + Pmm(12) / 2 - fp.Width / 2
                        e.Graphics.DrawString(strText, fntP7, Brushes.Black, X, row)

                        '種別
                        strText = .sHoSetugou_6
                        fp = e.Graphics.MeasureString(strText, fntP7, 1000, sf)
                        X = OrgX + Pmm(12) + Pmm(28) / 2 - fp.Width / 2
                        e.Graphics.DrawString(strText, fntP7, Brushes.Black, X, row)

                        '種別_1
                        strText = .sHoType_1
                        fp = e.Graphics.MeasureString(strText, fntP7, 1000, sf)
                        X = OrgX + Pmm(12 + 28) + Pmm(20) / 2 - fp.Width / 2
                        e.Graphics.DrawString(strText, fntP7, Brushes.Black, X, row)

                        '種別_2
                        strText = .sHoType_2
                        fp = e.Graphics.MeasureString(strText, fntP7, 1000, sf)
                        X = OrgX + Pmm(12 + 28 + 20) + Pmm(20) / 2 - fp.Width / 2
                        e.Graphics.DrawString(strText, fntP7, Brushes.Black, X, row)

                        '種別_3
                        strText = .sHoType_3
                        fp = e.Graphics.MeasureString(strText, fntP7, 1000, sf)
                        X = OrgX + Pmm(12 + 28 + 20 + 20) + Pmm(20) / 2 - fp.Width / 2
                        e.Graphics.DrawString(strText, fntP7, Brushes.Black, X, row)
                    End If
                End With
            Next
            ' The grid below relies on h_i being 11 after the loop, which gives 13 horizontal
            ' rules from the bottom of the header row downward.
            x1 = OrgX
            x2 = OrgX + Pmm(100)

            ' Rule i lies at header top + i rows; with h_i = 11 the last rule is 13 rows below the
            ' header, which closes the two spare rows after the data.
            For i As Short = 1 To h_i + 2
                y1 = OrgY + Pmm(10) + h1_cnt + h1_cnt * i
                e.Graphics.DrawLine(penNormal, x1, y1, x2, y1)
            Next

            ' The vertical dividers run from the header top through the header and the 11 data
            ' rows, that is h_i + 1 rows, at the cumulative column edges 12, 40, 60 and 80.
            y1 = OrgY + Pmm(10) + h1_cnt
            y2 = OrgY + +Pmm(10) + h1_cnt + (h_i + 1) * h1_cnt
            x1 = OrgX + Pmm(12)
            e.Graphics.DrawLine(penNormal, x1, y1, x1, y2)

            x1 = x1 + Pmm(28)
            e.Graphics.DrawLine(penNormal, x1, y1, x1, y2)
            x1 = x1 + Pmm(20)
            e.Graphics.DrawLine(penNormal, x1, y1, x1, y2)
            x1 = x1 + Pmm(20)
            e.Graphics.DrawLine(penNormal, x1, y1, x1, y2)
        End With
        '画像
        oImage = Picture123.Image
        ' The image sits 14 rows below the header top, directly under the 11 data rows and two
        ' spare rows, and is scaled into a fixed Pmm(100) by Pmm(45) box. y1 here still holds the
        ' header top set above.
        e.Graphics.DrawImage(oImage, New Rectangle(CInt(OrgX), CInt(y1 + h1_cnt * 14), CInt(Pmm(100)), CInt(Pmm(45))))

        x1 = OrgX
        ' In the DrawRectangle calls x2 and y2 hold width and height, not corner coordinates as in
        ' the DrawLine calls. Here the box is h_i + 14 = 25 rows tall, which encloses the table,
        ' the image and the two text lines.
        x2 = Pmm(100)
        y1 = OrgY + Pmm(10) + h1_cnt
        y2 = (h_i + 14) * h1_cnt
        e.Graphics.DrawRectangle(penThick, x1, y1, x2, y2)


        '※説明の文面は画像の中で作られているので使用してはいないが自動で消えないように表示。
        row = y1 + h1_cnt * 12 + (h1_cnt - pi7) / 2
        ' This line and the next are placed 12 and 13 rows below the last divider's top, inside
        ' the image area, at fixed offsets.
        strText = "【※】 d≦D/3 の場合：無補強  D/3<d≦D/2 の場合：補強"
        fp = e.Graphics.MeasureString(strText, fntP7, 1000, sf)
        X = OrgX + Pmm(20)
        e.Graphics.DrawString(strText, fntP7, Brushes.Black, X, row)

        row = row + h1_cnt
        strText = "Ⅰ,Ⅱ,Ⅲの説明"
        fp = e.Graphics.MeasureString(strText, fntP7, 1000, sf)
        X = OrgX + Pmm(2)
        e.Graphics.DrawString(strText, fntP7, Brushes.Black, X, row)


        '梁せいと最大貫通径（d）の関係
        y1 = OrgY + Pmm(10) + h1_cnt * 27
        row = y1 + (h1_cnt - pi8) / 2
        strText = "梁せいと最大貫通径（d）の関係"
        fp = e.Graphics.MeasureString(strText, fntP8, 1000, sf)
        X = OrgX
        e.Graphics.DrawString(strText, fntP8, Brushes.Black, X, row)

        y1 = y1 + h1_cnt
        row = y1 + (h1_cnt - pi7) / 2
        With mMuhokyou
            strText = "D ≦250"
            fp = e.Graphics.MeasureString(strText, fntP7, 1000, sf)
            X = OrgX + Pmm(10.5)
            e.Graphics.DrawString(strText, fntP7, Brushes.Black, X, row)

            ' nIndex_D1 picks the label, so 0 prints 不可 and 10 prints D/2; the value is centered
            ' in the right-hand Pmm(24) column.
            strText = str(.nIndex_D1)
            fp = e.Graphics.MeasureString(strText, fntP7, 1000, sf)
            x1 = OrgX + Pmm(24) + Pmm(24) / 2 - fp.Width / 2
            e.Graphics.DrawString(strText, fntP7, Brushes.Black, x1, row)

            row = row + h1_cnt
            strText = "250 < D ≦300"
            fp = e.Graphics.MeasureString(strText, fntP7, 1000, sf)
            ' Range labels are centered in the left Pmm(24) column. The first and last labels use
            ' fixed offsets of Pmm(10.5) and Pmm(4) instead.
            X = OrgX + Pmm(24) / 2 - fp.Width / 2
            e.Graphics.DrawString(strText, fntP7, Brushes.Black, X, row)

            strText = str(.nIndex_D2)
            fp = e.Graphics.MeasureString(strText, fntP7, 1000, sf)
            x1 = OrgX + Pmm(24) + Pmm(24) / 2 - fp.Width / 2
            e.Graphics.DrawString(strText, fntP7, Brushes.Black, x1, row)

            row = row + h1_cnt
            strText = "300 < D ≦350"
            fp = e.Graphics.MeasureString(strText, fntP7, 1000, sf)
            X = OrgX + Pmm(24) / 2 - fp.Width / 2
            e.Graphics.DrawString(strText, fntP7, Brushes.Black, X, row)

            strText = str(.nIndex_D3)
            fp = e.Graphics.MeasureString(strText, fntP7, 1000, sf)
            x1 = OrgX + Pmm(24) + Pmm(24) / 2 - fp.Width / 2
            e.Graphics.DrawString(strText, fntP7, Brushes.Black, x1, row)

            row = row + h1_cnt
            strText = "350 < D ≦400"
            fp = e.Graphics.MeasureString(strText, fntP7, 1000, sf)
            X = OrgX + Pmm(24) / 2 - fp.Width / 2
            e.Graphics.DrawString(strText, fntP7, Brushes.Black, X, row)

            strText = str(.nIndex_D4)
            fp = e.Graphics.MeasureString(strText, fntP7, 1000, sf)
            x1 = OrgX + Pmm(24) + Pmm(24) / 2 - fp.Width / 2
            e.Graphics.DrawString(strText, fntP7, Brushes.Black, x1, row)

            row = row + h1_cnt
            strText = "400 < D ≦450"
            fp = e.Graphics.MeasureString(strText, fntP7, 1000, sf)
            X = OrgX + Pmm(24) / 2 - fp.Width / 2
            e.Graphics.DrawString(strText, fntP7, Brushes.Black, X, row)

            strText = str(.nIndex_D5)
            fp = e.Graphics.MeasureString(strText, fntP7, 1000, sf)
            x1 = OrgX + Pmm(24) + Pmm(24) / 2 - fp.Width / 2
            e.Graphics.DrawString(strText, fntP7, Brushes.Black, x1, row)

            row = row + h1_cnt
            strText = "450 < D"
            fp = e.Graphics.MeasureString(strText, fntP7, 1000, sf)
            X = OrgX + Pmm(4)
            e.Graphics.DrawString(strText, fntP7, Brushes.Black, X, row)

            strText = str(.nIndex_D6)
            fp = e.Graphics.MeasureString(strText, fntP7, 1000, sf)
            x1 = OrgX + Pmm(24) + Pmm(24) / 2 - fp.Width / 2
            e.Graphics.DrawString(strText, fntP7, Brushes.Black, x1, row)

            ' Six rules are drawn below the header row y1, one under each of the six depth rows;
            ' the outer box then adds the top edge.
            x1 = OrgX
            x2 = OrgX + Pmm(48)
            For i As Short = 1 To 6
                row1 = y1 + h1_cnt * i
                e.Graphics.DrawLine(penNormal, x1, row1, x2, row1)
            Next
            ' The single vertical divider splits the Pmm(48) wide table into two Pmm(24) columns.
            y2 = y1 + h1_cnt * 6
            x1 = OrgX + Pmm(24)
            e.Graphics.DrawLine(penNormal, x1, y1, x1, y2)

            x1 = OrgX
            ' Width Pmm(48) and height six rows; note that the header row above y1 is outside this
            ' box.
            x2 = Pmm(48)
            y2 = h1_cnt * 6
            e.Graphics.DrawRectangle(penThick, x1, y1, x2, y2)

            '孔の最小ピッチ（P）
            y1 = OrgY + Pmm(10) + h1_cnt * 27
            row = y1 + (h1_cnt - pi8) / 2
            strText = "孔の最小ピッチ（P）"
            fp = e.Graphics.MeasureString(strText, fntP8, 1000, sf)
            X = OrgX + Pmm(52)
            e.Graphics.DrawString(strText, fntP8, Brushes.Black, X, row)

            y1 = y1 + h1_cnt
            ' The first formula line is pushed down by an extra half row to center the three text
            ' lines within the six-row box.
            row = y1 + h1_cnt / 2 + (h1_cnt - pi7) / 2
            strText = .dP_150
            fp = e.Graphics.MeasureString(strText, fntP7, 1000, sf)
            ' The coefficient is right-aligned to Pmm(57) and the multiplier text starts at
            ' Pmm(57), so the two read as one expression whatever the coefficient's width. Any
            ' non-string value here converts implicitly under Option Strict Off.
            X = OrgX + Pmm(57) - fp.Width
            e.Graphics.DrawString(strText, fntP7, Brushes.Black, X, row)

            strText = "×(d1+d2)"
            fp = e.Graphics.MeasureString(strText, fntP7, 1000, sf)
            x1 = OrgX + Pmm(57)
            e.Graphics.DrawString(strText, fntP7, Brushes.Black, x1, row)

            strText = "かつ"
            fp = e.Graphics.MeasureString(strText, fntP7, 1000, sf)
            ' row is advanced before each following line, so the three lines sit one row apart.
            row = row + h1_cnt
            X = OrgX + Pmm(60)
            e.Graphics.DrawString(strText, fntP7, Brushes.Black, X, row)

            strText = .dP_D
            fp = e.Graphics.MeasureString(strText, fntP7, 1000, sf)
            row = row + h1_cnt
            X = OrgX + Pmm(57) - fp.Width
            e.Graphics.DrawString(strText, fntP7, Brushes.Black, X, row)

            strText = "×D の小さい方"
            fp = e.Graphics.MeasureString(strText, fntP7, 1000, sf)
            x1 = OrgX + Pmm(57)
            e.Graphics.DrawString(strText, fntP7, Brushes.Black, x1, row)
        End With
        ' y1 is still the top of the pitch box here, so this vertical line at Pmm(100) is one row
        ' tall.
        y2 = y1 + h1_cnt
        x1 = OrgX + Pmm(100)
        e.Graphics.DrawLine(penNormal, x1, y1, x1, y2)

        ' Same Pmm(48) by six-row outline as the depth table, shifted right to Pmm(52).
        x1 = OrgX + Pmm(52)
        x2 = Pmm(48)
        y2 = h1_cnt * 6
        e.Graphics.DrawRectangle(penThick, x1, y1, x2, y2)


        '梁天からの下がり(E)
        y1 = OrgY + Pmm(10) + h1_cnt * 35
        row = y1 + (h1_cnt - pi8) / 2
        strText = "梁天からの下がり(E)"
        fp = e.Graphics.MeasureString(strText, fntP8, 1000, sf)
        X = OrgX
        e.Graphics.DrawString(strText, fntP8, Brushes.Black, X, row)

        With mMuhokyou
            y1 = y1 + h1_cnt
            ' The two condition lines are offset by half a row so they sit centered between the
            ' box edges; the image occupies the right side of the same box.
            row = y1 + h1_cnt / 2 + (h1_cnt - pi7) / 2

            x1 = OrgX + Pmm(20)
            strText = "d ≦ D/3 の場合 ： 100+d/2 ≦ E ≦ D-100-d/2"
            fp = e.Graphics.MeasureString(strText, fntP7, 1000, sf)
            X = OrgX + Pmm(1)
            e.Graphics.DrawString(strText, fntP7, Brushes.Black, X, row)

            strText = "D/3 < d ≦ D/2 の場合 ： E = D/2"
            row = row + h1_cnt
            e.Graphics.DrawString(strText, fntP7, Brushes.Black, X, row)


            ' The image is scaled into Pmm(37) by Pmm(16) at Pmm(62), inside the five-row box
            ' drawn next.
            oImage = PictureE.Image
            e.Graphics.DrawImage(oImage, New Rectangle(CInt(OrgX + Pmm(62)), CInt(y1 + Pmm(2)), CInt(Pmm(37)), CInt(Pmm(16))))

            ' The box starts at the row below the caption and is five rows tall, enclosing both
            ' text lines and the image.
            x1 = OrgX
            x2 = Pmm(100)
            y2 = h1_cnt * 5
            e.Graphics.DrawRectangle(penThick, x1, y1, x2, y2)
        End With

        '補強設定
        h_i = 0

        ' The settings list on the right starts at the same height as the left reinforcement type
        ' table, Pmm(105) from the margin, so it begins level with that table.
        y1 = OrgY + Pmm(10)
        row = y1 + (h1_cnt - pi8) / 2
        ' x1 stays at the list's left edge through the header and row loop. Column widths are 20,
        ' 12, 28, then five columns of 20, which makes 160 in total.
        x1 = OrgX + Pmm(105)
        strText = "補強設定"
        fp = e.Graphics.MeasureString(strText, fntP8, 1000, sf)
        X = x1
        e.Graphics.DrawString(strText, fntP8, Brushes.Black, X, row)

        y1 = OrgY + Pmm(10) + h1_cnt
        row = y1 + (h1_cnt - pi7) / 2
        strText = "梁符号"
        fp = e.Graphics.MeasureString(strText, fntP7, 1000, sf)
        X = x1 + Pmm(20) / 2 - fp.Width / 2
        e.Graphics.DrawString(strText, fntP7, Brushes.Black, X, row)

        strText = "階"
        fp = e.Graphics.MeasureString(strText, fntP7, 1000, sf)
        X = x1 + Pmm(20) + Pmm(12) / 2 - fp.Width / 2
        e.Graphics.DrawString(strText, fntP7, Brushes.Black, X, row)

        strText = "接合部"
        fp = e.Graphics.MeasureString(strText, fntP7, 1000, sf)
        X = x1 + Pmm(20) + Pmm(12) + Pmm(28) / 2 - fp.Width / 2
        e.Graphics.DrawString(strText, fntP7, Brushes.Black, X, row)

        strText = "補強タイプ"
        fp = e.Graphics.MeasureString(strText, fntP7, 1000, sf)
        ' Pmm(20) * 3 equals the 20 + 12 + 28 columns before it, so the multiples of Pmm(20) line
        ' up with the cumulative edges.
        X = x1 + Pmm(20) * 3 + Pmm(20) / 2 - fp.Width / 2
        e.Graphics.DrawString(strText, fntP7, Brushes.Black, X, row)

        strText = "Ⅰ"
        fp = e.Graphics.MeasureString(strText, fntP7, 1000, sf)
        X = x1 + Pmm(20) * 4 + Pmm(20) / 2 - fp.Width / 2
        e.Graphics.DrawString(strText, fntP7, Brushes.Black, X, row)

        strText = "Ⅱ"
        fp = e.Graphics.MeasureString(strText, fntP7, 1000, sf)
        X = x1 + Pmm(20) * 5 + Pmm(20) / 2 - fp.Width / 2
        e.Graphics.DrawString(strText, fntP7, Brushes.Black, X, row)

        strText = "Ⅲ"
        fp = e.Graphics.MeasureString(strText, fntP7, 1000, sf)
        X = x1 + Pmm(20) * 6 + Pmm(20) / 2 - fp.Width / 2
        e.Graphics.DrawString(strText, fntP7, Brushes.Black, X, row)

        strText = "ハンチ考慮"
        fp = e.Graphics.MeasureString(strText, fntP7, 1000, sf)
        X = x1 + Pmm(20) * 7 + Pmm(20) / 2 - fp.Width / 2
        e.Graphics.DrawString(strText, fntP7, Brushes.Black, X, row)
        ' row starts on the header row and is advanced before each entry, so entry i prints i rows
        ' below the header.
        row = y1 + (h1_cnt - pi7) / 2
        ' Entries are read from index 1 to nMu. With nMu = 0 no rows print and the box below is
        ' only the header row.
        For i As Short = 1 To mMuhokyou.nMu
            With mMuhokyou.mMuList(i)
                row = row + h1_cnt
                strText = .sMuSign
                fp = e.Graphics.MeasureString(strText, fntP7, 1000, sf)
                X = x1 + Pmm(20) / 2 - fp.Width / 2
                e.Graphics.DrawString(strText, fntP7, Brushes.Black, X, row)

                strText = .sMuFL
                fp = e.Graphics.MeasureString(strText, fntP7, 1000, sf)
                X = x1 + Pmm(20) + Pmm(12) / 2 - fp.Width / 2
                e.Graphics.DrawString(strText, fntP7, Brushes.Black, X, row)

                strText = .sMuSetugou_19
                fp = e.Graphics.MeasureString(strText, fntP7, 1000, sf)
                X = x1 + Pmm(20) + Pmm(12) + Pmm(28) / 2 - fp.Width / 2
                e.Graphics.DrawString(strText, fntP7, Brushes.Black, X, row)

                strText = .sMuHokyouType_AK
                fp = e.Graphics.MeasureString(strText, fntP7, 1000, sf)
                X = x1 + Pmm(20) * 3 + Pmm(20) / 2 - fp.Width / 2
                e.Graphics.DrawString(strText, fntP7, Brushes.Black, X, row)
                ' Under Option Strict Off a non-string value converts implicitly to text here.
                strText = .nR1
                fp = e.Graphics.MeasureString(strText, fntP7, 1000, sf)
                X = x1 + Pmm(20) * 4 + Pmm(20) / 2 - fp.Width / 2
                e.Graphics.DrawString(strText, fntP7, Brushes.Black, X, row)

                strText = .nR2
                fp = e.Graphics.MeasureString(strText, fntP7, 1000, sf)
                X = x1 + Pmm(20) * 5 + Pmm(20) / 2 - fp.Width / 2
                e.Graphics.DrawString(strText, fntP7, Brushes.Black, X, row)
                strText = .nR3
                fp = e.Graphics.MeasureString(strText, fntP7, 1000, sf)
                X = x1 + Pmm(20) * 6 + Pmm(20) / 2 - fp.Width / 2
                e.Graphics.DrawString(strText, fntP7, Brushes.Black, X, row)

                ' Only fHanch = 1 prints する; any other value prints a dash.
                If .fHanch = 1 Then
                    strText = "する"
                Else
                    strText = "-"
                End If

                fp = e.Graphics.MeasureString(strText, fntP7, 1000, sf)
                X = x1 + Pmm(20) * 7 + Pmm(20) / 2 - fp.Width / 2
                e.Graphics.DrawString(strText, fntP7, Brushes.Black, X, row)
            End With
        Next

        ' Rule i sits i rows below the header top, so rule 1 is under the header and rule nMu
        ' separates the last two entries; the box bottom closes the list.
        x2 = x1 + Pmm(160)
        For i As Short = 1 To mMuhokyou.nMu
            row1 = y1 + h1_cnt * i
            e.Graphics.DrawLine(penNormal, x1, row1, x2, row1)
        Next


        ' The seven dividers are stepped by the same widths used for the column centers above;
        ' changing one width means changing both places.
        y1 = OrgY + Pmm(10) + h1_cnt
        row1 = y1 + h1_cnt * (mMuhokyou.nMu + 1)
        x1 = x1 + Pmm(20)
        e.Graphics.DrawLine(penNormal, x1, y1, x1, row1)
        x1 = x1 + Pmm(12)
        e.Graphics.DrawLine(penNormal, x1, y1, x1, row1)
        x1 = x1 + Pmm(28)
        e.Graphics.DrawLine(penNormal, x1, y1, x1, row1)
        x1 = x1 + Pmm(20)
        e.Graphics.DrawLine(penNormal, x1, y1, x1, row1)
        x1 = x1 + Pmm(20)
        e.Graphics.DrawLine(penNormal, x1, y1, x1, row1)
        x1 = x1 + Pmm(20)
        e.Graphics.DrawLine(penNormal, x1, y1, x1, row1)
        x1 = x1 + Pmm(20)
        e.Graphics.DrawLine(penNormal, x1, y1, x1, row1)

        ' The box is nMu + 1 rows tall, header included; y2 is reused just below to place the next
        ' table.
        x1 = OrgX + Pmm(105)
        x2 = Pmm(160)
        y2 = (mMuhokyou.nMu + 1) * h1_cnt
        e.Graphics.DrawRectangle(penThick, x1, y1, x2, y2)

        '区分設定適用範囲外
        h_i = 0
        ' The out-of-range table starts Pmm(5) below the settings box, so it moves down as nMu
        ' grows and can run off the page for long lists.
        y1 = y1 + y2 + Pmm(5)
        row = y1 + (h1_cnt - pi8) / 2
        x1 = OrgX + Pmm(105)
        strText = "区分設定適用範囲外"
        fp = e.Graphics.MeasureString(strText, fntP8, 1000, sf)
        X = x1
        e.Graphics.DrawString(strText, fntP8, Brushes.Black, X, row)


        y1 = y1 + h1_cnt
        row = y1 + (h1_cnt - pi7) / 2
        strText = "NA記号"
        fp = e.Graphics.MeasureString(strText, fntP7, 1000, sf)
        X = x1 + Pmm(20) / 2 - fp.Width / 2
        e.Graphics.DrawString(strText, fntP7, Brushes.Black, X, row)

        strText = "NA種類"
        fp = e.Graphics.MeasureString(strText, fntP7, 1000, sf)
        X = x1 + Pmm(20) + Pmm(30) / 2 - fp.Width / 2
        e.Graphics.DrawString(strText, fntP7, Brushes.Black, X, row)

        strText = "対応方法"
        fp = e.Graphics.MeasureString(strText, fntP7, 1000, sf)
        X = x1 + Pmm(20) + Pmm(30) + Pmm(110) / 2 - fp.Width / 2
        e.Graphics.DrawString(strText, fntP7, Brushes.Black, X, row)

        ' Its three rows of fixed codes follow the header one row apart. Descriptions are
        ' left-aligned at Pmm(3) inside the wide Pmm(110) column instead of centered.
        row = y1 + (h1_cnt - pi7) / 2
        row = row + h1_cnt


        strText = "D_NA"
        fp = e.Graphics.MeasureString(strText, fntP7, 1000, sf)
        X = x1 + Pmm(20) / 2 - fp.Width / 2
        e.Graphics.DrawString(strText, fntP7, Brushes.Black, X, row)

        strText = "最⼤径適⽤外"
        fp = e.Graphics.MeasureString(strText, fntP7, 1000, sf)
        X = x1 + Pmm(20) + Pmm(30) / 2 - fp.Width / 2
        e.Graphics.DrawString(strText, fntP7, Brushes.Black, X, row)

        strText = "貫通孔径が適⽤範囲を超えています。"
        fp = e.Graphics.MeasureString(strText, fntP7, 1000, sf)
        X = x1 + Pmm(20) + Pmm(30) + Pmm(3)
        e.Graphics.DrawString(strText, fntP7, Brushes.Black, X, row)

        row = row + h1_cnt

        strText = "P_NA"
        fp = e.Graphics.MeasureString(strText, fntP7, 1000, sf)
        X = x1 + Pmm(20) / 2 - fp.Width / 2
        e.Graphics.DrawString(strText, fntP7, Brushes.Black, X, row)

        strText = "ピッチ適⽤外"
        fp = e.Graphics.MeasureString(strText, fntP7, 1000, sf)
        X = x1 + Pmm(20) + Pmm(30) / 2 - fp.Width / 2
        e.Graphics.DrawString(strText, fntP7, Brushes.Black, X, row)

        strText = "連続孔のピッチ間隔が適⽤範囲を超えています。"
        fp = e.Graphics.MeasureString(strText, fntP7, 1000, sf)
        X = x1 + Pmm(20) + Pmm(30) + Pmm(3)
        e.Graphics.DrawString(strText, fntP7, Brushes.Black, X, row)

        row = row + h1_cnt
        strText = "E_NA"
        fp = e.Graphics.MeasureString(strText, fntP7, 1000, sf)
        X = x1 + Pmm(20) / 2 - fp.Width / 2
        e.Graphics.DrawString(strText, fntP7, Brushes.Black, X, row)

        strText = "偏⼼適⽤外"
        fp = e.Graphics.MeasureString(strText, fntP7, 1000, sf)
        X = x1 + Pmm(20) + Pmm(30) / 2 - fp.Width / 2
        e.Graphics.DrawString(strText, fntP7, Brushes.Black, X, row)

        strText = "貫通孔⾼さが適⽤範囲を超えています。"
        fp = e.Graphics.MeasureString(strText, fntP7, 1000, sf)
        X = x1 + Pmm(20) + Pmm(30) + Pmm(3)
        e.Graphics.DrawString(strText, fntP7, Brushes.Black, X, row)

        ' Three horizontal rules separate the header and the three fixed rows; the box supplies
        ' the outer edges.
        x2 = x1 + Pmm(160)
        For i As Short = 1 To 3
            row1 = y1 + h1_cnt * i
            e.Graphics.DrawLine(penNormal, x1, row1, x2, row1)
        Next

        ' Two dividers at Pmm(20) and Pmm(50) split the code, kind and method columns across all
        ' four rows.
        row1 = y1 + h1_cnt * 4
        x1 = x1 + Pmm(20)
        e.Graphics.DrawLine(penNormal, x1, y1, x1, row1)
        x1 = x1 + Pmm(30)
        e.Graphics.DrawLine(penNormal, x1, y1, x1, row1)

        ' x1 is reset to the list's left edge, because the divider steps above moved it.
        x1 = OrgX + Pmm(105)
        x2 = Pmm(160)
        y2 = 4 * h1_cnt
        e.Graphics.DrawRectangle(penThick, x1, y1, x2, y2)


        'Ver.
        If mPrintList.n_chkVersion = 1 Then
            ' The version text takes the application's product version and is printed bottom-left,
            ' its height subtracted so it ends at the bottom margin.
            strText = String.Format("Ver. {0}", Application.ProductVersion.ToString)
            fp = e.Graphics.MeasureString(strText, fntP8, 1000, sf)
            X = OrgX
            ' The version and the page number share this bottom line, one at the left and one
            ' centered.
            Y = (OrgY + OrgHeight) - fp.Height
            e.Graphics.DrawString(strText, fntP8, Brushes.Black, X, Y)
        End If

        ' MaxPageNo grows every time this page is printed, while NowPrintPage grows only when page
        ' numbers are switched on.
        With mPrin
            .MaxPageNo = .MaxPageNo + 1
        End With
        'ページ番号
        If mPrintList.n_chkPageNo = 1 Then
            ' The number is incremented before printing, so the first numbered page shows "- 1 -"
            ' when NowPrintPage started at 0.
            With mPrin
                .NowPrintPage = .NowPrintPage + 1
                strText = "- " & .NowPrintPage & " -"
            End With
            fp = e.Graphics.MeasureString(strText, fntP9, 1000, sf)
            X = OrgX + OrgWidth / 2 - fp.Width / 2
            Y = (OrgY + OrgHeight) - fp.Height
            e.Graphics.DrawString(strText, fntP9, Brushes.Black, X, Y)
        End If


        ' Images taken from Picture123 and PictureE are not disposed here, since those objects
        ' stay in use by the PictureBox controls.
        penNormal.Dispose()
        penThick.Dispose()
        penVar.Dispose()
        fntP9.Dispose()
        fntP8.Dispose()
        fntP7.Dispose()
        fntP6.Dispose()
        sf.Dispose()

        ' NowNo is set to -1 after this page, whatever value it had before.
        mPrin.NowNo = -1
    End Sub
#End Region

End Class
