' Frames and exchanges Shift_JIS text over a serial port. The constructor builds a PORT__ at 9600
' baud, 8 data bits, no parity and one stop bit, hooks DataRcv to its DataReceived event, then
' opens it. DataRcv waits for the optional start bytes set through STX1 and STX2, collects bytes
' up to the optional end bytes set through ETX1 and ETX2, and stores the decoded text for RcvData.
' SendMes writes encoded text out. The four match flags are fields shared across DataReceived
' events and are cleared together only when a frame ends.
Imports System.IO.Ports
Imports System.Data.SqlClient
Imports System.Windows.Forms

Public Class IO_Class
    ''' <summary>
    ''' Structure holding the SerialPort; if the constructor fails before it is assigned, it keeps
    ''' its default value with Serial Nothing, which SendMes checks.
    ''' </summary>
    Private PORT As PORT__

#Region "プロパティ"
    '受信データプロパティ
    Public ReadOnly Property RcvData As String
        Get
            ' Returns the last completely framed message; it stays "" until the first frame ends,
            ' and each later frame replaces it rather than appending.
            RcvData = _RCVDATA
        End Get
    End Property

    '先頭キャラクタ１プロパティ
    Public WriteOnly Property STX1 As String
        Set(ByVal value As String)
            _STX1 = value
        End Set
    End Property

    '先頭キャラクタ２プロパティ
    Public WriteOnly Property STX2 As String
        Set(ByVal value As String)
            _STX2 = value
        End Set
    End Property

    '終端キャラクタ１プロパティ
    Public WriteOnly Property ETX1 As String
        Set(ByVal value As String)
            _ETX1 = value
        End Set
    End Property

    '終端キャラクタ２プロパティ
    Public WriteOnly Property ETX2 As String
        Set(ByVal value As String)
            _ETX2 = value
        End Set
    End Property
#End Region

#Region "フィールド"
    Private _frm As System.Windows.Forms.Form
    Private _RCVDATA As String      '受信データ

    ''' <summary>
    ''' Each marker holds a byte code as decimal text, such as "13", converted with CInt and CByte
    ''' when compared; "" means the marker is not checked and counts as matched.
    ''' </summary>
    Private _STX1 As String = ""     '先頭キャラクタ１
    Private _STX2 As String = ""     '先頭キャラクタ２
    Private _ETX1 As String = ""     '終端キャラクタ１
    Private _ETX2 As String = ""     '終端キャラクタ２

    'フラグ
    Private _IsSTX1_OK As Boolean
    Private _IsSTX2_OK As Boolean
    Private _IsETX1_OK As Boolean
    Private _IsETX2_OK As Boolean
