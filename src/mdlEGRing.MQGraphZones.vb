' Two independent routines work on the same beam and ring records. The first draws a shear–moment
' study chart into a caller-supplied rectangle on a Graphics surface. It scales a gridded Q–M
' plane from one reference load pair and overlays colour-coded polylines for each load level, with
' markers for the corresponding point loads. The second finds the governing yield moment and
' plastic moment across the main beam and the qualifying side beams. It then screens 39 catalogue
' sizes against a depth limit and hands the passing ones to Calc_Zone_One. Both read module-level
' settings in mTeki, and the chart also reads mMuhokyou.
Partial Module mdlEGRing

#Region "検討グラフ描画"

    ''' <summary>
    ''' Draws the chart inside the box given by tLeft, tTop, tWidth and tHeight. tTag "IMG" selects
    ''' a 9-point font; any other tag gives 7. The drawing always follows the same order: gridlines,
    ''' axes, a possible early exit with a message, the green design polyline and its marker, then
    ''' red, blue and magenta overlays when their conditions hold. Every exit, including the GoTo
    ''' jumps, ends at Exit_Sub, where the font, the current pen and the StringFormat are disposed.
    ''' </summary>
    Public Sub Draw_MQ_Graph2(ByVal g As System.Drawing.Graphics,
                              ByVal t_H As typeH, ByVal t_R As typeR,
                              ByVal tLeft As Single, ByVal tTop As Single, ByVal tWidth As Single, ByVal tHeight As Single,
                              ByVal sJ05_RT_NG As String, ByVal tTag As String)

        ' Index 3 first holds the reference load chosen below, and index 0 holds the rounded grid
        ' step. The loop then overwrites indices 1 to 4 with 2× to 5× that step, so index 4 sets
        ' the axis extent.
        Dim Qh(4) As Double
        Dim Mh(4) As Double

        Dim s As New System.Text.StringBuilder(1024)

        Dim Font_Size As Single
        'フォントサイズの設定
        If tTag = "IMG" Then
            Font_Size = 9
        Else
            Font_Size = 7
        End If

        Dim fnt_main As New System.Drawing.Font("MS UI Gothic", Font_Size)  'フォント
        Dim pn As New System.Drawing.Pen(System.Drawing.Color.LightGray, 0.5) 'ペン

        Dim sf As New System.Drawing.StringFormat
        Dim sh As System.Drawing.SizeF
        Dim sMsg As String

        '荷重ベクトルの条件組み合わせを記号(〇×)で取得
        Dim NyusenType As String
        ' The returned two-mark pattern decides which overlays appear. Only "〇_〇", "〇_×" and "×_〇"
        ' draw anything beyond the green design polyline and its marker.
        NyusenType = Is_SetugouType_Ex(t_H.inH.indexSyubetu, t_H.inH.nSetugou, t_H.iL0)

        Dim OH_Mhl As Double, OH_Qhl As Double
        Dim OH_Mhy1 As Double, OH_Mhy2 As Double
        Dim OH_Qhy1 As Double, OH_Qhy2 As Double
        Dim OH_Mhp1 As Double, OH_Mhp2 As Double
        Dim OH_Qhp1 As Double, OH_Qhp2 As Double
        Dim OH_Mhu1 As Double, OH_Mhu2 As Double
        Dim OH_Qhu1 As Double, OH_Qhu2 As Double

        ' When nInpStress is 1, user-entered point loads are used; otherwise the derived OH_d
        ' values are used. These points are plotted only as markers and never affect the axis
        ' scale.
        If t_R.nInpStress = 1 Then
            OH_Mhl = t_R.inpMhl
            OH_Qhl = t_R.inpQhl
            OH_Mhy1 = t_R.inpMhy1
            OH_Mhy2 = t_R.inpMhy2
            OH_Qhy1 = t_R.inpQhy1
            OH_Qhy2 = t_R.inpQhy2
            OH_Mhp1 = t_R.inpMhp1
            OH_Mhp2 = t_R.inpMhp2
            OH_Qhp1 = t_R.inpQhp1
            OH_Qhp2 = t_R.inpQhp2
            OH_Mhu1 = t_R.inpMhu1
            OH_Mhu2 = t_R.inpMhu2
            OH_Qhu1 = t_R.inpQhu1
            OH_Qhu2 = t_R.inpQhu2

        Else
            OH_Mhl = t_R.OH_dMhl
            OH_Qhl = t_R.OH_dQhl
            OH_Mhy1 = t_R.OH_dMhy1
            OH_Mhy2 = t_R.OH_dMhy2
            OH_Qhy1 = t_R.OH_dQhy1
            OH_Qhy2 = t_R.OH_dQhy2
            OH_Mhp1 = t_R.OH_dMhp1
            OH_Mhp2 = t_R.OH_dMhp2
            OH_Qhp1 = t_R.OH_dQhp1
            OH_Qhp2 = t_R.OH_dQhp2
            OH_Mhu1 = t_R.OH_dMhu1
            OH_Mhu2 = t_R.OH_dMhu2
            OH_Qhu1 = t_R.OH_dQhu1
            OH_Qhu2 = t_R.OH_dQhu2

        End If

        ' In non-reinforcement mode, a rejected ring gets only a message. No grid, axes or curves
        ' are drawn for it.
        If mMuhokyou.fSetMuhokyou And t_R.fFusaiyou Then
            sMsg = "このリングは不採用です。"
            sh = g.MeasureString(sMsg, fnt_main, 1000, sf)
            g.DrawString(sMsg, fnt_main, System.Drawing.Brushes.Black, tLeft + 80, tTop + 95)
        Else
            ' The plot origin sits 39 px right of the left edge and 20 px above the bottom, which
            ' leaves room for the tick labels.
            Dim G_Lft As Single = tLeft + 39
            Dim G_Btm As Single = tTop + tHeight - 20
            'Mh軸
            Select Case t_H.inH.indexSyubetu
                Case enmSyubetu.Hij
                    Select Case t_H.inH.nSetugou
                        Case enmSTG.Tee_Ryo _
                                , enmSTG.Tee_Ttu _
                                , enmSTG.Tee_Rry _
                                , enmSTG.Tee_Bry
                            Qh(3) = t_R.OE_Qhl
                            Mh(3) = t_R.OE_Mhl
                        Case Else
                            Qh(3) = t_R.OE_Qhp
                            Mh(3) = t_R.OE_Mhp
                    End Select
                Case enmSyubetu.YT
                    Select Case NyusenType
                        Case "〇_×", "×_〇"
                            Qh(3) = t_R.OE_Qhy
                            Mh(3) = t_R.OE_Mhy
                        Case Else
                            Qh(3) = t_R.OE_Qhl
                            Mh(3) = t_R.OE_Mhl
                    End Select
                Case enmSyubetu.YH
                    Select Case NyusenType
                        Case "〇_×", "×_〇"
                            Qh(3) = t_R.OE_Qhy
                            Mh(3) = t_R.OE_Mhy
                        Case Else
                            Qh(3) = t_R.OE_Qhl
                            Mh(3) = t_R.OE_Mhl
                    End Select

            End Select
            ' A zero reference would give a zero grid step, and the scale factors below would then
            ' divide by zero.
            If Qh(3) = 0 Then Qh(3) = 1
            If Mh(3) = 0 Then Mh(3) = 1
            ' The step is a quarter of the reference, rounded to a multiple of 0.005. For example,
            ' Qh(3)=0.37 gives 0.37*1000/4/5=18.5. CType rounds this to the even value 18, so the
            ' step is 18*5/1000=0.09 and the grid falls at 0.09 up to 0.45.
            Qh(0) = CType(Qh(3) * 1000 / 4 / 5, Integer) * 5 / 1000
            Mh(0) = CType(Mh(3) * 1000 / 4 / 5, Integer) * 5 / 1000
            ' A reference below roughly 0.01 rounds to a zero step. For example, 0.009 gives 0.45,
            ' which rounds to 0; a minimum step of 0.005 is forced instead.
            If Qh(0) = 0 Then Qh(0) = 5 / 1000
            If Mh(0) = 0 Then Mh(0) = 5 / 1000
            For i As Integer = 1 To 4
                Qh(i) = Qh(0) * (i + 1)
                Mh(i) = Mh(0) * (i + 1)
            Next

            ' Pixels per unit are set so that Qh(4) fills 1/1.2 of the usable width. For example,
            ' tWidth=340 and Qh(4)=0.45 give 300/0.45/1.2≈555.6 px per unit, which puts the top
            ' gridline 250 px right of the origin.
            Dim Csb_qh As Double = (tWidth - 40) / Qh(4) / 1.2
            Dim Csb_mh As Double = (tHeight - 20) / Mh(4) / 1.2

            G_Lft = tLeft + 39
            G_Btm = tTop + tHeight - 20

            Dim x As Single, y As Single
            Dim x2 As Single, y2 As Single
            '目盛
            x = G_Lft
            x2 = tLeft + tWidth
            ' Draws horizontal gridlines at Mh(0) to Mh(4), each running to the right edge. Only
            ' the first four get labels, and each label shows the value multiplied by 1000,
            ' right-aligned against the vertical axis.
            For i As Integer = 0 To 4
                y = G_Btm - Mh(i) * Csb_mh
                y2 = y
                g.DrawLine(pn, x, y, x2, y2)
                If i < 4 Then
                    sMsg = CStr(Mh(i) * 1000)
                    sh = g.MeasureString(sMsg, fnt_main, 1000, sf)
                    g.DrawString(sMsg, fnt_main, System.Drawing.Brushes.Gray, G_Lft - sh.Width, y - sh.Height / 2 + 2)
                End If
            Next
            y = G_Btm
            y2 = tTop
            ' Draws vertical gridlines at Qh(0) to Qh(4), running up to tTop, and centres the
            ' labels under the baseline.
            For i As Integer = 0 To 4
                x = G_Lft + Qh(i) * Csb_qh
                x2 = x
                g.DrawLine(pn, x, y, x2, y2)
                If i < 4 Then
                    sMsg = CStr(Qh(i) * 1000)
                    sh = g.MeasureString(sMsg, fnt_main, 1000, sf)
                    g.DrawString(sMsg, fnt_main, System.Drawing.Brushes.Gray, x - sh.Width / 2 - 4, G_Btm + 2)
                End If
            Next

            ' Each colour change disposes the previous pen before creating the next, so only one
            ' pen is ever alive and Exit_Sub releases the last one.
            pn.Dispose() : pn = New System.Drawing.Pen(System.Drawing.Color.Gray, 1)
            '軸
            x = G_Lft : y = tTop : x2 = G_Lft : y2 = G_Btm
            g.DrawLine(pn, x, y, x2, y2)
            g.DrawLine(pn, x, y2, tLeft + tWidth, y2)

            sMsg = "M"
            sh = g.MeasureString(sMsg, fnt_main, 1000, sf)
            g.DrawString(sMsg, fnt_main, System.Drawing.Brushes.Black, tLeft + 20 - sh.Width / 2, tTop + 2)
            sMsg = "[kN・m]"
            sh = g.MeasureString(sMsg, fnt_main, 1000, sf)
            g.DrawString(sMsg, fnt_main, System.Drawing.Brushes.Black, tLeft + 20 - sh.Width / 2, tTop + 2 + sh.Height)
            sMsg = "Q[kN]"
            sh = g.MeasureString(sMsg, fnt_main, 1000, sf)
            g.DrawString(sMsg, fnt_main, System.Drawing.Brushes.Black, tLeft + tWidth - sh.Width, y2 + 2)

            '描画なし
            Select Case Check_D_OK(t_R.d, t_R.isToku)
                Case 1, 2
                    If sJ05_RT_NG = "RT_NG" Then
                        sMsg = "設計リング厚がNGなので"
                        sh = g.MeasureString(sMsg, fnt_main, 1000, sf)
                        g.DrawString(sMsg, fnt_main, System.Drawing.Brushes.Black, tLeft + 80, tTop + 95)
                        sMsg = "検討グラフは表示できません。"
                        sh = g.MeasureString(sMsg, fnt_main, 1000, sf)
                        g.DrawString(sMsg, fnt_main, System.Drawing.Brushes.Black, tLeft + 80, tTop + 110)
                        GoTo Exit_Sub
                    End If
                Case Else
                    sMsg = "貫通孔径が適用外なので"
                    sh = g.MeasureString(sMsg, fnt_main, 1000, sf)
                    g.DrawString(sMsg, fnt_main, System.Drawing.Brushes.Black, tLeft + 80, tTop + 95)
                    sMsg = "検討グラフは表示できません。"
                    sh = g.MeasureString(sMsg, fnt_main, 1000, sf)
                    g.DrawString(sMsg, fnt_main, System.Drawing.Brushes.Black, tLeft + 80, tTop + 110)
                    GoTo Exit_Sub
            End Select

            '■設計リング荷重
            pn.Dispose() : pn = New System.Drawing.Pen(System.Drawing.Color.Green, 2)
            ' The design curve has four vertices: (0, Mhl), then (0.1·Qhl, Mhtl), then (Qhl,
            ' Mhfl), then down to (Qhl, 0) on the baseline. Each vertex gets a 4 px dot and a
            ' label through Draw_String, with position code 3 for the first vertex and 1 for the
            ' others.
            x = G_Lft : y = G_Btm - t_R.OE_Mhl * Csb_mh
            x2 = G_Lft + t_R.OE_Qhl * 0.1 * Csb_qh : y2 = G_Btm - t_R.OE_Mhtl * Csb_mh
            Dim x3 As Single = G_Lft + t_R.OE_Qhl * Csb_qh, y3 As Single = G_Btm - t_R.OE_Mhfl * Csb_mh
            Dim x4 As Single = G_Lft + t_R.OE_Qhl * Csb_qh, y4 As Single = G_Btm
            g.DrawLine(pn, x, y, x2, y2)
            g.DrawLine(pn, x2, y2, x3, y3)
            g.DrawLine(pn, x3, y3, x4, y4)
            g.FillEllipse(System.Drawing.Brushes.Green, x - 2, y - 2, 4, 4)
            g.FillEllipse(System.Drawing.Brushes.Green, x2 - 2, y2 - 2, 4, 4)
            g.FillEllipse(System.Drawing.Brushes.Green, x3 - 2, y3 - 2, 4, 4)
            g.FillEllipse(System.Drawing.Brushes.Green, x4 - 2, y4 - 2, 4, 4)
            Draw_String(g, fnt_main, System.Drawing.Brushes.Green, x, y, "Mhl", 3)
            Draw_String(g, fnt_main, System.Drawing.Brushes.Green, x2, y2, "Mhtl", 1)
            Draw_String(g, fnt_main, System.Drawing.Brushes.Green, x3, y3, "Mhfl", 1)
            Draw_String(g, fnt_main, System.Drawing.Brushes.Green, x4, y4, "Qhl", 1)

            pn.Dispose() : pn = New System.Drawing.Pen(System.Drawing.Color.Green, 1.5)
            ' The design point is drawn as an open circle only when it falls inside the plot box.
            ' A point outside is silently left out rather than clipped.
            x = G_Lft + OH_Qhl * Csb_qh : y = G_Btm - OH_Mhl * Csb_mh
            If G_Lft <= x And x <= tLeft + tWidth And tTop <= y And y <= G_Btm Then
                g.DrawEllipse(pn, x - 4, y - 4, 8, 8)
            End If

            Select Case NyusenType
                Case "〇_〇", "〇_×", "×_〇"
                    '入力設計モーメント、せん断力
                    If t_R.J14_S_NG <> "-" Then
                        pn.Dispose() : pn = New System.Drawing.Pen(System.Drawing.Color.Red, 2)
                        x = G_Lft : y = G_Btm - t_R.OE_Mhy * Csb_mh
                        x2 = G_Lft + t_R.OE_Qhy * 0.1 * Csb_qh : y2 = G_Btm - t_R.OE_Mhty * Csb_mh
                        x3 = G_Lft + t_R.OE_Qhy * Csb_qh : y3 = G_Btm - t_R.OE_Mhfy * Csb_mh
                        x4 = G_Lft + t_R.OE_Qhy * Csb_qh : y4 = G_Btm
                        g.DrawLine(pn, x, y, x2, y2)
                        g.DrawLine(pn, x2, y2, x3, y3)
                        g.DrawLine(pn, x3, y3, x4, y4)
                        g.FillEllipse(System.Drawing.Brushes.Red, x - 2, y - 2, 4, 4)
                        g.FillEllipse(System.Drawing.Brushes.Red, x2 - 2, y2 - 2, 4, 4)
                        g.FillEllipse(System.Drawing.Brushes.Red, x3 - 2, y3 - 2, 4, 4)
                        g.FillEllipse(System.Drawing.Brushes.Red, x3 - 2, y3 - 2, 4, 4)
                        g.FillEllipse(System.Drawing.Brushes.Red, x4 - 2, y4 - 2, 4, 4)
                        Draw_String(g, fnt_main, System.Drawing.Brushes.Red, x, y, "Mhy", 3)
                        Draw_String(g, fnt_main, System.Drawing.Brushes.Red, x2, y2, "Mhty", 1)
                        Draw_String(g, fnt_main, System.Drawing.Brushes.Red, x3, y3, "Mhfy", 1)
                        Draw_String(g, fnt_main, System.Drawing.Brushes.Red, x4, y4, "Qhy", 1)

                        ' A 〇 in the first mark plots the first point load as a filled square; a 〇
                        ' in the second mark plots the second point load as a filled circle.
                        ' Filled shapes use brushes, which is why the "×_〇" branch needs no new
                        ' pen.
                        Select Case NyusenType
                            Case "〇_×"
                                pn.Dispose() : pn = New System.Drawing.Pen(System.Drawing.Color.Red, 1)
                                x = G_Lft + OH_Qhy1 * Csb_qh : y = G_Btm - OH_Mhy1 * Csb_mh
                                If G_Lft <= x And x <= tLeft + tWidth And tTop <= y And y <= G_Btm Then
                                    g.FillRectangle(System.Drawing.Brushes.Red, x - 4, y - 4, 8, 8)
                                End If
                            Case "×_〇"
                                x = G_Lft + OH_Qhy2 * Csb_qh : y = G_Btm - OH_Mhy2 * Csb_mh
                                If G_Lft <= x And x <= tLeft + tWidth And tTop <= y And y <= G_Btm Then
                                    g.FillEllipse(System.Drawing.Brushes.Red, x - 4, y - 4, 8, 8)
                                End If
                            Case "〇_〇"
                                pn.Dispose() : pn = New System.Drawing.Pen(System.Drawing.Color.Red, 1)
                                x = G_Lft + OH_Qhy1 * Csb_qh : y = G_Btm - OH_Mhy1 * Csb_mh
                                If G_Lft <= x And x <= tLeft + tWidth And tTop <= y And y <= G_Btm Then
                                    g.FillRectangle(System.Drawing.Brushes.Red, x - 4, y - 4, 8, 8)
                                End If
                                x = G_Lft + OH_Qhy2 * Csb_qh : y = G_Btm - OH_Mhy2 * Csb_mh
                                If G_Lft <= x And x <= tLeft + tWidth And tTop <= y And y <= G_Btm Then
                                    g.FillEllipse(System.Drawing.Brushes.Red, x - 4, y - 4, 8, 8)
                                End If
                        End Select
                    End If

                    '最大保有耐震性能時の設計荷重  ＜メモリ軸

                    If mTeki.nchkMp = 1 Then
                        Select Case t_H.inH.indexSyubetu
                            Case enmSyubetu.Hij
                                Select Case NyusenType
                                    Case "〇_〇", "〇_×", "×_〇"
                                        '保有の終局モーメント
                                        pn.Dispose() : pn = New System.Drawing.Pen(System.Drawing.Color.Blue, 2)
                                        x = G_Lft : y = G_Btm - t_R.OE_Mhp * Csb_mh
                                        x2 = G_Lft + t_R.OE_Qhp * 0.1 * Csb_qh : y2 = G_Btm - t_R.OE_Mhtp * Csb_mh
                                        x3 = G_Lft + t_R.OE_Qhp * Csb_qh : y3 = G_Btm - t_R.OE_Mhfp * Csb_mh
                                        x4 = G_Lft + t_R.OE_Qhp * Csb_qh : y4 = G_Btm
                                        g.DrawLine(pn, x, y, x2, y2)
                                        g.DrawLine(pn, x2, y2, x3, y3)
                                        g.DrawLine(pn, x3, y3, x4, y4)
                                        g.FillEllipse(System.Drawing.Brushes.Blue, x - 2, y - 2, 4, 4)
                                        g.FillEllipse(System.Drawing.Brushes.Blue, x2 - 2, y2 - 2, 4, 4)
                                        g.FillEllipse(System.Drawing.Brushes.Blue, x3 - 2, y3 - 2, 4, 4)
                                        g.FillEllipse(System.Drawing.Brushes.Blue, x4 - 2, y4 - 2, 4, 4)
                                        Draw_String(g, fnt_main, System.Drawing.Brushes.Blue, x, y, "Mhp", 3)
                                        Draw_String(g, fnt_main, System.Drawing.Brushes.Blue, x2, y2, "Mhtp", 1)
                                        Draw_String(g, fnt_main, System.Drawing.Brushes.Blue, x3, y3, "Mhfp", 1)
                                        Draw_String(g, fnt_main, System.Drawing.Brushes.Blue, x4, y4, "Qhp", 1)

                                        ' The blue point loads follow the same square-and-circle
                                        ' convention, with both markers filled.
                                        pn.Dispose() : pn = New System.Drawing.Pen(System.Drawing.Color.Blue, 1)
                                        x = G_Lft + OH_Qhp1 * Csb_qh : y = G_Btm - OH_Mhp1 * Csb_mh
                                        If G_Lft <= x And x <= tLeft + tWidth And tTop <= y And y <= G_Btm Then
                                            g.FillRectangle(System.Drawing.Brushes.Blue, x - 4, y - 4, 8, 8)
                                        End If
                                        x = G_Lft + OH_Qhp2 * Csb_qh : y = G_Btm - OH_Mhp2 * Csb_mh
                                        If G_Lft <= x And x <= tLeft + tWidth And tTop <= y And y <= G_Btm Then
                                            g.FillEllipse(System.Drawing.Brushes.Blue, x - 4, y - 4, 8, 8)
                                        End If

                                End Select

                                '保有の終局モーメント
                                If mTeki.nchkSaidaiMu = 1 Then
                                    Select Case NyusenType
                                        Case "〇_〇", "〇_×", "×_〇"
                                            pn.Dispose() : pn = New System.Drawing.Pen(System.Drawing.Color.Magenta, 2)
                                            x = G_Lft : y = G_Btm - t_R.OE_Mhu * Csb_mh
                                            x2 = G_Lft + t_R.OE_Qhu * 0.1 * Csb_qh : y2 = G_Btm - t_R.OE_Mhtu * Csb_mh
                                            x3 = G_Lft + t_R.OE_Qhu * Csb_qh : y3 = G_Btm - t_R.OE_Mhfu * Csb_mh
                                            x4 = G_Lft + t_R.OE_Qhu * Csb_qh : y4 = G_Btm
                                            g.DrawLine(pn, x, y, x2, y2)
                                            g.DrawLine(pn, x2, y2, x3, y3)
                                            g.DrawLine(pn, x3, y3, x4, y4)
                                            g.FillEllipse(System.Drawing.Brushes.Magenta, x - 2, y - 2, 4, 4)
                                            g.FillEllipse(System.Drawing.Brushes.Magenta, x2 - 2, y2 - 2, 4, 4)
                                            g.FillEllipse(System.Drawing.Brushes.Magenta, x3 - 2, y3 - 2, 4, 4)
                                            g.FillEllipse(System.Drawing.Brushes.Magenta, x4 - 2, y4 - 2, 4, 4)
                                            Draw_String(g, fnt_main, System.Drawing.Brushes.Magenta, x, y, "Mhu", 3)
                                            Draw_String(g, fnt_main, System.Drawing.Brushes.Magenta, x2, y2, "Mhtu", 1)
                                            Draw_String(g, fnt_main, System.Drawing.Brushes.Magenta, x3, y3, "Mhfu", 1)
                                            Draw_String(g, fnt_main, System.Drawing.Brushes.Magenta, x4, y4, "Qhu", 1)

                                            pn.Dispose() : pn = New System.Drawing.Pen(System.Drawing.Color.Magenta, 1)
                                            x = G_Lft + OH_Qhu1 * Csb_qh : y = G_Btm - OH_Mhu1 * Csb_mh
                                            If G_Lft <= x And x <= tLeft + tWidth And tTop <= y And y <= G_Btm Then
                                                g.DrawRectangle(pn, x - 4, y - 4, 8, 8)
                                            End If
                                            x = G_Lft + OH_Qhu2 * Csb_qh : y = G_Btm - OH_Mhu2 * Csb_mh
                                            If G_Lft <= x And x <= tLeft + tWidth And tTop <= y And y <= G_Btm Then
                                                g.DrawEllipse(pn, x - 4, y - 4, 8, 8)
                                            End If
                                    End Select
                                End If
                        End Select
                    End If

            End Select
        End If
' This is the single cleanup point, reached both by falling through and by the GoTo jumps.
Exit_Sub:
        fnt_main.Dispose()
        pn.Dispose()
        sf.Dispose()
    End Sub
#End Region

    ''' <summary>
    ''' t_H is passed ByRef because the mZone entries for each catalogue size are written back into
    ''' it. The governing side index, section modulus and plastic moment found here are shared by
    ''' all 39 zone checks.
    ''' </summary>
    Public Sub Calc_Zone(ByRef t_H As typeH)

        Dim dKataSize As Double
        Dim iZone As Short
        Dim dZ As Double, dZmax As Double
        Dim iSide As Short
        Dim dZL As Double, dZR As Double, dMp As Double
        Dim dDepth As Double, dInnerH As Double, dWidth As Double, dBo As Double
        Dim dFyM As Double, dFyL As Double, dFyR As Double
        Dim dL1 As Double, dL3 As Double, dL5 As Double, dL7 As Double
        Dim dL2 As Double, dL4 As Double, dL6 As Double, dL8 As Double
        Dim nSuperLong As Integer

        With t_H.inH
            ' The hybrid setting picks flange strengths as the yield values, and otherwise web
            ' strengths. Both the modulus and plastic-moment formulas use these values.
            If .nchkHybrid = 1 Then
                dFyM = .MFf
                dFyL = .LFf
                dFyR = .RFf
            Else
                dFyM = .MFw
                dFyL = .LFw
                dFyR = .RFw
            End If
            dL1 = .iL1
            dL3 = .iL3
            dL5 = .iL5
            dL7 = .iL7
            dL2 = .iL2
            dL4 = .iL4
            dL6 = .iL6
            dL8 = .iL8
        End With

        ' With the web-less option, only the flange pair counts. The modulus is Bo·(D³−h³)/(6D)
        ' times strength times 1000, with Bo = Be − tw. For example, Bo=0.2, D=0.4 and h=0.37 give
        ' 0.0026694/2.4≈0.00111 before multiplying by dFyM·1000.
        If mTeki.nchkNoWeb = 1 Then
            dDepth = t_H.D
            dInnerH = t_H.h
            dWidth = t_H.B
            dBo = t_H.Be - t_H.tw
            dZmax = (dBo * dDepth ^ 3 - dBo * dInnerH ^ 3) / (6 * dDepth) * dFyM * 1000
            ' iSide records the governing beam: 0 is the main beam, 1 the left and 2 the right.
            ' The comparisons are strict, so on a tie the main beam beats a side beam and the left
            ' beam beats the right.
            iSide = 0
            '左側の梁
            Select Case t_H.inH.nSetugou
                ' Joint codes 0–7, 16 and 17 include a left beam. The right-side check uses 0–3,
                ' 8–11, 18 and 19, so codes 0–3 consider both sides.
                Case 0 To 7, 16, 17
                    If t_H.inH.nchkLTan = 1 Then
                        ' And binds tighter than Or, so the test reads (L3>0 And L1/2+L7+L3<L5) Or
                        ' (L3=0 And L5>0). For example, L1=100, L7=50, L3=200 and L5=400 give
                        ' 300<400, so the left beam is considered.
                        If 0 < dL3 And dL1 / 2 + dL7 + dL3 < dL5 Or 0 = dL3 And 0 < dL5 Then
                            dDepth = t_H.L_D
                            dInnerH = t_H.L_h
                            dWidth = t_H.L_B
                            dBo = t_H.L_Be - t_H.L_tw
                            dZL = (dBo * dDepth ^ 3 - dBo * dInnerH ^ 3) / (6 * dDepth) * dFyL * 1000
                            If dZmax < dZL Then
                                dZmax = dZL
                                iSide = 1
                            End If
                        End If
                    End If
            End Select
            '右側の梁
            Select Case t_H.inH.nSetugou
                Case 0 To 3, 8 To 11, 18, 19
                    If t_H.inH.nchkRTan = 1 Then
                        If 0 < dL4 And dL2 / 2 + dL8 + dL4 < dL6 Or 0 = dL4 And 0 < dL6 Then
                            dDepth = t_H.R_D
                            dInnerH = t_H.R_h
                            dWidth = t_H.R_B
                            dBo = t_H.R_Be - t_H.R_tw
                            dZR = (dBo * dDepth ^ 3 - dBo * dInnerH ^ 3) / (6 * dDepth) * dFyR * 1000
                            If dZmax < dZR Then
                                dZmax = dZR
                                iSide = 2
                            End If
                        End If
                    End If
            End Select
        Else
            dDepth = t_H.D
            dInnerH = t_H.h
            dWidth = t_H.B
            dBo = t_H.Be - t_H.tw
            If t_H.inH.nchkHybrid = 1 Then
                ' In hybrid mode the full I-section modulus (B·D³−(B−tw)·h³)/(6D) is multiplied by
                ' the flange strength. Otherwise, the Bo flange term is added to a solid B−Bo by D
                ' rectangle term, and both use web strength.
                dZmax = (dWidth * dDepth ^ 3 - (dWidth - t_H.tw) * dInnerH ^ 3) / (6 * dDepth) * dFyM * 1000
            Else
                dZmax = (dBo * dDepth ^ 3 - dBo * dInnerH ^ 3) / (6 * dDepth) * dFyM * 1000 + (dWidth - dBo) * dDepth ^ 2 / 6 * t_H.inH.MFw * 1000
            End If
            iSide = 0
            '左側の梁
            Select Case t_H.inH.nSetugou
                Case 0 To 7, 16, 17
                    If t_H.inH.nchkLTan = 1 Then
                        If 0 < dL3 And dL1 / 2 + dL7 + dL3 < dL5 Or 0 = dL3 And 0 < dL5 Then
                            dDepth = t_H.L_D
                            dInnerH = t_H.L_h
                            dWidth = t_H.L_B
                            dBo = t_H.L_Be - t_H.L_tw
                            If t_H.inH.nchkHybrid = 1 Then
                                dZL = (dWidth * dDepth ^ 3 - (dWidth - t_H.L_tw) * dInnerH ^ 3) / (6 * dDepth) * dFyL * 1000
                            Else
                                dZL = (dBo * dDepth ^ 3 - dBo * dInnerH ^ 3) / (6 * dDepth) * dFyL * 1000 + (dWidth - dBo) * dDepth ^ 2 / 6 * t_H.inH.LFw * 1000
                            End If
                            If dZmax < dZL Then
                                dZmax = dZL
                                iSide = 1
                            End If
                        End If
                    End If
            End Select
            '右側の梁
            Select Case t_H.inH.nSetugou
                Case 0 To 3, 8 To 11, 18, 19
                    If t_H.inH.nchkRTan = 1 Then
                        If 0 < dL4 And dL2 / 2 + dL8 + dL4 < dL6 Or 0 = dL4 And 0 < dL6 Then
                            dDepth = t_H.R_D
                            dInnerH = t_H.R_h
                            dWidth = t_H.R_B
                            dBo = t_H.R_Be - t_H.R_tw
                            If t_H.inH.nchkHybrid = 1 Then
                                dZR = (dWidth * dDepth ^ 3 - (dWidth - t_H.R_tw) * dInnerH ^ 3) / (6 * dDepth) * dFyR * 1000
                            Else
                                dZR = (dBo * dDepth ^ 3 - dBo * dInnerH ^ 3) / (6 * dDepth) * dFyR * 1000 + (dWidth - dBo) * dDepth ^ 2 / 6 * t_H.inH.RFw * 1000
                            End If
                            If dZmax < dZR Then
                                dZmax = dZR
                                iSide = 2
                            End If
                        End If
                    End If
            End Select
        End If

        '全塑性モーメント
        If mTeki.nchkNoWeb = 1 Then
            ' The plastic moment is the flange couple B·tf·(D−tf)·Fy plus the web term
            ' tw/4·(D−2tf)²·web Fy, each factored by 1.1 and 1000. Both nchkNoWeb branches use
            ' these same expressions. dZ takes the modulus of the governing side, which equals
            ' dZmax.
            Select Case iSide
                Case 0
                    dMp = t_H.B * t_H.tf * (t_H.D - t_H.tf) * dFyM * 1.1 * 1000 + t_H.tw / 4 * (t_H.D - 2 * t_H.tf) ^ 2 * t_H.inH.MFw * 1.1 * 1000
                    dZ = dZmax
                Case 1
                    dMp = t_H.L_B * t_H.L_tf * (t_H.L_D - t_H.L_tf) * dFyL * 1.1 * 1000 + t_H.L_tw / 4 * (t_H.L_D - 2 * t_H.L_tf) ^ 2 * t_H.inH.LFw * 1.1 * 1000
                    dZ = dZL
                Case 2
                    dMp = t_H.R_B * t_H.R_tf * (t_H.R_D - t_H.R_tf) * dFyR * 1.1 * 1000 + t_H.R_tw / 4 * (t_H.R_D - 2 * t_H.R_tf) ^ 2 * t_H.inH.RFw * 1.1 * 1000
                    dZ = dZR
            End Select
        Else
            Select Case iSide
                Case 0
                    dMp = t_H.B * t_H.tf * (t_H.D - t_H.tf) * dFyM * 1.1 * 1000 + t_H.tw / 4 * (t_H.D - 2 * t_H.tf) ^ 2 * t_H.inH.MFw * 1.1 * 1000
                    dZ = dZmax
                Case 1
                    dMp = t_H.L_B * t_H.L_tf * (t_H.L_D - t_H.L_tf) * dFyL * 1.1 * 1000 + t_H.L_tw / 4 * (t_H.L_D - 2 * t_H.L_tf) ^ 2 * t_H.inH.LFw * 1.1 * 1000
                    dZ = dZL
                Case 2
                    dMp = t_H.R_B * t_H.R_tf * (t_H.R_D - t_H.R_tf) * dFyR * 1.1 * 1000 + t_H.R_tw / 4 * (t_H.R_D - 2 * t_H.R_tf) ^ 2 * t_H.inH.RFw * 1.1 * 1000
                    dZ = dZR
            End Select
        End If

        ' Is_SuperLong is called with module-level iH and the plastic moment just found. Its
        ' result is converted to Short for every zone call.
        nSuperLong = mdl_Calc_Ouryoku.Is_SuperLong(iH, dMp)

        '型式ごとの検討
        For iZone = 1 To 39
            dKataSize = Val(sKatasiki(iZone)) / 1000
            If dKataSize * 1000 > t_H.D * 1000 * mTeki.n2D / mTeki.nD3 Then
                t_H.mZone(iZone).nNG = 1
            Else
                Calc_Zone_One(t_H, iZone, sKatasiki(iZone), iSide, dZ, dMp, CShort(nSuperLong))
            End If
        Next

    End Sub

End Module
