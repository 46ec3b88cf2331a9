Partial Public Class Bars3NLDat1
    Inherits Form
    Friend WithEvents DataGridView1 As New DataGridView With {.Location = New Point(8, 8), .Size = New Size(700, 200)}
    Friend WithEvents Button1 As New Button With {.Location = New Point(8, 216), .Text = "OK"}

    Public Sub New()
        Controls.AddRange({DataGridView1, Button1})
        ClientSize = New Size(716, 248)
        Text = "材料データ入力・修正"
        For Each c In "ν,ε1,σ1,ε2,σ2,ε3,σ3,ε4,σ4".Split(","c)
            DataGridView1.Columns.Add(c, c)
        Next
        For k = 1 To Nmat
            Dim r(8) As Object
            For j = 0 To 8
                r(j) = MatD(k, j + 1)
            Next
            DataGridView1.Rows.Add(r)
        Next
    End Sub

    ' 行を Nmat, MatD へ格納する。空欄は 0、数値でない欄があれば格納しない
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        Dim n As Integer
        Dim D(DataGridView1.Rows.Count, 9) As Double
        For Each r As DataGridViewRow In DataGridView1.Rows
            If r.IsNewRow Then Continue For
            n += 1
            For j = 0 To 8
                Dim v As String = CStr(r.Cells(j).Value)
                If v = "" Then Continue For
                If Not IsNumeric(v) Then
                    MsgBox("数値ではありません：" + v, , Text)
                    Exit Sub
                End If
                D(n, j + 1) = CDbl(v)
            Next
        Next
        Nmat = n
        MatD = D
        KdataChange = 1
        Close()
    End Sub
End Class
