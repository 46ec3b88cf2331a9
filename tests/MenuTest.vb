Public Class MenuTest
    <Fact> Sub StartReadsOptionsAndRecentFilesAndToggleIsKept()
        Dim U = Path.Combine(Application.StartupPath, "Bars3NLUse.txt")
        File.WriteAllLines(Opt, {"0", "1"})
        File.WriteAllLines(U, {"/a.mat", "/b.mat"})
        Try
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
        Finally
            File.Delete(Opt)
            File.Delete(U)
        End Try
    End Sub

    <Fact> Sub EndWarnsOfUnsavedData()
        KdataChange = 1
        Assert.Equal(1, Msgs(Sub() Call New Bars3NLMenu().MenuEnd.PerformClick()))
        KdataChange = 0
    End Sub
End Class
