Imports System.Drawing.Printing

Imports EGRing3.mdlDefine
Imports EGRing3.mdlPublic
Imports EGRing3.mdlEGRing
Imports EGRing3.mdlPrintMQ
Imports EGRing3.mdlPrinter
Imports EGRing3.mdlPrintEGRing_Keisan
Imports EGRing3.mdlFileInput
Imports EGRing3.mdlMSExcel
Imports EGRing3.mdlFileOutput
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "詳細内容印刷 計算書"

    ''' <summary>
    ''' Prints one page of the calculation sheet. It starts at beam mPrin.NowNo and takes whole
    ''' beams in order until their rings would exceed 39 rows. Each ring gets one row. A beam is
    ''' never split across pages. On return, mPrin.NowNo holds the next beam to print, or -1 once
    ''' beam nHari has been printed. MaxPageNo always goes up by one, and NowPrintPage goes up only
    ''' when page numbers are shown.
    ''' </summary>
    Private Sub Print_Keisan(e As PrintPageEventArgs)

        ' -------------------------------------------------------------------------------------------
        '   計算書印刷処理
        ' -------------------------------------------------------------------------------------------
        Dim g As System.Drawing.Graphics = e.Graphics
        ' i_HeadName is the cell index for the whole routine. The header sets it to fixed numbers,
        ' and each body row resets it to 0 at the ring number and then steps it by one per cell. A
        ' value k names the span from i_x_Pos(k) to i_x_Pos(k + 1), so it runs one behind the
        ' column numbers used in i_Col and i_x_Col.
        Dim i_HeadName As Integer
        Dim dRate As Double

        ' -------------------------------------------------------------------------------------------
        '   計算書フレームサイズ設定
        ' -------------------------------------------------------------------------------------------
        Dim nRowCount(16) As Short
        ' i_Col holds the width of each column in the units passed to Pmm. Index 0 is unused and
        ' the columns are 1 to 39. i_x_Col(j) is the right edge of column j as a running sum, and
        ' i_x_Pos(j) is the same edge with each width passed through Pmm.
        Dim i_Col(39) As Single
        ' j is used by three separate loops in turn: the column widths, the rings of one beam, and
        ' the vertical body rules near the end. Each loop sets it before reading it, so no value
        ' passes from one use to the next.
        Dim j As Short
        Dim i_x_Col(39) As Single
        Dim i_x_Pos(39) As Single

        ' --リングNo
        i_Col(1) = 10
        ' --階
        i_Col(2) = 5
        ' --型式
        i_Col(3) = 10

        ' There are 34 value columns (4 to 37): 5 long-term, 5 short-term, 5 ultimate plastic and
        ' 5 ultimate maximum capacities, then 2 long-term, 4 short-term, 4 ultimate plastic and 4
        ' ultimate maximum acting stresses. Every body row must fill these in this order.
        For j = 4 To 37
            ' --耐力・存在応力
            i_Col(j) = 7
        Next j

        ' --判定
        If mKankyou.nOptionON = 1 Then
            ' With the option on, the stress verdict and the overall verdict each get a 7-wide
            ' cell. The running total ends at the same place either way: 263 + 7 + 7 = 277 with
            ' the option on, and 263 + 0 + 14 = 277 with it off. The table's right edge therefore
            ' does not move when the option changes.
            i_Col(38) = 7
            i_Col(39) = 7
        Else
            ' With the option off, column 38 has zero width, so i_x_Col(38) equals i_x_Col(37).
            ' The verdict then becomes a single 14-wide cell in column 39, and any span ending at
            ' i_x_Pos(39) that starts at i_x_Pos(37) covers exactly that cell.
            i_Col(38) = 0
            i_Col(39) = 14
        End If

        ' i_x_Col(0) is set to zero here, while i_x_Pos(0) keeps the array's default of zero. The
        ' loop below reads both at j - 1.
        i_x_Col(0) = 0

        ' Every header label, body cell and ruled line takes its x from these two arrays, so they
        ' are filled before anything is drawn. Text centres use i_x_Pos, while the ruled lines
        ' call Pmm on an i_x_Col value. A change to a width must therefore be made in i_Col so
        ' that both arrays stay in step.
        For j = 1 To 39
            ' Example of the running edges: i_x_Col(1) = 10, i_x_Col(2) = 15, i_x_Col(3) = 25,
            ' i_x_Col(4) = 32 and i_x_Col(37) = 263.
            i_x_Col(j) = i_x_Col(j - 1) + i_Col(j)
            i_x_Pos(j) = i_x_Pos(j - 1) + Pmm(i_Col(j))
        Next j

        Dim i_left As Integer
        Dim i_top As Integer
        Dim i_width As Integer
        Dim i_height As Integer

        ' All drawing is offset from e.MarginBounds, so the sheet follows the margins of the page
        ' settings. i_width is both the span used to centre the title and page number and the
        ' width passed to the frame rectangles. i_height is read only to place the texts that rest
        ' on the bottom edge.
        i_left = e.MarginBounds.Left
        i_top = e.MarginBounds.Top
        i_width = e.MarginBounds.Width
        i_height = e.MarginBounds.Height

#Region "印刷領域を描写するペン"
        ' -------------------------------------------------------------------------------------------
        '   印刷領域を描写するペン
        ' -------------------------------------------------------------------------------------------
        Dim penB As New Pen(Color.Black, 0.75)
        ' The 1.5-width pen is used for the outer frames and for the line under each beam's last
        ' ring.
        Dim penBB As New Pen(Color.Black, 1.5)
        Dim penC As New Pen(Color.Black, 0.5)
#End Region

#Region "印刷に使用する文字幅高さ、及びフォント類"

        ' -------------------------------------------------------------------------------------------
        '   印刷に使用する文字幅高さ、及びフォント類
        ' -------------------------------------------------------------------------------------------
        Dim font9 As New Font("MS UI Gothic", 9)
        ' The 9-point font is drawn for the title, the date and the page number. The 8-point font
        ' is drawn for the two notes and the version line, and the 6-point font for every header
        ' label and table cell.
        Dim font8 As New Font("MS UI Gothic", 8)
        Dim font7 As New Font("MS UI Gothic", 7)
        Dim font6 As New Font("MS UI Gothic", 6)
        ' The underlined font marks acting-stress values that were entered by the user and differ
        ' from the calculated ones.
        Dim font6_U As New Font("MS UI Gothic", 6, FontStyle.Underline)
        ' GetHeight with the page Graphics gives each font's line spacing in that Graphics' units,
        ' and these are used to place the text vertically.
        Dim stringheight9 As Single = font9.GetHeight(e.Graphics)
        Dim stringheight8 As Single = font8.GetHeight(e.Graphics)
        Dim stringheight7 As Single = font7.GetHeight(e.Graphics)
        Dim stringheight6 As Single = font6.GetHeight(e.Graphics)

        ' --フォーマットを設定
        Dim strFormatKeisan As New StringFormat()
        ' i_height_2 is the height of one table row, a 9-point line plus Pmm(1). Both header rows
        ' and every ring row use it, so the y of any row is Pmm(10) plus a whole number of these
        ' heights below the margin top, with an extra Pmm(0.5) for body text.
        Dim i_height_2 As Single

        ' --１行の高さ
        i_height_2 = stringheight9 + Pmm(1)
        dRate = 1

#End Region

        ' -------------------------------------------------------------------------------------------
        '   線を引く位置（x1,y1 -> x2,y2）
        ' -------------------------------------------------------------------------------------------
        Dim y As Single
        Dim y2 As Single
        Dim x As Single
        Dim x2 As Single

        ' -------------------------------------------------------------------------------------------
        '   文字印刷位置
        ' -------------------------------------------------------------------------------------------
        Dim stringY As Single       ' --印刷開始Y位置
        Dim stringX As Single       ' --印刷開始X位置
        Dim stringY2 As Single      ' --印刷開始Y2位置
        Dim stringY3 As Single
        Dim stringY8 As Single
        Dim stringY6 As Single

        ' -------------------------------------------------------------------------------------------
        '   所定のデータ
        ' -------------------------------------------------------------------------------------------
        Dim strPrintData As String
        Dim strPrintDataM As String      ' --階
        Dim strPrintDataH As String
        Dim i_SizeData As SizeF         ' --文字列幅データ
        Dim i_HeadRow As Short

        ' Each ring assigns all fourteen of these values in one branch or the other, so no value
        ' from a previous ring is printed.
        Dim dMhl, dQhl, dMhy1, dMhy2, dQhy1, dQhy2, dMhp1, dMhp2, dQhp1, dQhp2, dMhu1, dMhu2, dQhu1, dQhu2 As Double

        ' --個別応力値のとき 1
        Dim fAl_Mhl As Single = 0
        ' The flags are Single values of 1 or 0. They are compared with 1.0 when a cell is drawn,
        ' to pick font6_U over font6. There are ten of them, so the four maximum acting-stress
        ' cells reuse fAl_Mhp1, fAl_Qhp1, fAl_Mhp2 and fAl_Qhp2, which are recomputed just before
        ' each of those cells is drawn.
        Dim fAl_Qhl As Single = 0
        Dim fAl_Mhy1 As Single = 0
        Dim fAl_Mhy2 As Single = 0
        Dim fAl_Qhy1 As Single = 0
        Dim fAl_Qhy2 As Single = 0
        Dim fAl_Mhp1 As Single = 0
        Dim fAl_Mhp2 As Single = 0
        Dim fAl_Qhp1 As Single = 0
        Dim fAl_Qhp2 As Single = 0
        ' fJJAl is local to this call, so the footnote about individual-stress rings reflects only
        ' the rings on this page.
        Dim fJJAl As Boolean = False

        ' *****************************************************
        ' *** 　　　　　タイトルフレーム作成　　　　　　　  ***
        ' *****************************************************
        y = i_top
        ' The underline of the title and the date is drawn one 9-point line height below the
        ' margin top.
        y2 = i_top + stringheight9
        stringY = y
        stringY8 = stringY + (i_height_2 - stringheight8) / 2
        stringY6 = stringY + (i_height_2 - stringheight6) / 2

        ' --　物件名 print 
        strPrintData = mInp.sProject
        ' Draw_Title_Bukken receives the project name, the 9-point font, the margin's top-left
        ' corner, the thin pen and the 9-point line height. The title below is centred on the
        ' margin width and the date is pushed to its right edge, and both are drawn at the same
        ' stringY.
        Draw_Title_Bukken(e, strPrintData, font9, i_left, i_top, penB, stringheight9)

        ' --　表題 print 
        strPrintData = "EGリング　計算書"

        ' The title is measured so that it can be centred on the margin width and underlined to
        ' exactly its own width.
        i_SizeData = e.Graphics.MeasureString(strPrintData, font9, 1000, strFormatKeisan)

        ' Example: with i_left = 50, i_width = 1000 and a measured width of 120, the title runs
        ' from x = 490 to x2 = 610.
        x = (i_left + (i_width / 2)) - (i_SizeData.Width / 2)
        x2 = (i_left + (i_width / 2)) + (i_SizeData.Width / 2)
        e.Graphics.DrawLine(penB, x, y2, x2, y2)
        stringX = x
        e.Graphics.DrawString(strPrintData, font9, Brushes.Black, stringX, stringY)

        ' --　日付 print 
        If mPrintList.n_chkDate = 1 Then
            ' The date is the text currently shown by DateTimePicker1, so its format follows that
            ' control. It is right-aligned: x2 is the margin's right edge and x is x2 minus the
            ' measured width. Its underline reuses the title's y2.
            strPrintData = "日付：" & DateTimePicker1.Text
            i_SizeData = e.Graphics.MeasureString(strPrintData, font9, 1000, strFormatKeisan)
            x2 = i_left + i_width
            x = x2 - i_SizeData.Width

            e.Graphics.DrawLine(penB, x, y2, x2, y2)
            stringX = x
            e.Graphics.DrawString(strPrintData, font9, Brushes.Black, stringX, stringY)
        End If

#Region "項目名"
        ' -------------------------------------------------------------------------------------------
        '   項目名 作成
        ' -------------------------------------------------------------------------------------------
        i_HeadRow = 0
        stringY = i_top + Pmm(10) + Pmm(0.5)
        stringY8 = stringY + (stringheight9 - stringheight8) / 2
        stringY6 = stringY + (stringheight9 - stringheight6) / 2

        ' -------------------------------------------------------------------------------------------
        '   項目　印刷
        ' -------------------------------------------------------------------------------------------
        y = i_top + Pmm(10)
        ' The header band starts Pmm(10) below the margin top and is two rows tall. Labels that
        ' fill both rows (ring number, floor and type) are drawn at stringY, the border between
        ' the rows. Group names use stringY2, half a row down, and sub-labels use stringY3, one
        ' and a half rows down.
        stringY = y + i_height_2
        stringY2 = y + i_height_2 / 2
        stringY3 = y + i_height_2 / 2 * 3

        ' --リングNo
        strPrintData = "リングNo."
        i_HeadName = 0
        ' A header index k spans i_x_Pos(k) to i_x_Pos(k + 1), which is column k + 1 of i_Col.
        ' Index 0 is therefore the ring number column. stringX is the horizontal centre of that
        ' span.
        stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
        ' Every label is handed to Draw_String with the midpoint of its span as x and the same
        ' last argument 5 that the body cells use, so a heading and the values under it share one
        ' x.
        Draw_String(g, font6, Brushes.Black, stringX, stringY, strPrintData, 5)

        ' --階
        strPrintData = "階"
        i_HeadName = 1
        stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
        Draw_String(g, font6, Brushes.Black, stringX, stringY, strPrintData, 5)

        ' --型式
        strPrintData = "型式"
        i_HeadName = 2
        stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
        Draw_String(g, font6, Brushes.Black, stringX, stringY, strPrintData, 5)

        ' --長期耐力
        strPrintData = "長期耐力"
        i_HeadName = 3
        ' Group headings are centred over five columns, from i_x_Pos(k) to i_x_Pos(k + 5).
        stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 5)) / 2)
        Draw_String(g, font6, Brushes.Black, stringX, stringY2, strPrintData, 5)

        ' Sub-labels take one index each, so the five long-term capacities sit on indices 3 to 7,
        ' which are columns 4 to 8. The body writes its values in the same order, and that is what
        ' keeps each number under its label.
        strPrintData = "Mhl"
        i_HeadName = 3
        stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
        Draw_String(g, font6, Brushes.Black, stringX, stringY3, strPrintData, 5)

        strPrintData = "Mhtl"
        i_HeadName = 4
        stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
        Draw_String(g, font6, Brushes.Black, stringX, stringY3, strPrintData, 5)

        strPrintData = "Mhfl"
        i_HeadName = 5
        stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
        Draw_String(g, font6, Brushes.Black, stringX, stringY3, strPrintData, 5)

        strPrintData = "λQhl"
        i_HeadName = 6
        stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
        Draw_String(g, font6, Brushes.Black, stringX, stringY3, strPrintData, 5)

        strPrintData = "Qhl"
        i_HeadName = 7
        stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
        Draw_String(g, font6, Brushes.Black, stringX, stringY3, strPrintData, 5)

        ' --短期耐力
        strPrintData = "短期耐力"
        ' The short-term capacity group follows directly at index 8 and covers indices 8 to 12.
        ' The plastic group follows at 13 and the maximum group at 18, and each is five wide like
        ' the long-term group.
        i_HeadName = 8
        stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 5)) / 2)
        Draw_String(g, font6, Brushes.Black, stringX, stringY2, strPrintData, 5)

        strPrintData = "Mhy"
        i_HeadName = 8
        stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
        Draw_String(g, font6, Brushes.Black, stringX, stringY3, strPrintData, 5)

        strPrintData = "Mhty"
        i_HeadName = 9
        stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
        Draw_String(g, font6, Brushes.Black, stringX, stringY3, strPrintData, 5)

        strPrintData = "Mhfy"
        i_HeadName = 10
        stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
        Draw_String(g, font6, Brushes.Black, stringX, stringY3, strPrintData, 5)

        strPrintData = "λQhy"
        i_HeadName = 11
        stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
        Draw_String(g, font6, Brushes.Black, stringX, stringY3, strPrintData, 5)

        strPrintData = "Qhy"
        i_HeadName = 12
        stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
        Draw_String(g, font6, Brushes.Black, stringX, stringY3, strPrintData, 5)

        ' --終局（全塑性）
        strPrintData = "終局（全塑性）耐力"
        i_HeadName = 13
        stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 5)) / 2)
        Draw_String(g, font6, Brushes.Black, stringX, stringY2, strPrintData, 5)

        strPrintData = "Mhp"
        i_HeadName = 13
        stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
        Draw_String(g, font6, Brushes.Black, stringX, stringY3, strPrintData, 5)

        strPrintData = "Mhtp"
        i_HeadName = 14
        stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
        Draw_String(g, font6, Brushes.Black, stringX, stringY3, strPrintData, 5)

        strPrintData = "Mhfp"
        i_HeadName = 15
        stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
        Draw_String(g, font6, Brushes.Black, stringX, stringY3, strPrintData, 5)

        strPrintData = "λQhp"
        i_HeadName = 16
        stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
        Draw_String(g, font6, Brushes.Black, stringX, stringY3, strPrintData, 5)

        strPrintData = "Qhp"
        i_HeadName = 17
        stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
        Draw_String(g, font6, Brushes.Black, stringX, stringY3, strPrintData, 5)

        ' --終局（最大）
        If mTeki.nchkMp = 1 And mTeki.nchkSaidaiMu = 1 Then
            ' Both flags must be 1 for the maximum-capacity heading and its five sub-labels to
            ' appear; otherwise each of the six positions shows "-". The columns keep their width
            ' in both cases, so nothing to the right shifts. Because the condition uses And rather
            ' than AndAlso, both flags are read even when the first is not 1.
            strPrintData = "終局（最大）耐力"
            i_HeadName = 18
            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 5)) / 2)
            Draw_String(g, font6, Brushes.Black, stringX, stringY2, strPrintData, 5)

            strPrintData = "Mhu"
            i_HeadName = 18
            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
            Draw_String(g, font6, Brushes.Black, stringX, stringY3, strPrintData, 5)

            strPrintData = "Mhtu"
            i_HeadName = 19
            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
            Draw_String(g, font6, Brushes.Black, stringX, stringY3, strPrintData, 5)

            strPrintData = "Mhfu"
            i_HeadName = 20
            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
            Draw_String(g, font6, Brushes.Black, stringX, stringY3, strPrintData, 5)

            strPrintData = "λQhu"
            i_HeadName = 21
            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
            Draw_String(g, font6, Brushes.Black, stringX, stringY3, strPrintData, 5)

            strPrintData = "Qhu"
            i_HeadName = 22
            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
            Draw_String(g, font6, Brushes.Black, stringX, stringY3, strPrintData, 5)
        Else
            strPrintData = "-"
            i_HeadName = 18
            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 5)) / 2)
            Draw_String(g, font6, Brushes.Black, stringX, stringY2, strPrintData, 5)
            i_HeadName = 18
            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
            Draw_String(g, font6, Brushes.Black, stringX, stringY3, strPrintData, 5)
            i_HeadName = 19
            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
            Draw_String(g, font6, Brushes.Black, stringX, stringY3, strPrintData, 5)
            i_HeadName = 20
            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
            Draw_String(g, font6, Brushes.Black, stringX, stringY3, strPrintData, 5)
            i_HeadName = 21
            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
            Draw_String(g, font6, Brushes.Black, stringX, stringY3, strPrintData, 5)
            i_HeadName = 22
            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
            Draw_String(g, font6, Brushes.Black, stringX, stringY3, strPrintData, 5)
        End If

        ' --長期存在応力
        strPrintData = "長期存在応力"
        i_HeadName = 23
        ' The long-term acting stresses span two columns. Each of the other acting-stress groups
        ' spans four, covering a positive and a negative M and Q.
        stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 2)) / 2)
        Draw_String(g, font6, Brushes.Black, stringX, stringY2, strPrintData, 5)

        strPrintData = "dMhl"
        i_HeadName = 23
        stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
        Draw_String(g, font6, Brushes.Black, stringX, stringY3, strPrintData, 5)

        strPrintData = "dQhl"
        i_HeadName = 24
        stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
        Draw_String(g, font6, Brushes.Black, stringX, stringY3, strPrintData, 5)

        ' --短期存在応力
        strPrintData = "短期存在応力"
        ' The short-term stress group covers indices 25 to 28 and alternates M and Q within each
        ' sign: dMhy+, dQhy+, then dMhy-, dQhy-. The body fills the positive pair and the negative
        ' pair under different joint-type codes, so this order must match the body's.
        i_HeadName = 25
        stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 4)) / 2)
        Draw_String(g, font6, Brushes.Black, stringX, stringY2, strPrintData, 5)

        strPrintData = "dMhy+"
        i_HeadName = 25
        stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
        Draw_String(g, font6, Brushes.Black, stringX, stringY3, strPrintData, 5)

        strPrintData = "dQhy+"
        i_HeadName = 26
        stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
        Draw_String(g, font6, Brushes.Black, stringX, stringY3, strPrintData, 5)

        strPrintData = "dMhy-"
        i_HeadName = 27
        stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
        Draw_String(g, font6, Brushes.Black, stringX, stringY3, strPrintData, 5)

        strPrintData = "dQhy-"
        i_HeadName = 28
        stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
        Draw_String(g, font6, Brushes.Black, stringX, stringY3, strPrintData, 5)

        ' --終局（全塑性）存在応力
        strPrintData = "終局（全塑性）存在応力"
        ' The plastic stress group covers indices 29 to 32, in the same order of +, +, -, - as the
        ' short-term group. The maximum group follows at 33 to 36 and ends at the right edge of
        ' column 37.
        i_HeadName = 29
        stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 4)) / 2)
        Draw_String(g, font6, Brushes.Black, stringX, stringY2, strPrintData, 5)

        strPrintData = "dMhp+"
        i_HeadName = 29
        stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
        Draw_String(g, font6, Brushes.Black, stringX, stringY3, strPrintData, 5)

        strPrintData = "dQhp+"
        i_HeadName = 30
        stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
        Draw_String(g, font6, Brushes.Black, stringX, stringY3, strPrintData, 5)

        strPrintData = "dMhp-"
        i_HeadName = 31
        stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
        Draw_String(g, font6, Brushes.Black, stringX, stringY3, strPrintData, 5)

        strPrintData = "dQhp-"
        i_HeadName = 32
        stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
        Draw_String(g, font6, Brushes.Black, stringX, stringY3, strPrintData, 5)

        ' --終局（最大）存在応力
        If mTeki.nchkMp = 1 And mTeki.nchkSaidaiMu = 1 Then
            ' The maximum acting-stress heading follows the same two-flag rule as the maximum
            ' capacities. Both groups therefore show their labels together, or both show "-".
            strPrintData = "終局（最大）存在応力"
            i_HeadName = 33
            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 4)) / 2)
            Draw_String(g, font6, Brushes.Black, stringX, stringY2, strPrintData, 5)

            strPrintData = "dMhu+"
            i_HeadName = 33
            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
            Draw_String(g, font6, Brushes.Black, stringX, stringY3, strPrintData, 5)

            strPrintData = "dQhu+"
            i_HeadName = 34
            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
            Draw_String(g, font6, Brushes.Black, stringX, stringY3, strPrintData, 5)

            strPrintData = "dMhu-"
            i_HeadName = 35
            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
            Draw_String(g, font6, Brushes.Black, stringX, stringY3, strPrintData, 5)

            strPrintData = "dQhu-"
            i_HeadName = 36
            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
            Draw_String(g, font6, Brushes.Black, stringX, stringY3, strPrintData, 5)
        Else
            strPrintData = "-"
            i_HeadName = 33
            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 4)) / 2)
            Draw_String(g, font6, Brushes.Black, stringX, stringY2, strPrintData, 5)
            i_HeadName = 33
            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
            Draw_String(g, font6, Brushes.Black, stringX, stringY3, strPrintData, 5)
            i_HeadName = 34
            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
            Draw_String(g, font6, Brushes.Black, stringX, stringY3, strPrintData, 5)
            i_HeadName = 35
            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
            Draw_String(g, font6, Brushes.Black, stringX, stringY3, strPrintData, 5)
            i_HeadName = 36
            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
            Draw_String(g, font6, Brushes.Black, stringX, stringY3, strPrintData, 5)
        End If

        ' --判定
        strPrintData = "判定"
        ' "判定" spans columns 38 and 39. "応力" is printed over column 38 only when the option gives
        ' that column a width.
        i_HeadName = 37
        stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 2)) / 2)
        Draw_String(g, font6, Brushes.Black, stringX, stringY2, strPrintData, 5)
        If mKankyou.nOptionON = 1 Then
            strPrintData = "応力"
            i_HeadName = 37
            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
            Draw_String(g, font6, Brushes.Black, stringX, stringY3, strPrintData, 5)
        End If

        ' "総合" sits over index 38, which is column 39. That column is 7 wide with the option on
        ' and 14 wide with it off. Its centre is at (263 + 277) / 2 = 270 with the option off and
        ' at (270 + 277) / 2 = 273.5 with it on, before Pmm.
        strPrintData = "総合"
        i_HeadName = 38
        stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
        Draw_String(g, font6, Brushes.Black, stringX, stringY3, strPrintData, 5)
#End Region

        ' -------------------------------------------------------------------------------------------
        '   横線
        ' -------------------------------------------------------------------------------------------
        y = i_top + Pmm(10) + i_height_2
        ' The line dividing the two header rows starts at column 3's right edge, which leaves ring
        ' number, floor and type as merged two-row cells. It runs to column 39's right edge, 277
        ' units through Pmm from i_left.
        x = i_left + Pmm(i_x_Col(3))
        x2 = i_left + Pmm(i_x_Col(39))
        e.Graphics.DrawLine(penB, x, y, x2, y)

        ' -------------------------------------------------------------------------------------------
        '   縦線（項目）
        ' -------------------------------------------------------------------------------------------
        y = i_top + Pmm(10)
        y2 = i_top + Pmm(10) + (i_height_2 * 2)

        ' These dividers run through both header rows at the right edges of columns 1, 2, 3, 8,
        ' 13, 18, 23, 25, 29, 33 and 37. They match the group headings, which span 5, 5, 5, 5, 2,
        ' 4, 4, 4 and 2 columns.
        x = i_left + Pmm(i_x_Col(1))
        e.Graphics.DrawLine(penB, x, y, x, y2)
        x = i_left + Pmm(i_x_Col(2))
        e.Graphics.DrawLine(penB, x, y, x, y2)
        x = i_left + Pmm(i_x_Col(3))
        e.Graphics.DrawLine(penB, x, y, x, y2)
        x = i_left + Pmm(i_x_Col(8))
        e.Graphics.DrawLine(penB, x, y, x, y2)
        x = i_left + Pmm(i_x_Col(13))
        e.Graphics.DrawLine(penB, x, y, x, y2)
        x = i_left + Pmm(i_x_Col(18))
        e.Graphics.DrawLine(penB, x, y, x, y2)
        x = i_left + Pmm(i_x_Col(23))
        e.Graphics.DrawLine(penB, x, y, x, y2)
        x = i_left + Pmm(i_x_Col(25))
        e.Graphics.DrawLine(penB, x, y, x, y2)
        x = i_left + Pmm(i_x_Col(29))
        e.Graphics.DrawLine(penB, x, y, x, y2)
        x = i_left + Pmm(i_x_Col(33))
        e.Graphics.DrawLine(penB, x, y, x, y2)
        x = i_left + Pmm(i_x_Col(37))
        e.Graphics.DrawLine(penB, x, y, x, y2)

        ' -------------------------------------------------------------------------------------------
        '   縦線（小項目）
        ' -------------------------------------------------------------------------------------------
        y = i_top + Pmm(10) + i_height_2
        y2 = i_top + Pmm(10) + (i_height_2 * 2)

        ' These dividers separate the sub-labels inside each group and run through the second
        ' header row only, so each group name above sits in one merged cell. The group boundaries
        ' (columns 8, 13, 18, 23, 25, 29, 33 and 37) are left out here because they were drawn
        ' through both rows just above.
        x = i_left + Pmm(i_x_Col(4))
        e.Graphics.DrawLine(penB, x, y, x, y2)
        x = i_left + Pmm(i_x_Col(5))
        e.Graphics.DrawLine(penB, x, y, x, y2)
        x = i_left + Pmm(i_x_Col(6))
        e.Graphics.DrawLine(penB, x, y, x, y2)
        x = i_left + Pmm(i_x_Col(7))
        e.Graphics.DrawLine(penB, x, y, x, y2)
        x = i_left + Pmm(i_x_Col(9))
        e.Graphics.DrawLine(penB, x, y, x, y2)
        x = i_left + Pmm(i_x_Col(10))
        e.Graphics.DrawLine(penB, x, y, x, y2)
        x = i_left + Pmm(i_x_Col(11))
        e.Graphics.DrawLine(penB, x, y, x, y2)
        x = i_left + Pmm(i_x_Col(12))
        e.Graphics.DrawLine(penB, x, y, x, y2)
        x = i_left + Pmm(i_x_Col(14))
        e.Graphics.DrawLine(penB, x, y, x, y2)
        x = i_left + Pmm(i_x_Col(15))
        e.Graphics.DrawLine(penB, x, y, x, y2)
        x = i_left + Pmm(i_x_Col(16))
        e.Graphics.DrawLine(penB, x, y, x, y2)
        x = i_left + Pmm(i_x_Col(17))
        e.Graphics.DrawLine(penB, x, y, x, y2)
        x = i_left + Pmm(i_x_Col(19))
        e.Graphics.DrawLine(penB, x, y, x, y2)
        x = i_left + Pmm(i_x_Col(20))
        e.Graphics.DrawLine(penB, x, y, x, y2)
        x = i_left + Pmm(i_x_Col(21))
        e.Graphics.DrawLine(penB, x, y, x, y2)
        x = i_left + Pmm(i_x_Col(22))
        e.Graphics.DrawLine(penB, x, y, x, y2)
        x = i_left + Pmm(i_x_Col(24))
        e.Graphics.DrawLine(penB, x, y, x, y2)
        x = i_left + Pmm(i_x_Col(26))
        e.Graphics.DrawLine(penB, x, y, x, y2)
        x = i_left + Pmm(i_x_Col(27))
        e.Graphics.DrawLine(penB, x, y, x, y2)
        x = i_left + Pmm(i_x_Col(28))
        e.Graphics.DrawLine(penB, x, y, x, y2)
        x = i_left + Pmm(i_x_Col(30))
        e.Graphics.DrawLine(penB, x, y, x, y2)
        x = i_left + Pmm(i_x_Col(31))
        e.Graphics.DrawLine(penB, x, y, x, y2)
        x = i_left + Pmm(i_x_Col(32))
        e.Graphics.DrawLine(penB, x, y, x, y2)
        x = i_left + Pmm(i_x_Col(34))
        e.Graphics.DrawLine(penB, x, y, x, y2)
        x = i_left + Pmm(i_x_Col(35))
        e.Graphics.DrawLine(penB, x, y, x, y2)
        x = i_left + Pmm(i_x_Col(36))
        e.Graphics.DrawLine(penB, x, y, x, y2)
        ' The divider between the stress and overall verdict cells is drawn only when the option
        ' gives column 38 a width.
        If mKankyou.nOptionON = 1 Then
            x = i_left + Pmm(i_x_Col(38))
            e.Graphics.DrawLine(penB, x, y, x, y2)

        End If

        ' -------------------------------------------------------------------------------------------
        '   外枠
        ' -------------------------------------------------------------------------------------------
        x = i_left
        ' The header frame's width is the whole margin width, while the column lines end at i_left
        ' + Pmm(277). The frame's right side meets the last column edge only when that converted
        ' width equals the margin width.
        x2 = i_width
        y = i_top + Pmm(10)
        y2 = i_height_2 * 2

        ' DrawRectangle takes a width and a height, not a right or bottom coordinate. That is why
        ' x2 is i_width and y2 is the height of two header rows.
        e.Graphics.DrawRectangle(penBB, x, y, x2, y2)

        ' *****************************************************
        ' *** 　　　　　リング部印刷　　　　　　　　　　　  ***
        ' *****************************************************

        Dim i_len As Short
        Dim i_k As Short
        ' i_Hari_set becomes the index of the last beam on this page. It starts at nHari so that,
        ' when every remaining beam fits and the loop ends without Exit For, the page runs to the
        ' last beam.
        Dim i_Hari_set As Short

        ' --１ページに入る梁を調べる
        i_len = 0
        i_Hari_set = nHari

        Dim i_Keysan_ST As Short
        Dim strSetugou As String

        ' This first pass only adds up ring counts to choose the beams for the page, and nothing
        ' is drawn. i_len is set back to zero before the drawing pass reuses it as the row
        ' counter.
        For i_k = mPrin.NowNo To nHari

            With mHari(i_k)

                ' The limit of 39 rows is checked against the running total before the beam is
                ' added, so a beam is taken only if all of its rings fit.
                If CShort(i_len + .nRing) > 39 Then
                    ' Example: starting at beam 5 with 30 rings, then beam 6 with 12, the check is
                    ' 30 + 12 = 42 > 39. i_Hari_set therefore becomes 5 and this page holds 30
                    ' ring rows, and beam 6 starts the next page.
                    i_Hari_set = CShort(i_k - 1)
                    Exit For
                Else
                    i_len = i_len + .nRing
                End If
            End With
        Next i_k

        ' -----------------------------------------
        ' --梁ごとに印刷
        ' -----------------------------------------
        i_len = 0

        ' The drawing pass walks the beams chosen above, from mPrin.NowNo up to i_Hari_set, in
        ' index order. The rows on the page therefore follow beam order and, within a beam, ring
        ' order 1 to nRing.
        For i_k = mPrin.NowNo To i_Hari_set
            ' For each beam, Is_SetugouType_Ex yields the text code that the short-term
            ' acting-stress cells compare with "〇_〇", "〇_×" and "×_〇". It is taken once per beam
            ' from the beam's inH fields and iL0, as is the floor text, so every ring of the beam
            ' shares the same code and the same floor.
            With mHari(i_k)
                ' --主材料型式
                strSetugou = Is_SetugouType_Ex(.inH.indexSyubetu, .inH.nSetugou, .iL0)

                ' --FL
                strPrintDataM = .inH.sFL

                ' --リング数分ループ 
                For j = 1 To .nRing
                    ' i_len counts rows across every beam on the page, not within one beam. The
                    ' next beam therefore continues directly under the previous one.
                    i_len = i_len + 1

                    ' Yの起点 
                    y = i_top + Pmm(10.5) + i_height_2 * (2 + (i_len - 1))
                    ' Example: for the first ring on the page, i_len = 1, so y = i_top + Pmm(10.5)
                    ' + 2 x i_height_2, the first row under the header. stringY6 then adds half a
                    ' row, and that is the y at which every cell of this row is drawn.
                    stringY = y
                    stringY8 = stringY + (stringheight9 - stringheight8) / 2
                    stringY6 = y + i_height_2 / 2

                    ' リング設定
                    With .mRing(j)

                        ' --　リングの応力を直接入力した場合は入力値で表示する
                        If .nInpStress = 1 Then

                            ' With nInpStress = 1, all fourteen acting stresses come from the
                            ' ring's inp fields. The capacities are not switched: they are read
                            ' from the OE_ fields in both cases.
                            dMhl = .inpMhl
                            dQhl = .inpQhl
                            dMhy1 = .inpMhy1
                            dMhy2 = .inpMhy2
                            dQhy1 = .inpQhy1
                            dQhy2 = .inpQhy2
                            dMhp1 = .inpMhp1
                            dMhp2 = .inpMhp2
                            dQhp1 = .inpQhp1
                            dQhp2 = .inpQhp2
                            dMhu1 = .inpMhu1
                            dMhu2 = .inpMhu2
                            dQhu1 = .inpQhu1
                            dQhu2 = .inpQhu2

                            ' --計算値と異なる入力値には下線を付ける
                            fAl_Mhl = If(dMhl <> .OH_dMhl, 1, 0)
                            fAl_Qhl = If(dQhl <> .OH_dQhl, 1, 0)
                            fAl_Mhy1 = If(dMhy1 <> .OH_dMhy1, 1, 0)
                            fAl_Mhy2 = If(dMhy2 <> .OH_dMhy2, 1, 0)
                            fAl_Qhy1 = If(dQhy1 <> .OH_dQhy1, 1, 0)
                            fAl_Qhy2 = If(dQhy2 <> .OH_dQhy2, 1, 0)
                            fAl_Mhp1 = If(dMhp1 <> .OH_dMhp1, 1, 0)
                            fAl_Mhp2 = If(dMhp2 <> .OH_dMhp2, 1, 0)
                            fAl_Qhp1 = If(dQhp1 <> .OH_dQhp1, 1, 0)
                            fAl_Qhp2 = If(dQhp2 <> .OH_dQhp2, 1, 0)

                        Else

                            ' For calculated stresses every flag is set to 0. An underline set for
                            ' an earlier ring on the page is therefore not carried into this one.
                            dMhl = .OH_dMhl
                            dQhl = .OH_dQhl
                            dMhy1 = .OH_dMhy1
                            dMhy2 = .OH_dMhy2
                            dQhy1 = .OH_dQhy1
                            dQhy2 = .OH_dQhy2
                            dMhp1 = .OH_dMhp1
                            dMhp2 = .OH_dMhp2
                            dQhp1 = .OH_dQhp1
                            dQhp2 = .OH_dQhp2
                            dMhu1 = .OH_dMhu1
                            dMhu2 = .OH_dMhu2
                            dQhu1 = .OH_dQhu1
                            dQhu2 = .OH_dQhu2

                            fAl_Mhl = 0
                            fAl_Qhl = 0
                            fAl_Mhy1 = 0
                            fAl_Mhy2 = 0
                            fAl_Qhy1 = 0
                            fAl_Qhy2 = 0
                            fAl_Mhp1 = 0
                            fAl_Mhp2 = 0
                            fAl_Qhp1 = 0
                            fAl_Qhp2 = 0

                        End If

                        ' -------------------------------------------
                        ' *** 文字印刷部 ***
                        ' -------------------------------------------
                        If mMuhokyou.fSetMuhokyou = True And .fFusaiyou = True Then

                            ' --　リングNo
                            strPrintData = .sRingNo
                            ' For an unreinforced ring, with fSetMuhokyou and fFusaiyou both True,
                            ' the row shows the ring number, the floor and the type text from
                            ' FN_d_Φ(.d). All 34 value cells print "-", and the verdict later
                            ' shows the unreinforced label instead of a stress result.
                            i_HeadName = 0
                            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)

                            ' --　階
                            strPrintData = strPrintDataM
                            ' The body advances i_HeadName by one per cell, while the header uses
                            ' fixed numbers. Adding or removing a body cell shifts every later
                            ' cell out from under its heading.
                            i_HeadName = i_HeadName + 1
                            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)

                            ' --　型式
                            strPrintData = CStr(FN_d_Φ(.d))
                            i_HeadName = i_HeadName + 1
                            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)

                            ' --長期耐力 Mhl 
                            strPrintData = "-"
                            ' The "-" stored here is reused by every value cell down to dQhu-,
                            ' because strPrintData is not reassigned in between. Giving one of
                            ' these cells a real value means setting strPrintData again for each
                            ' cell that follows it.
                            i_HeadName = i_HeadName + 1
                            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)
                            ' --長期耐力 Mhtl 
                            i_HeadName = i_HeadName + 1
                            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)
                            ' --長期耐力 Mhfl 
                            i_HeadName = i_HeadName + 1
                            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)
                            ' --長期耐力 λQhl 
                            i_HeadName = i_HeadName + 1
                            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)
                            ' --長期耐力 Qhl 
                            i_HeadName = i_HeadName + 1
                            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)
                            ' --短期耐力 Mhy 
                            i_HeadName = i_HeadName + 1
                            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)
                            ' --短期耐力 Mhty
                            i_HeadName = i_HeadName + 1
                            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)
                            ' --短期耐力 Mhfy 
                            i_HeadName = i_HeadName + 1
                            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)
                            ' --短期耐力 λQhy 
                            i_HeadName = i_HeadName + 1
                            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)
                            ' --短期耐力 Qhy 
                            i_HeadName = i_HeadName + 1
                            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)
                            ' --終局全塑性耐力 Mhp 
                            i_HeadName = i_HeadName + 1
                            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)
                            ' --終局全塑性耐力 Mhtp 
                            i_HeadName = i_HeadName + 1
                            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)
                            ' --終局全塑性耐力 Mhfp 
                            i_HeadName = i_HeadName + 1
                            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)
                            ' --終局全塑性耐力 λQhp 
                            i_HeadName = i_HeadName + 1
                            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)
                            ' --終局全塑性耐力 Qhp 
                            i_HeadName = i_HeadName + 1
                            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)
                            ' --終局最大耐力 Mhu 
                            i_HeadName = i_HeadName + 1
                            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)
                            ' --終局最大耐力 Mhtu 
                            i_HeadName = i_HeadName + 1
                            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)
                            ' --終局最大耐力 Mhfu 
                            i_HeadName = i_HeadName + 1
                            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)
                            ' --終局最大耐力 λQhu 
                            i_HeadName = i_HeadName + 1
                            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)
                            ' --終局最大耐力 Qhu 
                            i_HeadName = i_HeadName + 1
                            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)
                            ' --長期存在応力 dMhl
                            i_HeadName = i_HeadName + 1
                            ' The acting-stress cells of this branch are drawn with the plain font
                            ' and do not read the fAl flags. No underline appears here, even for a
                            ' ring with entered stresses.
                            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)
                            ' --長期存在応力 dQhl
                            i_HeadName = i_HeadName + 1
                            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)
                            ' --短期存在応力 dMhy+
                            i_HeadName = i_HeadName + 1
                            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)
                            ' --短期存在応力 dQhy+
                            i_HeadName = i_HeadName + 1
                            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)
                            ' --短期存在応力 dMhy-
                            i_HeadName = i_HeadName + 1
                            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)
                            ' --短期存在応力 dQhy-
                            i_HeadName = i_HeadName + 1
                            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)
                            ' --終局(全塑性）存在応力 dMhp+
                            i_HeadName = i_HeadName + 1
                            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)
                            ' --終局(全塑性）存在応力 dQhp+
                            i_HeadName = i_HeadName + 1
                            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)
                            ' --終局(全塑性）存在応力 dMhp-
                            i_HeadName = i_HeadName + 1
                            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)
                            ' --終局(全塑性）存在応力 dQhp-
                            i_HeadName = i_HeadName + 1
                            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)
                            ' --終局（最大）存在応力 dMhu+
                            i_HeadName = i_HeadName + 1
                            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)
                            ' --終局（最大）存在応力 dQhu+
                            i_HeadName = i_HeadName + 1
                            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)
                            ' --終局（最大）存在応力 dMhu-
                            i_HeadName = i_HeadName + 1
                            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)
                            ' --終局（最大）存在応力 dQhu-
                            i_HeadName = i_HeadName + 1
                            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)

                            ' --検討オプション
                            If mKankyou.nOptionON = 1 Then
                                ' The option cell shows "-" here and fJJAl is left as it is. A row
                                ' from this branch therefore does not by itself bring up the
                                ' footnote about individual-stress rings.
                                strPrintData = "-"
                                i_HeadName = i_HeadName + 1
                                stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                                Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)
                            End If
                        Else    ' --普通のリング

                            ' --　リングNo
                            strPrintData = .sRingNo
                            ' The normal branch writes each of the 34 value cells with its own
                            ' rule. i_HeadName restarts at 0 for each ring, so the cell positions
                            ' of a row do not depend on where the previous row ended.
                            i_HeadName = 0
                            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)

                            ' --　階
                            strPrintData = strPrintDataM
                            i_HeadName = i_HeadName + 1
                            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)

                            ' --　型式
                            If mMuhokyou.fSetMuhokyou = True And .fFusaiyou = True Then
                                strPrintData = CStr(FN_d_Φ(.d))
                            Else
                                ' In Visual Basic, comparing a String with Nothing treats Nothing
                                ' as the empty string. An empty sDSizeNSF therefore also prints
                                ' "適用外".
                                If .sDSizeNSF = Nothing Then
                                    strPrintData = "適用外"
                                Else
                                    strPrintData = .sDSizeNSF
                                End If
                            End If
                            i_HeadName = i_HeadName + 1
                            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)

                            ' --長期耐力 Mhl
                            If .J13_L_NG = "-" Then
                                strPrintData = "-"
                            Else
                                ' Capacities are scaled by 1000 and printed with one decimal.
                                ' Example: OE_Mhl = 0.0123 prints "12.3". When J13_L_NG is "-",
                                ' all five long-term capacity cells print "-" together, because
                                ' each of them tests the same field.
                                strPrintData = Format(.OE_Mhl * 1000, "0.0")
                            End If

                            i_HeadName = i_HeadName + 1
                            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)

                            ' --長期耐力 Mhtl
                            If .J13_L_NG = "-" Then
                                strPrintData = "-"
                            Else
                                strPrintData = Format(.OE_Mhtl * 1000, "0.0")
                            End If

                            i_HeadName = i_HeadName + 1
                            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)

                            ' --長期耐力 Mhfl
                            If .J13_L_NG = "-" Then
                                strPrintData = "-"
                            Else
                                strPrintData = Format(.OE_Mhfl * 1000, "0.0")
                            End If

                            i_HeadName = i_HeadName + 1
                            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)

                            ' --長期耐力 λQhl
                            If .J13_L_NG = "-" Then
                                strPrintData = "-"
                            Else
                                ' λQhl is printed as OE_Qhl x 0.1 x 1000, and the next cell prints
                                ' OE_Qhl x 1000. Example: OE_Qhl = 0.0523 prints "5.2" here and
                                ' "52.3" for Qhl.
                                strPrintData = Format((.OE_Qhl * 0.1) * 1000, "0.0")
                            End If

                            i_HeadName = i_HeadName + 1
                            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)

                            ' --長期耐力 Qhl
                            If .J13_L_NG = "-" Then
                                strPrintData = "-"
                            Else
                                strPrintData = Format((.OE_Qhl) * 1000, "0.0")
                            End If

                            i_HeadName = i_HeadName + 1
                            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)

                            ' --短期耐力 Mhy
                            If .J14_S_NG = "-" Then
                                strPrintData = "-"
                            Else
                                ' The five short-term capacities follow J14_S_NG in the same way.
                                ' A "-" in that field blanks all five; otherwise each OE_ value is
                                ' scaled by 1000 and printed as "0.0".
                                strPrintData = Format(.OE_Mhy * 1000, "0.0")
                            End If

                            i_HeadName = i_HeadName + 1
                            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)

                            ' --短期耐力 Mhty
                            If .J14_S_NG = "-" Then
                                strPrintData = "-"
                            Else
                                strPrintData = Format(.OE_Mhty * 1000, "0.0")
                            End If

                            i_HeadName = i_HeadName + 1
                            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)

                            ' --短期耐力 Mhfy
                            If .J14_S_NG = "-" Then
                                strPrintData = "-"
                            Else
                                strPrintData = Format(.OE_Mhfy * 1000, "0.0")
                            End If

                            i_HeadName = i_HeadName + 1
                            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)

                            ' --短期耐力 λQhy
                            If .J14_S_NG = "-" Then
                                strPrintData = "-"
                            Else
                                ' As in the long-term group, λQhy is OE_Qhy x 0.1 x 1000. Example:
                                ' OE_Qhy = 0.08 prints "8.0" here and "80.0" in the Qhy cell.
                                strPrintData = Format((.OE_Qhy * 0.1) * 1000, "0.0")
                            End If

                            i_HeadName = i_HeadName + 1
                            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)

                            ' --短期耐力 Qhy
                            If .J14_S_NG = "-" Then
                                strPrintData = "-"
                            Else
                                strPrintData = Format((.OE_Qhy) * 1000, "0.0")
                            End If

                            i_HeadName = i_HeadName + 1
                            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)

                            ' --終局全塑性耐力 Mhp
                            If .J15_U_NG = "-" Then
                                strPrintData = "-"
                            Else
                                ' The plastic capacities are controlled by J15_U_NG. A "-" there
                                ' blanks all five cells of this group, from Mhp through Qhp.
                                strPrintData = Format(.OE_Mhp * 1000, "0.0")
                            End If

                            i_HeadName = i_HeadName + 1
                            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)

                            ' --終局全塑性耐力 Mhtp
                            If .J15_U_NG = "-" Then
                                strPrintData = "-"
                            Else
                                strPrintData = Format(.OE_Mhtp * 1000, "0.0")
                            End If

                            i_HeadName = i_HeadName + 1
                            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)

                            ' --終局全塑性耐力 Mhfp
                            If .J15_U_NG = "-" Then
                                strPrintData = "-"
                            Else
                                strPrintData = Format(.OE_Mhfp * 1000, "0.0")
                            End If

                            i_HeadName = i_HeadName + 1
                            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)

                            ' --終局全塑性耐力 λQhp
                            If .J15_U_NG = "-" Then
                                strPrintData = "-"
                            Else
                                strPrintData = Format((.OE_Qhp * 0.1) * 1000, "0.0")
                            End If

                            i_HeadName = i_HeadName + 1
                            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)

                            ' --終局全塑性耐力 Qhp
                            If .J15_U_NG = "-" Then
                                strPrintData = "-"
                            Else
                                strPrintData = Format(.OE_Qhp * 1000, "0.0")
                            End If

                            i_HeadName = i_HeadName + 1
                            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)

                            ' --終局最大耐力 Mhu
                            If mTeki.nchkSaidaiMu = 0 Then
                                ' A maximum capacity prints only when nchkSaidaiMu is not 0 and
                                ' J15_U2_NG is not "-". Failing either condition turns all five
                                ' cells of this group into "-".
                                strPrintData = "-"
                            Else
                                ' J15_U2_NG is read only after nchkSaidaiMu has passed, so with
                                ' nchkSaidaiMu = 0 the field plays no part in what is printed.
                                If .J15_U2_NG = "-" Then
                                    strPrintData = "-"
                                Else
                                    strPrintData = Format(.OE_Mhu * 1000, "0.0")
                                End If
                            End If

                            i_HeadName = i_HeadName + 1
                            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)

                            ' --終局最大耐力 Mhtu
                            If mTeki.nchkSaidaiMu = 0 Then
                                strPrintData = "-"
                            Else
                                If .J15_U2_NG = "-" Then
                                    strPrintData = "-"
                                Else
                                    strPrintData = Format(.OE_Mhtu * 1000, "0.0")
                                End If
                            End If

                            i_HeadName = i_HeadName + 1
                            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)

                            ' --終局最大耐力 Mhfu
                            If mTeki.nchkSaidaiMu = 0 Then
                                strPrintData = "-"
                            Else
                                If .J15_U2_NG = "-" Then
                                    strPrintData = "-"
                                Else
                                    strPrintData = Format(.OE_Mhfu * 1000, "0.0")
                                End If
                            End If

                            i_HeadName = i_HeadName + 1
                            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)

                            ' --終局最大耐力 λQhu
                            If mTeki.nchkSaidaiMu = 0 Then
                                strPrintData = "-"
                            Else
                                If .J15_U2_NG = "-" Then
                                    strPrintData = "-"
                                Else
                                    ' Example: OE_Qhu = 0.12 prints "12.0" here and "120.0" in the
                                    ' Qhu cell, the same 0.1 factor as λQhl, λQhy and λQhp.
                                    strPrintData = Format((.OE_Qhu * 0.1) * 1000, "0.0")
                                End If
                            End If

                            i_HeadName = i_HeadName + 1
                            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)

                            ' --終局最大耐力 Qhu
                            If mTeki.nchkSaidaiMu = 0 Then
                                strPrintData = "-"
                            Else
                                If .J15_U2_NG = "-" Then
                                    strPrintData = "-"
                                Else
                                    strPrintData = Format(.OE_Qhu * 1000, "0.0")
                                End If
                            End If

                            i_HeadName = i_HeadName + 1
                            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)


                            ' -------------------------------------------------
                            ' --　存在応力印刷
                            ' -------------------------------------------------
                            ' --長期存在応力 dMhl
                            strPrintData = Format(dMhl * 1000, "0.0")
                            ' Long-term acting stresses are printed for every normal ring, with no
                            ' test of the joint code or the option flags. The flag decides only
                            ' the font.
                            i_HeadName = i_HeadName + 1
                            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            ' Example: with nInpStress = 1, inpMhl = 0.020 and OH_dMhl = 0.018,
                            ' fAl_Mhl is 1 and "20.0" is drawn in the underlined font. With
                            ' OH_dMhl = 0.020, the same text is drawn in the plain font.
                            If fAl_Mhl = 1.0 Then
                                Draw_String(g, font6_U, Brushes.Black, stringX, stringY6, strPrintData, 5)
                            Else
                                Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)
                            End If

                            ' --長期存在応力 dQhl
                            strPrintData = Format(dQhl * 1000, "0.0")
                            i_HeadName = i_HeadName + 1
                            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            If fAl_Qhl = 1.0 Then
                                Draw_String(g, font6_U, Brushes.Black, stringX, stringY6, strPrintData, 5)
                            Else
                                Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)
                            End If

                            ' --短期存在応力 dMhy+
                            Select Case strSetugou
                                ' Example: strSetugou "〇_×" shows dMhy+ and dQhy+ but "-" for
                                ' dMhy- and dQhy-. "×_〇" is the reverse, and "〇_〇" shows all four.
                                ' Any other code blanks all four.
                                Case "〇_〇", "〇_×"
                                    strPrintData = Format(dMhy1 * 1000, "0.0")
                                Case Else
                                    strPrintData = "-"
                                    ' The flag is cleared together with the value so that a "-" is
                                    ' not drawn in the underlined font.
                                    fAl_Mhy1 = 0
                            End Select

                            i_HeadName = i_HeadName + 1
                            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            If fAl_Mhy1 = 1.0 Then
                                Draw_String(g, font6_U, Brushes.Black, stringX, stringY6, strPrintData, 5)
                            Else
                                Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)
                            End If

                            ' --短期存在応力 dQhy+
                            Select Case strSetugou
                                Case "〇_〇", "〇_×"
                                    strPrintData = Format(dQhy1 * 1000, "0.0")
                                Case Else
                                    strPrintData = "-"
                                    fAl_Qhy1 = 0
                            End Select

                            i_HeadName = i_HeadName + 1
                            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            If fAl_Qhy1 = 1.0 Then
                                Draw_String(g, font6_U, Brushes.Black, stringX, stringY6, strPrintData, 5)
                            Else
                                Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)
                            End If

                            ' --短期存在応力 dMhy-
                            Select Case strSetugou
                                ' The negative-side short-term stresses print only for "〇_〇" and
                                ' "×_〇".
                                Case "〇_〇", "×_〇"
                                    strPrintData = Format(dMhy2 * 1000, "0.0")
                                Case Else
                                    strPrintData = "-"
                                    fAl_Mhy2 = 0
                            End Select

                            i_HeadName = i_HeadName + 1
                            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            If fAl_Mhy2 = 1.0 Then
                                Draw_String(g, font6_U, Brushes.Black, stringX, stringY6, strPrintData, 5)
                            Else
                                Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)
                            End If

                            ' --短期存在応力 dQhy-
                            Select Case strSetugou
                                Case "〇_〇", "×_〇"
                                    strPrintData = Format(dQhy2 * 1000, "0.0")
                                Case Else
                                    strPrintData = "-"
                                    fAl_Qhy2 = 0
                            End Select

                            i_HeadName = i_HeadName + 1
                            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            If fAl_Qhy2 = 1.0 Then
                                Draw_String(g, font6_U, Brushes.Black, stringX, stringY6, strPrintData, 5)
                            Else
                                Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)
                            End If

                            ' --終局（全塑性）存在応力 dMhp+
                            If mTeki.nchkMp = 1 Then
                                ' Inside With .mRing(j), a leading dot refers to the ring. The
                                ' beam's nSetugou and indexSyubetu are therefore reached through
                                ' mHari(i_k), the beam held by the outer loop.
                                Select Case mHari(i_k).inH.nSetugou
                                    ' A plastic acting stress prints only when nchkMp = 1, the
                                    ' beam's nSetugou is between 0 and 11 and its indexSyubetu is
                                    ' 0. Example: nchkMp = 1 with nSetugou = 12 prints "-", and so
                                    ' does nSetugou = 3 with indexSyubetu = 1. In each "-" case
                                    ' the flag is cleared as well.
                                    Case 0 To 11
                                        If mHari(i_k).inH.indexSyubetu = 0 Then
                                            strPrintData = Format(dMhp1 * 1000, "0.0")
                                        Else
                                            strPrintData = "-"
                                            fAl_Mhp1 = 0
                                        End If
                                    Case Else
                                        strPrintData = "-"
                                        fAl_Mhp1 = 0
                                End Select
                            Else
                                strPrintData = "-"
                                fAl_Mhp1 = 0
                            End If

                            i_HeadName = i_HeadName + 1
                            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            If fAl_Mhp1 = 1.0 Then
                                Draw_String(g, font6_U, Brushes.Black, stringX, stringY6, strPrintData, 5)
                            Else
                                Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)
                            End If

                            ' --終局（全塑性）存在応力 dQhp+
                            If mTeki.nchkMp = 1 Then
                                ' The positive Q cell dQhp+ uses the same test as dMhp+, so within
                                ' a ring the two positive plastic cells are shown or blanked
                                ' together.
                                Select Case mHari(i_k).inH.nSetugou
                                    Case 0 To 11
                                        If mHari(i_k).inH.indexSyubetu = 0 Then
                                            strPrintData = Format(dQhp1 * 1000, "0.0")
                                        Else
                                            strPrintData = "-"
                                            fAl_Qhp1 = 0
                                        End If
                                    Case Else
                                        strPrintData = "-"
                                        fAl_Qhp1 = 0
                                End Select
                            Else
                                strPrintData = "-"
                                fAl_Qhp1 = 0
                            End If

                            i_HeadName = i_HeadName + 1
                            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            If fAl_Qhp1 = 1.0 Then
                                Draw_String(g, font6_U, Brushes.Black, stringX, stringY6, strPrintData, 5)
                            Else
                                Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)
                            End If

                            ' --終局（全塑性）存在応力 dMhp-
                            If mTeki.nchkMp = 1 Then
                                ' The negative pair, dMhp- and dQhp-, uses the identical
                                ' three-part test. The four plastic cells of a ring are therefore
                                ' either all shown or all "-".
                                Select Case mHari(i_k).inH.nSetugou
                                    Case 0 To 11
                                        If mHari(i_k).inH.indexSyubetu = 0 Then
                                            strPrintData = Format(dMhp2 * 1000, "0.0")
                                        Else
                                            strPrintData = "-"
                                            fAl_Mhp2 = 0
                                        End If
                                    Case Else
                                        strPrintData = "-"
                                        fAl_Mhp2 = 0
                                End Select
                            Else
                                strPrintData = "-"
                                fAl_Mhp2 = 0
                            End If

                            i_HeadName = i_HeadName + 1
                            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            If fAl_Mhp2 = 1.0 Then
                                Draw_String(g, font6_U, Brushes.Black, stringX, stringY6, strPrintData, 5)
                            Else
                                Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)
                            End If

                            ' --終局（全塑性）存在応力 dQhp-
                            If mTeki.nchkMp = 1 Then
                                Select Case mHari(i_k).inH.nSetugou
                                    Case 0 To 11
                                        If mHari(i_k).inH.indexSyubetu = 0 Then
                                            strPrintData = Format(dQhp2 * 1000, "0.0")
                                        Else
                                            strPrintData = "-"
                                            fAl_Qhp2 = 0
                                        End If
                                    Case Else
                                        strPrintData = "-"
                                        fAl_Qhp2 = 0
                                End Select
                            Else
                                strPrintData = "-"
                                fAl_Qhp2 = 0
                            End If

                            i_HeadName = i_HeadName + 1
                            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            If fAl_Qhp2 = 1.0 Then
                                Draw_String(g, font6_U, Brushes.Black, stringX, stringY6, strPrintData, 5)
                            Else
                                Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)
                            End If

                            ' --終局（最大）存在応力 dMhu+
                            fAl_Mhp1 = If(.nInpStress = 1 AndAlso dMhu1 <> .OH_dMhu1, 1, 0)
                            ' A maximum acting stress needs nchkSaidaiMu not equal to 0, and then
                            ' the same nchkMp, nSetugou and indexSyubetu test as the plastic
                            ' stresses. Every other path prints "-" and clears the flag.
                            If mTeki.nchkSaidaiMu = 0 Then
                                strPrintData = "-"
                                fAl_Mhp1 = 0
                            Else
                                If mTeki.nchkMp = 1 Then
                                    Select Case mHari(i_k).inH.nSetugou
                                        Case 0 To 11
                                            If mHari(i_k).inH.indexSyubetu = 0 Then
                                                strPrintData = Format(dMhu1 * 1000, "0.0")
                                            Else
                                                strPrintData = "-"
                                                fAl_Mhp1 = 0
                                            End If
                                        Case Else
                                            strPrintData = "-"
                                            fAl_Mhp1 = 0
                                    End Select
                                Else
                                    strPrintData = "-"
                                    fAl_Mhp1 = 0
                                End If
                            End If

                            i_HeadName = i_HeadName + 1
                            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            If fAl_Mhp1 = 1.0 Then
                                Draw_String(g, font6_U, Brushes.Black, stringX, stringY6, strPrintData, 5)
                            Else
                                Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)
                            End If

                            ' --終局（最大）存在応力 dQhu+
                            fAl_Qhp1 = If(.nInpStress = 1 AndAlso dQhu1 <> .OH_dQhu1, 1, 0)
                            If mTeki.nchkSaidaiMu = 0 Then
                                strPrintData = "-"
                                fAl_Qhp1 = 0
                            Else
                                If mTeki.nchkMp = 1 Then
                                    Select Case mHari(i_k).inH.nSetugou
                                        Case 0 To 11
                                            If mHari(i_k).inH.indexSyubetu = 0 Then
                                                strPrintData = Format(dQhu1 * 1000, "0.0")
                                            Else
                                                strPrintData = "-"
                                                fAl_Qhp1 = 0
                                            End If
                                        Case Else
                                            strPrintData = "-"
                                            fAl_Qhp1 = 0
                                    End Select
                                Else
                                    strPrintData = "-"
                                    fAl_Qhp1 = 0
                                End If
                            End If

                            i_HeadName = i_HeadName + 1
                            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            If fAl_Qhp1 = 1.0 Then
                                Draw_String(g, font6_U, Brushes.Black, stringX, stringY6, strPrintData, 5)
                            Else
                                Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)
                            End If

                            ' --終局（最大）存在応力 dMhu-
                            fAl_Mhp2 = If(.nInpStress = 1 AndAlso dMhu2 <> .OH_dMhu2, 1, 0)
                            If mTeki.nchkSaidaiMu = 0 Then
                                strPrintData = "-"
                                fAl_Mhp2 = 0
                            Else
                                If mTeki.nchkMp = 1 Then
                                    Select Case mHari(i_k).inH.nSetugou
                                        Case 0 To 11
                                            If mHari(i_k).inH.indexSyubetu = 0 Then
                                                strPrintData = Format(dMhu2 * 1000, "0.0")
                                            Else
                                                strPrintData = "-"
                                                fAl_Mhp2 = 0
                                            End If
                                        Case Else
                                            strPrintData = "-"
                                            fAl_Mhp2 = 0
                                    End Select
                                Else
                                    strPrintData = "-"
                                    fAl_Mhp2 = 0
                                End If
                            End If

                            i_HeadName = i_HeadName + 1
                            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            If fAl_Mhp2 = 1.0 Then
                                Draw_String(g, font6_U, Brushes.Black, stringX, stringY6, strPrintData, 5)
                            Else
                                Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)
                            End If

                            ' --終局（最大）存在応力 dQhu-
                            fAl_Qhp2 = If(.nInpStress = 1 AndAlso dQhu2 <> .OH_dQhu2, 1, 0)
                            If mTeki.nchkSaidaiMu = 0 Then
                                strPrintData = "-"
                                fAl_Qhp2 = 0
                            Else
                                If mTeki.nchkMp = 1 Then
                                    Select Case mHari(i_k).inH.nSetugou
                                        Case 0 To 11
                                            If mHari(i_k).inH.indexSyubetu = 0 Then
                                                strPrintData = Format(dQhu2 * 1000, "0.0")
                                            Else
                                                strPrintData = "-"
                                                fAl_Qhp2 = 0
                                            End If
                                        Case Else
                                            strPrintData = "-"
                                            fAl_Qhp2 = 0
                                    End Select
                                Else
                                    strPrintData = "-"
                                    fAl_Qhp2 = 0
                                End If
                            End If

                            i_HeadName = i_HeadName + 1
                            stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            If fAl_Qhp2 = 1.0 Then
                                Draw_String(g, font6_U, Brushes.Black, stringX, stringY6, strPrintData, 5)
                            Else
                                Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)
                            End If

                            ' --検討オプション
                            If mKankyou.nOptionON = 1 Then

                                ' --個別ユーザー入力応力リングの場合
                                If .nInpStress = 1 Then
                                    ' "★" marks a ring with entered stresses, and setting fJJAl
                                    ' makes the bottom-right footnote appear on this page. Rings
                                    ' with calculated stresses show "-". This cell exists only
                                    ' with the option on, at index 37.
                                    strPrintData = "★"
                                    fJJAl = True
                                Else
                                    strPrintData = "-"
                                End If
                                i_HeadName = i_HeadName + 1
                                stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                                Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)
                            End If
                        End If

                        '----------------------------------
                        ' 　判定
                        '              応力・無補強・総合
                        '----------------------------------

                        If mMuhokyou.fSetMuhokyou = True Then

                            ' --- 無補強ができる
                            If .fFusaiyou = True Then

                                ' nMuhoType values 0 to 4 each map to a fixed label. Value 3
                                ' prints "※", which the code's own note describes as possibly
                                ' unreinforced.
                                Select Case .nMuhoType
                                    Case 0
                                        strPrintData = "無補強"

                                    Case 1
                                        strPrintData = "在来"

                                    Case 2
                                        strPrintData = "不可"

                                    Case 3

                                        ' --無補強の可能性
                                        strPrintData = "※"

                                    Case 4
                                        strPrintData = "－"
                                End Select

                                ' 無補強判定
                                If .sMuho_NG <> "" Then
                                    ' --無補強の 補強の区分
                                    strPrintData = strPrintData & "・" & .sMuho_NG
                                Else
                                    ' Example: nMuhoType 0 with an empty sMuho_NG prints "無補強・OK",
                                    ' and nMuhoType 2 with an empty sMuho_NG prints "不可" alone. A
                                    ' non-empty sMuho_NG is appended after "・" to whichever label
                                    ' was chosen, and "・OK" is not added in that case.
                                    If strPrintData = "無補強" Then
                                        strPrintData = strPrintData & "・OK"
                                    End If
                                End If

                                ' --検討オプション
                                If mKankyou.nOptionON = 1 Then
                                    ' Before this step, i_HeadName is 37 with the option on, after
                                    ' the option cell, and 36 with it off. Adding one gives 38,
                                    ' the 7-wide overall cell, or 37, whose span to index 39
                                    ' covers the zero-width column 38 and the 14-wide column 39.
                                    i_HeadName = i_HeadName + 1
                                    stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                                Else
                                    i_HeadName = i_HeadName + 1
                                    stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 2)) / 2)
                                End If

                                Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)
                            Else
                                ' --- 応力のOK NGのみ出力 

                                ' --文字印刷 
                                strPrintData = .sHantei

                                ' --継手余長チェックがONだったら
                                If mTeki.nchkTugiteAlert = 1 And mTeki.nchkJJ_AL_Disp = 1 And .J11_JJ_AL = "JJ_AL" Then
                                    ' Example: sHantei "OK" with all three alert settings met
                                    ' becomes "OK,JJ_AL". The conditions use And, so all three are
                                    ' evaluated, and if any one is not met the text is left
                                    ' unchanged.
                                    strPrintData = strPrintData & ",JJ_AL"
                                End If

                                ' When Check_D_OK returns 1 or 2, nothing is added. Any other
                                ' result appends .d x 1000 as the hole diameter. Example: .d =
                                ' 0.15 appends " (孔径=150)".
                                Select Case Check_D_OK(.d, .isToku)
                                    Case 1, 2

                                    Case Else
                                        strPrintData = strPrintData & " (孔径=" & .d * 1000 & ")"
                                End Select

                                ' --検討オプション
                                If mKankyou.nOptionON = 1 Then
                                    ' The same index step as in the unreinforced branch places
                                    ' this verdict in the overall cell. All three verdict paths
                                    ' therefore end in the same cell.
                                    i_HeadName = i_HeadName + 1
                                    stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                                Else
                                    i_HeadName = i_HeadName + 1
                                    stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 2)) / 2)
                                End If
                                Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)
                            End If
                        Else
                            ' --応力判定のみ

                            ' --検討オプション
                            If mKankyou.nOptionON = 1 Then
                                ' When unreinforced checking is off, the cell is chosen first and
                                ' the text afterwards, because the OK case may draw two lines at
                                ' different heights in the same cell.
                                i_HeadName = i_HeadName + 1
                                stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 1)) / 2)
                            Else
                                i_HeadName = i_HeadName + 1
                                stringX = i_left + ((i_x_Pos(i_HeadName) + i_x_Pos(i_HeadName + 2)) / 2)
                            End If

                            ' Any sHantei other than exactly "OK" is printed as "NG", and that
                            ' includes an empty value.
                            If .sHantei <> "OK" Then

                                strPrintData = "NG"
                                Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)

                            Else

                                strPrintData = "OK"

                                ' --継手余長チェックがONだったら
                                If mTeki.nchkTugiteAlert = 1 And mTeki.nchkJJ_AL_Disp = 1 And .J11_JJ_AL = "JJ_AL" Then

                                    ' --OKと表示
                                    Draw_String(g, font6, Brushes.Black, stringX, stringY6 - Pmm(1), strPrintData, 5)

                                    ' --JJ_ALを表示
                                    strPrintData = "JJ_AL"
                                    ' "OK" is raised by Pmm(1) and "JJ_AL" is lowered by Pmm(0.6)
                                    ' from the row's middle so that both fit in one row. The cell
                                    ' is 7 wide with the option on and 14 wide with it off.
                                    Draw_String(g, font6, Brushes.Black, stringX, stringY6 + Pmm(0.6), strPrintData, 5)

                                Else
                                    Draw_String(g, font6, Brushes.Black, stringX, stringY6, strPrintData, 5)
                                End If
                            End If
                        End If

                    End With

                    ' --境界の線を引く 
                    x = i_left
                    ' Each ring's bottom rule spans the full margin width, from i_left to i_left +
                    ' i_width, and not just to the last column's edge.
                    x2 = i_left + i_width
                    ' This line is the bottom of row i_len, measured from Pmm(10) and not
                    ' Pmm(10.5). The text of each row therefore sits Pmm(0.5) lower than the ruled
                    ' lines.
                    y2 = i_top + Pmm(10) + i_height_2 * (2 + i_len)

                    e.Graphics.DrawLine(penB, x, y2, x2, y2)
                Next j

            End With
            ' After the last ring of a beam, the same bottom line is drawn again with the
            ' 1.5-width pen so that beams are visibly separated. It reuses x, x2 and y2 from the
            ' last row line drawn.
            e.Graphics.DrawLine(penBB, x, y2, x2, y2)
        Next i_k

        ' -------------------------------------------------------------------------------------------
        '   罫線　Ｙ座標
        ' -------------------------------------------------------------------------------------------
        y = i_top + Pmm(10) + i_height_2 * 2
        ' The vertical body lines run from the bottom of the header down by one row height per
        ' ring printed on this page.
        y2 = y + i_height_2 * i_len

        ' -------------------------------------------------------------------------------------------
        '   罫線(項目)作成
        ' -------------------------------------------------------------------------------------------
        j = 1
        ' The loop draws the right edges of columns 1 to 38 through all ring rows. With the option
        ' off, column 38's edge falls on column 37's edge, so no extra divider appears.
        Do
            x = i_left + Pmm(i_x_Col(j))
            e.Graphics.DrawLine(penB, x, y, x, y2)
            j = j + 1
        Loop Until j > 38

        ' -------------------------------------------------------------------------------------------
        '   罫線　
        ' -------------------------------------------------------------------------------------------
        If mKankyou.nOptionON = 1 Then
            x = i_left + Pmm(i_x_Col(38))
            e.Graphics.DrawLine(penB, x, y, x, y2)
        End If

        ' -------------------------------------------------------------------------------------------
        '   罫線　外枠
        ' -------------------------------------------------------------------------------------------
        Dim i_frame_height As Single

        ' The body frame is the height of the ring rows only. When no ring row was printed, i_len
        ' is zero and the frame has zero height.
        y = i_top + Pmm(10) + i_height_2 * 2
        x = i_left
        i_frame_height = y2 - y

        ' The body frame starts where the header frame ends, at Pmm(10) plus two row heights, so
        ' the two frames share an edge. Both frames use the thick pen and the margin width.
        e.Graphics.DrawRectangle(penBB, x, y, i_width, i_frame_height)

        ' *****************************************************
        ' *** 　　　　　計算書印刷部分終了　　　　　　　　　***
        ' *****************************************************
        ' --計算による判定文字印刷

        If mKankyou.nOptionON = 1 And mKankyou.nchkProviso = 0 Then

        Else

            ' The proviso is printed unless the option is on and nchkProviso is 0. It is
            ' right-aligned at the margin's right edge, two 9-point line heights below the margin
            ' top, so its position does not depend on the table rows.
            stringY = i_top + stringheight9 * 2
            strPrintData = "※検討書結果の採用は設計者にご確認下さい。"
            i_SizeData = e.Graphics.MeasureString(strPrintData, font8, 1000, strFormatKeisan)
            stringX = (i_left + i_width) - i_SizeData.Width
            e.Graphics.DrawString(strPrintData, font8, Brushes.Black, stringX, stringY)

        End If

        ' --個別応力の注記
        If fJJAl Then

            ' fJJAl is set only by a "★" cell on this page. The note therefore shows only on pages
            ' that hold at least one ring with entered stresses while the option is on.
            strPrintData = "★付きは個別応力リング、下線付き数値は個別応力値を示します。"

            i_SizeData = e.Graphics.MeasureString(strPrintData, font8, 1000, strFormatKeisan)
            stringX = (i_left + i_width) - i_SizeData.Width
            ' Each bottom text measures its own height and subtracts it from i_top + i_height, so
            ' the bottom of the text rests on the margin's bottom edge.
            stringY = (i_top + i_height) - i_SizeData.Height
            e.Graphics.DrawString(strPrintData, font8, Brushes.Black, stringX, stringY)

        End If

        ' --バージョン情報
        If mPrintList.n_chkVersion = 1 Then

            ' The version comes from Application.ProductVersion and is printed at the bottom left
            ' only when n_chkVersion = 1.
            strPrintData = String.Format("Ver. {0}", System.Windows.Forms.Application.ProductVersion.ToString())

            ' The version line shares that bottom edge with the footnote and the page number. It
            ' sits at the left margin, while the footnote is right-aligned and the page number is
            ' centred.
            i_SizeData = e.Graphics.MeasureString(strPrintData, font8, 1000, strFormatKeisan)
            stringX = i_left
            stringY = (i_top + i_height) - i_SizeData.Height
            e.Graphics.DrawString(strPrintData, font8, Brushes.Black, stringX, stringY)
        End If

        ' --頁数 -
        mPrin.MaxPageNo = mPrin.MaxPageNo + 1

        If mPrintList.n_chkPageNo = 1 Then

            ' NowPrintPage is increased before it is printed. Example: entering with NowPrintPage
            ' = 0 prints "- 1 -" and leaves 1 for the next page.
            mPrin.NowPrintPage = mPrin.NowPrintPage + 1
            strPrintData = "- " & CInt(mPrin.NowPrintPage) & " -"

            i_SizeData = e.Graphics.MeasureString(strPrintData, font9, 1000, strFormatKeisan)
            ' The page number is centred at the bottom of the margin, formatted as "- n -".
            stringX = (i_left + (i_width / 2)) - (i_SizeData.Width / 2)
            stringY = (i_top + i_height) - i_SizeData.Height
            e.Graphics.DrawString(strPrintData, font9, Brushes.Black, stringX, stringY)

        End If

        ' The pens, fonts and format are created again for each page and released here before the
        ' next page is set up.
        penB.Dispose()
        penBB.Dispose()
        penC.Dispose()
        font9.Dispose()
        font8.Dispose()
        font7.Dispose()
        font6.Dispose()
        font6_U.Dispose()
        strFormatKeisan.Dispose()

        ' --次に印刷する梁の設定
        If i_Hari_set < nHari Then
            ' Example: with i_Hari_set = 7 and nHari = 12, the next call starts at beam 8. With
            ' i_Hari_set = 12, the run is complete.
            mPrin.NowNo = i_Hari_set + 1
        Else
            mPrin.NowNo = -1
        End If

    End Sub

#End Region

End Class
