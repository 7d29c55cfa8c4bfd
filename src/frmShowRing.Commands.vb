' Runs the commands of the ring-result form. It shows check results in colored labels and copies
' the result table to the clipboard, as tab-separated text or as a bitmap of GroupBox3. It picks
' which rings go to print and sets up an A4 landscape preview of them. Selecting a ring redraws
' its M-Q graph in picM_Q and shows its values. After a stress edit in a dialog, CurrentRing goes
' back into iH.mRing, every ring is checked again and the overall verdict is rebuilt. iH.mRing is
' 1-based while the list box is 0-based, so each access shifts the index by one.
Option Strict Off
Option Explicit On

Imports System.Drawing.Printing

Partial Public Class frmShowRing
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Exactly "OK" gives light green (192,255,192) and "-" gives transparent. Any other text,
    ''' including an empty string, gives light red (255,192,192).
    ''' </summary>
    Private Sub lbl_Text_BackColor(ByVal lbl As Label, ByVal s As String)

        With lbl
            .Text = s
            Select Case s
                Case "OK"
                    .BackColor = System.Drawing.Color.FromArgb(CType(192, Byte), CType(255, Byte), CType(192, Byte))
                Case "-"
                    .BackColor = System.Drawing.Color.Transparent
                Case Else
                    .BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(192, Byte), CType(192, Byte))
            End Select
        End With
    End Sub
	
	''' <summary>
	''' Matches lbl_Text_BackColor except that non-OK text gets light magenta (255,192,255) instead
	''' of light red.
	''' </summary>
	Private Sub lbl_JJ_AL_Text_BackColor(ByRef lbl As Label, ByVal s As String)
		
		With lbl
			.Text = s
			Select Case s
				Case "OK"
					.BackColor = System.Drawing.Color.FromArgb(CType(192, Byte), CType(255, Byte), CType(192, Byte))
				Case "-"
					.BackColor = System.Drawing.Color.Transparent
				Case Else
					.BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(192, Byte), CType(255, Byte))
			End Select
		End With
	End Sub
    Private Sub lstRingNo_SelectedIndexChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub lblL_Click(sender As Object, e As EventArgs) Handles lblL.Click

    End Sub

    ''' <summary>
    ''' lblL copies on a double-click, while lblY and lblP copy on a single click.
    ''' </summary>
    Private Sub lblL_DoubleClick(sender As Object, e As EventArgs) Handles lblL.DoubleClick
        Check_Copy()
    End Sub

    Private Sub lblY_Click(sender As Object, e As EventArgs) Handles lblY.Click
        Check_Copy()
    End Sub

    Private Sub lblP_Click(sender As Object, e As EventArgs) Handles lblP.Click
        Check_Copy()
    End Sub

    ''' <summary>
    ''' Builds five tab-separated rows, one per load case: long-term, short-term plus and minus, and
    ''' ultimate plus and minus. The plus and minus rows of a case share the Mh, Mhf and Qh labels
    ''' and differ only in the dQ and dM labels with suffix 1 or 2. Pasted into a spreadsheet, each
    ''' value lands in its own cell.
    ''' </summary>
    Private Sub Check_Copy()
        Dim s As String
        Dim b As DataObject
        b = New DataObject()
        s = "長期" + vbTab + lbl_Mhl.Text + vbTab + lbl_Mhfl.Text + vbTab + lbl_Qhl.Text + vbTab + lbl_dQhl.Text + vbTab + lbl_dMhl.Text
        s += vbNewLine + "短期＋" + vbTab + lbl_Mhy.Text + vbTab + lbl_Mhfy.Text + vbTab + lbl_Qhy.Text + vbTab + lbl_dQhy1.Text + vbTab + lbl_dMhy1.Text
        s += vbNewLine + "短期－" + vbTab + lbl_Mhy.Text + vbTab + lbl_Mhfy.Text + vbTab + lbl_Qhy.Text + vbTab + lbl_dQhy2.Text + vbTab + lbl_dMhy2.Text
        s += vbNewLine + "終局＋" + vbTab + lbl_Mhp.Text + vbTab + lbl_Mhfp.Text + vbTab + lbl_Qhp.Text + vbTab + lbl_dQhp1.Text + vbTab + lbl_dMhp1.Text
        s += vbNewLine + "終局－" + vbTab + lbl_Mhp.Text + vbTab + lbl_Mhfp.Text + vbTab + lbl_Qhp.Text + vbTab + lbl_dQhp2.Text + vbTab + lbl_dMhp2.Text
        Clipboard.Clear()
        b.SetData(DirectCast(s, Object))
        ' Passing True keeps the text on the clipboard after the application exits.
        Clipboard.SetDataObject(b, True)
        s = "クリップボードにコピーしました。"
        MsgBox(s, vbInformation, "コピー")
    End Sub

    Private Sub Label16_Click(sender As Object, e As EventArgs) Handles Label16.Click

    End Sub

    Private Sub btnCapture_Click(sender As Object, e As EventArgs) Handles btnCapture.Click
        Dim rect As New Rectangle()

        ' Only the size of rect is used, widened by two pixels. The capture origin comes from the
        ' client area instead.
        rect = Me.RectangleToScreen(GroupBox3.Bounds)
        rect.Width += 2 ' コントロールの外形よりも大きく取らないと, コピー先で一回り小さくなる場合がある
        rect.Height += 2
        Dim pt_screen As POINTAPI 'スクリーン座標での値
        Dim pt_window As RECT 'ウィンドウ座標での値
        '左上の点の座標を取得する
        GetClientRect(GroupBox3.Handle.ToInt32, pt_window)
        pt_screen.x = pt_window.Left
        pt_screen.y = pt_window.Top
        'スクリーン座標に変換する
        ClientToScreen(GroupBox3.Handle.ToInt32, pt_screen) '分かりにくいのだが, この時点でpt_screenがスクリーン座標での値を示している
        '結果の書き戻し
        Dim x As Integer = pt_screen.x
        Dim y As Integer = pt_screen.y
        Dim bmp As New Bitmap( _
rect.Width, rect.Height, _
Imaging.PixelFormat.Format32bppArgb)

        Using g As Graphics = Graphics.FromImage(bmp)
            ' CopyFromScreen grabs whatever is on screen at that spot, so the form must be visible
            ' and not covered by another window.
            g.CopyFromScreen(x, y, 0, 0, rect.Size, CopyPixelOperation.SourceCopy)
        End Using

        Clipboard.SetImage(bmp)

        'Bitmap形のクリップボード表示(コピー)
        ' The bitmap is not disposed: Mono's clipboard keeps it and reads it only when asked.

    End Sub

    ''' <summary>
    ''' Nothing happens unless nHari is above zero. The paper is set before the preview is bound, so
    ''' the preview is rendered with the A4 landscape settings.
    ''' </summary>
    Public Sub Print_MQView()
        If nHari > 0 Then
            Set_PaperMQ()
            Print_MQPreview()
            frm_MQView.Show(Me)
        End If
    End Sub

    Private Sub Print_MQPreview()
        mHari(nowHari) = iH
        ' StandardPrintController renders pages without showing a printing progress dialog.
        ' InvalidatePreview then makes the control regenerate its pages from the shared document.
        frmMain.PrintDocument1.PrintController = New System.Drawing.Printing.StandardPrintController()

        frm_MQView.ExPrintPreviewControlMQ.Document = frmMain.PrintDocument1
        frm_MQView.ExPrintPreviewControlMQ.InvalidatePreview()
    End Sub

    Private Sub btnRingPrint_Click(sender As Object, e As EventArgs) Handles btnRingPrint.Click

        Dim n As Short
        Dim s As String
        Dim P As Short
        With mPDoc
            .nCheckNum = 0
            ' nCheckNo grows by one slot per checked item, leaves slot 0 unused and stores 1-based
            ' ring numbers. For example, checking items 0 and 2 gives nCheckNum 2, nCheckNo(1)=1
            ' and nCheckNo(2)=3.
            For n = 0 To clstRingNo.Items.Count - 1
                If clstRingNo.GetItemChecked(n) = True Then
                    .nCheckNum = .nCheckNum + 1
                    ReDim Preserve .nCheckNo(.nCheckNum)
                    .nCheckNo(.nCheckNum) = n + 1
                End If
            Next n

            If .nCheckNum = 0 Then
                s = "チェックが付いたリングがありません。"

                MsgBox(s, vbExclamation, "リング検討結果の印刷")
                Exit Sub
            End If

            ' A new preview form is created for each print request.
            frm_MQView = New frmPrintMQView
            P = 2
            fPrintDocumentK = P

            .npMQ = 1
            .nStartMQ = 1
            .nNowPageMQ = 1
            ' Three rings go on each page, so seven checked rings give Ceiling(7/3) = 3 pages.
            .nTotalMQ = CType(System.Math.Ceiling(.nCheckNum / 3), Short)
            .nViewType = 2
            'ページ設定
            Print_MQView()
        End With

    End Sub

    Public Sub Set_PaperMQ()
        Dim p As PaperSize
        Dim papersize As PaperKind = PaperKind.A4
        Dim b As Boolean = False
        With frmMain.PrintDocument1
            .DefaultPageSettings.Landscape = True
            ' Margins are in hundredths of an inch, so 31 is about 7.9 mm and 47 about 11.9 mm.
            .DefaultPageSettings.Margins.Top = 31
            .DefaultPageSettings.Margins.Left = 31
            .DefaultPageSettings.Margins.Right = 47
            .DefaultPageSettings.Margins.Bottom = 47
            .OriginAtMargins = False
        End With
        ' A4 is set only if the printer lists it. Otherwise the printer's current paper size is
        ' kept. Mono gives no list at all (Nothing) for a printer that has no PPD file.
        For Each p In If(frmMain.PrintDocument1.PrinterSettings.PaperSizes, New PrinterSettings.PaperSizeCollection(New PaperSize() {}))
            ' If the printer lists more than one A4 entry, the last one matched is the one kept.
            If p.Kind = papersize Then
                frmMain.PrintDocument1.DefaultPageSettings.PaperSize = p
                b = True
            End If
        Next

    End Sub

    Private Sub clstRingNo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles clstRingNo.SelectedIndexChanged
        Dim k As Short
        Dim img_MQ As Bitmap
        Dim g As Graphics

        ' SelectedIndex is -1 when the selection is cleared, and that maps to mRing(0).
        k = clstRingNo.SelectedIndex
        CurrentRing = iH.mRing(k + 1)

        lblRingNo.Text = CurrentRing.sRingNo

        img_MQ = New Bitmap(picM_Q.Width, picM_Q.Height)
        g = Graphics.FromImage(img_MQ)
        g.Clear(System.Drawing.Color.White)
        Draw_MQ_Graph2(g, iH, CurrentRing, 0, 0, picM_Q.Width, picM_Q.Height, CurrentRing.J05_RT_NG, "IMG")
        g.Dispose()
        ' The old image is disposed only after the new one is assigned, so the picture box never
        ' shows a disposed bitmap. This also frees the previous bitmap on each selection.
        Dim oldImg As Image = picM_Q.Image
        picM_Q.Image = img_MQ
        If oldImg IsNot Nothing Then oldImg.Dispose()
        Show_Ring(CurrentRing, iH)
    End Sub

    Private Sub BbtnClstAllOn_Click(sender As Object, e As EventArgs) Handles BbtnClstAllOn.Click
        Dim k As Short
        With clstRingNo
            ' These loops run over iH.nRing, so the list must hold at least that many items.
            For k = 1 To iH.nRing
                .SetItemChecked(k - 1, True)
            Next
        End With
    End Sub

    Private Sub BbtnClstRev_Click(sender As Object, e As EventArgs) Handles BbtnClstRev.Click
        Dim k As Short
        With clstRingNo
            For k = 1 To iH.nRing
                If .GetItemChecked(k - 1) = False Then
                    .SetItemChecked(k - 1, True)
                Else
                    .SetItemChecked(k - 1, False)
                End If

            Next
        End With
    End Sub

    Private Sub BbtnClstAllOff_Click(sender As Object, e As EventArgs) Handles BbtnClstAllOff.Click
        Dim k As Short
        With clstRingNo
            For k = 1 To iH.nRing
                .SetItemChecked(k - 1, False)
            Next
        End With
    End Sub

    Private Sub btnClstNGOn_Click(sender As Object, e As EventArgs) Handles btnClstNGOn.Click
        Dim k As Short
        With clstRingNo
            For k = 1 To iH.nRing
                ' Any verdict other than exactly "OK" counts as NG and gets checked.
                If iH.mRing(k).sHantei = "OK" Then
                    .SetItemChecked(k - 1, False)
                Else
                    .SetItemChecked(k - 1, True)

                End If
            Next
        End With

    End Sub

    Private Sub btnInpStress_Click(sender As Object, e As EventArgs) Handles btnInpStress.Click
        Dim kRing As Short
        Dim n As Integer
        Dim img_MQ As Bitmap
        Dim g As Graphics
        dlgInpStress.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Dim l As System.Windows.Forms.DialogResult = dlgInpStress.ShowDialog(Me)
        If l = DialogResult.OK Then
            kRing = clstRingNo.SelectedIndex
            ' CurrentRing, which the dialog may have changed, goes into the array before the
            ' checks run over iH.mRing.
            iH.mRing(kRing + 1) = CurrentRing
            ' The overall verdict starts as OK and turns NG at the first ring whose verdict is not
            ' "OK".
            iH.sAllHantei = "OK"
            For n = 1 To iH.nRing
                Check_Ring(iH, iH.mRing(n))
            Next
            Check_LHK_P(iH)
            Check_PP(iH)

            For n = 1 To iH.nRing
                If iH.mRing(n).sHantei <> "OK" Then
                    iH.sAllHantei = "NG"
                    Exit For
                End If
            Next

            ' The ring is read back after the checks so the graph and labels show the recomputed
            ' results.
            CurrentRing = iH.mRing(kRing + 1)
            img_MQ = New Bitmap(picM_Q.Width, picM_Q.Height)
            g = Graphics.FromImage(img_MQ)
            g.Clear(System.Drawing.Color.White)
            Draw_MQ_Graph2(g, iH, CurrentRing, 0, 0, picM_Q.Width, picM_Q.Height, CurrentRing.J05_RT_NG, "IMG")
            g.Dispose()
            picM_Q.Image = img_MQ
            Show_Ring(CurrentRing, iH)
            ' CurrentRing is stored again after Show_Ring so the array and CurrentRing stay in
            ' step.
            iH.mRing(kRing + 1) = CurrentRing
        End If
    End Sub

    Private Sub GroupBox3_Enter(sender As Object, e As EventArgs) Handles GroupBox3.Enter

    End Sub

    Private Sub lbl_Mhy_Click(sender As Object, e As EventArgs) Handles lbl_Mhy.Click

    End Sub
End Class
