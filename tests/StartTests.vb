Public Class StartTests

    ' The start path of frmMain_Load (Get_DBPath, Load_Ini, Check_Login, the [LIST] read,
    ' LoadForceTables) on the shipped data, in the default instance that modules write to.
    <Fact>
    Public Sub MainWindowStartsOnShippedData()
        Dim f As frmMain = Main()
        Assert.True(File.Exists(sEG_RING300_Name))
        Assert.True(File.Exists(sSummary_xltx_FullPath))
        Assert.Equal(0, mMuhokyou.fLogin)
        Assert.False(f.tsmLogout.Visible)
        Assert.Equal("100ZE", sKatasiki(1))
        Assert.Equal("600ZS", sKatasiki(39))
        Assert.Equal(325.0, mDefF.F_DefF(1))
        Assert.True(nNGList > 0)
        Assert.Equal(2, f.cmbKentou.Items.Count)
        Assert.Equal(0, f.dgvHari.RowCount)
        Assert.StartsWith("新規", f.Text)
    End Sub

End Class
