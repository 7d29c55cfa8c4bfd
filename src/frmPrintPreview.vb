Imports System.Drawing.Printing

Public Class frmPrintPreview

    Private Sub frmPrintPreview_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Activated
        ' Shows the current page and the total page count from mPrin, as "current / total", each
        ' time the form becomes active.
        tstPage.Text = mPrin.NowPageNo & " / " & mPrin.MaxPageNo
        ToolStrip1.Refresh()
    End Sub

    Private Sub frmPrintPreview_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
    End Sub

    Private Sub frmPrintPreview_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' With no default button, Enter does not click a toolbar button; Ctl_KeyPress turns it
        ' into a Tab instead.
        Me.AcceptButton = Nothing   'Enter Keyの制御

        ' Mono lays a ToolStripTextBox out at its text box's preferred width, 0 there; the minimum
        ' keeps the page box at its designed width of 75.
        tstPage.TextBox.MinimumSize = New Size(75, 0)

        ' Setting index 0 raises tscZoom_SelectedIndexChanged, so the preview opens with automatic
        ' zoom.
        tscZoom.SelectedIndex = 0   'ズーム

        Dim ctl As System.Windows.Forms.Control
        ' Only the form's direct child controls get the handler; controls nested inside them are
        ' not enumerated here.
        For Each ctl In Me.Controls
            AddHandler ctl.KeyPress, AddressOf Ctl_KeyPress
        Next

    End Sub

    Private Sub PrintPreviewControl1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub tsbP1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbP1.Click
        Dim ppc As EGRing3.ExPrintPreviewControl = ExPrintPreviewControl
        ' The Columns times Rows product of each layout is the page step that Is_DN and Is_UP use,
        ' so changing the layout changes how far the arrow buttons move.
        ppc.Columns = 1
        ppc.Rows = 1
        ppc.Refresh()
        ppc = Nothing
    End Sub

    Private Sub tsbP2Y_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbP2Y.Click
        Dim ppc As EGRing3.ExPrintPreviewControl = ExPrintPreviewControl
        ppc.Columns = 2
        ppc.Rows = 1
        ppc.Refresh()
        ppc = Nothing
    End Sub

    Private Sub tsbP2T_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbP2T.Click
        Dim ppc As EGRing3.ExPrintPreviewControl = ExPrintPreviewControl
        ppc.Columns = 1
        ppc.Rows = 2
        ppc.Refresh()
        ppc = Nothing
    End Sub

    Private Sub tscZoom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tscZoom.Click
    End Sub

    Private Sub tsbPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbPrint.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim smsg As String
        ' The form prints through the PrintDocument owned by frmMain rather than through its own
        ' document.
        Dim docToPrint As PrintDocument = frmMain.PrintDocument1
        ' The mPrin counters are reset to start at page 1 before Print, which raises the
        ' document's page events and returns only when printing ends; the message and Close
        ' therefore follow a finished job.
        mPrin.NowPrintPage = 0
        mPrin.MaxPageNo = 0
        mPrin.NowPageNo = 1
        ' The project name becomes the job name that the print spooler shows.
        docToPrint.DocumentName = mInp.sProject
        docToPrint.Print()
        docToPrint = Nothing
        System.Windows.Forms.Cursor.Current = Cursors.Default
        smsg = "印刷が終了しました。"
        MsgBox(smsg, MsgBoxStyle.Exclamation, "印刷")
        Me.Close()

    End Sub

    Private Sub tscZoom_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tscZoom.SelectedIndexChanged
        Dim ppc As EGRing3.ExPrintPreviewControl = ExPrintPreviewControl
        ' Index 0 lets the control fit the pages itself; indices 1 to 8 give fixed factors from 5
        ' down to 0.1, where 1 is full size. Any other index leaves the zoom as it is but still
        ' refreshes.
        Select Case tscZoom.SelectedIndex
            Case 0
                ppc.AutoZoom = True
            Case 1
                ppc.Zoom = 5
                ppc.AutoZoom = False
            Case 2
                ppc.Zoom = 2
                ppc.AutoZoom = False
            Case 3
                ppc.Zoom = 1.5
                ppc.AutoZoom = False
            Case 4
                ppc.Zoom = 1
                ppc.AutoZoom = False
            Case 5
                ppc.Zoom = 0.75
                ppc.AutoZoom = False
            Case 6
                ppc.Zoom = 0.5
                ppc.AutoZoom = False
            Case 7
                ppc.Zoom = 0.25
                ppc.AutoZoom = False
            Case 8
                ppc.Zoom = 0.1
                ppc.AutoZoom = False
        End Select
        ppc.Refresh()
        ppc = Nothing
    End Sub

    Private Sub PrintPreviewControl1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintPreviewControl1.Click

    End Sub

    Private Sub ToolStrip1_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked

    End Sub

    '表示ページ(ToolStrip1)
    '-------------------------------------------------------------------------------
    Private Sub tsbDN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbDN.Click
        ' Val reads only the leading number, so the "3 / 10" shown in the box yields 3; the result
        ' is clamped to the Short range before the conversion.
        Dim n As Short = Math.Min(Math.Max(Val(tstPage.Text), Short.MinValue), Short.MaxValue)
        If n > 1 Then
            tsbDN.Enabled = Is_DN(n)
            mPrin.NowPageNo = n
            ' StartPage is zero-based, while the page numbers in mPrin start at 1.
            ExPrintPreviewControl.StartPage = n - 1
            tstPage.Text = n & " / " & mPrin.MaxPageNo
            If n > 1 Then
                tsbDN.Enabled = True
            Else
                tsbDN.Enabled = False
            End If
            With ExPrintPreviewControl
                ' Forward stays enabled only while a further screen of pages exists. For example,
                ' with 10 pages and 4 per screen, it is enabled up to n = 6.
                If n <= mPrin.MaxPageNo - (.Columns * .Rows) Then
                    tsbUP.Enabled = True
                Else
                    tsbUP.Enabled = False
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' Moves n back by one screen of pages (Columns times Rows), with a floor of 1, and returns
    ''' False once the first page is reached. For example, n = 5 with a 2x2 layout becomes 1 and
    ''' returns False; n = 9 becomes 5 and returns True.
    ''' </summary>
    Private Function Is_DN(ByRef n As Integer) As Boolean
        Is_DN = True
        Dim k As Integer
        With ExPrintPreviewControl
            k = .Columns * .Rows
        End With
        n = n - k
        If n <= 1 Then
            n = 1
            Is_DN = False
        End If
    End Function

    Private Sub tsbUP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbUP.Click
        Dim n As Short = Math.Min(Math.Max(Val(tstPage.Text), Short.MinValue), Short.MaxValue)
        ' On the last page there is nothing to advance, so the click does nothing.
        If n < mPrin.MaxPageNo Then
            tsbUP.Enabled = Is_UP(n)
            mPrin.NowPageNo = n
            ExPrintPreviewControl.StartPage = n - 1
            tstPage.Text = n & " / " & mPrin.MaxPageNo
            If n > 1 Then
                tsbDN.Enabled = True
            Else
                tsbDN.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves n forward by one screen, capped at MaxPageNo - k + 1 so that the last screen is full,
    ''' and returns False at that cap. For example, with 10 pages, k = 4 and n = 5, the sum 9 is
    ''' capped to 7, showing pages 7 to 10. When there are fewer pages than k, the cap drops below 1
    ''' and n becomes 1.
    ''' </summary>
    Private Function Is_UP(ByRef n As Integer) As Boolean
        Is_UP = True
        Dim k As Integer
        With ExPrintPreviewControl
            k = .Columns * .Rows
        End With
        n = n + k
        If n >= mPrin.MaxPageNo - k + 1 Then
            n = mPrin.MaxPageNo - k + 1
            If n < 1 Then n = 1
            Is_UP = False
        End If
    End Function

    '表示パターン配置(ToolStrip1)
    '-------------------------------------------------------------------------------
    Private Sub tsbP4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbP4.Click
        Dim pc As ExPrintPreviewControl = ExPrintPreviewControl
        pc.Columns = 2
        pc.Rows = 2
        pc.Refresh()
        pc = Nothing
    End Sub

    Private Sub tsbP6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbP6.Click
        Dim pc As ExPrintPreviewControl = ExPrintPreviewControl
        pc.Columns = 3
        pc.Rows = 2
        pc.Refresh()
        pc = Nothing
    End Sub

    Private Sub tsbP9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbP9.Click
        Dim pc As ExPrintPreviewControl = ExPrintPreviewControl
        pc.Columns = 3
        pc.Rows = 3
        pc.Refresh()
        pc = Nothing
    End Sub

    Private Sub tsbClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbClose.Click
        Me.Close()
    End Sub

    Private Sub tstPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstPage.Click

    End Sub

    Private Sub tstPage_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tstPage.Enter
        ' Selecting the whole "n / total" text lets the typed page number replace it.
        tstPage.SelectAll()
    End Sub

    Private Sub tstPage_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tstPage.LostFocus
        Dim n As Short = Math.Min(Math.Max(Val(tstPage.Text), Short.MinValue), Short.MaxValue)
        ' A number outside 1 to MaxPageNo, or non-numeric text that Val reads as 0, restores the
        ' previous display. For example, typing 12 with 10 pages puts back the current page.
        If (1 <= n) And (n <= mPrin.MaxPageNo) Then
            tstPage.Text = n & " / " & mPrin.MaxPageNo
            ExPrintPreviewControl.StartPage = n - 1
            mPrin.NowPageNo = n
            tsbDN.Enabled = True
            If n > mPrin.MaxPageNo - (ExPrintPreviewControl.Columns * ExPrintPreviewControl.Rows) Then
                tsbUP.Enabled = False
            Else
                tsbUP.Enabled = True
            End If
        Else
            tstPage.Text = mPrin.NowPageNo & " / " & mPrin.MaxPageNo
        End If

    End Sub

    'KeyPressをここで処理します
    Private Sub Ctl_KeyPress(ByVal sender As Object, _
        ByVal e As System.Windows.Forms.KeyPressEventArgs)

        ' Character 13 is the carriage return that Enter produces.
        If e.KeyChar = ChrW(13) Then
            'EnterかReturnが押された時は
            'TabキーをPost(Windowsメッセージ経由)する
            SendKeys.SendWait("{Tab}")
            '押されたキーを処理済みとする（このキーを無視する）
            e.Handled = True
        End If

    End Sub

    Private Sub PrintPreviewControl1_MouseWheel(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles PrintPreviewControl1.MouseWheel

    End Sub

    Private Sub ExPrintPreviewControl_Click(sender As Object, e As EventArgs) Handles ExPrintPreviewControl.Click

    End Sub

    Private Sub ExPrintPreviewControl_MouseWheel(sender As Object, e As MouseEventArgs) Handles ExPrintPreviewControl.MouseWheel

    End Sub
End Class
