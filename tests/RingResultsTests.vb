Public Class RingResultsTests

    ' A beam as Hari_Add starts it (the ini defaults in Input.inH, loads w1-w3 ticked), with
    ' rings of 100ZE stored as the editor's Get_Ring stores them, then checked as Calc_AllHari
    ' checks one beam.
    Private Shared Sub NewBeam(ByVal ParamArray lh() As Double)
        Main()
        nHari += 1 : ReDim Preserve mHari(nHari)
        mHari(nHari).inH = Input.inH
        mHari(nHari).inH.dEntyokuHari_G = mTeki.dEntyokuHariG
        mHari(nHari).inH.nchkW1 = 1 : mHari(nHari).inH.nchkW2 = 1 : mHari(nHari).inH.nchkW3 = 1
        ReDim mHari(nHari).mZone(39)
        nowHari = nHari
        CurrentSection = mHari(nHari)
        CurrentSection.nRing = lh.Length
        ReDim CurrentSection.mRing(lh.Length)
        For i As Integer = 1 To lh.Length
            With CurrentSection.mRing(i)
                .sRingNo = "R" & i : .s_RingType = "EG" : .d = 0.1 : .d_KAP = 0.1
                .Lh = lh(i - 1) : .E = 0
                .F_DefE = ForceTableInstance.F_DefF(Get_DNS("100ZE"))
                .F_DefN = ForceTableInstance.F_DefF(Get_DNS("100ZN"))
                .F_DefS = ForceTableInstance.F_DefF(Get_DNS("100ZS"))
            End With
        Next
        CurrentSection.iL0 = Calc_iL0(CurrentSection.inH)
        Calc_iH(CurrentSection)
        For i As Integer = 1 To CurrentSection.nRing
            Check_Ring(CurrentSection, CurrentSection.mRing(i))
        Next
        Check_LHK_P(CurrentSection)
        Check_PP(CurrentSection)
        CurrentSection.sAllHantei = "OK"
        For i As Integer = 1 To CurrentSection.nRing
            If CurrentSection.mRing(i).sHantei <> "OK" Then CurrentSection.sAllHantei = "NG"
        Next
        mHari(nHari) = CurrentSection
    End Sub

    ' Opens frmShowRing as the editor's btnRingDetail does (clstRingNo filled with the ring
    ' numbers, ShowDialog), runs act on it, then closes it.
    Private Shared Sub RingDetail(ByVal act As Action(Of frmShowRing))
        Dim f As New frmShowRing
        Dim err As Exception = Nothing
        For i As Integer = 1 To CurrentSection.nRing
            f.clstRingNo.Items.Add(CurrentSection.mRing(i).sRingNo)
        Next
        Answer(Of frmShowRing)(Sub(x)
                                   Try
                                       act(x)
                                   Catch ex As Exception
                                       err = ex
                                   Finally
                                       x.Close()
                                   End Try
                               End Sub)
        f.ShowDialog(Main())
        f.Dispose()
        If err IsNot Nothing Then Throw New Exception(err.Message, err)
    End Sub

    ' Answers the next message box (Mono's MessageBox is a form of its own) with OK, and
    ' gives its caption.
    Private Shared Function AnswerMsg() As Func(Of String)
        Dim caption As String = Nothing
        Dim tm As New Timer With {.Interval = 50}
        AddHandler tm.Tick, Sub()
                                For Each f As Form In Application.OpenForms
                                    If f.GetType().Name = "MessageBoxForm" AndAlso f.Visible Then
                                        tm.Stop()
                                        caption = f.Text
                                        For Each c As Control In f.Controls
                                            Console.WriteLine("msgbox ctl {0} {1}", c.GetType().Name, c.Text)
                                        Next
                                        f.DialogResult = DialogResult.OK
                                        Return
                                    End If
                                Next
                            End Sub
        tm.Start()
        Return Function() caption
    End Function

    ' Raises an event that the test cannot cause otherwise (Click on a label or a hidden button).
    Private Shared Sub Raise(ByVal c As Control, ByVal onEvent As String)
        c.GetType().GetMethod(onEvent, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, New Object() {EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub RingDetailShowsResultsAndGraph()
        NewBeam(1.0, 1.6)
        RingDetail(Sub(f)
                       f.clstRingNo.SelectedIndex = 1
                       Dim r As typeR = CurrentSection.mRing(2)
                       Assert.Equal("R2", f.lblRingNo.Text)
                       Assert.Equal(r.sDSizeNSF, f.lblKatasiki.Text)
                       Assert.Equal(Format(r.OE_Mhl * 1000, "0.0"), f.lbl_Mhl.Text)
                       Assert.Equal(Format(r.OH_dQhl * 1000, "0.0"), f.lbl_dQhl.Text)
                       Assert.Equal(r.J13_L_NG, f.lblDecision13.Text)
                       Dim bmp As Drawing.Bitmap = DirectCast(f.picM_Q.Image, Drawing.Bitmap)
                       Dim drawn As Integer = 0
                       For x As Integer = 0 To bmp.Width - 1 Step 3
                           For y As Integer = 0 To bmp.Height - 1 Step 3
                               If bmp.GetPixel(x, y).ToArgb() <> Drawing.Color.White.ToArgb() Then drawn += 1
                           Next
                       Next
                       Assert.True(drawn > 100, "graph drawn: " & drawn)
                   End Sub)
    End Sub

    <Fact>
    Public Sub CopyPutsTheResultsOnTheClipboard()
        NewBeam(1.0, 1.6)
        RingDetail(Sub(f)
                       f.clstRingNo.SelectedIndex = 0
                       Dim caption = AnswerMsg()
                       Raise(f.lblY, "OnClick")
                       Assert.Equal("コピー", caption())
                       Dim lines() As String = Clipboard.GetText().Split(New String() {vbNewLine}, StringSplitOptions.None)
                       Assert.Equal(5, lines.Length)
                       Assert.Equal("長期" & vbTab & f.lbl_Mhl.Text & vbTab & f.lbl_Mhfl.Text & vbTab & f.lbl_Qhl.Text & vbTab & f.lbl_dQhl.Text & vbTab & f.lbl_dMhl.Text, lines(0))
                   End Sub)
    End Sub

    <Fact>
    Public Sub CapturePutsTheResultPanelOnTheClipboard()
        NewBeam(1.0, 1.6)
        RingDetail(Sub(f)
                       f.clstRingNo.SelectedIndex = 0
                       Application.DoEvents()
                       Clipboard.Clear()
                       Raise(f.btnCapture, "OnClick")
                       Assert.True(Clipboard.ContainsImage())
                   End Sub)
    End Sub

    <Fact>
    Public Sub StressOverrideChangesTheStressesAndRechecks()
        NewBeam(1.0, 1.6)
        Environment.nOptionON = 1 : Environment.fOpt_Kobetu = 1
        Try
            RingDetail(Sub(f)
                           Assert.True(f.btnInpStress.Visible)
                           f.clstRingNo.SelectedIndex = 1
                           Assert.Equal("OK", f.lblDecision13.Text)
                           Answer(Of dlgInpStress)(Sub(d)
                                                       d.nudQhl.Value = 500
                                                       d.OK_Button.PerformClick()
                                                   End Sub)
                           f.btnInpStress.PerformClick()
                           With CurrentSection.mRing(2)
                               Console.WriteLine("OE_Qhl={0} inpQhl={1} J05={2} J13={3} sH={4} inpMhl={5} OE_Mhl={6} dLQKT={7}", .OE_Qhl, .inpQhl, .J05_RT_NG, .J13_L_NG, .sHantei, .inpMhl, .OE_Mhl, .dLQKT)
                               Assert.Equal(1, .nInpStress)
                               Assert.Equal(0.5, .inpQhl, 6)
                               Assert.NotEqual("OK", .J13_L_NG)
                               Assert.NotEqual("OK", .sHantei)
                           End With
                           Assert.Equal("NG", CurrentSection.sAllHantei)
                           Assert.Equal("500.0", f.lbl_dQhl.Text)
                           Assert.True(f.lbl_dQhl.Font.Underline)
                           Assert.Equal("★孔位置応力", f.lblStress.Text)
                           Assert.Equal(CurrentSection.mRing(2).J13_L_NG, f.lblDecision13.Text)
                       End Sub)
        Finally
            Environment.nOptionON = 0 : Environment.fOpt_Kobetu = 0
        End Try
    End Sub

    <Fact>
    Public Sub MQPreviewOpensAndPages()
        NewBeam(1.0, 1.6, 3.0, 4.2)
        Dim pages As Integer = 0
        Dim count As Drawing.Printing.PrintPageEventHandler = Sub(s, e) pages += 1
        AddHandler Main().PrintDocument1.PrintPage, count
        Try
            RingDetail(Sub(f)
                           f.BbtnClstAllOn.PerformClick()
                           f.btnRingPrint.PerformClick()
                           Dim v As frmPrintMQView = frm_MQView
                           ' Showing activates the window on Windows; Xvfb has no window manager to do it.
                           Raise(v, "OnActivated")
                           For i As Integer = 1 To 20
                               Application.DoEvents()
                               Threading.Thread.Sleep(10)
                           Next
                           Console.WriteLine("pages={0} text={1} vis={2}", pages, v.tstPageMQ.Text, v.Visible)
                           Assert.True(v.Visible)
                           Assert.Equal(2, pages)
                           Assert.Equal("1 / 2", v.tstPageMQ.Text)
                           v.tsbUPMQ.PerformClick()
                           Assert.Equal("2 / 2", v.tstPageMQ.Text)
                           Assert.Equal(1, v.ExPrintPreviewControlMQ.StartPage)
                           Assert.False(v.tsbUPMQ.Enabled)
                           v.tsbDNMQ.PerformClick()
                           Assert.Equal("1 / 2", v.tstPageMQ.Text)
                           Assert.Equal(0, v.ExPrintPreviewControlMQ.StartPage)
                       End Sub)
            Assert.True(frm_MQView.IsDisposed)
        Finally
            RemoveHandler Main().PrintDocument1.PrintPage, count
        End Try
    End Sub

    <Fact>
    Public Sub PrinterChoiceListsTheInstalledPrinters()
        NewBeam(1.0)
        RingDetail(Sub(f)
                       f.BbtnClstAllOn.PerformClick()
                       f.btnRingPrint.PerformClick()
                       Dim n As Integer = -1
                       Answer(Of dlgSelectPrinter)(Sub(d)
                                                       n = d.lstPrinter.Items.Count
                                                       d.OK_Button.PerformClick()
                                                   End Sub)
                       frm_MQView.tsbPrintSetMQ.PerformClick()
                       Console.WriteLine("printers={0} name={1}", n, Main().PrintDocument1.PrinterSettings.PrinterName)
                       Assert.Equal(Drawing.Printing.PrinterSettings.InstalledPrinters.Count, n)
                       Assert.Equal("[ " & Main().PrintDocument1.PrinterSettings.PrinterName & " ]", frm_MQView.tslPrinterName.Text)
                   End Sub)
    End Sub

End Class
