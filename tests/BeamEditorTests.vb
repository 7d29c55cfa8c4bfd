' The beam editor (frmInpHari) through the main window: add, edit, check, ring detail, and the
' check rules it rests on.
Public Class BeamEditorTests
    Implements IDisposable

    ' Each test leaves the beam list as it found it, for the tests that start on an empty one.
    Private ReadOnly keepN As Short = nHari

    Public Sub Dispose() Implements IDisposable.Dispose
        nHari = keepN
        Main().dgvHari.RowCount = nHari
        If nHari > 0 Then Main().Show_Hari(True)
    End Sub

    ' Opens the editor with open() (the main window drops it undisposed, and Mono's finalizer
    ' then fails at unload, so the test disposes it) and lets act fill and close it.
    Private Shared Sub Editor(ByVal open As Action, ByVal act As Action(Of frmInpHari))
        Dim ed As frmInpHari = Nothing
        Answer(Of frmInpHari)(Sub(f)
                                  ed = f
                                  act(f)
                              End Sub)
        open()
        ed.Dispose()
    End Sub

    ' Adds a beam from the toolbar's add button.
    Private Shared Sub AddBeam(ByVal act As Action(Of frmInpHari))
        If nHari = 0 Then OkTekiyou()
        Editor(AddressOf Main().tsbHariAdd.PerformClick, act)
    End Sub

    ' Enters a beam as a user does: size through the 選択 InputBox, span, direct w, rings as
    ' {孔径, Lp, E} added with リング追加.
    Private Shared Sub Fill(ByVal f As frmInpHari, ByVal size As String, ByVal w As Decimal, ByVal rings As String()())
        AnswerForm(Function(x) x.Text = "梁サイズ",
                   Sub(x)
                       x.Controls.OfType(Of TextBox)().First().Text = size
                       x.Controls.OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
                   End Sub)
        f.btnSelM.PerformClick()
        f.nudSpanL.Value = 6000
        f.chkW0.Checked = True
        f.nudW.Value = w
        For Each r In rings
            f.btnAddRing.PerformClick()
            Dim cols() As Integer = {1, 2, 4}
            For c As Integer = 0 To 2
                f.dgvRing.Rows(f.dgvRing.RowCount - 1).Cells(cols(c)).Value = r(c)
            Next
        Next
    End Sub

    Private Shared Sub Click(ByVal g As DataGridView, ByVal row As Integer)
        g.CurrentCell = g.Rows(row).Cells(0)
        Raise(g, "OnCellClick", New DataGridViewCellEventArgs(0, row))
    End Sub

    <Fact>
    Public Sub AddBeamChecksEachRingAndListsItWithZones()
        Dim m As frmMain = Main()
        Dim verdicts As String() = Nothing
        Dim floorLoad As String = Nothing
        AddBeam(Sub(f)
                    Fill(f, "H-400x200x8x13", 30, {New String() {"200", "1500", "200"}, New String() {"250", "1500", "200"}})
                    f.txtSign.Text = "G-ADD"
                    floorLoad = f.nudW1_1.Value & " " & f.nudW1_2.Value
                    f.nudW1_1.Value = 5000
                    f.btnConsider.PerformClick()
                    floorLoad &= " " & f.lblW1.Text
                    verdicts = f.dgvRing.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(8).Value)).ToArray()
                    f.OK_Button.PerformClick()
                End Sub)
        ' Floor load and width show in N/㎡ and mm and are kept in kN/㎡ and m: w1 = 5 x 3.
        Assert.Equal("10000 3000 15.0", floorLoad)
        Assert.Equal(5.0, mHari(nHari).inH.dW1_Yukakajyuu)
        ' The 250 ring does not fit a 400 deep beam; the first ring does. Each keeps its own verdict.
        Assert.Equal("OK", verdicts(0))
        Assert.Contains("NG", verdicts(1))
        With mHari(nHari)
            Assert.Equal("G-ADD", .inH.sSign)
            Assert.Equal("H-400x200x8x13", .inH.sMHariSize)
            Assert.Equal(0.4, .D)
            Assert.Equal(30.0, .Long_w)
            Assert.Equal(2, .nRing)
            Assert.Equal(3.0, .mRing(2).Lh)
            Assert.Equal("NG", .sAllHantei)
            Assert.Equal(0, .mZone(13).nNG)     '200ZE
            Assert.Equal(1, .mZone(19).nNG)     '250ZE
        End With
        Assert.Equal("G-ADD", m.dgvHari.Rows(nHari - 1).Cells(2).Value)
        Assert.Equal(2, m.dgvHRing.RowCount)
        Assert.Equal("OK", m.dgvHRing.Rows(0).Cells(7).Value)
    End Sub

    <Fact>
    Public Sub EditBeamDeleteRingThenCancelRestoresItAndAnEditedOkMarksTheProject()
        Dim m As frmMain = Main()
        AddBeam(Sub(f)
                    Fill(f, "H-400x200x8x13", 30, {New String() {"200", "1500", "200"}, New String() {"175", "1500", "200"}})
                    f.OK_Button.PerformClick()
                End Sub)
        Dim n As Integer = nHari
        Dim rowsInEditor, ringsAfterDelete As Integer
        m.dgvHari.Rows(n - 1).Selected = True
        m_Doc.fEdit = False
        Editor(Sub() Raise(m.dgvHari, "OnDoubleClick"),
               Sub(f)
                   rowsInEditor = f.dgvRing.RowCount
                   Click(f.dgvRing, 0)
                   f.btnDelRing.PerformClick()
                   ringsAfterDelete = iH.nRing
                   f.Cancel_Button.PerformClick()
               End Sub)
        Assert.Equal(2, rowsInEditor)
        Assert.Equal(1, ringsAfterDelete)
        Assert.Equal(n, nHari)
        Assert.Equal(2, mHari(n).nRing)
        Assert.Equal(1.5, mHari(n).mRing(1).Lh)
        Assert.Equal(0, mHari(n).mZone(13).nNG)
        Assert.False(m_Doc.fEdit)
        Editor(Sub() Raise(m.dgvHari, "OnDoubleClick"),
               Sub(f)
                   f.txtSign.Text = "G2X"
                   f.OK_Button.PerformClick()
               End Sub)
        Assert.Equal("G2X", mHari(n).inH.sSign)
        Assert.True(m_Doc.fEdit)
    End Sub

    <Fact>
    Public Sub IncompleteRingRowShowsItsMessageAndKeepsTheEditorOpen()
        Dim msg As String = ""
        Dim stillOpen As Boolean
        Dim n As Integer = nHari
        AddBeam(Sub(f)
                    f.btnAddRing.PerformClick()
                    f.dgvRing.Rows(0).Cells(1).Value = "200"
                    AnswerMessage(DialogResult.OK, Sub(x) msg = MessageText(x))
                    f.OK_Button.PerformClick()
                    stillOpen = f.Visible
                    f.Cancel_Button.PerformClick()
                End Sub)
        Assert.Contains("1行", msg)
        Assert.Contains("リング情報が未入力です。", msg)
        Assert.True(stillOpen)
        Assert.Equal(n, nHari)
    End Sub

    <Fact>
    Public Sub RingDetailListsTheRingsAndShowsTheCurrentOne()
        Dim items As String() = Nothing
        Dim checkedItems As Integer = -1
        Dim shown As String = ""
        AddBeam(Sub(f)
                    Fill(f, "H-400x200x8x13", 30, {New String() {"200", "1500", "200"}, New String() {"150", "1500", "200"}})
                    f.btnConsider.PerformClick()
                    f.dgvRing.ClearSelection()
                    f.dgvRing.CurrentCell = f.dgvRing.Rows(1).Cells(0)
                    Answer(Of frmShowRing)(Sub(d)
                                               items = d.clstRingNo.Items.Cast(Of Object).Select(Function(o) CStr(o)).ToArray()
                                               checkedItems = d.clstRingNo.CheckedItems.Count
                                               shown = d.lblRingNo.Text
                                               d.OK_Button.PerformClick()
                                           End Sub)
                    f.btnRingDetail.PerformClick()
                    f.Cancel_Button.PerformClick()
                End Sub)
        Assert.Equal({"1", "2"}, items)
        Assert.Equal(1, checkedItems)
        Assert.Equal("2", shown)
    End Sub

    ' A ring outside the tables (適用外) keeps the diameter typed for it, check after check.
    <Fact>
    Public Sub RingOutsideTheTablesKeepsItsDiameter()
        Dim d As New List(Of Double)
        AddBeam(Sub(f)
                    Fill(f, "H-600x200x11x17", 30, {New String() {"200", "1500", "200"}})
                    f.dgvRing.Rows(0).Cells(1).Value = "適用外"
                    f.dgvRing.Rows(0).Cells(30).Value = "500"
                    f.btnConsider.PerformClick() : d.Add(iH.mRing(1).d)
                    f.btnConsider.PerformClick() : d.Add(iH.mRing(1).d)
                    f.Cancel_Button.PerformClick()
                End Sub)
        Assert.Equal({0.5, 0.5}, d)
    End Sub

    ' A special-order ring picked by a double-click on 孔径 fails its thickness (RT_NG) on a
    ' web inside the ring's range but outside every hole stage's range.
    <Fact>
    Public Sub SpecialRingOffItsStageWebRangeFailsItsThickness()
        Dim verdict As String = Nothing
        mKankyou.nOptionON = 1
        mTokuList.n = 1 : ReDim mTokuList.mTList(1)
        With mTokuList.mTList(1)
            .sKeiT = "300T" : .sEda = "1" : .dKei = 300 : .dOutSize = 420 : .dRing_Fw = 325
            .dRing1_t = 19 : .dRing1_w = 60 : .dRing1_wt_min = 6 : .dRing1_wt_max = 25
            .dDan1_Kei = 300 : .dDan1_wt_min = 6 : .dDan1_wt_max = 9
            .dDan2_Kei = 300 : .dDan2_wt_min = 6 : .dDan2_wt_max = 9
        End With
        Try
            AddBeam(Sub(f)
                        Fill(f, "H-600x200x11x17", 30, {New String() {"200", "1500", "200"}})
                        Answer(Of dlgSetT)(Sub(d)
                                               d.lstT.SelectedItem = "300T1"
                                               d.OK_Button.PerformClick()
                                           End Sub)
                        Raise(f.dgvRing, "OnCellDoubleClick", New DataGridViewCellEventArgs(1, 0))
                        f.btnConsider.PerformClick()
                        verdict = CStr(f.dgvRing.Rows(0).Cells(8).Value)
                        f.Cancel_Button.PerformClick()
                    End Sub)
        Finally
            mTokuList.n = 0 : mKankyou.nOptionON = 0
        End Try
        Assert.Contains("RT_NG", verdict)
    End Sub

    ' 種別/接合部/元端部 give the joint number whose name Get_sSetugou gives, and the clear span
    ' L0 drops half the end width at a column end (柱) but nothing at a pinned beam end.
    <Fact>
    Public Sub JointChoiceGivesTheNamedJointAndItsClearSpan()
        Dim got As New List(Of String)
        AddBeam(Sub(f)
                    f.nudSpanL.Value = 6000 : f.nudL1.Value = 400 : f.nudL2.Value = 400
                    f.cmbSyubetu.SelectedIndex = 0 : f.cmbSetugou.SelectedIndex = 2          '大梁 ピン-剛
                    f.cmbLTan.SelectedIndex = 1 : f.cmbRTan.SelectedIndex = 1                '[柱] … [梁]
                    got.Add(iH.inH.nSetugou & " " & iH.inH.sSetugou & " " & f.lblL0.Text)
                    f.cmbSyubetu.SelectedIndex = 1                                          '小梁 → ピン-ピン [梁][梁]
                    got.Add(iH.inH.nSetugou & " " & iH.inH.sSetugou & " " & f.lblL0.Text)
                    f.cmbSyubetu.SelectedIndex = 2 : f.cmbLTan.SelectedIndex = 1             '片持ち（左支持）[梁]
                    got.Add(iH.inH.nSetugou & " " & iH.inH.sSetugou & " " & f.cmbRTan.Enabled)
                    f.Cancel_Button.PerformClick()
                End Sub)
        Assert.Equal({"11 [柱]ピン-剛[梁] L0=5,600.0", "12 [梁]ピン-ピン[梁] L0=6,000.0", "17 片持ち（左支持）[梁] False"}, got)
    End Sub

    ' The ring check of a beam (as Calc_AllHari runs it for each beam) takes the axial-force
    ' stress from that beam's section, not from whichever beam iH last held.
    <Fact>
    Public Sub EveryBeamIsCheckedOnItsOwnSection()
        Dim a, b As typeH
        AddBeam(Sub(f)
                    Fill(f, "H-400x200x8x13", 100, {New String() {"200", "1500", "200"}})
                    f.chkJikuForce.Checked = True
                    f.nudJikuForce.Value = 500
                    f.OK_Button.PerformClick()
                    a = mHari(nHari)
                End Sub)
        AddBeam(Sub(f)
                    Fill(f, "H-600x200x11x17", 30, {New String() {"200", "1500", "300"}})
                    f.OK_Button.PerformClick()
                    b = mHari(nHari)
                End Sub)
        Dim keep As typeH = iH
        Try
            Dim run = Function(current As typeH) As String
                          iH = current
                          Dim t As typeH = a
                          t.mRing = CType(a.mRing.Clone(), typeR())
                          Check_Ring(t, t.mRing(1))
                          Return t.inH.dTotalStress_01 & " " & t.mRing(1).sHantei
                      End Function
            Assert.Equal(run(a), run(b))
        Finally
            iH = keep
        End Try
    End Sub

    ' A left-end offset NG (too many rings within the plastic length) reaches the ring's verdict
    ' whether or not the right end has its plastic zone.
    <Fact>
    Public Sub LeftEndOffsetNgReachesTheVerdictWithTheRightEndOff()
        Dim t As typeH
        t.D = 0.4 : t.iL0 = 5.6
        t.inH.iLS = 6000 : t.inH.iLL1 = 400 : t.inH.iLL2 = 400
        t.nRing = 3 : ReDim t.mRing(3)
        For Each right As Short In {0S, 1S}
            t.inH.nchkRNotSosei = right
            For k = 1 To 3
                t.mRing(k).Lh = 0.2 + 0.2 * k : t.mRing(k).d = 0.1 : t.mRing(k).sHantei = "OK"
            Next
            Check_LHK_P(t)
            Assert.All(t.mRing.Skip(1), Sub(r) Assert.Equal("LHK_NG", r.sHantei))
        Next
    End Sub

    ' An end section set over any length, even under half a millimetre, counts when its depth
    ' differs from the middle (the sign of IsDiffH marks the zone note in the main list).
    <Fact>
    Public Sub EndSectionOfAnyLengthCountsForTheDepthDifference()
        Dim t As typeH
        t.D = 0.4 : t.L_D = 0.5 : t.R_D = 0.5
        t.inH.nchkLTan = 1 : t.inH.iL5 = 0.4
        Assert.True(IsDiffH(t) < 0)
        t.inH.nchkLTan = 0 : t.inH.nchkRTan = 1 : t.inH.iL6 = 0.4
        Assert.True(IsDiffH(t) < 0)
    End Sub

End Class
