'*******************************************************************************
'導入断面力入力ダイアログ
'*******************************************************************************
Public Class dlgInpStress
    ''' <summary>
    ''' Copies every spinner back into CurrentRing, dividing by 1000 to undo the ×1000 scaling
    ''' Set_Ctrl applied for display. For example, a spinner showing 1250 is stored as 1.25. The
    ''' Decimal quotient is converted to Double by CDbl. Each field is written whether it is enabled
    ''' or visible, so any field Set_Ctrl zeroed and disabled is saved as 0.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        CurrentRing.inpMhl = CDbl(nudMhl.Value / 1000)
        CurrentRing.inpQhl = CDbl(nudQhl.Value / 1000)

        CurrentRing.inpMhy1 = CDbl(nudMhy1.Value / 1000)
        CurrentRing.inpQhy1 = CDbl(nudQhy1.Value / 1000)
        CurrentRing.inpMhy2 = CDbl(nudMhy2.Value / 1000)
        CurrentRing.inpQhy2 = CDbl(nudQhy2.Value / 1000)

        CurrentRing.inpMhp1 = CDbl(nudMhp1.Value / 1000)
        CurrentRing.inpQhp1 = CDbl(nudQhp1.Value / 1000)
        CurrentRing.inpMhp2 = CDbl(nudMhp2.Value / 1000)
        CurrentRing.inpQhp2 = CDbl(nudQhp2.Value / 1000)

        CurrentRing.inpMhu1 = CDbl(nudMhu1.Value / 1000)
        CurrentRing.inpQhu1 = CDbl(nudQhu1.Value / 1000)
        CurrentRing.inpMhu2 = CDbl(nudMhu2.Value / 1000)
        CurrentRing.inpQhu2 = CDbl(nudQhu2.Value / 1000)

        ' Marks the stored values as user-entered. While the flag is 1, Set_Ctrl reloads the
        ' spinners from the inp fields instead of the OH_ values, and the release button is
        ' enabled on the next open.
        CurrentRing.nInpStress = 1
        ' Setting DialogResult before Close lets the caller of ShowDialog tell a confirmed entry
        ' from a cancel.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    ''' <summary>
    ''' Cancel writes nothing to CurrentRing and leaves nInpStress unchanged, so any earlier
    ''' override stays in effect.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Decides whether the u row is visible, then fills every spinner through Set_Ctrl. Visibility
    ''' is handled only here, while Set_Ctrl handles only values, tooltips and Enabled.
    ''' </summary>
    Private Sub dlgInpStress_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '反力の応力適用可否
        If mTeki.nchkSaidaiMu = 0 Then
            ' The u labels and spinners are hidden only when mTeki.nchkSaidaiMu is exactly 0. Any
            ' other value shows them.
            lblMhu1.Visible = False
            lblQhu1.Visible = False
            lblMhu2.Visible = False
            lblQhu2.Visible = False
            lblhu1.Visible = False
            lblhu2.Visible = False
            nudMhu1.Visible = False
            nudQhu1.Visible = False
            nudMhu2.Visible = False
            nudQhu2.Visible = False
        Else
            lblMhu1.Visible = True
            lblQhu1.Visible = True
            lblMhu2.Visible = True
            lblQhu2.Visible = True
            lblhu1.Visible = True
            lblhu2.Visible = True
            nudMhu1.Visible = True
            nudQhu1.Visible = True
            nudMhu2.Visible = True
            nudQhu2.Visible = True
        End If

        ' Set_Ctrl still loads values into hidden spinners, and OK_Button_Click still writes them
        ' back.
        Set_Ctrl()

    End Sub

    ''' <summary>
    ''' For each row of spinners, picks between the user-entered inp values (when nInpStress is 1)
    ''' and the computed OH_ values, shown ×1000. It also sets tooltips and Enabled. The l row is
    ''' always loaded. The y row needs indexSyubetu 0 and nSetugou from 0 to 11. The p and u rows
    ''' also need mTeki.nchkMp equal to 1.
    ''' </summary>
    Private Sub Set_Ctrl()

        '解除ボタン
        If CurrentRing.nInpStress = 1 Then
            ' Release is offered only when an override is currently stored.
            btnRelease.Enabled = True
        Else
            btnRelease.Enabled = False
        End If

        If CurrentRing.nInpStress = 1 Then
            ' Scaled for display, so an inpMhl of 0.8 shows as 800. Assigning a value outside the
            ' spinner's Minimum or Maximum throws ArgumentOutOfRangeException, so the designer
            ' ranges must cover the scaled values.
            nudMhl.Value = CDec(CurrentRing.inpMhl * 1000)
            nudQhl.Value = CDec(CurrentRing.inpQhl * 1000)
        Else
            nudMhl.Value = CDec(CurrentRing.OH_dMhl * 1000)
            nudQhl.Value = CDec(CurrentRing.OH_dQhl * 1000)
            ToolTip1.SetToolTip(nudMhl, Format(CurrentRing.OH_dMhl * 1000, "0.0"))
            ToolTip1.SetToolTip(nudQhl, Format(CurrentRing.OH_dQhl * 1000, "0.0"))
        End If
        ' Unconditionally sets the tooltips from the computed OH_ values, whichever source filled
        ' the spinner, so the user can compare an override with the calculated result. "0.0"
        ' rounds to one decimal; an OH_dMhl of 0.1234 shows as 123.4.
        ToolTip1.SetToolTip(nudMhl, Format(CurrentRing.OH_dMhl * 1000, "0.0"))
        ToolTip1.SetToolTip(nudQhl, Format(CurrentRing.OH_dQhl * 1000, "0.0"))

        ' The y row applies only when indexSyubetu is 0.
        If iH.inH.indexSyubetu = 0 Then

            Select Case iH.inH.nSetugou

                ' The range is inclusive, so nSetugou values 0 through 11 load the y row. Negative
                ' values and values of 12 or more fall to Case Else.
                Case 0 To 11

                    If CurrentRing.nInpStress = 1 Then
                        nudMhy1.Value = CDec(CurrentRing.inpMhy1 * 1000)
                        nudMhy2.Value = CDec(CurrentRing.inpMhy2 * 1000)
                        nudQhy1.Value = CDec(CurrentRing.inpQhy1 * 1000)
                        nudQhy2.Value = CDec(CurrentRing.inpQhy2 * 1000)
                    Else
                        nudMhy1.Value = CDec(CurrentRing.OH_dMhy1 * 1000)
                        nudMhy2.Value = CDec(CurrentRing.OH_dMhy2 * 1000)
                        nudQhy1.Value = CDec(CurrentRing.OH_dQhy1 * 1000)
                        nudQhy2.Value = CDec(CurrentRing.OH_dQhy2 * 1000)
                    End If
                    ' As with the l row, these tooltips always show the computed values, even
                    ' while an override is displayed.
                    ToolTip1.SetToolTip(nudMhy1, Format(CurrentRing.OH_dMhy1 * 1000, "0.0"))
                    ToolTip1.SetToolTip(nudMhy2, Format(CurrentRing.OH_dMhy2 * 1000, "0.0"))
                    ToolTip1.SetToolTip(nudQhy1, Format(CurrentRing.OH_dQhy1 * 1000, "0.0"))
                    ToolTip1.SetToolTip(nudQhy2, Format(CurrentRing.OH_dQhy2 * 1000, "0.0"))
                    nudMhy1.Enabled = True
                    nudMhy2.Enabled = True
                    nudQhy1.Enabled = True
                    nudQhy2.Enabled = True

                Case Else
                    ' Zeroed and disabled here, so a later OK stores 0 for these fields.
                    nudMhy1.Value = 0
                    nudMhy2.Value = 0
                    nudQhy1.Value = 0
                    nudQhy2.Value = 0
                    ToolTip1.SetToolTip(nudMhy1, "")
                    ToolTip1.SetToolTip(nudMhy2, "")
                    ToolTip1.SetToolTip(nudQhy1, "")
                    ToolTip1.SetToolTip(nudQhy2, "")
                    nudMhy1.Enabled = False
                    nudMhy2.Enabled = False
                    nudQhy1.Enabled = False
                    nudQhy2.Enabled = False
            End Select

        Else
            ' Any indexSyubetu other than 0 gets the same zeroed, disabled y row.
            nudMhy1.Value = 0
            nudMhy2.Value = 0
            nudQhy1.Value = 0
            nudQhy2.Value = 0
            ToolTip1.SetToolTip(nudMhy1, "")
            ToolTip1.SetToolTip(nudMhy2, "")
            ToolTip1.SetToolTip(nudQhy1, "")
            ToolTip1.SetToolTip(nudQhy2, "")
            nudMhy1.Enabled = False
            nudMhy2.Enabled = False
            nudQhy1.Enabled = False
            nudQhy2.Enabled = False
        End If
        ' Hold whichever source was chosen below, so that the values and the u tooltips come from
        ' the same figures.
        Dim dMhp1 As Double, dMhp2 As Double, dQhp1 As Double, dQhp2 As Double, _
        dMhu1 As Double, dMhu2 As Double, dQhu1 As Double, dQhu2 As Double

        Select Case iH.inH.indexSyubetu
            Case 0

                ' This branch zeroes and disables both the p and u fields.
                If mTeki.nchkMp <> 1 Then
                    nudMhp1.Value = 0
                    nudMhp2.Value = 0
                    nudQhp1.Value = 0
                    nudQhp2.Value = 0
                    nudMhu1.Value = 0
                    nudMhu2.Value = 0
                    nudQhu1.Value = 0
                    nudQhu2.Value = 0
                    ToolTip1.SetToolTip(nudMhp1, "")
                    ToolTip1.SetToolTip(nudMhp2, "")
                    ToolTip1.SetToolTip(nudQhp1, "")
                    ToolTip1.SetToolTip(nudQhp2, "")
                    ToolTip1.SetToolTip(nudMhu1, "")
                    ToolTip1.SetToolTip(nudMhu2, "")
                    ToolTip1.SetToolTip(nudQhu1, "")
                    ToolTip1.SetToolTip(nudQhu2, "")
                    nudMhp1.Enabled = False
                    nudMhp2.Enabled = False
                    nudQhp1.Enabled = False
                    nudQhp2.Enabled = False
                    nudMhu1.Enabled = False
                    nudMhu2.Enabled = False
                    nudQhu1.Enabled = False
                    nudQhu2.Enabled = False

                Else
                    Select Case iH.inH.nSetugou
                        ' Same inclusive 0 to 11 range of nSetugou as the y row.
                        Case 0 To 11

                            If CurrentRing.nInpStress = 1 Then
                                ' With an override active, the p and u rows come from the inp
                                ' fields, kept in their stored unit and scaled only when assigned.
                                dMhp1 = CurrentRing.inpMhp1
                                dMhp2 = CurrentRing.inpMhp2
                                dQhp1 = CurrentRing.inpQhp1
                                dQhp2 = CurrentRing.inpQhp2

                                nudMhp1.Value = CDec(dMhp1 * 1000)
                                nudMhp2.Value = CDec(dMhp2 * 1000)
                                nudQhp1.Value = CDec(dQhp1 * 1000)
                                nudQhp2.Value = CDec(dQhp2 * 1000)

                                dMhu1 = CurrentRing.inpMhu1
                                dMhu2 = CurrentRing.inpMhu2
                                dQhu1 = CurrentRing.inpQhu1
                                dQhu2 = CurrentRing.inpQhu2

                                nudMhu1.Value = CDec(dMhu1 * 1000)
                                nudMhu2.Value = CDec(dMhu2 * 1000)
                                nudQhu1.Value = CDec(dQhu1 * 1000)
                                nudQhu2.Value = CDec(dQhu2 * 1000)

                            Else
                                ' Without an override, the computed OH_ values fill the p and u
                                ' rows.
                                dMhp1 = CurrentRing.OH_dMhp1
                                dMhp2 = CurrentRing.OH_dMhp2
                                dQhp1 = CurrentRing.OH_dQhp1
                                dQhp2 = CurrentRing.OH_dQhp2

                                nudMhp1.Value = CDec(dMhp1 * 1000)
                                nudMhp2.Value = CDec(dMhp2 * 1000)
                                nudQhp1.Value = CDec(dQhp1 * 1000)
                                nudQhp2.Value = CDec(dQhp2 * 1000)

                                dMhu1 = CurrentRing.OH_dMhu1
                                dMhu2 = CurrentRing.OH_dMhu2
                                dQhu1 = CurrentRing.OH_dQhu1
                                dQhu2 = CurrentRing.OH_dQhu2

                                nudMhu1.Value = CDec(dMhu1 * 1000)
                                nudMhu2.Value = CDec(dMhu2 * 1000)
                                nudQhu1.Value = CDec(dQhu1 * 1000)
                                nudQhu2.Value = CDec(dQhu2 * 1000)

                            End If
                            ' The p tooltips read OH_ directly, but the u tooltips are formatted
                            ' from the locals. With nInpStress at 1, the u tooltips therefore show
                            ' the entered inp values, while the p tooltips show the computed ones.
                            ToolTip1.SetToolTip(nudMhp1, Format(CurrentRing.OH_dMhp1 * 1000, "0.0"))
                            ToolTip1.SetToolTip(nudMhp2, Format(CurrentRing.OH_dMhp2 * 1000, "0.0"))
                            ToolTip1.SetToolTip(nudQhp1, Format(CurrentRing.OH_dQhp1 * 1000, "0.0"))
                            ToolTip1.SetToolTip(nudQhp2, Format(CurrentRing.OH_dQhp2 * 1000, "0.0"))
                            ToolTip1.SetToolTip(nudMhu1, Format(dMhu1 * 1000, "0.0"))
                            ToolTip1.SetToolTip(nudMhu2, Format(dMhu2 * 1000, "0.0"))
                            ToolTip1.SetToolTip(nudQhu1, Format(dQhu1 * 1000, "0.0"))
                            ToolTip1.SetToolTip(nudQhu2, Format(dQhu2 * 1000, "0.0"))
                            ' Both rows are enabled only along this path: indexSyubetu 0, nchkMp 1
                            ' and nSetugou from 0 to 11.
                            nudMhp1.Enabled = True
                            nudMhp2.Enabled = True
                            nudQhp1.Enabled = True
                            nudQhp2.Enabled = True
                            nudMhu1.Enabled = True
                            nudMhu2.Enabled = True
                            nudQhu1.Enabled = True
                            nudQhu2.Enabled = True

                        Case Else
                            ' nSetugou outside 0 to 11 clears and locks the p and u rows, even
                            ' when nchkMp is 1.
                            nudMhp1.Value = 0
                            nudMhp2.Value = 0
                            nudQhp1.Value = 0
                            nudQhp2.Value = 0
                            nudMhu1.Value = 0
                            nudMhu2.Value = 0
                            nudQhu1.Value = 0
                            nudQhu2.Value = 0
                            ToolTip1.SetToolTip(nudMhp1, "")
                            ToolTip1.SetToolTip(nudMhp2, "")
                            ToolTip1.SetToolTip(nudQhp1, "")
                            ToolTip1.SetToolTip(nudQhp2, "")
                            ToolTip1.SetToolTip(nudMhu1, "")
                            ToolTip1.SetToolTip(nudMhu2, "")
                            ToolTip1.SetToolTip(nudQhu1, "")
                            ToolTip1.SetToolTip(nudQhu2, "")
                            nudMhp1.Enabled = False
                            nudMhp2.Enabled = False
                            nudQhp1.Enabled = False
                            nudQhp2.Enabled = False
                            nudMhu1.Enabled = False
                            nudMhu2.Enabled = False
                            nudQhu1.Enabled = False
                            nudQhu2.Enabled = False
                    End Select
                End If

            ' The p and u fields are zeroed and disabled here too.
            Case Else
                ' Applies to every indexSyubetu other than 0, regardless of nchkMp or nSetugou.
                nudMhp1.Value = 0
                nudMhp2.Value = 0
                nudQhp1.Value = 0
                nudQhp2.Value = 0
                nudMhu1.Value = 0
                nudMhu2.Value = 0
                nudQhu1.Value = 0
                nudQhu2.Value = 0
                ToolTip1.SetToolTip(nudMhp1, "")
                ToolTip1.SetToolTip(nudMhp2, "")
                ToolTip1.SetToolTip(nudQhp1, "")
                ToolTip1.SetToolTip(nudQhp2, "")
                ToolTip1.SetToolTip(nudMhu1, "")
                ToolTip1.SetToolTip(nudMhu2, "")
                ToolTip1.SetToolTip(nudQhu1, "")
                ToolTip1.SetToolTip(nudQhu2, "")
                nudMhp1.Enabled = False
                nudMhp2.Enabled = False
                nudQhp1.Enabled = False
                nudQhp2.Enabled = False
                nudMhu1.Enabled = False
                nudMhu2.Enabled = False
                nudQhu1.Enabled = False
                nudQhu2.Enabled = False

        End Select

    End Sub

    ''' <summary>
    ''' After confirmation, drops the override by clearing the flag only. The inp values stay in
    ''' CurrentRing, but Set_Ctrl ignores them while the flag is 0, so the computed OH_ values show
    ''' on the next open.
    ''' </summary>
    Private Sub btnRelease_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRelease.Click

        Dim s As String = "個別応力設定を解除します。"
        ' MsgBox returns a MsgBoxResult, which is stored as an Integer and then compared with
        ' MsgBoxResult.Ok.
        Dim ret As Integer = MsgBox(s, MsgBoxStyle.OkCancel Or _
        MsgBoxStyle.Exclamation, "個別応力設定")

        If ret = MsgBoxResult.Ok Then

            ' The spinner contents are not written back here, so edits made in this session are
            ' discarded along with the override.
            CurrentRing.nInpStress = 0
            ' Closes with OK rather than Cancel so the caller treats the cleared flag as a change.
            ' Choosing Cancel in the message box leaves the dialog open and the flag unchanged.
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Else

        End If
    End Sub

End Class
