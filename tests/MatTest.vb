Public Class MatTest
    Inherits Clean
    ReadOnly F As String = Path.Combine(Path.GetTempPath, "b3nl.mat")

    Function Dat6(ByVal M As Bars3NLMenu, ByVal Item As MenuItem, ByVal Name As String) As Integer
        Item.PerformClick()
        Dim D = Opened(Of Bars3NLDat6)()
        D.TextBox1.Text = Name
        Return Msgs(Sub() D.Button2.PerformClick())
    End Function

    <Fact> Sub SaveWithBackupThenReopenFromRecentFiles()
        Dim M As New Bars3NLMenu
        M.Show()
        File.Delete(F)
        File.Delete(F + ".bak")
        Nmat = 2
        MatD = New Double(2, 9) {}
        MatD(1, 1) = 0.3 : MatD(1, 2) = 0.001 : MatD(1, 3) = 200 : MatD(1, 4) = 0.011 : MatD(1, 5) = 300
        MatD(2, 1) = 0.2 : MatD(2, 2) = 0.002 : MatD(2, 3) = 20
        KdataBackup = 0
        Dat6(M, M.MenuFile2, F)
        Dat6(M, M.MenuFile2, F)
        Assert.False(File.Exists(F + ".bak"))
        KdataBackup = 1
        Dat6(M, M.MenuFile2, F)
        Assert.True(File.Exists(F + ".bak"))
        Assert.Equal(1, KnewUFileA)
        Assert.Equal({"2", "0.3,0.001,200,0.011,300", "0.2,0.002,20"}, File.ReadAllLines(F))
        Nmat = 0
        M = New Bars3NLMenu
        M.Show()
        Assert.Equal("1: " + F, M.UseFileA1.Text)
        M.UseFileA1.PerformClick()
        KdataChange = 1
        Opened(Of Bars3NLDat6).Button2.PerformClick()
        Assert.Equal(2, Nmat)
        Assert.Equal(300, MatD(1, 5))
        Assert.Equal(0, MatD(2, 4))
        Assert.Equal(F, Fmat)
        Assert.Equal(0, KdataChange)
    End Sub

    <Fact> Sub RecentFilesNewestFirstNoRepeatsSixAtMost()
        Dim M As New Bars3NLMenu
        M.Show()
        Nmat = 0
        For Each c In "abcdefgc"
            Dat6(M, M.MenuFile2, Path.Combine(Path.GetTempPath, c + ".mat"))
        Next
        Assert.Equal("cgfedb", String.Concat(File.ReadAllLines(Use).Select(Function(x) Path.GetFileNameWithoutExtension(x))))
    End Sub

    <Fact> Sub EmptyOrMissingNameGetsMessage()
        Dim M As New Bars3NLMenu
        M.Show()
        Nmat = 5
        Assert.Equal(1, Dat6(M, M.MenuFile2, ""))
        Assert.Equal(1, Dat6(M, M.MenuFile0, F + ".none"))
        Assert.Equal(5, Nmat)
        Assert.False(Opened(Of Bars3NLDat6).IsDisposed)
    End Sub

    <Fact> Sub GridStoresRowsAndRefusesNonNumbers()
        Nmat = 1
        MatD = New Double(1, 9) {}
        MatD(1, 3) = 200
        Dim M As New Bars3NLMenu
        M.MenuFile1.PerformClick()
        Dim D = Opened(Of Bars3NLDat1)()
        Dim G = D.DataGridView1
        Assert.Equal("200", CStr(G.Rows(0).Cells(2).Value))
        G.Rows.Add(0.2, 0.002, 20)
        G.Rows(0).Cells(2).Value = "x"
        Assert.Equal(1, Msgs(Sub() D.Button1.PerformClick()))
        Assert.Equal(1, Nmat)
        G.Rows(0).Cells(2).Value = "250"
        D.Button1.PerformClick()
        Assert.Equal(2, Nmat)
        Assert.Equal(250, MatD(1, 3))
        Assert.Equal(20, MatD(2, 3))
        Assert.Equal(1, KdataChange)
    End Sub
End Class
