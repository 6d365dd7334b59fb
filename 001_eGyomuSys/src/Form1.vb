Imports ValreRen

''' <summary>
''' データサーバーとの接続。すべての QueryDTData はここを通る。
''' サーバーの IP とポートは Settei.xml の SERVER グループ（IP, PORT）から読む。
''' </summary>
Public Class Form1

    ''' <summary>
    ''' Nothing means there is no connection. IsConnect builds a new client on demand, and
    ''' Disconnect sets this back to Nothing.
    ''' </summary>
    Private TCP As myTCPClass
    '更新系の送信記録（Jurnal_ADD_File でログに書く）
    Private Jurnal As New List(Of String)

    ''' <summary>
    ''' 起動時の接続。進捗を pb に出し、接続できなければ False（プログラムは終了する）。
    ''' </summary>
    Public Function Init_1(ByVal pb As ProgressBar, ByRef status As String) As Boolean
        pb.Value = 0
        status = "connecting DataServer"
        If Not IsConnect() Then
            PTS.ShowMsg(PTSClass.MsgType.接続エラー, "サーバーと接続できません。サーバープログラムを確認して再起動してください。" & vbCrLf & _
                        PTS.GetPARAM("SERVER", "IP") & ":" & PTS.GetPARAM("SERVER", "PORT"), "", "", "")
            Return False
        End If
        pb.Value = pb.Maximum
        status = "loading DatabaseFile"
        Return True
    End Function

    ''' <summary>
    ''' 1行の SEND(MES) テーブルを送り、サーバーの返事を返す。未接続なら接続する。
    ''' 通信できないときは SYSMES が "NG:" で始まる行を返す。
    ''' </summary>
    Public Function MainThread1_dtReceive(ByVal dtSend As DataTable) As DataTable
        Dim dt As DataTable = Nothing
        Dim i As Integer

        If Not IsConnect() Then Return NGTable("サーバーと接続できません")
        ' A nonzero result from SendDT counts as a failure. The connection is dropped so that the
        ' next call reconnects from scratch.
        If TCP.SendDT(0, dtSend, "") <> 0 Then
            Disconnect()
            Return NGTable("送信できませんでした")
        End If
        'dtReceive は約1秒で Nothing を返すので、返事が来るまで待ち直す
        For i = 1 To 30
            dt = TCP.dtReceive(0)
            ' The loop also stops early once the socket is gone, since waiting longer could not
            ' bring a reply.
            If dt IsNot Nothing OrElse TCP(0) Is Nothing OrElse TCP(0).Connected = False Then Exit For
        Next
        ' After 30 empty receives, about 30 seconds at roughly one second each, the connection is
        ' dropped and an NG table is returned.
        If dt Is Nothing Then
            Disconnect()
            Return NGTable("サーバーからの応答がありません")
        End If

        ' The first row of dtSend must have a MES column. Only statements that do not start with
        ' SELECT or HELLO are recorded, and the check is case-sensitive. Line feeds become spaces,
        ' so "UPDATE X" + LF + "SET" is stored as "UPDATE X SET". Nothing is recorded unless a
        ' reply arrived.
        Dim strMes As String = dtSend.Rows(0)("MES").ToString
        If Not strMes.StartsWith("SELECT") AndAlso Not strMes.StartsWith("HELLO") Then Jurnal.Add(strMes.Replace(vbLf, " "))
        Return dt
    End Function

    ''' <summary>
    ''' この実行中にサーバーへ送った更新の記録を LogFileTcp に追記して、記録を空にする。
    ''' isCrypt が True なら暗号化して書く（myTCPClass.SaveLog）。
    ''' </summary>
    Public Sub Jurnal_ADD_File(ByVal isCrypt As Boolean)
        ' A separate instance is used only for writing the log, so this works even when no
        ' connection is open.
        Dim wTCP As New myTCPClass
        wTCP.LogFileName = LogFileTcp
        For Each strMes As String In Jurnal
            wTCP.SaveLog(strMes, isCrypt)
        Next
        ' If SaveLog throws, Clear is not reached and the list keeps its entries.
        Jurnal.Clear()
    End Sub

    ''' <summary>
    ''' 接続を閉じる（pubModule.FrmClosing から）。
    ''' </summary>
    Public Sub Disconnect()
        If TCP IsNot Nothing Then TCP.Disconnect(0)
        TCP = Nothing
    End Sub

    Private Function IsConnect() As Boolean
        ' An open connection is reused. Otherwise a new client is built from the SERVER settings
        ' on each check.
        If TCP IsNot Nothing AndAlso TCP(0) IsNot Nothing AndAlso TCP(0).Connected Then Return True
        TCP = New myTCPClass
        TCP.ServerIP = PTS.GetPARAM("SERVER", "IP")
        ' Val turns a missing or non-numeric PORT into 0.
        TCP.ServerPort = Val(PTS.GetPARAM("SERVER", "PORT"))
        TCP.LogFileName = LogFileTcp
        If TCP.Connect() Then Return True
        ' Resetting TCP on failure makes the next call try to connect again.
        TCP = Nothing
        Return False
    End Function

    Private Function NGTable(ByVal strMes As String) As DataTable
        Dim dt As New DataTable("NG")
        dt.Columns.Add("SYSMES")
        dt.Rows.Add("NG:" & strMes)
        Return dt
    End Function

End Class
