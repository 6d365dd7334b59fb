Imports System
Imports System.Timers
Imports System.IO
Imports System.Text
Imports System.Threading
Imports System.Net
Imports System.Net.Sockets
Imports System.Xml
Imports System.Windows.Forms
Public Class myTCPClass

    ''' <summary>
    ''' strRecv takes this lock as a reader and Disconnect takes it as a writer, so a disconnect
    ''' waits until every running string receive has finished, while receives on different slots can
    ''' run together.
    ''' </summary>
    Private __RecvLock As New System.Threading.ReaderWriterLock
    ''' <summary>
    ''' Send holds this as a writer, so raw sends are serialized across all session slots, not just
    ''' within one connection.
    ''' </summary>
    Private __SendLock As New System.Threading.ReaderWriterLock
    ''' <summary>
    ''' dtReceive only ever takes this as a reader, so one table receive never blocks another.
    ''' </summary>
    Private __dtRecvLock As New System.Threading.ReaderWriterLock
    ''' <summary>
    ''' SendDT holds this as a writer only while the serialized XML is copied to the network stream.
    ''' </summary>
    Private __dtSendLock As New System.Threading.ReaderWriterLock

    ''' <summary>
    ''' There are 100 client slots, indexed 0 to 99. Connect always fills slot 0; the other methods
    ''' use whatever index they are given.
    ''' </summary>
    Private Session(99) As System.Net.Sockets.TcpClient ' TCPStream
    Private Listener As System.Net.Sockets.TcpListener
    Private RecvSession As TcpClient
    ''' <summary>
    ''' The wait loops in strRecv and dtReceive clear this on each idle pass and set it once bytes
    ''' are available, so IsData reports whether the latest wait saw data.
    ''' </summary>
    Private isDataFind As Boolean = False
    Private SVRIP As String
    Private SVRPORT As Integer
    ''' <summary>
    ''' This is set while ListenStart runs, so a nested call returns at once instead of creating a
    ''' second listener.
    ''' </summary>
    Private ListnerBlock As Boolean = False
    ''' <summary>
    ''' When True, dtReceive abandons both its wait loop and its byte-reading loop and returns
    ''' Nothing.
    ''' </summary>
    Private _CloseForm As Boolean
    Dim PTS As New PTSClass ' ValreRen
    Private _frm As Form
    Private _txtMes As TextBox
    Private FileName As String
    ''' <summary>
    ''' SVRIP
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
#Region "Property"
    Public Property ServerIP() As String
        Get
            Return SVRIP
        End Get
        Set(ByVal value As String)
            SVRIP = value
        End Set

    End Property
    ''' <summary>
    ''' SVRPort
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ServerPort() As Integer
        Get
            Return SVRPORT
        End Get
        Set(ByVal value As Integer)
            SVRPORT = value
        End Set
    End Property
    ''' <summary>
    ''' Form
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property frm() As System.Windows.Forms.Form
        Get
            Return _frm
        End Get
        Set(ByVal value As System.Windows.Forms.Form)
            _frm = value
        End Set
    End Property
    Public WriteOnly Property CloseForm() As Boolean
        Set(ByVal value As Boolean)
            _CloseForm = value
        End Set
    End Property
    ''' <summary>
    ''' TextBox
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property txtMes() As TextBox
        Get
            Return _txtMes
        End Get
        Set(ByVal value As TextBox)
            ' The current _frm is copied to PTS here, so frm must be assigned before txtMes for
            ' PTS to get the form.
            PTS.frm = _frm
            _txtMes = value
        End Set
    End Property
    ''' <summary>
    ''' NetworkStreamにデータ有り
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property IsData() As Boolean
        Get
            Return isDataFind
        End Get
    End Property
    Public ReadOnly Property RcvSession() As TcpClient
        Get
            Return RecvSession
        End Get
    End Property
    ''' <summary>
    ''' セッション
    ''' </summary>
    ''' <param name="int"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Default Public Property ClientSession(ByVal [int] As Integer) As System.Net.Sockets.TcpClient
        Get
            Return Session([int])

        End Get
        Set(ByVal value As System.Net.Sockets.TcpClient)
            Session([int]) = value
        End Set
    End Property
#End Region
#Region "自己Listener操作 Function"
    ''' <summary>
    ''' Listener_Start
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ListenStart()
        If ListnerBlock Then Exit Sub
        ListnerBlock = True
        ' There is no Catch here. An unparseable SVRIP or a port already in use propagates to the
        ' caller, while Finally still clears the guard.
        Try
            Dim addr As System.Net.IPAddress = System.Net.IPAddress.Parse(SVRIP)
            ' The listener is built only once, so a changed ServerIP or ServerPort takes effect
            ' only after ListenStop.
            If Listener Is Nothing Then
                Dim lsn As New System.Net.Sockets.TcpListener(addr, SVRPORT)
                lsn.Start()
                Listener = lsn
            End If
        Finally
            ListnerBlock = False
        End Try
    End Sub
    ''' <summary>
    ''' Listener_Stop
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ListenStop()
        ' Clearing Listener lets the next ListenStart build a fresh listener on the current
        ' address and port.
        If Listener Is Nothing = False Then
            Listener.Stop()
            Listener = Nothing
        End If
        'RecvSession
        If RecvSession Is Nothing = False Then
            RecvSession.Close()
            RecvSession = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Listener Get
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ListenGet() As System.Net.Sockets.TcpClient
        ' This blocks until a client connects. If ListenStart never ran, or the listener is
        ' stopped during the wait, the exception is swallowed and Nothing is returned.
        Try

            Return Listener.AcceptTcpClient
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    Public Function getJAPAN(ByVal byteData() As Byte) As String
        Dim strReadData As String = ""
        Dim sjisEnc As System.Text.Encoding = System.Text.Encoding.GetEncoding("shift_jis")
        ''返された値を文字列に変換
        strReadData = sjisEnc.GetString(byteData)
        ' InStr is 1-based, so LFs are replaced only when the first LF is not the last character.
        ' For "a" & vbLf & "b" (length 3), InStr gives 2 and every LF becomes CRLF. For "ab" &
        ' vbLf it gives 3, and the text is left unchanged.
        If InStr(strReadData, vbLf) > 0 And InStr(strReadData, vbLf) < strReadData.Length Then
            strReadData = strReadData.Replace(vbLf, vbCrLf)
        End If
        Return strReadData
    End Function

#End Region
#Region "STR SEND/RECEIVE"
    ''' <summary>
    ''' String Recv
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function strRecv(ByVal id As Integer) As String
        __RecvLock.AcquireReaderLock(-1)
        Try
            '切断されたクライアントは排除する
            If Session(id).Connected = False Then Return "-1"
            Dim ns As System.Net.Sockets.NetworkStream = Session(id).GetStream()

            'クライアントから送られたデータを受信する
            Dim resMsg As String = ""

            'クライアントから送られたデータを受信する
            '受信したデータを蓄積するためのMemoryStream
            Dim ms As New System.IO.MemoryStream()
            'データを受信する
            Dim resBytes(8191) As Byte
            Dim resSize As Integer
            Dim isReceived As Boolean = True
            '切断されたときはすぐに抜ける

            Dim dtRecv As New DataTable

            Dim br As New System.IO.BinaryReader(ns)


            ' This wait has no time limit. It pumps the UI message loop every 10 ms until data
            ' arrives or the poll below shows the connection closed.
            While ns.DataAvailable = False
                isDataFind = False
                Try
                    Application.DoEvents()
                Catch ex As Exception

                End Try


                'CPU使用率１００％を避けるため
                Thread.Sleep(10)
                ' Poll with SelectRead is True when data is readable or the connection has closed.
                ' With DataAvailable still False, that means the peer closed.
                If Session(id).Client.Poll(0, SelectMode.SelectRead) AndAlso ns.DataAvailable = False Then Return "-1"
            End While
            isDataFind = True

            '読み込んだサイズが0のときは切断されたと判断する
            Do
                ' A message is whatever arrives until a read leaves no bytes pending. Data that
                ' arrives with a gap in the middle can therefore be split across several strRecv
                ' calls.
                Try
                    resSize = ns.Read(resBytes, 0, resBytes.Length)
                    ' A zero-length read means the peer closed, but the bytes already gathered are
                    ' still decoded and returned.
                    If resSize = 0 Then
                        Exit Do
                    End If
                Catch ex As Exception
                    Exit Do
                End Try

                '読み込んだデータをMemoryStreamに蓄積するほうがいい
                ms.Write(resBytes, 0, resSize)
                isReceived = False
                If ns.DataAvailable = True Then isReceived = True
            Loop While isReceived

            '受信したデータを文字列に変換
            resMsg = Encoding.Unicode.GetString(ms.ToArray())
            ms.Close()

            Return resMsg
        Catch ex As Exception
            Debug.WriteLine("strRECV:" & ex.ToString)
            Return "-1"
        Finally
            __RecvLock.ReleaseReaderLock()
        End Try
    End Function
    ''' <summary>
    ''' This connects synchronously and always into slot 0, replacing the client reference that slot
    ''' 0 held.
    ''' </summary>
    Public Function Connect() As Boolean
        Try
            Session(0) = New System.Net.Sockets.TcpClient()
            Session(0).Connect(SVRIP, SVRPORT)
            Return True
        Catch ex As Exception
            Debug.WriteLine("Connect:" & ex.ToString)
            SaveLog("Connect:" & ex.ToString, True)
            Return False
        End Try
    End Function
    ''' <summary>
    '''接続を閉じる
    ''' </summary>
    ''' <param name="int"></param>
    ''' <remarks></remarks>
    Public Sub Disconnect(ByVal [int] As Integer, Optional ByVal isDown As Boolean = False)
        __RecvLock.AcquireWriterLock(-1)
        Try
            ' A slot that is already Nothing is skipped, so a second Disconnect on the same index
            ' does nothing.
            If Session([int]) IsNot Nothing Then
                Try
                    ' With isDown True, Exit Try skips only the stream close. The client is still
                    ' closed and its slot is still cleared.
                    If isDown Then Exit Try
                    Session([int]).GetStream.Close()
                Catch ex As Exception
                    Debug.WriteLine("DisConnect_Stream:" & ex.ToString)
                    SaveLog("DisConnect_Stream:" & ex.ToString, True)
                End Try
                Session([int]).Close()
                Session([int]) = Nothing
            End If
        Catch ex As Exception
            Debug.WriteLine("DisConnect:" & ex.ToString)
            SaveLog("DisConnect:" & ex.ToString, True)
        Finally
            __RecvLock.ReleaseWriterLock()
        End Try

    End Sub
    ''' <summary>
    ''' Send
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Send(ByVal [int] As Integer, ByVal data() As Byte) As Short
        ' This check runs before the lock is taken, so an empty or dropped slot returns -1 without
        ' waiting for other senders.
        If Session([int]) Is Nothing OrElse Session([int]).Connected = False Then Return -1
        __SendLock.AcquireWriterLock(-1)
        Dim ns As System.Net.Sockets.NetworkStream = Nothing
        Dim bw As System.IO.BinaryWriter = Nothing
        Try
            'データを送信する
            ns = Session([int]).GetStream

            ' Write(Byte()) sends the bytes as they are, with no length prefix. The writer is
            ' flushed but not closed, because closing it would close the session's NetworkStream.
            bw = New System.IO.BinaryWriter(ns)
            bw.Write(data)
            bw.Flush()

            Return 0
        Catch ex As Exception
            Debug.WriteLine(ex.ToString)
            SaveLog("SEND:" & ex.ToString, True)
            Return -1
        Finally
            __SendLock.ReleaseWriterLock()
        End Try
    End Function
