' Prints one mHari record as a dimensioned drawing inside the box tLeft, tTop, tWidth, tHeight.
' The drawing has the member outline between two node lines, a separately chosen end treatment at
' each end, the front-view flange lines, the holes from the record's ring list with their pitch
' and edge dimensions, and optionally red zone boundaries. Record lengths become page coordinates
' through tCMz, and fixed offsets come from Pmm and tRate. Vertical text is drawn in a second pass
' after RotateAt, at positions saved during the first pass. The zone section refills the shared
' mRyo structure before reading it.
Option Strict Off
Option Explicit On

Imports System.Math
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' n selects the mHari entry; e.Graphics is the only output. tCMz converts record lengths to
    ''' page units: D, tf, tw, B and the ring values are multiplied by it directly, while every inH
    ''' length is divided by 1000 first, so inH values are thousandths of the other unit. Any
    ''' nKentouType other than -1 forces the red zone section to be drawn.
    ''' </summary>
    Public Sub Draw_Hari(n As Short, e As PrintPageEventArgs, tLeft!, tTop!, tWidth!, tHeight!, ByVal tCMz#, nKentouType As Short)
        '------------------------------------------------------------
        '腹起の作図（印刷）
        '------------------------------------------------------------
        '引数 (対象Hari, 出力先, 左, Top , 幅, 高さ,
        '      倍尺, 検討用覆工NO)

        Dim pf As New Font("MS UI Gothic", 8) 'プリンターフォント
        ' pf (8 pt) is used only for the zone numerals, pfH (7 pt) for the overall length and the
        ' depth figure, and pfS (6 pt) for every other dimension and label. All three are disposed
        ' at the end of the method.
        Dim pfH As New Font("MS UI Gothic", 7) 'プリンターフォント
        Dim pfS As New Font("MS UI Gothic", 6) 'プリンターフォント
        ' sf is passed only to MeasureString, together with a 1000-unit width limit, so labels are
        ' measured as single lines unless they grow wider than that limit.
        Dim sf As New StringFormat           '文字列書式設定オブジェクト

        Dim iScale As Double

        ' These eight pens are created just below and disposed at the end. Every drawing call in
        ' between depends on them still being alive.
        Dim pPen As Pen                 '黒
        Dim pPenS As Pen                '黒 細
        Dim pPenSS As Pen                '黒 極細
        Dim pPenDash As Pen             '黒 破線
        Dim pPenDot As Pen              '黒 点線
        Dim pPenR As Pen                '赤
        Dim pPenRH As Pen                '赤　破線
        Dim pPenRK As Pen                '赤　鎖線

        Dim i As Short

        Dim tRate As Single

        Dim muL!, muR!

        ' D0X and D1Y0 always hold the centre of the next small filled dot just before the
        ' FillEllipse call that draws it.
        Dim D0X!, D1Y0! '作図点座標
        Dim D1X!, D1Y!
        Dim D2X!, D2Y!
        Dim D3X!, D3Y!
        Dim D4X!, D4Y!
        Dim D5Y!, D6Y!
        ' Keep the ends of the front-view flange lines after D1X and D2X are reused. Only the 100
        ' block in the zone section reads them.
        Dim D1X0!, D2X0! '上下フランジの左右座標
        Dim r As Short '半径
        Dim rD As Short '直径
        Dim tCX!, tCY! '円の中心座標

        Dim xxx!, yyy! '文字座標
        Dim strL As String
        Dim sz As SizeF

        ' tr1 is half the splice width on the page, and dMLx/dMLy are the side of the square that
        ' bounds each arc of the wave break mark.
        Dim tr1!, dMLx!, dMLy!
        Dim w1!, w2!
        Dim k1!
        ' dLCL sums the hole pitches in record units, so the remaining length at the right end can
        ' be worked out from iLS.
        Dim dLCL As Double
        Dim tD0Y As Double
        ' Per-hole positions saved in the first hole loop and read in the rotated second loop:
        ' tEx/tEy anchor the edge-distance labels and tNx/tNy anchor the hole name labels.
        Dim tEx() As Single, tEy() As Single, tNx() As Single, tNy() As Single
        Dim sk#, ss#, LL#
        Dim tPT_Ry1!

        Dim tPitchY! 'ピッチ線Ｙ座標
        Dim tParaY1!, tParaY2! 'パラメーターＹ座標
        Dim tDimY0!, tDimBY!, tDimAY! '下側寸法Ｙ座標
        Dim tLSY, tRSY As Single
        Dim tRyoY! '領域線Ｙ座標

        With mHari(n)

            iScale = 1.0#

            '1090mmのA3横印刷エリアを1090Dot(800pixel)としたときのmmあたりのピクセル数
            tRate = tWidth / 20.2 / 1090 * 801


            ' zH is the dot radius and zHp its diameter. Each FillEllipse offsets the point by zH
            ' and uses zHp as its size, so every dot is centred on its point.
            Dim zH! = Pmm(0.25)
            Dim zHp! = zH * 2 '作図点

            pPen = New Pen(Color.Black, 0.75) '外形線
            pPenS = New Pen(Color.Black, 0.5) '黒 細
            pPenSS = New Pen(Color.Black, 0.25) '黒 極細
            '
            pPenDash = New Pen(Color.Black, 0.5)
            ' GDI+ scales custom dash pattern entries by the pen width. At width 0.5 the pattern
            ' {60, 3, 3, 3} gives a 30-unit dash, a 1.5 gap, a 1.5 dash and a 1.5 gap, which is a
            ' long-short centre line.
            pPenDash.DashStyle = Drawing2D.DashStyle.Custom
            pPenDash.DashPattern = {60, 3, 3, 3}

            pPenDot = New Pen(Color.Black, 0.5)
            pPenDot.DashStyle = Drawing2D.DashStyle.Custom
            ' At width 0.5, {3, 3} gives dots 1.5 units long with 1.5-unit gaps.
            pPenDot.DashPattern = {3, 3}
            '
            pPenR = New Pen(Color.Red, 0.4)
            pPenRH = New Pen(Color.Red, 0.4)
            pPenRH.DashStyle = Drawing2D.DashStyle.Custom
            ' At width 0.4, {5, 5} gives a red dashed line with 2-unit dashes and 2-unit gaps.
            pPenRH.DashPattern = {5, 5}
            pPenRK = New Pen(Color.Red, 0.4)
            pPenRK.DashStyle = Drawing2D.DashStyle.Custom
            ' At width 0.4, {10, 5} gives red 4-unit dashes with 2-unit gaps, used for the 100
            ' offset lines.
            pPenRK.DashPattern = {10, 5}

            ' Get_SetuType receives nSetugou together with both splice-type fields before any of
            ' the Select Case blocks below read fLSetuType or fRSetuType.
            Call Get_SetuType(.inH.nSetugou, .inH.fLSetuType, .inH.fRSetuType)

            '***** 腹起平面

            'ノード
            Dim nL1X! = tLeft + (tWidth / 2) - (.inH.iLS / 1000 / 2 * tCMz) + Pmm(2.5)
            ' The two node lines sit symmetrically around the centre of the box, each half of iLS
            ' away, and both are shifted by Pmm(2.5). With iLS = 3000 and tCMz = 50, each node is
            ' 1.5 × 50 = 75 units from the centre.
            Dim nL2X! = tLeft + (tWidth / 2) + (.inH.iLS / 1000 / 2 * tCMz) + Pmm(2.5)
            ' nY is the top face of the member and nUYw the bottom face. With D = 0.3 and tCMz =
            ' 50, the member is drawn 15 units deep.
            Dim nY! = tTop + Pmm(30) '腹起上Ｙ座標
            Dim nUYw! = nY + .D * tCMz '腹起下Ｙ座標


            ' The node lines reach Pmm(25) above the top face and Pmm(15) below the bottom face.
            Dim nT1Y! = nY - Pmm(25)
            Dim nT2Y! = nUYw + Pmm(15)

            e.Graphics.DrawLine(pPenDash, nL1X, nT1Y, nL1X, nT2Y)
            e.Graphics.DrawLine(pPenDash, nL2X, nT1Y, nL2X, nT2Y)

            tCY = nT1Y
            ' rD and r are rounded separately with CShort. The ellipse's top edge is set at tCY -
            ' 2r, so the circle sits above the end of the node line and its bottom touches that
            ' end when rD equals 2r.
            rD = CShort(Pmm(3))
            r = CShort(Pmm(1.5))
            tCX = nL1X
            e.Graphics.DrawEllipse(pPen,
                            tCX - r, tCY - r * 2, CType(rD, Single), CType(rD, Single))
            tCX = nL2X
            e.Graphics.DrawEllipse(pPen,
                            tCX - r, tCY - r * 2, CType(rD, Single), CType(rD, Single))

            Dim tMLty!, tMLby!
            ' The wave break marks are drawn at these two levels, 0.8 × tRate outside the top and
            ' bottom faces, so they sit clear of the member outline.
            tMLty = nY - 0.8 * tRate
            tMLby = nUYw + 0.8 * tRate


            '*****************************************************
            '     左添接部
            '*****************************************************
            Select Case .inH.fLSetuType
                ' Type 0 draws the splice width as dotted lines, a wave break at each end of those
                ' lines, top and bottom plate rectangles that include the iL7 overhang, and a
                ' solid line at the inner edge of the width.
                Case 0
                    '***** 腹起幅  左
                    D1X = nL1X - (.inH.iLL1 / 1000 / 2 * tCMz)
                    ' The LL1 width is centred on the left node line. D1X is its outer edge and
                    ' D2X its inner edge.
                    D2X = nL1X + (.inH.iLL1 / 1000 / 2 * tCMz)
                    e.Graphics.DrawLine(pPenDot, D1X, tMLty, D1X, tMLby)
                    e.Graphics.DrawLine(pPenDot, D2X, tMLty, D2X, tMLby)

                    ' The arcs are drawn only when LL1 is positive, so a zero or negative width
                    ' leaves just the two dotted lines.
                    If .inH.iLL1 > 0 Then

                        tr1 = .inH.iLL1 / 1000 / 2 * tCMz
                        ' Each arc has a chord of tr1 and a radius of tr1/√2, so it spans 90
                        ' degrees. For tr1 = 10 the bounding square is about 14.14, the radius
                        ' about 7.07, and the bulge about 2.07.
                        dMLx = tr1 * Sqrt(2)
                        dMLy = dMLx
                        D3X = D1X - (dMLx - tr1) / 2
                        D3Y = tMLty - (dMLx - tr1) / 2
                        ' This bounding square is centred at (D1X + tr1/2, tMLty + tr1/2).
                        ' Sweeping from 225 to 315 degrees joins (D1X, tMLty) to the node at
                        ' (nL1X, tMLty) with an upward bulge. The same arc is repeated at tMLby.
                        e.Graphics.DrawArc(pPenDot,
                            D3X, D3Y, dMLx, dMLy,
                            225.0F, 90.0F)
                        D4Y = tMLby - (dMLx - tr1) / 2
                        e.Graphics.DrawArc(pPenDot,
                            D3X, D4Y, dMLx, dMLy,
                            225.0F, 90.0F)

                        ' The second square is centred half a chord higher and further right.
                        ' Sweeping from 135 back to 45 degrees joins the node to D2X with a
                        ' downward bulge, so the two arcs together form an S-shaped wave across
                        ' the full width.
                        D4X = (D1X + D2X) / 2 - (dMLx - tr1) / 2
                        D3Y = tMLty - ((dMLx - tr1) / 2 + tr1)
                        e.Graphics.DrawArc(pPenDot,
                            D4X, D3Y, dMLx, dMLy,
                            135.0F, -90.0F)
                        D4Y = tMLby - ((dMLx - tr1) / 2 + tr1)
                        e.Graphics.DrawArc(pPenDot,
                            D4X, D4Y, dMLx, dMLy,
                            135.0F, -90.0F)
                    End If

                    '***** 添接板
                    D1X = nL1X - ((.inH.iLL1 / 2 + .inH.iL7) / 1000 * tCMz)
                    D1Y = nY
                    ' The plate covers LL1 plus iL7 on each side and is centred on the node. For
                    ' LL1 = 400, iL7 = 100 and tCMz = 50, it is 0.6 × 50 = 30 units wide.
                    w1 = (.inH.iLL1 + .inH.iL7 * 2) / 1000 * tCMz
                    ' The plate rectangle is drawn 0.02 thicker than the flange tf. The lower
                    ' plate is moved up by this thickness so that its bottom edge lies on nUYw.
                    w2 = (.tf + 0.02) * tCMz
                    e.Graphics.DrawRectangle(pPenDot, D1X, D1Y, w1, w2)
                    D1Y = nUYw - w2
                    e.Graphics.DrawRectangle(pPenDot, D1X, D1Y, w1, w2)
                    '***** 通り直線
                    D1Y = nY
                    D2Y = nUYw
                    D3X = D2X
                    ' The solid line marks D2X, the inner edge of the LL1 width, as the end of the
                    ' member body.
                    e.Graphics.DrawLine(pPenS, D3X, D1Y, D3X, D2Y)

                ' Type 3 draws the same width lines and wave break as type 0, but its rectangles
                ' are only LL1 wide, with no iL7 overhang. Its solid line sits 0.01 × tCMz inside
                ' D2X, which is 0.5 units when tCMz = 50.
                Case 3
                    D1X = nL1X - (.inH.iLL1 / 1000 / 2 * tCMz)
                    D2X = nL1X + (.inH.iLL1 / 1000 / 2 * tCMz)
                    e.Graphics.DrawLine(pPenDot, D1X, tMLty, D1X, tMLby)
                    e.Graphics.DrawLine(pPenDot, D2X, tMLty, D2X, tMLby)

                    If .inH.iLL1 > 0 Then

                        tr1 = .inH.iLL1 / 1000 / 2 * tCMz
                        dMLx = tr1 * Sqrt(2)
                        dMLy = dMLx
                        D3X = D1X - (dMLx - tr1) / 2
                        D3Y = tMLty - (dMLx - tr1) / 2
                        e.Graphics.DrawArc(pPenDot,
                            D3X, D3Y, dMLx, dMLy,
                            225.0F, 90.0F)
                        D4Y = tMLby - (dMLx - tr1) / 2
                        e.Graphics.DrawArc(pPenDot,
                            D3X, D4Y, dMLx, dMLy,
                            225.0F, 90.0F)

                        D4X = (D1X + D2X) / 2 - (dMLx - tr1) / 2
                        D3Y = tMLty - ((dMLx - tr1) / 2 + tr1)
                        e.Graphics.DrawArc(pPenDot,
                            D4X, D3Y, dMLx, dMLy,
                            135.0F, -90.0F)
                        D4Y = tMLby - ((dMLx - tr1) / 2 + tr1)
                        e.Graphics.DrawArc(pPenDot,
                            D4X, D4Y, dMLx, dMLy,
                            135.0F, -90.0F)

                    End If

                    '***** 腹起幅  左
                    D1X = nL1X - (.inH.iLL1 / 2 / 1000 * tCMz)
                    D1Y = nY
                    w1 = (.inH.iLL1 / 1000 * tCMz)
                    w2 = (.tf + 0.02) * tCMz
                    e.Graphics.DrawRectangle(pPenDot, D1X, D1Y, w1, w2)

                    D1Y = nUYw - w2
                    e.Graphics.DrawRectangle(pPenDot, D1X, D1Y, w1, w2)
                    '***** 通り直線
                    D1Y = nY
                    D2Y = nUYw
                    D3X = D2X + 0.01 * tCMz
                    e.Graphics.DrawLine(pPenS, D3X, D1Y, D3X, D2Y)

                Case 1  'スキンプレート
                    ' Type 1 draws a section outline. D3Y and D4Y are the inner flange faces, one
                    ' flange thickness tf inside the top and bottom faces.
                    D1Y = nY
                    D2Y = nUYw
                    D3Y = nY + .tf * tCMz
                    D4Y = nUYw - .tf * tCMz
                    '******* 左添接部（断面）
                    '********** フランジ
                    D1X = nL1X - (.inH.iLL1 / 1000 / 2 * tCMz) 'フランジ左端
                    D2X = nL1X + (.inH.iLL1 / 1000 / 2 * tCMz) 'フランジ右端
                    ' The web edges lie tw/2 either side of the node. The flange and web lines
                    ' below join the flange ends D1X/D2X to the web edges D3X/D4X at the inner
                    ' flange faces.
                    D3X = nL1X - .tw / 2 * tCMz 'ウェブ左端
                    D4X = nL1X + .tw / 2 * tCMz 'ウェブ右端
                    '
                    'フランジ上１
                    e.Graphics.DrawLine(pPenDot, D1X, D1Y, D2X, D1Y)
                    'フランジ上２
                    e.Graphics.DrawLine(pPenDot, D1X, D2Y, D2X, D2Y)
                    '
                    'フランジ左縦１
                    e.Graphics.DrawLine(pPenDot, D1X, D1Y, D1X, D3Y)
                    'フランジ左縦２
                    e.Graphics.DrawLine(pPenDot, D1X, D4Y, D1X, D2Y)
                    'フランジ右縦１
                    e.Graphics.DrawLine(pPenDot, D2X, D1Y, D2X, D3Y)
                    'フランジ右縦２
                    e.Graphics.DrawLine(pPenDot, D2X, D4Y, D2X, D2Y)

                    '********左ウェブ
                    '上側１横
                    e.Graphics.DrawLine(pPenDot, D1X, D3Y, D3X, D3Y)
                    '上側２横
                    e.Graphics.DrawLine(pPenDot, D2X, D3Y, D4X, D3Y)
                    '下側１横
                    e.Graphics.DrawLine(pPenDot, D1X, D4Y, D3X, D4Y)
                    '下側２横
                    e.Graphics.DrawLine(pPenDot, D2X, D4Y, D4X, D4Y)

                    '中央縦１
                    e.Graphics.DrawLine(pPenDot, D3X, D3Y, D3X, D4Y)
                    '中央縦２
                    e.Graphics.DrawLine(pPenDot, D4X, D3Y, D4X, D4Y)
                    '左縦１
                    e.Graphics.DrawLine(pPenDot, D1X, D3Y, D1X, D4Y)

                ' Type 2 extends the outline below the member by 20% of its drawn depth. With a
                ' 15-unit depth, D2Y sits 3 units below nUYw. The inner faces use tf + 0.02.
                Case 2  'コーン金物
                    D1Y = nY
                    D2Y = nUYw + (nUYw - nY) * 0.2
                    D3Y = nY + (.tf + 0.02) * tCMz
                    D4Y = D2Y - (.tf + 0.02) * tCMz
                    '******* 左添接部（断面）
                    '********** フランジ

                    If mKankyou.nchkPinHari = 1 Then
                        ' When nchkPinHari is 1 the flange width comes from LL1 (a
                        ' thousandth-scaled inH value); otherwise it is the record width B, which
                        ' is scaled directly.
                        D1X = nL1X - (.inH.iLL1 / 1000 / 2 * tCMz) 'フランジ左端
                        D2X = nL1X + (.inH.iLL1 / 1000 / 2 * tCMz) 'フランジ右端
                    Else
                        D1X = nL1X - (.B / 2 * tCMz) 'フランジ左端
                        D2X = nL1X + (.B / 2 * tCMz) 'フランジ右端
                    End If


                    ' The web is drawn 0.005 wider on each side than tw/2.
                    D3X = nL1X - (.tw / 2 + 0.005) * tCMz 'ウェブ左端
                    D4X = nL1X + (.tw / 2 + 0.005) * tCMz 'ウェブ右端
                    '
                    'フランジ上１
                    e.Graphics.DrawLine(pPenDot, D1X, D1Y, D2X, D1Y)
                    'フランジ上２
                    e.Graphics.DrawLine(pPenDot, D1X, D2Y, D2X, D2Y)

                    'フランジ左縦１
                    e.Graphics.DrawLine(pPenDot, D1X, D1Y, D1X, D3Y)
                    'フランジ左縦２
                    e.Graphics.DrawLine(pPenDot, D1X, D4Y, D1X, D2Y)
                    'フランジ右縦１
                    e.Graphics.DrawLine(pPenDot, D2X, D1Y, D2X, D3Y)
                    'フランジ右縦２
                    e.Graphics.DrawLine(pPenDot, D2X, D4Y, D2X, D2Y)

                    '******** 左ウェブ
                    '上側１横
                    e.Graphics.DrawLine(pPenDot, D1X, D3Y, D3X, D3Y)
                    '上側２横
                    e.Graphics.DrawLine(pPenDot, D2X, D3Y, D4X, D3Y)
                    '下側１横
                    e.Graphics.DrawLine(pPenDot, D1X, D4Y, D3X, D4Y)
                    '下側２横
                    e.Graphics.DrawLine(pPenDot, D2X, D4Y, D4X, D4Y)

                    '中央縦１
                    e.Graphics.DrawLine(pPenDot, D3X, D3Y, D3X, D4Y)
                    '中央縦２
                    e.Graphics.DrawLine(pPenDot, D4X, D3Y, D4X, D4Y)

                    D1Y = nY
                    D2Y = nUYw

                    ' The solid end line sits 0.01 × tCMz beyond the inner flange edge D2X,
                    ' matching the point where the front-view flange lines start for type 2.
                    D3X = D2X + 0.01 * tCMz 'ウェブ右端
                    e.Graphics.DrawLine(pPenS, D3X, D1Y, D3X, D2Y)

                ' Type 4 draws only a thick line at the node. A type value outside 0 to 4 matches
                ' no case and draws no left end.
                Case 4  '添接無し
                    D1Y = nY
                    D2Y = nUYw
                    D1X = nL1X
                    e.Graphics.DrawLine(pPen, D1X, D1Y, D1X, D2Y)
            End Select

            '*****************************************************
            '     右添接部
            '*****************************************************
            Select Case .inH.fRSetuType
                ' Type 0 at the right end mirrors the left, using LL2 and iL8 in place of LL1 and
                ' iL7.
                Case 0
                    '***** 腹起幅  右
                    D1X = nL2X - (.inH.iLL2 / 1000 / 2 * tCMz)
                    D2X = nL2X + (.inH.iLL2 / 1000 / 2 * tCMz)
                    e.Graphics.DrawLine(pPenDot, D1X, tMLty, D1X, tMLby)
                    e.Graphics.DrawLine(pPenDot, D2X, tMLty, D2X, tMLby)

                    If .inH.iLL2 > 0 Then

                        tr1 = .inH.iLL2 / 1000 / 2 * tCMz
                        dMLx = tr1 * Sqrt(2)
                        dMLy = dMLx
                        D3X = D1X - (dMLx - tr1) / 2
                        D3Y = tMLty - (dMLx - tr1) / 2
                        e.Graphics.DrawArc(pPenDot,
                            D3X, D3Y, dMLx, dMLy,
                            225.0F, 90.0F)
                        D4Y = tMLby - (dMLx - tr1) / 2
                        e.Graphics.DrawArc(pPenDot,
                            D3X, D4Y, dMLx, dMLy,
                            225.0F, 90.0F)

                        D4X = (D1X + D2X) / 2 - (dMLx - tr1) / 2
                        D3Y = tMLty - ((dMLx - tr1) / 2 + tr1)
                        e.Graphics.DrawArc(pPenDot,
                            D4X, D3Y, dMLx, dMLy,
                            135.0F, -90.0F)
                        D4Y = tMLby - ((dMLx - tr1) / 2 + tr1)
                        e.Graphics.DrawArc(pPenDot,
                            D4X, D4Y, dMLx, dMLy,
                            135.0F, -90.0F)
                    End If

                    '***** 添接板
                    D1X = nL2X - ((.inH.iLL2 / 2 + .inH.iL8) / 1000 * tCMz)
                    D1Y = nY
                    w1 = (.inH.iLL2 + .inH.iL8 * 2) / 1000 * tCMz
                    w2 = (.tf + 0.02) * tCMz
                    e.Graphics.DrawRectangle(pPenDot, D1X, D1Y, w1, w2)
                    D1Y = nUYw - w2
                    e.Graphics.DrawRectangle(pPenDot, D1X, D1Y, w1, w2)
                    '***** 通り直線
                    D1Y = nY
                    D2Y = nUYw
                    ' The solid line at the right end lies on the left (inner) edge of the LL2
                    ' width, facing the member span.
                    D4X = nL2X - (.inH.iLL2 / 1000 / 2 * tCMz)
                    e.Graphics.DrawLine(pPenS, D4X, D1Y, D4X, D2Y)

                ' Type 3 at the right mirrors the left. D1X is the inner edge of LL2 here, so the
                ' solid line is shifted 0.01 × tCMz to the left of it.
                Case 3
                    D1X = nL2X - (.inH.iLL2 / 1000 / 2 * tCMz)
                    D2X = nL2X + (.inH.iLL2 / 1000 / 2 * tCMz)
                    e.Graphics.DrawLine(pPenDot, D1X, tMLty, D1X, tMLby)
                    e.Graphics.DrawLine(pPenDot, D2X, tMLty, D2X, tMLby)

                    If .inH.iLL2 > 0 Then

                        tr1 = .inH.iLL2 / 1000 / 2 * tCMz
                        dMLx = tr1 * Sqrt(2)
                        dMLy = dMLx
                        D3X = D1X - (dMLx - tr1) / 2
                        D3Y = tMLty - (dMLx - tr1) / 2
                        e.Graphics.DrawArc(pPenDot,
                            D3X, D3Y, dMLx, dMLy,
                            225.0F, 90.0F)
                        D4Y = tMLby - (dMLx - tr1) / 2
                        e.Graphics.DrawArc(pPenDot,
                            D3X, D4Y, dMLx, dMLy,
                            225.0F, 90.0F)

                        D4X = (D1X + D2X) / 2 - (dMLx - tr1) / 2
                        D3Y = tMLty - ((dMLx - tr1) / 2 + tr1)
                        e.Graphics.DrawArc(pPenDot,
                            D4X, D3Y, dMLx, dMLy,
                            135.0F, -90.0F)
                        D4Y = tMLby - ((dMLx - tr1) / 2 + tr1)
                        e.Graphics.DrawArc(pPenDot,
                            D4X, D4Y, dMLx, dMLy,
                            135.0F, -90.0F)

                    End If

                    '***** 腹起幅  右
                    D1X = nL2X - (.inH.iLL2 / 2 / 1000 * tCMz)
                    D1Y = nY
                    w1 = (.inH.iLL2 / 1000 * tCMz)
                    w2 = (.tf + 0.02) * tCMz
                    e.Graphics.DrawRectangle(pPenDot, D1X, D1Y, w1, w2)

                    D1Y = nUYw - w2
                    e.Graphics.DrawRectangle(pPenDot, D1X, D1Y, w1, w2)
                    '***** 通り直線
                    D1Y = nY
                    D2Y = nUYw
                    D4X = D1X - 0.01 * tCMz
                    e.Graphics.DrawLine(pPenS, D4X, D1Y, D4X, D2Y)

                ' Type 1 at the right matches the left, except that the closing vertical is drawn
                ' at D2X, the outer right edge. The left end drew it at D1X, its outer left edge.
                Case 1  'スキンプレート
                    D1Y = nY
                    D2Y = nUYw
                    D3Y = nY + .tf * tCMz
                    D4Y = nUYw - .tf * tCMz
                    '******* 右添接部（断面）
                    '********** フランジ
                    D1X = nL2X - (.inH.iLL2 / 1000 / 2 * tCMz) 'フランジ左端
                    D2X = nL2X + (.inH.iLL2 / 1000 / 2 * tCMz) 'フランジ右端
                    D3X = nL2X - .tw / 2 * tCMz 'ウェブ左端
                    D4X = nL2X + .tw / 2 * tCMz 'ウェブ右端
                    '
                    'フランジ上１
                    e.Graphics.DrawLine(pPenDot, D1X, D1Y, D2X, D1Y)
                    'フランジ上２
                    e.Graphics.DrawLine(pPenDot, D1X, D2Y, D2X, D2Y)
                    '
                    'フランジ左縦１
                    e.Graphics.DrawLine(pPenDot, D1X, D1Y, D1X, D3Y)
                    'フランジ左縦２
                    e.Graphics.DrawLine(pPenDot, D1X, D4Y, D1X, D2Y)
                    'フランジ右縦１
                    e.Graphics.DrawLine(pPenDot, D2X, D1Y, D2X, D3Y)
                    'フランジ右縦２
                    e.Graphics.DrawLine(pPenDot, D2X, D4Y, D2X, D2Y)

                    '********右ウェブ
                    '上側１横
                    e.Graphics.DrawLine(pPenDot, D1X, D3Y, D3X, D3Y)
                    '上側２横
                    e.Graphics.DrawLine(pPenDot, D2X, D3Y, D4X, D3Y)
                    '下側１横
                    e.Graphics.DrawLine(pPenDot, D1X, D4Y, D3X, D4Y)
                    '下側２横
                    e.Graphics.DrawLine(pPenDot, D2X, D4Y, D4X, D4Y)

                    '中央縦１
                    e.Graphics.DrawLine(pPenDot, D3X, D3Y, D3X, D4Y)
                    '中央縦２
                    e.Graphics.DrawLine(pPenDot, D4X, D3Y, D4X, D4Y)
                    '右縦１
                    e.Graphics.DrawLine(pPenDot, D2X, D3Y, D2X, D4Y)

                ' Type 2 at the right follows the same 20% extension and nchkPinHari choice as the
                ' left end.
                Case 2  'コーン金物
                    D1Y = nY
                    D2Y = nUYw + (nUYw - nY) * 0.2
                    D3Y = nY + (.tf + 0.02) * tCMz
                    D4Y = D2Y - (.tf + 0.02) * tCMz
                    '******* 右添接部（断面）
                    '********** フランジ

                    If mKankyou.nchkPinHari = 1 Then
                        D1X = nL2X - (.inH.iLL2 / 1000 / 2 * tCMz) 'フランジ左端
                        D2X = nL2X + (.inH.iLL2 / 1000 / 2 * tCMz) 'フランジ右端
                    Else
                        D1X = nL2X - (.B / 2 * tCMz) 'フランジ左端
                        D2X = nL2X + (.B / 2 * tCMz) 'フランジ右端
                    End If


                    D3X = nL2X - (.tw / 2 + 0.005) * tCMz 'ウェブ左端
                    D4X = nL2X + (.tw / 2 + 0.005) * tCMz 'ウェブ右端
                    '
                    'フランジ上１
                    e.Graphics.DrawLine(pPenDot, D1X, D1Y, D2X, D1Y)
                    'フランジ上２
                    e.Graphics.DrawLine(pPenDot, D1X, D2Y, D2X, D2Y)

                    'フランジ左縦１
                    e.Graphics.DrawLine(pPenDot, D1X, D1Y, D1X, D3Y)
                    'フランジ左縦２
                    e.Graphics.DrawLine(pPenDot, D1X, D4Y, D1X, D2Y)
                    'フランジ右縦１
                    e.Graphics.DrawLine(pPenDot, D2X, D1Y, D2X, D3Y)
                    'フランジ右縦２
                    e.Graphics.DrawLine(pPenDot, D2X, D4Y, D2X, D2Y)

                    '******** 右ウェブ
                    '上側１横
                    e.Graphics.DrawLine(pPenDot, D1X, D3Y, D3X, D3Y)
                    '上側２横
                    e.Graphics.DrawLine(pPenDot, D2X, D3Y, D4X, D3Y)
                    '下側１横
                    e.Graphics.DrawLine(pPenDot, D1X, D4Y, D3X, D4Y)
                    '下側２横
                    e.Graphics.DrawLine(pPenDot, D2X, D4Y, D4X, D4Y)

                    '中央縦１
                    e.Graphics.DrawLine(pPenDot, D3X, D3Y, D3X, D4Y)
                    '中央縦２
                    e.Graphics.DrawLine(pPenDot, D4X, D3Y, D4X, D4Y)

                    D1Y = nY
                    D2Y = nUYw

                    ' The solid line sits 0.01 × tCMz to the left of the inner flange edge,
                    ' mirroring the left end.
                    D3X = D1X - 0.01 * tCMz 'フランジ左端
                    e.Graphics.DrawLine(pPenS, D3X, D1Y, D3X, D2Y)

                ' Type 4 draws only a thick line at the right node. Any other unmatched value
                ' draws nothing at this end.
                Case 4  '添接無し
                    D1Y = nY
                    D2Y = nUYw
                    D2X = nL2X
                    e.Graphics.DrawLine(pPen, D2X, D1Y, D2X, D2Y)
            End Select

            '******************************************************************
            '*****   腹起（正面図）
            '******************************************************************

            '***** 左部 *******************************************************
            Select Case .inH.fLSetuType
                ' The front-view flange lines start where the left end treatment stops. Type 4
                ' starts at the node. Types 2 and 3 start 0.01 past half the width. Types 0 and 1
                ' fall to Case Else and start at the plate's outer edge: for LL1 = 400, iL7 = 100
                ' and tCMz = 50, that is 0.3 × 50 = 15 units right of nL1X.
                Case 4 '無し
                    D1X = nL1X
                Case 2 'コーン金物
                    If mKankyou.nchkPinHari = 1 Then '腹起ピン使用区分
                        D1X = nL1X + (.inH.iLL1 / 1000 / 2 + 0.01) * tCMz 'フランジ
                    Else
                        D1X = nL1X + (.B / 2 + 0.01) * tCMz 'フランジ
                    End If
                Case 3 '何もない場合 
                    D1X = nL1X + (.inH.iLL1 / 1000 / 2 + 0.01) * tCMz 'フランジ
                Case Else    '通常の添接
                    D1X = nL1X + ((.inH.iLL1 / 2 + .inH.iL7) / 1000 * tCMz) 'フランジ
            End Select

            '***** 右部 *******************************************************

            Select Case .inH.fRSetuType
                ' The right end of the flange lines is chosen in mirror image, stepping left from
                ' nL2X by the same rules using LL2, iL8 and B.
                Case 4 '無し
                    D2X = nL2X
                Case 2 'コーン金物
                    If mKankyou.nchkPinHari = 1 Then '腹起ピン使用区分
                        D2X = nL2X - (.inH.iLL2 / 1000 / 2 + 0.01) * tCMz 'フランジ
                    Else
                        D2X = nL2X - (.B / 2 + 0.01) * tCMz 'フランジ
                    End If
                Case 3 '何もない場合 
                    D2X = nL2X - (.inH.iLL2 / 1000 / 2 + 0.01) * tCMz 'フランジ
                Case Else    '通常の添接
                    D2X = nL2X - ((.inH.iLL2 / 2 + .inH.iL8) / 1000 * tCMz)
            End Select

            D1Y = nY
            ' The top face is drawn with the thick pen and the inner flange face with the thin
            ' pen, one tf lower. The bottom flange below is mirrored from nUYw.
            D2Y = nY + .tf * tCMz

            e.Graphics.DrawLine(pPen, D1X, D1Y, D2X, D1Y)
            e.Graphics.DrawLine(pPenS, D1X, D2Y, D2X, D2Y)

            D1Y = nUYw
            D2Y = nUYw - .tf * tCMz

            e.Graphics.DrawLine(pPen, D1X, D1Y, D2X, D1Y)
            e.Graphics.DrawLine(pPenS, D1X, D2Y, D2X, D2Y)

            '********* 上下フランジの左右座標を記憶
            D1X0 = D1X
            ' D1X and D2X are reused immediately for other lines, so the flange end positions are
            ' copied here for the 100 offset lines.
            D2X0 = D2X


            '***** ピッチ線 *********************************************
            D1X = nL1X '腹起左座標
            D2X = nL2X '腹起右座標
            ' The overall length line runs from node to node, Pmm(17.5) above the member, with a
            ' dot at each end. The iLS value is centred above it.
            tPitchY = nY - Pmm(17.5) 'Ｙ座標

            e.Graphics.DrawLine(pPenSS, D1X, tPitchY, D2X, tPitchY) 'ピッチ線
            D0X = D1X
            D1Y0 = tPitchY
            e.Graphics.FillEllipse(Brushes.Black,
                            D0X - zH, D1Y0 - zH, zHp, zHp) '左作図点
            D0X = D2X
            D1Y0 = tPitchY
            e.Graphics.FillEllipse(Brushes.Black,
                            D0X - zH, D1Y0 - zH, zHp, zHp) '右作図点

            '******* 全長
            strL = Format(.inH.iLS, "#,###.#")
            ' Labels are placed with the same pattern throughout: the measured width is halved to
            ' centre the text on its span, and subtracting the height makes the text sit on the
            ' line. Using the line's own y instead hangs the text below it.
            sz = e.Graphics.MeasureString(strL, pfH, 1000, sf) 'サイズ計算
            xxx = (D1X + D2X) / 2 - sz.Width / 2
            yyy = tPitchY - sz.Height '
            e.Graphics.DrawString(strL, pfH,
                                Brushes.Black, xxx, yyy)

            '********* パラメーターY座標　左側*****************************************************
            tParaY1 = nY - Pmm(14) 'Ｙ座標
            ' The joint-position lines run at tParaY1, Pmm(14) above the member. Their end ticks
            ' drop to tParaY2, Pmm(8) above it. The red zone boundaries later change from solid to
            ' dashed at tParaY2.
            tParaY2 = nY - Pmm(8) 'Ｙ座標
            Select Case .inH.fLSetuType
                ' Only types 0 and 1 show a joint position, and only when iL5 is positive. The
                ' line is measured rightward from the left node, with the value above it and a
                ' caption below.
                Case 0, 1
                    If .inH.iL5 > 0 Then
                        D1X = nL1X '腹起左座標
                        D2X = nL1X + (.inH.iL5) / 1000 * tCMz '右

                        e.Graphics.DrawLine(pPenSS, D1X, tParaY1, D2X, tParaY1)
                        e.Graphics.DrawLine(pPenSS, D2X, tParaY1, D2X, tParaY2)
                        D0X = D1X
                        D1Y0 = tParaY1
                        e.Graphics.FillEllipse(Brushes.Black,
                            D0X - zH, D1Y0 - zH, zHp, zHp) '左作図点
                        D0X = D2X
                        D1Y0 = tParaY1
                        e.Graphics.FillEllipse(Brushes.Black,
                            D0X - zH, D1Y0 - zH, zHp, zHp) '右作図点

                        '************** 数字
                        strL = Format(.inH.iL5, "#,###.#")
                        sz = e.Graphics.MeasureString(strL, pfS, 1000, sf) 'サイズ計算
                        xxx = (D1X + D2X) / 2 - sz.Width / 2
                        yyy = tParaY1 - sz.Height
                        e.Graphics.DrawString(strL, pfS,
                            Brushes.Black, xxx, yyy)
                        strL = "（継手位置）"
                        sz = e.Graphics.MeasureString(strL, pfS, 1000, sf) 'サイズ計算
                        xxx = (D1X + D2X) / 2 - sz.Width / 2
                        yyy = tParaY1
                        e.Graphics.DrawString(strL, pfS,
                            Brushes.Black, xxx, yyy)
                        '*****************

                        D1Y = nY
                        D2Y = nUYw
                        ' A thin vertical line crosses the full member depth at the joint
                        ' position, so the joint shows on the body as well as on the dimension
                        ' line.
                        e.Graphics.DrawLine(pPenSS, D2X, D1Y, D2X, D2Y)
                    End If
            End Select

            '********* パラメーターY座標　右側*****************************************************
            Select Case .inH.fRSetuType
                ' The right joint position mirrors the left: iL6 is measured leftward from nL2X
                ' and shown only for types 0 and 1 when it is positive.
                Case 0, 1
                    If .inH.iL6 > 0 Then
                        D1X = (nL2X - (.inH.iL6 / 1000 * tCMz)) '左
                        D2X = nL2X

                        e.Graphics.DrawLine(pPenSS, D1X, tParaY1, D2X, tParaY1) 'L6長さ線
                        e.Graphics.DrawLine(pPenSS, D1X, tParaY1, D1X, tParaY2)

                        D0X = D1X
                        D1Y0 = tParaY1
                        e.Graphics.FillEllipse(Brushes.Black,
                            D0X - zH, D1Y0 - zH, zHp, zHp) '左作図点
                        D0X = D2X
                        D1Y0 = tParaY1
                        e.Graphics.FillEllipse(Brushes.Black,
                            D0X - zH, D1Y0 - zH, zHp, zHp) '右作図点

                        '************** L6寸法
                        strL = Format(.inH.iL6, "#,###.#")
                        sz = e.Graphics.MeasureString(strL, pfS, 1000, sf) 'サイズ計算
                        xxx = (D1X + D2X) / 2 - sz.Width / 2
                        yyy = tParaY1 - sz.Height
                        e.Graphics.DrawString(strL, pfS,
                            Brushes.Black, xxx, yyy)
                        strL = "（継手位置）"
                        sz = e.Graphics.MeasureString(strL, pfS, 1000, sf) 'サイズ計算
                        xxx = (D1X + D2X) / 2 - sz.Width / 2
                        yyy = tParaY1
                        e.Graphics.DrawString(strL, pfS,
                            Brushes.Black, xxx, yyy)
                        '*****************

                        D1Y = nY
                        D2Y = nUYw
                        e.Graphics.DrawLine(pPenSS, D1X, D1Y, D1X, D2Y)
                    End If
            End Select

            '********* パラメーターY座標　下*****************************************************
            tDimY0 = nUYw + Pmm(0.5) 'Ｙ座標
            ' Levels below the member: tDimY0 is the tick end just under the face, tDimBY is the
            ' hole pitch line, tRSY is the plastic-region line, and tDimAY is the overall end
            ' dimension line. tLSY lies above the top face, so the dashed plastic-region ends
            ' cross the whole member.
            tDimBY = nUYw + Pmm(4) 'Ｙ座標
            tLSY = nY - Pmm(4)
            tRSY = nUYw + Pmm(7.5)
            tDimAY = nUYw + Pmm(11) 'Ｙ座標

            ''***** 幅Ａ寸法線 *********************************************
            D1X = nL1X '腹起左座標
            D2X = nL2X '腹起右座標


            ' The overall line runs node to node at tDimAY. The end dimensions below split it with
            ' ticks that rise to tDimY0.
            e.Graphics.DrawLine(pPenSS, D1X, tDimAY, D2X, tDimAY) '幅Ａ寸法線
            D0X = D1X
            D1Y0 = tDimAY
            e.Graphics.FillEllipse(Brushes.Black,
            D0X - zH, D1Y0 - zH, zHp, zHp) '左作図点
            D0X = D2X
            D1Y0 = tDimAY
            e.Graphics.FillEllipse(Brushes.Black,
            D0X - zH, D1Y0 - zH, zHp, zHp) '右作図点

            ' muL and muR collect the lengths taken up by the end dimensions, so that the L0 label
            ' can be centred in the remaining span. They stay 0 for end types 2, 3 and 4.
            muL = 0
            muR = 0

            '******* 左幅「寸法数値Ｌ」
            Select Case .inH.fLSetuType
                ' The first segment runs from the node to half of LL1, with its value above the
                ' line. Later segments start from whatever D2X holds, so each one continues from
                ' the end of the previous one.
                Case 0, 1
                    D1X = nL1X '腹起左座標
                    D2X = nL1X + (.inH.iLL1 / 1000 / 2) * tCMz '右

                    e.Graphics.DrawLine(pPenSS, D2X, tDimAY, D2X, tDimY0)

                    D0X = D2X
                    D1Y0 = tDimAY
                    e.Graphics.FillEllipse(Brushes.Black,
                         D0X - zH, D1Y0 - zH, zHp, zHp) '作図点
                    strL = Format(.inH.iLL1 / 2, "#,###.#")
                    sz = e.Graphics.MeasureString(strL, pfS, 1000, sf) 'サイズ計算
                    xxx = (D1X + D2X) / 2 - sz.Width / 2
                    yyy = tDimAY - sz.Height '
                    e.Graphics.DrawString(strL, pfS,
                                        Brushes.Black, xxx, yyy)

                    ' The iL7 overhang is dimensioned only for type 0 and only when it is
                    ' positive. Its value is written below the line, so neighbouring labels
                    ' alternate above and below.
                    If .inH.fLSetuType = 0 Then
                        If .inH.iL7 > 0 Then
                            D1X = D2X
                            D2X = D1X + (.inH.iL7) / 1000 * tCMz '右
                            e.Graphics.DrawLine(pPenSS, D2X, tDimAY, D2X, tDimY0)

                            D0X = D2X
                            D1Y0 = tDimAY
                            e.Graphics.FillEllipse(Brushes.Black,
                             D0X - zH, D1Y0 - zH, zHp, zHp) '作図点

                            strL = Format(.inH.iL7, "#,###.#")
                            sz = e.Graphics.MeasureString(strL, pfS, 1000, sf) 'サイズ計算
                            xxx = (D1X + D2X) / 2 - sz.Width / 2
                            yyy = tDimAY '
                            e.Graphics.DrawString(strL, pfS,
                            Brushes.Black, xxx, yyy)
                        End If
                    End If
                    ' The haunch segment iL3 follows directly from the last drawn tick. When iL7
                    ' is skipped, it therefore starts at the half-width point. The value goes
                    ' above the line and the ハンチ caption below.
                    If .inH.iL3 > 0 Then
                        D1X = D2X
                        D2X = D1X + .inH.iL3 / 1000 * tCMz '右
                        e.Graphics.DrawLine(pPenSS, D2X, tDimAY, D2X, tDimY0)

                        D0X = D2X
                        D1Y0 = tDimAY
                        e.Graphics.FillEllipse(Brushes.Black,
                        D0X - zH, D1Y0 - zH, zHp, zHp) '作図点

                        '******** ハンチ寸法Ｌ3
                        strL = Format(.inH.iL3, "#,###.#")
                        sz = e.Graphics.MeasureString(strL, pfS, 1000, sf) 'サイズ計算
                        xxx = (D1X + D2X) / 2 - sz.Width / 2
                        yyy = tDimAY - sz.Height '
                        e.Graphics.DrawString(strL, pfS,
                                Brushes.Black, xxx, yyy)
                        strL = "ハンチ"
                        sz = e.Graphics.MeasureString(strL, pfS, 1000, sf) 'サイズ計算
                        xxx = (D1X + D2X) / 2 - sz.Width / 2
                        yyy = tDimAY '
                        e.Graphics.DrawString(strL, pfS,
                        Brushes.Black, xxx, yyy)
                        '*****************
                    End If
                    ' Example: with LL1 = 400, iL3 = 150 and iL7 = 100, muL = 650. The left bound
                    ' of the L0 label then sits 0.65 × tCMz right of nL1X.
                    muL = .inH.iLL1 + .inH.iL3 + .inH.iL7

                    ' The plastic region is drawn only when indexSyubetu is 0, mTeki.nchkMp is 1,
                    ' nchkLNotSosei is 0 and Lsosei is positive. Lsosei is scaled without /1000
                    ' and labelled ×1000, so it is stored in the larger unit. The region starts at
                    ' the end of the last drawn segment.
                    If .inH.indexSyubetu = 0 Then
                        If mTeki.nchkMp = 1 And .inH.nchkLNotSosei = 0 Then
                            If .inH.Lsosei > 0 Then
                                D1X = D2X
                                D2X = D1X + .inH.Lsosei * tCMz '右
                                '********** 塑性化領域寸法線
                                e.Graphics.DrawLine(pPenSS, D1X, tRSY, D2X, tRSY)
                                e.Graphics.DrawLine(pPenDash, D2X, tRSY, D2X, tLSY)

                                D0X = D1X
                                D1Y0 = tRSY
                                e.Graphics.FillEllipse(Brushes.Black,
                                D0X - zH, D1Y0 - zH, zHp, zHp) '左作図点
                                D0X = D2X
                                e.Graphics.FillEllipse(Brushes.Black,
                               D0X - zH, D1Y0 - zH, zHp, zHp) '右作図点

                                strL = Format(.inH.Lsosei * 1000, "#,###.#")
                                sz = e.Graphics.MeasureString(strL, pfS, 1000, sf) 'サイズ計算
                                xxx = (D1X + D2X) / 2 - sz.Width / 2
                                yyy = tRSY - sz.Height
                                e.Graphics.DrawString(strL, pfS,
                                                Brushes.Black, xxx, yyy)
                                strL = "塑性化領域（孔端）"
                                sz = e.Graphics.MeasureString(strL, pfS, 1000, sf) 'サイズ計算
                                xxx = (D1X + D2X) / 2 - sz.Width / 2
                                yyy = tRSY '
                                e.Graphics.DrawString(strL, pfS,
                                    Brushes.Black, xxx, yyy)
                            End If
                        End If
                    End If
                ' Type 3 dimensions only the half width and leaves muL at 0.
                Case 3
                    D1X = nL1X '腹起左座標
                    D2X = nL1X + (.inH.iLL1 / 1000 / 2) * tCMz '右

                    e.Graphics.DrawLine(pPenSS, D2X, tDimAY, D2X, tDimY0)

                    D0X = D2X
                    D1Y0 = tDimAY
                    e.Graphics.FillEllipse(Brushes.Black,
                         D0X - zH, D1Y0 - zH, zHp, zHp) '作図点
                    strL = Format(.inH.iLL1 / 2, "#,###.#")
                    sz = e.Graphics.MeasureString(strL, pfS, 1000, sf) 'サイズ計算
                    xxx = (D1X + D2X) / 2 - sz.Width / 2
                    yyy = tDimAY - sz.Height '
                    e.Graphics.DrawString(strL, pfS,
                                        Brushes.Black, xxx, yyy)
            End Select

            '******* 右幅「寸法数値Ｌ」
            Select Case .inH.fRSetuType
                ' The right-end dimensions are built leftward from nL2X. Each step moves the
                ' previous left end into D2X and computes a new D1X further left.
                Case 0, 1
                    D1X = nL2X - ((.inH.iLL2 / 1000 / 2) * tCMz)
                    D2X = nL2X '右
                    e.Graphics.DrawLine(pPenSS, D1X, tDimAY, D1X, tDimY0)

                    D0X = D1X
                    D1Y0 = tDimAY
                    e.Graphics.FillEllipse(Brushes.Black,
                         D0X - zH, D1Y0 - zH, zHp, zHp) '作図点
                    strL = Format(.inH.iLL2 / 2, "#,###.#")
                    sz = e.Graphics.MeasureString(strL, pfS, 1000, sf) 'サイズ計算
                    xxx = (D1X + D2X) / 2 - sz.Width / 2
                    yyy = tDimAY - sz.Height '
                    e.Graphics.DrawString(strL, pfS,
                                            Brushes.Black, xxx, yyy)

                    ' The iL8 overhang is dimensioned here for both types 0 and 1 when it is
                    ' positive; the left end restricts its iL7 counterpart to type 0. Its value is
                    ' written below the line.
                    If .inH.iL8 > 0 Then
                        D2X = D1X
                        D1X = (D2X - (.inH.iL8 / 1000 * tCMz)) '左
                        e.Graphics.DrawLine(pPenSS, D1X, tDimAY, D1X, tDimY0)

                        D0X = D1X
                        D1Y0 = tDimAY
                        e.Graphics.FillEllipse(Brushes.Black,
                        D0X - zH, D1Y0 - zH, zHp, zHp) '作図点

                        '******* L8寸法
                        strL = Format(.inH.iL8, "#,###.#")
                        sz = e.Graphics.MeasureString(strL, pfS, 1000, sf) 'サイズ計算
                        xxx = (D1X + D2X) / 2 - sz.Width / 2
                        yyy = tDimAY '
                        e.Graphics.DrawString(strL, pfS,
                                        Brushes.Black, xxx, yyy)
                    End If

                    ' The right haunch iL4 continues leftward from the last tick, with its value
                    ' above the line and the ハンチ caption below.
                    If .inH.iL4 > 0 Then
                        D2X = D1X
                        D1X = (D2X - (.inH.iL4 / 1000 * tCMz)) '左
                        e.Graphics.DrawLine(pPenSS, D1X, tDimAY, D1X, tDimY0)

                        D0X = D1X
                        D1Y0 = tDimAY
                        e.Graphics.FillEllipse(Brushes.Black,
                         D0X - zH, D1Y0 - zH, zHp, zHp) '作図点

                        '******* L4寸法
                        strL = Format(.inH.iL4, "#,###.#")
                        sz = e.Graphics.MeasureString(strL, pfS, 1000, sf) 'サイズ計算
                        xxx = (D1X + D2X) / 2 - sz.Width / 2
                        yyy = tDimAY - sz.Height '
                        e.Graphics.DrawString(strL, pfS,
                                        Brushes.Black, xxx, yyy)
                        strL = "ハンチ"
                        sz = e.Graphics.MeasureString(strL, pfS, 1000, sf) 'サイズ計算
                        xxx = (D1X + D2X) / 2 - sz.Width / 2
                        yyy = tDimAY '
                        e.Graphics.DrawString(strL, pfS,
                        Brushes.Black, xxx, yyy)
                    End If

                    ' muR mirrors muL using LL2, iL4 and iL8.
                    muR = .inH.iLL2 + .inH.iL4 + .inH.iL8
                    If .inH.indexSyubetu = 0 Then
                        If mTeki.nchkMp = 1 And .inH.nchkRNotSosei = 0 Then
                            ' The right plastic region uses the same four conditions with
                            ' nchkRNotSosei and Rsosei. It extends leftward from the last drawn
                            ' tick, and its dashed end line is at its inner (left) end.
                            If .inH.Rsosei > 0 Then
                                D2X = D1X
                                D1X = (D2X - (.inH.Rsosei * tCMz)) '左
                                '********** 塑性化領域寸法線
                                e.Graphics.DrawLine(pPenSS, D1X, tRSY, D2X, tRSY)
                                e.Graphics.DrawLine(pPenDash, D1X, tRSY, D1X, tLSY)

                                D0X = D1X
                                D1Y0 = tRSY
                                e.Graphics.FillEllipse(Brushes.Black,
                                        D0X - zH, D1Y0 - zH, zHp, zHp) '左作図点
                                D0X = D2X
                                e.Graphics.FillEllipse(Brushes.Black,
                                        D0X - zH, D1Y0 - zH, zHp, zHp) '右作図点

                                strL = Format(.inH.Rsosei * 1000, "#,###.#")
                                sz = e.Graphics.MeasureString(strL, pfS, 1000, sf) 'サイズ計算
                                xxx = (D1X + D2X) / 2 - sz.Width / 2
                                yyy = tRSY - sz.Height '
                                e.Graphics.DrawString(strL, pfS,
                                    Brushes.Black, xxx, yyy)
                                strL = "塑性化領域（孔端）"
                                sz = e.Graphics.MeasureString(strL, pfS, 1000, sf) 'サイズ計算
                                xxx = (D1X + D2X) / 2 - sz.Width / 2
                                yyy = tRSY '
                                e.Graphics.DrawString(strL, pfS,
                                    Brushes.Black, xxx, yyy)
                            End If
                        End If
                    End If
                ' Type 3 at the right dimensions only the half width and leaves muR at 0.
                Case 3
                    D1X = nL2X - ((.inH.iLL2 / 1000 / 2) * tCMz)
                    D2X = nL2X '右
                    e.Graphics.DrawLine(pPenSS, D1X, tDimAY, D1X, tDimY0)

                    D0X = D1X
                    D1Y0 = tDimAY
                    e.Graphics.FillEllipse(Brushes.Black,
                         D0X - zH, D1Y0 - zH, zHp, zHp) '作図点
                    strL = Format(.inH.iLL2 / 2, "#,###.#")
                    sz = e.Graphics.MeasureString(strL, pfS, 1000, sf) 'サイズ計算
                    xxx = (D1X + D2X) / 2 - sz.Width / 2
                    yyy = tDimAY - sz.Height '
                    e.Graphics.DrawString(strL, pfS,
                                            Brushes.Black, xxx, yyy)
            End Select

            '
            '***** 幅Ｃ寸法数値

            D1X = nL1X + (muL / 1000 * tCMz)
            ' L0 is centred between nL1X + muL and nL2X - muR. For example, with nodes at 0 and
            ' 150, tCMz = 50 and muL = muR = 650, the bounds are 32.5 and 117.5 and the label is
            ' centred at 75.
            D2X = nL2X - (muR / 1000 * tCMz)

            '******* 幅Ｃ「寸法数値Ｌ0」
            strL = "L0 = " & Format(.iL0 * 1000, "#,###.#")
            sz = e.Graphics.MeasureString(strL, pfS, 1000, sf) 'サイズ計算
            xxx = (D1X + D2X) / 2 - sz.Width / 2
            yyy = tDimAY - sz.Height '
            e.Graphics.DrawString(strL, pfS,
                    Brushes.Black, xxx, yyy)

            '********* 幅Ｂ寸法線

            D1X = nL1X '腹起左座標
            D2X = nL2X '腹起右座標
            ' Line B at tDimBY carries the hole pitch dimensions. Each hole's dashed centre line
            ' starts on it.
            e.Graphics.DrawLine(pPenSS, D1X, tDimBY, D2X, tDimBY) '幅Ｂ寸法線

            D0X = D1X
            D1Y0 = tDimBY
            e.Graphics.FillEllipse(Brushes.Black,
                          D0X - zH, D1Y0 - zH, zHp, zHp) '左作図点
            D0X = D2X
            D1Y0 = tDimBY
            e.Graphics.FillEllipse(Brushes.Black,
                          D0X - zH, D1Y0 - zH, zHp, zHp) '右作図点

            ' A bracket for the depth dimension sits 1 × tRate left of the left node. Its top and
            ' bottom arms reach 0.75 × tRate toward the member, with dots at the arm ends.
            D1X = nL1X - 1 * tRate '腹起左座標
            D1Y = nY '腹起上Ｙ座標
            D2X = D1X + 0.75 * tRate
            D2Y = nUYw '腹起下Ｙ座標
            e.Graphics.DrawLine(pPenSS, D1X, D1Y, D2X, D1Y) '幅H寸法線上
            e.Graphics.DrawLine(pPenSS, D1X, D2Y, D2X, D2Y) '幅H寸法線下
            e.Graphics.DrawLine(pPenSS, D1X, D1Y, D1X, D2Y) '幅H寸法線左
            D0X = D1X
            D1Y0 = D1Y
            e.Graphics.FillEllipse(Brushes.Black,
                          D0X - zH, D1Y0 - zH, zHp, zHp) '上作図点
            D0X = D1X
            D1Y0 = D2Y
            e.Graphics.FillEllipse(Brushes.Black,
                          D0X - zH, D1Y0 - zH, zHp, zHp) '下作図点

            xxx = D1X
            yyy = (D1Y + D2Y) / 2

            ' The arrays are sized to nRing so that indexes 1 to nRing match the rings; index 0 is
            ' not used. If nRing is 0 the loop is skipped and the remaining length equals iLS.
            ReDim tEx(.nRing), tEy(.nRing), tNx(.nRing), tNy(.nRing)
            ' k1 is the x of the previous hole centre and starts at the left node, so the first
            ' pitch is measured from nL1X.
            k1 = nL1X
            dLCL = 0.0
            For i = 1 To .nRing

                With .mRing(i)

                    ' CShort rounds half to even. With rD = 11, r = CShort(5.5) = 6; with rD = 13,
                    ' r = CShort(6.5) = 6. An odd diameter therefore shifts the circle by half a
                    ' unit from the true centre.
                    rD = CShort(.d * tCMz)
                    r = CShort(rD / 2)
                    ' The hole centre lies Lh to the right of the left node and E below the top
                    ' face, both scaled directly by tCMz.
                    tCX = nL1X + .Lh * tCMz
                    tCY = nY + .E * tCMz

                    e.Graphics.DrawEllipse(pPenS,
                        tCX - r, tCY - r, CType(rD, Single), CType(rD, Single))

                    ' The dashed centre line rises from line B through the hole and stops 0.05 ×
                    ' tRate above its top.
                    D2Y = tCY - r - 0.05 * tRate
                    e.Graphics.DrawLine(pPenDash,
                        tCX, tDimBY,
                        tCX, D2Y)
                    ' The horizontal centre line runs from just left of the hole to 0.25 × tRate
                    ' past its right edge. A vertical line at that end crosses the full depth, and
                    ' dots at its top, at the hole level and at its bottom give the reference
                    ' points for the E and D − E labels.
                    D2X = tCX - r - 0.05 * tRate
                    D1X = tCX + r + 0.25 * tRate
                    e.Graphics.DrawLine(pPenSS, D1X, tCY, D2X, tCY)
                    e.Graphics.DrawLine(pPenSS, D1X, nY, D1X, nUYw)

                    D0X = tCX
                    D1Y0 = tDimBY
                    e.Graphics.FillEllipse(Brushes.Black,
                             D0X - zH, D1Y0 - zH, zHp, zHp) '作図点
                    D0X = D1X
                    D1Y0 = nY
                    e.Graphics.FillEllipse(Brushes.Black,
                             D0X - zH, D1Y0 - zH, zHp, zHp) '作図点
                    D0X = D1X
                    D1Y0 = tCY
                    e.Graphics.FillEllipse(Brushes.Black,
                             D0X - zH, D1Y0 - zH, zHp, zHp) '作図点
                    D0X = D1X
                    D1Y0 = nUYw
                    e.Graphics.FillEllipse(Brushes.Black,
             D0X - zH, D1Y0 - zH, zHp, zHp) '作図点

                    ' The vertical reference x and the hole's y are saved here, because the
                    ' rotated second loop can no longer recompute them from page coordinates.
                    tEx(i) = D1X
                    tEy(i) = tCY

                    'R ピッチ寸法数値
                    strL = Format(.pLh * 1000, "#,###.#")
                    ' The pitch pLh is labelled above line B, centred between the previous centre
                    ' k1 and this hole. When pLh_OK is positive it is written below the line at
                    ' the same position.
                    sz = e.Graphics.MeasureString(strL, pfS, 1000, sf) 'サイズ計算
                    xxx = (k1 + tCX) / 2 - sz.Width / 2 'tCX:今回点X座標
                    yyy = tDimBY - sz.Height '
                    e.Graphics.DrawString(strL, pfS,
                     Brushes.Black, xxx, yyy)

                    If .pLh_OK > 0 Then
                        strL = Format(.pLh_OK * 1000, "#,###.#")
                        sz = e.Graphics.MeasureString(strL, pfS, 1000, sf) 'サイズ計算
                        xxx = (k1 + tCX) / 2 - sz.Width / 2 'tCX:今回点X座標
                        yyy = tDimBY '
                        e.Graphics.DrawString(strL, pfS,
                     Brushes.Black, xxx, yyy)
                    End If


                    ' k1 moves on to this hole for the next pitch. dLCL adds pLh in record units,
                    ' which is why the remaining length below multiplies it by 1000.
                    k1 = tCX
                    dLCL = dLCL + .pLh

                    'R:リング番号+直径の寸法表示
                    If mMuhokyou.fSetMuhokyou And .fFusaiyou Then
                        ' When fSetMuhokyou and fFusaiyou are both set, the diameter text comes
                        ' from FN_d_Φ. Otherwise sDSizeNSF is used, or 適用外 when that field is
                        ' Nothing; VB's = Nothing comparison also matches an empty string.
                        strL = CType(FN_d_Φ(.d), String)
                        strL = "No." & .sRingNo & " " & strL

                    Else
                        If .sDSizeNSF = Nothing Then
                            strL = "No." & .sRingNo & " " & "適用外"
                        Else
                            strL = "No." & .sRingNo & " " & .sDSizeNSF
                        End If
                    End If

                    ' The judgement text is appended whenever sHantei is anything other than
                    ' exactly "OK".
                    If .sHantei <> "OK" Then
                        strL = strL & " " & .sHantei

                    End If
                    sz = e.Graphics.MeasureString(strL, pfS, 1000, sf) 'サイズ計算
                    ' The frame's width and height are swapped relative to the text size because
                    ' the name is drawn vertically later. The frame's bottom sits 0.1 × tRate
                    ' above the top face and it rises by the text width plus a margin. tNx/tNy
                    ' place the rotated text inside it.
                    w1 = sz.Height + 0.1 * tRate
                    w2 = sz.Width + 0.1 * tRate
                    D1X = tCX - w1 / 2
                    D1Y = nY - 0.1 * tRate - w2
                    e.Graphics.DrawRectangle(pPenSS, D1X, D1Y, w1, w2)
                    tNx(i) = tCX - sz.Height / 2
                    tNy(i) = nY - 0.15 * tRate
                End With
            Next i

            ' The last segment runs from the final hole to the right node. For example, iLS = 3000
            ' with pitches 0.5 and 0.8 gives 3000 − 1300 = 1700.
            strL = Format((.inH.iLS - dLCL * 1000), "#,###.#")
            sz = e.Graphics.MeasureString(strL, pfS, 1000, sf) 'サイズ計算
            xxx = (k1 + nL2X) / 2 - sz.Width / 2
            yyy = tDimBY - sz.Height '
            e.Graphics.DrawString(strL, pfS,
                     Brushes.Black, xxx, yyy)

            ' After RotateAt turns the drawing −90 degrees about the origin, text drawn at (−yyy,
            ' xxx) starts at page point (xxx, yyy) and runs upward. Every rotated label below is
            ' placed with this swap.
            RotateAt(e.Graphics, 0, 0, -90)
            strL = Format(.D * 1000, "#,###.#")
            sz = e.Graphics.MeasureString(strL, pfH, 1000, sf) 'サイズ計算
            ' The depth figure ends at the bracket line, because its column starts one text height
            ' to its left. Adding half the text width to the centre of the depth centres the
            ' upward-running text vertically.
            xxx = nL1X - 1 * tRate - sz.Height
            yyy = (nY + nUYw) / 2 + sz.Width / 2
            e.Graphics.DrawString(strL, pfH,
                    Brushes.Black, -yyy, xxx)

            ' tD0Y holds the record depth so that the lower edge distance can be computed inside
            ' the nested With, where .D would refer to the ring.
            tD0Y = .D
            For i = 1 To .nRing
                With .mRing(i)

                    ' E is written beside the reference line, centred between the top face and the
                    ' hole centre.
                    strL = Format(.E * 1000, "#,###.#")
                    sz = e.Graphics.MeasureString(strL, pfS, 1000, sf) 'サイズ計算
                    xxx = tEx(i) - sz.Height
                    yyy = (nY + tEy(i)) / 2 + sz.Width / 2
                    e.Graphics.DrawString(strL, pfS,
                        Brushes.Black, -yyy, xxx)

                    ' The lower segment shows the depth minus E. With D = 0.3 and E = 0.1, the
                    ' label reads 200.
                    strL = Format((tD0Y - .E) * 1000, "#,###.#")
                    sz = e.Graphics.MeasureString(strL, pfS, 1000, sf) 'サイズ計算
                    xxx = tEx(i) - sz.Height
                    yyy = (nUYw + tEy(i)) / 2 + sz.Width / 2
                    e.Graphics.DrawString(strL, pfS,
                        Brushes.Black, -yyy, xxx)

                    ' This rebuilds the same string that sized the frame in the first loop. The
                    ' two versions must stay identical, or the text will not fit its frame.
                    If mMuhokyou.fSetMuhokyou And .fFusaiyou Then
                        strL = CType(FN_d_Φ(.d), String)
                        strL = "No." & .sRingNo & " " & strL
                    Else

                        If .sDSizeNSF = Nothing Then
                            strL = "No." & .sRingNo & " " & "適用外"
                        Else
                            strL = "No." & .sRingNo & " " & .sDSizeNSF
                        End If
                    End If

                    If .sHantei <> "OK" Then
                        strL = strL & " " & .sHantei

                    End If

                    ' The name starts at tNy, just above the top face, and runs upward inside the
                    ' frame drawn earlier.
                    xxx = tNx(i)
                    yyy = tNy(i)
                    e.Graphics.DrawString(strL, pfS,
                    Brushes.Black, -yyy, xxx)

                End With
            Next i

            ' The transform is reset because the zone section works in page coordinates and
            ' applies its own rotation later.
            e.Graphics.ResetTransform()

            '***** 領域の作図
            If mMuhokyou.fSetMuhokyou And .inH.nSetugou_6 >= 0 Or (nKentouType <> -1) Then

                ' The section runs when (fSetMuhokyou And nSetugou_6 >= 0) Or nKentouType <> -1,
                ' because And binds tighter than Or. The red boundary lines start at the top of
                ' the box.
                tPT_Ry1 = tTop
                ' The zone line sits Pmm(21) above the member, between the overall length line at
                ' Pmm(17.5) and the node circles at Pmm(25).
                tRyoY = nY - Pmm(21) 'Ｙ座標
                D2Y = nY - 1 * tRate
                D3Y = nUYw + 0.5 * tRate

                ' The red base line runs from muOffX1 right of the left node to muOffX2 left of
                ' the right node.
                k1 = nL1X + .inH.muOffX1 / 1000 * tCMz '左
                D1X = nL2X - .inH.muOffX2 / 1000 * tCMz '右

                e.Graphics.DrawLine(pPenR, k1, tRyoY, D1X, tRyoY)
                sk = 0.1
                ss = 0.15
                LL = 1 - sk * 2 - ss * 2
                ' Element 0 of mRyo marks the start at muOffX1, and each later element is a
                ' boundary. dON is its position from the left node in record units, and dPN is the
                ' width of the segment ending there, in inH units. For example, muOffX1 = 100 and
                ' D1 = 600 give dPN(1) = 500 and dON(1) = 0.6. An nSetugou outside 0 to 19 refills
                ' nothing.
                Select Case .inH.nSetugou
                    Case 0, 1, 2, 3
                        ' Values 0 to 3 give five segments from D1 to D5, labelled symmetrically Ⅲ
                        ' Ⅱ Ⅰ Ⅱ Ⅲ.
                        mRyo.n = 5
                        ReDim mRyo.mR(mRyo.n)
                        With .inH
                            mRyo.mR(0).dPN = .muOffX1
                            mRyo.mR(1).dPN = .D1 - .muOffX1
                            mRyo.mR(2).dPN = .D2 - .D1
                            mRyo.mR(3).dPN = .D3 - .D2
                            mRyo.mR(4).dPN = .D4 - .D3
                            mRyo.mR(5).dPN = .D5 - .D4

                            mRyo.mR(0).dON = .muOffX1 / 1000
                            mRyo.mR(1).dON = .D1 / 1000
                            mRyo.mR(2).dON = .D2 / 1000
                            mRyo.mR(3).dON = .D3 / 1000
                            mRyo.mR(4).dON = .D4 / 1000
                            mRyo.mR(5).dON = .D5 / 1000
                        End With

                        mRyo.mR(1).sRyo = "Ⅲ"
                        mRyo.mR(2).sRyo = "Ⅱ"
                        mRyo.mR(3).sRyo = "Ⅰ"
                        mRyo.mR(4).sRyo = "Ⅱ"
                        mRyo.mR(5).sRyo = "Ⅲ"

                    ' Values 4 to 7 give three segments from D1 to D3, labelled Ⅲ Ⅱ Ⅰ from the
                    ' left.
                    Case 4, 5, 6, 7
                        mRyo.n = 3
                        ReDim mRyo.mR(mRyo.n)
                        With .inH
                            mRyo.mR(0).dPN = .muOffX1
                            mRyo.mR(1).dPN = .D1 - .muOffX1
                            mRyo.mR(2).dPN = .D2 - .D1
                            mRyo.mR(3).dPN = .D3 - .D2

                            mRyo.mR(0).dON = .muOffX1 / 1000
                            mRyo.mR(1).dON = .D1 / 1000
                            mRyo.mR(2).dON = .D2 / 1000
                            mRyo.mR(3).dON = .D3 / 1000
                        End With
                        mRyo.mR(1).sRyo = "Ⅲ"
                        mRyo.mR(2).sRyo = "Ⅱ"
                        mRyo.mR(3).sRyo = "Ⅰ"

                    ' Values 8 to 11 use the same three boundaries, labelled in reverse as Ⅰ Ⅱ Ⅲ.
                    Case 8, 9, 10, 11
                        mRyo.n = 3
                        ReDim mRyo.mR(mRyo.n)
                        With .inH
                            mRyo.mR(0).dPN = .muOffX1
                            mRyo.mR(1).dPN = .D1 - .muOffX1
                            mRyo.mR(2).dPN = .D2 - .D1
                            mRyo.mR(3).dPN = .D3 - .D2

                            mRyo.mR(0).dON = .muOffX1 / 1000
                            mRyo.mR(1).dON = .D1 / 1000
                            mRyo.mR(2).dON = .D2 / 1000
                            mRyo.mR(3).dON = .D3 / 1000
                        End With

                        mRyo.mR(1).sRyo = "Ⅰ"
                        mRyo.mR(2).sRyo = "Ⅱ"
                        mRyo.mR(3).sRyo = "Ⅲ"

                    ' Values 12 to 15 use three boundaries labelled Ⅱ Ⅰ Ⅱ.
                    Case 12, 13, 14, 15
                        mRyo.n = 3
                        ReDim mRyo.mR(mRyo.n)
                        With .inH
                            mRyo.mR(0).dPN = .muOffX1
                            mRyo.mR(1).dPN = .D1 - .muOffX1
                            mRyo.mR(2).dPN = .D2 - .D1
                            mRyo.mR(3).dPN = .D3 - .D2
                            mRyo.mR(0).dON = .muOffX1 / 1000
                            mRyo.mR(1).dON = .D1 / 1000
                            mRyo.mR(2).dON = .D2 / 1000
                            mRyo.mR(3).dON = .D3 / 1000
                        End With

                        mRyo.mR(1).sRyo = "Ⅱ"
                        mRyo.mR(2).sRyo = "Ⅰ"
                        mRyo.mR(3).sRyo = "Ⅱ"

                    ' Values 16 and 17 give two segments labelled Ⅱ Ⅰ; values 18 and 19 below give
                    ' the reverse, Ⅰ Ⅱ.
                    Case 16, 17
                        mRyo.n = 2
                        ReDim mRyo.mR(mRyo.n)
                        With .inH
                            mRyo.mR(0).dPN = .muOffX1
                            mRyo.mR(1).dPN = .D1 - .muOffX1
                            mRyo.mR(2).dPN = .D2 - .D1

                            mRyo.mR(0).dON = .muOffX1 / 1000
                            mRyo.mR(1).dON = .D1 / 1000
                            mRyo.mR(2).dON = .D2 / 1000
                        End With
                        mRyo.mR(1).sRyo = "Ⅱ"
                        mRyo.mR(2).sRyo = "Ⅰ"

                    Case 18, 19
                        mRyo.n = 2
                        ReDim mRyo.mR(mRyo.n)
                        With .inH
                            mRyo.mR(0).dPN = .muOffX1
                            mRyo.mR(1).dPN = .D1 - .muOffX1
                            mRyo.mR(2).dPN = .D2 - .D1

                            mRyo.mR(0).dON = .muOffX1 / 1000
                            mRyo.mR(1).dON = .D1 / 1000
                            mRyo.mR(2).dON = .D2 / 1000
                        End With
                        mRyo.mR(1).sRyo = "Ⅰ"
                        mRyo.mR(2).sRyo = "Ⅱ"
                End Select

                ' Each boundary is drawn solid red from the top of the box to tParaY2, then dashed
                ' to the bottom of the box, with a dot on the zone line. From index 1 on, the
                ' segment width is written above the zone line and the numeral at the bottom of
                ' the box, both centred between the previous boundary and this one.
                For n = 0 To mRyo.n

                    D2X = nL1X + mRyo.mR(n).dON * tCMz
                    Select Case n
                        Case 0
                            e.Graphics.DrawLine(pPenR, D2X, tPT_Ry1, D2X, tParaY2)
                            e.Graphics.DrawLine(pPenRH, D2X, tParaY2, D2X, tTop + tHeight)
                            D0X = D2X
                            D1Y0 = tRyoY
                            e.Graphics.FillEllipse(Brushes.Red,
                                  D0X - zH, D1Y0 - zH, zHp, zHp) '作図点

                        Case mRyo.n
                            e.Graphics.DrawLine(pPenR, D2X, tPT_Ry1, D2X, tParaY2)
                            e.Graphics.DrawLine(pPenRH, D2X, tParaY2, D2X, tTop + tHeight)
                            D0X = D2X
                            D1Y0 = tRyoY
                            e.Graphics.FillEllipse(Brushes.Red,
                                  D0X - zH, D1Y0 - zH, zHp, zHp) '作図点

                            D1X = nL1X + mRyo.mR(n - 1).dON * tCMz
                            strL = Format(mRyo.mR(n).dPN, "##,###.#")
                            sz = e.Graphics.MeasureString(strL, pfS, 1000, sf) 'サイズ計算
                            xxx = (D1X + D2X) / 2 - sz.Width / 2
                            yyy = tRyoY - sz.Height '
                            e.Graphics.DrawString(strL, pfS,
                                Brushes.Red, xxx, yyy)

                            strL = mRyo.mR(n).sRyo
                            sz = e.Graphics.MeasureString(strL, pf, 1000, sf) 'サイズ計算
                            xxx = (D1X + D2X) / 2 - sz.Width / 2
                            yyy = tTop + tHeight - sz.Height '
                            e.Graphics.DrawString(strL, pf,
                                    Brushes.Red, xxx, yyy)

                        Case Else
                            e.Graphics.DrawLine(pPenR, D2X, tPT_Ry1, D2X, tParaY2)
                            e.Graphics.DrawLine(pPenRH, D2X, tParaY2, D2X, tTop + tHeight)
                            D0X = D2X
                            D1Y0 = tRyoY
                            e.Graphics.FillEllipse(Brushes.Red,
                                  D0X - zH, D1Y0 - zH, zHp, zHp) '作図点


                            D1X = nL1X + mRyo.mR(n - 1).dON * tCMz
                            strL = Format(mRyo.mR(n).dPN, "##,###.#")
                            sz = e.Graphics.MeasureString(strL, pfS, 1000, sf) 'サイズ計算
                            xxx = (D1X + D2X) / 2 - sz.Width / 2
                            yyy = tRyoY - sz.Height '
                            e.Graphics.DrawString(strL, pfS,
                                Brushes.Red, xxx, yyy)

                            strL = mRyo.mR(n).sRyo
                            sz = e.Graphics.MeasureString(strL, pf, 1000, sf) 'サイズ計算
                            xxx = (D1X + D2X) / 2 - sz.Width / 2
                            yyy = tTop + tHeight - sz.Height '
                            e.Graphics.DrawString(strL, pf,
                                    Brushes.Red, xxx, yyy)

                    End Select

                Next n
                '100mm
                If mPrintList.n_chk100mm = 1 Then
                    ' When n_chk100mm is 1, red dash-dot lines run 0.1 record units (labelled 100)
                    ' inside the top and bottom faces, between the saved flange ends. Small
                    ' dimension marks beside the right node show the offsets.
                    D1Y = nY
                    D2Y = nY + 0.1 * tCMz
                    D3Y = nUYw - 0.1 * tCMz
                    D4Y = nUYw

                    e.Graphics.DrawLine(pPenRK, D1X0, D2Y, D2X0, D2Y)
                    e.Graphics.DrawLine(pPenRK, D1X0, D3Y, D2X0, D3Y)
                    ' Short red ticks run from 0.2 × tRate left to 0.3 × tRate right of the right
                    ' node. The vertical at their outer end reaches 0.1 × tCMz past the inner line
                    ' and 0.3 × tCMz beyond the face.
                    D1X = nL2X - 0.2 * tRate
                    D2X = nL2X + 0.3 * tRate
                    e.Graphics.DrawLine(pPenR, D1X, D1Y, D2X, D1Y)
                    e.Graphics.DrawLine(pPenR, D1X, D2Y, D2X, D2Y)

                    D5Y = D2Y + 0.1 * tCMz
                    D6Y = D1Y - 0.3 * tCMz
                    e.Graphics.DrawLine(pPenR, D2X, D5Y, D2X, D6Y)

                    D0X = D2X
                    D1Y0 = D1Y
                    e.Graphics.FillEllipse(Brushes.Red,
                          D0X - zH, D1Y0 - zH, zHp, zHp) '作図点
                    D0X = D2X
                    D1Y0 = D2Y
                    e.Graphics.FillEllipse(Brushes.Red,
                          D0X - zH, D1Y0 - zH, zHp, zHp) '作図点

                    e.Graphics.DrawLine(pPenR, D1X, D3Y, D2X, D3Y)
                    e.Graphics.DrawLine(pPenR, D1X, D4Y, D2X, D4Y)

                    ' The bottom dimension mirrors the top one, extending 0.1 × tCMz above the
                    ' inner line and 0.3 × tCMz below the bottom face.
                    D5Y = D3Y - 0.1 * tCMz
                    D6Y = D4Y + 0.3 * tCMz
                    e.Graphics.DrawLine(pPenR, D2X, D5Y, D2X, D6Y)

                    D0X = D2X
                    D1Y0 = D3Y
                    e.Graphics.FillEllipse(Brushes.Red,
                          D0X - zH, D1Y0 - zH, zHp, zHp) '作図点
                    D0X = D2X
                    D1Y0 = D4Y
                    e.Graphics.FillEllipse(Brushes.Red,
                          D0X - zH, D1Y0 - zH, zHp, zHp) '作図点

                End If

                ' The drawing is rotated again so that the ▽ boundary positions run vertically
                ' beside each boundary line.
                RotateAt(e.Graphics, 0, 0, -90)

                Select Case .inH.nSetugou
                    ' For these layouts each boundary from index 1 on is labelled with its
                    ' distance from the left node, dON × 1000. Values 12 to 15 appear in neither
                    ' case here and get no ▽ labels.
                    Case 0, 1, 2, 3, 4, 5, 6, 7, 16, 17
                        For n = 1 To mRyo.n

                            strL = "▽" & Format(mRyo.mR(n).dON * 1000, "#,###.#")
                            sz = e.Graphics.MeasureString(strL, pfS, 1000, sf) 'サイズ計算
                            xxx = nL1X + mRyo.mR(n).dON * tCMz - sz.Height '左
                            yyy = nY - Pmm(21)
                            e.Graphics.DrawString(strL, pfS,
                              Brushes.Red, -yyy, xxx)
                        Next n

                    ' For these layouts the positions are measured from the right. Each boundary
                    ' except the last shows its distance to the last boundary plus muOffX2. For
                    ' example, dON values of 1.0 and 2.5 with muOffX2 = 200 give 1500 + 200 =
                    ' 1700.
                    Case 8, 9, 10, 11, 18, 19

                        For n = 0 To mRyo.n - 1
                            strL = "▽" & Format(((mRyo.mR(mRyo.n).dON - mRyo.mR(n).dON) * 1000) + .inH.muOffX2, "#,###.#")
                            sz = e.Graphics.MeasureString(strL, pfS, 1000, sf) 'サイズ計算
                            xxx = nL1X + mRyo.mR(n).dON * tCMz - sz.Height '左
                            yyy = nY - Pmm(21)
                            e.Graphics.DrawString(strL, pfS,
                                  Brushes.Red, -yyy, xxx)

                        Next n
                End Select

                ' D1Y and D4Y still hold the top and bottom faces from the 100 block, which ran
                ' under the same flag. The upper label starts at the top face and runs upward; the
                ' lower one is shifted by its width so that it ends at the bottom face.
                If mPrintList.n_chk100mm = 1 Then
                    strL = "100"
                    sz = e.Graphics.MeasureString(strL, pfS, 1000, sf) 'サイズ計算
                    xxx = nL2X + 0.3 * tRate - sz.Height
                    yyy = D1Y
                    e.Graphics.DrawString(strL, pfS,
                            Brushes.Red,
                                    -yyy, xxx)
                    xxx = nL2X + 0.3 * tRate - sz.Height
                    yyy = D4Y + sz.Width
                    e.Graphics.DrawString(strL, pfS,
                            Brushes.Red,
                                    -yyy, xxx)
                End If
                ' The transform is reset again so that any later drawing on the same page starts
                ' from page coordinates.
                e.Graphics.ResetTransform()
            End If

            ' The pens and then the fonts and string format are disposed only after every drawing
            ' and measuring call has finished.
            pPen.Dispose()
            pPenS.Dispose()
            pPenSS.Dispose()
            pPenDash.Dispose()
            pPenDot.Dispose()
            pPenR.Dispose()
            pPenRH.Dispose()
            pPenRK.Dispose()

            pf.Dispose()           'プリンターフォント
            pfH.Dispose()          'プリンターフォント
            pfS.Dispose()          'プリンターフォント
            sf.Dispose()           '文字列書式設定オブジェクト

        End With

    End Sub

End Class
