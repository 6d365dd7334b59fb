' テスト（tests/UpdaterTests.vb）用の起動元。Mono の Application.StartupPath はプロセスの exe のフォルダなので、
' テストホストではなくこの exe のフォルダ（patchupdate.exe と同じ場所）で更新を動かす。
'   auto PGID PGFILE  : PTSClass.AutoUpdate を呼び、結果とメッセージを書き出す
'   PGID PGFILE       : patchupdate の画面をこのプロセスで開き（引数は AutoUpdate と同じ形）、更新ボタンを押して
'                       メッセージボックスに答える。終了コードを書き出す（URL はこの exe の config の loginCheckURL）
Module Program

    Sub Main(ByVal args() As String)
        If args(0) = "auto" Then
            Dim mes As String = ""
            Console.Write(New ValreRen.PTSClass().AutoUpdate(mes, args(1), args(2)) & vbTab & mes)
            Return
        End If
        Dim tm As New Timer With {.Interval = 300}
        AddHandler tm.Tick, Sub()
                                For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                    If TypeOf f Is patchUpDate.Patch Then
                                        f.BeginInvoke(New MethodInvoker(AddressOf CType(f.Controls.Find("btnRun", True)(0), Button).PerformClick))
                                    Else
                                        'メッセージボックスは最後のボタン（OK、または再実行を問うときの「いいえ」）
                                        f.Controls.OfType(Of Button)().Last().PerformClick()
                                    End If
                                Next
                            End Sub
        tm.Start()
        patchUpDate.Patch.Main()
        Console.Write(Environment.ExitCode)
    End Sub

End Module