#End Region
#Region "DataTable SEND/RECEIVE"
    ''' <summary>
    ''' DataTable Send
    ''' </summary>
    ''' <param name="int"></param>
    ''' <param name="dt"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SendDT(ByVal [int] As Integer, ByVal dt As DataTable, ByRef strText As String) As Short
        If Session([int]) Is Nothing Then Return -1
        If Session([int]).Connected = False Then Return -1
        Dim ms As New System.IO.MemoryStream()
        ' DataTable.WriteXml rejects an unnamed table, so an unnamed table is renamed "SEND", and
        ' the caller's table keeps that name.
        If dt.TableName = "" Then dt.TableName = "SEND"
        Try

            'dtをストリームに保存
            dt.WriteXml(ms, Data.XmlWriteMode.WriteSchema)

            ' The lock is taken only after serialization, so building large XML does not hold up
            ' other table sends.
            __dtSendLock.AcquireWriterLock(-1)
            Dim ns As System.Net.Sockets.NetworkStream = Session([int]).GetStream()

            ' WriteTo copies the whole buffer regardless of ms.Position, so no rewind is needed
            ' first.
            ms.WriteTo(ns)
            __dtSendLock.ReleaseWriterLock()
            ms.Close()
            Return 0
        Catch ex As Exception
            Debug.WriteLine("SENDDT:" & ex.ToString)
            SaveLog("SENDDT" & ex.ToString, True)
            Return -1
        Finally
            ms.Flush()
            ms.Close()
            ms.Dispose()
            ' This releases the lock only when an exception struck between acquiring it and the
            ' explicit release above.
            If __dtSendLock.IsWriterLockHeld Then __dtSendLock.ReleaseWriterLock()
        End Try

    End Function
    ''' <summary>
    ''' DataTable Receive
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function dtReceive(ByVal id As Integer, Optional ByRef isErr As String = "") As Data.DataTable
        Dim xmlRead As XmlReader = Nothing, ms As MemoryStream = Nothing, md As MemoryStream = Nothing
        ' resBytes starts with 8193 elements (upper bound 8192) and grows by 8192 each time it
        ' fills.
        Dim resBytes(8192) As Byte, chs() As Char, mem() As Byte, ns As System.Net.Sockets.NetworkStream = Nothing
        Dim xmlReader11 As System.Xml.XmlReader = Nothing
        Dim stDt As String = "", i As Integer = 0
        ' mem holds the 13-byte terminator that marks the end of one serialized table.
        chs = "</NewDataSet>".ToCharArray
        mem = System.Text.Encoding.UTF8.GetBytes(chs)
        Dim t As String = ""
        Dim dt As New DataTable
        Dim par As Integer

        If Session(id) Is Nothing OrElse Session(id).Connected = False Then Return Nothing

        __dtRecvLock.AcquireReaderLock(-1)
        Try
            ns = Session(id).GetStream()
            If ns.CanRead = False Then ns.Close() : Return Nothing
            Dim isReceived As Boolean = True
            Dim br As New System.IO.BinaryReader(ns)

            Dim count As Integer = 0
            ' The loop makes up to 101 passes of about 10 ms each, so roughly one second without
            ' data makes the call return Nothing.
            While ns.CanRead AndAlso ns.DataAvailable = False

                isDataFind = False
                If _CloseForm Or ns.CanRead = False Then Return Nothing
                Try
                    Application.DoEvents()
                    If Session(id) Is Nothing OrElse Session(id).Connected = False Then
                        ' The lock is released here explicitly, and Finally checks
                        ' IsReaderLockHeld, so it is not released twice.
                        __dtRecvLock.ReleaseReaderLock()
                        Return Nothing
                    End If
                Catch ex As Exception
                    SaveLog(ex.ToString, True)
                    Debug.WriteLine(ex.ToString)
                End Try


                'CPU使用率１００％を避けるため
                Thread.Sleep(10)
                If count >= 100 Then Return Nothing
                count += 1
            End While

            i = 0
            ' "CLS" lets a caller stop once data is seen without consuming it, which leaves the
            ' bytes in the stream.
            If isErr = "CLS" Then Return Nothing
            Dim Following As Boolean = False
            Dim ip As Boolean = False
            par = 0
            Do
                If _CloseForm Or ns.CanRead = False Then Return Nothing
                ' ReadByte blocks until a byte arrives. The -1 it returns at end of stream cannot
                ' be stored in a Byte, so the assignment throws, and the Catch sets isErr to
                ' "RECV_ER" and returns Nothing.
                Dim read As Integer = ns.ReadByte
                resBytes(i) = read
                i = i + 1
                ' For example, when i reaches 8193 the array is resized to upper bound 16384,
                ' keeping the bytes already read.
                If i > resBytes.Length - 1 Then
                    ReDim Preserve resBytes(resBytes.Length - 1 + 8192)
                End If

                ' ip latches on any ">" byte, which is the terminator's last byte. The full
                ' comparison below runs only once more than 100 bytes are buffered.
                If mem(mem.Length - 1) = read Then
                    ip = True
                End If
                If ip And i > 100 Then
                    Dim En As Boolean = True

                    For fg As Integer = 0 To mem.Length - 1

                        ' This compares the last 13 bytes. With i = 150, it checks resBytes(137)
                        ' through resBytes(149) against mem.
                        If mem(fg) <> resBytes(i - mem.Length + fg) Then
                            En = False
                            Exit For
                        End If

                    Next
                    If En Then Exit Do
                    par = 0
                    ip = False
                    Following = False
                End If


                ' When the stream is momentarily empty, reading stops only if the buffer already
                ' ends with the terminator. Otherwise the next ReadByte blocks for the rest of the
                ' table. This path also ends tables of 100 bytes or fewer, which the check above
                ' skips.
                If ns.DataAvailable = True Then
                    isReceived = True
                Else
                    Dim ENF As Boolean = True
                    For rt As Integer = 0 To mem.Length - 1
                        ' The i < mem.Length test keeps fewer than 13 bytes from ever counting as
                        ' a complete table.
                        If i < mem.Length OrElse mem(rt) <> resBytes(i - mem.Length + rt) Then
                            ENF = False
                            Exit For
                        End If
                    Next
                    If ENF Then
                        isReceived = False
                    Else
                        t = "再取得！！"

                    End If
                End If

            Loop While isReceived
            md = New System.IO.MemoryStream()
            md.Write(resBytes, 0, i)

            ''領域返す
            stDt = Encoding.UTF8.GetString(md.ToArray)
            md.Position = 0
            xmlRead = System.Xml.XmlReader.Create(md)
            ' BeginLoadData suspends notifications, index maintenance and constraints until
            ' EndLoadData, while rows are loaded.
            dt.BeginLoadData()

            ' Position goes back to 0 because Write left it at the end, and ReadXml would
            ' otherwise find no content.
            md.Position = 0
            ' ReadXml takes the table name and columns from the inline schema that SendDT writes.
            dt.ReadXml(md)

            ''領域返す
            dt.EndLoadData()
            md.Close()

        Catch ex As Exception

            If md Is Nothing = False Then md.Flush() : md.Close() : md.Dispose()
            If ms Is Nothing = False Then ms.Flush() : ms.Close() : ms.Dispose()
            Debug.WriteLine("dtRECV:" & ex.ToString)
            SaveLog("dtRECV:" & ex.ToString, True)
            dt = Nothing
            isErr = "RECV_ER"
        Finally
            If xmlRead Is Nothing = False Then xmlRead.Close()
            If xmlReader11 Is Nothing = False Then xmlReader11.Close()
            ' This covers the early Return Nothing paths inside the Try, which leave without
            ' releasing the lock themselves.
            If __dtRecvLock.IsReaderLockHeld Then __dtRecvLock.ReleaseReaderLock()
        End Try
        Return dt
    End Function
#End Region

    ''' <summary>
    ''' The text is encoded as UTF-16 so that strRecv can decode it. The result is Send's 0 or -1.
    ''' </summary>
    Public Function strSend(ByVal [int] As Integer, ByVal md As String) As Short


        Dim send() As Char = md.ToCharArray
        Dim mem() As Byte = System.Text.Encoding.Unicode.GetBytes(send)
        Return Me.Send([int], mem)
    End Function

