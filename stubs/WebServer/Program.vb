' ベンダーの Web サービスの代わり：更新サーバー（UpdateServer.vb）、ライセンスのユーザー認証（LicenseCheck.vb：常に拒否）、
' eデータWeb（DataWeb.vb）。ループバックの HttpListener で受ける。
' 引数：[プレフィックスまたはポート（既定 http://127.0.0.1:18080/）] [更新フォルダ（既定 exe と同じ場所の update）]
Imports ValreRen

Public Module Program

    Friend ReadOnly PTS As New PTSClass

    Public Sub Main(ByVal args() As String)
        Dim prefix As String = "http://127.0.0.1:18080/"
        If args.Length > 0 Then prefix = If(IsNumeric(args(0)), "http://127.0.0.1:" & args(0) & "/", args(0))
        Dim folder As String = If(args.Length > 1, args(1), Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "update"))
        Dim listener As New HttpListener
        listener.Prefixes.Add(prefix)
        listener.Start()
        Console.WriteLine("WebServer " & prefix & "  更新フォルダ " & folder)
        Do
            Dim ctx As HttpListenerContext = listener.GetContext()
            Console.WriteLine(ctx.Request.HttpMethod & " " & ctx.Request.Url.PathAndQuery)
            Try
                Reply(ctx, Dispatch(ctx, folder))
            Catch ex As Exception
                Console.WriteLine(ex.ToString)
                ctx.Response.StatusCode = 500
            End Try
            ctx.Response.Close()
        Loop
    End Sub

    '要求のパスで振り分ける。返すものが無ければ Nothing（404）
    Private Function Dispatch(ByVal ctx As HttpListenerContext, ByVal folder As String) As Object
        Dim q = ctx.Request.QueryString
        Dim p As String = Uri.UnescapeDataString(ctx.Request.Url.AbsolutePath)
        Dim name As String = p.Substring(p.LastIndexOf("/") + 1).ToLower()
        If p.ToLower().Contains("/pgupdate/files/") Then
            If name = "dldata2.pt2" Then Return UpdateServer.FileList(folder)
            Return UpdateServer.BlockFile(folder, name)
        ElseIf p.ToLower().Contains("/pgupdate/") AndAlso name = "usercheck.aspx" Then
            Return UpdateServer.UserCheck(q("id"), New Uri(ctx.Request.Url, "files").ToString())
        End If
        Select Case name
            Case "usercheck.aspx" : Return LicenseCheck.UserCheck()
            Case "usercheckdt.aspx" : Return LicenseCheck.UserData()
            Case "getdataesys.aspx" : Return DataWeb.Search(q)
            Case "putdataesys.aspx" : Return DataWeb.Upload(q, ctx.Request.InputStream)
        End Select
        Return Nothing
    End Function

    Private Sub Reply(ByVal ctx As HttpListenerContext, ByVal body As Object)
        If body Is Nothing Then
            ctx.Response.StatusCode = 404
            Return
        End If
        Dim b() As Byte = If(TypeOf body Is String, Text.Encoding.UTF8.GetBytes(body), body)
        ctx.Response.ContentLength64 = b.Length
        ctx.Response.OutputStream.Write(b, 0, b.Length)
    End Sub

    ''' <summary>
    ''' id（MakeCrypt("ユーザー?パスワード?…", True) のバイトを 1 バイトごとに Hex &amp; "_"）を読む。
    ''' ヘッダーが &amp;HB0～&amp;HB9 なら反転したまま、70～79 なら反転なし（Mono では交互に届く）。読めなければ Nothing。
    ''' </summary>
    Friend Function ReadUser(ByVal id As String) As String
        Try
            Dim b() As Byte = id.Split(New Char() {"_"c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(h) Convert.ToByte(h, 16)).ToArray()
            Dim head = b.Take(8)
            Dim s As String = Nothing
            If b.Length < 8 Then
            ElseIf head.All(Function(x) x >= &HB0 AndAlso x <= &HB9) Then
                s = PTS.RetCrypt(b, True)
            ElseIf head.All(Function(x) x >= 70 AndAlso x <= 79) Then
                s = PTS.RetCrypt(b, False)
            End If
            If s IsNot Nothing AndAlso s.Split("?"c).Length >= 3 AndAlso s.Split("?"c)(0) <> "" Then Return s
        Catch ex As Exception
        End Try
        Return Nothing
    End Function

    'スキーマ付きの DataTable XML（UTF-8）
    Friend Function XmlBytes(ByVal dt As DataTable) As Byte()
        Dim ms As New MemoryStream
        dt.WriteXml(ms, XmlWriteMode.WriteSchema)
        Return ms.ToArray()
    End Function

End Module
