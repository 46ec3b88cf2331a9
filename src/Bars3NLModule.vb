Module Bars3NLModule
    Public Fm, Fmat, DirOpen, Cr As String
    Public InOut, KdataChange, KnewUFileA, KindPost, KdataBackup, MultiColor As Integer
    Public UFileA(6) As String
    ' 材料データ: MatD(k, 1) = ν、MatD(k, 2..9) = ε1, σ1 .. ε4, σ4（ε = 0 で終わり）
    Public Nmat As Integer, MatD(,) As Double
    ' 構造: Node(i, 1..3) = X, Y, Z、4..9 = 拘束（1 固定）、10..15 = 荷重
    ' Memb(m, 1..8) = 節点I, 節点J, 種別（0 トラス、1 ラーメン）, 材料番号, A, Iy, Iz, J
    Public Nnode, Nmem As Integer, Node(,), Memb(,) As Double
    ' 結果: 変位 Dsp(i, 1..6)、部材端力（部材座標）Fmem(m, 1..12)、反力 Rct(i, 1..6)
    Public Dsp(,), Fmem(,), Rct(,) As Double
    Public Niter, Kconv, Kcalc As Integer, Nketa As Integer = 3

    ' オプション: 1行目 KdataBackup、2行目 MultiColor。ファイルがなければ既定値のまま
    Sub OptFileIn()
        Dim F As String = Path.Combine(DirOpen, "Bars3NLOpt.txt")
        If Not File.Exists(F) Then Exit Sub
        Dim s() As String = File.ReadAllLines(F)
        KdataBackup = CInt(s(0))
        MultiColor = CInt(s(1))
    End Sub

    Sub OptFileOut()
        File.WriteAllLines(Path.Combine(DirOpen, "Bars3NLOpt.txt"), {CStr(KdataBackup), CStr(MultiColor)})
    End Sub

    ' 最近使用したファイル（新しい順に６つまで）
    Sub UseFileAIn()
        Dim F As String = Path.Combine(DirOpen, "Bars3NLUse.txt")
        ReDim UFileA(6)
        If Not File.Exists(F) Then Exit Sub
        Dim s() As String = File.ReadAllLines(F)
        For i = 1 To Math.Min(6, s.Length)
            UFileA(i) = s(i - 1)
        Next
    End Sub

    ' Fを先頭に置き、同じパスの古い位置は除き、７番目は捨てて書き出す
    Sub UseFileAOut(ByVal F As String)
        Dim L As New List(Of String)(UFileA.Skip(1))
        L.Remove(F)
        L.Insert(0, F)
        For i = 1 To 6
            UFileA(i) = L(i - 1)
        Next
        File.WriteAllLines(Path.Combine(DirOpen, "Bars3NLUse.txt"), L.Take(6).Where(Function(x) x <> ""))
        KnewUFileA = 1
    End Sub
End Module