#Region "Log出力"
    Public WriteOnly Property LogFileName() As String
        Set(ByVal value As String)
            FileName = value
        End Set
    End Property
    ''' <summary>
    '''  SaveLog
    ''' </summary>
    ''' <param name="mes"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SaveLog(ByVal mes As String, ByVal crypt As Boolean) As Boolean
        Dim Bw As IO.BinaryWriter
        Dim F As IO.FileStream = Nothing
        Dim sw As StreamWriter = Nothing
        Bw = Nothing
        Try
            F = New FileStream(FileName, FileMode.Append, IO.FileAccess.Write)
            Bw = New BinaryWriter(F, System.Text.Encoding.Default)
            Dim nowDate As Date = Date.Now
            If crypt Then
                ' With crypt True, a record is a 4-byte length from BitConverter followed by that
                ' many bytes from PTS.MakeCrypt, so records can be split by their lengths. Every
                ' error path in this class logs this way.
                Dim mes2() As Byte = PTS.MakeCrypt(nowDate & "::" & mes, False)
                Dim l() As Byte = BitConverter.GetBytes(mes2.Length)
                Bw.Write(l)
                Bw.Write(mes2)
            Else
                ' The plain-text line goes through a StreamWriter on the same FileStream, using
                ' the system default code page.
                sw = New StreamWriter(F, Encoding.Default)
                sw.WriteLine(nowDate & "::" & mes)
            End If
            Return True

        Catch ex As Exception
            Return False
        Finally
            If sw Is Nothing Then Else sw.Close()
            If Bw Is Nothing Then Else Bw.Close()
            If F Is Nothing Then Else F.Close()
        End Try
    End Function
