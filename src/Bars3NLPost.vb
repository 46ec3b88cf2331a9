Partial Public Class Bars3NLPost
    Inherits Form
    Friend WithEvents NumericUpDown1 As New NumericUpDown With {.Location = New Point(8, 8), .Maximum = 6}
    Friend WithEvents TextBox1 As New TextBox With {.Location = New Point(8, 36), .Size = New Size(624, 400), .Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both, .WordWrap = False}

    Public Sub New()
        ClientSize = New Size(640, 444)
        ResizeRedraw = True
        BackColor = Color.White
        Text = {"", "変位図", "応力図（軸力）", "解析結果の端数処理", "解析結果の主要値表示"}(KindPost)
    End Sub

    Private Sub Bars3NLPost_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        If Kcalc = 0 Then MsgBox("解析計算が実行されていません", , Text) : Close() : Exit Sub
        If KindPost = 3 Then Controls.Add(NumericUpDown1) : NumericUpDown1.Value = Nketa
        If KindPost > 2 Then Controls.Add(TextBox1) : List()
    End Sub

    Private Sub NumericUpDown1_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles NumericUpDown1.ValueChanged
        Nketa = NumericUpDown1.Value
        List()
    End Sub

    Function R(ByVal x As Double) As String
        Return " " + x.ToString("F" & Nketa)
    End Function

    ' a(i, js) のうち絶対値（sg = 1 は正、-1 は負の値）が最大のものとその番号
    Function Mx(ByVal a(,) As Double, ByVal n As Integer, ByVal sg As Integer, ByVal ParamArray js() As Integer) As String
        Dim v = 0.0, y = 0.0, k = 0
        For i = 1 To n
            For Each j In js
                Dim x = If(sg = 0, Math.Abs(a(i, j)), sg * a(i, j))
                If x > v Then v = x : y = a(i, j) : k = i
            Next
        Next
        Return R(y) & "（" & k & "）" & Cr
    End Function

    Sub List()
        Dim S(Nmem, 1) As Double, t As String
        For m = 1 To Nmem
            S(m, 1) = Fmem(m, 7) / Memb(m, 5)
        Next
        If KindPost = 4 Then
            t = "反復回数 " & Niter & If(Kconv = 1, "（収束）", "（収束せず）") & Cr & "最大|dx|（節点）" & Mx(Dsp, Nnode, 0, 1) & "最大|dy|（節点）" & Mx(Dsp, Nnode, 0, 2) & "最大|dz|（節点）" & Mx(Dsp, Nnode, 0, 3) &
                "最大引張力（部材）" & Mx(Fmem, Nmem, 1, 7) & "最大圧縮力（部材）" & Mx(Fmem, Nmem, -1, 7) & "最大|σ|（部材）" & Mx(S, Nmem, 0, 1) & "最大|My|（部材）" & Mx(Fmem, Nmem, 0, 5, 11) & "最大|Mz|（部材）" & Mx(Fmem, Nmem, 0, 6, 12)
        Else
            t = "節点変位 dx dy dz θx θy θz" & Cr
            For i = 1 To Nnode
                t &= i & Enumerable.Range(1, 6).Aggregate("", Function(a, j) a & R(Dsp(i, j))) & Cr
            Next
            t &= "部材端力（部材座標 I端 N Qy Qz Mx My Mz、J端 同）、応力 σ" & Cr
            For m = 1 To Nmem
                t &= m & Enumerable.Range(1, 12).Aggregate("", Function(a, j) a & R(Fmem(m, j))) & "  σ" & R(S(m, 1)) & Cr
            Next
            t &= "反力 Rx Ry Rz Mx My Mz" & Cr
            For i = 1 To Nnode
                t &= i & Enumerable.Range(1, 6).Aggregate("", Function(a, j) a & R(Rct(i, j))) & Cr
            Next
        End If
        TextBox1.Text = t
    End Sub

    ' 斜投影（Z 上向き）をウィンドウに合わせて描く
    Private Sub Bars3NLPost_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles Me.Paint
        If KindPost > 2 OrElse Kcalc = 0 Then Exit Sub
        Dim g = e.Graphics, c = 0.35, dm = 0.0, Nx = 0.0
        Dim u(Nnode - 1), v(Nnode - 1) As Double
        For i = 1 To Nnode
            u(i - 1) = Node(i, 1) + c * Node(i, 2)
            v(i - 1) = Node(i, 3) + c * Node(i, 2)
            dm = Math.Max(dm, Math.Sqrt(Dsp(i, 1) ^ 2 + Dsp(i, 2) ^ 2 + Dsp(i, 3) ^ 2))
        Next
        Dim w = u.Max - u.Min, h = v.Max - v.Min, H0 = ClientSize.Height
        Dim z = Math.Max(w, h) * 0.15, f = If(dm = 0, 0, z / 1.5 / dm)
        Dim sc = Math.Min((ClientSize.Width - 20) / (w + 2 * z), (H0 - 20) / (h + 2 * z))
        Dim Q = Function(i As Integer, k As Double) New PointF(10 + (u(i - 1) + k * (Dsp(i, 1) + c * Dsp(i, 2)) - u.Min + z) * sc, H0 - 10 - (v(i - 1) + k * (Dsp(i, 3) + c * Dsp(i, 2)) - v.Min + z) * sc)
        For m = 1 To Nmem
            Nx = Math.Max(Nx, Math.Abs(Fmem(m, 7)))
        Next
        For m = 1 To Nmem
            Dim a = CInt(Memb(m, 1)), b = CInt(Memb(m, 2)), N = Fmem(m, 7)
            If KindPost = 1 Then
                g.DrawLine(Pens.Gray, Q(a, 0), Q(b, 0))
                g.DrawLine(New Pen(If(MultiColor = 1, {Color.Blue, Color.Red, Color.Green, Color.Magenta, Color.Orange, Color.Teal}(Memb(m, 4) Mod 6), Color.Blue), 2), Q(a, f), Q(b, f))
            Else
                g.DrawLine(New Pen(If(N >= 0, Color.Red, Color.Blue), 1 + If(Nx = 0, 0, 6 * Math.Abs(N) / Nx)), Q(a, 0), Q(b, 0))
                g.DrawString(R(N), Font, Brushes.Black, (Q(a, 0).X + Q(b, 0).X) / 2, (Q(a, 0).Y + Q(b, 0).Y) / 2)
            End If
        Next
        If KindPost = 1 Then g.DrawString("変位倍率" & f.ToString("G4"), Font, Brushes.Black, 4, 4)
    End Sub
End Class
