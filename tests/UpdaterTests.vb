Imports System.Diagnostics
Imports Microsoft.Win32
Imports ValreRen

''' <summary>
''' Each test runs the updater in a separate mono process through UpdaterHost.exe, against a
''' WebServer started in this process on a loopback port.
''' </summary>
Public Class UpdaterTests

    '更新フォルダを持つ WebServer（stubs）をこのプロセスでループバックに動かす
    Private Shared Function StartServer(ByVal port As Integer) As String
        ' The random folder is the server's update folder; files written into it are what the
        ' updater sees on the server side.
        Dim dir As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        ' Exceptions from the server thread are caught so a failed start cannot end the test
        ' process; it then shows only as failing asserts.
        Dim t As New Threading.Thread(Sub()
                                          Try
                                              WebServer.Program.Main({port.ToString(), dir})
                                          Catch ex As Exception
                                          End Try
                                      End Sub)
        t.IsBackground = True
        t.Start()
        ' One second gives the server time to bind before the host process connects.
        Threading.Thread.Sleep(1000)
        Return dir
    End Function

    'テスト出力にある UpdaterHost.exe（patchupdate.exe と同じフォルダ）を動かし、その出力を返す（1 分で打ち切り）
    Private Shared Function Host(ByVal args As String) As String
        ' The exe path is quoted on the mono command line so OutDir may contain spaces.
        Dim si As New ProcessStartInfo("mono", """" & Path.Combine(OutDir, "UpdaterHost.exe") & """ " & args)
        si.UseShellExecute = False
        si.RedirectStandardOutput = True
        Using p As Process = Process.Start(si)
            ' After 60 seconds the host is killed, and whatever it has printed by then is
            ' returned.
            If Not p.WaitForExit(60000) Then p.Kill()
            Return p.StandardOutput.ReadToEnd()
        End Using
    End Function

    Private Shared ReadOnly OutDir As String = AppDomain.CurrentDomain.BaseDirectory

    <Fact>
    Public Sub Patch_DownloadsAndDecodesStubBlocks()
        '2 ブロックを超える、ちょうど 2 ブロックで終わる（40960 の倍数）、短いファイル
        Dim dir As String = StartServer(18081)
        Dim sizes() As Integer = {100000, 2 * 40952, 10}
        For i As Integer = 0 To 2
            Dim b(sizes(i) - 1) As Byte
            ' Random(i) seeds make each file's content the same on every run.
            Call New Random(i).NextBytes(b)
            File.WriteAllBytes(Path.Combine(dir, "blk" & i & ".bin"), b)
        Next
        ' The host prints the exit code, and 100 is expected; each file must then match the server
        ' copy byte for byte and is deleted on both sides.
        Assert.Equal("100", Host("tst none.exe"))
        For i As Integer = 0 To 2
            Dim local As String = Path.Combine(OutDir, "blk" & i & ".bin")
            Assert.Equal(File.ReadAllBytes(Path.Combine(dir, "blk" & i & ".bin")), File.ReadAllBytes(local))
            File.Delete(local)
            File.Delete(Path.Combine(dir, "blk" & i & ".bin"))
        Next
        'サーバーの一覧にはあるがダウンロードで 404 になる（# から後は URL に載らない）新しいファイル：手元の古いファイルは残る
        File.WriteAllText(Path.Combine(dir, "old#.bin"), "new")
        Dim old As String = Path.Combine(OutDir, "old#.bin")
        File.WriteAllText(old, "old")
        ' The local copy is dated 2000 so the server file counts as newer and a download is tried.
        File.SetLastWriteTime(old, New Date(2000, 1, 1))
        Host("tst none.exe")
        Assert.Equal("old", File.ReadAllText(old))
        File.Delete(old)
    End Sub

    <Fact>
    Public Sub AutoUpdate_MapsUpdaterExitCodes()
        'patchupdate.exe.config の URL（127.0.0.1:18080）
        Dim dir As String = StartServer(18080)
        ' UIDtst is removed at the start so the first two runs have no stored user, and it is
        ' removed again in Finally.
        Dim key As RegistryKey = Registry.LocalMachine.CreateSubKey("SOFTWARE\ixvemex\patchUpdate")
        key.DeleteValue("UIDtst", False)
        key.Flush()
        Try
            '新しいファイルが無い：100
            Assert.Equal("True" & vbTab, Host("auto tst none.exe"))
            'ファイル一覧を取れない：80
            Directory.Delete(dir)
            Assert.StartsWith("False" & vbTab & "アップデートサーバーに接続できませんでした", Host("auto tst none.exe"))
            'サーバーが読めないユーザー：88
            key.SetValue("UIDtst", New PTSClass().MakeCrypt("?x", True))
            key.Flush()
            Assert.StartsWith("False" & vbTab & "ユーザー未登録です", Host("auto tst none.exe"))
        Finally
            key.DeleteValue("UIDtst", False)
            key.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Splash_RefusedLicenceCheck_LeavesTrialMode()
        TestHelper.StartServer()
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        Dim port As Integer = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
        ' The WebServer takes the free port, so the user check URL set below is answered by it.
        StartServer(port)
        eGyomuSys.pubModule._UserCheckURL = "http://127.0.0.1:" & port & "/esys/usercheck.aspx"
        eGyomuSys.pubModule._Run_mode = eGyomuSys.pubModule.RunMode.FULL
        eGyomuSys.pubModule._NoInterNet = False

        'アップデートの確認は済んだものとして、ss1 のタイマーで認証とランクの選択を進める
        Dim frm As New eGyomuSys.ss1
        ' _update is set to True, so a single Timer1_Tick goes straight on to the licence check
        ' and rank choice.
        GetType(eGyomuSys.ss1).GetField("_update", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(frm, True)
        CallPrivate(frm, "Timer1_Tick")
        ' A refused check must leave _NoInterNet False and move _Run_mode from FULL to TEST.
        Assert.False(eGyomuSys.pubModule._NoInterNet)
        Assert.Equal(eGyomuSys.pubModule.RunMode.TEST, eGyomuSys.pubModule._Run_mode)
        ' Forms opened by the tick are closed so they do not stay open into later tests.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
            f.Close()
        Next
    End Sub

End Class
