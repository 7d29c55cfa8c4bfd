' Draws, onto a print page, a scaled outline of an I-shaped section taken from mHari(n), together
' with its upper and lower limit lines and a dimension marked E, and offers a helper that sets a
' rotation transform about a point. Draw_Sec fits the section depth to 80 percent of the given box
' height, centres the outline, then places every annotation relative to the outline's edges and
' centre line. Pens, fonts and the StringFormat are created on each call and disposed at its end.
Imports D = System.Drawing
Imports DI = System.Drawing.Imaging
Imports DD = System.Drawing.Drawing2D
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports System.Drawing
Imports System.Drawing.Drawing2D

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Coordinates are in the page Graphics units; tLeft is ByVal, so the Pmm(4) shift applied
    ''' later moves only the start of the limit lines here, not the caller's value.
    ''' </summary>
    Public Sub Draw_Sec(n As Short, e As Printing.PrintPageEventArgs, _
                        tLeft As Single, tTop As Single, tWidth As Single, tHeight As Single)

        Dim s As Double                         '等倍率（１ｍｍ→Ｎｍ）
        Dim cL As Single, cR As Single          '中心軸（左）（右）
        Dim yU As Single, yD As Single          'フランジ上面，下面
        Dim oU As Single, oD As Single          '腹板上面，下面
        Dim xL As Single, xR As Single          '腹板左，右
        Dim cX As Single
        Dim tX As Single, tY As Single
        Dim arrowU1 As Single, arrowU2 As Single
        Dim arrowD1 As Single, arrowD2 As Single
        Dim vLeft As Single, vRight As Single

        Dim fontH As New Font("MS UI Gothic", 8)
        Dim fontS As New Font("MS UI Gothic", 6)
        Dim sf As New StringFormat()

        Dim pLine As Pen, pThick As Pen, pThin As Pen, pVThin As Pen, pCT As Pen
        Dim wArrow As Single, hArrow As Single, offArrow As Single

        s = 1

        wArrow = CSng(tWidth / 4.4)
        hArrow = CSng(0.03 * wArrow)
        offArrow = hArrow * 2.0!

        'フォント高さ
        Dim hHyo As Single = fontH.GetHeight(e.Graphics)
        Dim hScale As Single = fontS.GetHeight(e.Graphics)

        pLine = New Pen(Color.Black, 1)
        pThick = New Pen(Color.Black, 0.5!)
        pThin = New Pen(Color.Black, 0.1!)                      '寸法線
        pVThin = New Pen(Color.Black, 0.1!)                     '荷重方向線
        pVThin.DashStyle = DD.DashStyle.DashDot

        pCT = New Pen(Color.Black, 0.5!)
        pCT.DashStyle = DD.DashStyle.Dash

        With mHari(n)
            ' Scale comes from depth alone: with tHeight 100 and .D 400, s is 0.2, so the outline
            ' is 80 tall and a .B of 200 draws 40 wide; width is not checked against tWidth.
            s = (tHeight * 0.8) / (.D)

            ' cL and cR are the outer left and right edges, B/2 either side of the box centre,
            ' both nudged left by Pmm(2); yU and yD likewise start as the top and bottom faces
            ' nudged up by Pmm(1).
            cL = CSng(tLeft + tWidth / 2.0! - (.B / 2.0!) * s - Pmm(2))
            cR = CSng(tLeft + tWidth / 2.0! + (.B / 2.0!) * s - Pmm(2))
            yU = CSng(tTop + tHeight / 2.0! - (.D / 2.0!) * s - Pmm(1))
            yD = CSng(tTop + tHeight / 2.0! + (.D / 2.0!) * s - Pmm(1))
            ' oU and oD keep the outer top and bottom faces, after which yU and yD move inward by
            ' the scaled tf to become the inner faces of the flanges.
            oU = yU
            oD = yD
            yU = CSng(oU + .tf * s)
            yD = CSng(oD - .tf * s)

            xL = cL
            xR = cR
            ' vLeft and vRight are the web faces, tw/2 either side of the centre line; both are
            ' redefined later for annotation positions.
            vLeft = CSng((cL + cR) / 2.0! - (.tw / 2.0!) * s)
            vRight = CSng((cL + cR) / 2.0! + (.tw / 2.0!) * s)

            ' The twelve segments trace the closed outline clockwise from the top-left corner,
            ' each starting where the previous one ended.
            e.Graphics.DrawLine(pThick, xL, oU, xL, yU)                  '左フランジ上部
            e.Graphics.DrawLine(pThick, xL, yU, vLeft, yU)               '左フランジ内側（上）
            e.Graphics.DrawLine(pThick, vLeft, yU, vLeft, yD)            '腹板左
            e.Graphics.DrawLine(pThick, vLeft, yD, xL, yD)               '左フランジ内側（下）
            e.Graphics.DrawLine(pThick, xL, yD, xL, oD)                  '左フランジ下部
            e.Graphics.DrawLine(pThick, xL, oD, xR, oD)                  '下面
            e.Graphics.DrawLine(pThick, xR, oD, xR, yD)                  '右フランジ下部
            e.Graphics.DrawLine(pThick, xR, yD, vRight, yD)              '右フランジ内側（下）
            e.Graphics.DrawLine(pThick, vRight, yD, vRight, yU)          '腹板右
            e.Graphics.DrawLine(pThick, vRight, yU, xR, yU)              '右フランジ内側（上）
            e.Graphics.DrawLine(pThick, xR, yU, xR, oU)                  '右フランジ上部
            e.Graphics.DrawLine(pThick, xR, oU, xL, oU)                  '上面

            cX = (cL + cR) / 2.0!
            tY = CSng((oU + oD) / 2.0!)
            arrowU1 = oU
            ' The upper and lower limit levels sit at one third and two thirds of the outer depth,
            ' measured from the top face.
            arrowU2 = oU + (oD - oU) / 3.0!
            arrowD2 = oD - (oD - oU) / 3.0!
            tLeft = CSng(tLeft + Pmm(4))
            arrowD1 = xL - Pmm(2)
            ' The limit lines run from the shifted tLeft to Pmm(3) right of the centre line.
            arrowD1 = cX + Pmm(3)
            ' The Pmm(3) terms cancel, so tX equals the left edge xL and the 不可 arrows stand on
            ' that edge.
            tX = xL - Pmm(3) + Pmm(3)

            ' The mid-depth line starts Pmm(3) left of the centre, and the E dimension line stands
            ' Pmm(3) right of the outer right edge.
            vLeft = cX - Pmm(3)
            vRight = xR + Pmm(3)

            '上下限矢印
            e.Graphics.DrawLine(pVThin, tLeft, arrowU2, arrowD1, arrowU2)     '上限
            Dim str As String = "不可"
            ' Measuring the text lets it be centred on tX and lifted so its bottom meets the arrow
            ' tip Pmm(3) above the limit line.
            Dim sz As SizeF = e.Graphics.MeasureString(str, fontS, 1000S, sf)
            Dim xpos As Single = tX - sz.Width / 2
            Dim ypos As Single = arrowU2 - Pmm(3) - sz.Height
            e.Graphics.DrawString(str, fontS, Brushes.Black, xpos, ypos)
            e.Graphics.DrawLine(pThin, tX, arrowU2, tX, arrowU2 - Pmm(3))           '定規
            e.Graphics.DrawLine(pThin, tX - Pmm(1), arrowU2 - Pmm(2), tX, arrowU2 - Pmm(3))      '矢印（左）
            e.Graphics.DrawLine(pThin, tX + Pmm(1), arrowU2 - Pmm(2), tX, arrowU2 - Pmm(3))      '矢印（右）
            e.Graphics.DrawEllipse(pThick, tX - Pmm(0.5), arrowU2 - Pmm(0.5), Pmm(1), Pmm(1))       '矢印の根元の丸
            str = "▽上限"
            sz = e.Graphics.MeasureString(str, fontS, 1000S, sf)
            xpos = tLeft
            ' The label's bottom rests on the limit line, starting at tLeft.
            ypos = arrowU2 - sz.Height
            e.Graphics.DrawString(str, fontS, Brushes.Black, xpos, ypos)

            e.Graphics.DrawLine(pVThin, tLeft, arrowD2, arrowD1, arrowD2)      '下限
            str = "不可"
            sz = e.Graphics.MeasureString(str, fontS, 1000S, sf)
            xpos = tX - sz.Width / 2
            ' Below the lower line the text's top starts at the arrow tip, mirroring the upper
            ' case.
            ypos = arrowD2 + Pmm(3)
            e.Graphics.DrawString(str, fontS, Brushes.Black, xpos, ypos)
            e.Graphics.DrawLine(pThin, tX, arrowD2, tX, arrowD2 + Pmm(3))           '定規
            e.Graphics.DrawLine(pThin, tX - Pmm(1), arrowD2 + Pmm(2), tX, arrowD2 + Pmm(3))      '矢印（左）
            e.Graphics.DrawLine(pThin, tX + Pmm(1), arrowD2 + Pmm(2), tX, arrowD2 + Pmm(3))      '矢印（右）
            e.Graphics.DrawEllipse(pThick, tX - Pmm(0.5), arrowD2 - Pmm(0.5), Pmm(1), Pmm(1))       '矢印の根元の丸
            str = "▽下限"
            sz = e.Graphics.MeasureString(str, fontS, 1000S, sf)
            xpos = tLeft
            ypos = arrowD2 - sz.Height
            e.Graphics.DrawString(str, fontS, Brushes.Black, xpos, ypos)

            '寸法補助
            e.Graphics.DrawLine(pThin, xR + Pmm(1), arrowU1, vRight + Pmm(1), arrowU1)     'H上

            e.Graphics.DrawLine(pVThin, vLeft, tY, vRight + Pmm(1), tY)       'H中
            e.Graphics.DrawLine(pThin, vRight, arrowU1, vRight, tY)               '定規上
            ' The arrow arms rise from tY, so the head points down at mid-depth, while a filled
            ' dot marks the end at the top face.
            e.Graphics.DrawLine(pThin, vRight - Pmm(1), tY - Pmm(1), vRight, tY)      '矢印上（左）
            e.Graphics.DrawLine(pThin, vRight + Pmm(1), tY - Pmm(1), vRight, tY)      '矢印上（右）

            e.Graphics.FillEllipse(Brushes.Black, vRight - Pmm(0.3), arrowU1 - Pmm(0.3), Pmm(0.6), Pmm(0.6))       '矢印上根元
            str = "E"
            sz = e.Graphics.MeasureString(str, fontH, 1000S, sf)
            xpos = vRight
            ' E is centred vertically between the top face and mid-depth, just right of the
            ' dimension line.
            ypos = (arrowU1 + tY) / 2 - sz.Height / 2
            e.Graphics.DrawString(str, fontH, Brushes.Black, xpos, ypos)

            ' Disposal comes after the last drawing call that uses these objects.
            pLine.Dispose()
            pThick.Dispose()
            pThin.Dispose()
            pVThin.Dispose()
            pCT.Dispose()
            fontH.Dispose()
            fontS.Dispose()
            sf.Dispose()

        End With
    End Sub

    ''' <summary>
    ''' Leaves gr rotated by angle degrees about (cx, cy): Append composes move-to-origin, rotate,
    ''' then move-back in that order. ResetTransform first discards any earlier transform, and the
    ''' rotation stays in effect for later drawing until it is reset.
    ''' </summary>
    Private Sub RotateAt(gr As Graphics, ByVal cx As Integer, ByVal cy As Integer, ByVal angle As Single)
        gr.ResetTransform()
        gr.TranslateTransform(0 - cx, 0 - cy, Drawing2D.MatrixOrder.Append)
        gr.RotateTransform(angle, Drawing2D.MatrixOrder.Append)
        gr.TranslateTransform(cx, cy, Drawing2D.MatrixOrder.Append)
    End Sub


End Class
