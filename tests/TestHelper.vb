Imports System.Reflection
Imports System.Threading
Imports eGyomuSys

''' <summary>
''' テスト共通：データサーバーの代役（eServer）をこのプロセスで起動し、メッセージボックスに自動で答える。
''' </summary>
Public Module TestHelper

    ''' <summary>
    ''' _port stays 0 until the server has been started, so it also serves as the once-only flag for
    ''' the start-up block.
    ''' </summary>
    Private _port As Integer
    Public DataDir As String
    ''' <summary>表示されたメッセージボックスの本文</summary>
    Public Shown As New List(Of String)
    ''' <summary>次からのメッセージボックスに返す答え（そのボタンが無い箱には最初のボタン）</summary>
    Public Answer As DialogResult = DialogResult.OK
    ''' <summary>
    ''' ThreadStatic, so each thread that calls StartServer creates and keeps its own timer.
    ''' </summary>
    <ThreadStatic> Private MsgTimer As System.Windows.Forms.Timer

    ''' <summary>
    ''' 一度だけ eServer を空のデータフォルダで起動し、Settei.xml の SERVER をそこへ向ける。
    ''' </summary>
    Public Sub StartServer()
        If _port = 0 Then
            DataDir = Path.Combine(Path.GetTempPath(), "esd_" & Guid.NewGuid().ToString("N"))
            Directory.CreateDirectory(DataDir)
            ' The server folder is seeded with a copy of every file in the data folder next to the
            ' test binaries, so tests never change the originals.
            For Each f As String In Directory.GetFiles(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data"))
                File.Copy(f, Path.Combine(DataDir, Path.GetFileName(f)))
            Next
            ' Binding port 0 asks the OS for a free port; the listener is stopped so the server
            ' can take that port.
            Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
            l.Start()
            _port = CType(l.LocalEndpoint, Net.IPEndPoint).Port
            l.Stop()
            Dim t As New Thread(Sub() eServer.DataServer.Main({DataDir, "127.0.0.1", _port.ToString()}))
            t.IsBackground = True
            t.Start()
            ' The half-second sleep gives the background server time to start listening before the
            ' first query.
            Thread.Sleep(500)
        End If
        ' These settings are written on every call, not only the first, so each test starts with
        ' PTS pointed at the local server.
        PTS.SetPARAM("SERVER", "IP", "127.0.0.1")
        PTS.SetPARAM("SERVER", "PORT", _port.ToString())
        If MsgTimer Is Nothing Then
            'タイマーはスレッドごと（そのスレッドのメッセージループで動く）
            MsgTimer = New System.Windows.Forms.Timer With {.Interval = 50}
            AddHandler MsgTimer.Tick, AddressOf MsgTimer_Tick
            MsgTimer.Start()
        End If
    End Sub

    ''' <summary>
    ''' 送った命令の返事（SYSMES）を返す。
    ''' </summary>
    Public Function Exec(ByVal strSql As String, Optional ByRef dt As DataTable = Nothing) As String
        Dim strMes As String = ""
        ' strMes is passed to QueryDTData to receive the reply, and dt is replaced even when the
        ' caller passed none.
        dt = QueryDTData(strSql, strMes)
        Return strMes
    End Function

    ''' <summary>
    ''' フォームの Private なメソッド（イベントハンドラーなど）を呼ぶ。
    ''' </summary>
    Public Function CallPrivate(ByVal obj As Object, ByVal name As String, ParamArray args() As Object) As Object
        Dim m As MethodInfo = obj.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
        ' With no arguments and a two-parameter method, the call is treated as an event handler
        ' and gets the object itself as sender and EventArgs.Empty; any other shape needs explicit
        ' args.
        If args.Length = 0 AndAlso m.GetParameters().Length = 2 Then args = {obj, EventArgs.Empty}
        Return m.Invoke(obj, args)
    End Function

    ''' <summary>
    ''' テストだけがライセンス確認の後ろから始める：PTSClass.Init が受け付けた状態にする（GridBind が働く）。
    ''' </summary>
    Public Sub OpenGridBind(ByVal p As ValreRen.PTSClass)
        Dim t As Type = GetType(ValreRen.PTSClass)
        Dim pw As FieldInfo = t.GetField("passWrd", BindingFlags.Instance Or BindingFlags.NonPublic)
        ' The value of passWrd is copied into _password on the given instance.
        t.GetField("_password", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(p, pw.GetValue(p))
    End Sub

    'ボタンの種類ごとの答え（先頭が既定）
    Private Function ButtonResults(ByVal kind As MessageBoxButtons) As DialogResult()
        ' The first entry is the fallback when Answer is not one of the box's buttons; for example
        ' Answer Yes on an OK box gives OK.
        Select Case kind
            Case MessageBoxButtons.OKCancel : Return {DialogResult.OK, DialogResult.Cancel}
            Case MessageBoxButtons.YesNo : Return {DialogResult.Yes, DialogResult.No}
            Case MessageBoxButtons.YesNoCancel : Return {DialogResult.Yes, DialogResult.No, DialogResult.Cancel}
            Case MessageBoxButtons.RetryCancel : Return {DialogResult.Retry, DialogResult.Cancel}
            Case MessageBoxButtons.AbortRetryIgnore : Return {DialogResult.Abort, DialogResult.Retry, DialogResult.Ignore}
            Case Else : Return {DialogResult.OK}
        End Select
    End Function

    'モーダルのメッセージボックスを見つけたら本文を記録して Answer で閉じる
    Private Sub MsgTimer_Tick(ByVal sender As Object, ByVal e As EventArgs)
        ' ToArray takes a snapshot of OpenForms, because setting DialogResult closes the box and
        ' changes the collection during the loop.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
            ' The box is matched by type name; when msgbox_text is missing, the caption is
            ' recorded instead.
            If f.GetType().Name = "MessageBoxForm" Then
                Dim fi As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                Shown.Add(If(fi Is Nothing, f.Text, CStr(fi.GetValue(f))))
                '箱にその答えのボタンがあれば Answer、無ければ最初のボタン（OK など）
                Dim kind As MessageBoxButtons = CType(f.GetType().GetField("msgbox_buttons", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f), MessageBoxButtons)
                Dim results() As DialogResult = ButtonResults(kind)
                ' Setting DialogResult on the modal box ends it and hands that result back to the
                ' MessageBox.Show caller.
                f.DialogResult = If(results.Contains(Answer), Answer, results(0))
            End If
        Next
    End Sub

End Module