#End Region

    ''' <summary>
    ''' Handles DataReceived, which SerialPort raises on a worker thread, so _RCVDATA is written off
    ''' the UI thread. It reads one byte and tests it as a start marker. Once both start flags are
    ''' set, it reads byte by byte, blocking in ReadByte, until the end flags are set, then decodes
    ''' the collected bytes. When the start markers do not match, that byte is dropped and the next
    ''' event tries again.
    ''' </summary>
    Private Sub DataRcv(ByVal sender As System.Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs)
        Dim rcvPort As SerialPort = DirectCast(sender, SerialPort)
        Dim Rcv_Data As Byte
        ' Upper bound 1024 gives 1025 elements; the loop doubles it when full, for example growing
        ' to 2050 when index 1025 is reached.
        Dim RcvBUFF() As Byte = New Byte(1024) {}
        Dim BUFIDX As Integer = 0
        Dim IsDATA_OK As Boolean = False
        Dim strDATA As String

        Try
            Rcv_Data = CByte(rcvPort.ReadByte())
            ' A non-numeric or out-of-range marker makes CInt or CByte throw, which the Catch
            ' below swallows, leaving _RCVDATA unchanged.
            If _STX1 <> "" Then
                If Rcv_Data = CByte(CInt(_STX1)) Then
                    _IsSTX1_OK = True
                End If
            Else
                _IsSTX1_OK = True
            End If

            If _IsSTX1_OK Then
                ' STX2 is compared with the byte just read in this call; because the flags are
                ' fields, a value set in an earlier event carries over.
                If _STX2 <> "" Then
                    If Rcv_Data = CByte(CInt(_STX2)) Then
                        _IsSTX2_OK = True
                    End If
                Else
                    _IsSTX2_OK = True
                End If
            End If
            If _IsSTX1_OK And _IsSTX2_OK Then
                While Not IsDATA_OK
                    Rcv_Data = CByte(rcvPort.ReadByte())
                    If BUFIDX > RcvBUFF.Length - 1 Then
                        ReDim Preserve RcvBUFF(RcvBUFF.Length * 2 - 1)
                    End If
                    ' End marker bytes are stored too, so they remain at the end of the decoded
                    ' text; for example, with ETX1 "13", the bytes 65 66 13 yield "AB" followed by
                    ' a carriage return.
                    RcvBUFF(BUFIDX) = Rcv_Data
                    BUFIDX += 1

                    If _ETX1 <> "" Then
                        If Rcv_Data = CByte(CInt(_ETX1)) Then
                            _IsETX1_OK = True
                        End If
                    Else
                        _IsETX1_OK = True
                    End If
                    If _IsETX1_OK Then
                        If _ETX2 <> "" Then
                            If Rcv_Data = CByte(CInt(_ETX2)) Then
                                _IsETX2_OK = True
                            End If
                        Else
                            _IsETX2_OK = True
                        End If
                    End If
                    ' Clearing all four flags here makes the next event search for start markers
                    ' again; if ReadByte throws mid-frame, the flags stay as they were.
                    If _IsETX1_OK And _IsETX2_OK Then
                        _IsSTX1_OK = False
                        _IsSTX2_OK = False
                        _IsETX1_OK = False
                        _IsETX2_OK = False
                        Exit While
                    End If

                End While
                ' Trim the buffer to the bytes actually read.
                ReDim Preserve RcvBUFF(BUFIDX - 1)
                ' Because the array was trimmed to BUFIDX bytes, the unused zero bytes of the
                ' buffer do not decode into trailing NUL characters.
                strDATA = System.Text.Encoding.GetEncoding("Shift_JIS").GetString(RcvBUFF)
                _RCVDATA = strDATA
            End If

        Catch ex As Exception
            '任意の処理
        End Try
    End Sub

    ''' <summary>
    ''' Encodes strMes as Shift_JIS and writes every byte synchronously, returning True after the
    ''' write. It returns False without sending when the port was never created or is closed. A
    ''' write failure is not caught here and reaches the caller.
    ''' </summary>
    Public Function SendMes(ByVal strMes As String) As Boolean
        Dim cnt As Integer = 0
        Dim sendch As Integer
        If PORT.Serial Is Nothing Then
            Return False
        ElseIf Not PORT.IsOpen() Then
            Return False
        End If

        Dim sendMessage As Byte() = System.Text.Encoding.GetEncoding("Shift_JIS").GetBytes(strMes)
        sendch = sendMessage.Length
        PORT.Serial.Write(sendMessage, 0, sendch)
        Return True

    End Function

    ''' <summary>
    ''' PORTNO selects the port by name, so 3 gives "COM3". The handler is attached before Open so
    ''' the first incoming data already reaches DataRcv. Any failure is shown in a message box and
    ''' the object is still constructed, with the port possibly closed or absent.
    ''' </summary>
    Public Sub New(ByVal Form As Form, ByVal IPADD As String, ByVal PORTNO As Integer)
        Try
            _frm = Form

            _RCVDATA = ""
            PORT = New PORT__("COM" & PORTNO, CStr(PORTNO), 9600, 8, StopBits.One, Parity.None)
            AddHandler PORT.Serial.DataReceived, AddressOf DataRcv
            PORT.Open()
        Catch ex As Exception
            MessageBox.Show(CStr(PORTNO) & "ポート初期化処理エラーです。" & vbCrLf & ex.Message, "ポートオープンエラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Structure PORT__
        Dim PORTNAME_ As String
        Dim PORTNO_ As String
        Dim Serial As SerialPort

        ''' <summary>
        ''' The SerialPort is named "COM" &amp; PORTNO; PORTNAME is only kept in PORTNAME_.
        ''' </summary>
        Public Sub New(ByVal PORTNAME As String, ByVal PORTNO As String, ByVal BoudRate As Integer, ByVal DataBit As Integer, ByVal STOPBIT As StopBits, ByVal PARITY As Parity)
            Serial = New SerialPort(("COM" & PORTNO), BoudRate, PARITY, DataBit, STOPBIT)
            PORTNAME_ = PORTNAME
            PORTNO_ = PORTNO

        End Sub

        ''' <summary>
        ''' DTR is turned off and RTS on only after opening; Serial.Open throws if the port is
        ''' missing or already in use.
        ''' </summary>
        Public Sub Open()
            Serial.Open()
            Serial.DtrEnable = False
            Serial.RtsEnable = True
        End Sub

        Public Function IsOpen() As Boolean
            If Serial IsNot Nothing Then
                Return Serial.IsOpen
            End If

            Return False
        End Function

        ''' <summary>
        ''' Drops pending input and output, holds a break condition for 300 ms, then closes; errors
        ''' inside the Try are ignored.
        ''' </summary>
        Public Sub PortClose()
            Serial.DiscardInBuffer()
            Serial.DiscardOutBuffer()

            Try
                Serial.ReadTimeout = 90
                Serial.WriteTimeout = 90
                Serial.BreakState = True
                System.Threading.Thread.Sleep(300)
                Serial.Close()
            Catch ex As Exception
            End Try

        End Sub

    End Structure

End Class
