Partial Public Class Bars3NLDat6
    Inherits Form
    Friend WithEvents TextBox1 As New TextBox With {.Location = New Point(8, 8), .Width = 360}
    Friend WithEvents Button1 As New Button With {.Location = New Point(376, 6), .Text = "参照"}
    Friend WithEvents Button2 As New Button With {.Location = New Point(8, 36), .Width = 120}

    Public Sub New()
        Controls.AddRange({TextBox1, Button1, Button2})
        ClientSize = New Size(460, 68)
        Text = If(InOut = 0, "材料データファイル読み込み", "材料データファイルへ保存")
        Button2.Text = If(InOut = 0, "読み込み", "保存")
        TextBox1.Text = Fm
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        Dim D As FileDialog = New SaveFileDialog
        If InOut = 0 Then D = New OpenFileDialog
        D.InitialDirectory = DirOpen
        If D.ShowDialog = DialogResult.OK Then TextBox1.Text = D.FileName
    End Sub

    ' InOut = 0 で読み込み、1 で保存（KdataBackup = 1 なら既存ファイルを .bak へ）
    Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
        Dim F As String = TextBox1.Text
        If F = "" OrElse InOut = 0 AndAlso Not File.Exists(F) Then
            MsgBox("ファイルがありません：" + F, , Text)
            Exit Sub
        End If
        If InOut = 0 Then
            Dim s() As String = File.ReadAllLines(F)
            Nmat = CInt(s(0))
            ReDim MatD(Nmat, 9)
            For k = 1 To Nmat
                Dim v() As String = s(k).Split(","c)
                For j = 0 To v.Length - 1
                    MatD(k, j + 1) = CDbl(v(j))
                Next
            Next
        Else
            If KdataBackup = 1 AndAlso File.Exists(F) Then File.Copy(F, F + ".bak", True)
            Dim s As New List(Of String) From {CStr(Nmat)}
            For k = 1 To Nmat
                Dim L As String = CStr(MatD(k, 1))
                For j = 2 To 8 Step 2
                    If MatD(k, j) = 0 Then Exit For
                    L += "," & MatD(k, j) & "," & MatD(k, j + 1)
                Next
                s.Add(L)
            Next
            File.WriteAllLines(F, s)
        End If
        Fm = F
        Fmat = F
        KdataChange = 0
        UseFileAOut(F)
        Close()
    End Sub
End Class
