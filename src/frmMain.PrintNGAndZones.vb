' Draws three printed blocks onto a print page's Graphics: a table of NG items with their kind and
' remedy text, a framed table of allowable Lh' and E ranges for each model in one beam's zones,
' and a beam-section panel with a note. Each routine builds its own fonts and StringFormat and
' disposes of them before returning. Each routine centres text in fixed columns by measuring it
' and offsetting from a column midpoint passed through Pmm. Print_NGList reads mNGList and mTeki
' and updates the page counters on mPrin. The two Print_Syuusei routines take their pens, origin
' and row pitch from the caller and read the mHari entry chosen by mPrin_NowNo.
Option Strict Off
Option Explicit On
Imports System.Text
Imports System.Drawing.Printing

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Lays out one page in this order: project title, a centred underlined heading, an optional
    ''' right-aligned date, a header row Pmm(10) below the top margin, one row for each qualifying
    ''' mNGList entry, and then the grid drawn over the finished rows. It never sets e.HasMorePages,
    ''' so every qualifying row goes on this single page.
    ''' </summary>
    Private Sub Print_NGList(ByVal e As PrintPageEventArgs)
        Dim x1, y1, x2, y2 As Integer
        Dim tPage As Double '印刷ページ

        Dim tX1, tY1, tX2, tY2, StrWidth As Single
        Dim tStr As String
        Dim tSF As SizeF

        Dim vMargin(3) As Single

        Dim tpy, tpy1, tpy2, tpy3 As Single
        Dim i As Short
        Dim px, py As Single
        Dim tRow As Short
        Dim tRowPitch As Single

        ' Column boundaries are cumulative offsets: the sign column spans 0–20, the type column
        ' 20–50 and the remedy column starts at 50. The header widths 20, 30 and 100 below are
        ' centred against these starts.
        vMargin(0) = 0
        vMargin(1) = vMargin(0) + 20
        vMargin(2) = vMargin(1) + 30
        vMargin(3) = vMargin(2) + 220


        '位置座標計算

        x1 = e.MarginBounds.Left   '有効エリアの左座標
        y1 = e.MarginBounds.Top    '有効エリアの上座標
        x2 = e.MarginBounds.Width  '有効エリアの幅
        y2 = e.MarginBounds.Height  '有効エリアの高さ


        Dim tPen As New Pen(Color.Black, 0.75)
        Dim tPen2 As New Pen(Color.Black, 1.5)
        Dim tPen3 As New Pen(Color.Black, 0.5)

        Dim tFont11 As New Font("MS UI Gothic", 9)
        Dim tFont10 As New Font("MS UI Gothic", 8)
        Dim tFont9 As New Font("MS UI Gothic", 7)
        Dim tFont8 As New Font("MS UI Gothic", 6)


        Dim tHei11 = tFont11.GetHeight(e.Graphics)
        Dim tHei10 = tFont10.GetHeight(e.Graphics)
        Dim tHei9 = tFont9.GetHeight(e.Graphics)
        Dim tHei8 = tFont8.GetHeight(e.Graphics)

        Dim sf As New StringFormat

        ' A single pitch, the 9pt line height plus Pmm(1), is shared by the text rows and the grid
        ' lines, so ruled lines and text stay aligned.
        tRowPitch = tHei11 + Pmm(1)

        '---ページ1
        tPage = 1


        tY1 = y1

        tY2 = y1 + tHei11
        tpy = tY1
        ' Each smaller font is centred vertically in a row by half the leftover space, (pitch −
        ' font height) / 2.
        tpy1 = tpy + (tRowPitch - tHei10) / 2
        tpy2 = tpy + (tRowPitch - tHei9) / 2
        tpy3 = tpy + (tRowPitch - tHei8) / 2


        '案件名

        tStr = mInp.sProject
        Draw_Title_Bukken(e, tStr, tFont11, x1, y1, tPen, tHei11)

        'タイトル
        tStr = "EGリング　NG詳細"
        ' Centring example: with a margin left of 100, a width of 700 and a text width of 120, tX1
        ' = 100 + 350 − 60 = 390 and tX2 = 510. The underline is drawn at tY2, the bottom of a 9pt
        ' line.
        tSF = e.Graphics.MeasureString(tStr, tFont11, 1000, sf)
        tX1 = x1 + x2 / 2 - tSF.Width / 2
        tX2 = x1 + x2 / 2 + tSF.Width / 2
        e.Graphics.DrawLine(tPen, tX1, tY2, tX2, tY2)
        px = tX1
        e.Graphics.DrawString(tStr, tFont11, Brushes.Black, px, tpy)

        ' The date is right-aligned to the right edge of the margin area and underlined like the
        ' heading.
        If mPrintList.n_chkDate = 1 Then
            tStr = "日付：" & DateTimePicker1.Text
            tSF = e.Graphics.MeasureString(tStr, tFont11, 1000, sf)
            tX2 = x1 + e.MarginBounds.Width
            tX1 = tX2 - tSF.Width
            e.Graphics.DrawLine(tPen, tX1, tY2, tX2, tY2)
            px = tX1
            e.Graphics.DrawString(tStr, tFont11, Brushes.Black, px, tpy)
        End If

        tRow = 0

        'タイトル行

        tpy = y1 + Pmm(10)
        '-------------

        tY1 = y1 + Pmm(10)
        tpy1 = tY1 + (tRowPitch - tHei10) / 2
        tpy2 = tY1 + (tRowPitch - tHei9) / 2
        tpy3 = tY1 + (tRowPitch - tHei8) / 2


        ' The AL wording appears only when both alert flags are 1. This is the same condition that
        ' lets nFlag = 3 rows through below, so the header matches the rows shown.
        If (mTeki.nchkTugiteAlert = 1 And mTeki.nchkJJ_AL_Disp = 1) Then
            tStr = "NG・AL記号"
        Else
            tStr = "NG記号"
        End If
        StrWidth = 20
        tSF = e.Graphics.MeasureString(tStr, tFont9, 1000, sf)
        ' Header labels are centred: column start plus half its width, minus half the measured
        ' text width.
        px = x1 + Pmm(StrWidth / 2) - tSF.Width / 2
        e.Graphics.DrawString(tStr, tFont9, Brushes.Black, px, tpy2)


        If (mTeki.nchkTugiteAlert = 1 And mTeki.nchkJJ_AL_Disp = 1) Then
            tStr = "NG・AL種類"
        Else
            tStr = "NG種類"
        End If
        StrWidth = 30
        tSF = e.Graphics.MeasureString(tStr, tFont9, 1000, sf)
        px = x1 + Pmm(vMargin(1) + StrWidth / 2) - tSF.Width / 2
        e.Graphics.DrawString(tStr, tFont9, Brushes.Black, px, tpy2)

        tStr = "対応方法"
        StrWidth = 100
        tSF = e.Graphics.MeasureString(tStr, tFont9, 1000, sf)
        px = x1 + Pmm(vMargin(2) + StrWidth / 2) - tSF.Width / 2
        e.Graphics.DrawString(tStr, tFont9, Brushes.Black, px, tpy2)


        'データ
        For i = 1 To nNGList
            With mNGList(i)
                ' The row filter accepts nFlag 1 always, nFlag 2 only when nchkSaidaiMu = 1, and
                ' nFlag 3 only when both alert flags are 1. Any other flag is skipped. tRow counts
                ' printed rows rather than list indexes, so skipped entries leave no gaps.
                If .nFlag = 1 Or (.nFlag = 2 And mTeki.nchkSaidaiMu = 1) Or (.nFlag = 3 And (mTeki.nchkTugiteAlert = 1 And mTeki.nchkJJ_AL_Disp = 1)) Then
                    tRow += 1
                    tpy += tRowPitch

                    ' Row tRow sits tRow pitches below the header top, so the first data row lies
                    ' directly under the header row.
                    tY1 = y1 + Pmm(10) + tRowPitch * tRow
                    tpy1 = tY1 + (tRowPitch - tHei10) / 2
                    tpy2 = tY1 + (tRowPitch - tHei9) / 2
                    tpy3 = tY1 + (tRowPitch - tHei8) / 2

                    tStr = .sNG_Sign
                    StrWidth = 30
                    tSF = e.Graphics.MeasureString(tStr, tFont10, 1000, sf)
                    ' Data cells are left-aligned Pmm(2) inside their column instead of being
                    ' centred like the headers.
                    px = x1 + Pmm(2)
                    e.Graphics.DrawString(tStr, tFont10, Brushes.Black, px, tpy1)

                    tStr = .sNG_Type
                    StrWidth = 30
                    tSF = e.Graphics.MeasureString(tStr, tFont10, 1000, sf)
                    px = x1 + Pmm(vMargin(1) + 2)
                    e.Graphics.DrawString(tStr, tFont10, Brushes.Black, px, tpy1)


                    tStr = .sNG


                    ' Replaces the &N1& and &N2& placeholders in the remedy text with values from
                    ' mTeki that depend on the NG sign. For example, LHK_NG with nSoseiN = 3 fills
                    ' in 3 and 4. Signs not listed print sNG unchanged.
                    Select Case .sNG_Sign
                        Case "LHK_NG"
                            'LHK_NG	検討書の「△△△△より∴100～?mmは閉鎖候補」を表示
                            'ただし、「∴」内に現ヘッダ型式の「∴」を置き換えて（例：W1閉の「E∴H材」を「E1L1材」に置き換えて）表示

                            Dim sb As New StringBuilder(tStr)
                            sb.Replace("&N1&", mTeki.nSoseiN)
                            sb.Replace("&N2&", mTeki.nSoseiN + 1)
                            tStr = sb.ToString

                        Case "PP_NG"
                            'PP_NG	検討書の「偏平部寸法LD2=?mmとし、△寸法を30mm以上程度として下さい。」を表示
                            Dim sb As New StringBuilder(tStr)
                            sb.Replace("&N1&", mTeki.dPP_30)
                            tStr = sb.ToString
                        Case "JJ_NG"
                            'JJ_NG	検討書の「△△技術通知改正のため、再検討が望ましいです。」を表示
                            Dim sb As New StringBuilder(tStr)
                            sb.Replace("&N1&", mTeki.dTugiteAlert)
                            tStr = sb.ToString

                    End Select
                    StrWidth = 30
                    tSF = e.Graphics.MeasureString(tStr, tFont10, 1000, sf)
                    px = x1 + Pmm(vMargin(2) + 2)
                    e.Graphics.DrawString(tStr, tFont10, Brushes.Black, px, tpy1)

                End If

            End With
        Next

        '----------------------------
        'タイトル行罫線

        tX1 = x1
        tX2 = x1 + e.MarginBounds.Width

        ' Draws one horizontal line under the header and under each data row except the last,
        ' whose bottom edge comes from the frame. With zero rows this draws nothing, and the frame
        ' still outlines the header.
        For i = 1 To tRow
            tY1 = y1 + Pmm(10) + tRowPitch * i
            e.Graphics.DrawLine(tPen, tX1, tY1, tX2, tY1)
        Next


        tY1 = y1 + Pmm(10)
        ' The vertical dividers run from the header top through all rows, a height of (tRow + 1)
        ' pitches.
        tY2 = y1 + Pmm(10) + (tRow + 1) * tRowPitch

        tX1 = x1 + Pmm(vMargin(1))
        e.Graphics.DrawLine(tPen, tX1, tY1, tX1, tY2)
        tX1 = x1 + Pmm(vMargin(2))
        e.Graphics.DrawLine(tPen, tX1, tY1, tX1, tY2)

        ' DrawRectangle takes a width and a height, so tX2 and tY2 hold sizes here rather than the
        ' corner coordinates they held above.
        tX1 = x1
        tX2 = e.MarginBounds.Width
        tY1 = y1 + Pmm(10)
        tY2 = (tRow + 1) * tRowPitch
        e.Graphics.DrawRectangle(tPen2, tX1, tY1, tX2, tY2)

        '------------------------

        'オプション標準時（※検討書結果の採用は設計者にご確認下さい。）を印字

        If (mKankyou.nOptionON = 1 And mKankyou.nchkProviso = 0) Then

        Else
            ' The proviso note is skipped only when option mode is on and the proviso check is
            ' off. It is placed two 9pt line heights below the top and right-aligned to the
            ' margin.
            tpy = y1 + tHei11 * 2

            tStr = "※検討書結果の採用は設計者にご確認下さい。"
            tSF = e.Graphics.MeasureString(tStr, tFont10, 1000, sf)
            px = x1 + e.MarginBounds.Width - tSF.Width
            e.Graphics.DrawString(tStr, tFont10, Brushes.Black, px, tpy)


        End If


        'Ver
        If mPrintList.n_chkVersion = 1 Then

            ' The version string comes from Application.ProductVersion and sits at the bottom-left
            ' of the margin area.
            tStr = String.Format("Ver. {0}", System.Windows.Forms.Application.ProductVersion.ToString)
            tSF = e.Graphics.MeasureString(tStr, tFont10, 1000, sf)
            px = x1
            py = y1 + e.MarginBounds.Height - tSF.Height
            e.Graphics.DrawString(tStr, tFont10, Brushes.Black, px, py)
        End If


        '◆印字できたら、ページをカウントアップ
        mPrin.MaxPageNo += 1

        'ページ番号
        If mPrintList.n_chkPageNo = 1 Then
            ' MaxPageNo advances each time this page is drawn, but NowPrintPage advances only when
            ' page numbers are printed. The number is centred at the bottom of the margin area.
            mPrin.NowPrintPage += 1
            tStr = "- " & mPrin.NowPrintPage & " -"
            tSF = e.Graphics.MeasureString(tStr, tFont11, 1000, sf)
            px = x1 + e.MarginBounds.Width / 2 - tSF.Width / 2
            py = y1 + e.MarginBounds.Height - tSF.Height
            e.Graphics.DrawString(tStr, tFont11, Brushes.Black, px, py)
        End If


        ' Pens, fonts and the StringFormat are created on each call, so they are released here
        ' before mPrin.NowNo is set to -1.
        tPen.Dispose()
        tPen2.Dispose()
        tPen3.Dispose()
        tFont11.Dispose()
        tFont10.Dispose()
        tFont9.Dispose()
        tFont8.Dispose()

        sf.Dispose()

        mPrin.NowNo = -1 '登録しとく

    End Sub

    ''' <summary>
    ''' Fills a column block that starts 208 units across from orgX: a title row, a header row, then
    ''' one or two lines for each zone tRingDev(n1..n2) of mHari(mPrin_NowNo). The frame is 34
    ''' pitches tall, and a second 8-pitch box sits directly under it. The caller supplies both
    ''' pens, so they are not disposed here.
    ''' </summary>
    Public Sub Print_Syuusei_Zone(ByVal e As PrintPageEventArgs, ByVal mPrin_NowNo As Short, ByVal p1 As Pen, ByVal p2 As Pen, ByVal orgX As Integer, ByVal orgY As Integer, ByVal tRowPitch As Single, ByVal tRingDev() As Short, ByVal n1 As Short, ByVal n2 As Short, ByVal fPageZ2 As Boolean)

        Dim tY1, tTitleY, tX2, tY2 As Single
        Dim tpx, tpy, tpx1, tpx2, tpx4, tpy1, tpy2, tpy3, tpy_2, tpy1_5, Kei As Single
        Dim i As Short
        Dim tStr As String
        Dim tStrL1 As String = ""
        Dim tStrLh1_5 As String = ""


        Dim fLhDiv As Short
        Dim tSF As SizeF
        Dim sf As New StringFormat

        Dim tFont11 As New Font("MS UI Gothic", 9)
        Dim tFont10 As New Font("MS UI Gothic", 8)
        Dim tFont9 As New Font("MS UI Gothic", 7)
        Dim tFont8 As New Font("MS UI Gothic", 6)

        Dim tHei11 = tFont11.GetHeight(e.Graphics)
        Dim tHei10 = tFont10.GetHeight(e.Graphics)
        Dim tHei9 = tFont9.GetHeight(e.Graphics)
        Dim tHei8 = tFont8.GetHeight(e.Graphics)

        Dim vMargin(3) As Single

        ' Column spans: model 208–219 (width 11), Lh' 219–259 (width 40), E 259–277 (width 18).
        ' The Kei widths used below match these spans.
        vMargin(0) = 208
        vMargin(1) = vMargin(0) + 11
        vMargin(2) = vMargin(1) + 40
        vMargin(3) = vMargin(2) + 18

        '1ページ目
        tY1 = orgY + Pmm(10)

        ' Text, zone rows and column dividers are drawn only when n_chkSHani = 1. The header rules
        ' and both outer boxes are drawn either way.
        If mPrintList.n_chkSHani = 1 Then

            tTitleY = tY1 + Pmm(0.5)

            tY2 = tTitleY + (tHei11 - tHei10) / 2
            tpy2 = tTitleY + (tHei11 - tHei9) / 2
            Dim tpy4 = tTitleY + (tHei11 - tHei8) / 2

            tStr = "型式毎の設置可能一覧表"

            tStr = "型式毎の設置可能一覧表（Eは中央断面、塑性化領域外）"
            Kei = vMargin(3) - vMargin(0)
            tSF = e.Graphics.MeasureString(tStr, tFont9, 1000, sf)
            tpx = orgX + Pmm(vMargin(0) + Kei / 2) - tSF.Width / 2
            e.Graphics.DrawString(tStr, tFont9, Brushes.Black, tpx, tpy2)

            If fPageZ2 Then

                ' On a split zone page, the npType groups 7, 8, 17, 18 and 9, 10, 19, 20 choose
                ' the part suffix, which is drawn from the start of the E column on the title row.
                Select Case mPDoc.npType
                    Case 7, 8, 17, 18
                        tStr = "（その1）"
                    Case 9, 10, 19, 20
                        tStr = "（その2）"
                End Select

                tpx = orgX + Pmm(vMargin(2))
                e.Graphics.DrawString(tStr, tFont9, Brushes.Black, tpx, tpy2)
            End If

            '----------
            tStr = "型式"
            Kei = 11
            tSF = e.Graphics.MeasureString(tStr, tFont9, 1000, sf)
            tpx = orgX + Pmm(vMargin(0) + Kei / 2) - tSF.Width / 2
            ' Column headers go one pitch below the title text.
            e.Graphics.DrawString(tStr, tFont9, Brushes.Black, tpx, tpy2 + tRowPitch)


            tStr = "Lh'"
            Kei = 40
            tSF = e.Graphics.MeasureString(tStr, tFont9, 1000, sf)
            tpx = orgX + Pmm(vMargin(1) + Kei / 2) - tSF.Width / 2
            e.Graphics.DrawString(tStr, tFont9, Brushes.Black, tpx, tpy2 + tRowPitch)

            tStr = "E"
            Kei = 18
            tSF = e.Graphics.MeasureString(tStr, tFont9, 1000, sf)
            tpx = orgX + Pmm(vMargin(2) + Kei / 2) - tSF.Width / 2
            e.Graphics.DrawString(tStr, tFont9, Brushes.Black, tpx, tpy2 + tRowPitch)

            tpx1 = orgX + Pmm(vMargin(0))
            tpx2 = orgX + Pmm(vMargin(1))
            Dim tpx3 = orgX + Pmm(vMargin(2))
            tpx4 = orgX + Pmm(vMargin(3))

            ' nn counts printed lines rather than zones. A two-line zone bumps it once more, so
            ' the next zone starts below both lines.
            Dim nn As Short = 0

            For i = n1 To n2


                With mHari(mPrin_NowNo).mZone(tRingDev(i))
                    nn += 1

                    ' For nn = 1, tpy = tY1 + 3 pitches, the bottom of the first data line under
                    ' the title and header rows. tpy1 is that line's top plus Pmm(0.5) and the 8pt
                    ' centring offset.
                    tpy = tY1 + tRowPitch * 2 + tRowPitch * nn
                    tpy1_5 = tpy

                    tpy1 = tY1 + tRowPitch * (nn + 1) + Pmm(0.5) + (tHei11 - tHei10) / 2
                    tpy2 = tpy1
                    tpy_2 = tpy1

                    If .nNG = 0 Then
                        Select Case .fDev

                            ' A zone with fDev = 2 takes two lines: Lh3–Lh4 on the first line and
                            ' Lh1–Lh2 plus Lh5–Lh6 on the second. Model and E are shifted down
                            ' half a pitch so they sit centred across both lines, and the zone's
                            ' separator moves to the bottom of the second line.
                            Case 2 'L1貫通の場合 L1の下に上限下限が混在する可能性有り

                                fLhDiv = 1

                                tpy2 += tRowPitch / 2
                                tpy_2 = tY1 + tRowPitch * (nn + 1) + Pmm(0.5) + (tHei11 - tHei10) / 2

                                tpy3 = tpy_2 + tRowPitch
                                nn += 1

                                tpy1_5 = tY1 + tRowPitch * 2 + tRowPitch * nn



                                ' Values are scaled by 1000, with the lower bound rounded up and
                                ' the upper bound rounded down, so the printed range stays inside
                                ' the computed one. For example, 1.2345 and 2.5678 print as
                                ' [1,235～2,567].
                                tStrL1 = "[" & Format(Math.Ceiling(.dLh3 * 1000), "#,###") & "～" & Format(Math.Floor(.dLh4 * 1000), "#,###") & "]"

                                tStrLh1_5 = "[" & Format(Math.Ceiling(.dLh1 * 1000), "#,###") & "～" & Format(Math.Floor(.dLh2 * 1000), "#,###") & "] [" & Format(Math.Ceiling(.dLh5 * 1000), "#,###") & "～" & Format(Math.Floor(.dLh6 * 1000), "#,###") & "]"

                            Case 1

                                fLhDiv = 0

                                ' With fDev = 1, two ranges share a single line.
                                tStrL1 = "[" & Format(Math.Ceiling(.dLh1 * 1000), "#,###") & "～" & Format(Math.Floor(.dLh2 * 1000), "#,###") & "] " & _
                                        "[" & Format(Math.Ceiling(.dLh3 * 1000), "#,###") & "～" & Format(Math.Floor(.dLh4 * 1000), "#,###") & "]"
                            Case 0

                                fLhDiv = 0
                                tStrL1 = "[" & Format(Math.Ceiling(.dLh1 * 1000), "#,###") & "～" & Format(Math.Floor(.dLh2 * 1000), "#,###") & "]"
                        End Select
                    Else

                        ' An NG zone shows ---- in both the Lh' and E columns and always uses one
                        ' line.
                        fLhDiv = 0
                        tStrL1 = "----"
                    End If

                    ' sKatasiki is indexed by the same zone number as mZone, so the model name
                    ' matches the zone's ranges.
                    tStr = sKatasiki(tRingDev(i))
                    Kei = 11
                    tSF = e.Graphics.MeasureString(tStr, tFont9, 1000, sf)
                    tpx = orgX + Pmm(vMargin(0) + Kei / 2) - tSF.Width / 2
                    e.Graphics.DrawString(tStr, tFont9, Brushes.Black, tpx, tpy2)


                    Kei = 40
                    tSF = e.Graphics.MeasureString(tStrL1, tFont9, 1000, sf)
                    tpx = orgX + Pmm(vMargin(1) + Kei / 2) - tSF.Width / 2
                    e.Graphics.DrawString(tStrL1, tFont9, Brushes.Black, tpx, tpy_2)

                    If fLhDiv = 1 Then
                        Kei = 40
                        tSF = e.Graphics.MeasureString(tStrLh1_5, tFont9, 1000, sf)
                        tpx = orgX + Pmm(vMargin(1) + Kei / 2) - tSF.Width / 2
                        e.Graphics.DrawString(tStrLh1_5, tFont9, Brushes.Black, tpx, tpy3)
                    End If


                    If .nNG = 0 Then
                        tStr = "[" & Format(Math.Ceiling(.dE1 * 1000), "#,###") & "～" & Format(Math.Floor(.dE2 * 1000), "#,###") & "]"
                    Else
                        tStr = "----"
                    End If

                    Kei = 18
                    tSF = e.Graphics.MeasureString(tStr, tFont9, 1000, sf)
                    tpx = orgX + Pmm(vMargin(2) + Kei / 2) - tSF.Width / 2
                    e.Graphics.DrawString(tStr, tFont9, Brushes.Black, tpx, tpy2)

                    ' For two-line zones, a short rule across only the Lh' column separates its
                    ' two range lines.
                    If fLhDiv = 1 Then e.Graphics.DrawLine(p1, tpx2, tpy, tpx3, tpy)


                    ' A full-width rule closes each zone's block at tpy1_5.
                    e.Graphics.DrawLine(p1, tpx1, tpy1_5, tpx4, tpy1_5)


                End With

            Next

        End If


        '罫線描画

        '-----------
        'タイトル行下の線

        tpy1_5 = tY1 + tRowPitch * 1
        ' The rule under the title uses p1, and the rule under the column headers uses p2.
        e.Graphics.DrawLine(p1, tpx1, tpy1_5, tpx4, tpy1_5)

        tpy1_5 = tY1 + tRowPitch * 2
        e.Graphics.DrawLine(p2, tpx1, tpy1_5, tpx4, tpy1_5)

        '枠

        tpy = tY1
        If mPrintList.n_chkSHani = 1 Then
            ' Column dividers start below the title row and run to the 34th pitch, the bottom of
            ' the main frame.
            tpy1_5 = tY1 + tRowPitch * 34

            tpx = orgX + Pmm(vMargin(1))
            e.Graphics.DrawLine(p1, tpx, tpy + tRowPitch, tpx, tpy1_5)
            tpx = orgX + Pmm(vMargin(2))
            e.Graphics.DrawLine(p1, tpx, tpy + tRowPitch, tpx, tpy1_5)

        End If

        tpx = orgX + Pmm(vMargin(0))
        ' The frame width is the span from the model column to the end of the E column, converted
        ' by Pmm.
        tX2 = Pmm(vMargin(3) - vMargin(0))
        tY2 = tRowPitch * 34
        e.Graphics.DrawRectangle(p2, tpx, tpy, tX2, tY2)


        tpy = tY1 + tRowPitch * 34
        tY2 = tRowPitch * 8
        ' The second box starts where the main frame ends and has the same width, with a height of
        ' 8 pitches.
        e.Graphics.DrawRectangle(p2, tpx, tpy, tX2, tY2)

        tFont11.Dispose()
        tFont10.Dispose()
        tFont9.Dispose()
        tFont8.Dispose()
        sf.Dispose()


    End Sub


    ''' <summary>
    ''' Writes a caption at tX1, tY1, has Draw_Sec draw the beam section in a box Pmm(44) wide and 7
    ''' pitches tall starting one pitch lower and Pmm(3) to the left, and then writes a five-line
    ''' note. The tX2 and tY2 arguments are overwritten before use.
    ''' </summary>
    Public Sub Print_Syuusei_Sec(ByVal e As PrintPageEventArgs, ByVal mPrin_NowNo As Short, ByVal p1 As Pen, ByVal p2 As Pen, ByVal tX1 As Single, ByVal tY1 As Single, ByVal tX2 As Single, ByVal tY2 As Single, ByVal tRowPitch As Single)

        Dim tpx, tpy As Single 'ピクセル
        Dim tStr As String
        Dim tSF As SizeF
        Dim sf As New StringFormat

        Dim tFont11 As New Font("MS UI Gothic", 9)
        Dim tFont10 As New Font("MS UI Gothic", 8)
        Dim tFont9 As New Font("MS UI Gothic", 7)
        Dim tFont8 As New Font("MS UI Gothic", 6)

        Dim tHei11 = tFont11.GetHeight(e.Graphics)
        Dim tHei10 = tFont10.GetHeight(e.Graphics)
        Dim tHei9 = tFont9.GetHeight(e.Graphics)
        Dim tHei8 = tFont8.GetHeight(e.Graphics)

        With mHari(mPrin_NowNo)

            tStr = "梁断面図"
            tSF = e.Graphics.MeasureString(tStr, tFont10, 1000, sf)
            tpx = tX1 + Pmm(0.5)
            tpy = tY1
            e.Graphics.DrawString(tStr, tFont10, Brushes.Black, tpx, tpy + Pmm(0.5))

            tpx = tX1 - Pmm(3)

            tpy = tY1 + tRowPitch
            tX2 = Pmm(44)
            tY2 = tRowPitch * 7

            Draw_Sec(mPrin_NowNo, e, tpx, tpy, tX2, tY2)

            ' fDiffH is set to -1 on the mHari entry just before the test, so the note block
            ' always runs and the entry keeps -1 afterwards.
            .fDiffH = -1
            If .fDiffH < 0 Then

                tStr = "※型式毎の設置可能一覧表のEの範囲は、"
                ' The first note line starts Pmm(2.1) left of the later lines so the ※ mark hangs
                ' outside them. The note starts 4.5 pitches down, and each following line is
                ' Pmm(2.2) lower.
                tpx = tX1 + Pmm(25.5) - Pmm(2.1)
                tpy = tY1 + tRowPitch * 4.5
                e.Graphics.DrawString(tStr, tFont8, Brushes.Black, tpx, tpy)

                tStr = "中央断面、塑性化領域外の場合です。"
                tpx = tX1 + Pmm(25.5)
                tpy += Pmm(2.2)
                e.Graphics.DrawString(tStr, tFont8, Brushes.Black, tpx, tpy)

                tStr = "検討の結果、E_NGがある場合の塑性化領域範囲"
                tpy += Pmm(2.2)
                e.Graphics.DrawString(tStr, tFont8, Brushes.Black, tpx, tpy)

                tStr = "での設置可能寸法Eは、「塑-」と記載しています。"
                tpy += Pmm(2.2)
                e.Graphics.DrawString(tStr, tFont8, Brushes.Black, tpx, tpy)
                tStr = "それ以外は別途確認下さい。"
                tpy += Pmm(2.2)
                e.Graphics.DrawString(tStr, tFont8, Brushes.Black, tpx, tpy)
            End If



        End With

        tFont11.Dispose()
        tFont10.Dispose()
        tFont9.Dispose()
        tFont8.Dispose()
        sf.Dispose()

    End Sub
End Class