#End Region


    ''' <summary>
    ''' Holds per-socket state for the callback chain: a 1024-byte buffer and a MemoryStream that
    ''' gathers chunks until the socket has no pending bytes.
    ''' </summary>
    Private Class AsyncStateObject
        Public Socket As System.Net.Sockets.Socket
        Public ReceiveBuffer() As Byte
        Public ReceivedData As System.IO.MemoryStream
        Public Sub New(ByVal soc As System.Net.Sockets.Socket)
            Socket = soc
            ReceiveBuffer = New Byte(1023) {}
            ReceivedData = New System.IO.MemoryStream()
        End Sub
    End Class
    Private Shared Sub StartReceive(ByVal soc As System.Net.Sockets.Socket)
        Dim Obj As New AsyncStateObject(soc)
        ' This starts the callback chain, and each ReceiveDataCallback re-issues BeginReceive with
        ' the same state object.
        soc.BeginReceive(Obj.ReceiveBuffer, 0, Obj.ReceiveBuffer.Length, System.Net.Sockets.SocketFlags.None, AddressOf ReceiveDataCallback, Obj)
    End Sub
    Private Shared Sub ReceiveDataCallback(ByVal ar As System.IAsyncResult)
        Dim Obj As AsyncStateObject = DirectCast(ar.AsyncState, AsyncStateObject)
        Dim ReceivedSize As Integer = 0
        Try
            ' ObjectDisposedException means the socket was closed locally and ends the chain.
            ' Other exceptions are not caught here.
            ReceivedSize = Obj.Socket.EndReceive(ar)
        Catch ex As ObjectDisposedException
            System.Console.WriteLine("閉じました。")
            Return
        End Try
        ' A zero-byte receive means the peer closed, so the socket is closed and no new receive is
        ' started.
        If ReceivedSize <= 0 Then
            System.Console.WriteLine("切断されました。")
            Obj.Socket.Close()
            Return
        End If
        Obj.ReceivedData.Write(Obj.ReceiveBuffer, 0, ReceivedSize)
        ' Available = 0 is taken as the end of a message. The gathered bytes are decoded as UTF-8
        ' (unlike strRecv's UTF-16) and printed, and the stream is replaced for the next message.
        If Obj.Socket.Available = 0 Then

            Dim resMsg As String = System.Text.Encoding.UTF8.GetString(Obj.ReceivedData.ToArray)
            System.Console.WriteLine(resMsg)
            Obj.ReceivedData.Close()
            Obj.ReceivedData = New System.IO.MemoryStream()
        End If
        Obj.Socket.BeginReceive(Obj.ReceiveBuffer, 0, Obj.ReceiveBuffer.Length, System.Net.Sockets.SocketFlags.None, AddressOf ReceiveDataCallback, Obj)
    End Sub
  
End Class
