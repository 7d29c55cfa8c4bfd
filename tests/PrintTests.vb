Imports System.Drawing.Printing
Imports System.Reflection

' Print preview, calculation sheet and Excel output on a project of two beams (2F: 200 and
' 150 rings, 3F: one 200 ring) loaded from tests/data/print/KAP.csv as Open_KAP_csv loads it.
' The preview needs a print queue: on Mono that is CUPS with at least one printer.
Public Class PrintTests
    Implements IDisposable

    ' Each test leaves the main window as File > New does.
    Public Sub Dispose() Implements IDisposable.Dispose
        Main().tsmNew.PerformClick()
    End Sub

    Private Shared ReadOnly Sections As New List(Of Integer)
    Private Shared Printing As Boolean

    ' Open_KAP_csv without its file dialog and range dialog: load, check, document path, buttons.
    Private Shared Function Project() As frmMain
        Dim f As frmMain = Main()
        Dim file As String = Path.Combine(TempDir(), "KAP.csv")
        IO.File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "data", "print", "KAP.csv"), file)
        Assert.Equal(0S, Load_KAP_csv(file))
        Calc_AllHari2()
        Set_DocPath_New(file, "KAP")
        mInp.sProject = m_Doc.t_KAP_CSV.sFileName
        nowHari = 1
        f.Set_Btn()
        Static hooked As Boolean
        If Not hooked Then AddHandler f.PrintDocument1.QueryPageSettings, Sub(s, e) Sections.Add(If({6, 11, 44}.Contains(mPDoc.npType), mPDoc.npType * 100 + mPrin.NowNo, mPDoc.npType))
        If Not hooked Then AddHandler f.PrintDocument1.BeginPrint, Sub(s, e) Printing = True
        If Not hooked Then AddHandler f.PrintDocument1.EndPrint, Sub(s, e) Printing = False
        hooked = True
        Sections.Clear()
        Return f
    End Function

    ' Answer(Of T), but not while the document prints: its page routine's DoEvents lets timers in.
    Private Shared Sub AnswerIdle(Of T As Form)(act As Action(Of T))
        Answer(Of T)(Sub(x)
                         Dim tm As New Timer With {.Interval = 50}
                         AddHandler tm.Tick, Sub()
                                                 If Printing Then Return
                                                 tm.Stop() : tm.Dispose()
                                                 act(x)
                                             End Sub
                         tm.Start()
                     End Sub)
    End Sub

    Private Shared Function Find(Of T As Control)(c As Control, text As String) As T
        For Each k As Control In c.Controls
            If TypeOf k Is T AndAlso k.Text = text Then Return k
            Dim r As T = Find(Of T)(k, text)
            If r IsNot Nothing Then Return r
        Next
        Return Nothing
    End Function

    ' Ticks exactly the given sections in the print list, presses Preview, OKs the print dialog
    ' and hands the preview, with its pages made, to look.
    Private Shared Sub Preview(f As frmMain, look As Action(Of frmPrintPreview), ParamArray ticks() As String)
        Assert.True(PrinterSettings.InstalledPrinters.Count > 0, "no print queue (CUPS) to preview on")
        Dim shown As frmPrintPreview = Nothing
        Answer(Of dlgPrintList)(Sub(d)
                                    For Each c As CheckBox In {d.chkPHyousi, d.chkPHousin, d.chkPSuuryou, d.chkPKentou, d.chkMQ, d.chkPNGList, d.chkPTeian, d.chkPrintOK, d.chkPKeisan}
                                        c.Checked = ticks.Contains(c.Name)
                                    Next
                                    AnswerNamed("DialogForm", Sub(p)
                                                                  AnswerIdle(Of frmPrintPreview)(Sub(v)
                                                                                                 v.ExPrintPreviewControl.Refresh()
                                                                                                 Application.DoEvents()
                                                                                                 look(v)
                                                                                                 shown = v
                                                                                                 v.tsbClose.PerformClick()
                                                                                             End Sub)
                                                                  Find(Of Button)(p, "OK").PerformClick()
                                                              End Sub)
                                    d.Preview_Button.PerformClick()
                                End Sub)
        f.tsbPrint.PerformClick()
        ' Left to the finalizer, Mono's tool strip text box would fail at exit.
        Assert.True(shown.IsDisposed)
    End Sub

    ' The print list's 印刷 prints the ticked sections to the chosen queue with no preview.
    <Fact>
    Public Sub PrintButtonPrintsWithoutPreview()
        Dim f As frmMain = Project()
        Dim said As String = Nothing
        Answer(Of dlgPrintList)(Sub(d)
                                    For Each c As CheckBox In {d.chkPHyousi, d.chkPHousin, d.chkPSuuryou, d.chkPKentou, d.chkMQ, d.chkPNGList, d.chkPTeian, d.chkPrintOK, d.chkPKeisan}
                                        c.Checked = c Is d.chkPHyousi
                                    Next
                                    AnswerNamed("DialogForm", Sub(p)
                                                                  AnswerMessage(DialogResult.OK, Sub(m) said = MessageText(m))
                                                                  Find(Of Button)(p, "OK").PerformClick()
                                                              End Sub)
                                    d.OK_Button.PerformClick()
                                End Sub)
        f.tsbPrint.PerformClick()
        Assert.Equal("印刷が終了しました。", said)
        Assert.Equal({0}, Sections)
        Assert.Empty(Application.OpenForms.OfType(Of frmPrintPreview)())
    End Sub

    ' Job 1: every ticked section prints into the preview, in the order of Get_PrintDocType:
    ' cover, 5 policy pages, quantities, review, an MQ page a beam (44nn: beam nn), NG list, a
    ' proposal page a beam (6nn; OK beams too), then the calculation sheet from beam 1 (1101).
    <Fact>
    Public Sub PreviewShowsEachTickedSection()
        Dim f As frmMain = Project()
        Dim pages As Integer
        Preview(f, Sub(v) pages = mPrin.MaxPageNo, "chkPHyousi", "chkPHousin", "chkPSuuryou", "chkPKentou", "chkMQ", "chkPNGList", "chkPTeian", "chkPrintOK", "chkPKeisan")
        Assert.Equal({0, 1, 1, 1, 1, 1, 3, 4, 4401, 4402, 5, 601, 602, 1101}, Sections)
        Assert.Equal(14, pages)
    End Sub

    ' The preview control under Mono: paging buttons, layouts, zoom list, wheel zoom and dragging
    ' the page (left button held) move the view. The page box starts empty: with no window
    ' manager the preview form is never activated, so the first "next" shows page 1.
    <Fact>
    Public Sub PreviewPagesZoomsAndPans()
        Dim f As frmMain = Project()
        Dim seen As New List(Of Object)
        Preview(f, Sub(v)
                       Dim ppc As ExPrintPreviewControl = v.ExPrintPreviewControl
                       v.tsbUP.PerformClick() : v.tsbUP.PerformClick()
                       seen.Add(v.tstPage.Text) : seen.Add(ppc.StartPage)
                       v.tsbDN.PerformClick()
                       seen.Add(ppc.StartPage)
                       v.tsbP4.PerformClick()
                       seen.Add(ppc.Rows * ppc.Columns)
                       v.tsbP1.PerformClick()
                       v.tscZoom.SelectedIndex = 4
                       seen.Add(ppc.Zoom)
                       Raise(ppc, "OnMouseWheel", New MouseEventArgs(MouseButtons.None, 0, 10, 10, 120))
                       seen.Add(Math.Round(ppc.Zoom, 4))
                       Dim pos As MethodInfo = GetType(ExPrintPreviewControl).GetMethod("GetPosition", BindingFlags.NonPublic Or BindingFlags.Instance)
                       Dim before As Drawing.Point = pos.Invoke(ppc, Nothing)
                       Raise(ppc, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 300, 300, 0))
                       Raise(ppc, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 280, 150, 0))
                       seen.Add(CType(pos.Invoke(ppc, Nothing), Drawing.Point) - New Drawing.Size(before))
                   End Sub, "chkPHyousi", "chkPHousin", "chkPSuuryou")
        Assert.Equal(New Object() {"2 / 7", 1, 0, 4, 1.0, Math.Round(Math.Sqrt(Math.Sqrt(2)), 4), New Drawing.Point(20, 150)}, seen)
    End Sub

    ' Paging keeps to the pages there are: 次ページ in a 4-up view of 2 pages shows page 1, a page
    ' typed in goes back to the current one when out of range, and typing an earlier page than
    ' the last enables 次ページ again.
    <Fact>
    Public Sub PreviewPagingKeepsToThePages()
        Dim f As frmMain = Project()
        Dim seen As New List(Of Object)
        Preview(f, Sub(v)
                       v.tsbP4.PerformClick()
                       v.tsbUP.PerformClick()
                       seen.Add(v.tstPage.Text) : seen.Add(v.ExPrintPreviewControl.StartPage)
                       v.tsbP1.PerformClick()
                       v.tsbUP.PerformClick()
                       seen.Add(v.tsbUP.Enabled)
                       For Each typed As String In {"99999", "1"}
                           v.tstPage.Text = typed
                           Raise(v.tstPage.TextBox, "OnLostFocus")
                           seen.Add(v.tstPage.Text)
                       Next
                       seen.Add(v.tsbUP.Enabled)
                   End Sub, "chkPHyousi", "chkPSuuryou")
        Assert.Equal(New Object() {"1 / 2", 0, False, "2 / 2", "1 / 2", True}, seen)
    End Sub

    ' Opens the calculation sheet from its toolbar button; returns its page count.
    Private Shared Function CalcSheet(f As frmMain) As Integer
        Assert.True(PrinterSettings.InstalledPrinters.Count > 0, "no print queue (CUPS) to preview on")
        Dim pages As Integer
        AnswerIdle(Of frmCalcSheet)(Sub(c)
                                        c.ExPrintPreviewControl.Refresh()
                                        Application.DoEvents()
                                        pages = mPrin.MaxPageNo
                                        c.tsbClose.PerformClick()
                                    End Sub)
        f.tsbCalc.PerformClick()
        Return pages
    End Function

    ' Job 2: the calculation sheet opens on one page holding both beams from beam 1.
    <Fact>
    Public Sub CalcSheetShowsTheBeamsRows()
        Assert.Equal(1, CalcSheet(Project()))
        Assert.Equal({1101}, Sections)
    End Sub

    ' A calculation page takes whole beams while their rings fit in 39 rows: 30 + 9 fill page 1,
    ' the beam of 1 ring starts page 2, and a beam of 39 rings, not fitting beside it, page 3.
    <Fact>
    Public Sub CalcSheetPagesWholeBeams()
        Dim rings() As Integer = {30, 9, 1, 39}
        Dim f As frmMain = Project()
        Dim r As typeR = mHari(1).mRing(1)
        nHari = rings.Length
        ReDim Preserve mHari(nHari)
        For i As Integer = 1 To nHari
            If i > 2 Then mHari(i) = mHari(2)
            mHari(i).nRing = rings(i - 1)
            ReDim mHari(i).mRing(rings(i - 1))
            For j As Integer = 1 To rings(i - 1) : mHari(i).mRing(j) = r : Next
        Next
        Assert.Equal(3, CalcSheet(f))
        Assert.Equal({1101, 1103, 1104}, Sections)
    End Sub

    ' Job 3: with Excel output turned on in the additional items, the Excel button writes the
    ' quantity table beside the project, with the counts the quantities section prints.
    <Fact>
    Public Sub ExcelOutWritesTheQuantityTable()
        Dim f As frmMain = Project()
        mKankyou.nOptionON = 1
        Answer(Of dlgAddItems)(Sub(d)
                                   d.chkOpt_Excel.Checked = True
                                   d.OK_Button.PerformClick()
                               End Sub)
        f.tsmAddItems.PerformClick()
        Assert.True(f.tsbExcel.Visible)
        AnswerMessage(DialogResult.Yes)
        f.tsbExcel.PerformClick()
        ' Show_ExcelOut shows the status bar's progress bar; once painted, Mono's tool strip host
        ' fails in its finalizer when the test process ends, as the main window is never closed.
        GC.SuppressFinalize(f.ProgressBar1)
        mKankyou.nOptionON = 0
        mKankyou.fOpt_Excel = 0
        f.Set_Btn_Excel()

        ' Cells that hold something, named by their column heading.
        Dim rows = File.ReadAllLines(Path.Combine(m_Doc.t_KAP_CSV.sDirectoryName, "KAP_数量表.xlsx")).Select(Function(l) l.Split(ControlChars.Tab)).ToList()
        Dim row = Function(k As Integer) String.Join(" ", Enumerable.Range(0, rows(k).Length).Where(Function(c) rows(k)(c) <> "").Select(Function(c) If(c < 2, rows(k)(c), rows(4)(c) & "=" & rows(k)(c))))
        Assert.Equal(7, rows.Count)
        Assert.Equal({"EGリング　数量表", "物件名", "KAP.csv", "日付"}, {rows(0)(0), rows(1)(0), rows(1)(1), rows(2)(0)})
        Assert.Equal({"階", "型式", "100Φ", "600Φ", "-", "-", "合計"}, {0, 1, 2, 16, 19, 20, 22}.Select(Function(c) rows(4)(c)))
        Assert.Equal("2F ZE 150Φ=1 200Φ=1 合計=2", row(5))
        Assert.Equal("3F ZE 200Φ=1 合計=1", row(6))
    End Sub

    ' The print list refuses choices with nothing to print, with the message for each, and keeps
    ' the dialog open: nothing ticked; the proposal alone when every beam is OK; the quantities
    ' alone or the calculation sheet alone when no beam has a ring.
    <Fact>
    Public Sub PrintListRefusesChoicesWithNothingToPrint()
        Dim f As frmMain = Project()
        Dim said As New List(Of Object)
        Dim refuse = Sub(d As dlgPrintList, tick As CheckBox)
                         For Each c As CheckBox In {d.chkPHyousi, d.chkPHousin, d.chkPSuuryou, d.chkPKentou, d.chkPNGList, d.chkPTeian, d.chkPKeisan, d.chkPrintOK}
                             c.Checked = c Is tick
                         Next
                         AnswerMessage(DialogResult.OK, Sub(m) said.Add(MessageText(m)))
                         d.Preview_Button.PerformClick()
                         said.Add(d.Visible)
                     End Sub
        Answer(Of dlgPrintList)(Sub(d)
                                    refuse(d, Nothing)
                                    refuse(d, d.chkPTeian)
                                    d.Cancel_Button.PerformClick()
                                End Sub)
        f.tsbPrint.PerformClick()
        For i As Integer = 1 To nHari : mHari(i).nRing = 0 : Next
        Answer(Of dlgPrintList)(Sub(d)
                                    refuse(d, d.chkPSuuryou)
                                    refuse(d, d.chkPKeisan)
                                    d.Cancel_Button.PerformClick()
                                End Sub)
        f.tsbPrint.PerformClick()
        Assert.Equal(New Object() {"印刷対象は１つ以上にチェックを付けてください。", True,
                                   "全ての判定が「OK」なので修正提案のみの印刷はできません。", True,
                                   "リングの個数が0なので数量表のみの印刷はできません。", True,
                                   "リングの個数が0なので計算書のみの印刷はできません。", True}, said)
        Assert.Empty(Sections)
    End Sub

    ' The proposal starts at the first NG beam, leaving out OK beams when OK beams are not asked
    ' for; with no rings the quantities and the calculation sheet are skipped even when ticked.
    <Fact>
    Public Sub SectionsWithNothingToShowAreSkipped()
        Dim f As frmMain = Project()
        mHari(2).mRing(1).sHantei = "NG"
        mHari(2).sAllHantei = "NG"
        Preview(f, Sub(v)
                   End Sub, "chkPSuuryou", "chkPTeian", "chkPKeisan")
        Assert.Equal({3, 602, 1101}, Sections)
        Sections.Clear()
        For i As Integer = 1 To nHari : mHari(i).nRing = 0 : Next
        Preview(f, Sub(v)
                   End Sub, "chkPHyousi", "chkPSuuryou", "chkPKeisan")
        Assert.Equal({0}, Sections)
    End Sub

    ' Calc_Total counts rings per floor (floors in name order, padded to 3 characters) by the
    ' last two letters of their size: ZE/ZN/ZS, anything else as TC; sizes outside the list in
    ' slot 19; index 0 the floor total; rings with no size only in nTG; and with the
    ' classification set, rings marked 不採用 not at all.
    <Fact>
    Public Sub TotalsCountRingsByFloorAndType()
        Project()
        mHari(1).inH.sFL = "10F"
        Dim r As typeR = mHari(1).mRing(1)
        Dim sizes()() As String = {New String() {"999ZS", "300T"}, New String() {"150ZE", "150ZE", "200ZN", ""}}
        For i As Integer = 1 To 2
            mHari(i).nRing = sizes(i - 1).Length
            ReDim mHari(i).mRing(mHari(i).nRing)
            For j As Integer = 1 To mHari(i).nRing
                mHari(i).mRing(j) = r
                mHari(i).mRing(j).sDSizeNS = sizes(i - 1)(j - 1)
            Next
        Next
        mHari(2).mRing(2).fFusaiyou = True
        Calc_Total(1)
        With mTotal
            Assert.Equal({"3F", "10F"}, {.mKai(1).sKai, .mKai(2).sKai})
            Assert.Equal({2S, 2S, 1S, 0S}, {.mKai(1).ZE(0), .mKai(1).ZE(3), .mKai(1).ZN(5), .mKai(1).ZS(0)})
            Assert.Equal({1S, 1S, 1S, 0S}, {.mKai(2).ZS(19), .mKai(2).TC(9), .mKai(2).TC(0), .mKai(2).ZE(0)})
            Assert.Equal(1S, .nTG)
        End With
        mMuhokyou.fSetMuhokyou = True
        Calc_Total(1)
        mMuhokyou.fSetMuhokyou = False
        Assert.Equal(1S, mTotal.mKai(1).ZE(3))
    End Sub

End Class
