Imports ValreRen

''' <summary>
''' ライブラリの使用例：設定XML、丸め、暗号化、TCP による DataTable のやり取り。
''' </summary>
Module Program

    Sub Main()
        Dim PTS As New PTSClass

        '設定XML
        Dim xmlFile As String = IO.Path.Combine(IO.Path.GetTempPath(), "ValreRenExample.xml")
        ' The value goes into an XML file in the temp folder. The next line reads it back through
        ' the same path and the same two keys, so both calls need the same file name.
        PTS.SetPARAM("PRINTER", "SHOSAI", "PDF", xmlFile)
        Console.WriteLine("GetPARAM PRINTER/SHOSAI = " & PTS.GetPARAM("PRINTER", "SHOSAI", xmlFile))

        '丸め
        Console.WriteLine("CKanmaDEC 3 x 1.25 S1 UP   = " & PTS.CKanmaDEC("3", "1.25", PTSClass.MARUMEKETA.S1, PTSClass.MARUME.UP))
        Console.WriteLine("CKanmaDEC 1234.5 NORMAL DOWN = " & PTS.CKanmaDEC("1234.5", "", PTSClass.MARUMEKETA.NORMAL, PTSClass.MARUME.DOWN))

        '暗号化
        Dim bytes() As Byte = PTS.MakeCrypt("demouser?pass?", True)
        ' The bytes from MakeCrypt are passed straight back to RetCrypt with the same True flag.
        Console.WriteLine("MakeCrypt -> RetCrypt = " & PTS.RetCrypt(bytes, True))

        'TCP：ループバックで DataTable を送って受け取る
        Dim server As New myTCPClass
        server.ServerIP = "127.0.0.1"
        server.ServerPort = 18099
        ' The server must be listening before the client connects. ListenGet runs after Connect,
        ' and its result is stored at index 0 of server, which dtReceive reads below.
        server.ListenStart()
        Dim client As New myTCPClass
        client.ServerIP = "127.0.0.1"
        client.ServerPort = 18099
        client.Connect()
        server(0) = server.ListenGet()

        Dim dt As New DataTable("SEND")
        dt.Columns.Add("MES")
        dt.Rows.Add("HELLO")
        ' The client sends on its connection index 0, and the server receives on the slot that
        ' ListenGet filled.
        client.SendDT(0, dt, "")
        Dim got As DataTable = server.dtReceive(0)
        Console.WriteLine("dtReceive MES = " & got.Rows(0)("MES"))

        ' The client disconnects before the server stops listening.
        client.Disconnect(0)
        server.ListenStop()
    End Sub

End Module
