Imports System.Reflection

' Settings, options, login and help dialogs, opened from the main window as its menus and
' buttons open them. Each test puts back what it changed, since all share one main window.
Public Class SettingsTests
    Implements IDisposable

    Const NP As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic

    ' Dialogs the program leaves undisposed are finalized here, and the main window's paint
    ' buffers (the progress bar's, after a recalculation) are freed, while the display is still
    ' open: Mono's control finalizer fails once it is gone.
    Public Sub Dispose() Implements IDisposable.Dispose
        GC.Collect()
        GC.WaitForPendingFinalizers()
        FreeBuffers(Main())
    End Sub

    ' One beam as Hari_Add makes it (without the beam editor), with a mark that Calc_AllHari
    ' overwrites, so a recalculation can be seen.
    Private Shared Function WithBeam() As frmMain
        Dim f As frmMain = Main()
        nHari = 1
        ReDim mHari(1)
        mHari(1).inH = mInp.inH
        mHari(1).inH.dEntyokuHari_G = mTeki.dEntyokuHariG
        ReDim mHari(1).mRing(0)
        ReDim mHari(1).mZone(39)
        nowHari = 1
        Calc_AllHari("")
        f.Show_Hari(True)
        mHari(1).sAllHantei = "x"
        Return f
    End Function

    Private Shared Sub NoBeams(ByVal f As frmMain)
        nHari = 0
        f.Show_Hari(True)
        f.dgvHari.RowCount = 0
        m_Doc.fEdit = False
    End Sub

    ' Closing and starting again, as far as the settings go: Save_ini at close, Load_Ini at start
    ' into cleared applicability and special-order settings.
    Private Shared Sub Restart(ByVal f As frmMain)
        Save_ini(f)
        mTeki = Nothing
        mDefToku = Nothing
        Load_Ini()
    End Sub

    ' Control.ModifierKeys on Mono's X11 driver reads this key table.
    Private Shared Sub HoldCtrl(ByVal down As Boolean)
        Dim kb As Object = GetType(Form).Assembly.GetType("System.Windows.Forms.XplatUIX11") _
            .GetField("Keyboard", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing)
        Dim table As Byte() = kb.GetType().GetField("key_state_table", NP).GetValue(kb)
        table(&H11) = If(down, CByte(&H80), CByte(0))
    End Sub

    <Fact>
    Public Sub TekiyouOkRecalculatesAndIsKeptCancelIsNot()
        Dim f As frmMain = WithBeam()
        Try
            Answer(Of dlgTekiyou)(Sub(d)
                                      d.nudWarimasiMp.Value = 1.3D
                                      d.OK_Button.PerformClick()
                                  End Sub)
            f.tsbTekiyou.PerformClick()
            Assert.Equal(1.3, mTeki.dWarimasiMp)
            Assert.Equal("-", mHari(1).sAllHantei)
            Assert.True(m_Doc.fEdit)
            Restart(f)
            Assert.Equal(1.3, mTeki.dWarimasiMp)

            mHari(1).sAllHantei = "x"
            Answer(Of dlgTekiyou)(Sub(d)
                                      d.nudWarimasiMp.Value = 1.5D
                                      d.Cancel_Button.PerformClick()
                                  End Sub)
            f.tsmTekiyou.PerformClick()
            Assert.Equal(1.3, mTeki.dWarimasiMp)
            Assert.Equal("x", mHari(1).sAllHantei)
        Finally
            mTeki.dWarimasiMp = 1
            NoBeams(f)
        End Try
    End Sub

    ' Enter on "デフォルトに戻す" restores the defaults, as a click does.
    <Fact>
    Public Sub TekiyouEnterOnDefaultButtonRestoresDefaults()
        Dim f As frmMain = Main()
        Dim after As Decimal
        Answer(Of dlgTekiyou)(Sub(d)
                                  d.nudWarimasiMp.Value = 1.5D
                                  Raise(d.btnDefault, "OnKeyDown", New KeyEventArgs(Keys.Enter))
                                  after = d.nudWarimasiMp.Value
                                  d.Cancel_Button.PerformClick()
                              End Sub)
        f.tsbTekiyou.PerformClick()
        Assert.Equal(1D, after)
    End Sub

    ' Closing the window with beams listed: Mono's grid clears its selection while the window is
    ' disposed, which must not redraw the list (the settings are saved after that).
    <Fact>
    Public Sub WindowWithBeamsDisposesCleanly()
        Dim f As frmMain = WithBeam()
        Dim w As New frmMain
        mHari(1).nRing = 1
        ReDim mHari(1).mRing(1)
        Try
            w.CreateControl()
            Assert.NotEqual(IntPtr.Zero, w.dgvHari.Handle)
            w.Show_Hari(True)
            Assert.Equal(1, w.dgvHari.SelectedRows.Count)
            w.Dispose()
            Assert.True(w.IsDisposed)
        Finally
            NoBeams(f)
        End Try
    End Sub

    ' The whole-building vertical seismic settings show only after a login (state set here as a
    ' passed check leaves it) and reach every beam; without the login the calculation ignores them.
    <Fact>
    Public Sub VerticalSeismicBehindLoginReachesBeams()
        Dim f As frmMain = WithBeam()
        Dim shown As Boolean
        mMuhokyou.fLogin = -1
        Try
            Answer(Of dlgTekiyou)(Sub(d)
                                      shown = d.pnlLogin.Visible
                                      d.chkEntyokuHari.Checked = True
                                      d.nudEntyokuHariG.Value = 0.5D
                                      d.OK_Button.PerformClick()
                                  End Sub)
            f.tsbTekiyou.PerformClick()
            Assert.True(shown)
            Assert.Equal(1, mTeki.nchkEntyokuHari)
            Assert.Equal(0.5, mHari(1).inH.dEntyokuHari_G)
            Assert.Equal(0, Is_EntyokuHari("G"))
            ' A change of the coefficient alone also recalculates and marks the project.
            m_Doc.fEdit = False : mHari(1).sAllHantei = "x"
            Answer(Of dlgTekiyou)(Sub(d)
                                      d.nudEntyokuHariG.Value = 0.6D
                                      d.OK_Button.PerformClick()
                                  End Sub)
            f.tsbTekiyou.PerformClick()
            Assert.True(m_Doc.fEdit)
            Assert.Equal("-", mHari(1).sAllHantei)
            mMuhokyou.fLogin = 0
            Assert.Equal(-1, Is_EntyokuHari("G"))
            Answer(Of dlgTekiyou)(Sub(d)
                                      shown = d.pnlLogin.Visible
                                      d.Cancel_Button.PerformClick()
                                  End Sub)
            f.tsbTekiyou.PerformClick()
            Assert.False(shown)
        Finally
            mMuhokyou.fLogin = 0
            mTeki.nchkEntyokuHari = 0
            mTeki.dEntyokuHariG = 0.2
            NoBeams(f)
        End Try
    End Sub

    <Fact>
    Public Sub KankyouOkShowsKapMenuRecalculatesAndIsKept()
        Dim f As frmMain = WithBeam()
        Try
            ' OK with nothing changed counts as Cancel: no recalculation.
            Answer(Of dlgKankyou)(Sub(d) d.OK_Button.PerformClick())
            f.tsmKankyou.PerformClick()
            Assert.Equal("x", mHari(1).sAllHantei)

            Answer(Of dlgKankyou)(Sub(d)
                                      d.chkKAP.Checked = True
                                      d.OK_Button.PerformClick()
                                  End Sub)
            f.tsmKankyou.PerformClick()
            Assert.Equal(1, mKankyou.nchkKAP)
            Assert.True(f.tsmKAP.Available)
            Assert.Equal("-", mHari(1).sAllHantei)
            Restart(f)
            Assert.Equal(1, mKankyou.nchkKAP)

            Answer(Of dlgKankyou)(Sub(d)
                                      d.chkKAP.Checked = False
                                      d.Cancel_Button.PerformClick()
                                  End Sub)
            f.tsmKankyou.PerformClick()
            Assert.Equal(1, mKankyou.nchkKAP)
        Finally
            mKankyou.nchkKAP = 0
            f.Set_Btn()
            NoBeams(f)
        End Try
    End Sub

    ' dlgKankyou's logo (right button) opens dlgOption; its ring F choice is recalculated and
    ' kept in [OPTION] RINGF.
    <Fact>
    Public Sub OptionRingFRecalculatesAndIsKept()
        Dim f As frmMain = WithBeam()
        Try
            Answer(Of dlgKankyou)(Sub(d)
                                      Answer(Of dlgOption)(Sub(o)
                                                               o.cmbRingF.SelectedIndex = 2
                                                               o.OK_Button.PerformClick()
                                                           End Sub)
                                      Raise(d.picLogo, "OnMouseDown", New MouseEventArgs(MouseButtons.Right, 1, 0, 0, 0))
                                      d.Cancel_Button.PerformClick()
                                  End Sub)
            f.tsmKankyou.PerformClick()
            Assert.Equal(2, mKankyou.nOptionRingF)
            Assert.Equal("-", mHari(1).sAllHantei)
            Load_Ini()
            Assert.Equal(2, mKankyou.nOptionRingF)
        Finally
            mKankyou.nOptionRingF = 0
            WritePrivateProfileString("OPTION", "RINGF", "0", sInifileName)
            NoBeams(f)
        End Try
    End Sub

    ' Both password boxes check for an empty entry and a wrong one, and clear a wrong one.
    <Fact>
    Public Sub RegionPasswordsAreCheckedAndTheRightOneOpensTheRegionForm()
        Dim f As frmMain = Main()
        Dim box(0) As String
        f.txtPassword.Text = ""
        AnswerMessage(DialogResult.OK, Sub(m) box(0) = MessageText(m))
        f.tsbRegion.PerformClick()
        Assert.Equal("パスワードを入力してください。", box(0))

        f.txtPassword.Text = "egrin"
        AnswerMessage(DialogResult.OK, Sub(m) box(0) = MessageText(m))
        f.tsbRegion.PerformClick()
        Assert.Equal("パスワードが間違っています。", box(0))
        Assert.Equal("", f.txtPassword.Text)

        f.txtPassword.Text = "egring"
        f.tsbRegion.PerformClick()
        Dim r As frmRegion = Application.OpenForms.OfType(Of frmRegion)().Single()
        Assert.Equal(6, r.dgvRegion.RowCount)
        r.Close()

        Answer(Of dlgKankyou)(Sub(d)
                                  d.PasswordTextBox.Text = "x"
                                  AnswerMessage(DialogResult.OK, Sub(m) box(0) = MessageText(m))
                                  d.btnSet.PerformClick()
                                  d.Cancel_Button.PerformClick()
                              End Sub)
        f.tsmKankyou.PerformClick()
        Assert.Equal("パスワードが間違っています。", box(0))
        Assert.Empty(Application.OpenForms.OfType(Of frmRegion)())
    End Sub

    ' Behind the login (state set as a passed check leaves it): the type chosen per sign reaches
    ' the beams, is kept in [M_KUBUN], and the reset item clears the classification.
    <Fact>
    Public Sub ClassificationSetsBeamTypeAndResetClearsIt()
        Dim f As frmMain = WithBeam()
        Dim box(0) As String
        Dim zones, noArrow As Boolean
        mMuhokyou.fLogin = -1
        Try
            Answer(Of dlgMuhokyou)(Sub(d)
                                       Answer(Of dlg123)(Sub(z)
                                                             zones = True
                                                             z.btnCheckClose.PerformClick()
                                                         End Sub)
                                       d.btn123.PerformClick()
                                       noArrow = TypeOf d.dgvHokyouType.Rows(1).HeaderCell Is dgvRowHeaderCell
                                       d.nudP150.Value = 2D
                                       d.dgvMuhokyou.Rows(0).Cells(4).Value = "A"
                                       d.OK_Button.PerformClick()
                                   End Sub)
            f.tsmMuhokyou.PerformClick()
            Assert.True(zones)
            Assert.True(noArrow)
            Assert.True(mMuhokyou.fSetMuhokyou)
            Assert.Equal("A", mHari(1).inH.sHokyouType_AK)
            Assert.Equal("A", f.dgvHari.Rows(0).Cells(8).Value)
            Assert.Equal("区分設定変更(&C)", f.tsmMuhokyou.Text)
            Assert.Equal(2.0, GetPrivateProfileDbl("M_KUBUN", "P150", 0, sInifileName))

            AnswerMessage(DialogResult.Yes, Sub(m) box(0) = MessageText(m))
            f.tsmDeMuhokyou.PerformClick()
            Assert.False(mMuhokyou.fSetMuhokyou)
            Assert.Equal("区分設定(&C)", f.tsmMuhokyou.Text)
        Finally
            mMuhokyou.fLogin = 0
            mMuhokyou.fSetMuhokyou = False
            mMuhokyou.fSetFirstMuList = False
            f.tsmLogout.Visible = False : f.tsmSep1.Visible = False
            NoBeams(f)
        End Try
    End Sub

    ' A type whose joint does not match the beam's is refused with the dialog's message.
    <Fact>
    Public Sub ClassificationRefusesMismatchedType()
        Dim f As frmMain = WithBeam()
        Dim box(0) As String
        Dim stays As Boolean
        mMuhokyou.fLogin = -1
        Try
            Answer(Of dlgMuhokyou)(Sub(d)
                                       d.btnAdd.PerformClick()
                                       d.dgvHokyouType.Rows(2).Cells(1).Value = "小梁/剛-剛"
                                       d.dgvMuhokyou.Rows(0).Cells(4).Value = "B"
                                       AnswerMessage(DialogResult.OK, Sub(m) box(0) = MessageText(m))
                                       d.OK_Button.PerformClick()
                                       stays = d.Visible
                                       d.Cancel_Button.PerformClick()
                                   End Sub)
            f.tsmMuhokyou.PerformClick()
            Assert.Equal("補強タイプの整合性が不正です。", box(0))
            Assert.True(stays)
            Assert.False(mMuhokyou.fSetMuhokyou)
        Finally
            mMuhokyou.fLogin = 0
            mMuhokyou.fSetFirstMuList = False
            f.tsmLogout.Visible = False : f.tsmSep1.Visible = False
            NoBeams(f)
        End Try
    End Sub

    ' The licence check refuses: the program's message shows, the login state stays, and the
    ' classification does not open.
    <Fact>
    Public Sub LoginIsRefused()
        Dim f As frmMain = Main()
        Dim box(0) As String
        Dim opened As Boolean
        Answer(Of dlgLogin)(Sub(d)
                                d.txtSerial.Text = "EG-0001"
                                d.txtReleaseKey.Text = "1234-5678"
                                AnswerMessage(DialogResult.OK, Sub(m) box(0) = MessageText(m))
                                d.OK_Button.PerformClick()
                                opened = Application.OpenForms.OfType(Of dlgMuhokyou)().Any()
                                d.Cancel_Button.PerformClick()
                            End Sub)
        f.tsmMuhokyou.PerformClick()
        Assert.Equal("シリアル番号または解除キーが正しくありません。", box(0))
        Assert.Equal(0, mMuhokyou.fLogin)
        Assert.False(opened)
        Assert.False(mMuhokyou.fSetMuhokyou)
        Assert.False(f.tsmLogout.Available)
    End Sub

    <Fact>
    Public Sub LogoutClearsLoginAndHidesItsMenu()
        Dim f As frmMain = Main()
        Dim box(0) As String
        mMuhokyou.fLogin = -1
        f.tsmLogout.Visible = True : f.tsmSep1.Visible = True
        Try
            AnswerMessage(DialogResult.Cancel, Sub(m) box(0) = MessageText(m))
            f.tsmLogout.PerformClick()
            Assert.Equal(-1, mMuhokyou.fLogin)

            AnswerMessage(DialogResult.OK, Sub(m) box(0) = MessageText(m))
            f.tsmLogout.PerformClick()
            Assert.Equal("ログアウトします。", box(0))
            Assert.Equal(0, mMuhokyou.fLogin)
            Assert.False(f.tsmLogout.Available)
            Assert.Equal("", Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\" & sLoginSection).GetValue("ReleaseKey"))
        Finally
            mMuhokyou.fLogin = 0
            f.tsmLogout.Visible = False : f.tsmSep1.Visible = False
        End Try
    End Sub

    <Fact>
    Public Sub AddItemsShowExcelExportAndAreKept()
        Dim f As frmMain = Main()
        mKankyou.nOptionON = 1
        Try
            f.tsmOption.PerformClick()
            Assert.True(f.tsmAddItems.Available)
            Answer(Of dlgAddItems)(Sub(d)
                                       d.chkOpt_Excel.Checked = True
                                       d.OK_Button.PerformClick()
                                   End Sub)
            f.tsmAddItems.PerformClick()
            Assert.True(f.tsmExcel.Available)
            Assert.True(f.tsbExcel.Available)
            Restart(f)
            Assert.Equal(CShort(fOptMode.iON), mKankyou.fOpt_Excel)
        Finally
            mKankyou.nOptionON = 0
            mKankyou.fOpt_Excel = 0
            f.Set_Btn_Excel()
            f.tsmOption.PerformClick()
        End Try
    End Sub

    ' The special-order ring joins the project's list under its name (replacing one of the same
    ' name) and the settings are kept in [TOKU], stage 4's flag included.
    <Fact>
    Public Sub SpecialOrderRingJoinsListAndIsKept()
        Dim f As frmMain = Main()
        Dim saved As typeToku = mDefToku
        mKankyou.nOptionON = 1
        mKankyou.fOpt_Tokutyuu = -1
        Try
            f.tsmOption.PerformClick()
            Assert.True(f.tsmTokutyuu.Available)
            For Each kei As Decimal In {650D, 660D}
                Answer(Of dlgTokutyuu)(Sub(d)
                                           d.txtEda.Text = "2"
                                           d.nudKei.Value = kei
                                           d.dgvDan.Rows(3).Cells(0).Value = True
                                           d.OK_Button.PerformClick()
                                       End Sub)
                f.tsmTokutyuu.PerformClick()
            Next
            Assert.Equal(1, mTokuList.n)
            Assert.Equal("600T2", mTokuList.mTList(1).sKeiT & mTokuList.mTList(1).sEda)
            Assert.Equal(660.0, mTokuList.mTList(1).dKei)
            Assert.Equal(1, mTokuList.mTList(1).nchkDSDan4)
            Restart(f)
            Assert.Equal(660.0, mDefToku.dKei)
            Assert.Equal(1, mDefToku.nchkDSDan4)

            Answer(Of dlgTokutyuu)(Sub(d)
                                       d.nudKei.Value = 700D
                                       d.Cancel_Button.PerformClick()
                                   End Sub)
            f.tsmTokutyuu.PerformClick()
            Assert.Equal(660.0, mDefToku.dKei)
        Finally
            mDefToku = saved
            mTokuList.n = 0
            mKankyou.nOptionON = 0
            mKankyou.fOpt_Tokutyuu = 0
            m_Doc.fEdit = False
        End Try
    End Sub

    ' Ctrl + right button on the About icon opens the hidden options; frmAbout writes them and
    ' recalculates when nKentou_W2 changes. Without fCONF, nON does not survive a start.
    <Fact>
    Public Sub AboutIconOpensHiddenOptions()
        Dim f As frmMain = WithBeam()
        Try
            Answer(Of frmAbout)(Sub(a)
                                    Answer(Of dlgUraOption)(Sub(d)
                                                                d.chkOptionON.Checked = True
                                                                d.chkOptionCON.Checked = True
                                                                d.chkKentou_W2.Checked = True
                                                                d.OK_Button.PerformClick()
                                                            End Sub)
                                    HoldCtrl(True)
                                    Raise(a.picIcon, "OnMouseDown", New MouseEventArgs(MouseButtons.Right, 1, 0, 0, 0))
                                    HoldCtrl(False)
                                    a.OKButton.PerformClick()
                                End Sub)
            f.tsmAbout.PerformClick()
            Assert.Equal(1, mKankyou.nKentou_W2)
            Assert.Equal("-", mHari(1).sAllHantei)
            Assert.Equal("裏オプションON", f.tslUraOption.Text)
            Load_Ini()
            Assert.Equal(1, mKankyou.nOptionON)
            Assert.Equal(1, mKankyou.nKentou_W2)

            WritePrivateProfileString("OPTION", "fCONF", "0", sInifileName)
            Load_Ini()
            Assert.Equal(0, mKankyou.nOptionON)
        Finally
            mKankyou.nOptionON = 0 : mKankyou.fOptionCON = 0 : mKankyou.nKentou_W2 = 0
            For Each k As String In {"nON", "fCONF", "nKentou_W2"}
                WritePrivateProfileString("OPTION", k, "0", sInifileName)
            Next
            f.tslUraOption.Visible = False
            NoBeams(f)
        End Try
    End Sub

    ' Help: the terms from the menu are a viewer only (OK keeps the program running), the manual
    ' is shipped beside the exe where tsmTorisetu opens it, and About shows the version.
    <Fact>
    Public Sub HelpShowsTermsManualAndVersion()
        Dim f As frmMain = Main()
        Dim version As String = ""
        Dim caption As String = ""
        Answer(Of dlgKiyaku)(Sub(d)
                                 caption = d.Cancel_Button.Text
                                 d.Cancel_Button.PerformClick()
                             End Sub)
        f.tsmKiyaku.PerformClick()
        Assert.Equal("OK", caption)
        Assert.True(f.Visible)
        Assert.StartsWith("%PDF", File.ReadAllText(sAppPath & "Manual3.pdf"))
        Answer(Of frmAbout)(Sub(a)
                                version = a.LabelVersion.Text
                                a.OKButton.PerformClick()
                            End Sub)
        f.tsmAbout.PerformClick()
        Assert.StartsWith("ver. ", version)
    End Sub

End Class
