' eServer: データサーバーの代役（スタブ）。eGyomuSys が TCP でつなぐデータサーバーの代わりに動く。
' 起動: mono eServer.exe [データフォルダ] [IP] [ポート]（既定: exe と同じ場所の data、127.0.0.1、18020）
' 要求は myTCPClass.SendDT で届く SEND(MES) 表。MES は pubModule.QueryDTData が作る LF 区切りの行
' （命令、表名、条件、並び順）。表は 1 表 1 ファイル（<表名>.xml、スキーマ付き）でデータフォルダに置く。
' 応答はスキーマ付きの DataTable：データ行（SYSMES 空）と状態行 1 行（SYSMES = OK / ERR051… / NG:…）。
Imports System.Net.Sockets
Imports System.Threading
Imports ValreRen

Public Module DataServer
    Private DataDir As String
    Private ReadOnly TblLock As New Object

    Sub Main(ByVal args() As String)
        DataDir = If(args.Length > 0, args(0), Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data"))
        Directory.CreateDirectory(DataDir)
        Dim svr As New myTCPClass
        svr.ServerIP = If(args.Length > 1, args(1), "127.0.0.1")
        svr.ServerPort = If(args.Length > 2, CInt(args(2)), 18020)
        svr.ListenStart()
        Console.WriteLine("eServer " & svr.ServerIP & ":" & svr.ServerPort & " " & DataDir)
        Do
            Dim tcp As TcpClient = svr.ListenGet()
            If tcp Is Nothing Then Exit Do
            Dim th As New Thread(AddressOf ClientLoop)
            th.IsBackground = True
            th.Start(tcp)
        Loop
    End Sub

    ' 1 接続 1 スレッド。接続が切れるまで要求と応答を繰り返す。
    Private Sub ClientLoop(ByVal tcp As Object)
        Dim cl As New myTCPClass
        cl(0) = tcp
        Do
            ' 届いた要求があるときだけ読む（dtReceive の待ちは DoEvents を呼び、テストでは画面のスレッドと競合する）
            If Not cl(0).Client.Poll(1000000, SelectMode.SelectRead) Then Continue Do
            If cl(0).Available = 0 Then Exit Do
            Dim isErr As String = ""
            Dim dt As DataTable = cl.dtReceive(0, isErr)
            If dt Is Nothing Then
                ' dtReceive は約 1 秒で Nothing を返すので待ち続ける。切断されていれば終わる。
                If isErr <> "" OrElse (cl(0).Client.Poll(0, SelectMode.SelectRead) AndAlso cl(0).Available = 0) Then Exit Do
                Continue Do
            End If
            Dim mes As String = ""
            If dt.Columns.Contains("MES") AndAlso dt.Rows.Count > 0 Then mes = dt.Rows(0)("MES").ToString
            Dim ret As DataTable
            SyncLock TblLock
                ret = Exec(mes)
            End SyncLock
            If cl.SendDT(0, ret, "") <> 0 Then Exit Do
        Loop
        cl.Disconnect(0)
    End Sub

    ' 1 要求を実行して応答表を返す。
    Private Function Exec(ByVal mes As String) As DataTable
        Dim L As New List(Of String)(mes.Split(ChrW(10)))
        ' SELECT * FROM 表 WHERE … は「SELECT / * / FROM 表 / 条件」で届く
        If L.Count > 2 AndAlso L(0).Trim = "SELECT" AndAlso L(1).Trim = "*" AndAlso L(2).Trim.StartsWith("FROM ") Then
            L.RemoveAt(1)
            L(1) = L(1).Trim.Substring(5)
        End If
        Do While L.Count < 4
            L.Add("")
        Loop
        Dim cmd As String = L(0).Trim, tbl As String = L(1).Trim
        Try
            If cmd = "HELLO" OrElse (cmd = "SELECT" AndAlso tbl = "AS") Then
                Dim h As New DataTable("HELLO")
                h.Columns.Add("MES")
                h.Rows.Add("HELLO")
                Return Status(h, "OK")
            End If
            If cmd = "" Then Return Status(Nothing, "NG:命令がありません")
            If Array.IndexOf(New String() {"SELECT", "INSERT", "UPDATE", "DELETE", "CREATE", "optimization"}, cmd) < 0 Then
                Return Status(Nothing, "NG:不明な命令 " & cmd)
            End If
            If tbl = "" OrElse tbl.IndexOfAny(Path.GetInvalidFileNameChars) >= 0 OrElse tbl.IndexOf("\") >= 0 OrElse tbl.StartsWith(".") Then
                Return Status(Nothing, "NG:表名が不正です " & tbl)
            End If
            Dim fn As String = Path.Combine(DataDir, tbl & ".xml")
            Dim dt As New DataTable(tbl)
            If cmd = "CREATE" Then
                If File.Exists(fn) Then Return Status(Nothing, "OK")
                dt.Columns.Add("AUTONO", GetType(Integer))
                For Each c As String In L(2).Split(","c)
                    If c.Trim <> "" AndAlso Not dt.Columns.Contains(c.Trim) Then dt.Columns.Add(c.Trim, GetType(String))
                Next
                dt.WriteXml(fn, XmlWriteMode.WriteSchema)
                Return Status(Nothing, "OK")
            End If
            If Not File.Exists(fn) Then Return Status(Nothing, "ERR051 表がありません " & tbl)
            dt.ReadXml(fn)

            Select Case cmd
                Case "SELECT"
                    Dim r As DataTable = dt.Clone
                    For Each dr As DataRow In dt.Select(L(2), L(3))
                        r.ImportRow(dr)
                    Next
                    Return Status(r, "OK")
                Case "INSERT"
                    ' INSERT の後の条件行（frmJisha が送ることがある）は使わない
                    Dim mx As Object = dt.Compute("MAX(AUTONO)", "")
                    Dim dr As DataRow = dt.NewRow
                    dr("AUTONO") = If(IsDBNull(mx), 0, CInt(mx)) + 1
                    SetValues(dt, dr, L(2))
                    dt.Rows.Add(dr)
                Case "UPDATE"
                    For Each dr As DataRow In dt.Select(L(3))
                        SetValues(dt, dr, L(2))
                    Next
                Case "DELETE"
                    For Each dr As DataRow In dt.Select(L(2))
                        dr.Delete()
                    Next
            End Select
            ' optimization はファイルを書き直すだけ
            dt.AcceptChanges()
            dt.WriteXml(fn, XmlWriteMode.WriteSchema)
            Return Status(Nothing, "OK")
        Catch ex As Exception
            Return Status(Nothing, "NG:" & ex.Message)
        End Try
    End Function

    ' 「(列,…) VALUES ('値',…)」または「SET 列='値', …」の値を行に入れる（挙げた列だけ変わる）。
    Private Sub SetValues(ByVal dt As DataTable, ByVal dr As DataRow, ByVal s As String)
        Dim cols As New List(Of String), vals As List(Of String)
        s = s.Trim
        If s.StartsWith("SET ") Then
            vals = SplitList(s.Substring(4))
            For i As Integer = 0 To vals.Count - 1
                Dim p As Integer = vals(i).IndexOf("=")
                cols.Add(vals(i).Substring(0, p))
                vals(i) = vals(i).Substring(p + 1)
            Next
        Else
            Dim a As Integer = s.IndexOf("("), b As Integer = s.IndexOf(")")
            cols.AddRange(s.Substring(a + 1, b - a - 1).Split(","c))
            vals = SplitList(s.Substring(s.IndexOf("(", b) + 1))
        End If
        For i As Integer = 0 To Math.Min(cols.Count, vals.Count) - 1
            Dim c As String = cols(i).Trim, v As String = vals(i).Trim
            If c = "AUTONO" Then Continue For
            If v.Length >= 2 AndAlso v.StartsWith("'") AndAlso v.EndsWith("'") Then v = v.Substring(1, v.Length - 2).Replace("''", "'")
            If Not dt.Columns.Contains(c) Then dt.Columns.Add(c, GetType(String))
            dr(c) = v
        Next
    End Sub

    ' 引用符の外のカンマで区切る。引用符の外の ")" で終わる。
    Private Function SplitList(ByVal s As String) As List(Of String)
        Dim r As New List(Of String), cur As New System.Text.StringBuilder, q As Boolean = False
        For Each c As Char In s
            If c = "'"c Then q = Not q
            If Not q AndAlso (c = ","c OrElse c = ")"c) Then
                r.Add(cur.ToString)
                cur.Clear()
                If c = ")"c Then Return r
            Else
                cur.Append(c)
            End If
        Next
        If cur.ToString.Trim <> "" Then r.Add(cur.ToString)
        Return r
    End Function

    ' 応答表：データ行の後に状態行（SYSMES）を 1 行付ける。エラーは SYSMES だけの表（3 列未満）。
    Private Function Status(ByVal dt As DataTable, ByVal mes As String) As DataTable
        If dt Is Nothing Then dt = New DataTable("RESULT")
        dt.Columns.Add("SYSMES", GetType(String))
        Dim dr As DataRow = dt.NewRow
        dr("SYSMES") = mes
        dt.Rows.Add(dr)
        Return dt
    End Function
End Module
