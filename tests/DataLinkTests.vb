Imports eGyomuSys

''' <summary>
''' QueryDTData → Form1 → データサーバー（代役 eServer）のやり取り。
''' </summary>
Public Class DataLinkTests

    <Fact>
    Public Sub QueryDTData_CreateInsertSelectUpdateDelete()
        StartServer()
        Dim dt As DataTable = Nothing
        ' The table file does not exist yet, so the first SELECT must come back with the ERR051
        ' status instead of rows.
        Assert.Contains("ERR051", Exec("SELECT DLTEST WHERE AUTONO>0", dt))
        Assert.Equal("OK", Exec("CREATE DLTEST IID,NAMAE,BIKOU"))
        ' The comma inside the quotes and the doubled quote must each stay inside one value; the
        ' asserts below expect 山田, 太郎 and それは'例'です.
        Assert.Equal("OK", Exec("INSERT DLTEST (IID,NAMAE,BIKOU) VALUES ('002','山田, 太郎','それは''例''です')"))
        Assert.Equal("OK", Exec("INSERT DLTEST (IID,NAMAE,BIKOU) VALUES ('001','鈴木','<>')"))

        ' ORDER BY IID puts 001 first even though it was inserted second, so row 1 is the 002 row.
        Assert.Equal("OK", Exec("SELECT DLTEST WHERE AUTONO>0 ORDER BY IID", dt))
        Assert.Equal({"001", "002"}, dt.Rows.Cast(Of DataRow).Select(Function(r) r("IID").ToString).ToArray())
        Assert.Equal("山田, 太郎", dt.Rows(1)("NAMAE"))
        Assert.Equal("それは'例'です", dt.Rows(1)("BIKOU"))
        ' The AUTONO of the 002 row picks that row for the UPDATE and for the read that follows
        ' it.
        Dim autono As Integer = CInt(dt.Rows(1)("AUTONO"))

        '並べた列だけが変わる
        Assert.Equal("OK", Exec("UPDATE DLTEST (NAMAE) VALUES ('山田 花子') WHERE AUTONO=" & autono))
        Exec("SELECT DLTEST WHERE AUTONO=" & autono, dt)
        Assert.Equal("山田 花子", dt.Rows(0)("NAMAE"))
        Assert.Equal("002", dt.Rows(0)("IID"))

        Assert.Equal("OK", Exec("DELETE DLTEST WHERE IID='001'"))
        Exec("SELECT DLTEST WHERE AUTONO>0", dt)
        Assert.Equal(1, dt.Rows.Count)
    End Sub

    <Fact>
    Public Sub QueryDTData_StoppedServer_GivesNG()
        StartServer()
        ' The configured port is kept so that Finally can put it back even if the assertion fails.
        Dim port As String = PTS.GetPARAM("SERVER", "PORT")
        Try
            ' Listening on port 0 takes a free port from the system, and after Stop nothing
            ' listens there, so the connection should fail and Exec should report an NG: status.
            Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
            l.Start()
            Dim closedPort As Integer = CType(l.LocalEndpoint, Net.IPEndPoint).Port
            l.Stop()
            PTS.SetPARAM("SERVER", "PORT", closedPort.ToString())
            FrmClosing()
            Assert.StartsWith("NG:", Exec("SELECT SHAIN WHERE AUTONO>0"))
        Finally
            PTS.SetPARAM("SERVER", "PORT", port)
            FrmClosing()
        End Try
        ' With the port restored, the same query succeeds again.
        Assert.Equal("OK", Exec("SELECT SHAIN WHERE AUTONO>0"))
    End Sub

End Class
