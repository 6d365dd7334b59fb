Imports System.Threading
Imports ValreRen

''' <summary>
''' ライブラリ（PTSClass, myTCPClass）の仕事。
''' </summary>
Public Class LibraryTests

    <Fact>
    Public Sub SettingsXml_MissingFileThenSetAndNewGroup()
        Dim pts As New PTSClass
        Dim f As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".xml")
        '無いファイルは空で返る（読み込みを繰り返さない）
        Assert.Equal("", pts.GetPARAM("PRT", "KK1", f))
        ' KK1 is set, then a second group PRINTER is created, then KK1 is set again. The last
        ' write wins, and adding the new group must not lose PRT.
        pts.SetPARAM("PRT", "KK1", "2", f)
        pts.SetPARAM("PRINTER", "SHOSAI", "PDF", f)
        pts.SetPARAM("PRT", "KK1", "3", f)
        Assert.Equal("3", pts.GetPARAM("PRT", "KK1", f))
        '別のインスタンスはファイルから読む
        Dim other As New PTSClass
        Assert.Equal("3", other.GetPARAM("PRT", "KK1", f))
        Assert.Equal("PDF", other.GetPARAM("PRINTER", "SHOSAI", f))
    End Sub

    <Fact>
    Public Sub CKanmaDEC_RoundsAtTheStep()
        Dim pts As New PTSClass
        ' 3 × 1.25 = 3.75. At one decimal place, UP gives 3.8, DOWN gives 3.7 and HALF gives 3.8.
        Assert.Equal("3.8", pts.CKanmaDEC("3", "1.25", PTSClass.MARUMEKETA.S1, PTSClass.MARUME.UP))
        Assert.Equal("3.7", pts.CKanmaDEC("3", "1.25", PTSClass.MARUMEKETA.S1, PTSClass.MARUME.DOWN))
        Assert.Equal("3.8", pts.CKanmaDEC("3", "1.25", PTSClass.MARUMEKETA.S1, PTSClass.MARUME.HALF))
        ' With an empty second factor only 1234.5 is used. NORMAL with DOWN drops the fraction,
        ' and a thousands separator is added: "1,234".
        Assert.Equal("1,234", pts.CKanmaDEC("1234.5", "", PTSClass.MARUMEKETA.NORMAL, PTSClass.MARUME.DOWN))
        ' GetCals rounds to a step of 10: 1234 with HALF becomes 1230.
        Assert.Equal(1230D, pts.GetCals(1234D, 10D, PTSClass.MARUME.HALF))
    End Sub

    <Fact>
    Public Sub Crypt_RoundTrip()
        Dim pts As New PTSClass
        ' The ASCII string with '?' separators round-trips with True. The Japanese text
        ' round-trips with False.
        Assert.Equal("demouser?pass?C:\x.exe", pts.RetCrypt(pts.MakeCrypt("demouser?pass?C:\x.exe", True), True))
        Assert.Equal("見積り", pts.RetCrypt(pts.MakeCrypt("見積り", False), False))
    End Sub

    <Fact>
    Public Sub GridBind_BeforeInit_BindsNothing()
        Dim pts As New PTSClass
        Dim dt As New DataTable
        dt.Columns.Add("IID")
        dt.Rows.Add("001")
        Dim dgv As New DataGridView
        ' OpenGridBind is not called here, unlike the form tests. GridBind then adds no columns at
        ' all.
        pts.GridBind(dt, dgv, {"ID,60"}, True, True, Nothing, True, False, False)
        Assert.Equal(0, dgv.Columns.Count)
    End Sub

    <Fact>
    Public Sub TcpDataTable_ExchangeOnLoopback()
        ' Server and client are both myTCPClass instances on the same fixed loopback port.
        Dim server As New myTCPClass With {.ServerIP = "127.0.0.1", .ServerPort = 18931}
        server.ListenStart()
        Dim client As New myTCPClass With {.ServerIP = "127.0.0.1", .ServerPort = 18931}
        Try
            Assert.True(client.Connect())
            ' ListenGet accepts the pending connection, and the result is stored in slot 0 of the
            ' server. All later server calls use index 0.
            server(0) = server.ListenGet()

            Dim dt As New DataTable("SEND")
            dt.Columns.Add("MES")
            ' The text contains line feeds, which must come back unchanged on the server side.
            dt.Rows.Add("SELECT" & vbLf & "SHAIN" & vbLf)
            Assert.Equal(0, client.SendDT(0, dt, ""))
            Assert.Equal("SELECT" & vbLf & "SHAIN" & vbLf, server.dtReceive(0).Rows(0)("MES").ToString)

            Dim reply As New DataTable("SHAIN")
            reply.Columns.Add("SYSMES")
            reply.Rows.Add("OK")
            ' Same exchange in the other direction: the server sends a table and the client's
            ' dtReceive reads it.
            server.SendDT(0, reply, "")
            Assert.Equal("OK", client.dtReceive(0).Rows(0)("SYSMES").ToString)
        Finally
            ' Done in Finally so the port is released even when an assertion fails.
            client.Disconnect(0)
            server.ListenStop()
        End Try
    End Sub

    <Fact>
    Public Sub SettingsXml_CommentsInFileAreSkipped()
        Dim f As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".xml")
        ' Hand-written XML with comment nodes both at top level and inside a group. GetPARAM must
        ' skip them to reach IP and KK1.
        File.WriteAllText(f, "<SETTEI><!-- 手で書いた注 --><SERVER><!-- 接続先 --><IP>127.0.0.1</IP></SERVER><PRT><KK1>3</KK1></PRT></SETTEI>")
        Dim pts As New PTSClass
        Assert.Equal("127.0.0.1", pts.GetPARAM("SERVER", "IP", f))
        Assert.Equal("3", pts.GetPARAM("PRT", "KK1", f))
    End Sub

    <Fact>
    Public Sub Tcp_PausedDataTableAndClosedSession()
        ' Binding port 0 lets the OS pick a free port. It is read, then the listener is stopped so
        ' myTCPClass can use that port.
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        Dim port As Integer = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
        Dim server As New myTCPClass With {.ServerIP = "127.0.0.1", .ServerPort = port}
        Dim client As New myTCPClass With {.ServerIP = "127.0.0.1", .ServerPort = port}
        server.ListenStart()
        Try
            Assert.True(client.Connect())
            server(0) = server.ListenGet()
            '表の XML が数バイトで途切れ、残りが後から届く
            Dim dt As New DataTable("SEND")
            dt.Columns.Add("MES")
            dt.Rows.Add("HELLO" & vbLf)
            Dim ms As New MemoryStream()
            ' The table is serialised with its schema, which is the form dtReceive parses back
            ' below.
            dt.WriteXml(ms, XmlWriteMode.WriteSchema)
            Dim b() As Byte = ms.ToArray()
            ' Only the first 5 bytes go now. The rest arrives 300 ms later from another thread, so
            ' dtReceive must keep reading until the XML is complete.
            client.Send(0, b.Take(5).ToArray())
            Dim rest As New Thread(Sub()
                                       Thread.Sleep(300)
                                       client.Send(0, b.Skip(5).ToArray())
                                   End Sub)
            rest.Start()
            Assert.Equal("HELLO" & vbLf, server.dtReceive(0).Rows(0)("MES").ToString)
            rest.Join()

            '切断した後：送信は -1、相手の受信待ちはすぐ "-1" で終わる（終わらなければ 5 秒後に接続を閉じて抜けさせる）
            client.Disconnect(0)
            ' -1S because strSend returns a Short.
            Assert.Equal(-1S, client.strSend(0, "x"))
            ' This background watchdog closes the server socket after 5 s so the test cannot hang.
            ' The check on the next lines requires strRecv to have returned within 4 s, before the
            ' watchdog acts.
            Dim watch As New Thread(Sub()
                                        Thread.Sleep(5000)
                                        server(0).Close()
                                    End Sub) With {.IsBackground = True}
            watch.Start()
            Dim t0 As Date = Now
            Assert.Equal("-1", server.strRecv(0))
            Assert.True(Now - t0 < TimeSpan.FromSeconds(4))
        Finally
            client.Disconnect(0)
            server.ListenStop()
        End Try
    End Sub

End Class
