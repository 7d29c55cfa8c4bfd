' Draws one printed page of ring-check results for the beam mHari(mPrin_NowNo) onto the
' PrintPageEventArgs graphics. The page holds a heading, two beam blocks, a ring table, a zone
' list with a section table, a beam side view or an empty area, a comment box and footers.
' mPDoc.npType is both read and written: it picks which part of a split ring table and zone list
' the page shows and which blocks appear, and this routine moves it from 6 or 16 to a
' first-of-two-pages code when rings or zones overflow. Every header, cell and rule is placed from
' one table of column widths summed into running offsets. At the end the ByRef mPrin_NowNo may be
' replaced by the result of Get_PrintSyuuseiPage, or by -1, for the caller's page loop.
Imports System.Math

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "印刷関連"

    ''' <summary>
    ''' Draws one page and can change the ByRef mPrin_NowNo, the shared mPDoc.npType and the mPrin
    ''' page counters, so the caller has to re-read all of them after each call. nKentouType -1
    ''' turns on the ring filter and its own title set; any other value lists every ring and uses
    ''' the 16 to 20 family of npType codes. mHari(mPrin_NowNo) must be a filled beam, and when
    ''' n_chkSHani is 1 its zones 1 to 39 must be present too.
    ''' </summary>
    Public Sub Print_Syuusei(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByRef mPrin_NowNo As Short, ByVal nKentouType As Short)
        Dim i, j, k As Short
        Dim f_Syuusei_Renzoku As Boolean
        Dim f_Zone_Area As Boolean = False
        Dim f_E_Alert As Boolean = False   ' 20210216 ０に設定された入力梁に対してNG処理がされるのを防ぐ
        Dim nRingArea() As Short = Nothing
        Dim nkaisi_j As Short
        ' Holds the current ring's fInsosei and is read only inside the same row, where values 1
        ' or 2 switch the E column to its prefixed form.
        Dim iCheckJikuritu As Short = Nothing
        Dim ky1, ky2, ky4, ky5 As Integer
        Dim ixs, ixe As Single
        Dim wLeft, wRight, wTop, wy As Single
        Dim wSinbouLeft, wSinbouLeft_7, wSinbouLeft_6 As Single
        Dim y12, y23 As Single
        Dim wWid, wHei As Single
        Dim szString As SizeF
        Dim X1s As Single

        Dim y0(22) As Single     '根長さ線ystart

        Dim iDataStart As Short
        Dim f_OverPage As Boolean

        Dim iCntArea2nd As Short
        Dim ringArea2nd() As Short = Nothing

        Dim nRingAreaAll As Short
        Dim iSyuuseiStart As Short
        Dim iSyuuseiEnd As Short
        Dim iCntSyuuseiZone As Short
        Dim nRingAreaEnd As Short
        Dim iDevType As Integer '20210128
        ' Set when any drawn row shows the individual-stress star, so the matching footnote is
        ' printed at the bottom of the page.
        Dim f_E_Develop As Boolean = False '20210128

        Dim iRingStart As Short
        Dim iRingEnd As Short
        Dim iZoneStart As Short
        Dim iZoneEnd As Short
        Dim rRation, rRationL, rRationD As Double
        ''
        '  梁長さ端点の計算
        '(1) 設計条件の梁長さ
        '' 20200110 座標
        y0(0) = 0
        y0(1) = y0(0) + 8
        y0(2) = y0(1) + 8
        y0(3) = y0(2) + 14
        y0(4) = y0(3) + 20
        y0(5) = y0(4) + 11
        y0(6) = y0(5) + 11
        y0(7) = y0(6) + 7
        y0(8) = y0(7) + 28
        y0(9) = y0(8) + 11
        y0(10) = y0(9) + 11
        y0(11) = y0(10) + 11
        y0(12) = y0(11) + 11
        y0(13) = y0(12) + 11
        y0(14) = y0(13) + 11
        y0(15) = y0(14) + 11
        y0(16) = y0(15) + 11
        y0(17) = y0(16) + 11
        y0(18) = y0(17) + 11
        y0(19) = y0(18) + 4
        y0(20) = y0(19) + 11
        y0(21) = y0(20) + 30
        y0(22) = y0(21) + 30

        'テーブル
        Dim y01WidthA(13) As Single
        Dim y01WidthB(13) As Single

        ' Widths of the 13 ring-table columns, with index 0 as a zero origin. Both option settings
        ' add up to 208, so the table's right edge and everything placed from y01WidthB(13) stay
        ' put. With nOptionON 0 the stress column 8 gets width 0 and the NG column 11 grows from
        ' 16 to 22 to take up the space. Any other nOptionON leaves every width at 0.
        Select Case mKankyou.nOptionON
            Case 1
                y01WidthA(0) = 0
                y01WidthA(1) = 18 'No.
                y01WidthA(2) = 11 '型式
                y01WidthA(3) = 11 'Lh'
                y01WidthA(4) = 11 'E
                y01WidthA(5) = 11 'F値
                y01WidthA(6) = 11 '下孔径
                y01WidthA(7) = 11 '設置段
                y01WidthA(8) = 6 '応力
                y01WidthA(9) = 62 '設置可能寸法 20200111
                y01WidthA(10) = 18 '設置可能寸法 E
                y01WidthA(11) = 16 'NG情報
                y01WidthA(12) = 11 '領域
                y01WidthA(13) = 11 '補強
            Case 0
                y01WidthA(0) = 0
                y01WidthA(1) = 18
                y01WidthA(2) = 11
                y01WidthA(3) = 11
                y01WidthA(4) = 11
                y01WidthA(5) = 11
                y01WidthA(6) = 11
                y01WidthA(7) = 11
                y01WidthA(8) = 0
                y01WidthA(9) = 62 '設置可能寸法 20200111
                y01WidthA(10) = 18
                y01WidthA(11) = 22
                y01WidthA(12) = 11
                y01WidthA(13) = 11

        End Select

        '20210901
        y01WidthB(0) = 0
        ' y01WidthB(n) is the running offset where column n ends and column n+1 begins. With
        ' nOptionON 1 this gives 18, 29, 40, 51, 62, 73, 84, 90, 152, 170, 186, 197, 208. With 0,
        ' B(8) equals B(7) at 84 and B(9) to B(11) become 146, 164, 186. Each cell is centred at
        ' ky4 + Pmm(B(n-1) + A(n)/2).
        For i = 1 To 13
            y01WidthB(i) = y01WidthB(i - 1) + y01WidthA(i)
        Next

        'テーブル
        Dim y02WidthA(4) As Single
        Dim y02WidthB(4) As Single

        y02WidthA(0) = 0
        y02WidthA(1) = 109
        y02WidthA(2) = 33
        y02WidthA(3) = 33
        y02WidthA(4) = 33

        '20210901
        y02WidthB(0) = 0
        For i = 1 To 4
            y02WidthB(i) = y02WidthB(i - 1) + y02WidthA(i)
        Next

        '印刷範囲の限定
        ky4 = e.MarginBounds.Left   '④X座標
        ky5 = e.MarginBounds.Top    '⑤Y座標
        ky1 = e.MarginBounds.Width      '①幅

        ky2 = e.MarginBounds.Height '②高さ

        ''
        'ペン設定
        Dim pn07 As New Pen(Color.Black, 0.75)  '細線
        Dim pn15 As New Pen(Color.Black, 1.5)   '太線
        Dim pn05 As New Pen(Color.Black, 0.5)

        'フォント設定
        Dim f09 As New Font("MS UI Gothic", 9)
        Dim f08 As New Font("MS UI Gothic", 8)
        Dim f07 As New Font("MS UI Gothic", 7)
        Dim f06 As New Font("MS UI Gothic", 6)
        Dim f09ht As Single = f09.GetHeight(e.Graphics)
        Dim f08ht As Single = f08.GetHeight(e.Graphics)
        Dim f07ht As Single = f07.GetHeight(e.Graphics)
        Dim f06ht As Single = f06.GetHeight(e.Graphics)
        Dim sf As New StringFormat

        'データ開始位置の設定
        y12 = f09ht + Pmm(1)   '１行の高さ
        wy = ky5         '１行目の上部座標
        wRight = ky5 + f09ht    '表題の下線の縦位置
        wTop = wy
        wSinbouLeft = wTop + (y12 - f08ht) / 2     '真ん中揃えの計算
        wSinbouLeft_7 = wTop + (y12 - f07ht) / 2   '7ポイント用真ん中揃えの計算
        wSinbouLeft_6 = wTop + (y12 - f06ht) / 2 '6ポイント用真ん中揃えの計算

        Dim strText As String

        strText = mInp.sProject   '表題用の工事件名
        '' 20200107 表題と文字サイズの見直し
        Draw_Title_Bukken(e, strText, f09, ky4, ky5, pn07, f09ht)

        ' The title depends on the mode. For nKentouType -1 one text is used when the beam has no
        ' rings and another when it has any. Every other nKentouType shares a third text.
        Select Case nKentouType
            Case -1
                If mHari(mPrin_NowNo).nRing = 0 Then
                    strText = "EGリング　設置可否範囲による検討"
                Else
                    strText = "EGリング　修正提案"
                End If
            Case Else
                strText = "EGリング　検討情報"
        End Select

        '20210209 センタリング
        szString = e.Graphics.MeasureString(strText, f09, 1000, sf)
        ixs = ky4 + ky1 / 2 - szString.Width / 2
        ixe = ky4 + ky1 / 2 + szString.Width / 2
        e.Graphics.DrawLine(pn07, ixs, wRight, ixe, wRight)
        wLeft = ixs
        e.Graphics.DrawString(strText, f09, Brushes.Black, wLeft, wTop)     'タイトルの印刷

        '----------------------------------------------------------------------------------------------------
        If mPrintList.n_chkDate = 1 Then
            strText = "日付：" & DateTimePicker1.Text
            szString = e.Graphics.MeasureString(strText, f09, 1000, sf)
            ixe = ky4 + ky1
            ixs = ixe - szString.Width
            e.Graphics.DrawLine(pn07, ixs, wRight, ixe, wRight)
            wLeft = ixs
            e.Graphics.DrawString(strText, f09, Brushes.Black, wLeft, wTop)     '日付の印刷
        End If

        'provisoの追加
        If mKankyou.nOptionON = 1 And mKankyou.nchkProviso = 0 Then
        Else
            wTop = ky5 + f09ht * 2
            strText = "※検討書結果の採用は設計者にご確認下さい。"

            szString = e.Graphics.MeasureString(strText, f08, 1000, sf)
            wLeft = ky4 + ky1 - szString.Width
            e.Graphics.DrawString(strText, f08, Brushes.Black, wLeft, wTop)
        End If

        '----------------------------------------------------------------------------------------------------
        '  対象リングを抽出し整理
        If nKentouType = -1 Then  '20211030
            If mPrintList.n_chkPrintOK = 1 Then
                With mHari(mPrin_NowNo)
                    nRingAreaAll = .nRing
                    ReDim nRingArea(nRingAreaAll)
                    For i = 1 To .nRing
                        nRingArea(i) = i
                    Next
                    If nRingAreaAll > 24 Then '20250324 12to24
                        f_OverPage = True
                        Select Case mPDoc.npType      'nPtype(1:1枚目表形式　2:1枚目修正必要　3:2枚目帳票形式)
                            Case 6
                                mPDoc.npType = 8    '1枚目表形式
                        End Select
                        iDataStart = 13 '繰越し位置
                    ElseIf .nRing > 12 Then
                        f_OverPage = True
                        Select Case mPDoc.npType      'nPtype(1:1枚目表形式　2:1枚目修正必要　3:2枚目帳票形式)
                            Case 6
                                mPDoc.npType = 7    '1枚目表形式
                        End Select
                        iDataStart = 13 '繰越し位置
                    Else
                        f_OverPage = False
                        iDataStart = 0
                    End If
                End With
            Else
                ' Only rings whose sHantei is not "OK", or that carry the JJ_AL mark while both
                ' mTeki flags are 1, go into nRingArea, in ring order. And binds tighter than Or,
                ' so the three flag tests form one group that is ORed with the judgement test. The
                ' row loop applies the same test, so this count matches the rows it draws.
                nRingAreaAll = 0   '初期化=0
                With mHari(mPrin_NowNo)
                    For i = 1 To .nRing
                        If .mRing(i).sHantei <> "OK" _
                        Or mTeki.nchkTugiteAlert = 1 And mTeki.nchkJJ_AL_Disp = 1 And .mRing(i).J11_JJ_AL = "JJ_AL" Then
                            nRingAreaAll = nRingAreaAll + 1 '総数
                            ReDim Preserve nRingArea(nRingAreaAll)
                            nRingArea(nRingAreaAll) = i
                        End If
                    Next
                    If nRingAreaAll > 24 Then '20250324 12to24
                        f_OverPage = True
                        Select Case mPDoc.npType      'nPtype(1:1枚目表形式　2:1枚目修正必要　3:2枚目帳票形式)
                            Case 6
                                mPDoc.npType = 8    '1枚目表形式
                        End Select
                        ' In this branch iDataStart is a ring index, not a list position: it is
                        ' the ring number of the 13th listed ring. Example: if the 13th failing
                        ' ring is ring 27, page one loops over rings 1 to 26, and the filter
                        ' leaves exactly 12 rows; page two starts at ring 27. With 12 or fewer
                        ' listed rings, nRingArea is never indexed at 13.
                        iDataStart = nRingArea(13) '繰越し位置
                    ElseIf nRingAreaAll > 12 Then
                        f_OverPage = True
                        Select Case mPDoc.npType      'nPtype(1:1枚目表形式　2:1枚目修正必要　3:2枚目帳票形式)
                            Case 6
                                mPDoc.npType = 7    '1枚目表形式
                        End Select
                        iDataStart = nRingArea(13) '繰越し位置
                    Else
                        f_OverPage = False
                        iDataStart = 0
                    End If
                End With
            End If
        Else
            ' For the non -1 modes every ring is listed, and the overflow moves npType 16 to 18
            ' for more than 24 rings or to 17 for 13 to 24.
            With mHari(mPrin_NowNo)
                nRingAreaAll = .nRing
                ReDim nRingArea(nRingAreaAll)
                For i = 1 To .nRing
                    nRingArea(i) = i
                Next
                If nRingAreaAll > 24 Then
                    f_OverPage = True
                    Select Case mPDoc.npType
                        Case 16
                            mPDoc.npType = 18
                    End Select
                    iDataStart = 13 '繰越し位置
                ElseIf .nRing > 12 Then
                    f_OverPage = True
                    Select Case mPDoc.npType
                        Case 16
                            mPDoc.npType = 17
                    End Select
                    iDataStart = 13 '繰越し位置
                Else
                    f_OverPage = False
                    iDataStart = 0
                End If
            End With
        End If
        '-----------------------------------------------------------------------------------------------------------------------

        iSyuuseiStart = 0
        nRingAreaEnd = 0
        iCntArea2nd = 0   'カウント処理のため、後ほど繰り返しで利用0
        ' 20210315 修正必要50cm以上は、50cm範囲内でOKのみ検討して範囲内設置不能とする
        With mHari(mPrin_NowNo)
            ' When n_chkSHani is 1, each of zones 1 to 39 whose nNG is not 1 is appended to
            ' ringArea2nd (1-based, slot 0 unused) for Print_Syuusei_Zone. Each listed zone adds 2
            ' to the weight when nNG is 0 and fDev is 2, and 1 otherwise. When n_chkSHani is not
            ' 1, no zone is listed, ringArea2nd stays Nothing and the zone list never splits.
            If mPrintList.n_chkSHani = 1 Then
                For i = 1 To 39   '39箇所チェックされる。
                    With .mZone(i)
                        If .nNG = 1 Then
                        Else
                            iCntArea2nd = iCntArea2nd + 1
                            ReDim Preserve ringArea2nd(iCntArea2nd)
                            ringArea2nd(iCntArea2nd) = i  ' 要素数を保持。
                            If .nNG = 0 Then
                                iDevType = .fDev
                                Select Case iDevType
                                    Case 2   ' 開発範囲
                                        nRingAreaEnd = nRingAreaEnd + 2
                                    Case Else
                                        nRingAreaEnd = nRingAreaEnd + 1
                                End Select

                            Else
                                nRingAreaEnd = nRingAreaEnd + 1
                            End If
                        End If

                        ' The split falls on the first listed zone that lifts the weight above 32,
                        ' and nkaisi_j records how many zones were listed at that point, including
                        ' that zone. Example: if every weight is 1, the 33rd listed zone makes 33,
                        ' so nkaisi_j is 33 and page one holds zones 1 to 32. If every weight is
                        ' 2, the 17th zone makes 34 and page one holds zones 1 to 16. Zones with
                        ' nNG 1 add no weight, so the test can never fire on them.
                        If iSyuuseiStart = 0 Then
                            If nRingAreaEnd > 32 Then '20250324 25to32 20220130 24to25
                                nkaisi_j = iCntArea2nd
                                f_Syuusei_Renzoku = True
                                ' A zone-list overflow alone also forces the first-of-two-pages
                                ' code, even when f_OverPage stayed False because the ring table
                                ' fits on one page.
                                Select Case mPDoc.npType     'nPtype(1:1枚目表形式　2:1枚目修正必要　3:2枚目帳票形式)
                                    Case 6
                                        mPDoc.npType = 7    '1枚目表形式
                                    Case 16
                                        mPDoc.npType = 17    '1枚目表形式
                                End Select
                                iSyuuseiStart = 1
                            End If
                        End If
                    End With
                Next
            End If
        End With

        '----------------------------
        '2ページにまたがるか
        If f_Syuusei_Renzoku Then
            iZoneStart = 1
            iZoneEnd = nkaisi_j - 1
            iSyuuseiEnd = nkaisi_j
            iCntSyuuseiZone = iCntArea2nd
        Else
            iZoneStart = 1
            iZoneEnd = iCntArea2nd
            iSyuuseiEnd = 1
            iCntSyuuseiZone = 0
        End If

        ' Get_InfoHari runs for this beam before the two Print_Syuusei_Hari calls. Those calls
        ' draw at ky5 + Pmm(10) and two rows lower, with the mode argument 0 or 1, inside the five
        ' rows (y12 * 5) above the ring table frame.
        Get_InfoHari(mPrin_NowNo)
        '  梁仕様
        Print_Syuusei_Hari(e, mPrin_NowNo, pn07, pn15, ky4, ky5 + Pmm(10), y12, 0, f_Zone_Area)
        ' 梁上面
        Print_Syuusei_Hari(e, mPrin_NowNo, pn07, pn15, ky4, ky5 + Pmm(10) + y12 * 2, y12, 1, f_Zone_Area)

        '----------------------------
        wy = ky5 + Pmm(10) + y12 * 5 '第一データ行と設置可能寸法行の座標

        ' wy is the top edge of the ring table frame. The table's rows, rules, the side view and
        ' the comment area below are all measured from it, or from ky5 + Pmm(10), in whole
        ' multiples of y12.
        With mHari(mPrin_NowNo)

            j = 0

            'リング情報表のタイトル
            wTop = ky5 + Pmm(10) + Pmm(0.5) + y12 * 5
            ' Header text sits Pmm(0.5) below the frame top and is centred against one 9-point
            ' line rather than a full row. The second header row reuses these offsets plus y12.
            wSinbouLeft = wTop + (f09ht - f08ht) / 2
            wSinbouLeft_7 = wTop + (f09ht - f07ht) / 2
            wSinbouLeft_6 = wTop + (f09ht - f06ht) / 2 '6ポイント用真ん中揃えの計算

            strText = "リング情報"
            ' The table title spans columns 1 to 8, so X1s sums their widths and the text is
            ' centred on their midpoint. With nOptionON 0, column 8 adds nothing.
            X1s = y01WidthA(1) + y01WidthA(2) + y01WidthA(3) + y01WidthA(4) + y01WidthA(5) + y01WidthA(6) + y01WidthA(7) + y01WidthA(8)
            szString = e.Graphics.MeasureString(strText, f07, 1000, sf)
            wLeft = ky4 + Pmm(y01WidthB(0) + X1s / 2) - szString.Width / 2
            e.Graphics.DrawString(strText, f07, Brushes.Black, wLeft, wSinbouLeft_7)   'タイトルの印刷

            '20210128 ２ページ目の開発リングがある時
            If f_OverPage = True Then
                Select Case mPDoc.npType
                    Case 7, 8, 17, 18  'nPtype(1:1枚目表形式　2:1枚目修正必要　3:2枚目帳票形式) 20250506
                        strText = "（その1）"
                    Case 9, 10, 19, 20  'nPtype(1:1枚目表形式　2:1枚目修正必要　3:2枚目帳票形式) 20250506
                        strText = "（その2）"
                End Select
                X1s = 11 '20210128
                szString = e.Graphics.MeasureString(strText, f07, 1000, sf)
                wLeft = ky4 + Pmm(y01WidthB(6) - 5) - szString.Width
                e.Graphics.DrawString(strText, f07, Brushes.Black, wLeft, wSinbouLeft_7)
            End If

            '1行目の項目列書き
            strText = "No."
            ' Each column header below is centred the same way: X1s is the column width, and the
            ' left edge is ky4 + Pmm(start + X1s/2) minus half the measured text width, on the
            ' second header row (+ y12). Example with nOptionON 1: the E header is centred at
            ' Pmm(40 + 11/2) = Pmm(45.5) from the left margin.
            X1s = y01WidthA(1)
            szString = e.Graphics.MeasureString(strText, f07, 1000, sf)
            wLeft = ky4 + Pmm(y01WidthB(0) + X1s / 2) - szString.Width / 2
            e.Graphics.DrawString(strText, f07, Brushes.Black, wLeft, wSinbouLeft_7 + y12)   'タイトルの印刷

            strText = "型式"
            X1s = y01WidthA(2)
            szString = e.Graphics.MeasureString(strText, f07, 1000, sf)
            wLeft = ky4 + Pmm(y01WidthB(1) + X1s / 2) - szString.Width / 2
            e.Graphics.DrawString(strText, f07, Brushes.Black, wLeft, wSinbouLeft_7 + y12)   'タイトルの印刷

            strText = "Lh'"
            X1s = y01WidthA(3)
            szString = e.Graphics.MeasureString(strText, f07, 1000, sf)
            wLeft = ky4 + Pmm(y01WidthB(2) + X1s / 2) - szString.Width / 2
            e.Graphics.DrawString(strText, f07, Brushes.Black, wLeft, wSinbouLeft_6 + y12)   'タイトルの印刷

            strText = "E"
            X1s = y01WidthA(4)
            szString = e.Graphics.MeasureString(strText, f07, 1000, sf)
            wLeft = ky4 + Pmm(y01WidthB(3) + X1s / 2) - szString.Width / 2
            e.Graphics.DrawString(strText, f07, Brushes.Black, wLeft, wSinbouLeft_7 + y12)   'タイトルの印刷

            strText = "F値"
            X1s = y01WidthA(5)
            szString = e.Graphics.MeasureString(strText, f07, 1000, sf)
            wLeft = ky4 + Pmm(y01WidthB(4) + X1s / 2) - szString.Width / 2
            e.Graphics.DrawString(strText, f07, Brushes.Black, wLeft, wSinbouLeft_7 + y12)   'タイトルの印刷

            strText = "下孔径"
            X1s = y01WidthA(6)
            szString = e.Graphics.MeasureString(strText, f07, 1000, sf)
            wLeft = ky4 + Pmm(y01WidthB(5) + X1s / 2) - szString.Width / 2
            e.Graphics.DrawString(strText, f07, Brushes.Black, wLeft, wSinbouLeft_7 + y12)   'タイトルの印刷

            strText = "設置段"
            X1s = y01WidthA(7)
            szString = e.Graphics.MeasureString(strText, f07, 1000, sf)
            wLeft = ky4 + Pmm(y01WidthB(6) + X1s / 2) - szString.Width / 2
            e.Graphics.DrawString(strText, f07, Brushes.Black, wLeft, wSinbouLeft_7 + y12)   'タイトルの印刷

            ' The stress header exists only when nOptionON is 1. Otherwise column 8 has width 0
            ' and no header is drawn in it.
            If mKankyou.nOptionON = 1 Then
                strText = "応力"
                X1s = y01WidthA(8)
                szString = e.Graphics.MeasureString(strText, f07, 1000, sf)
                wLeft = ky4 + Pmm(y01WidthB(7) + X1s / 2) - szString.Width / 2
                e.Graphics.DrawString(strText, f07, Brushes.Black, wLeft, wSinbouLeft_7 + y12)   'タイトルの印刷
            End If

            ' The placeable-size header sits on the first header row, spanning columns 9 and 10.
            ' The Lh' and E sub-headers below it fill those two columns on the second row.
            strText = "設置可能寸法（孔芯）"
            X1s = y01WidthA(9) + y01WidthA(10)
            szString = e.Graphics.MeasureString(strText, f07, 1000, sf)
            wLeft = ky4 + Pmm(y01WidthB(8) + X1s / 2) - szString.Width / 2
            e.Graphics.DrawString(strText, f07, Brushes.Black, wLeft, wSinbouLeft_7)    'タイトルの印刷 20200114 開発範囲

            strText = "Lh'"
            X1s = y01WidthA(9)
            szString = e.Graphics.MeasureString(strText, f07, 1000, sf)
            wLeft = ky4 + Pmm(y01WidthB(8) + X1s / 2) - szString.Width / 2
            e.Graphics.DrawString(strText, f07, Brushes.Black, wLeft, wSinbouLeft_7 + y12)    'タイトルの印刷 20200114 開発範囲

            strText = "E"
            X1s = y01WidthA(10)
            szString = e.Graphics.MeasureString(strText, f07, 1000, sf)
            wLeft = ky4 + Pmm(y01WidthB(9) + X1s / 2) - szString.Width / 2
            e.Graphics.DrawString(strText, f07, Brushes.Black, wLeft, wSinbouLeft_7 + y12)    'タイトルの印刷 20200114 開発範囲

            ' For nKentouType -1 without the mMuhokyou setting, the NG header spans columns 11 to
            ' 13 and is lowered by y12/2, so it is centred across both header rows. With
            ' fSetMuhokyou, column 11 gets its own two-row header, and columns 12 and 13 share a
            ' first-row header with sHokyouType_AK appended, above separate area and reinforcement
            ' headers on the second row.
            If nKentouType = -1 Then
                If Not mMuhokyou.fSetMuhokyou Then  '20200110 無補強ﾁｪｯｸなし
                    strText = "NG情報"
                    X1s = y01WidthA(11) + y01WidthA(12) + y01WidthA(13) '20200114 開発範囲

                    szString = e.Graphics.MeasureString(strText, f07, 1000, sf)
                    wLeft = ky4 + Pmm(y01WidthB(10) + X1s / 2) - szString.Width / 2

                    e.Graphics.DrawString(strText, f07, Brushes.Black, wLeft, wSinbouLeft_7 + y12 / 2)   'タイトルの印刷
                Else
                    strText = "判定情報"
                    X1s = y01WidthA(11)
                    szString = e.Graphics.MeasureString(strText, f07, 1000, sf)
                    wLeft = ky4 + Pmm(y01WidthB(10) + X1s / 2) - szString.Width / 2
                    e.Graphics.DrawString(strText, f07, Brushes.Black, wLeft, wSinbouLeft_7 + y12 / 2)   'タイトルの印刷
                    '  補強部解説表を作成と連携
                    strText = "無補強・補強ﾀｲﾌﾟ" & .inH.sHokyouType_AK
                    X1s = y01WidthA(12) + y01WidthA(13) ' 20200114 開発範囲

                    szString = e.Graphics.MeasureString(strText, f07, 1000, sf)
                    wLeft = ky4 + Pmm(y01WidthB(11) + X1s / 2) - szString.Width / 2

                    e.Graphics.DrawString(strText, f07, Brushes.Black, wLeft, wSinbouLeft_7)
                    strText = "領域"
                    X1s = y01WidthA(12)
                    szString = e.Graphics.MeasureString(strText, f07, 1000, sf)
                    wLeft = ky4 + Pmm(y01WidthB(11) + X1s / 2) - szString.Width / 2

                    e.Graphics.DrawString(strText, f07, Brushes.Black, wLeft, wSinbouLeft_7 + y12)   'タイトルの印刷
                    strText = "補強"
                    X1s = y01WidthA(13)
                    szString = e.Graphics.MeasureString(strText, f07, 1000, sf)
                    wLeft = ky4 + Pmm(y01WidthB(12) + X1s / 2) - szString.Width / 2

                    e.Graphics.DrawString(strText, f07, Brushes.Black, wLeft, wSinbouLeft_7 + y12)   'タイトルの印刷

                    ' Horizontal rule under the shared header of columns 12 and 13, from B(11) to
                    ' B(13) at the boundary between the two header rows.
                    ixs = ky4 + Pmm(y01WidthB(11))
                    ixe = ky4 + Pmm(y01WidthB(13))
                    wRight = wy + y12
                    e.Graphics.DrawLine(pn07, ixs, wRight, ixe, wRight)

                    ' Of the assignments below, only ixs = B(12) and wRight = wy + y12 reach the
                    ' DrawLine. It draws the divider between columns 12 and 13 across the second
                    ' header row only.
                    ixs = ky4 + Pmm(y01WidthB(11))
                    wRight = wy + y12 * 2
                    ixs = ky4 + Pmm(y01WidthB(12))
                    wRight = wy + y12
                    e.Graphics.DrawLine(pn07, ixs, wRight, ixs, wRight + y12)
                End If
            Else
                ' Outside mode -1 the NG header is centred over column 11 alone, whether or not
                ' the no-reinforcement columns follow it.
                If Not mMuhokyou.fSetMuhokyou Then  '20200110 無補強ﾁｪｯｸなし
                    strText = "NG情報"
                    X1s = y01WidthA(11) '20200114 開発範囲

                    szString = e.Graphics.MeasureString(strText, f07, 1000, sf)
                    wLeft = ky4 + Pmm(y01WidthB(10) + X1s / 2) - szString.Width / 2

                    e.Graphics.DrawString(strText, f07, Brushes.Black, wLeft, wSinbouLeft_7 + y12 / 2)   'タイトルの印刷
                Else
                    strText = "NG情報"
                    X1s = y01WidthA(11)
                    szString = e.Graphics.MeasureString(strText, f07, 1000, sf)
                    wLeft = ky4 + Pmm(y01WidthB(10) + X1s / 2) - szString.Width / 2

                    e.Graphics.DrawString(strText, f07, Brushes.Black, wLeft, wSinbouLeft_7 + y12 / 2)   'タイトルの印刷
                    '  補強部解説表を作成と連携
                    strText = "無補強・補強ﾀｲﾌﾟ" & .inH.sHokyouType_AK
                    X1s = y01WidthA(12) + y01WidthA(13) ' 20200114 開発範囲
                    szString = e.Graphics.MeasureString(strText, f07, 1000, sf)
                    wLeft = ky4 + Pmm(y01WidthB(11) + X1s / 2) - szString.Width / 2
                    e.Graphics.DrawString(strText, f07, Brushes.Black, wLeft, wSinbouLeft_7)
                    strText = "領域"
                    X1s = y01WidthA(12)
                    szString = e.Graphics.MeasureString(strText, f07, 1000, sf)
                    wLeft = ky4 + Pmm(y01WidthB(11) + X1s / 2) - szString.Width / 2
                    e.Graphics.DrawString(strText, f07, Brushes.Black, wLeft, wSinbouLeft_7 + y12)   'タイトルの印刷
                    strText = "補強"
                    X1s = y01WidthA(13)
                    szString = e.Graphics.MeasureString(strText, f07, 1000, sf)
                    wLeft = ky4 + Pmm(y01WidthB(12) + X1s / 2) - szString.Width / 2
                    e.Graphics.DrawString(strText, f07, Brushes.Black, wLeft, wSinbouLeft_7 + y12)   'タイトルの印刷

                    ixs = ky4 + Pmm(y01WidthB(11))
                    ixe = ky4 + Pmm(y01WidthB(13))
                    wRight = wy + y12
                    e.Graphics.DrawLine(pn07, ixs, wRight, ixe, wRight)

                    ixs = ky4 + Pmm(y01WidthB(11))
                    wRight = wy + y12 * 2
                    ixs = ky4 + Pmm(y01WidthB(12))
                    wRight = wy + y12
                    e.Graphics.DrawLine(pn07, ixs, wRight, ixs, wRight + y12)
                End If
            End If 'リング情報表のタイトルの印刷終わり（下の罫線設定あり）

            ' Chooses this page's slice of ring indices from npType. Codes 6 and 16 show every
            ' ring. The first-page codes show the rings before iDataStart when split, and all
            ' rings otherwise. The second-page codes show iDataStart to nRing when split. When
            ' only the zone list caused the split, the range 1 to -1 makes the loop run zero times
            ' and page two has an empty ring table.
            Select Case mPDoc.npType
                Case 6, 16      'nPtype(1:表形式？　2:帳票
                    iRingStart = 1
                    iRingEnd = .nRing
                Case 7, 17
                    If f_OverPage Then ' = TRUE
                        iRingStart = 1
                        iRingEnd = iDataStart - 1
                    Else
                        iRingStart = 1
                        iRingEnd = .nRing
                    End If
                Case 8, 18
                    If f_OverPage Then ' = TRUE
                        iRingStart = 1
                        iRingEnd = iDataStart - 1
                    Else
                        iRingStart = 1
                        iRingEnd = .nRing
                    End If
                Case 9, 19
                    If f_OverPage Then
                        iRingStart = iDataStart
                        iRingEnd = .nRing
                    Else                                                 '20211019
                        iRingStart = 1
                        iRingEnd = -1
                    End If
                Case 10, 20
                    If f_OverPage Then
                        iRingStart = iDataStart
                        iRingEnd = .nRing
                    Else                                                 '20211019
                        iRingStart = 1
                        iRingEnd = -1
                    End If
            End Select

            j = 0

            wy = ky5 + Pmm(10) + y12 * 5 '第一データ行と設置可能寸法行の座標

            ' A ring in range is drawn if it passes the same filter used to count rings, or if
            ' n_chkPrintOK is 1, or if nKentouType is 0 or 1. j counts only drawn rows, so skipped
            ' rings leave no empty lines.
            For k = iRingStart To iRingEnd
                If mPrintList.n_chkPrintOK = 1 _
                Or (mTeki.nchkTugiteAlert = 1 And mTeki.nchkJJ_AL_Disp = 1 And .mRing(k).J11_JJ_AL = "JJ_AL") _
                Or .mRing(k).sHantei <> "OK" Or nKentouType = 0 Or nKentouType = 1 Then

                    ' The first drawn row (j = 1) lands at wy + 2·y12, just under the title row
                    ' and the column-header row. Pmm(0.5) plus half the 9/7-point height
                    ' difference centres the 7-point text the same way as the headers.
                    j = j + 1
                    '20210913縦方向中央揃え
                    y23 = wy + y12 * (j + 1) + Pmm(0.5) + (f09ht - f07ht) / 2

                    With .mRing(k)    '行目の上部座標
                        ' Rings with both fSetMuhokyou and fFusaiyou set print only their number,
                        ' the FN_d_Φ value of .d, and Lh' and E. F value, hole, stage and stress
                        ' get dashes, and the size columns get dashes too. Every other ring takes
                        ' the full branch below.
                        If mMuhokyou.fSetMuhokyou And .fFusaiyou Then  '20200110 No. 短縮名追加
                            strText = .sRingNo  ' No.
                            X1s = y01WidthA(1)
                            szString = e.Graphics.MeasureString(strText, f07, 1000, sf)
                            wLeft = ky4 + Pmm(y01WidthB(0) + X1s / 2) - szString.Width / 2
                            e.Graphics.DrawString(strText, f07, Brushes.Black, wLeft, y23)  'Ringの印刷

                            strText = CStr(FN_d_Φ(.d))  'D　梁ウエブ中心半径
                            X1s = y01WidthA(2)
                            szString = e.Graphics.MeasureString(strText, f07, 1000, sf)
                            wLeft = ky4 + Pmm(y01WidthB(1) + X1s / 2) - szString.Width / 2
                            e.Graphics.DrawString(strText, f07, Brushes.Black, wLeft, y23)  'Ringの印刷

                            ' Lh' and E are multiplied by 1000 before formatting. For example
                            ' 1.2345 becomes 1234.5 and prints as "1,234.5".
                            strText = Format(.Lh * 1000, "#,###.#")  'Lh'
                            X1s = y01WidthA(3)
                            szString = e.Graphics.MeasureString(strText, f07, 1000, sf)
                            wLeft = ky4 + Pmm(y01WidthB(2) + X1s / 2) - szString.Width / 2
                            e.Graphics.DrawString(strText, f07, Brushes.Black, wLeft, y23)  'Ringの印刷

                            strText = Format(.E * 1000, "#,###.#")  'G梁せい
                            X1s = y01WidthA(4)
                            szString = e.Graphics.MeasureString(strText, f07, 1000, sf)
                            wLeft = ky4 + Pmm(y01WidthB(3) + X1s / 2) - szString.Width / 2
                            e.Graphics.DrawString(strText, f07, Brushes.Black, wLeft, y23)  'Ringの印刷

                            strText = "-" 'F値
                            X1s = y01WidthA(5)
                            szString = e.Graphics.MeasureString(strText, f07, 1000, sf)
                            wLeft = ky4 + Pmm(y01WidthB(4) + X1s / 2) - szString.Width / 2
                            e.Graphics.DrawString(strText, f07, Brushes.Black, wLeft, y23)  'Ringの印刷

                            strText = "-" '下孔径
                            X1s = y01WidthA(6)
                            szString = e.Graphics.MeasureString(strText, f07, 1000, sf)
                            wLeft = ky4 + Pmm(y01WidthB(5) + X1s / 2) - szString.Width / 2
                            e.Graphics.DrawString(strText, f07, Brushes.Black, wLeft, y23)  'Ringの印刷

                            strText = "-" '設置段
                            X1s = y01WidthA(7)
                            szString = e.Graphics.MeasureString(strText, f07, 1000, sf)
                            wLeft = ky4 + Pmm(y01WidthB(6) + X1s / 2) - szString.Width / 2
                            e.Graphics.DrawString(strText, f07, Brushes.Black, wLeft, y23)  'Ringの印刷

                            If mKankyou.nOptionON = 1 Then
                                strText = "-" '応力
                                X1s = y01WidthA(8)
                                szString = e.Graphics.MeasureString(strText, f07, 1000, sf)
                                wLeft = ky4 + Pmm(y01WidthB(7) + X1s / 2) - szString.Width / 2
                                e.Graphics.DrawString(strText, f07, Brushes.Black, wLeft, y23)  'Ringの印刷
                            End If
                            iCheckJikuritu = .fInsosei  '軸力算定法の対応 20200118
                            ' Get_Katasiki's result for the ring's sDSizeNS is used as the mZone
                            ' index. That zone's nNG picks one dash (nNG 0) or four dashes for
                            ' both size columns. i can be reused here because the loops that used
                            ' it earlier have finished.
                            i = Get_Katasiki(.sDSizeNS)

                            With mHari(mPrin_NowNo).mZone(i)
                                If .nNG = 0 Then
                                    strText = "-"
                                Else
                                    strText = "----"
                                End If
                                X1s = y01WidthA(9)
                                szString = e.Graphics.MeasureString(strText, f07, 1000, sf)
                                wLeft = ky4 + Pmm(y01WidthB(8) + X1s / 2) - szString.Width / 2
                                e.Graphics.DrawString(strText, f07, Brushes.Black, wLeft, y23)

                                If .nNG = 0 Then
                                    strText = "-"
                                Else
                                    strText = "----"
                                End If
                                X1s = y01WidthA(10)
                                szString = e.Graphics.MeasureString(strText, f07, 1000, sf)
                                wLeft = ky4 + Pmm(y01WidthB(9) + X1s / 2) - szString.Width / 2
                                e.Graphics.DrawString(strText, f07, Brushes.Black, wLeft, y23)
                            End With
                        Else  ' 本来の荷重があるリングの場合
                            strText = .sRingNo  ' No.
                            X1s = y01WidthA(1)
                            szString = e.Graphics.MeasureString(strText, f07, 1000, sf)
                            wLeft = ky4 + Pmm(y01WidthB(0) + X1s / 2) - szString.Width / 2
                            e.Graphics.DrawString(strText, f07, Brushes.Black, wLeft, y23)  'Ringの印刷
                            If mMuhokyou.fSetMuhokyou And .fFusaiyou Then
                                strText = CStr(FN_d_Φ(.d))
                            Else
                                ' VB string equality treats Nothing and an empty string as equal,
                                ' so a ring with no sDSizeNSF value in either form prints the
                                ' alternative text instead of an empty cell.
                                If .sDSizeNSF = vbNullString Then ''20230516
                                    strText = "適用外"
                                Else
                                    strText = .sDSizeNSF
                                End If
                            End If
                            X1s = y01WidthA(2)
                            szString = e.Graphics.MeasureString(strText, f07, 1000, sf)
                            wLeft = ky4 + Pmm(y01WidthB(1) + X1s / 2) - szString.Width / 2
                            e.Graphics.DrawString(strText, f07, Brushes.Black, wLeft, y23)  'Ringの印刷

                            strText = Format(.Lh * 1000, "#,###.#")  'Lh'
                            X1s = y01WidthA(3)
                            szString = e.Graphics.MeasureString(strText, f07, 1000, sf)
                            wLeft = ky4 + Pmm(y01WidthB(2) + X1s / 2) - szString.Width / 2
                            e.Graphics.DrawString(strText, f07, Brushes.Black, wLeft, y23)  'Ringの印刷

                            strText = Format(.E * 1000, "#,###.#")  'G梁せい
                            X1s = y01WidthA(4)
                            szString = e.Graphics.MeasureString(strText, f07, 1000, sf)
                            wLeft = ky4 + Pmm(y01WidthB(3) + X1s / 2) - szString.Width / 2
                            e.Graphics.DrawString(strText, f07, Brushes.Black, wLeft, y23)  'Ringの印刷

                            strText = CStr(.F_w)  'F値
                            X1s = y01WidthA(5)
                            szString = e.Graphics.MeasureString(strText, f07, 1000, sf)
                            wLeft = ky4 + Pmm(y01WidthB(4) + X1s / 2) - szString.Width / 2
                            e.Graphics.DrawString(strText, f07, Brushes.Black, wLeft, y23)  'Ringの印刷

                            strText = CStr(.dlHole)  '下孔径
                            X1s = y01WidthA(6)
                            szString = e.Graphics.MeasureString(strText, f07, 1000, sf)
                            wLeft = ky4 + Pmm(y01WidthB(5) + X1s / 2) - szString.Width / 2
                            e.Graphics.DrawString(strText, f07, Brushes.Black, wLeft, y23)  'Ringの印刷

                            strText = CStr(.nsDan)  '設置段
                            X1s = y01WidthA(7)
                            szString = e.Graphics.MeasureString(strText, f07, 1000, sf)
                            wLeft = ky4 + Pmm(y01WidthB(6) + X1s / 2) - szString.Width / 2
                            e.Graphics.DrawString(strText, f07, Brushes.Black, wLeft, y23)  'Ringの印刷

                            If mKankyou.nOptionON = 1 Then
                                ' With the option on, a ring flagged for individual stress input
                                ' gets a star. The flag also turns on the star footnote printed at
                                ' the bottom of the page.
                                If .nInpStress = 1 Then     '個別応力入力是非の印刷
                                    strText = "★"
                                    f_E_Develop = True
                                Else
                                    strText = "-"
                                End If

                                X1s = y01WidthA(8)
                                szString = e.Graphics.MeasureString(strText, f07, 1000, sf)
                                wLeft = ky4 + Pmm(y01WidthB(7) + X1s / 2) - szString.Width / 2
                                e.Graphics.DrawString(strText, f07, Brushes.Black, wLeft, y23)  'Ringの印刷
                            End If

                            iCheckJikuritu = .fInsosei '軸力算定法の対応 20200118
                            i = Get_Katasiki(.sDSizeNS)

                            ' The ring's J06_E_NG, dInsoE1 and dInsoE2 are copied into locals
                            ' before the With on the zone. Inside that block a leading dot refers
                            ' to the zone, so the ring's fields can no longer be reached that way.
                            Dim sJ06_E_NG As String
                            Dim dInsoE1 As Double
                            Dim dInsoE2 As Double

                            sJ06_E_NG = .J06_E_NG
                            dInsoE1 = .dInsoE1
                            dInsoE2 = .dInsoE2

                            '20210923
                            With mHari(mPrin_NowNo).mZone(i)

                                ' fDev gives the number of placeable Lh' ranges: 0, 1 and 2 print
                                ' one, two and three bracketed pairs. After scaling by 1000, lower
                                ' bounds are rounded up and upper bounds down, so the printed span
                                ' lies inside the computed one. For example, dLh1 0.1234 and dLh2
                                ' 0.5678 print as [124～567].
                                If .nNG = 0 Then    '開発範囲の追加 20210216
                                    Select Case .fDev
                                        Case 0
                                            strText = "[" & Format(System.Math.Ceiling(.dLh1 * 1000), "#,###") & "～" & Format(System.Math.Floor(.dLh2 * 1000), "#,###") & "]"  'DS LH1上下限値
                                        Case 1
                                            strText = "[" & Format(System.Math.Ceiling(.dLh1 * 1000), "#,###") & "～" & Format(System.Math.Floor(.dLh2 * 1000), "#,###") & "] [" & Format(System.Math.Ceiling(.dLh3 * 1000), "#,###") & "～" & Format(System.Math.Floor(.dLh4 * 1000), "#,###") & "]"  'DS LH1上下限値
                                        Case 2
                                            strText = "[" & Format(System.Math.Ceiling(.dLh1 * 1000), "#,###") & "～" & Format(System.Math.Floor(.dLh2 * 1000), "#,###") & "] [" & Format(System.Math.Ceiling(.dLh3 * 1000), "#,###") & "～" & Format(System.Math.Floor(.dLh4 * 1000), "#,###") & "] [" & Format(System.Math.Ceiling(.dLh5 * 1000), "#,###") & "～" & Format(System.Math.Floor(.dLh6 * 1000), "#,###") & "]"  'DS LH1上下限値
                                    End Select
                                Else
                                    strText = "----"
                                End If
                                X1s = y01WidthA(9)
                                szString = e.Graphics.MeasureString(strText, f07, 1000, sf)
                                wLeft = ky4 + Pmm(y01WidthB(8) + X1s / 2) - szString.Width / 2
                                e.Graphics.DrawString(strText, f07, Brushes.Black, wLeft, y23)

                                ' The E span depends on the ring's fInsosei value held in
                                ' iCheckJikuritu. Values 1 or 2 add a 塑- prefix and use the zone's
                                ' dsE1/dsE2, except when the ring's J06_E_NG is "E_NG", which uses
                                ' the ring's own dInsoE1/dInsoE2. Any other value uses the zone's
                                ' dE1/dE2. Rounding follows the same inward ceiling/floor rule as
                                ' the Lh' ranges.
                                If .nNG = 0 Then
                                    Select Case iCheckJikuritu
                                        Case 1, 2 '軸力算定法式の取り扱い 20200114
                                            Select Case sJ06_E_NG
                                                Case "E_NG"
                                                    strText = "塑-[" & Format(System.Math.Ceiling(dInsoE1 * 1000), "#,###") & "～" & Format(System.Math.Floor(dInsoE2 * 1000), "#,###") & "]"    'E値
                                                Case Else
                                                    strText = "塑-[" & Format(System.Math.Ceiling(.dsE1 * 1000), "#,###") & "～" & Format(System.Math.Floor(.dsE2 * 1000), "#,###") & "]"    'E値
                                            End Select
                                        Case Else
                                            strText = "[" & Format(System.Math.Ceiling(.dE1 * 1000), "#,###") & "～" & Format(System.Math.Floor(.dE2 * 1000), "#,###") & "]"    'E値
                                    End Select
                                Else
                                    strText = "----"
                                End If
                                X1s = y01WidthA(10)
                                szString = e.Graphics.MeasureString(strText, f07, 1000, sf)
                                wLeft = ky4 + Pmm(y01WidthB(9) + X1s / 2) - szString.Width / 2
                                e.Graphics.DrawString(strText, f07, Brushes.Black, wLeft, y23)
                            End With

                        End If

                        ' The no-reinforcement layout applies only when mMuhokyou is set and the
                        ' beam's inH.nSetugou_6 is not negative. It fills column 12 with
                        ' sMuhoZone, column 11 with the NG text and column 13 with the type word.
                        If mMuhokyou.fSetMuhokyou And mHari(mPrin_NowNo).inH.nSetugou_6 >= 0 Then
                            '20200110 無補強の表示
                            strText = .sMuhoZone  '無補強・補強タイプの文字の印刷
                            X1s = y01WidthA(12)
                            szString = e.Graphics.MeasureString(strText, f07, 1000, sf)
                            wLeft = ky4 + Pmm(y01WidthB(11) + X1s / 2) - szString.Width / 2
                            e.Graphics.DrawString(strText, f07, Brushes.Black, wLeft, y23)  'Ringの印刷

                            ' For fFusaiyou rings the NG text starts from the nMuhoType word, then
                            ' may gain ",JJ_AL" and then either "・" plus sMuho_NG or "・OK". "・OK"
                            ' is added only when the text still equals the bare no-reinforcement
                            ' word. For example, type 0 with no sMuho_NG and no JJ_AL mark gives
                            ' the word plus "・OK", but once ",JJ_AL" has been added no OK suffix
                            ' follows.
                            If .fFusaiyou Then
                                Select Case .nMuhoType
                                    Case 0
                                        strText = "無補強"
                                    Case 1
                                        strText = "在来"
                                    Case 2
                                        strText = "不可"
                                    Case 3
                                        strText = "※"
                                    Case 4
                                        strText = "－"
                                End Select

                                If mTeki.nchkTugiteAlert = 1 And mTeki.nchkJJ_AL_Disp = 1 And .J11_JJ_AL = "JJ_AL" Then strText = strText & ",JJ_AL"

                                If .sMuho_NG <> "" Then
                                    strText = strText & "・" & .sMuho_NG
                                Else
                                    If strText = "無補強" Then strText = strText & "・OK"
                                End If
                                szString = e.Graphics.MeasureString(strText, f07, 1000, sf)
                                wLeft = ky4 + Pmm(y01WidthB(10) + 0.5)
                                e.Graphics.DrawString(strText, f07, Brushes.Black, wLeft, y23)  'Ringの印刷

                            Else
                                ' Other rings show sHantei plus the optional JJ_AL mark. The hole
                                ' diameter times 1000 is appended in parentheses unless Check_D_OK
                                ' returns 1 or 2 for .d and .isToku. The text is left-aligned
                                ' Pmm(2) inside column 11.
                                strText = .sHantei ' NG情報

                                If mTeki.nchkTugiteAlert = 1 And mTeki.nchkJJ_AL_Disp = 1 And .J11_JJ_AL = "JJ_AL" Then strText = strText & ",JJ_AL"

                                Select Case Check_D_OK(.d, .isToku)
                                    Case 1, 2
                                    Case Else
                                        strText = strText & " (孔径=" & .d * 1000 & ")"
                                End Select

                                szString = e.Graphics.MeasureString(strText, f07, 1000, sf)
                                wLeft = ky4 + Pmm(y01WidthB(10) + 2)
                                e.Graphics.DrawString(strText, f07, Brushes.Black, wLeft, y23)  'Ringの印刷
                            End If

                            ' Column 13 repeats the nMuhoType word, centred, for both fFusaiyou
                            ' and other rings.
                            Select Case .nMuhoType
                                Case 0
                                    strText = "無補強"
                                Case 1
                                    strText = "在来"
                                Case 2
                                    strText = "不可"
                                Case 3
                                    strText = "※"
                                Case 4
                                    strText = "－"
                            End Select
                            X1s = y01WidthA(13)
                            szString = e.Graphics.MeasureString(strText, f07, 1000, sf)
                            wLeft = ky4 + Pmm(y01WidthB(12) + X1s / 2) - szString.Width / 2
                            e.Graphics.DrawString(strText, f07, Brushes.Black, wLeft, y23)  'Ringの印刷
                        Else
                            ' 20220318
                            strText = .sHantei ' NG情報
                            ' Without the no-reinforcement columns, the NG cell holds sHantei with
                            ' the same JJ_AL and hole-diameter suffixes, starting Pmm(2) into
                            ' column 11.
                            If mTeki.nchkTugiteAlert = 1 And mTeki.nchkJJ_AL_Disp = 1 And .J11_JJ_AL = "JJ_AL" Then strText = strText & ",JJ_AL"
                            Select Case Check_D_OK(.d, .isToku)
                                Case 1, 2
                                Case Else
                                    strText = strText & " (孔径=" & .d * 1000 & ")"
                            End Select

                            szString = e.Graphics.MeasureString(strText, f07, 1000, sf)
                            wLeft = ky4 + Pmm(y01WidthB(10) + 2)
                            e.Graphics.DrawString(strText, f07, Brushes.Black, wLeft, y23)  'Ringの印刷
                        End If
                    End With
                End If

            Next k
        End With

        '梁側面図の倍率
        With mHari(mPrin_NowNo)
            ' Length scale: spans up to 9000 use Pmm(10)*2, and longer spans shrink in proportion;
            ' iLS 18000 gives Pmm(10)*1. Depth scale: D up to 0.9 uses Pmm(10)*2, and deeper beams
            ' divide by 5/3·D − 0.5, which equals 1 at D = 0.9, so the two branches meet. For
            ' example D 1.2 gives 2.0 − 0.5 = 1.5, that is Pmm(10)*2/1.5.
            If .inH.iLS > 9000 Then
                rRationL = Pmm(10) * 9000 / .inH.iLS * 2
            Else
                rRationL = Pmm(10) * 2
            End If
            If .D > 0.9 Then
                rRationD = Pmm(10) * 2 / (5 / 3 * .D - 0.5)
            Else
                rRationD = Pmm(10) * 2
            End If
        End With
        ' For npType 6 to 10 and 16 to 20 the smaller of the two scales is passed to Draw_Hari, so
        ' the side view fits both its length and its depth. Other codes use the length scale only.
        Select Case mPDoc.npType
            Case 6 To 10, 16 To 20
                If rRationL < rRationD Then
                    rRation = rRationL
                Else
                    rRation = rRationD
                End If
            Case Else
                rRation = rRationL
        End Select

        'リング表中間罫線
        '上段罫線
        wRight = wy + y12
        ' The rule under the title row stops at column 10, because the header of columns 11 to 13
        ' spans both header rows.
        ixs = ky4
        ixe = ky4 + Pmm(y01WidthB(10))
        e.Graphics.DrawLine(pn07, ixs, wRight, ixe, wRight)
        '上段以下の罫線
        ixe = ky4 + Pmm(y01WidthB(13))
        ' Row rules below the header: npType 10 and 20, which have no side view, get 26 lines
        ' reaching wy + 28·y12. Every other code gets 12 lines reaching wy + 14·y12, which matches
        ' the 12 data rows per page.
        Select Case mPDoc.npType
            Case 10, 20 'nPtype(1:1枚目表形式　2:1枚目修正必要　3:2枚目帳票形式) 20250506
                For i = 1 To 26
                    wRight = wy + y12 * (2 + i)
                    e.Graphics.DrawLine(pn07, ixs, wRight, ixe, wRight)
                Next
            Case Else
                For i = 1 To 12
                    wRight = wy + y12 * (2 + i)
                    e.Graphics.DrawLine(pn07, ixs, wRight, ixe, wRight)
                Next
        End Select

        ixs = ky4
        ixe = ky4 + Pmm(y01WidthB(13))

        '20210330 リング断面図と梁真横図の整合性
        wRight = wy + y12 * 2
        ' Bold rule separating the two header rows from the data rows.
        e.Graphics.DrawLine(pn15, ixs, wRight, ixe, wRight)

        ' The vertical dividers run down to the same depth as the row rules: 29 rows for npType 10
        ' and 20, and 14 rows otherwise.
        Select Case mPDoc.npType
            Case 10, 20
                wRight = wy + y12 * 29  ' 罫線の長さ
            Case Else
                wRight = wy + y12 * 14  ' 罫線の長さ
        End Select

        ' Thin dividers start at wy + y12, below the title row, because the titles over columns 1
        ' to 8 and 9 to 10 span across them. The bold dividers at B(8) and B(10) start at wy and
        ' frame those two groups.
        ixs = ky4 + Pmm(y01WidthB(1))
        e.Graphics.DrawLine(pn07, ixs, wy + y12, ixs, wRight)

        ixs = ky4 + Pmm(y01WidthB(2))
        e.Graphics.DrawLine(pn07, ixs, wy + y12, ixs, wRight)

        ixs = ky4 + Pmm(y01WidthB(3))
        e.Graphics.DrawLine(pn07, ixs, wy + y12, ixs, wRight)

        ixs = ky4 + Pmm(y01WidthB(4))
        e.Graphics.DrawLine(pn07, ixs, wy + y12, ixs, wRight)

        ixs = ky4 + Pmm(y01WidthB(5))
        e.Graphics.DrawLine(pn07, ixs, wy + y12, ixs, wRight)

        ixs = ky4 + Pmm(y01WidthB(6))
        e.Graphics.DrawLine(pn07, ixs, wy + y12, ixs, wRight)

        ' The divider at B(7) is drawn only with the option on. Otherwise column 8 has width 0, so
        ' B(7) equals B(8) and the bold line at B(8) already covers it.
        If mKankyou.nOptionON = 1 Then
            ixs = ky4 + Pmm(y01WidthB(7))
            e.Graphics.DrawLine(pn07, ixs, wy + y12, ixs, wRight)

        End If
        ixs = ky4 + Pmm(y01WidthB(9))
        e.Graphics.DrawLine(pn07, ixs, wy + y12, ixs, wRight)
        ixs = ky4 + Pmm(y01WidthB(10)) '  20200114 開発範囲
        e.Graphics.DrawLine(pn15, ixs, wy, ixs, wRight)

        '2020114 開発範囲の追加
        ixs = ky4 + Pmm(y01WidthB(8))
        e.Graphics.DrawLine(pn15, ixs, wy, ixs, wRight)

        ' The bold line at B(11) and the thin line at B(12) appear only with the no-reinforcement
        ' layout. The B(12) line starts under the header rows, because the separator drawn earlier
        ' covers only the second header row.
        If mMuhokyou.fSetMuhokyou Then
            ixs = ky4 + Pmm(y01WidthB(11))
            e.Graphics.DrawLine(pn15, ixs, wy, ixs, wRight)
            ixs = ky4 + Pmm(y01WidthB(12))
            e.Graphics.DrawLine(pn07, ixs, wy + y12 * 2, ixs, wRight)
        End If

        '枠全体の罫線
        ixs = ky4
        ' The outer frame is the full table width and 37 rows tall, so it ends 42 rows below ky5 +
        ' Pmm(10). It encloses the ring table, the side view and the comment area.
        wy = ky5 + Pmm(10) + y12 * 5
        wWid = Pmm(y01WidthB(13))
        wHei = y12 * 37
        e.Graphics.DrawRectangle(pn15, ixs, wy, wWid, wHei)

        Select Case mPDoc.npType
            ' First-page codes draw the zone list with the first-page range and then the section
            ' table. The section table sits just right of the frame at ky4 + Pmm(208), is Pmm(44)
            ' wide and 5 rows tall, and starts 29 rows below the frame top.
            Case 6, 7, 8, 16, 17, 18
                ' Ring設置可否範囲
                Print_Syuusei_Zone(e, mPrin_NowNo, pn07, pn15, ky4, ky5, y12, ringArea2nd, iZoneStart, iZoneEnd, f_Syuusei_Renzoku) ' 20200309 コントロール変数
                ' 設置可否範囲表
                ixs = ky4 + Pmm(y01WidthB(13))  ' 表の幅いっぱい
                wy = ky5 + Pmm(10) + y12 * 34
                ixe = ixs + Pmm(44)      '表の幅
                wRight = wy + y12 * 5
                Print_Syuusei_Sec(e, mPrin_NowNo, pn07, pn15, ixs, wy, ixe, wRight, y12)
            ' Second-page codes draw the zone list with the second-page range. They draw the
            ' section table only when the zone list was actually split.
            Case 9, 10, 19, 20
                Print_Syuusei_Zone(e, mPrin_NowNo, pn07, pn15, ky4, ky5, y12, ringArea2nd, iSyuuseiEnd, iCntSyuuseiZone, f_Syuusei_Renzoku) ' 20200309 コントロール変数
                If f_Syuusei_Renzoku Then
                    ' 設置可否範囲表
                    ixs = ky4 + Pmm(y01WidthB(13)) ' 表の幅いっぱい
                    wy = ky5 + Pmm(10) + y12 * 34
                    ixe = ixs + Pmm(44)      '表の幅
                    wRight = wy + y12 * 5
                    Print_Syuusei_Sec(e, mPrin_NowNo, pn07, pn15, ixs, wy, ixe, wRight, y12)
                End If
        End Select
        ' npType 10 and 20 skip the side view and draw only the rule that starts the comment area,
        ' 34 rows below ky5 + Pmm(10), where their 26 row rules end. Other codes start the side
        ' view under the 12-row table, give Draw_Hari a 15-row box with the chosen scale, and
        ' close it at the same 34-row line.
        Select Case mPDoc.npType
            Case 10, 20 'nPtype(1:1枚目表形式　2:1枚目修正必要　3:2枚目帳票形式) 20250506
                '梁側面図がない場合（10, 20）はコメント欄のみの表示
                ixs = ky4
                wy = ky5 + Pmm(10) + y12 * 19 + y12 * 15
                wRight = wy
                e.Graphics.DrawLine(pn15, ixs, wRight, ixe, wRight)
            Case Else
                '梁側面図の印刷
                ixs = ky4
                ixe = ky4 + Pmm(y01WidthB(13))
                wy = ky5 + Pmm(10) + y12 * 19
                wRight = wy
                e.Graphics.DrawLine(pn15, ixs, wRight, ixe, wRight)

                ' 梁形状の描画
                strText = "梁側面図"
                szString = e.Graphics.MeasureString(strText, f08, 1000, sf)
                wLeft = ixs + Pmm(0.5)
                e.Graphics.DrawString(strText, f08, Brushes.Black, wLeft, wy + Pmm(0.5))
                ' '' 20200125 梁側面図の印刷
                wy = ky5 + Pmm(10) + y12 * 19
                wHei = y12 * 15
                wWid = Pmm(y01WidthB(13))
                Draw_Hari(mPrin_NowNo, e, ixs, wy, wWid, wHei, rRation, nKentouType)
                '
                wy = wy + y12 * 15
                wRight = wy
                e.Graphics.DrawLine(pn15, ixs, wRight, ixe, wRight)
        End Select

        ' In both branches wy now marks the top of the comment area. That leaves 8 rows down to
        ' the frame bottom, and ixs is back at the left margin for the label.
        strText = "コメント欄"
        szString = e.Graphics.MeasureString(strText, f08, 1000, sf)
        wLeft = ixs + Pmm(0.5)
        e.Graphics.DrawString(strText, f08, Brushes.Black, wLeft, wy + Pmm(0.5))

        '20210216 表示修正
        If f_E_Develop Then      '☆を表示
            strText = "★付きは個別応力入力リングを示します。"
            szString = e.Graphics.MeasureString(strText, f08, 1000, sf)
            wLeft = ky4 + ky1 - szString.Width
            wTop = ky5 + ky2 - szString.Height
            e.Graphics.DrawString(strText, f08, Brushes.Black, wLeft, wTop)
        End If

        'バージョンの表示
        If mPrintList.n_chkVersion = 1 Then
            strText = String.Format("Ver. {0}", Application.ProductVersion.ToString)

            szString = e.Graphics.MeasureString(strText, f08, 1000, sf)

            wLeft = ky4           ' 左下
            wTop = ky5 + ky2 - szString.Height

            e.Graphics.DrawString(strText, f08, Brushes.Black, wLeft, wTop)
        End If

        ' MaxPageNo counts every page drawn. NowPrintPage advances only when page numbers are
        ' printed, so the printed number counts only numbered pages.
        mPrin.MaxPageNo = mPrin.MaxPageNo + 1

        'ページ番号の印刷
        If mPrintList.n_chkPageNo = 1 Then

            mPrin.NowPrintPage = mPrin.NowPrintPage + 1

            strText = "- " & mPrin.NowPrintPage & " -"

            szString = e.Graphics.MeasureString(strText, f09, 1000, sf)

            wLeft = ky4 + ky1 / 2 - szString.Width / 2
            wTop = ky5 + ky2 - szString.Height

            e.Graphics.DrawString(strText, f09, Brushes.Black, wLeft, wTop)     'ページ番号の印刷
        End If

        'オブジェクトの解放
        pn07.Dispose()
        pn15.Dispose()
        pn05.Dispose()
        f09.Dispose()
        f08.Dispose()
        f07.Dispose()
        f06.Dispose()
        sf.Dispose()

        ' Only npType 6, 9 and 10 move on: mPrin_NowNo becomes Get_PrintSyuuseiPage's result for
        ' the next index, or -1 when that returns 0. Codes 9 and 10 also reset npType to 6. Codes
        ' 7, 8 and the 16 to 20 family leave both values unchanged here.
        Select Case mPDoc.npType
            Case 6
                mPrin_NowNo = Get_PrintSyuuseiPage(mPrin_NowNo + 1)

                If mPrin_NowNo = 0 Then mPrin_NowNo = -1

            Case 7

            Case 8

            Case 9
                mPrin_NowNo = Get_PrintSyuuseiPage(mPrin_NowNo + 1)

                If mPrin_NowNo = 0 Then
                    mPrin_NowNo = -1
                Else
                    mPDoc.npType = 6 '次の要素を印刷
                End If

            Case 10

                mPrin_NowNo = Get_PrintSyuuseiPage(mPrin_NowNo + 1)

                If mPrin_NowNo = 0 Then
                    mPrin_NowNo = -1
                Else
                    mPDoc.npType = 6
                End If

        End Select
    End Sub


#End Region

End Class   ' フォームの定義の最後
