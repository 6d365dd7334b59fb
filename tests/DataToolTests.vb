Imports System.Reflection
Imports eGyomuSys

''' <summary>
''' Tests of import, master update, backup and restore, and data-web upload and search; each calls
''' StartServer first and checks its results through Exec queries.
''' </summary>
Public Class DataToolTests

    'プログラムのデータファイル：4 バイトの長さ＋PTS.MakeCrypt したレコード（先頭は見出し）
    Private Shared Function DataFile(ByVal ParamArray lines() As String) As String
        ' Each record is written as its byte count, a 4-byte Integer from BitConverter in machine
        ' byte order, followed by the encrypted bytes. For example, DataFile("ZMASTER", r1, r2)
        ' writes three length-prefixed records, and the path of the temporary file is returned.
        Dim fn As String = Path.GetTempFileName()
        Using fs As New FileStream(fn, FileMode.Create)
            For Each s As String In lines
                Dim b() As Byte = PTS.MakeCrypt(s, False)
                fs.Write(BitConverter.GetBytes(b.Length), 0, 4)
                fs.Write(b, 0, b.Length)
            Next
        End Using
        Return fn
    End Function

    ''' <summary>
    ''' Names come back in the row order of the query, so an ORDER BY in sql fixes the order of the
    ''' array the asserts compare.
    ''' </summary>
    Private Shared Function Names(ByVal sql As String) As String()
        Dim dt As DataTable = Nothing
        Exec(sql, dt)
        Return dt.Rows.Cast(Of DataRow).Select(Function(r) r("NAMAE").ToString).ToArray
    End Function

    <Fact>
    Public Sub Import_MaterialFile_RowsInZMASTER_CacheRefreshed()
        StartServer()
        ' Removing earlier T9 rows first leaves exactly one T9001 row, with the old name, before
        ' the import.
        Exec("DELETE ZMASTER WHERE ROOTNO='T9'")
        Exec("INSERT ZMASTER (ROOTNO,BUNRUICD,IID,NAMAE) VALUES ('T9','T91','T9001','旧名称')")
        ' The cached lookup must show the old name here, so the same check after the import proves
        ' the cache was refreshed and not just filled.
        Assert.Equal("旧名称", GetMasterDATA_ID("T9001").Rows(0)("NAMAE"))
        ' After the header, each record holds a table name, the INSERT-style column and value
        ' text, and a condition, separated by tabs. The first record names the existing T9001 row;
        ' the second names a T9002 row that is not there yet.
        Dim fn As String = DataFile("ZMASTER",
            "ZMASTER" & vbTab & "ZMASTER (ROOTNO,BUNRUICD,IID,NAMAE) VALUES ('T9','T91','T9001','新名称')" & vbTab & "IID='T9001' AND ROOTNO='T9'",
            "ZMASTER" & vbTab & "ZMASTER (ROOTNO,BUNRUICD,IID,NAMAE) VALUES ('T9','T91','T9002','追加材料')" & vbTab & "IID='T9002' AND ROOTNO='T9'")

        Dim frm As New frmImport With {.isBUNRUI = False}
        frm.ImportFile(fn)
        ' Both rows are expected in IID order: T9001 with its new name, and the added T9002.
        Assert.Equal({"新名称", "追加材料"}, Names("SELECT ZMASTER WHERE ROOTNO='T9' ORDER BY IID"))
        Assert.Equal("新名称", GetMasterDATA_ID("T9001").Rows(0)("NAMAE"))
    End Sub

    'マスターのファイルは BUNRUI・ZMASTER 以外（ライセンスの RANK など）を書けない
    <Fact>
    Public Sub Import_ItemNameFile_RefusesOtherTables()
        StartServer()
        ' The header says BUNRUI, but the record writes the JISHAM table, which the import must
        ' refuse.
        Dim fn As String = DataFile("BUNRUI", "JISHAM" & vbTab & "JISHAM (IID,RANK) VALUES ('T7','2')" & vbTab & "IID='T7'")
        ' Shown collects the messages that were displayed; it is cleared so the check sees only
        ' the messages from this import.
        Shown.Clear()

        Call New frmImport With {.isBUNRUI = True}.ImportFile(fn)
        Assert.Contains("破損", String.Join("", Shown))
        Dim dt As DataTable = Nothing
        ' No T7 row may reach JISHAM.
        Exec("SELECT JISHAM WHERE IID='T7'", dt)
        Assert.Equal(0, dt.Rows.Count)
    End Sub

    '課題 10 の 6：UPDATE に WHERE が無いと表の全行が書き換わっていた
    <Fact>
    Public Sub AddOya_DataFileUpdate_ChangesOnlyTheRowItsConditionNames()
        StartServer()
        Exec("DELETE ZMASTER WHERE ROOTNO='T8'")
        ' Two rows share ROOTNO T8; the record lists only NAMAE, and its condition names T8001.
        Exec("INSERT ZMASTER (ROOTNO,BUNRUICD,IID,NAMAE) VALUES ('T8','T81','T8001','甲')")
        Exec("INSERT ZMASTER (ROOTNO,BUNRUICD,IID,NAMAE) VALUES ('T8','T81','T8002','乙')")
        Dim fn As String = DataFile("ZMASTER", "ZMASTER" & vbTab & "ZMASTER (NAMAE) VALUES ('丙')" & vbTab & "IID='T8001'")

        Call New frmAdd_OYA().SetMasterData(fn)
        ' Only T8001 takes the new name; T8002 must keep 乙.
        Assert.Equal({"丙", "乙"}, Names("SELECT ZMASTER WHERE ROOTNO='T8' ORDER BY IID"))
    End Sub

    <Fact>
    Public Sub Data_BackupThenRestoreIntoEmptiedTables_GivesRowsBack()
        StartServer()
        ' The NIPPO table name ends in the current year and month as four digits, so it changes
        ' from month to month.
        Dim mitu As String = "MITU_D9-01", nippo As String = "NIPPO_" & Today.ToString("yyMM")
        Exec("DELETE KENMEIM WHERE IID='D9'")
        Exec("INSERT KENMEIM (IID,EDA,NAMAE) VALUES ('D9','01','バックアップ試験')")
        ' CREATE makes sure each table exists and DELETE empties it. The one inserted name
        ' contains a doubled quote, which must come back as a single quote after the restore.
        For Each t As String In {mitu, nippo}
            Exec("CREATE " & t & " NAMAE")
            Exec("DELETE " & t & " WHERE AUTONO>0")
            Exec("INSERT " & t & " (NAMAE) VALUES ('" & t & "の''行')")
        Next
        Dim fn As String = Path.GetTempFileName()
        Dim frm As New frmData
        frm.DataBackup(fn)
        ' The tables are emptied between backup and restore, so the rows checked below can only
        ' come from the backup file.
        Exec("DELETE " & mitu & " WHERE AUTONO>0")
        Exec("DELETE " & nippo & " WHERE AUTONO>0")

        frm.DataRestore(fn)
        Assert.Equal({mitu & "の'行"}, Names("SELECT " & mitu & " WHERE AUTONO>0"))
        Assert.Equal({nippo & "の'行"}, Names("SELECT " & nippo & " WHERE AUTONO>0"))
    End Sub

    'eデータWeb の代役（stubs/WebServer：別ブランチ webserver、マージ後にテスト出力に入る）が要る
    <Fact>
    Public Sub DataWebUP_UploadIsFoundByDataWebSearch()
        StartServer()
        ' Listening on port 0 and then stopping picks a free port for the web server.
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        Dim port As Integer = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
        ' The web server type is looked up by name at run time; the True argument makes GetType
        ' throw if it is missing, so the test fails at this point.
        Dim ws As MethodInfo = Type.GetType("WebServer.Program, WebServer", True).GetMethod("Main")
        ' Main runs on a background thread with the port as its only argument. The one-second
        ' sleep gives it time to start listening before the first request.
        Dim th As New Threading.Thread(Sub() ws.Invoke(Nothing, New Object() {New String() {port.ToString()}}))
        th.IsBackground = True
        th.Start()
        Threading.Thread.Sleep(1000)
        ' Both the search address and the upload address point at the local web server on that
        ' port.
        PTS.SetPARAM("URL", "DATAWEB", "http://127.0.0.1:" & port & "/esys/getdataesys.aspx")
        PTS.SetPARAM("URL", "DATAWEBUP", "http://127.0.0.1:" & port & "/esys/putdataesys.aspx")
        'レジストリのユーザー（無ければ ss1 と同じく無料ユーザー）
        Dim key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey("SOFTWARE\ixvemex\patchUpdate")
        ' A user value is written only when none exists, so a user already in the registry is
        ' kept.
        If key.GetValue("UID" & _PGID) Is Nothing Then key.SetValue("UID" & _PGID, PTS.MakeCrypt(_FreeUserID & "?" & _FreeUserPASS & "?", True))
        ' Names built from the port keep this run's HOJOTBL row apart from rows left by earlier
        ' runs.
        Dim oya As String = "W" & port, tname As String = "転送試験" & port
        Exec("INSERT HOJOTBL (HANI,OYAID,TNAME,WEBID) VALUES ('3','" & oya & "','" & tname & "','')")
        OpenGridBind(PTS)

        Dim up As New eDataWebUP
        up.Show()
        up.txtIID.Text = oya
        CallPrivate(up, "btnSearch_Click")
        ' Searching by that OYAID must find exactly the one row inserted above.
        Assert.Equal(1, up.DataGridView1.Rows.Count)
        up.DataGridView1.Rows(0).Cells("CHK").Value = True
        CallPrivate(up, "btnGet_Click")
        Assert.Contains("1件転送しました", up.lblStatus.Text)
        up.Close()

        '検索は表示後のタイマーで始まる
        Dim web As New eDataWeb With {.ZMASTER_ID = oya}
        web.Show()
        ' The private _mainDT field is read by reflection and polled up to 200 times at 25 ms,
        ' about five seconds in all. DoEvents lets the form's timer run, and the loop stops as
        ' soon as rows arrive.
        Dim found As DataTable = CType(GetType(eDataWeb).GetField("_mainDT", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(web), DataTable)
        For i As Integer = 1 To 200
            Application.DoEvents()
            Threading.Thread.Sleep(25)
            found = CType(GetType(eDataWeb).GetField("_mainDT", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(web), DataTable)
            If found.Rows.Count > 0 Then Exit For
        Next
        ' The uploaded TNAME must be among the rows found.
        Assert.Contains(tname, found.Rows.Cast(Of DataRow).Select(Function(r) r("TNAME").ToString))
        web.Close()
    End Sub

End Class
