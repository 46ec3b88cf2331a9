Public Class PostTest
    Inherits Clean

    Shared Function Post(ByVal Kind As Integer) As Bars3NLPost
        Dim M As New Bars3NLMenu
        Call {M.MenuDisp, M.MenuStDraw, M.MenuRound, M.MenuMainValue}(Kind - 1).PerformClick()
        Return Opened(Of Bars3NLPost)()
    End Function

    Shared Function Pixels(ByVal Kind As Integer, ByVal C As Color) As Integer
        Dim P = Post(Kind), B As New Bitmap(P.Width, P.Height), n = 0
        P.DrawToBitmap(B, New Rectangle(0, 0, B.Width, B.Height))
        For x = 0 To B.Width - 1
            For y = 0 To B.Height - 1
                If B.GetPixel(x, y).ToArgb = C.ToArgb Then n += 1
            Next
        Next
        Return n
    End Function

    <Fact> Sub MainValuesNameMemberAndNode()
        CalcTest.Bar()
        Nketa = 3
        Dim t = Post(4).TextBox1.Text
        Assert.Contains("最大|dx|（節点） 0.600（2）", t)
        Assert.Contains("最大引張力（部材） 250.000（1）", t)
        Assert.Contains("最大|σ|（部材） 250.000（1）", t)
    End Sub

    <Fact> Sub RoundingFollowsNketa()
        CalcTest.Bar()
        Nketa = 3
        Dim P = Post(3)
        Assert.Contains("2 0.600 0.000", P.TextBox1.Text)
        P.NumericUpDown1.Value = 1
        Assert.Contains("2 0.6 0.0", P.TextBox1.Text)
        Assert.Equal(1, Nketa)
    End Sub

    <Fact> Sub DrawingsUseTheirColours()
        CalcTest.Cantilever()
        MultiColor = 1
        Assert.True(Pixels(1, Color.Red) > 0)
        Assert.True(Pixels(1, Color.Gray) > 0)
        MultiColor = 0
        Assert.Equal(0, Pixels(1, Color.Red))
        Assert.True(Pixels(2, Color.Red) > 0)
        Assert.Equal(0, Pixels(2, Color.Blue))
    End Sub

    <Fact> Sub BeforeAnalysisSaysSoAndCloses()
        Kcalc = 0
        Dim Live = Function() Application.OpenForms.OfType(Of Bars3NLPost).Count(Function(f) Not f.IsDisposed)
        Dim n = Live()
        Assert.Equal(1, Msgs(Sub() Call New Bars3NLMenu().MenuMainValue.PerformClick()))
        Assert.Equal(n, Live())
    End Sub
End Class
