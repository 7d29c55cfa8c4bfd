' Renders two printed pages for the main form from PrintPageEventArgs: a quantity table and a
' study sheet, each with the same title block, proviso note, version line and page number. Both
' lay out rows at a pitch of the 9-point font height plus Pmm(1), and position everything from the
' margin bounds. Each render adds one to mPrin.MaxPageNo, and mPrin.NowNo carries state between
' calls. The quantity table resets NowNo to -1. The study sheet stores the next hari index when
' its blocks overflow the page, and -1 when they all fit. Set_mPDoc prepares mPDoc for one hari's
' ring list.
Imports System.Drawing.Printing

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Val reads only the leading number of the label, so "350Φ" gives 350. The header shows "-"
    ''' when mTeki.dd_600 is strictly below it. For example, with dd_600 = 300, every label from
    ''' 350Φ up becomes "-", while 300Φ still prints.
    ''' </summary>
    Friend Function max_Kei(ByVal str As String) As String
        If mTeki.dd_600 < Val(str) Then Return "-"
        Return str
    End Function
    ''' <summary>
    ''' Lays out a grid of 23 columns, each Pmm(12) wide, with column j centred at nw +
    ''' Pmm(12)*(j+0.5); column 2 therefore sits 2.5 widths right of the margin. Row 0 is the
    ''' header, and data row r is centred at nh + Pmm(10) + yAtai*(r+0.5). k3 counts the data rows
    ''' so the grid can be sized after all rows are drawn.
    ''' </summary>
    Private Sub Print_Suuryou(ByVal e As PrintPageEventArgs)
        Dim i As Short, g As Graphics = e.Graphics
        Dim t As Double, j As Integer, k As Short
        Dim w As Single, nw As Integer, nh As Integer, nWd As Integer, nHt As Integer
        Dim x1 As Single, x2 As Single, x3 As Single, y1 As Single
        Dim y0 As Single, s1 As String, s As String
        Dim Dn As System.Drawing.SizeF
        Dim nA As Single, yAtai As Single, y_0 As Single, y_1 As Single
        Dim k1 As Single, k2 As Single, k3 As Short

        Dim myPen As New Pen(Color.Black, 0.75)
        Dim myPen2 As New Pen(Color.Black, 1.5)
        Dim myPenG As New Pen(Color.Black, 0.5)
        Dim flo9 As New Font("MS UI Gothic", 9)
        Dim flo8 As New Font("MS UI Gothic", 8)
        Dim flo7 As New Font("MS UI Gothic", 7)
        Dim flo6 As New Font("MS UI Gothic", 6)
        Dim h9 As Single = flo9.GetHeight(e.Graphics)
        Dim h8 As Single = flo8.GetHeight(e.Graphics)
        Dim h7 As Single = flo7.GetHeight(e.Graphics)
        Dim h6 As Single = flo6.GetHeight(e.Graphics)
        Dim sF As StringFormat = New StringFormat()

        nw = e.MarginBounds.Left
        nh = e.MarginBounds.Top
        nWd = e.MarginBounds.Width
        nHt = e.MarginBounds.Height

        ' yAtai is the row pitch used for every table row and grid line below.
        yAtai = h9 + Pmm(1) : t = 1
        ' x2 is the underline position, one 9-point line below the top margin, shared by the title
        ' and the date.
        x1 = nh : y0 = x1 : x2 = nh + h9

        s = mInp.sProject
        Draw_Title_Bukken(e, s, flo9, nw, nh, myPen, h9)
        s = ("EGリング　数量表")
        Dn = e.Graphics.MeasureString(s, flo9, 1000, sF)
        ' Centres the title across the margin width and underlines exactly its measured width.
        x1 = nw + (nWd / 2) - (Dn.Width / 2) : x3 = nw + (nWd / 2) + (Dn.Width / 2)
        e.Graphics.DrawLine(myPen, x1, x2, x3, x2)
        w = x1 : e.Graphics.DrawString(s, flo9, Brushes.Black, w, y0)
        If mPrintList.n_chkDate = 1 Then
            s = "日付：" & DateTimePicker1.Text
            Dn = e.Graphics.MeasureString(s, flo9, 1000, sF)
            ' The date is right-aligned to the margin edge and gets its own underline on the same
            ' line as the title.
            x3 = nw + nWd : x1 = x3 - Dn.Width
            e.Graphics.DrawLine(myPen, x1, x2, x3, x2)
            w = x1 : e.Graphics.DrawString(s, flo9, Brushes.Black, w, y0)
        End If


        k3 = 0
        ' y0 is the vertical centre of header row 0.
        y0 = nh + Pmm(10) + yAtai / 2 : y_0 = nh + Pmm(10) : y_1 = y_0 + (yAtai - h8) / 2
        k1 = y_0 + (yAtai - h7) / 2 : k2 = y_0 + (yAtai - h6) / 2
        y0 = nh + Pmm(10) + yAtai / 2

        s = "階" : j = 0 : w = nw + Pmm(12) * (j + 0.5)
        Draw_String(g, flo7, Brushes.Black, w, y0, s, 5)

        s = "型式" : j = 1 : w = nw + Pmm(12) * (j + 0.5)
        Draw_String(g, flo7, Brushes.Black, w, y0, s, 5)

        ' Columns 2 to 19 take size labels passed through max_Kei, so sizes above mTeki.dd_600
        ' print as "-".
        s = max_Kei("100Φ") : j = 2 : w = nw + Pmm(12) * (j + 0.5)
        Draw_String(g, flo7, Brushes.Black, w, y0, s, 5)

        s = max_Kei("125Φ") : j = 3 : w = nw + Pmm(12) * (j + 0.5)
        Draw_String(g, flo7, Brushes.Black, w, y0, s, 5)

        s = max_Kei("150Φ") : j = 4 : w = nw + Pmm(12) * (j + 0.5)
        Draw_String(g, flo7, Brushes.Black, w, y0, s, 5)

        s = max_Kei("175Φ") : j = 5 : w = nw + Pmm(12) * (j + 0.5)
        Draw_String(g, flo7, Brushes.Black, w, y0, s, 5)

        s = max_Kei("200Φ") : j = 6 : w = nw + Pmm(12) * (j + 0.5)
        Draw_String(g, flo7, Brushes.Black, w, y0, s, 5)

        s = max_Kei("225Φ") : j = 7 : w = nw + Pmm(12) * (j + 0.5)
        Draw_String(g, flo7, Brushes.Black, w, y0, s, 5)

        s = max_Kei("250Φ") : j = 8 : w = nw + Pmm(12) * (j + 0.5)
        Draw_String(g, flo7, Brushes.Black, w, y0, s, 5)

        s = max_Kei("275Φ") : j = 9 : w = nw + Pmm(12) * (j + 0.5)
        Draw_String(g, flo7, Brushes.Black, w, y0, s, 5)

        s = max_Kei("300Φ") : j = 10 : w = nw + Pmm(12) * (j + 0.5)
        Draw_String(g, flo7, Brushes.Black, w, y0, s, 5)

        s = max_Kei("350Φ") : j = 11 : w = nw + Pmm(12) * (j + 0.5)
        Draw_String(g, flo7, Brushes.Black, w, y0, s, 5)

        s = max_Kei("400Φ") : j = 12 : w = nw + Pmm(12) * (j + 0.5)
        Draw_String(g, flo7, Brushes.Black, w, y0, s, 5)

        s = max_Kei("450Φ") : j = 13 : w = nw + Pmm(12) * (j + 0.5)
        Draw_String(g, flo7, Brushes.Black, w, y0, s, 5)

        s = max_Kei("500Φ") : j = 14 : w = nw + Pmm(12) * (j + 0.5)
        Draw_String(g, flo7, Brushes.Black, w, y0, s, 5)

        s = max_Kei("550Φ") : j = 15 : w = nw + Pmm(12) * (j + 0.5)
        Draw_String(g, flo7, Brushes.Black, w, y0, s, 5)

        s = max_Kei("600Φ") : j = 16 : w = nw + Pmm(12) * (j + 0.5)
        Draw_String(g, flo7, Brushes.Black, w, y0, s, 5)

        s = max_Kei("650Φ") : j = 17 : w = nw + Pmm(12) * (j + 0.5)
        Draw_String(g, flo7, Brushes.Black, w, y0, s, 5)

        s = max_Kei("700Φ") : j = 18 : w = nw + Pmm(12) * (j + 0.5)
        Draw_String(g, flo7, Brushes.Black, w, y0, s, 5)

        s = max_Kei("750Φ") : j = 19 : w = nw + Pmm(12) * (j + 0.5)
        Draw_String(g, flo7, Brushes.Black, w, y0, s, 5)

        ' Columns 20 and 21 get real headings only when IsSpecialOption returns 1; otherwise both
        ' show "-".
        If IsSpecialOption() = 1 Then
            s = "特注"
        Else
            s = "-"
        End If
        j = 20 : w = nw + Pmm(12) * (j + 0.5)
        Draw_String(g, flo7, Brushes.Black, w, y0, s, 5)

        If IsSpecialOption() = 1 Then
            s = "適用外"
        Else
            s = "-"
        End If
        j = 21 : w = nw + Pmm(12) * (j + 0.5)
        Draw_String(g, flo7, Brushes.Black, w, y0, s, 5)

        s = "合計" : j = 22 : w = nw + Pmm(12) * (j + 0.5)
        Draw_String(g, flo7, Brushes.Black, w, y0, s, 5)

        y0 = nh + Pmm(10) + Pmm(0.5)
        With mTotal
            ' Each floor yields up to three rows, one each for ZE, ZN and ZS. Index 0 of each
            ' array is the row total, and a row prints only when that total is positive. Entries 1
            ' to 19 go to column k+1 (columns 2 to 20), zero entries stay blank, and the total
            ' goes to column 22.
            For i = 1 To .nKai
                If .mKai(i).ZE(0) > 0 Then
                    k3 = k3 + 1 : y0 = nh + Pmm(10) + yAtai * (k3 + 0.5)
                    ' s1 keeps the floor label of the latest printed row; the 適用外 row further down
                    ' reuses it as its label.
                    s = .mKai(i).sKai : s1 = s
                    j = 0 : w = nw + Pmm(12) * (j + 0.5)
                    Draw_String(g, flo8, Brushes.Black, w, y0, s, 5)
                    s = "ZE" : j = 1 : w = nw + Pmm(12) * (j + 0.5)
                    Draw_String(g, flo7, Brushes.Black, w, y0, s, 5)
                    For k = 1 To 19
                        If .mKai(i).ZE(k) > 0 Then
                            s = .mKai(i).ZE(k) : j = k + 1
                            w = nw + Pmm(12) * (j + 0.5)
                            Draw_String(g, flo7, Brushes.Black, w, y0, s, 5)
                        End If
                    Next
                    s = .mKai(i).ZE(0) : j = 22
                    w = nw + Pmm(12) * (j + 0.5)
                    Draw_String(g, flo7, Brushes.Black, w, y0, s, 5)
                End If

                If .mKai(i).ZN(0) > 0 Then
                    k3 = k3 + 1 : y0 = nh + Pmm(10) + yAtai * (k3 + 0.5)
                    s = .mKai(i).sKai : s1 = s
                    j = 0 : w = nw + Pmm(12) * (j + 0.5)
                    Draw_String(g, flo8, Brushes.Black, w, y0, s, 5)
                    s = "ZN" : j = 1 : w = nw + Pmm(12) * (j + 0.5)
                    Draw_String(g, flo7, Brushes.Black, w, y0, s, 5)
                    For k = 1 To 19
                        If .mKai(i).ZN(k) > 0 Then
                            s = .mKai(i).ZN(k) : j = k + 1
                            w = nw + Pmm(12) * (j + 0.5)
                            Draw_String(g, flo7, Brushes.Black, w, y0, s, 5)
                        End If
                    Next
                    s = .mKai(i).ZN(0) : j = 22
                    w = nw + Pmm(12) * (j + 0.5)
                    Draw_String(g, flo7, Brushes.Black, w, y0, s, 5)
                End If

                If .mKai(i).ZS(0) > 0 Then
                    k3 = k3 + 1 : y0 = nh + Pmm(10) + yAtai * (k3 + 0.5)
                    s = .mKai(i).sKai : s1 = s
                    j = 0 : w = nw + Pmm(12) * (j + 0.5)
                    Draw_String(g, flo8, Brushes.Black, w, y0, s, 5)
                    s = "ZS" : j = 1 : w = nw + Pmm(12) * (j + 0.5)
                    Draw_String(g, flo8, Brushes.Black, w, y0, s, 5)
                    For k = 1 To 19
                        If .mKai(i).ZS(k) > 0 Then
                            s = .mKai(i).ZS(k) : j = k + 1
                            w = nw + Pmm(12) * (j + 0.5)
                            Draw_String(g, flo7, Brushes.Black, w, y0, s, 5)
                        End If
                    Next
                    s = .mKai(i).ZS(0) : j = 22
                    w = nw + Pmm(12) * (j + 0.5)
                    Draw_String(g, flo7, Brushes.Black, w, y0, s, 5)
                End If
            Next

        End With

        ' Special rows follow the floor rows only when the option is on. Each one shows floor,
        ' type and TC(20), and TC(20) is written both in column 20 and in total column 22.
        If IsSpecialOption() = 1 Then
            With mTotal
                If .nToku > 0 Then
                    Dim n1 As Short = .nToku
                    For i = 1 To n1
                        With .mToku(i)
                            k3 = k3 + 1
                            ' The thin separator lies on the top edge of the first special row,
                            ' splitting these rows from the floor rows above.
                            If i = 1 Then '初めのみ
                                x1 = nw : x3 = nw + nWd
                                y0 = nh + Pmm(10) + yAtai * k3
                                e.Graphics.DrawLine(myPenG, x1, y0, x3, y0)
                            End If
                            y0 = nh + Pmm(10) + yAtai * (k3 + 0.5)
                            s = .sKai
                            j = 0 : w = nw + Pmm(12) * (j + 0.5)
                            Draw_String(g, flo8, Brushes.Black, w, y0, s, 5)
                            s = .sKata
                            j = 1 : w = nw + Pmm(12) * (j + 0.5)
                            Draw_String(g, flo8, Brushes.Black, w, y0, s, 5)
                            s = .TC(20) : j = 20 : w = nw + Pmm(12) * (j + 0.5)
                            Draw_String(g, flo7, Brushes.Black, w, y0, s, 5)
                            j = 22 : w = nw + Pmm(12) * (j + 0.5)
                            Draw_String(g, flo7, Brushes.Black, w, y0, s, 5)
                        End With
                    Next
                End If
            End With
        End If

        With mTotal
            ' One extra row carries nTG, written in column 21 and repeated in total column 22.
            If .nTG > 0 Then
                k3 = k3 + 1 : y0 = nh + Pmm(10) + yAtai * (k3 + 0.5)
                s = s1
                j = 0 : w = nw + Pmm(12) * (j + 0.5)
                Draw_String(g, flo8, Brushes.Black, w, y0, s, 5)
                s = "適用外" : j = 1 : w = nw + Pmm(12) * (j + 0.5)
                Draw_String(g, flo8, Brushes.Black, w, y0, s, 5)

                y0 = nh + Pmm(10) + yAtai * (k3 + 0.5)
                s = .nTG : j = 21
                w = nw + Pmm(12) * (j + 0.5)
                Draw_String(g, flo7, Brushes.Black, w, y0, s, 5)
                j = 22 : w = nw + Pmm(12) * (j + 0.5)
                Draw_String(g, flo7, Brushes.Black, w, y0, s, 5)
            End If
        End With

        ' The grid is drawn last so it follows k3: a horizontal line at each row boundary, 22
        ' inner column lines, then a thick frame k3+1 rows tall that includes the header. With two
        ' data rows, the frame is 3*yAtai tall.
        x1 = nw : x3 = nw + nWd
        For i = 1 To k3
            y0 = nh + Pmm(10) + yAtai * i
            e.Graphics.DrawLine(myPen, x1, y0, x3, y0)
        Next
        y0 = nh + Pmm(10)
        y1 = nh + Pmm(10) + (k3 + 1) * yAtai
        For i = 1 To 22
            x1 = nw + Pmm(12 * i)
            e.Graphics.DrawLine(myPen, x1, y0, x1, y1)
        Next
        ' The frame width is the full margin width, so the last column stretches to the right
        ' margin rather than ending at a multiple of Pmm(12).
        x1 = nw : nA = nWd
        y0 = nh + Pmm(10) : y1 = (k3 + 1) * yAtai
        e.Graphics.DrawRectangle(myPen2, x1, y0, nA, y1)

        ' The proviso note is skipped only when the option is on and the proviso check is 0. In
        ' every other combination, it is printed right-aligned two lines below the top margin.
        If (mKankyou.nOptionON = 1) And (mKankyou.nchkProviso = 0) Then
        Else
            y0 = nh + h9 * 2
            s = "※検討書結果の採用は設計者にご確認下さい。"
            Dn = e.Graphics.MeasureString(s, flo8, 1000, sF)
            x1 = nw + nWd - Dn.Width
            e.Graphics.DrawString(s, flo8, Brushes.Black, x1, y0)
        End If

        If mPrintList.n_chkVersion = 1 Then
            s = String.Format("Ver. {0}", Application.ProductVersion.ToString)
            Dn = e.Graphics.MeasureString(s, flo8, 1000, sF)
            x1 = nw : y0 = nh + nHt - Dn.Height
            e.Graphics.DrawString(s, flo8, Brushes.Black, x1, y0)
        End If

        ' MaxPageNo counts every rendered page, while NowPrintPage advances only when page numbers
        ' are printed.
        mPrin.MaxPageNo = mPrin.MaxPageNo + 1
        If mPrintList.n_chkPageNo = 1 Then
            mPrin.NowPrintPage = mPrin.NowPrintPage + 1
            s = "- " & mPrin.NowPrintPage & " -"
            Dn = e.Graphics.MeasureString(s, flo9, 1000, sF)
            x1 = nw + (nWd / 2) - (Dn.Width / 2)
            y0 = nh + nHt - Dn.Height
            e.Graphics.DrawString(s, flo9, Brushes.Black, x1, y0)
        End If

        myPen.Dispose() : myPen2.Dispose() : myPenG.Dispose()
        flo9.Dispose() : flo8.Dispose() : flo7.Dispose() : flo6.Dispose()
        sF.Dispose()
        ' This page keeps no resume position; NowNo is reset to -1.
        mPrin.NowNo = -1
    End Sub

    ''' <summary>
    ''' Sets mPDoc for hari n. All three page counters start at 1, and both the check count and the
    ''' total equal its ring count. nCheckNo is resized while keeping its old contents, then filled
    ''' so nCheckNo(k) = k for k = 1 to nRing; index 0 is never written. With nRing = 0, the fill
    ''' loop does not run.
    ''' </summary>
    Private Sub Set_mPDoc(n As Integer)
        Dim k As Integer
        With mPDoc
            .npMQ = 1 : .nStartMQ = 1 : .nNowPageMQ = 1
            .nCheckNum = mHari(n).nRing : .nTotalMQ = mHari(n).nRing
            ReDim Preserve .nCheckNo(.nTotalMQ)
            For k = 1 To .nTotalMQ
                .nCheckNo(k) = k
            Next
        End With
    End Sub
    Public Sub Print_MQ_All___(e As Printing.PrintPageEventArgs, ByRef Now_PrintPage As Short)
    End Sub

    ''' <summary>
    ''' Draws as many hari blocks as fit one page, starting from mPrin.NowNo, and records where the
    ''' next page must resume. A block occupies nRing rows, but never fewer than MxRing.
    ''' </summary>
    Private Sub Print_Kentou(e As Printing.PrintPageEventArgs)
        Dim t As Double, nW As Integer, nh As Integer
        Dim w As Integer, h As Integer
        Dim Dn As System.Drawing.SizeF
        Dim z As Single, x2 As Single, x1 As Single
        Dim y0 As Single, k As Short, nHO As Short, cnt As Short
        Dim nY1 As Single, nX1 As Single, nX4 As Single, nX5 As Single
        Dim k2 As Short, k3 As Short
        Dim FGx(22) As Single, MinX(16) As Short
        Const nSikiri As Short = 39 'if nH>=40 then 開始番号は、手前の改ページ
        Const MxRing As Short = 3

        Dim myPen As New Pen(Color.Black, 0.75)
        Dim myPen2 As New Pen(Color.Black, 1.5)
        Dim myPenG As New Pen(Color.Black, 0.5)
        Dim flo9 As New Font("MS UI Gothic", 9)
        Dim flo8 As New Font("MS UI Gothic", 8)
        Dim flo7 As New Font("MS UI Gothic", 7)
        Dim flo6 As New Font("MS UI Gothic", 6)
        Dim h9 As Single = flo9.GetHeight(e.Graphics)
        Dim h8 As Single = flo8.GetHeight(e.Graphics)
        Dim h7 As Single = flo7.GetHeight(e.Graphics)
        Dim h6 As Single = flo6.GetHeight(e.Graphics)
        Dim sF As StringFormat = New StringFormat()

        ' FGx holds cumulative offsets, each entry being the previous one plus a column width. For
        ' example, FGx(3) = 8+8+14 = 30, FGx(8) = 107 and FGx(22) = 288.
        FGx(0) = 0
        FGx(1) = FGx(0) + 8
        FGx(2) = FGx(1) + 8
        FGx(3) = FGx(2) + 14
        FGx(4) = FGx(3) + 20
        FGx(5) = FGx(4) + 11
        FGx(6) = FGx(5) + 11
        FGx(7) = FGx(6) + 7
        FGx(8) = FGx(7) + 28
        FGx(9) = FGx(8) + 11
        FGx(10) = FGx(9) + 11
        FGx(11) = FGx(10) + 11
        FGx(12) = FGx(11) + 11
        FGx(13) = FGx(12) + 11
        FGx(14) = FGx(13) + 11
        FGx(15) = FGx(14) + 11
        FGx(16) = FGx(15) + 11
        FGx(17) = FGx(16) + 11
        FGx(18) = FGx(17) + 11
        FGx(19) = FGx(18) + 11
        FGx(20) = FGx(19) + 11
        FGx(21) = FGx(20) + 11
        FGx(22) = FGx(21) + 38

        nW = e.MarginBounds.Left
        nh = e.MarginBounds.Top
        w = e.MarginBounds.Width
        h = e.MarginBounds.Height

        Dim yAtai As Single
        Dim flg As Boolean, flgTitle As Boolean
        yAtai = h9 + Pmm(1) : t = 1
        Dim a As Single, nx As Single
        Dim yA3 As Single, yA2 As Single, yA1 As Single, s As String
        y0 = nh : x2 = nh + h9
        yA1 = y0 + (yAtai - h8) / 2
        yA2 = y0 + (yAtai - h7) / 2
        yA3 = y0 + (yAtai - h6) / 2
        s = mInp.sProject
        Draw_Title_Bukken(e, s, flo9, nW, nh, myPen, h9)
        s = "EGリング　検討書"
        Dn = e.Graphics.MeasureString(s, flo9, 1000, sF)
        x1 = nW + (w / 2 - Dn.Width / 2) : nx = nW + (w / 2 + Dn.Width / 2)
        e.Graphics.DrawLine(myPen, x1, x2, nx, x2)
        z = x1 : e.Graphics.DrawString(s, flo9, Brushes.Black, z, y0)
        If mPrintList.n_chkDate = 1 Then
            s = "日付：" & DateTimePicker1.Text
            Dn = e.Graphics.MeasureString(s, flo9, 1000, sF)
            nx = nW + w : x1 = nx - Dn.Width
            e.Graphics.DrawLine(myPen, x1, x2, nx, x2)
            z = x1 : e.Graphics.DrawString(s, flo9, Brushes.Black, z, y0)
        End If

        ' Index 0 uses the top of the table area, Pmm(10) below the margin. The hari blocks start
        ' two rows below it, as nY1 shows.
        Call Print_Syuusei_Hari(e, 0, myPen, myPen2, nW, nh + Pmm(10), yAtai, 2, flgTitle)

        cnt = 0 : y0 = nh + Pmm(10)
        yA1 = y0 + (yAtai - h8) / 2
        yA2 = y0 + (yAtai - h7) / 2
        yA3 = y0 + (yAtai - h6) / 2

        k2 = 0

        nHO = nHari
        ' The fit test adds the raw nRing, but the running total adds at least MxRing. Example,
        ' with rings 10, 2, 20, 10 from NowNo = 1: the totals are 10, then 13 (2 becomes 3), then
        ' 33. The fourth test gives 33+10 = 43 > 39, so nHO = 3. If every hari passes, nHO stays
        ' nHari.
        For k = mPrin.NowNo To nHari
            With mHari(k)
                If (k2 + .nRing) <= nSikiri Then
                    If .nRing < MxRing Then k2 = k2 + MxRing Else k2 = k2 + .nRing
                Else
                    nHO = k - 1 : Exit For
                End If
            End With
        Next
        ' k3 holds the height of the previous block, so it starts at 1 to place the first block on
        ' row 1.
        k2 = 0 : k3 = 1 '基本 1段に表示する縦数
        For k = mPrin.NowNo To nHO
            k2 = k2 + k3
            nX1 = nW
            ' Row k2 is counted below the two rows reserved under the table top. For the first
            ' block, k2 = 1, so nY1 = nh + Pmm(10) + 2*yAtai; a preceding 10-ring block moves the
            ' next one to k2 = 11.
            nY1 = nh + Pmm(10) + yAtai * 2 + yAtai * (k2 - 1)
            Call Print_Syuusei_Hari(e, k, myPen, myPen2, nX1, nY1, yAtai, 3, flg)
            y0 = nY1 + Pmm(0.5)
            yA1 = nY1 + (yAtai - h8) / 2 + yAtai : yA2 = yA1 + yAtai - Pmm(0.5)
            yA3 = yA1 - yAtai + Pmm(0.5)
            nX4 = nY1 + yAtai - h8 / 2 - Pmm(0.5)
            nX5 = nY1 + yAtai * 2 - h8 / 2 + Pmm(0.5)
            ' The next block begins after this block's height, which is at least MxRing rows even
            ' for zero, one or two rings.
            k3 = mHari(k).nRing
            If k3 < MxRing Then k3 = MxRing
        Next k
        ' Leaves one empty row after the last block; the NG note is placed there.
        k2 = k2 + k3 + 1

        If (mKankyou.nOptionON = 1) And (mKankyou.nchkProviso = 0) Then
        Else
            y0 = nh + h9 * 2
            s = "※検討書結果の採用は設計者にご確認下さい。"
            Dn = e.Graphics.MeasureString(s, flo8, 1000, sF)
            x1 = nW + w - Dn.Width
            e.Graphics.DrawString(s, flo8, Brushes.Black, x1, y0)
        End If

        y0 = nh + Pmm(10) + yAtai * k2 + Pmm(1)
        s = "※総合判定にNGがある場合は、「NG詳細」を参照してください。"
        Dn = e.Graphics.MeasureString(s, flo8, 1000, sF)
        a = nW + w - Dn.Width
        e.Graphics.DrawString(s, flo8, Brushes.Black, a, y0)

        ' The star legend is printed at the bottom right only when flg is True after the drawing
        ' calls.
        If flg = True Then
            s = "★付きは個別応力リングを示します。"
            Dn = e.Graphics.MeasureString(s, flo8, 1000, sF)
            nx = nW + w - Dn.Width : y0 = nh + h - Dn.Height
            e.Graphics.DrawString(s, flo8, Brushes.Black, nx, y0)
        End If

        If mPrintList.n_chkVersion = 1 Then
            s = String.Format("Ver. {0}", Application.ProductVersion.ToString)
            Dn = e.Graphics.MeasureString(s, flo8, 1000, sF)
            nx = nW : y0 = nh + h - Dn.Height
            e.Graphics.DrawString(s, flo8, Brushes.Black, nx, y0)
        End If

        mPrin.MaxPageNo = mPrin.MaxPageNo + 1
        If mPrintList.n_chkPageNo = 1 Then
            mPrin.NowPrintPage = mPrin.NowPrintPage + 1
            s = "- " & mPrin.NowPrintPage & " -"
            Dn = e.Graphics.MeasureString(s, flo9, 1000, sF)
            nx = nW + (w / 2) - (Dn.Width / 2) : y0 = nh + h - Dn.Height
            e.Graphics.DrawString(s, flo9, Brushes.Black, nx, y0)
        End If

        myPen.Dispose() : myPen2.Dispose() : myPenG.Dispose()
        flo9.Dispose() : flo8.Dispose() : flo7.Dispose() : flo6.Dispose()
        sF.Dispose()

        ' When blocks were cut off, the next call resumes at the first hari not drawn (4 in the
        ' example above). Once the last hari is drawn, NowNo becomes -1.
        If nHO < nHari Then
            mPrin.NowNo = nHO + 1
        Else
            mPrin.NowNo = -1
        End If
    End Sub
End Class
