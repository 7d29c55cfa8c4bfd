' Ring results (frmShowRing) and what it opens: the stress override, the M/Q print preview with
' its printer choice, copy to the clipboard and the screen capture.
Public Class RingResultsTests
    Implements IDisposable

    ''' <summary>
    ''' Captured when the test class is built, before the test adds its beams; Dispose cuts the beam
    ''' list back to this count.
    ''' </summary>
    Private ReadOnly beams As Integer = nHari

    ' The beams a test added go again, so that other tests find the list as it was.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' ReDim Preserve drops every beam above the saved count and keeps the ones below it
        ' unchanged.
        nHari = beams : ReDim Preserve mHari(nHari)
        ' NewBeam leaves nowHari on the beam it added, so the current beam is moved back to the
        ' last beam that remains.
        nowHari = nHari
    End Sub

    ' A beam as Hari_Add starts it (the ini defaults in mInp.inH, loads w1-w3 ticked), with
    ' rings of 100ZE stored as the editor's Get_Ring stores them, then checked as Calc_AllHari
    ' checks one beam. Ring 1 sits at level E 0 (E_NG), the others at 100 (OK).
    Private Shared Sub NewBeam(ByVal ParamArray lh() As Double)
        Main()
        ' The beam list grows by one, and the new beam takes the top index. Index 0 is never
        ' filled, because every loop over beams and rings starts at 1.
        nHari += 1 : ReDim Preserve mHari(nHari)
        ' The beam starts from the shared input defaults. The three lines after it set the values
        ' this test beam needs on top of those defaults.
        mHari(nHari).inH = mInp.inH
        mHari(nHari).inH.dEntyokuHari_G = mTeki.dEntyokuHariG
        mHari(nHari).inH.nchkW1 = 1 : mHari(nHari).inH.nchkW2 = 1 : mHari(nHari).inH.nchkW3 = 1
        ReDim mHari(nHari).mZone(39)
        nowHari = nHari
        ' The beam is built and checked in iH and stored back in mHari at the end. iH is also what
        ' RingDetail and the tests read the rings and verdicts from.
        iH = mHari(nHari)
        iH.nRing = lh.Length
        ' Rings are held at 1 to nRing, so the array has one more slot than there are lengths
        ' given.
        ReDim iH.mRing(lh.Length)
        For i As Integer = 1 To lh.Length
            With iH.mRing(i)
                ' Every ring has the same 100ZE type and sizes. Only Lh, taken from the argument,
                ' and E, 0 for ring 1 and 0.1 for the others, differ from ring to ring.
                .sRingNo = "R" & i : .s_RingType = "EG" : .d = 0.1 : .d_KAP = 0.1
                .Lh = lh(i - 1) : .E = If(i = 1, 0, 0.1)
                ' The E, N and S default values come from the 100ZE, 100ZN and 100ZS sizes in
                ' turn, as Get_DNS finds them.
                .F_DefE = mDefF.F_DefF(Get_DNS("100ZE"))
                .F_DefN = mDefF.F_DefF(Get_DNS("100ZN"))
                .F_DefS = mDefF.F_DefF(Get_DNS("100ZS"))
            End With
        Next
        ' iL0 is computed from the beam's inputs first. Then Calc_iH runs, then each ring is
        ' checked, and then the beam-level checks run, in that order.
        iH.iL0 = Calc_iL0(iH.inH)
        Calc_iH(iH)
        For i As Integer = 1 To iH.nRing
            Check_Ring(iH, iH.mRing(i))
        Next
        Check_LHK_P(iH)
        Check_PP(iH)
        ' The beam's overall verdict is OK only if every ring is OK. For example, NewBeam(1.0,
        ' 2.0) gives ring 1 E_NG and ring 2 OK, so the beam is NG, which the results test expects
        ' on its overall label.
        iH.sAllHantei = "OK"
        For i As Integer = 1 To iH.nRing
            If iH.mRing(i).sHantei <> "OK" Then iH.sAllHantei = "NG"
        Next
        mHari(nHari) = iH
    End Sub

    ' Opens frmShowRing as the editor's btnRingDetail does (clstRingNo filled with the ring
    ' numbers, ShowDialog), runs act on it, then closes it.
    Private Shared Sub RingDetail(ByVal act As Action(Of frmShowRing))
        ' The list must be filled before ShowDialog, because the form shows the rings from these
        ' items.
        Dim f As New frmShowRing
        Dim err As Exception = Nothing
        For i As Integer = 1 To iH.nRing
            f.clstRingNo.Items.Add(iH.mRing(i).sRingNo)
        Next
        ' Answer hands the dialog to act once it is shown. Closing it in Finally lets the blocking
        ' ShowDialog return even when an assertion in act fails.
        Answer(Of frmShowRing)(Sub(x)
                                   Try
                                       act(x)
                                   Catch ex As Exception
                                       ' A failure inside the dialog is only kept here. It is
                                       ' thrown again after ShowDialog returns and the form is
                                       ' disposed, with the first exception kept as the inner one.
                                       err = ex
                                   Finally
                                       x.Close()
                                   End Try
                               End Sub)
        f.ShowDialog(Main())
        f.Dispose()
        If err IsNot Nothing Then Throw New Exception(err.Message, err)
    End Sub

    ' Answers the next message box (on Mono a form of its own) with OK. The function given back
    ' gives its caption once it has closed, and disposes it, which Mono's MsgBox leaves undone.
    Private Shared Function AnswerMsg() As Func(Of String)
        ' The box is captured when the message appears. If no message box was shown, the returned
        ' function gives Nothing.
        Dim box As Form = Nothing
        AnswerMessage(DialogResult.OK, Sub(m) box = m)
        Return Function()
                   If box Is Nothing Then Return Nothing
                   ' The caption is read before Dispose, because it can't be read once the form is
                   ' disposed.
                   Dim caption As String = box.Text
                   box.Dispose()
                   Return caption
               End Function
    End Function

    Private Shared Function Checked(ByVal f As frmShowRing) As String
        ' Gives the checked indices joined by commas. For example, rings 2 and 3 checked give
        ' "1,2", and no ring checked gives an empty string.
        Return String.Join(",", f.clstRingNo.CheckedIndices.Cast(Of Integer)())
    End Function

    <Fact>
    Public Sub RingDetailShowsResultsAndGraph()
        NewBeam(1.0, 2.0)
        RingDetail(Sub(f)
                       ' Index 1 is ring 2, which is OK on its own. The beam still reads NG
                       ' because ring 1 sits at E 0.
                       f.clstRingNo.SelectedIndex = 1
                       Dim r As typeR = iH.mRing(2)
                       Assert.Equal("R2", f.lblRingNo.Text)
                       Assert.Equal("100ZE", f.lblKatasiki.Text)
                       ' The form shows each stress as 1000 times the stored value, with one
                       ' decimal.
                       Assert.Equal(Format(r.OE_Mhl * 1000, "0.0"), f.lbl_Mhl.Text)
                       Assert.Equal(Format(r.OH_dQhl * 1000, "0.0"), f.lbl_dQhl.Text)
                       Assert.Equal("OK", f.lblDecision06.Text)
                       Assert.Equal("NG", f.lblSouHantei.Text)
                       Dim bmp As Drawing.Bitmap = DirectCast(f.picM_Q.Image, Drawing.Bitmap)
                       Dim drawn As Integer = 0
                       ' Only every third pixel in each direction is sampled. More than 100
                       ' non-white samples count as a drawn graph.
                       For x As Integer = 0 To bmp.Width - 1 Step 3
                           For y As Integer = 0 To bmp.Height - 1 Step 3
                               If bmp.GetPixel(x, y).ToArgb() <> Drawing.Color.White.ToArgb() Then drawn += 1
                           Next
                       Next
                       Assert.True(drawn > 100, "graph drawn: " & drawn)
                       f.clstRingNo.SelectedIndex = 0
                       Assert.Equal("R1", f.lblRingNo.Text)
                       Assert.Equal("E_NG", f.lblDecision06.Text)
                   End Sub)
    End Sub

    <Fact>
    Public Sub StressOverrideChangesTheStressesAndRechecks()
        NewBeam(1.0, 2.0)
        ' The override button is used here, so the option and its item are switched on. Finally
        ' switches them off again.
        mKankyou.nOptionON = 1 : mKankyou.fOpt_Kobetu = 1
        Try
            RingDetail(Sub(f)
                           f.clstRingNo.SelectedIndex = 1
                           Assert.Equal("OK", iH.mRing(2).sHantei)
                           Answer(Of dlgInpStress)(Sub(d)
                                                       ' The dialog takes 500 and the ring stores 0.5, the
                                                       ' value divided by 1000. With that shear, ring 2
                                                       ' fails as L_NG.
                                                       d.nudQhl.Value = 500
                                                       d.OK_Button.PerformClick()
                                                   End Sub)
                           f.btnInpStress.PerformClick()
                           With iH.mRing(2)
                               Assert.Equal(1, .nInpStress)
                               Assert.Equal(0.5, .inpQhl, 6)
                               Assert.Equal("L_NG", .J13_L_NG)
                               Assert.Equal("L_NG", .sHantei)
                           End With
                           Assert.Equal("500.0", f.lbl_dQhl.Text)
                           Assert.True(f.lbl_dQhl.Font.Underline)
                           Assert.Equal("★孔位置応力", f.lblStress.Text)
                           Assert.Equal("L_NG", f.lblDecision13.Text)
                           ' Without the plastic check (nchkMp) the p and u rows are locked.
                           mTeki.nchkMp = 0
                           Dim editable As Boolean = True
                           Answer(Of dlgInpStress)(Sub(d)
                                                       editable = d.nudMhu1.Enabled
                                                       d.Cancel_Button.PerformClick()
                                                   End Sub)
                           f.btnInpStress.PerformClick()
                           Assert.False(editable)
                       End Sub)
        Finally
            ' nchkMp is set back to 1 whatever it was before the test.
            mTeki.nchkMp = 1
            mKankyou.nOptionON = 0 : mKankyou.fOpt_Kobetu = 0
        End Try
    End Sub

    <Fact>
    Public Sub MQPreviewOpensAndPages()
        NewBeam(1.0, 2.0, 3.0, 4.0)
        Dim pages As Integer = 0
        ' Counts each page PrintDocument1 makes. It is removed in Finally so that later tests on
        ' the same main window don't count into it.
        Dim count As Drawing.Printing.PrintPageEventHandler = Sub(s, e) pages += 1
        AddHandler Main().PrintDocument1.PrintPage, count
        Try
            RingDetail(Sub(f)
                           f.BbtnClstAllOn.PerformClick()
                           f.btnRingPrint.PerformClick()
                           Dim v As frmPrintMQView = frm_MQView
                           ' Showing activates the window on Windows; Xvfb has no window manager to do it.
                           Raise(v, "OnActivated")
                           ' About 200 ms of message pumping lets the preview make its pages
                           ' before they are counted. With four rings all checked, the count is 2.
                           For i As Integer = 1 To 20
                               Application.DoEvents()
                               Threading.Thread.Sleep(10)
                           Next
                           Assert.True(v.Visible)
                           Assert.Equal(2, pages)
                           Assert.Equal("1 / 2", v.tstPageMQ.Text)
                           v.tsbUPMQ.PerformClick()
                           Assert.Equal("2 / 2", v.tstPageMQ.Text)
                           ' StartPage counts from 0, so page "2 / 2" is StartPage 1. The
                           ' next-page button is disabled on the last page.
                           Assert.Equal(1, v.ExPrintPreviewControlMQ.StartPage)
                           Assert.False(v.tsbUPMQ.Enabled)
                           v.tsbDNMQ.PerformClick()
                           Assert.Equal("1 / 2", v.tstPageMQ.Text)
                           Assert.Equal(0, v.ExPrintPreviewControlMQ.StartPage)
                       End Sub)
            ' Closing the ring form disposes the M/Q view with it.
            Assert.True(frm_MQView.IsDisposed)
        Finally
            RemoveHandler Main().PrintDocument1.PrintPage, count
        End Try
    End Sub

    ' A ring left out under the classification prints on the M/Q sheet too.
    <Fact>
    Public Sub MQPreviewPrintsARingLeftOut()
        NewBeam(1.0)
        ' Ring 1 is marked left out and the classification is on. The sheet still prints one page
        ' for it.
        iH.mRing(1).fFusaiyou = True
        mMuhokyou.fSetMuhokyou = True
        Dim pages As Integer = 0
        Dim count As Drawing.Printing.PrintPageEventHandler = Sub(s, e) pages += 1
        AddHandler Main().PrintDocument1.PrintPage, count
        Try
            RingDetail(Sub(f)
                           f.BbtnClstAllOn.PerformClick()
                           f.btnRingPrint.PerformClick()
                           Raise(frm_MQView, "OnActivated")
                           Application.DoEvents()
                           Assert.Equal(1, pages)
                       End Sub)
        Finally
            RemoveHandler Main().PrintDocument1.PrintPage, count
            mMuhokyou.fSetMuhokyou = False
        End Try
    End Sub

    ' The M/Q sheet's p and u rows print Mhtp and Mhtu: the table (right of the graph, from 120
    ' mm) changes with each of them.
    <Fact>
    Public Sub MQSheetPrintsMhtpAndMhtu()
        NewBeam(1.0, 2.0)
        ' The test needs the ultimate check set, so the old setting is saved here and restored in
        ' Finally.
        Dim saidai As Short = mTeki.nchkSaidaiMu
        mTeki.nchkSaidaiMu = 1
        Dim table = Function() As Integer()
                        ' Ring 2 of the new beam is drawn onto a white 1100 by 260 bitmap. The
                        ' function returns only the pixels from Pmm(120) to the right edge, so a
                        ' change in the graph alone is not counted.
                        Using bmp As New Drawing.Bitmap(1100, 260), g As Drawing.Graphics = Drawing.Graphics.FromImage(bmp), pen As New Drawing.Pen(Drawing.Color.Black)
                            g.Clear(Drawing.Color.White)
                            Dim r As New Drawing.Rectangle(0, 0, 1100, 260)
                            Print_MQ_Ring(New Drawing.Printing.PrintPageEventArgs(g, r, r, New Drawing.Printing.PageSettings()), CShort(nHari), 2, pen, pen, pen, 0, 0, 20)
                            Return (From x In Enumerable.Range(CInt(Pmm(120)), 1100 - CInt(Pmm(120))) From y In Enumerable.Range(0, 260) Select bmp.GetPixel(x, y).ToArgb()).ToArray()
                        End Using
                    End Function
        Try
            Dim before As Integer() = table()
            ' Each halving must change the table. Mhtp is changed first and Mhtu after it, so each
            ' step is compared with the one before it.
            mHari(nHari).mRing(2).OE_Mhtp /= 2
            Dim p As Integer() = table()
            Assert.NotEqual(before, p)
            mHari(nHari).mRing(2).OE_Mhtu /= 2
            Assert.NotEqual(p, table())
        Finally
            mTeki.nchkSaidaiMu = saidai
        End Try
    End Sub

    <Fact>
    Public Sub PrinterChoiceListsTheInstalledPrinters()
        NewBeam(1.0)
        RingDetail(Sub(f)
                       f.BbtnClstAllOn.PerformClick()
                       f.btnRingPrint.PerformClick()
                       Dim listed As New List(Of String)
                       Answer(Of dlgSelectPrinter)(Sub(d)
                                                       listed.AddRange(d.lstPrinter.Items.Cast(Of String)())
                                                       d.OK_Button.PerformClick()
                                                   End Sub)
                       frm_MQView.tsbPrintSetMQ.PerformClick()
                       ' The dialog lists the installed printers in the same order as
                       ' PrinterSettings. Once OK is pressed, the view shows the chosen printer's
                       ' name in brackets.
                       Assert.Equal(Drawing.Printing.PrinterSettings.InstalledPrinters.Cast(Of String)(), listed)
                       Assert.Equal("[ " & Main().PrintDocument1.PrinterSettings.PrinterName & " ]", frm_MQView.tslPrinterName.Text)
                   End Sub)
    End Sub

    <Fact>
    Public Sub CopyPutsTheResultsOnTheClipboard()
        NewBeam(1.0, 2.0)
        RingDetail(Sub(f)
                       f.clstRingNo.SelectedIndex = 1
                       ' The copy shows a message that must be answered, so the answer is set up
                       ' before the click.
                       Dim caption = AnswerMsg()
                       Raise(f.lblY, "OnClick")
                       Assert.Equal("コピー", caption())
                       ' The clipboard text has five lines joined with vbNewLine. The first is the
                       ' long-term row of the shown labels, separated by tabs, and the last row
                       ' begins with the ultimate label.
                       Dim lines() As String = Clipboard.GetText().Split(New String() {vbNewLine}, StringSplitOptions.None)
                       Assert.Equal(5, lines.Length)
                       Assert.Equal("長期" & vbTab & f.lbl_Mhl.Text & vbTab & f.lbl_Mhfl.Text & vbTab & f.lbl_Qhl.Text & vbTab & f.lbl_dQhl.Text & vbTab & f.lbl_dMhl.Text, lines(0))
                       Assert.StartsWith("終局－" & vbTab & f.lbl_Mhp.Text, lines(4))
                   End Sub)
    End Sub

    ' The capture button is hidden by the designer; its Click is raised directly. Mono gives an
    ' image back to other programs only, so the test asks whether the clipboard holds one.
    <Fact>
    Public Sub CapturePutsTheResultPanelOnTheClipboard()
        NewBeam(1.0, 2.0)
        RingDetail(Sub(f)
                       f.clstRingNo.SelectedIndex = 0
                       Application.DoEvents()
                       ' Clearing the clipboard first makes ContainsImage show what the capture
                       ' put there.
                       Clipboard.Clear()
                       Raise(f.btnCapture, "OnClick")
                       Assert.True(Clipboard.ContainsImage())
                   End Sub)
    End Sub

    ' frmShowRing_Load: the override button only with the option on and its item ticked, the
    ' ultimate readouts only when the ultimate check is set, and the beam conditions.
    <Fact>
    Public Sub LoadShowsWhatTheSettingsAsk()
        NewBeam(1.0)
        Dim saidai As Short = mTeki.nchkSaidaiMu
        Try
            ' Each triple is option, item and ultimate check. With {1, 1, 1} everything shows.
            ' With {0, 1, 0} the button and the ultimate readouts are hidden. With {1, 0, 1} only
            ' the button is hidden.
            For Each c In {New Short() {1, 1, 1}, New Short() {0, 1, 0}, New Short() {1, 0, 1}}
                mKankyou.nOptionON = c(0) : mKankyou.fOpt_Kobetu = c(1) : mTeki.nchkSaidaiMu = c(2)
                RingDetail(Sub(f)
                               Assert.Equal(c(0) = 1 And c(1) = 1, f.btnInpStress.Visible)
                               Assert.Equal(c(2) = 1, f.lbl_Mhu.Visible)
                               Assert.Equal(c(2) = 1, f.lblDecision15b.Visible)
                           End Sub)
            Next
            RingDetail(Sub(f)
                           Assert.Equal("大梁", f.lblHariSyubetu.Text)
                           Assert.Equal(iH.inH.sMHariSize, f.lblHariSize.Text)
                           Assert.Equal("5,600", f.lblHariLo.Text)
                       End Sub)
        Finally
            mKankyou.nOptionON = 0 : mKankyou.fOpt_Kobetu = 0 : mTeki.nchkSaidaiMu = saidai
        End Try
    End Sub

    <Fact>
    Public Sub RingListButtonsCheckTheRings()
        NewBeam(1.0, 2.0, 3.0)
        RingDetail(Sub(f)
                       ' Only ring 1 fails (E_NG), so NG-on checks index 0 alone. Reversing that
                       ' gives the other two rings.
                       f.btnClstNGOn.PerformClick()
                       Assert.Equal("0", Checked(f))
                       f.BbtnClstRev.PerformClick()
                       Assert.Equal("1,2", Checked(f))
                       f.BbtnClstAllOn.PerformClick()
                       Assert.Equal("0,1,2", Checked(f))
                       f.BbtnClstAllOff.PerformClick()
                       Assert.Equal("", Checked(f))
                   End Sub)
    End Sub

    <Fact>
    Public Sub PrintWithNoRingCheckedOnlySaysSo()
        NewBeam(1.0)
        RingDetail(Sub(f)
                       ' With no ring checked, the button only shows its message: frm_MQView stays
                       ' the same object and no new view opens.
                       Dim before As frmPrintMQView = frm_MQView
                       Dim caption = AnswerMsg()
                       f.btnRingPrint.PerformClick()
                       Assert.Equal("リング検討結果の印刷", caption())
                       Assert.Same(before, frm_MQView)
                   End Sub)
    End Sub

    ' Cancel leaves the ring as it was; 解除 drops the override and the ring is checked on its
    ' computed stresses again.
    <Fact>
    Public Sub StressOverrideCancelKeepsAndReleaseRestores()
        NewBeam(1.0, 2.0)
        mKankyou.nOptionON = 1 : mKankyou.fOpt_Kobetu = 1
        Try
            RingDetail(Sub(f)
                           f.clstRingNo.SelectedIndex = 1
                           ' Cancel after changing the value must leave nInpStress at 0, and the
                           ' label keeps the computed-stress text without its star.
                           Answer(Of dlgInpStress)(Sub(d)
                                                       d.nudQhl.Value = 500
                                                       d.Cancel_Button.PerformClick()
                                                   End Sub)
                           f.btnInpStress.PerformClick()
                           Assert.Equal(0, iH.mRing(2).nInpStress)
                           Assert.Equal("孔位置応力", f.lblStress.Text)
                           Answer(Of dlgInpStress)(Sub(d)
                                                       d.nudQhl.Value = 500
                                                       d.OK_Button.PerformClick()
                                                   End Sub)
                           f.btnInpStress.PerformClick()
                           Dim caption As Func(Of String) = Nothing
                           ' The third opening finds the override in place: release enabled and
                           ' 500 shown. Release answers with a message captioned 個別応力設定, and the
                           ' ring is checked again on its computed stresses.
                           Answer(Of dlgInpStress)(Sub(d)
                                                       Assert.True(d.btnRelease.Enabled)
                                                       Assert.Equal(500D, d.nudQhl.Value)
                                                       caption = AnswerMsg()
                                                       d.btnRelease.PerformClick()
                                                   End Sub)
                           f.btnInpStress.PerformClick()
                           Assert.Equal("個別応力設定", caption())
                           Assert.Equal(0, iH.mRing(2).nInpStress)
                           Assert.Equal("OK", iH.mRing(2).sHantei)
                           Assert.Equal("孔位置応力", f.lblStress.Text)
                           Assert.Equal(Format(iH.mRing(2).OH_dQhl * 1000, "0.0"), f.lbl_dQhl.Text)
                       End Sub)
        Finally
            mKankyou.nOptionON = 0 : mKankyou.fOpt_Kobetu = 0
        End Try
    End Sub

    ' Show_Ring's path for a ring left out (不採用) while the no-reinforcement classes are set:
    ' the size only, every verdict and stress a dash.
    <Fact>
    Public Sub RingLeftOutShowsDashes()
        NewBeam(1.0, 2.0)
        ' Ring 1 is left out and the classification is on. Its row then shows the size as 100Φ and
        ' a dash in place of every verdict and stress.
        iH.mRing(1).fFusaiyou = True
        mMuhokyou.fSetMuhokyou = True
        Try
            RingDetail(Sub(f)
                           f.clstRingNo.SelectedIndex = 1
                           f.clstRingNo.SelectedIndex = 0
                           Assert.Equal("100Φ", f.lblKatasiki.Text)
                           Assert.Equal("-", f.lblSouHantei.Text)
                           Assert.Equal("-", f.lblDecision13.Text)
                           Assert.Equal("-", f.lbl_dQhl.Text)
                           Assert.Equal("-", f.lbl_Mhtl.Text)
                           Assert.Equal("-", f.lbl_RQhl.Text)
                           Assert.Equal("-", f.lblDecision15b.Text)
                       End Sub)
        Finally
            ' The classification flag is shared, so it is switched off even when an assertion
            ' fails.
            mMuhokyou.fSetMuhokyou = False
        End Try
    End Sub

End Class
