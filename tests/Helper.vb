Module Helper
    ' aを実行し、その間に出たメッセージボックスを閉じて数える
    Function Msgs(ByVal a As Action) As Integer
        Dim n = 0, T As New Timer With {.Interval = 200}
        AddHandler T.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   If f.Modal Then
                                       n += 1
                                       f.Close()
                                       Exit For
                                   End If
                               Next
                           End Sub
        T.Start()
        a()
        T.Stop()
        Return n
    End Function

    Function Opt() As String
        Return Path.Combine(Application.StartupPath, "Bars3NLOpt.txt")
    End Function

    Function Use() As String
        Return Path.Combine(Application.StartupPath, "Bars3NLUse.txt")
    End Function

    Function Opened(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T).Last
    End Function
End Module

' 各テストの後、プログラムの横に書かれたファイルを消す
Public Class Clean
    Implements IDisposable
    Sub Dispose() Implements IDisposable.Dispose
        File.Delete(Opt)
        File.Delete(Use)
        KdataChange = 0
    End Sub
End Class
