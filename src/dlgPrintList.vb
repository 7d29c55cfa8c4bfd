''' <summary>
''' Lets the user choose which reports to print and keeps those choices in mPrintList. Load copies
''' the stored choices into the check boxes and enables the dependent options. OK and Preview both
''' call Set_PrintList, which writes the boxes back to mPrintList and refuses an empty or pointless
''' selection. The caller tells printing from previewing by the DialogResult, OK or Yes, and reads
''' the selection from mPrintList afterwards.
''' </summary>
Public Class dlgPrintList
    '印刷
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim sMsg As String = ""
        ' A nonzero code means the selection was refused, so the message is shown and the dialog
        ' stays open whichever message box button is pressed.
        Dim iRet As Short = Set_PrintList(sMsg)
        If iRet = -1 Or iRet = -2 Or iRet = -3 Or iRet = -4 Then
            MsgBox(sMsg, MsgBoxStyle.OkCancel + MsgBoxStyle.Exclamation, "印刷指定")
            Exit Sub
        End If

        ' OK prints; the preview button returns Yes.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
        Exit Sub
    End Sub

    '閉じる
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns 0 when the selection can be printed. Otherwise it returns -1 to -4 and fills sMsg.
    ''' mPrintList is updated in both cases.
    ''' </summary>
    Private Function Set_PrintList(ByRef sMsg As String) As Short
        Dim iRet As Short '中止に伴う戻り
        Dim i As Short
        ' Weighted sum of the report boxes, so that a lone report can be recognised. Hyousi,
        ' Housin, Kentou and NGList weigh 1, Suuryou 100, Teian 200 and Keisan 400. Kubun, MQ,
        ' SHani, PrintOK, Date, PageNo and Version are not counted. For example, only chkPTeian
        ' checked gives 200, while chkPTeian plus chkPHyousi gives 201 and passes every test
        ' below.
        i = chkPHyousi.CheckState + chkPHousin.CheckState + chkPSuuryou.CheckState * 100
        i = i + chkPKentou.CheckState + chkPNGList.CheckState
        i = i + chkPTeian.CheckState * 200 + chkPKeisan.CheckState * 400
        ' Stored before validation, so a refused selection is still remembered the next time the
        ' dialog opens.
        With mPrintList
            .n_chkHyousi = chkPHyousi.CheckState
            .n_chkHousin = chkPHousin.CheckState
            .n_chkKubun = chkPKubun.CheckState
            .n_chkSuuryou = chkPSuuryou.CheckState
            .n_chkKentou = chkPKentou.CheckState
            .n_chkMQ = chkMQ.CheckState
            .n_chkNGList = chkPNGList.CheckState
            .n_chkTeian = chkPTeian.CheckState
            .n_chkSHani = chkSHani.CheckState
            .n_chkPrintOK = chkPrintOK.CheckState
            .n_chkKeisan = chkPKeisan.CheckState
            .n_chkDate = chkDate.CheckState
            .n_chkPageNo = chkPageNo.CheckState
            .n_chkVersion = chkVersion.CheckState
        End With
        ' 0 means no counted report is checked. 100, 200 and 400 mean that Suuryou, Teian or
        ' Keisan is the only report, and each is refused only under its condition below.
        If i = 0 Then
            iRet = -1
            sMsg = "印刷対象は１つ以上にチェックを付けてください。"
        ElseIf i = 100 Then
            If frmMain.Is_Ring = 0 Then
                iRet = -2
                sMsg = "リングの個数が0なので数量表のみの印刷はできません。"
            End If
        ElseIf i = 200 Then
            If frmMain.Get_PrintSyuuseiPage(1) = 0 Then
                ' Teian alone is refused only when Get_PrintSyuuseiPage(1) is 0, chkPrintOK is
                ' unchecked and Get_NoRingPage(1) is not positive.
                If mPrintList.n_chkPrintOK = 0 And frmMain.Get_NoRingPage(1) <= 0 Then
                    iRet = -3
                    sMsg = "全ての判定が「OK」なので修正提案のみの印刷はできません。"
                End If
            End If
        ElseIf i = 400 Then
            If frmMain.Is_Ring = 0 Then
                iRet = -4
                sMsg = "リングの個数が0なので計算書のみの印刷はできません。"
            End If
        End If

        ' iRet is never assigned on the accepted paths, so it is still 0 there.
        Set_PrintList = iRet
    End Function

    '閉じるとき
    Private Sub dlgPrintList_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

    End Sub
    Private Sub dlgPrintList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

    End Sub
    '開くとき
    Private Sub dlgPrintList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ctl As Control

        Me.TopMost = True

        With mPrintList
            chkPHyousi.CheckState = .n_chkHyousi
            chkPHousin.CheckState = .n_chkHousin
            chkPKubun.CheckState = .n_chkKubun
            chkPSuuryou.CheckState = .n_chkSuuryou
            chkPKentou.CheckState = .n_chkKentou
            chkMQ.CheckState = .n_chkMQ
            ' MQ depends on Kentou, and SHani and PrintOK depend on Teian. Their stored values are
            ' restored even when the boxes end up disabled.
            If chkPKentou.CheckState = CheckState.Unchecked Then
                chkMQ.Enabled = False
            Else
                chkMQ.Enabled = True
            End If
            chkPNGList.CheckState = .n_chkNGList
            chkPTeian.CheckState = .n_chkTeian
            chkSHani.CheckState = .n_chkSHani
            chkPrintOK.CheckState = .n_chkPrintOK
            If chkPTeian.CheckState = CheckState.Unchecked Then
                chkSHani.Enabled = False
                chkPrintOK.Enabled = False
            Else
                chkSHani.Enabled = True
                chkPrintOK.Enabled = True
            End If
            chkPKeisan.CheckState = .n_chkKeisan
            chkDate.CheckState = .n_chkDate
            chkPageNo.CheckState = .n_chkPageNo
            chkVersion.CheckState = .n_chkVersion
        End With
        ' 区分設定基準 is only selectable when mMuhokyou.fSetMuhokyou is set, but its stored value is
        ' loaded either way.
        If mMuhokyou.fSetMuhokyou Then
            chkPKubun.Enabled = True
        Else
            chkPKubun.Enabled = False
        End If

        ' Only the form's direct child controls are hooked, so controls inside containers do not
        ' get the Enter handling.
        For Each ctl In Me.Controls
            AddHandler ctl.KeyPress, AddressOf Ctl_KeyPress_PrintList
        Next ctl

    End Sub

    Private Sub Preview_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Preview_Button.Click
        Dim sMsg As String = ""
        Dim iRet As Short = Set_PrintList(sMsg)
        If iRet = -1 Or iRet = -2 Or iRet = -3 Or iRet = -4 Then
            MsgBox(sMsg, MsgBoxStyle.OkCancel + MsgBoxStyle.Exclamation, "印刷指定")
            Exit Sub
        End If

        ' Validation is the same as for printing; only the result value differs.
        Me.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.Close()
        Exit Sub
    End Sub

    Private Sub Ctl_KeyPress_PrintList(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Turns Enter into Tab so that Enter steps through the options, and marks the key handled
        ' so the original keystroke goes no further.
        If e.KeyChar = ChrW(Keys.Return) Then
            SendKeys.SendWait("{Tab}")
            e.Handled = True
        End If
    End Sub

    Private Sub chkPTeian_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPTeian.CheckedChanged
        ' Keeps the Teian sub-options usable only while Teian is checked, matching the state that
        ' Load sets.
        If chkPTeian.CheckState = CheckState.Checked Then
            chkSHani.Enabled = True
            chkPrintOK.Enabled = True
        Else
            chkSHani.Enabled = False
            chkPrintOK.Enabled = False
        End If
    End Sub

    Private Sub chkPNGList_CheckedChanged(sender As Object, e As EventArgs) Handles chkPNGList.CheckedChanged

    End Sub

    Private Sub chkPKentou_CheckedChanged(sender As Object, e As EventArgs) Handles chkPKentou.CheckedChanged
        ' Same dependency for MQ on Kentou.
        If chkPKentou.CheckState = CheckState.Checked Then
            chkMQ.Enabled = True
        Else
            chkMQ.Enabled = False
        End If
    End Sub
End Class
