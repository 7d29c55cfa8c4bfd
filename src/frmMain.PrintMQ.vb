' Draws one printed page of ring check results and provides helpers for splitting labels and
' mapping grade letters. Print_MQ_One draws a header, two rows from Print_Syuusei_Hari and up to
' three ring blocks from Print_MQ_Ring, then a footer. Paging state is shared through mPDoc. Each
' call reads nStartMQ, moves it past the three drawn blocks when more checks remain, and sets
' npMQ, so repeated calls with the same print number step through the checks. After the last
' block, the ByRef print number moves to the next item found by Get_PrintMQ_Page, or becomes -1
' when that returns 0.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Renders one page into e.Graphics. mPrin_NowNo changes only when this page reaches the last
    ''' check of the current item. Otherwise it keeps its value, so the next call prints the next
    ''' three blocks of the same item.
    ''' </summary>
    Private Sub Print_MQ_One(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByRef mPrin_NowNo As Short)

        '==============================================================================
        'Function I/O
        '[Input]    e : PrintPageEventArgs:Graphics ページ設定と描画面のプロパティ
        'mPrin_NowNo : Short:Now Print No
        '[Output]   Print: Printing
        '           mPrin_NowNo+1/AffterNext No
        'Comment
        '   印刷-リング検討結果Proc
        '
        'CreateDay  2010/08/10(Tue)
        'UpdateDay  2010/08/10(Tue)
        '==============================================================================
        Dim interval As Single                '罫線間隔
        Dim mX As Integer, mY As Integer      '印刷末移置
        Dim mWidth As Integer, mHeight As Integer     '印刷サイズ
        Dim mGLine(22) As Single              '印刷間隔配列
        Dim mGMove(8) As Single               '印刷間隔配列

        Dim FontGothic9, FontGothic8, FontGothic7, FontGothic6 As Font
        Dim myPen, myPenW, myPenGray, myPenBlack As Pen
        Dim myformat As StringFormat
        Dim strDraw As String
        Dim FHeight, FHeight8, FHeight7, FHeight6 As Single
        Dim PointF As SizeF, PosX1, PosX2, PosY1, PosY2, posx, PosY, PosY8, PosY7, PosY6 As Single
        Dim mbFlag As Boolean
        '=============================================================================

        '印刷間隔の設定
        mGLine(0) = 0
        mGLine(1) = mGLine(0) + 8
        mGLine(2) = mGLine(1) + 8
        mGLine(3) = mGLine(2) + 14
        mGLine(4) = mGLine(3) + 20
        mGLine(5) = mGLine(4) + 11
        mGLine(6) = mGLine(5) + 11
        mGLine(7) = mGLine(6) + 7
        mGLine(8) = mGLine(7) + 28
        mGLine(9) = mGLine(8) + 11
        mGLine(10) = mGLine(9) + 11
        mGLine(11) = mGLine(10) + 11
        mGLine(12) = mGLine(11) + 11
        mGLine(13) = mGLine(12) + 11
        mGLine(14) = mGLine(13) + 11
        mGLine(15) = mGLine(14) + 11
        mGLine(16) = mGLine(15) + 11
        mGLine(17) = mGLine(16) + 11
        mGLine(18) = mGLine(17) + 11
        mGLine(19) = mGLine(18) + 4
        mGLine(20) = mGLine(19) + 11
        mGLine(21) = mGLine(20) + 30
        mGLine(22) = mGLine(21) + 30

        mGMove(0) = 0
        mGMove(1) = mGMove(0) + 18
        mGMove(2) = mGMove(1) + 11
        mGMove(3) = mGMove(2) + 11
        mGMove(4) = mGMove(3) + 11
        mGMove(5) = mGMove(4) + 62
        mGMove(6) = mGMove(5) + 18
        mGMove(7) = mGMove(6) + 66
        mGMove(8) = mGMove(7) + 11

        '余白を考慮した印刷座標の設定
        mX = e.MarginBounds.Left
        mY = e.MarginBounds.Top
        mWidth = e.MarginBounds.Width
        mHeight = e.MarginBounds.Height

        '------------------------------------------------------------------------------
        'フォント設定
        '------------------------------------------------------------------------------
        FontGothic9 = New System.Drawing.Font("MS UI Gothic", 9)
        FontGothic8 = New System.Drawing.Font("MS UI Gothic", 8)
        FontGothic7 = New System.Drawing.Font("MS UI Gothic", 7)
        FontGothic6 = New System.Drawing.Font("MS UI Gothic", 6)

        '--------------------------------------
        'ペンを作成 
        '--------------------------------------
        myPen = New Pen(Color.Black, 0.75)
        myPenW = New Pen(Color.Black, 1.5)
        myPenGray = New Pen(Color.Gray, 0.5)
        myPenBlack = New Pen(Color.Black, 0.5)

        '--------------------------------------
        'フォーマットを作成
        '--------------------------------------
        myformat = New StringFormat()

        '------------------------------------------------------------------------------
        'フォントの高さを取得
        '------------------------------------------------------------------------------
        FHeight = FontGothic9.GetHeight(e.Graphics)
        ' Heights are measured on the same Graphics so they match the printer's resolution. The
        ' row height (interval) is the 9-point height plus Pmm(1), and it is the unit for every
        ' vertical offset below.
        FHeight8 = FontGothic8.GetHeight(e.Graphics)
        FHeight7 = FontGothic7.GetHeight(e.Graphics)
        FHeight6 = FontGothic6.GetHeight(e.Graphics)

        '=============================================================================
        '単位格子のサイズを決定
        '=============================================================================
        interval = FHeight + Pmm(1)                '間隔と単位格子サイズを決定

        '=============================================================================
        '座標設定
        '=============================================================================
        PosY1 = mY                                  '項目行Ｙ１
        ' PosY2 lies one 9-point line below the top margin, so lines drawn there underline the
        ' title and the date.
        PosY2 = mY + FHeight                        '罫線Ｙ位置
        PosY = PosY1                                '項目行Ｙ軸
        PosY8 = PosY + (interval - FHeight8) / 2    '文字列１Ｙ軸
        PosY7 = PosY + (interval - FHeight7) / 2    '文字列２Ｙ軸
        PosY6 = PosY + (interval - FHeight6) / 2    '文字列２Ｙ軸

        '=============================================================================
        '印刷項目の設定
        '=============================================================================
        '           strDraw :   印刷文字列
        '------------------------------------------------------------------------------
        'タイトル行
        '------------------------------------------------------------------------------
        '　プロジェクト名　（mInp.sProject)
        strDraw = mInp.sProject
        ' The project name goes first, anchored at the top-left margin corner.
        Call Draw_Title_Bukken(e, strDraw, FontGothic9, mX, mY, myPen, FHeight)

        '------------------------------------------------------------------------------
        'タイトル行
        '------------------------------------------------------------------------------
        'Title PrintLine
        strDraw = "EGリング　リング検討結果"
        PointF = e.Graphics.MeasureString(strDraw, FontGothic9, 1000, myformat)
        ' Centers the title by placing half its measured width on each side of the page centre.
        ' For example, mX=100, mWidth=600 and a width of 120 give 340 to 460.
        PosX1 = mX + mWidth / 2 - PointF.Width / 2
        PosX2 = mX + mWidth / 2 + PointF.Width / 2
        e.Graphics.DrawLine(myPen, PosX1, PosY2, PosX2, PosY2)
        posx = PosX1
        e.Graphics.DrawString(strDraw, FontGothic9, Brushes.Black, posx, PosY)

        '- 印刷開始日付
        If mPrintList.n_chkDate = 1 Then
            strDraw = "日付：" & DateTimePicker1.Text
            PointF = e.Graphics.MeasureString(strDraw, FontGothic9, 1000, myformat)
            ' The date is right-aligned: it ends at the right margin and starts one measured width
            ' to the left.
            PosX2 = mX + mWidth
            PosX1 = PosX2 - PointF.Width
            e.Graphics.DrawLine(myPen, PosX1, PosY2, PosX2, PosY2)
            posx = PosX1
            e.Graphics.DrawString(strDraw, FontGothic9, Brushes.Black, posx, PosY)
        End If

        ' Two header rows sit Pmm(10) below the top margin, the second two intervals lower. The
        ' last argument is 0 for the first row and 1 for the second.
        Call Print_Syuusei_Hari(e, mPrin_NowNo, myPen, myPenW, mX, mY + Pmm(10), interval, 0, mbFlag)
        Call Print_Syuusei_Hari(e, mPrin_NowNo, myPen, myPenW, mX, mY + Pmm(10) + interval * 2, interval, 1, mbFlag)

        '=============================================================================
        'Loop MQ－１～ of Main Print
        '=============================================================================
        Dim mnStartMQ As Short, mnEndMQ As Short
        Dim mnLine As Short, i As Short
        mnStartMQ = mPDoc.nStartMQ
        '==============================================================================
        '3ブロック印刷
        '==============================================================================
        mnEndMQ = mnStartMQ + 2
        ' Takes up to three checks per page. With nStartMQ=1 and nCheckNum=5, this page prints 1
        ' to 3, stores 4 as the next start and sets npMQ to 2. The next page clamps the end to 5
        ' and sets npMQ to 3.
        If mnEndMQ >= mPDoc.nCheckNum Then
            mnEndMQ = mPDoc.nCheckNum
            mPDoc.npMQ = 3
        Else
            mPDoc.nStartMQ = mnEndMQ + 1
            mPDoc.npMQ = 2
        End If

        ' mnLine counts blocks from 0 on this page. Each block is 12 intervals tall and starts 6
        ' intervals below the header offset, so the three blocks start at 6, 18 and 30 intervals.
        mnLine = -1
        For i = mnStartMQ To mnEndMQ
            mnLine = mnLine + 1
            Call Print_MQ_Ring(e, mPrin_NowNo, mPDoc.nCheckNo(i), myPen, myPenW, myPenGray, mX, mY + Pmm(10) + (interval * (6 + mnLine * 12)), interval)
        Next i

        '--------------------------------------
        '印刷中のページ番号を＋１
        '--------------------------------------
        mPrin.MaxPageNo = mPrin.MaxPageNo + 1             '総印刷ページ
        ' MaxPageNo grows on every page. NowPrintPage grows only when page numbers are printed, so
        ' the two counters can differ.
        If mPrintList.n_chkPageNo = 1 Then                'ページNo
            mPrin.NowPrintPage = mPrin.NowPrintPage + 1
            strDraw = "- " & mPrin.NowPrintPage & " -"
            PointF = e.Graphics.MeasureString(strDraw, FontGothic9, 1000, myformat)
            posx = mX + (mWidth / 2) - (PointF.Width / 2)
            ' The footer's top is the bottom margin minus the text height, so the text ends
            ' exactly at the margin.
            PosY = mY + mHeight - PointF.Height
            e.Graphics.DrawString(strDraw, FontGothic9, Brushes.Black, posx, PosY)
        End If

        '--------------------------------------
        'Ver3.3.2 Add
        '--------------------------------------
        'ver3.4.7 ページ番号下部→左下に変更、文字色黒に変更 
        If mPrintList.n_chkVersion = 1 Then
            strDraw = String.Format("Ver. {0}", Application.ProductVersion.ToString)
            PointF = e.Graphics.MeasureString(strDraw, FontGothic8, 1000, myformat)
            ' The version text goes at the bottom-left, on the same baseline area as the centred
            ' page number.
            posx = mX
            PosY = mY + mHeight - PointF.Height
            e.Graphics.DrawString(strDraw, FontGothic8, Brushes.Black, posx, PosY)
        End If

        '------------------------------------------------------------------------------
        'GDI+オブジェクト破棄
        '------------------------------------------------------------------------------
        myPen.Dispose()
        ' All pens, fonts and the format are created anew for each page, so they are released here
        ' once drawing is done.
        myPenW.Dispose()
        myPenGray.Dispose()
        myPenBlack.Dispose()
        FontGothic9.Dispose()
        FontGothic8.Dispose()
        FontGothic7.Dispose()
        FontGothic6.Dispose()
        myformat.Dispose()

        '--------------------------------------
        '印刷終了チェック 
        '--------------------------------------
        If mnEndMQ >= mPDoc.nTotalMQ Then
            ' Only after the final check of the current item does this search for the next item,
            ' starting after the current number. A result of 0 becomes -1. A positive result
            ' reloads mPDoc through Set_mPDoc so the next page starts that item.
            mPrin_NowNo = Get_PrintMQ_Page(mPrin_NowNo + 1)
            If mPrin_NowNo = 0 Then
                mPrin_NowNo = -1
            ElseIf mPrin_NowNo > 0 Then
                Call Set_mPDoc(mPrin_NowNo)
            End If
        End If


    End Sub

    ''' <summary>
    ''' Splits a judgement string into two display lines. The three plain judgements go entirely in
    ''' Str1 with an empty Str2.
    ''' </summary>
    Public Sub Get_MuStr(ByVal Str As String, ByRef Str1 As String, ByRef Str2 As String)
        Select Case Str
            Case "無補強"
                Str1 = Str
                Str2 = ""
            Case "補強"
                Str1 = Str
                Str2 = ""
            Case "不可"
                Str1 = Str
                Str2 = ""
            Case "下記【※】参照"
                ' The reference judgement is replaced by its two size conditions, one per line.
                Str1 = "d≦D/3 の場合：無補強"
                Str2 = "D/3<d≦D/2 の場合：補強"
            ' Any other value leaves both ByRef outputs as the caller passed them.
            Case Else

        End Select
    End Sub
    ''' <summary>
    ''' Maps a grade letter to an index. H maps to 7, so no letter returns 6.
    ''' </summary>
    Public Function GetGradeIndex(ByVal Str As String) As Integer
        Dim n As Integer
        Select Case Str
            Case "A"
                n = 0
            Case "B"
                n = 1
            Case "C"
                n = 2
            Case "D"
                n = 3
            Case "E"
                n = 4
            Case "F"
                n = 5
            Case "H"
                n = 7
            Case "I"
                n = 8
            Case "J"
                n = 9
            Case "K"
                n = 10
        End Select
        ' Any unlisted string, including Nothing, returns the default 0, which is the same as "A".
        Return (n)
    End Function

    ''' <summary>
    ''' Splits a sign into two parts for two-line display and always returns 1. The cut point
    ''' depends on how many hyphens the sign has. With no hyphens, it splits at the first
    ''' parenthesis, or else at the midpoint.
    ''' </summary>
    Public Function Dev_Fugou(ByVal tsSign As String, ByRef tsFugou1 As String, ByRef tsFugou2 As String) As Short
        Dim b() As String
        Dim Fn As Short
        Dim Len1 As Short
        b = tsSign.Split("-"c)
        Select Case UBound(b)
            Case 0
                ' With exactly one full-width opening parenthesis, part one is the text before it
                ' and part two starts at it. For example, "AB（C）" gives "AB" and "（C）". Zero or
                ' several such parentheses fall through to the ASCII check.
                b = tsSign.Split("（"c)
                Fn = UBound(b)
                If Fn = 1 Then
                    Len1 = Len(b(0))
                    tsFugou1 = tsSign.Substring(0, Len1)
                    tsFugou2 = tsSign.Substring(Len1, Len(tsSign) - Len1)
                Else
                    b = tsSign.Split("("c)
                    Fn = UBound(b)
                    If Fn = 1 Then
                        Len1 = Len(b(0))
                        tsFugou1 = tsSign.Substring(0, Len1)
                        tsFugou2 = tsSign.Substring(Len1, Len(tsSign) - Len1)
                    Else
                        ' CShort rounds half to even. A length of 5 cuts after 2 characters ("AB",
                        ' "CDE"), and a length of 7 cuts after 4. An empty sign gives two empty
                        ' strings.
                        Len1 = CShort(Len(tsSign) / 2)
                        tsFugou1 = tsSign.Substring(0, Len1)
                        tsFugou2 = tsSign.Substring(Len1, Len(tsSign) - Len1)
                    End If
                End If
                Return (1)
            Case 1
                ' With one hyphen, the hyphen goes with the shorter side. "ABC-D" gives "ABC" and
                ' "-D", while "A-BCD" gives "A-" and "BCD". Equal lengths take the second branch.
                If Len(b(0)) > Len(b(1)) Then
                    tsFugou1 = b(0)
                    tsFugou2 = "-" & b(1)
                Else
                    tsFugou1 = b(0) & "-"
                    tsFugou2 = b(1)
                End If
                Return (1)
            Case 2
                ' With two hyphens, the first and last segments are compared. "AB-C-D" gives "AB-"
                ' and "C-D", while "A-B-CD" gives "A-B" and "-CD".
                If Len(b(0)) > Len(b(2)) Then
                    tsFugou1 = b(0) & "-"
                    tsFugou2 = b(1) & "-" & b(2)
                Else
                    tsFugou1 = b(0) & "-" & b(1)
                    tsFugou2 = "-" & b(2)
                End If
                Return (1)
            Case Else
                ' With three or more hyphens, the cut falls just before the second hyphen.
                ' "A-B-C-D" gives "A-B" and "-C-D".
                Len1 = CShort(Len(b(0)) + 1 + Len(b(1)))
                tsFugou1 = tsSign.Substring(0, Len1)
                tsFugou2 = tsSign.Substring(Len1, Len(tsSign) - Len1)
                Return (1)
        End Select

    End Function

End Class
