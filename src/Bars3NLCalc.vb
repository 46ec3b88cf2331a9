Partial Public Class Bars3NLCalc
    Inherits Form
    Friend WithEvents TextBox1 As New TextBox With {.Location = New Point(8, 8), .Width = 360}
    Friend WithEvents Button1 As New Button With {.Location = New Point(376, 6), .Text = "参照"}
    Friend WithEvents Button2 As New Button With {.Location = New Point(8, 36), .Width = 120, .Text = "計算実行"}
    Friend WithEvents TextBox2 As New TextBox With {.Location = New Point(8, 66), .Size = New Size(444, 80), .Multiline = True, .ReadOnly = True}

    Public Sub New()
        Controls.AddRange({TextBox1, Button1, Button2, TextBox2})
        ClientSize = New Size(460, 154)
        Text = "解析計算の実行"
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        Dim D As New OpenFileDialog With {.InitialDirectory = DirOpen}
        If D.ShowDialog = DialogResult.OK Then TextBox1.Text = D.FileName
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
        Dim F As String = TextBox1.Text
        If Nmat = 0 Then MsgBox("材料データがありません", , Text) : Exit Sub
        If Not File.Exists(F) Then MsgBox("ファイルがありません：" + F, , Text) : Exit Sub
        Dim s() As String = File.ReadAllLines(F)
        Dim v() As String = s(1).Split(","c)
        Dim nn = CInt(v(0)), nm = CInt(v(1))
        Dim Nd = Rows(s, 2, nn, 15), Mb = Rows(s, 2 + nn, nm, 8)
        For m = 1 To nm
            If Mb(m, 4) < 1 OrElse Mb(m, 4) > Nmat OrElse MatD(Mb(m, 4), 2) = 0 Then MsgBox("部材" & m & "の材料データがありません", , Text) : Exit Sub
        Next
        Nnode = nn
        Nmem = nm
        Node = Nd
        Memb = Mb
        Analyse()
        Dim mx = 0.0, nx = 0
        For i = 1 To Nnode
            Dim r = Math.Sqrt(Dsp(i, 1) ^ 2 + Dsp(i, 2) ^ 2 + Dsp(i, 3) ^ 2)
            If r >= mx Then mx = r : nx = i
        Next
        TextBox2.Text = "反復回数 " & Niter & Cr & If(Kconv = 1, "収束しました", "収束しませんでした") & Cr & "最大変位 " & mx & "（節点" & nx & "）"
    End Sub

    Function Rows(ByVal s() As String, ByVal r0 As Integer, ByVal n As Integer, ByVal w As Integer) As Double(,)
        Dim a(n, w) As Double
        For i = 1 To n
            Dim v() As String = s(r0 + i - 1).Split(","c)
            For j = 1 To w
                a(i, j) = CDbl(v(j - 1))
            Next
        Next
        Return a
    End Function

    ' 割線剛性の反復: 各部材の軸ひずみから E = σ(|ε|)/|ε| を求め直す
    Sub Analyse()
        Dim n = 6 * Nnode, K(,), K2(,) As Double
        Dim E(Nmem), d(n - 1), d0(n - 1) As Double
        Kconv = 0
        For it = 1 To 100
            Niter = it
            For m = 1 To Nmem
                Dim c = Memb(m, 4), ep = 0.0, T = Tm(m), q = Dof(m)
                For a = 0 To 2
                    ep += (d0(q(6 + a)) - d0(q(a))) * T(0, a)
                Next
                ep = Math.Abs(ep / Ln(m))
                E(m) = If(ep = 0, MatD(c, 3) / MatD(c, 2), Sig(c, ep) / ep)
            Next
            K = New Double(n - 1, n - 1) {}
            Dim b(n - 1) As Double
            For m = 1 To Nmem
                Dim T = Tm(m), km = Kl(m, E(m)), q = Dof(m)
                For i = 0 To 11
                    For j = 0 To 11
                        For a = 0 To 11
                            For c = 0 To 11
                                K(q(a), q(c)) += T(i, a) * km(i, j) * T(j, c)
                            Next
                        Next
                    Next
                Next
            Next
            K2 = K.Clone
            For i = 0 To n - 1
                b(i) = Node(i \ 6 + 1, 10 + i Mod 6)
                If K(i, i) = 0 OrElse Node(i \ 6 + 1, 4 + i Mod 6) = 1 Then
                    For j = 0 To n - 1
                        K(i, j) = 0
                    Next
                    K(i, i) = 1
                    b(i) = 0
                End If
            Next
            ' ガウスの消去法
            For i = 0 To n - 1
                For r = i + 1 To n - 1
                    Dim f = K(r, i) / K(i, i)
                    If f = 0 Then Continue For
                    For c = i To n - 1
                        K(r, c) -= f * K(i, c)
                    Next
                    b(r) -= f * b(i)
                Next
            Next
            d = New Double(n - 1) {}
            Dim dm = 0.0, dd = 0.0
            For i = n - 1 To 0 Step -1
                d(i) = b(i)
                For c = i + 1 To n - 1
                    d(i) -= K(i, c) * d(c)
                Next
                d(i) /= K(i, i)
                dm = Math.Max(dm, Math.Abs(d(i)))
                dd = Math.Max(dd, Math.Abs(d(i) - d0(i)))
            Next
            d0 = d
            If dd <= 0.000001 * dm Then Kconv = 1 : Exit For
        Next
        Dsp = New Double(Nnode, 6) {}
        Rct = New Double(Nnode, 6) {}
        Fmem = New Double(Nmem, 12) {}
        For i = 0 To n - 1
            Dsp(i \ 6 + 1, i Mod 6 + 1) = d(i)
            If Node(i \ 6 + 1, 4 + i Mod 6) <> 1 Then Continue For
            Dim r = -Node(i \ 6 + 1, 10 + i Mod 6)
            For j = 0 To n - 1
                r += K2(i, j) * d(j)
            Next
            Rct(i \ 6 + 1, i Mod 6 + 1) = r
        Next
        For m = 1 To Nmem
            Dim T = Tm(m), km = Kl(m, E(m)), q = Dof(m)
            For i = 0 To 11
                For j = 0 To 11
                    For a = 0 To 11
                        Fmem(m, i + 1) += km(i, j) * T(j, a) * d(q(a))
                    Next
                Next
            Next
        Next
        Kcalc = 1
    End Sub

    ' 材料 c の σ(ε)、ε ≧ 0。最後の区間の勾配で延長
    Function Sig(ByVal c As Integer, ByVal ep As Double) As Double
        Dim e0 = 0.0, s0 = 0.0, j = 2
        Do While j < 8 AndAlso MatD(c, j + 2) <> 0 AndAlso ep > MatD(c, j)
            e0 = MatD(c, j)
            s0 = MatD(c, j + 1)
            j += 2
        Loop
        Return s0 + (MatD(c, j + 1) - s0) * (ep - e0) / (MatD(c, j) - e0)
    End Function

    Function Ln(ByVal m As Integer) As Double
        Dim s = 0.0
        For a = 1 To 3
            s += (Node(Memb(m, 2), a) - Node(Memb(m, 1), a)) ^ 2
        Next
        Return Math.Sqrt(s)
    End Function

    Function Dof(ByVal m As Integer) As Integer()
        Dim q(11) As Integer
        For a = 0 To 11
            q(a) = 6 * (Memb(m, If(a < 6, 1, 2)) - 1) + a Mod 6
        Next
        Return q
    End Function

    ' 座標変換: x' は I→J、y' = Z × x'（Z に平行なら Y）、z' = x' × y'
    Function Tm(ByVal m As Integer) As Double(,)
        Dim x(2), T(11, 11) As Double
        For a = 0 To 2
            x(a) = (Node(Memb(m, 2), a + 1) - Node(Memb(m, 1), a + 1)) / Ln(m)
        Next
        Dim h = Math.Sqrt(x(0) ^ 2 + x(1) ^ 2)
        Dim y() As Double = If(h < 0.000000001, {0, 1, 0}, {-x(1) / h, x(0) / h, 0})
        Dim z() As Double = {x(1) * y(2) - x(2) * y(1), x(2) * y(0) - x(0) * y(2), x(0) * y(1) - x(1) * y(0)}
        For b = 0 To 9 Step 3
            For a = 0 To 2
                T(b, b + a) = x(a)
                T(b + 1, b + a) = y(a)
                T(b + 2, b + a) = z(a)
            Next
        Next
        Return T
    End Function

    ' 部材座標の剛性（トラスは軸方向のみ）
    Function Kl(ByVal m As Integer, ByVal E As Double) As Double(,)
        Dim L = Ln(m), u = 6 * L, w = L * L, k(11, 11) As Double
        Dim B = Function(s As Integer) New Double(,) {{12, u * s, -12, u * s}, {u * s, 4 * w, -u * s, 2 * w}, {-12, -u * s, 12, -u * s}, {u * s, 2 * w, -u * s, 4 * w}}
        Dim P = {{1.0, -1}, {-1, 1}}
        Put(k, {0, 6}, E * Memb(m, 5) / L, P)
        If Memb(m, 3) = 1 Then
            Put(k, {3, 9}, E / (2 * (1 + MatD(Memb(m, 4), 1))) * Memb(m, 8) / L, P)
            Put(k, {1, 5, 7, 11}, E * Memb(m, 7) / L ^ 3, B(1))
            Put(k, {2, 4, 8, 10}, E * Memb(m, 6) / L ^ 3, B(-1))
        End If
        Return k
    End Function

    Sub Put(ByVal k(,) As Double, ByVal p() As Integer, ByVal c As Double, ByVal b(,) As Double)
        For i = 0 To p.Length - 1
            For j = 0 To p.Length - 1
                k(p(i), p(j)) += c * b(i, j)
            Next
        Next
    End Sub
End Class
