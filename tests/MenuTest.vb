Public Class MenuTest
    Inherits Clean
    <Fact> Sub StartReadsOptionsAndRecentFilesAndToggleIsKept()
        File.WriteAllLines(Opt, {"0", "1"})
        File.WriteAllLines(Use, {"/a.mat", "/b.mat"})
        Dim M As New Bars3NLMenu
        M.Show()
        Assert.False(M.MenuBackup.Checked)
        Assert.True(M.MenuMultiColor.Checked)
        Assert.Equal("2: /b.mat", M.UseFileA2.Text)
        Assert.False(M.UseFileA3.Enabled)
        M.MenuBackup.PerformClick()
        M.MenuMultiColor.PerformClick()
        M.Close()
        M = New Bars3NLMenu
        M.Show()
        Assert.True(M.MenuBackup.Checked)
        Assert.False(M.MenuMultiColor.Checked)
        M.Close()
    End Sub

    <Fact> Sub EndAndRecentFileWarnOfUnsavedData()
        KdataChange = 1
        Dim M As New Bars3NLMenu
        Assert.Equal(1, Msgs(Sub() M.MenuEnd.PerformClick()))
        Assert.Equal(1, Msgs(Sub() M.UseFileA1.PerformClick()))
    End Sub
End Class
