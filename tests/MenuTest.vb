Public Class MenuTest
    Inherits Clean
    <Fact> Sub StartReadsOptionsAndRecentFilesAndToggleIsKept()
        File.WriteAllLines(Opt, {"0", "1"})
        File.WriteAllLines(Use, {"/a.mat", "/b.mat"})
        Dim M As New Bars3NLMenu
        M.Show()
        Assert.False(M.MenuItem2.Checked)
        Assert.True(M.MenuItem3.Checked)
        Assert.Equal("2: /b.mat", M.UseFileA2.Text)
        Assert.False(M.UseFileA3.Enabled)
        M.MenuItem2.PerformClick()
        M.MenuItem3.PerformClick()
        M.Close()
        M = New Bars3NLMenu
        M.Show()
        Assert.True(M.MenuItem2.Checked)
        Assert.False(M.MenuItem3.Checked)
        M.Close()
    End Sub

    <Fact> Sub EndAndRecentFileWarnOfUnsavedData()
        KdataChange = 1
        Dim M As New Bars3NLMenu
        Assert.Equal(1, Msgs(Sub() M.MenuEnd.PerformClick()))
        Assert.Equal(1, Msgs(Sub() M.UseFileA1.PerformClick()))
    End Sub
End Class
