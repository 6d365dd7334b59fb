Imports System.Data.SqlClient
Imports System.IO
Imports System.Xml


Partial Public Class PTSClass

    Inherits System.ComponentModel.Component
    ''' <summary>
    ''' Cache of loaded XML settings files, one XmlData per path, searched by exact path string in
    ''' GetPARAM, SetPARAM and DelPARAM. Index 0 starts as an empty default entry, so NewXmlData
    ''' appends real files from index 1 on.
    ''' </summary>
    Dim XmlDatas(0) As XmlData
    Dim xmlCnt As Integer

    ''' <summary>
    ''' Table that Init fills from the default XML file, one row per section and key. GetPARAM does
    ''' not read this table; it keeps its own per-file cache in XmlDatas.
    ''' </summary>
    Dim DT As DataTable

#Region "開発用パスワード"


    ''' <summary>
    ''' Base of the key that Init expects. Init appends to it before comparing, and ChkAccess later
    ''' compares _password against the result.
    ''' </summary>
    Dim passWrd As String = "mirolix"

    ''' <summary>
    ''' These three numbers are appended, in this order, to passWrd inside Init.
    ''' </summary>
    Private pas1 As Integer = 300
    Private pas2 As Integer = 800
    Private pas3 As Integer = 900

#End Region

#Region "変数"
    ''' <summary>
    ''' Holds the caller's key only after Init has accepted it; ChkAccess is True only while it
    ''' matches passWrd.
    ''' </summary>
    Private _password As String
    ''' <summary>
    ''' Form that GetControl and InitSetteiData search by default, and whose thread CloseExec,
    ''' SetText999, SetLabel999 and SetToolLabel marshal their calls to.
    ''' </summary>
    Private _frm As Form

    ''' <summary>
    ''' Log path that SaveLog appends to. Init sets it to log\yyyyMMdd.txt under the startup folder;
    ''' LogFileName can replace it.
    ''' </summary>
    Private FileName As String
    ''' <summary>
    ''' Box that AppendText writes to; while it is Nothing, AppendText returns at once.
    ''' </summary>
    Private txtLog As TextBox
    Private txtLog2 As TextBox
    Private _txtLOG As TextBox

    Private _IsSetteiOK As Boolean = False
    ''' <summary>
    ''' Comma-separated control-settings file, read by GET_Settei and written by SET_Settei. Its
    ''' backups use the same path with 1, 2 or 3 appended.
    ''' </summary>
    Private _SetteiFile As String = Application.StartupPath & "\SetteiFile.txt"
    ''' <summary>
    ''' Default XML settings file, used whenever the XmlFile argument of GetPARAM, SetPARAM or
    ''' DelPARAM is empty.
    ''' </summary>
    Private _XMLFile As String = Application.StartupPath & "\Settei.xml"

    ''' <summary>
    ''' Controls gathered by InitSetteiData, each paired with its stored text. The array grows by
    ''' one element at a time, and SetteiDataCnt is the next free index.
    ''' </summary>
    Public SetteiData() As SetteiCtrl
    Private SetteiDataCnt As Integer

#End Region

#Region "列挙型"

    ''' <summary>
    ''' How QueryData handles the transaction. BEGIN starts one and returns it through UseTrans.
    ''' ACTIVE runs in the one passed, or in none. COMMIT runs in the one passed and then commits
    ''' it.
    ''' </summary>
    Public Enum TRANSMODE
        BEGIN
        ACTIVE
        COMMIT
    End Enum

    ''' <summary>
    ''' Selects the caption, default text, icon and buttons in ShowMsg. FreeInfomation has no case
    ''' there, so it shows the caller's text with an OK button and no icon.
    ''' </summary>
    Public Enum MsgType
        db登録エラー = 0
        入力桁数エラー
        UPDATE確認
        INSERT確認
        DELETE確認
        FreeError
        FreeInfomation
        Close確認
        dbSELECTエラー
        接続エラー
    End Enum

    ''' <summary>
    ''' Rounding unit and display format for CKanmaDEC: NORMAL is 1, S1 is 0.1, S2 is 0.01, S3 is
    ''' 0.001, D1 is 10 and D2 is 100.
    ''' </summary>
    Public Enum MARUMEKETA
        NORMAL = 1
        S1
        S2
        S3
        D1
        D2
    End Enum

    ''' <summary>
    ''' Rounding mode for GetCals. DOWN drops the remainder, UP raises any positive remainder to the
    ''' next unit, and HALF raises a remainder of half a unit or more.
    ''' </summary>
    Public Enum MARUME
        DOWN
        UP
        HALF
    End Enum

#End Region

#Region "CallBack"
    ''' <summary>
    ''' Signatures used to re-invoke the UI setters on the form's thread through Control.Invoke.
    ''' </summary>
    Public Delegate Sub SetTextCallback(ByVal [text] As String, ByVal txtBOX As TextBox)
    Public Delegate Sub CloseCallback()
    Public Delegate Sub SetLabelCallback(ByVal [text] As String, ByVal lbl As Label)
    Public Delegate Sub SetToolLabelCallback(ByVal [text] As String, ByVal lbl As ToolStripStatusLabel)

    ''' <summary>
    ''' The constructor binds these to CloseExec and the setter methods themselves, so an Invoke
    ''' from a worker thread runs the same method again on the UI thread.
    ''' </summary>
    Dim close999 As CloseCallback
    Dim TextBox999 As SetTextCallback
    Dim Label999 As SetLabelCallback
    Dim ToolLabel999 As SetToolLabelCallback
#End Region

#Region "Component 設計をサポートするために必要です"

    ''' <summary>
    ''' Designer constructor: runs the parameterless constructor, then registers with the container
    ''' so that disposing the container also disposes this component.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New(ByVal Container As System.ComponentModel.IContainer)
        MyClass.New()

        'Windows.Forms クラス コンポーネント デザイナのサポートに必要です。
        Container.Add(Me)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()

        ' Each delegate points back at the method that invokes it. The re-entered call finds
        ' InvokeRequired False on the UI thread and does the work directly.
        close999 = AddressOf CloseExec
        TextBox999 = AddressOf SetText999
        Label999 = AddressOf SetLabel999
        ToolLabel999 = AddressOf SetToolLabel

        'この呼び出しは、コンポーネント デザイナで必要です。
        InitializeComponent()

    End Sub

    'Component は、コンポーネント一覧に後処理を実行するために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Only the designer container created in InitializeComponent is disposed here; the
        ' connection and the text boxes are not touched.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'コンポーネント デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
    End Sub

#End Region

#Region " メソッド "
    ''' <summary>
    ''' Sets the path SaveLog appends to, in place of the daily name Init chooses.
    ''' </summary>
    Public WriteOnly Property LogFileName() As String
        Set(ByVal Value As String)
            FileName = Value
        End Set
    End Property

    ''' <summary>
    ''' Sets the box that AppendText writes to and that SetText999 redirects to AppendText by
    ''' matching Name.
    ''' </summary>
    Public WriteOnly Property textBoxLog() As TextBox
        Set(ByVal Value As TextBox)
            txtLog = Value
        End Set
    End Property

    ''' <summary>
    ''' Sets the box for AppendText2, which must be set before AppendText2 is called.
    ''' </summary>
    Public WriteOnly Property textBoxLog2() As TextBox
        Set(ByVal Value As TextBox)
            txtLog2 = Value
        End Set
    End Property

    ''' <summary>
    ''' True only after Init has accepted a key, since only Init assigns _password.
    ''' </summary>
    Private Function ChkAccess() As Boolean

        If _password <> passWrd Then
            Return False
        End If
        Return True

    End Function


    ''' <summary>
    ''' Checks the key, then prepares the log path, optionally loads the default XML file into DT,
    ''' and optionally opens the database connection. A wrong key returns at once with nothing set,
    ''' so ChkAccess stays False and GridBind and GetControl do nothing. The optional txtBOX is only
    ''' stored.
    ''' </summary>
    Public Sub Init(ByVal passWD As String, ByVal lfrm As Form, ByVal IsDBUse As Boolean, _
                    ByVal IsXMLFileUse As Boolean, Optional ByVal txtBOX As TextBox = Nothing)

        Dim DateString As String = "00"
        ' The expected key is built here by appending the digit string and the three pas numbers
        ' to passWrd, and the caller's passWD must equal the result.
        passWrd = passWrd & DateString & pas1 & pas2 & pas3 & "4"

        If passWD <> passWrd Then
            Exit Sub
        End If
        _password = passWD

        _frm = lfrm
        If txtBOX IsNot Nothing Then _txtLOG = txtBOX

        ' The date is taken once, here. SaveLog keeps using this path until Init or LogFileName
        ' sets another.
        Dim logpath As String = Application.StartupPath & "\log\" & Now.ToString("yyyyMMdd") & ".txt"
        LogFileName = logpath


        ' The log folder is created only when a form is passed. Without the folder, SaveLog's
        ' FileStream throws and SaveLog returns False.
        If lfrm IsNot Nothing Then
            Dim a As String = IO.Path.GetDirectoryName(logpath)
            If Not System.IO.Directory.Exists(a) Then
                System.IO.Directory.CreateDirectory(a)
            End If
        End If

        If IsXMLFileUse Then
            ' The table is loaded only once. A DT that already has columns is kept on later Init
            ' calls, even if the file has changed.
            If DT Is Nothing OrElse DT.Columns.Count = 0 Then
                DT = New DataTable("PARAM")
                DT.Columns.Add("OYA")
                DT.Columns.Add("KO")
                DT.Columns.Add("DATA")

                If System.IO.File.Exists(_XMLFile) Then
                    Dim Wrow As DataRow
                    Dim Wcnt As Integer = 0

                    Dim xmlDoc As New System.Xml.XmlDocument
                    ' With no resolver, external DTDs and entities named in the file are not
                    ' fetched while loading.
                    xmlDoc.XmlResolver = Nothing
                    Try
                        xmlDoc.Load(_XMLFile)

                        Dim root As XmlElement = xmlDoc.DocumentElement
                        Dim childs As XmlNodeList = root.ChildNodes

                        ' Walks from the document to the root, then to each section, then to each
                        ' key. Every element under a child of the root becomes a row. For example,
                        ' <SETTEI><DB><USER>u1</USER></DB></SETTEI> gives the row DB, USER, u1.
                        For Each child As Object In xmlDoc.ChildNodes
                            ' An error inside one document-level node skips only the rest of that
                            ' node; rows already added stay in DT.
                            Try
                                ' A child of the root that is not an element, such as a comment,
                                ' is skipped.
                                For Each child2 As XmlNode In child.ChildNodes
                                    If Not TypeOf child2 Is XmlElement Then Continue For
                                    For Each child3 As Object In child2.ChildNodes
                                        ' Matching by type name keeps only element nodes under a
                                        ' section; text and comments there add no rows.
                                        If child3.GetType().Name = "XmlElement" Then

                                            Wrow = DT.NewRow
                                            Wrow("OYA") = child2.Name
                                            Wrow("KO") = child3.Name
                                            Wrow("DATA") = child3.InnerText
                                            DT.Rows.Add(Wrow)
                                            Wcnt += 1
                                        End If
                                    Next
                                Next
                            Catch ex As Exception

                            End Try
                        Next

                        xmlDoc = Nothing

                    Catch IOE As Exception
                        ' A file that cannot be loaded shows the exception text and leaves DT with
                        ' its three columns and no rows.
                        MessageBox.Show(IOE.ToString)
                    End Try
                End If
            End If
        End If

        If IsDBUse Then
            ' The connection string is built from the XML settings only when none is set yet, so a
            ' string set earlier is kept. GetConnection reads the DB section through GetPARAM,
            ' which caches the default file.
            If _SqlCon.ConnectionString = "" Then
                _SqlCon.ConnectionString = GetConnection()
            End If
            If Not _SqlCon.State = ConnectionState.Open Then
                _SqlCon.Open()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Runs the updater program in the startup folder, waits for it to exit and turns its exit code
    ''' into a result, with a user message in Mes. Only exit code 100 returns True. Codes 80, 88,
    ''' 99, 10 and 999 get their own messages, and any other code returns False with only the
    ''' closing warning. The calling thread is blocked until the updater exits.
    ''' </summary>
    Public Function AutoUpdate(ByRef Mes As String, ByVal PGID As String, Optional ByVal PGFILE As String = "") As Boolean
        Dim wc As New System.Net.WebClient()
        'データを受信および保存するためのオブジェクト
        Dim fs As System.IO.FileStream = Nothing
        Dim bw As IO.BinaryWriter = Nothing
        Dim bytes(40960) As Byte

        Dim appPath As String = Application.StartupPath
        Dim aUpdateProPatch As String = appPath & "\patchupdate.exe"
        Dim aErrFlg As String = ""
        Dim aErrStr As String = ""
        Dim oldUpdateProPatch As String = appPath & "\patchupdate.exetmp"
        Dim tmpMirolixCls As String = appPath & "\valnorix.tmp"

        ' Default result code. It is replaced by the updater's exit code, or by 10 when the
        ' updater is missing or cannot be started.
        Dim pErLev As Integer = 100

        Dim cmdLine As String = aUpdateProPatch
        Dim sFtp As String = "http://updates.example/pgupdate/"
        Dim BR As BinaryReader
        Dim sr As System.IO.StreamReader = Nothing

        Dim iRes As Boolean = False
        Dim sMes As String = ""

        fs = Nothing
        bw = Nothing

PG_Update:
        Try

            Dim ps As New Process
            If System.IO.File.Exists(aUpdateProPatch) Then
                ps.StartInfo.FileName = aUpdateProPatch
                ' PGID and PGFILE reach the updater as one argument string, separated by a tab
                ' character.
                ps.StartInfo.Arguments = PGID & Chr(9) & PGFILE

                ' The platform checks below only write debug output, except for NT major version
                ' 6, which also changes how the process is started.
                Dim ver As System.OperatingSystem = System.Environment.OSVersion
                Select Case ver.Platform
                    Case PlatformID.Win32S
                        System.Diagnostics.Debug.WriteLine("OSは Win32s です。")
                    Case PlatformID.Win32Windows
                        System.Diagnostics.Debug.WriteLine( _
                    "OSは Windows 95 以降です。")
                        If ver.Version.Major >= 4 Then
                            Select Case ver.Version.Minor
                                Case 0
                                    System.Diagnostics.Debug.WriteLine( _
                                     "OSは Windows 95 です。")
                                Case 10
                                    System.Diagnostics.Debug.WriteLine( _
                                     "OSは Windows 98 です。")
                                Case 90
                                    System.Diagnostics.Debug.WriteLine( _
                                     "OSは Windows Me です。")
                            End Select
                        End If
                    Case PlatformID.Win32NT
                        System.Diagnostics.Debug.WriteLine( _
                        "OSは Windows NT 以降です。")
                        Select Case ver.Version.Major
                            Case 3
                                Select Case ver.Version.Minor
                                    Case 0
                                        System.Diagnostics.Debug.WriteLine( _
                                      "OSは Windows NT 3 です。")
                                    Case 1
                                        System.Diagnostics.Debug.WriteLine( _
                                      "OSは Windows NT 3.1 です。")
                                    Case 5
                                        System.Diagnostics.Debug.WriteLine( _
                                      "OSは Windows NT 3.5 です。")
                                    Case 51
                                        System.Diagnostics.Debug.WriteLine( _
                                      "OSは Windows NT 3.51 です。")
                                End Select
                            Case 4
                                If ver.Version.Minor = 0 Then
                                    System.Diagnostics.Debug.WriteLine( _
                                   "OSは Windows NT 4.0 です。")
                                End If
                            Case 5
                                Select Case ver.Version.Minor
                                    Case 0
                                        System.Diagnostics.Debug.WriteLine( _
                                           "OSは Windows 2000 です。")
                                    Case 1
                                        System.Diagnostics.Debug.WriteLine( _
                                           "OSは Windows XP です。")
                                    Case 2
                                        System.Diagnostics.Debug.WriteLine( _
                                           "OSは Windows Server 2003 です。")
                                End Select
                            ' On NT 6 the RunAs verb asks Windows to elevate the updater. If the
                            ' user refuses, Start throws, and the Catch below maps that to code
                            ' 10.
                            Case 6
                                'Windows Vista で標準ユーザの時に昇格させる
                                ps.StartInfo.Verb = "RunAs"

                                Select Case ver.Version.Minor
                                    Case 0
                                        System.Diagnostics.Debug.WriteLine( _
                                           "OSは Windows Vista")
                                        System.Diagnostics.Debug.WriteLine( _
                                           " または Windows Server 2008 です。")
                                    Case 1
                                        System.Diagnostics.Debug.WriteLine( _
                                           "OSは Windows 7")
                                        System.Diagnostics.Debug.WriteLine( _
                                           " または Windows Server 2008 R2 です。")
                                End Select
                        End Select
                    Case PlatformID.WinCE
                        System.Diagnostics.Debug.WriteLine( _
                        "OSは Windows CE です。")
                    Case PlatformID.Unix
                        System.Diagnostics.Debug.WriteLine( _
                        "OSは Unix です。")
                    Case PlatformID.Xbox
                        System.Diagnostics.Debug.WriteLine( _
                        "開発プラットフォームは Xbox 360 です。")
                    Case PlatformID.MacOSX
                        System.Diagnostics.Debug.WriteLine( _
                        "OSは Macintosh です。")
                    Case Else
                        System.Diagnostics.Debug.WriteLine("（不明）")
                End Select


                ' WaitForExit blocks until the updater ends, so the exit code read below is final.
                ps.Start()
                ps.WaitForExit()

                While Not ps.HasExited
                End While
                pErLev = ps.ExitCode


                ps.Close()
                ps.Dispose()
            Else
                ' A missing updater is treated the same way as a start failure: code 10.
                pErLev = 10
            End If
        Catch ex As System.Exception
            ' Any failure maps to code 10, and the exception text is appended to that code's
            ' message.
            aErrFlg = "ERR"
            aErrStr = ex.ToString
            pErLev = 10
        End Try


        iRes = False
        sMes = ""
        ' For example, exit code 80 gives False and the server-connection message followed by the
        ' warning line, while exit code 100 gives True and an empty Mes.
        Select Case pErLev
            Case 100
                iRes = True
            Case 80
                sMes = "アップデートサーバーに接続できませんでした。インターネットに接続できるか確認してください。"
                iRes = False
            Case 99
                sMes = "アップデートに必要な情報が見つかりませんでした。"
                iRes = False
            Case 10
                sMes = "アップデートプログラムが見つかりませんでした。" & cmdLine & "/" & aUpdateProPatch & "::" & aErrStr
                iRes = False
            Case 88
                sMes = "ユーザー未登録です。プログラム起動後、登録作業を行ってください。"
                iRes = False
            Case 999
                sMes = "システムエラーが発生しています。弊社サポート担当までご連絡ください。"
                iRes = False
        End Select

        ' Every failed result, including an exit code with no case above, ends with the warning
        ' that the system may not work.
        If iRes = False Then sMes &= vbCrLf & "アップデートが不十分な場合、システムが動作しない可能性があります。"

        Mes = sMes

        Return iRes

    End Function

    ''' <summary>
    ''' Appends one record to FileName: a 4-byte length from BitConverter, in the machine's byte
    ''' order, followed by the timestamped message encoded by MakeCrypt without the XOR step. Any
    ''' error, such as a missing log folder or an unset FileName, returns False. The streams are
    ''' closed in every case.
    ''' </summary>
    Public Function SaveLog(ByVal mes As String) As Boolean
        Dim fs As System.IO.FileStream = Nothing
        Dim binary As System.IO.BinaryWriter = Nothing
        Dim sr As System.IO.StreamWriter = Nothing

        binary = Nothing

        Dim Crypt As Boolean = True

        Try
            fs = New System.IO.FileStream( _
                FileName, System.IO.FileMode.Append, System.IO.FileAccess.Write)
            binary = New System.IO.BinaryWriter(fs, System.Text.Encoding.Default)

            Dim NOW As DateTime = DateTime.Now

            If Crypt Then

                Dim B() As Byte
                Dim [cByte]() As Byte

                ' Each record gets a fresh key from the current time inside MakeCrypt. The key
                ' travels in the record's own 8-byte header, so each record can be decoded alone
                ' with RetCrypt and isXor False.
                [cByte] = MakeCrypt(NOW & "::" & mes, False)
                ' The length counts the header plus the payload, so a reader takes 4 bytes of
                ' length and then exactly that many bytes.
                B = System.BitConverter.GetBytes([cByte].Length)

                binary.Write(B)
                binary.Write([cByte])

            Else

                sr = New StreamWriter(FileName, True, System.Text.Encoding.Default)
                sr.WriteLine(NOW & "::" & mes)

            End If

            SaveLog = True

        Catch ex As Exception
            SaveLog = False
        Finally
            ' Writers are closed before the file stream they wrap; each Nothing check covers a
            ' failure before that object was created.
            If sr Is Nothing Then
            Else
                sr.Close()
            End If

            If binary Is Nothing Then
            Else
                binary.Close()
            End If

            If fs Is Nothing Then
            Else
                fs.Close()
            End If
        End Try

    End Function

    ''' <summary>
    ''' Builds a SQL Server connection string from the DB section of the default XML file: SOURCE is
    ''' the server, DBCATA the database, and USER and PASS the SQL login. A missing key puts
    ''' GetPARAM's empty result into that part of the string. The workstation id is this computer's
    ''' name.
    ''' </summary>
    Public Function GetConnection() As String
        Dim DBNAME As String
        Dim DBUSER As String
        Dim DBPASS As String
        Dim DBDATA As String
        Dim xmlDoc As New System.Xml.XmlDocument

        DBDATA = GetPARAM("DB", "SOURCE")
        DBUSER = GetPARAM("DB", "USER")
        DBPASS = GetPARAM("DB", "PASS")
        DBNAME = GetPARAM("DB", "DBCATA")

        Dim ss As String
        ss = "workstation id=" & SystemInformation.ComputerName & ";"
        ss = ss & "packet size=4096;user id=" & DBUSER & ";"
        ss = ss & "data source=" & DBDATA & ";"
        ss = ss & "persist security info=False;initial catalog=" & DBNAME & ";"
        ss = ss & "password=" & DBPASS & ";"
        Return ss

    End Function

    ''' <summary>
    ''' Runs one SQL statement on the shared connection, opening it if needed, and returns a table:
    ''' the rows for a SELECT, or the affected-row count for anything else. Errors are not thrown;
    ''' errMes receives the message, and errMes is "" on success.
    ''' </summary>
    Public Function QueryData(ByVal strSql As String, ByRef errMes As String, Optional ByVal Trans As TRANSMODE = TRANSMODE.ACTIVE, Optional ByRef UseTrans As SqlTransaction = Nothing) As DataTable
        'Execute Sql文を発行し、結果を返す処理
        '引数：　strSql - 発行するSql文
        '戻り値：　発行結果であるデータセット
        Dim iRowCnt As Integer

        Dim dsData As New DataTable

        Dim Adp As SqlDataAdapter = New SqlDataAdapter
        Dim Cmd As SqlCommand = New SqlCommand

        Try

            If Not _SqlCon.State = ConnectionState.Open Then
                _SqlCon.Open()
            End If

            Cmd.Connection = _SqlCon
            Cmd.CommandText = strSql

            ' BEGIN starts a transaction and hands it back through UseTrans. Later calls pass it
            ' back with ACTIVE, and the last one with COMMIT. For example, a BEGIN insert, an
            ' ACTIVE update and a COMMIT update run as one unit.
            If Trans = TRANSMODE.BEGIN Then

                Cmd.Transaction = _SqlCon.BeginTransaction
                UseTrans = Cmd.Transaction

            ElseIf UseTrans IsNot Nothing Then
                Cmd.Transaction = UseTrans
            End If

            ' The statement kind comes from the text before the first space. "select * from T" is
            ' filled into the table. A statement with any other first word, or with a leading
            ' space or line break, goes to ExecuteNonQuery.
            Dim DATA As String() = strSql.Split(CChar(" "))

            If DATA(0).ToUpper = "SELECT" Then

                Adp.SelectCommand = Cmd
                Adp.Fill(dsData)

            Else
                iRowCnt = Cmd.ExecuteNonQuery
                ' A non-query returns a one-row table whose RESULT column holds the affected-row
                ' count. For example, an UPDATE that touches 3 rows gives RESULT = 3.
                dsData.Columns.Add("RESULT")
                Dim Wrow As DataRow = dsData.NewRow
                Wrow("RESULT") = iRowCnt
                dsData.Rows.Add(Wrow)

            End If

            errMes = ""


            ' COMMIT needs the transaction from an earlier BEGIN in UseTrans. UseTrans is cleared
            ' after the commit so the caller does not reuse a finished transaction.
            If Trans = TRANSMODE.COMMIT Then

                Cmd.Transaction.Commit()
                UseTrans = Nothing

            End If

        Catch exErr As Exception
            ' When a transaction is held, it is rolled back and cleared, so a failure anywhere in
            ' a BEGIN to COMMIT chain undoes the earlier statements of that chain.
            errMes = exErr.Message
            If UseTrans IsNot Nothing Then
                Cmd.Transaction.Rollback()
                UseTrans = Nothing

            End If

        Finally


        End Try

        Return dsData

    End Function

    ''' <summary>
    ''' Appends a timestamped line to txtLog and scrolls to it. Old text is dropped once the box
    ''' nears MaxLength, so logging can continue without hitting the limit.
    ''' </summary>
    Public Sub AppendText(ByVal mes As String)

        If txtLog Is Nothing Then Exit Sub

        ' With the default MaxLength of 32767, trimming starts above 31128.65 characters and
        ' removes the first 16384 characters, since CInt rounds 16383.5 to even.
        If txtLog.Text.Length > txtLog.MaxLength * 0.95 Then

            txtLog.Text = txtLog.Text.Remove(0, CInt(txtLog.MaxLength / 2))
        End If

        Try
            txtLog.AppendText(Now & ":" & mes)
            txtLog.AppendText(vbCrLf)
            txtLog.SelectionStart = txtLog.Text.Length
            txtLog.ScrollToCaret()
        Catch ex As Exception
            Debug.WriteLine(ex.ToString)
        End Try

        ' Pumps the message loop so the box repaints during long work on the UI thread. Pending
        ' input is also processed, so other handlers can run inside this call.
        Application.DoEvents()

    End Sub
    ''' <summary>
    ''' Same trimming, appending and scrolling as AppendText, but for txtLog2, which must be set
    ''' first through textBoxLog2.
    ''' </summary>
    Public Sub AppendText2(ByVal mes As String)
        If txtLog2.Text.Length > txtLog2.MaxLength * 0.95 Then
            txtLog2.Text = txtLog2.Text.Remove(0, CInt(txtLog2.MaxLength / 2))
        End If
        txtLog2.AppendText(Now & ":" & mes)
        txtLog2.AppendText(vbCrLf)
        txtLog2.SelectionStart = txtLog2.Text.Length
        txtLog2.ScrollToCaret()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Maps a database null to NULLTEXT and any other value to its ToString text. For example,
    ''' DBNull with NULLTEXT "0" gives "0", and 12 gives "12".
    ''' </summary>
    Public Overloads Function NZ(ByVal data As Object, Optional ByVal NULLTEXT As String = "") As String
        If IsDBNull(data) Then
            Return NULLTEXT
        Else
            Return data.ToString
        End If
    End Function

    ''' <summary>
    ''' Shows a message box whose caption, default text, icon and buttons come from msgNO, and
    ''' returns the button the user pressed. The confirmation types use Yes/No with No as the
    ''' default button, so pressing Enter declines.
    ''' </summary>
    Public Overloads Function ShowMsg(ByVal msgNO As MsgType, Optional ByVal msg As String = "", Optional ByVal cap As String = "", Optional ByVal CodeName As String = "", Optional ByVal CodeData As String = "") As DialogResult
        Dim DLGBUTTON As MessageBoxButtons
        Dim DEFBTN As MessageBoxDefaultButton
        Dim ICON As MessageBoxIcon
        Dim llMsg As String = ""

        Dim da As DialogResult

        Select Case msgNO

            Case MsgType.db登録エラー  '0
                cap = "データベース登録時エラー"
                llMsg = "登録時にエラーが発生しました。" & vbCrLf & "登録するデータ内容を確認してください。"
                ICON = MessageBoxIcon.Hand
                DLGBUTTON = MessageBoxButtons.OK
                DEFBTN = MessageBoxDefaultButton.Button1

            ' For this type the caption holds the two-line notice and there is no default text, so
            ' the caller's msg is the body, as IsNumericCheck uses it.
            Case MsgType.入力桁数エラー '1
                cap = "データ入力エラーです。" & vbCrLf & "入力した値を再度確認してください。"
                ICON = MessageBoxIcon.Hand
                DLGBUTTON = MessageBoxButtons.OK
                DEFBTN = MessageBoxDefaultButton.Button1

            Case MsgType.FreeError
                ICON = MessageBoxIcon.Hand
                DLGBUTTON = MessageBoxButtons.OK
                DEFBTN = MessageBoxDefaultButton.Button1

            Case MsgType.UPDATE確認 '2
                llMsg = "入力した" & CodeName & "は、「" & CodeData & "」ですでに使用されています。" & vbCrLf & "上書きしますか？"
                cap = "データ上書き確認"
                ICON = MessageBoxIcon.Question
                DLGBUTTON = MessageBoxButtons.YesNo
                DEFBTN = MessageBoxDefaultButton.Button2

            Case MsgType.INSERT確認
                llMsg = CodeName & "「" & CodeData & "」のデータを新規に登録します。" & vbCrLf & "よろしいですか？"
                cap = "データ登録確認"
                ICON = MessageBoxIcon.Question
                DLGBUTTON = MessageBoxButtons.YesNo
                DEFBTN = MessageBoxDefaultButton.Button2

            Case MsgType.DELETE確認
                llMsg = CodeName & "「" & CodeData & "」のデータを削除します。" & vbCrLf & "よろしいですか？"
                llMsg &= vbNewLine & "（※注意※　削除したデータは元に戻せません。）"
                cap = "データ削除確認"
                ICON = MessageBoxIcon.Question
                DLGBUTTON = MessageBoxButtons.YesNo
                DEFBTN = MessageBoxDefaultButton.Button2

            Case MsgType.Close確認 '7
                llMsg = "フォームを閉じます。よろしいですか？"
                cap = "終了確認"
                ICON = MessageBoxIcon.Question
                DLGBUTTON = MessageBoxButtons.YesNo
                DEFBTN = MessageBoxDefaultButton.Button2

            Case MsgType.dbSELECTエラー
                cap = "データ取得エラー"
                llMsg = "データベースからデータを取得できませんでした。"
                ICON = MessageBoxIcon.Hand
                DLGBUTTON = MessageBoxButtons.OK
                DEFBTN = MessageBoxDefaultButton.Button1

            Case MsgType.接続エラー
                cap = "データ取得エラー"
                llMsg = "サーバーからデータが取得できません。" & vbCrLf & "ネットワークの接続、プログラムの起動などを確認して下さい。"
                ICON = MessageBoxIcon.Hand
                DLGBUTTON = MessageBoxButtons.OK
                DEFBTN = MessageBoxDefaultButton.Button1

        End Select

        ' A non-empty msg replaces the default text for every type. The caption set by a case
        ' overrides cap; only FreeError and FreeInfomation keep the caller's cap.
        If msg = "" Then
            msg = llMsg
        Else
            msg = msg
        End If

        da = MessageBox.Show(msg, cap, DLGBUTTON, ICON, DEFBTN)

        Return da
    End Function

    ''' <summary>
    ''' Reads a short date from ctrl.Text and returns it as yyyy/MM/dd, filling missing leading
    ''' digits from today's date. It returns "NG" after showing a message when the text is empty,
    ''' not numeric or not a real date.
    ''' </summary>
    Public Overloads Function CheckYmd(ByVal ctrl As Control) As String

        Dim YMD As String = ctrl.Text
        Dim IsInputError As Boolean = False

        If YMD = "" Then
            MessageBox.Show("入力省略できません", "エラー", MessageBoxButtons.OK)
            Return "NG"
        End If

        Dim YearMonth As String
        ' Two characters are taken as a day of the current month. For example, "15" becomes
        ' yyyyMM15 with today's year and month.
        If YMD.Length = 2 Then
            YearMonth = Now.ToString("yyyyMM") & YMD
        Else
            YMD = YMD.Replace("/", "")
            If IsNumeric(YMD) Then
                ' CInt drops leading zeros, and the result is padded back to four digits, or to
                ' the number of digits typed when longer. "12/5" becomes 0125, that is month 01
                ' day 25. "010315" keeps all six digits and takes two leading digits from today.
                Dim tmpI As Integer = CInt(YMD)
                YearMonth = tmpI.ToString(New String("0"c, Math.Max(4, YMD.Length)))
            Else
                YearMonth = YMD
            End If
        End If

        Dim strDATE As String = Now.ToString("yyyyMMdd")

        If Not IsNumeric(YearMonth) Then
            MessageBox.Show("数字で入力してください", "入力エラー", MessageBoxButtons.OK)
            IsInputError = True
        Else

            Dim iLen As Integer = YearMonth.Length
            ' Today's digits fill whatever the input lacks. Four digits take today's year, six
            ' take its first two digits, and eight take nothing. For example, "1231" becomes
            ' yyyy1231 and then yyyy/12/31.
            strDATE = Now.ToString("yyyyMMdd").Substring(0, 8 - iLen)
            strDATE = strDATE & YearMonth

            strDATE = strDATE.Substring(0, 4) & "/" & strDATE.Substring(4, 2) & "/" & strDATE.Substring(6, 2)
            ' IsDate rejects impossible dates such as 02/30, which then give "NG" with the date
            ' message.
            If Not IsDate(strDATE) Then

                MessageBox.Show("日付が不正です", "入力エラー", MessageBoxButtons.OK)
                IsInputError = True
            End If
        End If

        If IsInputError Then Return "NG"

        Return strDATE

    End Function

    ''' <summary>
    ''' Moves focus to the next control after ctrl in tab order, entering nested containers and
    ''' wrapping at the end. ActiveControl is set first so the move starts from ctrl even when ctrl
    ''' did not have focus. ctrl must be on a form.
    ''' </summary>
    Public Sub NextFocus(ByVal ctrl As Control)
        Dim flm As Form

        '------　次のコントロールへフォーカス移動　------------------------------------------
        flm = ctrl.FindForm

        flm.ActiveControl = ctrl
        flm.SelectNextControl(ctrl, True, True, True, True)

    End Sub

    ''' <summary>
    ''' Returns the DATA text stored for section OYA and key KO in XmlFile, or "" when there is
    ''' none, loading the file into the cache on first use.
    ''' </summary>
    Public Function GetPARAM(ByVal OYA As String, ByVal KO As String, Optional ByVal XmlFile As String = "") As String
        Dim Cnt As Integer = 0

        Dim GetValue As Boolean = False
        Dim dt As New DataTable

        Dim dv As DataView
        dv = Nothing

        If XmlFile = "" Then XmlFile = _XMLFile

        ' The cache key is the path exactly as given, so two spellings of the same file create two
        ' separate entries.
        For Cnt = 0 To XmlDatas.Length - 1
            If XmlDatas(Cnt).XmlFileName = XmlFile Then
                dt = XmlDatas(Cnt).DT
                GetValue = True
                Exit For
            End If
        Next

        ' NewXmlData always adds an entry for the path, even for a missing file, so the repeated
        ' call finds it and does not recurse again.
        If Not GetValue Then
            '読み込まれていないxmlファイルの場合読み込む
            NewXmlData(XmlFile)
            Return GetPARAM(OYA, KO, XmlFile)
        End If

        dv = New DataView
        dv.Table = dt
        With dv
            ' OYA and KO are placed inside single quotes in the filter, so neither may contain a
            ' quote character. Only the first matching row is returned.
            .RowFilter = "OYA='" & OYA & "' AND KO='" & KO & "'"
            If .Count > 0 Then
                Return CStr(.Item(0)("DATA"))
            Else
                Return ""
            End If
        End With

    End Function

    ''' <summary>
    ''' Stores Data under section OYA and key KO in XmlFile. The whole file is rewritten from the
    ''' cached rows, with the changed or added key, and the cache is then reloaded from disk. Errors
    ''' are shown in a message, not thrown.
    ''' </summary>
    Public Sub SetPARAM( _
            ByVal OYA As String _
            , ByVal KO As String _
            , ByVal Data As String _
            , Optional ByVal XmlFile As String = "")

        Dim Icnt As Integer
        Dim OldOya As String
        Dim xmlDoc As New System.Xml.XmlDocument
        Dim settingWriter As XmlTextWriter = Nothing
        ' The new content goes to this temporary file first. The target is overwritten only after
        ' the temporary file is complete, so a failure while writing leaves the old file as it
        ' was.
        Dim tmpXmlFile As String = Application.StartupPath & "\Setteidummy.xml"

        If XmlFile = "" Then XmlFile = _XMLFile

        OldOya = ""

        Try
            Dim i As Integer
            Dim dv As New DataView
            Dim Dup As Boolean = False
            Dim Init As Boolean = False
            Dim Dt As New DataTable


            '【メモリー上に同一ファイル・シートがあればリプレースする】
            For i = 0 To XmlDatas.Length - 1
                If XmlDatas(i).XmlFileName = XmlFile Then
                    Dt = XmlDatas(i).DT
                    Dup = True
                    Exit For
                End If
            Next

            If Dup = False Then

                If System.IO.File.Exists(XmlFile) = False Then
                    Init = True
                Else

                    NewXmlData(XmlFile)
                    ' Loads the existing file into the cache and retries, so the rewrite always
                    ' starts from cached rows. Exit Sub still runs the Finally block, which
                    ' reloads the cache once more.
                    SetPARAM(OYA, KO, Data, XmlFile)
                    Exit Sub
                End If

            End If


            ' The file is written in Shift_JIS, and WriteStartDocument records that encoding in
            ' the declaration, so XmlDocument.Load reads it back correctly.
            settingWriter = New XmlTextWriter(tmpXmlFile, System.Text.Encoding.GetEncoding("Shift_JIS"))

            ' インデントをつける設定
            settingWriter.Formatting = Formatting.Indented
            ' ドキュメント開始
            settingWriter.WriteStartDocument()
            ' ルート作成
            settingWriter.WriteStartElement("SETTEI")


            ' With no file yet, the document holds just this one section and key. The section is
            ' closed by the WriteEndElement after the branch, and the root by Close, which ends
            ' any elements still open.
            If Init Then
                settingWriter.WriteStartElement(OYA)
                settingWriter.WriteElementString(KO, Data)
            Else
                dv.Table = Dt
                With dv
                    .RowFilter = "OYA='" & OYA & "' AND KO='" & KO & "'"
                    If .Count > 0 Then
                        '同一行が見つかった時,該当行に新しい値を与える
                        .Item(0).BeginEdit()
                        .Item(0)("DATA") = Data
                        .Item(0).EndEdit()

                        ' Rows are grouped into sections by comparing each row's OYA with the rows
                        ' before and after it. This works because rows are loaded in document
                        ' order, so each section's rows are adjacent. For example, DB/SOURCE,
                        ' DB/USER, APP/MODE give a DB element with two keys and then an APP
                        ' element with one.
                        For Icnt = 0 To Dt.Rows.Count - 1

                            If OldOya <> Dt.Rows(Icnt).Item("OYA") Then
                                settingWriter.WriteStartElement(Dt.Rows(Icnt).Item("OYA"))
                            End If

                            settingWriter.WriteElementString(Dt.Rows(Icnt).Item("KO"), Dt.Rows(Icnt).Item("DATA"))

                            OldOya = Dt.Rows(Icnt).Item("OYA")
                            If Icnt = Dt.Rows.Count - 1 OrElse OldOya <> Dt.Rows(Icnt + 1).Item("OYA") Then
                                settingWriter.WriteEndElement()
                            End If
                        Next Icnt

                    Else

                        ' A new key is written as the last key of its section when that section
                        ' exists; addFlg records that the section was seen. For example, adding
                        ' DB/PASS to the rows above writes SOURCE, USER, PASS under DB. The cached
                        ' table is not changed here; the reload in Finally reads the new key from
                        ' the file.
                        Dim addFlg As Boolean = False

                        For Icnt = 0 To Dt.Rows.Count - 1

                            If OldOya <> Dt.Rows(Icnt).Item("OYA") Then
                                settingWriter.WriteStartElement(Dt.Rows(Icnt).Item("OYA"))
                            End If

                            settingWriter.WriteElementString(Dt.Rows(Icnt).Item("KO"), Dt.Rows(Icnt).Item("DATA"))


                            OldOya = Dt.Rows(Icnt).Item("OYA")

                            If OYA = Dt.Rows(Icnt).Item("OYA") Then
                                addFlg = True
                            End If

                            If Icnt = Dt.Rows.Count - 1 OrElse OldOya <> Dt.Rows(Icnt + 1).Item("OYA") Then
                                If addFlg AndAlso OldOya = OYA Then
                                    settingWriter.WriteElementString(KO, Data)
                                End If
                                settingWriter.WriteEndElement()
                            End If
                        Next Icnt

                        ' A section that did not exist is added after all others. Its element is
                        ' closed by the WriteEndElement below, which leaves the root for Close to
                        ' end.
                        If addFlg = False Then
                            settingWriter.WriteStartElement(OYA)
                            settingWriter.WriteElementString(KO, Data)
                        End If

                    End If
                End With
            End If

            settingWriter.WriteEndElement()

            settingWriter.Flush()
            settingWriter.Close()

            ' Replaces the target with the finished temporary file. The temporary path is shared
            ' with DelPARAM and is left in place.
            System.IO.File.Copy(tmpXmlFile, XmlFile, True)

        Catch ex As Exception
            ShowMsg(MsgType.FreeError, "XMLファイルを保存出来ませんでした。内容が最新でない可能性があります。確認して下さい。" & vbCrLf & ex.ToString, "設定ファイル保存エラー")
        Finally

            If settingWriter Is Nothing OrElse settingWriter.WriteState = WriteState.Closed Then
            Else
                settingWriter.Close()
            End If

            ' Reloading after every attempt keeps XmlDatas equal to what is on disk, including
            ' undoing the in-place edit above when the write failed.
            NewXmlData(XmlFile)

        End Try

    End Sub

    ''' <summary>
    ''' Replaces the file with an empty SETTEI root, removing every setting. Errors are shown
    ''' in a message. When the file is neither cached nor on disk, nothing is written.
    ''' </summary>
    Public Sub DelPARAM(Optional ByVal XmlFile As String = "")

        Dim Icnt As Integer
        Dim OldOya As String
        Dim xmlDoc As New System.Xml.XmlDocument
        Dim settingWriter As XmlTextWriter = Nothing
        Dim tmpXmlFile As String = Application.StartupPath & "\Setteidummy.xml"

        If XmlFile = "" Then XmlFile = _XMLFile

        OldOya = ""

        Try
            Dim i As Integer
            Dim dv As New DataView
            Dim Dup As Boolean = False
            Dim Init As Boolean = False
            Dim Dt As New DataTable


            '【メモリー上に同一ファイル・シートがあればリプレースする】
            For i = 0 To XmlDatas.Length - 1
                If XmlDatas(i).XmlFileName = XmlFile Then
                    Dt = XmlDatas(i).DT
                    Dup = True
                    Exit For
                End If
            Next

            ' A path that is neither cached nor on disk leaves at this check. The Finally block
            ' still runs, and NewXmlData adds an empty cache entry for the path.
            If Dup = False Then

                If System.IO.File.Exists(XmlFile) = False Then

                    Exit Sub

                End If

            End If

            settingWriter = New XmlTextWriter(tmpXmlFile, System.Text.Encoding.GetEncoding("Shift_JIS"))

            ' インデントをつける設定
            settingWriter.Formatting = Formatting.Indented
            ' ドキュメント開始
            settingWriter.WriteStartDocument()
            ' ルート作成
            settingWriter.WriteStartElement("SETTEI")

            ' The root is written with no sections, so every key of the file is removed.
            settingWriter.WriteEndElement()

            settingWriter.Flush()
            settingWriter.Close()

            System.IO.File.Copy(tmpXmlFile, XmlFile, True)

        Catch ex As Exception
            ShowMsg(MsgType.FreeError, "XMLファイルを保存出来ませんでした。内容が最新でない可能性があります。確認して下さい。" & vbCrLf & ex.ToString, "設定ファイル保存エラー")
        Finally

            If settingWriter Is Nothing OrElse settingWriter.WriteState = WriteState.Closed Then
            Else
                settingWriter.Close()
            End If

            ' After this reload, GetPARAM returns "" for every key of this file.
            NewXmlData(XmlFile)

        End Try

    End Sub


    Public Sub GridBind(ByVal dt As DataTable _
                        , ByRef DGV As DataGridView _
                        , ByVal colName As String() _
                        , Optional ByVal isSELUSE As Boolean = True _
                        , Optional ByVal ReadOnlyFlg As Boolean = True _
                        , Optional ByVal DataPName As String() = Nothing _
                        , Optional ByVal isDELUSE As Boolean = True _
                        , Optional ByVal isCHKUSE As Boolean = False _
                        , Optional ByVal isNotSort As Boolean = True _
                        )


        Dim Icnt As Integer
        Dim OldBcode As String
        Dim Jcnt As Integer

        Dim DtTemp As New DataTable
        Dim drTemp As DataRow

        If Not ChkAccess() Then Exit Sub

        OldBcode = ""
        Icnt = 0
        Jcnt = 0

        ' Mono's DataGridView keeps its horizontal scroll position when the columns are cleared and
        ' then paints from a column that no longer exists: move to the leftmost column first.
        For Each col As DataGridViewColumn In DGV.Columns
            If col.Visible AndAlso DGV.CurrentRow IsNot Nothing Then DGV.CurrentCell = DGV.CurrentRow.Cells(col.Index) : Exit For
        Next
        DGV.Columns.Clear()

        DGV.AutoGenerateColumns = False


        If isSELUSE Then

            ' Each button or check column needs a column of the same name in DtTemp so that its
            ' DataPropertyName binds.
            DtTemp.Columns.Add("SEL")

            Dim Lcol As New DataGridViewButtonColumn

            Dim patternStyle As New DataGridViewCellStyle()
            patternStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            patternStyle.Font = New Font("MS UI Gothic", 9, FontStyle.Bold, GraphicsUnit.Point, CType(128, Byte))
            patternStyle.ForeColor = Color.Blue
            patternStyle.SelectionBackColor = Color.FromArgb(CType(192, Byte), CType(255, Byte), CType(255, Byte))
            patternStyle.SelectionForeColor = Color.Navy

            Lcol.DataPropertyName = "SEL"
            Lcol.DefaultCellStyle = patternStyle
            Lcol.HeaderText = "選択"
            Lcol.Name = "SEL"
            Lcol.ReadOnly = True

            Lcol.Width = 45

            DGV.Columns.Add(Lcol)

        End If

        If isCHKUSE Then

            DtTemp.Columns.Add("CHK")

            Dim Lcol As New DataGridViewCheckBoxColumn
            Lcol.DataPropertyName = "CHK"
            Lcol.HeaderText = "ﾁｪｯｸ"
            Lcol.Name = "CHK"
            Lcol.ReadOnly = False

            Lcol.Width = 45

            Lcol.DefaultCellStyle.NullValue = False

            ' The check column stores the strings "1" and "0". ChkCommitted turns a Boolean
            ' written by the grid into these values.
            Lcol.TrueValue = "1"
            Lcol.FalseValue = "0"
            DGV.Columns.Add(Lcol)

            ' Mono's check box cell reads and commits only a Boolean: store TrueValue/FalseValue as
            ' .NET does, and under Mono show and toggle the box from them. One handler per grid.
            RemoveHandler DGV.CellValueChanged, AddressOf ChkCommitted
            AddHandler DGV.CellValueChanged, AddressOf ChkCommitted
            If Type.GetType("Mono.Runtime") IsNot Nothing Then
                RemoveHandler DGV.CellPainting, AddressOf ChkPainting
                AddHandler DGV.CellPainting, AddressOf ChkPainting
            End If

        End If


        For Jcnt = 0 To colName.Length - 1

            If colName(Jcnt) Is Nothing Then
                Continue For
            End If

            ' A data entry named CHK does not get a second column when the check column exists.
            ' The data loop below still copies the source's CHK values into the check column.
            If Not DataPName Is Nothing AndAlso DataPName(Jcnt) = "CHK" And isCHKUSE Then
                Continue For
            End If

            Dim Lstr As String = ""
            Dim Lcol As New DataGridViewColumn
            Dim LStyle As New DataGridViewCellStyle


            ' The header is the text before the first comma, cut again at the first colon. For
            ' example, "Qty:pcs,60,I" shows Qty.
            Lcol.HeaderText = colName(Jcnt).Split(CChar(",")).GetValue(0).ToString.Split(CChar(":")).GetValue(0)


            If colName(Jcnt).Split(CChar(",")).Length > 2 Then
                Select Case colName(Jcnt).Split(CChar(",")).GetValue(2)
                    Case "I"
                        LStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        LStyle.Format = "#,##0"

                        If DataPName Is Nothing OrElse DataPName(Jcnt) Is Nothing Then
                            ' An unnamed entry binds to Col1, Col2, and so on, and its values are
                            ' read from dt by position.
                            DtTemp.Columns.Add("Col" & (Jcnt + 1), GetType(Long))
                        Else
                            DtTemp.Columns.Add(DataPName(Jcnt), GetType(Long))
                        End If
                    Case "S"
                        LStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        LStyle.Format = "#,##0.00"
                        If DataPName Is Nothing OrElse DataPName(Jcnt) Is Nothing Then
                            DtTemp.Columns.Add("Col" & (Jcnt + 1), GetType(Decimal))
                        Else
                            DtTemp.Columns.Add(DataPName(Jcnt), GetType(Decimal))
                        End If
                    Case "W"
                        LStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        If DataPName Is Nothing OrElse DataPName(Jcnt) Is Nothing Then
                            DtTemp.Columns.Add("Col" & (Jcnt + 1), GetType(String))
                        Else
                            DtTemp.Columns.Add(DataPName(Jcnt), GetType(String))
                        End If
                    Case Else
                        LStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                        If DataPName Is Nothing OrElse DataPName(Jcnt) Is Nothing Then
                            DtTemp.Columns.Add("Col" & (Jcnt + 1), GetType(String))
                        Else
                            DtTemp.Columns.Add(DataPName(Jcnt), GetType(String))
                        End If
                End Select
            Else
                LStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                If DataPName Is Nothing OrElse DataPName(Jcnt) Is Nothing Then
                    DtTemp.Columns.Add("Col" & (Jcnt + 1), GetType(String))
                Else
                    DtTemp.Columns.Add(DataPName(Jcnt), GetType(String))
                End If
            End If
            LStyle.Font = New Font("MS UI Gothic", 9, FontStyle.Regular, GraphicsUnit.Point, CType(128, Byte))
            LStyle.WrapMode = DataGridViewTriState.True

            If DataPName Is Nothing OrElse DataPName(Jcnt) Is Nothing Then
                Lcol.DataPropertyName = "Col" & (Jcnt + 1)
                Lcol.Name = "Col" & (Jcnt + 1)
            Else
                Lcol.DataPropertyName = DataPName(Jcnt)
                Lcol.Name = DataPName(Jcnt)
            End If

            If colName(Jcnt).Split(CChar(",")).Length > 3 Then

                ' The field is converted with VB's string-to-Boolean rules, so "True", "False" or
                ' a number work, and other text throws.
                Lcol.ReadOnly = colName(Jcnt).Split(CChar(",")).GetValue(3)
            Else
                Lcol.ReadOnly = ReadOnlyFlg
            End If

            If colName(Jcnt).Split(CChar(",")).Length > 4 Then
                Lcol.Visible = colName(Jcnt).Split(CChar(",")).GetValue(4)
            Else
                Lcol.Visible = True
            End If

            If colName(Jcnt).Split(CChar(",")).Length > 5 AndAlso _
                colName(Jcnt).Split(CChar(",")).GetValue(5) Then
                Lcol.AutoSizeMode = _
                    DataGridViewAutoSizeColumnMode.AllCells
            End If

            Lcol.DefaultCellStyle = LStyle

            ' The default isNotSort keeps the rows in dt's order, since header clicks cannot sort.
            If isNotSort Then
                Lcol.SortMode = DataGridViewColumnSortMode.NotSortable
            Else
                Lcol.SortMode = DataGridViewColumnSortMode.Automatic
            End If

            Dim headerStyle As New DataGridViewCellStyle()
            headerStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            headerStyle.Font = New Font("MS UI Gothic", 9, FontStyle.Bold, GraphicsUnit.Point, CType(128, Byte))
            Lcol.HeaderCell.Style = headerStyle
            Dim c As New DataGridViewTextBoxCell
            ' A plain DataGridViewColumn has no cell template, and the grid will not add it
            ' without one.
            Lcol.CellTemplate = c

            ' The width field is required; an entry without a comma throws here. A width below
            ' MinimumWidth binds at MinimumWidth, as .NET does (Mono's DataGridView throws).
            Lcol.Width = Math.Max(CInt(colName(Jcnt).Split(CChar(",")).GetValue(1)), Lcol.MinimumWidth)
            DGV.Columns.Add(Lcol)

            Lcol = Nothing

            c = Nothing

        Next

        If isDELUSE Then
            DtTemp.Columns.Add("DEL")

            Dim Lcol As New DataGridViewButtonColumn

            Dim patternStyle As New DataGridViewCellStyle()
            patternStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            patternStyle.Font = New Font("MS UI Gothic", 9, FontStyle.Bold, GraphicsUnit.Point, CType(128, Byte))
            patternStyle.ForeColor = Color.Red
            patternStyle.SelectionBackColor = Color.FromArgb(CType(255, Byte), CType(192, Byte), CType(192, Byte))
            patternStyle.SelectionForeColor = Color.FromArgb(CType(192, Byte), CType(0, Byte), CType(0, Byte))

            Lcol.DataPropertyName = "DEL"
            Lcol.DefaultCellStyle = patternStyle
            Lcol.HeaderText = "削除"
            Lcol.Name = "DEL"
            Lcol.ReadOnly = True

            Lcol.Width = 50

            DGV.Columns.Add(Lcol)

        End If


        If Not dt Is Nothing Then

            For Icnt = 0 To dt.Rows.Count - 1

                drTemp = DtTemp.NewRow


                For Jcnt = 0 To colName.Length - 1


                    If colName(Jcnt) Is Nothing Then
                        Continue For
                    End If


                    ' Entry j is copied when dt has a column at position j. A named entry is also
                    ' copied when j is exactly one past dt's last position. Beyond that the cell
                    ' stays empty. Named entries read dt by name, not by position.
                    If Jcnt < dt.Columns.Count OrElse (Jcnt = dt.Columns.Count AndAlso DataPName IsNot Nothing AndAlso DataPName(Jcnt) IsNot Nothing) Then

                        If DataPName Is Nothing OrElse DataPName(Jcnt) Is Nothing Then

                            ' An empty source value becomes "" in a text column and stays DBNull
                            ' in a Long or Decimal column, so number cells show blank. Other
                            ' values pass as text and the typed column converts them; for example,
                            ' "1200" becomes 1200.
                            If dt.Rows(Icnt)(Jcnt).ToString = "" Then

                                If DtTemp.Columns("Col" & (Jcnt + 1)).DataType.Name = "String" Then
                                    drTemp.Item("Col" & (Jcnt + 1)) = ""

                                End If
                            Else
                                drTemp.Item("Col" & (Jcnt + 1)) = dt.Rows(Icnt)(Jcnt).ToString
                            End If
                        Else
                            If dt.Rows(Icnt)(DataPName(Jcnt)).ToString = "" Then
                                If DtTemp.Columns(DataPName(Jcnt)).DataType.Name = "String" Then
                                    drTemp.Item(DataPName(Jcnt)) = ""
                                End If
                            Else
                                drTemp.Item(DataPName(Jcnt)) = dt.Rows(Icnt)(DataPName(Jcnt)).ToString
                            End If

                        End If
                    End If

                Next Jcnt

                If isSELUSE Then
                    ' The button columns get their captions as cell values, one per row.
                    drTemp.Item("SEL") = "選択"
                End If

                If isDELUSE Then
                    drTemp.Item("DEL") = "削除"
                End If

                DtTemp.Rows.Add(drTemp)

            Next Icnt

        End If

        ' The grid is bound to the copy, not to dt, so edits in the grid never reach dt.
        DGV.DataSource = DtTemp

    End Sub

    ''' <summary>
    ''' Turns a Boolean value stored by the grid into the column's TrueValue or FalseValue; for
    ''' example, True becomes "1". Setting Value raises this event again, but "1" and "0" do not
    ''' parse as Boolean, so the second call changes nothing.
    ''' </summary>
    Private Shared Sub ChkCommitted(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Exit Sub
        Dim cell As DataGridViewCheckBoxCell = TryCast(CType(sender, DataGridView)(e.ColumnIndex, e.RowIndex), DataGridViewCheckBoxCell)
        Dim b As Boolean
        If cell IsNot Nothing AndAlso Boolean.TryParse(Convert.ToString(cell.Value), b) Then cell.Value = If(b, cell.TrueValue, cell.FalseValue)
    End Sub

    ' Mono paints and toggles the box from the editing value once it is marked changed.
    Private Shared Sub ChkPainting(ByVal sender As Object, ByVal e As DataGridViewCellPaintingEventArgs)
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Exit Sub
        Dim cell As DataGridViewCheckBoxCell = TryCast(CType(sender, DataGridView)(e.ColumnIndex, e.RowIndex), DataGridViewCheckBoxCell)
        If cell Is Nothing OrElse cell.EditingCellValueChanged Then Exit Sub
        ' The box is drawn from whether the stored value equals TrueValue, so "1" shows checked.
        ' Setting the flag makes later paints of the same cell skip this step.
        cell.EditingCellFormattedValue = Object.Equals(cell.TrueValue, e.Value)
        cell.EditingCellValueChanged = True
    End Sub

    ''' <summary>
    ''' Exposes _IsSetteiOK, which starts False.
    ''' </summary>
    Public ReadOnly Property IsSetteiOK As Boolean
        Get
            Return _IsSetteiOK
        End Get
    End Property

    Public WriteOnly Property frm As Form
        Set(ByVal value As Form)
            _frm = value
        End Set
    End Property

    ''' <summary>
    ''' Changing this path also moves the backups, which use it with 1 to 3 appended.
    ''' </summary>
    Public Property SetteiFile As String
        Get
            Return _SetteiFile
        End Get
        Set(ByVal value As String)
            _SetteiFile = value
        End Set
    End Property

    Public Property XMLFile As String
        Get
            Return _XMLFile
        End Get
        Set(ByVal value As String)
            _XMLFile = value
        End Set
    End Property

#Region "TextBox数字チェック"
    ''' <summary>
    ''' Checks that ctrl holds a number within Min to Max and returns it formatted with cal decimals
    ''' (0, 1 or 2). On failure it shows a message, focuses and selects the box, and returns the
    ''' text unchanged.
    ''' </summary>
    Public Function IsNumericCheck(ByVal ctrl As TextBox, ByVal Min As Single, ByVal Max As Single, ByVal cal As Integer) As String

        Dim _bl As Boolean = False
        Dim _strFormat As String
        Dim _dest As Single
        _strFormat = ""

        Dim bytData As String = ""

        ' Any non-empty text enters the check. Text that does not convert makes CInt or CSng
        ' throw, which is reported as not a number.
        If IsNumeric(ctrl.Text) Or ctrl.Text <> "" Then
            Try
                ' For a cal other than 0, 1 or 2, no conversion happens: _dest stays 0 and is
                ' checked and returned as "0".
                Select Case cal
                    Case 0
                        _strFormat = "#,##0"
                        ' CInt rounds halves to even, so "12.5" with cal 0 becomes 12 and "13.5"
                        ' becomes 14.
                        _dest = CInt(ctrl.Text)
                    Case 1
                        _strFormat = "#,##0.0"
                        _dest = CSng(ctrl.Text)
                    Case 2
                        _strFormat = "#,##0.00"
                        _dest = CSng(ctrl.Text)
                End Select

                '数値範囲チェック===============================================
                If _dest < Min Or _dest > Max Then
                    ShowMsg(MsgType.入力桁数エラー, "入力できる数値の範囲は、" & Min & "から" & Max & "までです。")

                    _bl = True

                End If
            Catch
                ShowMsg(MsgType.入力桁数エラー, "数値を入力してください。")
                _bl = True
            End Try

        Else
            ShowMsg(MsgType.入力桁数エラー, "数値を入力してください。")
            _bl = True
        End If

        If _bl Then
            bytData = ctrl.Text
            ctrl.Focus()
            ctrl.SelectAll()
        Else
            ' For example, "1234.5" with cal 1 returns "1,234.5", and "1234" with cal 0 returns
            ' "1,234".
            bytData = _dest.ToString(_strFormat)
        End If


        Return bytData

    End Function
#End Region


    ''' <summary>
    ''' Finds a control by name, ignoring case, under OYA or, by default, under _frm, searching
    ''' depth-first. Returns Nothing when nothing matches or when Init has not accepted a key.
    ''' </summary>
    Public Function GetControl(ByVal strName As String, Optional ByVal OYA As Control = Nothing) As Control

        If Not ChkAccess() Then Return Nothing


        Dim retCtrl As Control = Nothing
        Dim wk As Control = Nothing
        Dim ctrlOK As Boolean = False
        If OYA Is Nothing Then

            OYA = _frm

        End If

        For Each wk In OYA.Controls

            ' Containers are searched but never matched by their own name. NumericUpDown is
            ' treated as a leaf because it holds internal child controls.
            If wk.Controls.Count > 0 AndAlso wk.GetType.Name <> "NumericUpDown" Then
                retCtrl = GetControl(strName, wk)

                If Not retCtrl Is Nothing Then
                    ctrlOK = True
                    Exit For

                End If
            Else

                If wk.Name.ToLower = strName.ToLower Then
                    retCtrl = wk
                    ctrlOK = True
                    Exit For

                End If

            End If

        Next

        If ctrlOK Then


            ' Every branch returns retCtrl itself; the cast only sets the static type. When the
            ' match came from a nested call, wk is the container here, not the control that was
            ' found.
            Select Case wk.GetType.Name

                Case "TextBox"

                    Return CType(retCtrl, TextBox)

                Case "Label"
                    Return CType(retCtrl, Label)
                Case "CheckBox"
                    Return CType(retCtrl, CheckBox)
                Case "PictureBox"
                    Return CType(retCtrl, PictureBox)
                Case "Button"
                    Return CType(retCtrl, Button)
                Case "RadioButton"
                    Return CType(retCtrl, RadioButton)
                Case "NumericUpDown"
                    Return CType(retCtrl, NumericUpDown)
                Case Else
                    Return retCtrl

            End Select

        Else
            Return retCtrl
        End If
    End Function

#Region "SettingFile　READ・WRITE"
    ''' <summary>
    ''' Loads the name,value lines of SetteiFile into SetteiData and pushes them into the controls.
    ''' Returns True only when every gathered control received a non-empty value. InitSetteiData
    ''' must have filled SetteiData first; otherwise the read fails and returns False.
    ''' </summary>
    Public Overloads Function GET_Settei() As Boolean

        GET_Settei = False


        If System.IO.File.Exists(_SetteiFile) = False Then

            ShowMsg(MsgType.FreeError, "設定ファイルが見つかりません。設定フォームで各数値を設定してください。", "設定ファイルエラー")
            AppendText("設定ファイルNotFound")
            Return False

        End If


        Dim str As String = ""
        Dim sr As New System.IO.StreamReader(_SetteiFile, System.Text.Encoding.Default)

        Dim strLine As String     '1行


        strLine = ""

        'TOP行読込
        Dim strCtrl As String = ""
        Dim strValue As String
        Dim i As Integer = 0
        Dim Mes As String = ""

        Try

            ' The first line is read before the loop. An empty file leaves strLine Nothing, Split
            ' then throws, and the Catch reports a read error.
            strLine = sr.ReadLine()

            Do

                ' Only the first two comma-separated fields are used. A line without a comma
                ' throws and ends the read with False.
                strCtrl = strLine.Split(CChar(",")).GetValue(0)
                strValue = strLine.Split(CChar(",")).GetValue(1)

                For i = 0 To SetteiData.Length - 1

                    If strCtrl.ToLower = SetteiData(i).ctrl.Name.ToLower Then

                        ' An empty value leaves the entry's stored value as it was and names the
                        ' control in the warning.
                        If strValue = "" Then
                            strValue = "0"
                            Mes &= strCtrl & ":"
                        Else
                            SetteiData(i).Settei = strValue
                        End If

                        Exit For
                    End If
                Next

                strLine = sr.ReadLine()
            Loop While Not (strLine Is Nothing)

            ' Entries that the file never set also have no value, so they are listed too.
            For i = 0 To SetteiData.Length - 1

                If SetteiData(i).Settei = "" Then
                    Mes &= SetteiData(i).ctrl.Name & ":"
                End If
            Next

            If Mes <> "" Then
                Mes &= "上記の設定項目の設定値が不正です。"
                AppendText(Mes)
                GET_Settei = False
            End If

            ' Controls are updated even when problems were found, using the values that were read.
            InitCtrl()
            GET_Settei = (Mes = "")

        Catch ex As Exception
            AppendText("設定ファイル読み込みエラーです！" & vbCrLf & ex.Message)
            GET_Settei = False
        Finally
            sr.Close()
        End Try

    End Function



    ''' <summary>
    ''' Collects the current control values into SetteiData, writes them as name,value lines over
    ''' SetteiFile, and then copies the result into one of three backup slots.
    ''' </summary>
    Public Overloads Sub SET_Settei()
        InitCtrl(True)
        Dim i As Integer = 0

        Dim sw As System.IO.StreamWriter

        sw = New System.IO.StreamWriter(SetteiFile, False, System.Text.Encoding.Default)

        Try
            Try
                For i = 0 To SetteiData.Length - 1
                    sw.WriteLine(SetteiData(i).ctrl.Name & "," & SetteiData(i).Settei)
                Next

            Catch ex As Exception
                ShowMsg(MsgType.FreeError, "設定ファイル書き込みエラーです！" & vbCrLf & ex.ToString)
                Exit Sub
            End Try

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        Finally
            ' The backup runs in Finally, so it happens even after a write error, and it copies
            ' whatever was written.
            sw.Close()

            'バックアップ処理

            Dim S1 As String = ""
            Dim S2 As String
            Dim S3 As String
            Dim ichk As Integer

            ' A missing backup counts as "0", which sorts before any 14-digit timestamp, so empty
            ' slots are filled first.
            If Not IO.File.Exists(SetteiFile & "1") Then
                S1 = 0
            Else
                S1 = IO.File.GetCreationTime(SetteiFile & "1").ToString("yyyyMMddHHmmss")
            End If

            If Not IO.File.Exists(SetteiFile & "2") Then
                S2 = 0
            Else
                S2 = IO.File.GetCreationTime(SetteiFile & "2").ToString("yyyyMMddHHmmss")
            End If

            If Not IO.File.Exists(SetteiFile & "3") Then
                S3 = 0
            Else
                S3 = IO.File.GetCreationTime(SetteiFile & "3").ToString("yyyyMMddHHmmss")
            End If

            ichk = 0
            ' Picks the slot with the oldest creation time, and the lower number on ties. For
            ' example, if slots 1 and 2 exist and 3 does not, slot 3 is used; once all three
            ' exist, the oldest one is replaced.
            If S1 <= S2 Then
                If S1 <= S3 Then
                    ichk = 1
                Else
                    ichk = 3
                End If

            Else
                If S2 <= S3 Then
                    ichk = 2
                Else
                    ichk = 3 '3が一番古い
                End If
            End If

            If System.IO.File.Exists(SetteiFile & ichk.ToString) Then

                System.IO.File.Delete(SetteiFile & ichk.ToString)

            End If

            System.IO.File.Copy(SetteiFile, SetteiFile & ichk.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Copies values between SetteiData and the controls: from the controls into SetteiData when
    ''' IsWrite is True, and back into the controls otherwise.
    ''' </summary>
    Private Sub InitCtrl(Optional ByVal IsWrite As Boolean = False)

        If SetteiData Is Nothing Then
            Exit Sub
        End If

        Dim i As Integer
        ' Declared as Object so that value, decimalplaces and checked resolve at run time for the
        ' control's actual type; this late binding needs Option Strict Off.
        Dim ctrl As Object
        For i = 0 To SetteiData.Length - 1

            If SetteiData(i).ctrl Is Nothing Then
                Continue For
            End If

            ' The control is looked up again by name on _frm. It must still be found there and
            ' Init must have accepted a key; otherwise GetControl returns Nothing and the entry is
            ' skipped.
            ctrl = GetControl(SetteiData(i).ctrl.Name)
            If Not ctrl Is Nothing Then
                Dim strType As String = ""
                Dim str As String = ctrl.GetType.Name


                ' Text-like controls use T, check boxes and radio buttons use C, and NumericUpDown
                ' uses V. Other types, including PictureBox, are neither read nor written.
                If str = "TextBox" Then
                    strType = "T"
                ElseIf str = "Label" Then
                    strType = "T"
                ElseIf str = "CheckBox" Then
                    strType = "C"
                ElseIf str = "PictureBox" Then
                    strType = ""
                ElseIf str = "Button" Then
                    strType = "T"
                ElseIf str = "RadioButton" Then
                    strType = "C"
                ElseIf str = "NumericUpDown" Then
                    strType = "V"
                Else
                    strType = ""
                End If

                If IsWrite Then
                    'WriteFile
                    Select Case strType
                        Case "T"
                            ' Commas are removed because the file is comma-separated and displayed
                            ' values may contain thousands separators; for example, "12,345" is
                            ' stored as 12345.
                            SetteiData(i).Settei = ctrl.Text.Replace(",", "")
                        Case "V"
                            Dim str2 As String = ctrl.value

                            ' The value is written with as many decimals as the control shows; for
                            ' example, 2.5 with two places becomes 2.50.
                            If ctrl.decimalplaces = 2 Then
                                Dim wk As Decimal = ctrl.value
                                str2 = wk.ToString("0.00")
                            ElseIf ctrl.decimalplaces = 1 Then
                                Dim wk As Decimal = ctrl.value
                                str2 = wk.ToString("0.0")
                            End If

                            SetteiData(i).Settei = str2

                        Case "C"
                            ' Stored as the text True or False, which the read branch converts
                            ' back.
                            SetteiData(i).Settei = ctrl.checked
                    End Select
                Else
                    'ReadFile
                    Select Case strType
                        Case "T"
                            Dim wk As String = SetteiData(i).Settei

                            ' Whole numbers above 999 get thousands separators for display; for
                            ' example, 12345 shows as 12,345.
                            If IsNumeric(wk) AndAlso CInt(wk) > 999 Then
                                Dim tmpI As Integer = CInt(wk)
                                wk = tmpI.ToString("#,##0")
                            End If

                            ctrl.Text = wk
                        Case "V"
                            ' The text is converted by late binding. Text that does not convert,
                            ' or a value outside the control's range, throws.
                            ctrl.value = SetteiData(i).Settei
                        Case "C"
                            ctrl.checked = SetteiData(i).Settei
                    End Select
                End If
            End If

        Next

    End Sub

#End Region

    ''' <summary>
    ''' Pairs a control with its setting text. The control's Name is the key that is written to and
    ''' read from the settings file.
    ''' </summary>
    Public Structure SetteiCtrl
        Public ctrl As Control
        Public Settei As String
    End Structure

    ''' <summary>
    ''' XmlFile をキャッシュに読み込む。同じファイルの項目があれば置き換え、無ければ追加する。
    ''' ファイルが無いときも空の項目を置くので、GetPARAM は必ず項目を見つける。
    ''' </summary>
    Private Sub NewXmlData(ByVal XmlFile As String)
        Dim wData As XmlData
        Dim i As Integer

        ' A missing file gets an empty table with the same three columns, so lookups return ""
        ' instead of failing.
        If System.IO.File.Exists(XmlFile) Then
            wData = New XmlData(XmlFile)
        Else
            wData.XmlFileName = XmlFile
            wData.DT = New DataTable("PARAM")
            wData.DT.Columns.Add("OYA")
            wData.DT.Columns.Add("KO")
            wData.DT.Columns.Add("DATA")
        End If

        For i = 0 To XmlDatas.Length - 1
            If XmlDatas(i).XmlFileName = XmlFile Then
                XmlDatas(i) = wData
                Exit Sub
            End If
        Next

        ' The array grows by one, and the new path goes after the last entry.
        xmlCnt = XmlDatas.Length
        ReDim Preserve XmlDatas(xmlCnt)
        XmlDatas(xmlCnt) = wData

    End Sub

    ''' <summary>
    ''' Cache entry holding a path and its rows of section (OYA), key (KO) and text (DATA). The
    ''' constructor parses the file the same way Init does. A file that cannot be loaded shows a
    ''' message and leaves the table with its three columns and no rows.
    ''' </summary>
    Private Structure XmlData
        Public DT As DataTable
        Public XmlFileName As String
        Public Sub New(ByVal lXmlFileName As String)
            DT = New DataTable
            XmlFileName = lXmlFileName

            If DT Is Nothing OrElse DT.Columns.Count = 0 Then
                DT = New DataTable("PARAM")
                DT.Columns.Add("OYA")
                DT.Columns.Add("KO")
                DT.Columns.Add("DATA")
            End If

            Dim Wrow As DataRow
            Dim Wcnt As Integer = 0

            Dim xmlDoc As New System.Xml.XmlDocument
            xmlDoc.XmlResolver = Nothing
            Try
                xmlDoc.Load(lXmlFileName)

                Dim root As XmlElement = xmlDoc.DocumentElement
                Dim childs As XmlNodeList = root.ChildNodes

                For Each child As Object In xmlDoc.ChildNodes
                    Try
                        ' As in Init, nodes that are not elements, such as text or comments,
                        ' are skipped.
                        For Each child2 As XmlNode In child.ChildNodes
                            If Not TypeOf child2 Is XmlElement Then Continue For
                            For Each child3 As XmlNode In child2.ChildNodes
                                If Not TypeOf child3 Is XmlElement Then Continue For

                                Wrow = DT.NewRow
                                Wrow("OYA") = child2.Name
                                Wrow("KO") = child3.Name
                                Wrow("DATA") = child3.InnerText
                                DT.Rows.Add(Wrow)
                                Wcnt += 1
                            Next
                        Next
                    Catch ex As Exception

                    End Try
                Next

                xmlDoc = Nothing

            Catch IOE As Exception
                MessageBox.Show("設定ファイル読み込みエラーです。" & vbCrLf & "破損しているか、プログラムのフォルダに存在しません。" & IOE.Message)
            Finally

            End Try

        End Sub

    End Structure

#End Region

#Region "暗号"
    Private crypt() As Byte


    ''' <summary>
    ''' Reverses BMakeCrypt or MakeCrypt on bytes. The first 8 bytes minus 70 are the two 4-byte
    ''' keys, and each later byte is shifted back by the key byte used when it was encoded. With
    ''' isXor True, the caller's own array is inverted in place first. The result is 8 bytes shorter
    ''' than mes; an input shorter than 8 bytes throws.
    ''' </summary>
    Public Function BRetCrypt(ByVal mes() As Byte, ByVal isXor As Boolean) As Byte()
        Dim cnt As Integer
        Dim M As Integer
        Dim j As Integer

        If isXor Then
            Dim i As Integer = 0
            For i = 0 To mes.Length - 1
                mes(i) = mes(i) Xor 255
            Next
        End If

        Dim BytKey1() As Byte
        Dim BytKey2() As Byte

        BytKey1 = New Byte(3) {}
        BytKey2 = New Byte(3) {}

        BytKey1(0) = CByte(mes(0) - 70)
        BytKey1(1) = CByte(mes(1) - 70)
        BytKey1(2) = CByte(mes(2) - 70)
        BytKey1(3) = CByte(mes(3) - 70)

        BytKey2(0) = CByte(mes(4) - 70)
        BytKey2(1) = CByte(mes(5) - 70)
        BytKey2(2) = CByte(mes(6) - 70)
        BytKey2(3) = CByte(mes(7) - 70)

        Dim tmMes() As Byte
        ReDim tmMes(mes.Length - 8 - 1)
        Dim Bkey As Integer
        Dim B As Integer

        For j = 8 To mes.Length - 1

            ' j starts at 8 because of the header, so j up to 16 covers payload positions 0 to 8,
            ' which the encoder handles with the first key.
            If j <= 16 Then
                B = BytKey1(M)
            Else
                B = BytKey2(M)
            End If

            ' M cycles from 0 to 3 over the whole payload and does not restart when the key
            ' switches, matching the encoder.
            M += 1
            If M >= 4 Then
                M = 0
            End If

            Bkey = mes(j)

            ' The encoder raised even positions and lowered odd ones, so this step does the
            ' reverse, wrapping within 0 to 255. Parity is the same whether positions are counted
            ' from 0 in the payload or from 8 in mes.
            If j Mod 2 = 0 Then

                cnt = Bkey - B

                If cnt < 0 Then cnt += 256
            Else

                cnt = Bkey + B
                If cnt > 255 Then cnt -= 256

            End If

            tmMes(j - 8) = CByte(cnt)

        Next

        Return tmMes

    End Function


    ''' <summary>
    ''' Same decoding as BRetCrypt, after which the bytes are read as Shift_JIS text. A Nothing
    ''' input returns Nothing. Records written by SaveLog decode with isXor False.
    ''' </summary>
    Public Function RetCrypt(ByVal mes() As Byte, ByVal isXor As Boolean) As String

        Dim cnt As Integer
        Dim M As Integer
        Dim j As Integer

        If mes Is Nothing Then

            Return Nothing

        End If

        If isXor Then
            Dim i As Integer = 0
            For i = 0 To mes.Length - 1
                mes(i) = mes(i) Xor 255
            Next
        End If

        Dim BytKey1() As Byte
        Dim BytKey2() As Byte

        BytKey1 = New Byte(3) {}
        BytKey2 = New Byte(3) {}

        BytKey1(0) = CByte(mes(0) - 70)
        BytKey1(1) = CByte(mes(1) - 70)
        BytKey1(2) = CByte(mes(2) - 70)
        BytKey1(3) = CByte(mes(3) - 70)

        BytKey2(0) = CByte(mes(4) - 70)
        BytKey2(1) = CByte(mes(5) - 70)
        BytKey2(2) = CByte(mes(6) - 70)
        BytKey2(3) = CByte(mes(7) - 70)

        Dim tmMes() As Byte
        ReDim tmMes(mes.Length - 8 - 1)
        Dim Bkey As Integer
        Dim B As Integer

        For j = 8 To mes.Length - 1

            If j <= 16 Then
                B = BytKey1(M)
            Else
                B = BytKey2(M)
            End If

            M += 1
            If M >= 4 Then
                M = 0
            End If

            Bkey = mes(j)

            If j Mod 2 = 0 Then

                cnt = Bkey - B

                If cnt < 0 Then cnt += 256
            Else

                cnt = Bkey + B
                If cnt > 255 Then cnt -= 256

            End If

            tmMes(j - 8) = CByte(cnt)

        Next


        Dim Retstr As String

        Retstr = ""

        Retstr = System.Text.Encoding.GetEncoding("SHIFT-JIS").GetString(tmMes)


        Return Retstr


    End Function

    ''' <summary>
    ''' Encodes text as Shift_JIS bytes behind an 8-byte header that carries the keys, so RetCrypt
    ''' can decode it without outside state. The keys come from the current hour, minute and second,
    ''' so encoding the same text twice can give different bytes.
    ''' </summary>
    Public Function MakeCrypt(ByVal mes As String, ByVal isXor As Boolean) As Byte()

        Dim cnt As Integer
        Dim M As Integer
        Dim j As Integer

        Dim Bkey As Integer
        Dim B As Byte

        Dim HH As Integer = Now.ToString("HH")
        Dim MM As Integer = Now.ToString("mm")
        Dim ss As Integer = Now.ToString("ss")

        ' Each time part must be a single digit, so a value above 9 is replaced by 1, 2 or 3. For
        ' example, at 14:05:07 the keys are {1,5,7,4} and {7,1,5,4}, stored as header bytes
        ' 71,75,77,74,77,71,75,74.
        If HH > 9 Then HH = 1
        If MM > 9 Then MM = 2
        If ss > 9 Then ss = 3

        Dim BytKey1() As Byte
        Dim BytKey2() As Byte

        BytKey1 = New Byte(3) {}
        BytKey2 = New Byte(3) {}

        BytKey1(0) = CByte(HH)
        BytKey1(1) = CByte(MM)
        BytKey1(2) = CByte(ss)
        BytKey1(3) = 4

        BytKey2(0) = CByte(ss)
        BytKey2(1) = CByte(HH)
        BytKey2(2) = CByte(MM)
        BytKey2(3) = 4

        Dim tmMes() As Byte

        tmMes = System.Text.Encoding.GetEncoding("SHIFT-JIS").GetBytes(mes)


        For j = 0 To tmMes.Length - 1

            ' Payload positions 0 to 8 use the first key and later positions the second, while M
            ' keeps its 0 to 3 cycle. Even positions are raised and odd positions lowered,
            ' wrapping at 256. With the keys above, "A" (65) at position 0 becomes 66, and "B"
            ' (66) at position 1 becomes 61.
            If j <= 8 Then
                B = BytKey1(M)
            Else
                B = BytKey2(M)
            End If

            M += 1
            If M >= 4 Then
                M = 0
            End If

            Bkey = tmMes(j)

            If j Mod 2 = 0 Then

                cnt = Bkey + B
                If cnt > 255 Then cnt -= 256
            Else
                cnt = Bkey - B
                If cnt < 0 Then cnt += 256

            End If

            tmMes(j) = CByte(cnt)
        Next

        Dim tmMes2() As Byte
        Dim PLACE As Integer = 0

        ' The array is one byte too large here and is trimmed below to 8 plus the payload length.
        ReDim tmMes2(tmMes.Length + 8)

        For M = 0 To 7
            If M <= 3 Then
                tmMes2(PLACE) = CByte(BytKey1(M) + 70)
            Else
                tmMes2(PLACE) = CByte(BytKey2(M - 4) + 70)
            End If
            PLACE += 1

        Next

        For j = 0 To tmMes.Length - 1

            tmMes2(PLACE) = tmMes(j)
            PLACE += 1

        Next

        ReDim Preserve tmMes2(PLACE - 1)

        ' The XOR step inverts the whole output, header included; the decoder undoes it first when
        ' called with the same flag.
        If isXor Then
            Dim i As Integer = 0
            For i = 0 To tmMes2.Length - 1
                tmMes2(i) = tmMes2(i) Xor 255
            Next
        End If

        Return tmMes2

    End Function

    ''' <summary>
    ''' Byte-array form of MakeCrypt with the same layout, except that an hour, minute or second
    ''' above 9 is reduced by 9; for example, 14 becomes 5. mes itself is encoded in place, because
    ''' tmMes refers to the same array.
    ''' </summary>
    Public Function BMakeCrypt(ByVal mes() As Byte, ByVal isXor As Boolean) As Byte()

        Dim cnt As Integer
        Dim M As Integer
        Dim j As Integer

        Dim Bkey As Integer
        Dim B As Byte

        Dim HH As Integer = Now.ToString("HH")
        Dim MM As Integer = Now.ToString("mm")
        Dim ss As Integer = Now.ToString("ss")

        If HH > 9 Then HH -= 9
        If MM > 9 Then MM -= 9
        If ss > 9 Then ss -= 9

        Dim BytKey1() As Byte
        Dim BytKey2() As Byte

        BytKey1 = New Byte(3) {}
        BytKey2 = New Byte(3) {}

        BytKey1(0) = CByte(HH)
        BytKey1(1) = CByte(MM)
        BytKey1(2) = CByte(ss)
        BytKey1(3) = 4

        BytKey2(0) = CByte(ss)
        BytKey2(1) = CByte(HH)
        BytKey2(2) = CByte(MM)
        BytKey2(3) = 4

        Dim tmMes() As Byte


        tmMes = mes
        For j = 0 To tmMes.Length - 1

            If j <= 8 Then
                B = BytKey1(M)
            Else
                B = BytKey2(M)
            End If

            M += 1
            If M >= 4 Then
                M = 0
            End If

            Bkey = tmMes(j)

            If j Mod 2 = 0 Then

                cnt = Bkey + B
                If cnt > 255 Then cnt -= 256
            Else
                cnt = Bkey - B
                If cnt < 0 Then cnt += 256

            End If

            tmMes(j) = CByte(cnt)
        Next

        Dim tmMes2() As Byte
        Dim PLACE As Integer = 0

        ReDim tmMes2(tmMes.Length + 8)

        For M = 0 To 7
            If M <= 3 Then
                tmMes2(PLACE) = CByte(BytKey1(M) + 70)
            Else
                tmMes2(PLACE) = CByte(BytKey2(M - 4) + 70)
            End If
            PLACE += 1

        Next

        For j = 0 To tmMes.Length - 1

            tmMes2(PLACE) = tmMes(j)
            PLACE += 1

        Next

        ReDim Preserve tmMes2(PLACE - 1)

        If isXor Then
            Dim i As Integer = 0

            For i = 0 To tmMes2.Length - 1
                tmMes2(i) = CByte(tmMes2(i) Xor 255)
            Next
        End If

        Return tmMes2
    End Function
#End Region

    ''' <summary>
    ''' Closes _frm on its own thread. From another thread it invokes itself through close999 and
    ''' waits; on the UI thread it closes the form directly.
    ''' </summary>
    Public Overloads Sub CloseExec()
        If _frm.InvokeRequired Then
            _frm.Invoke(close999)
        Else
            _frm.Close()
        End If

    End Sub

    ''' <summary>
    ''' Sets a text box from any thread. A box whose Name equals the log box's Name is appended to
    ''' through AppendText instead of replaced. Does nothing without a form. All errors are
    ''' dropped.
    ''' </summary>
    Public Sub SetText999(ByVal [text] As String, ByVal txtBOX As TextBox)
        If _frm Is Nothing Then Exit Sub
        Try
            If txtBOX.InvokeRequired Then
                _frm.Invoke(TextBox999, New Object() {[text], txtBOX})
            Else
                If txtLog IsNot Nothing AndAlso txtBOX.Name = txtLog.Name Then
                    AppendText([text])
                Else
                    txtBOX.Text = [text]
                End If
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Same marshalling for a Label. When called from another thread, _frm must be set, because the
    ''' call is re-run through it.
    ''' </summary>
    Public Sub SetLabel999(ByVal [text] As String, ByVal lbl As Label)

        If lbl.InvokeRequired Then
            _frm.Invoke(Label999, New Object() {[text], lbl})
        Else
            lbl.Text = [text]
        End If

    End Sub

    ''' <summary>
    ''' A status strip item is not a control, so the thread check uses its owning strip. The call is
    ''' then re-run on _frm's thread.
    ''' </summary>
    Public Sub SetToolLabel(ByVal [text] As String, ByVal lbl As ToolStripStatusLabel)

        If lbl.Owner.InvokeRequired Then
            _frm.Invoke(ToolLabel999, New Object() {[text], lbl})
        Else
            lbl.Text = [text]
        End If

    End Sub


#Region "乗算設定"
    ''' <summary>
    ''' Multiplies quantity by unit price, rounds the result to the unit chosen by KETA in the
    ''' direction of sMARUME, and formats it with separators. A non-numeric price rounds the
    ''' quantity alone, and a non-numeric quantity is returned unchanged.
    ''' </summary>
    Public Function CKanmaDEC(ByVal strSURYO As String _
                     , ByVal strTANKA As String _
                     , ByVal KETA As MARUMEKETA _
                     , Optional ByVal sMARUME As MARUME = MARUME.UP) As String

        Dim retInt As String = ""
        Dim iInt As Decimal = 0
        Dim iShosu As Decimal = 0
        Dim sAndou As Decimal = 0
        Dim strFormat As String = ""

        Select Case KETA
            Case MARUMEKETA.NORMAL
                sAndou = 1
                strFormat = "#,##0"
            Case MARUMEKETA.S1
                sAndou = 0.1D
                strFormat = "#,##0.0"
            Case MARUMEKETA.S2
                sAndou = 0.01D
                strFormat = "#,##0.0#"
            Case MARUMEKETA.S3
                sAndou = 0.001D
                strFormat = "#,##0.0##"
            Case MARUMEKETA.D1
                sAndou = 10
                strFormat = "#,#00"
            Case MARUMEKETA.D2
                sAndou = 100
                strFormat = "#,000"
        End Select


        If IsNumeric(strSURYO) Then
            If IsNumeric(strTANKA) Then

                ' The product is taken in Double and then made Decimal before rounding. For
                ' example, "7" times "1.5" is 10.5, which gives "11" with NORMAL and UP, and "10"
                ' with DOWN.
                retInt = GetCals(CDec(CDbl(strSURYO) * CDbl(strTANKA)), sAndou, sMARUME).ToString(strFormat)
            Else
                iInt = GetCals(CDec(strSURYO), sAndou, sMARUME)
                retInt = iInt.ToString(strFormat)
            End If
        Else

            retInt = strSURYO

        End If

        Return retInt

    End Function

    ''' <summary>
    ''' Rounds up to two decimals and shows at least one. For example, "1234.567" gives "1,234.57"
    ''' and "1234.5" gives "1,234.5". Non-numeric text is returned unchanged.
    ''' </summary>
    Public Function CKanmaS(ByVal strData As String) As String

        Dim retInt As String = ""

        If IsNumeric(strData) Then
            retInt = CKanmaDEC(strData, "", MARUMEKETA.S2, MARUME.UP)
        Else

            retInt = strData

        End If

        Return retInt

    End Function
    ''' <summary>
    ''' Rounds any fraction up to a whole number with separators. For example, "1234.2" gives
    ''' "1,235".
    ''' </summary>
    Public Function CKanmaI(ByVal strData As String) As String

        Dim retInt As String = ""

        If IsNumeric(strData) Then
            retInt = CKanmaDEC(strData, "", MARUMEKETA.NORMAL, MARUME.UP)
        Else

            retInt = strData

        End If

        Return retInt

    End Function

    ''' <summary>
    ''' Divides by the unit, takes the whole part with Fix, and rebuilds the value from that part
    ''' according to MARU. For D1, 1234 / 10 is 123.4 with whole part 123, so UP gives 1240, and
    ''' DOWN and HALF give 1230. Fix truncates toward zero, so all three modes give -10 for -10.5.
    ''' </summary>
    Public Function GetCals(ByVal SUUJI As Decimal, ByVal KETA As Decimal, ByVal MARU As MARUME) As Decimal


        GetCals = SUUJI * (1 / KETA)

        Dim bytSyouSUUJI As Decimal

        bytSyouSUUJI = Fix(SUUJI * (1 / KETA))

        Select Case MARU

            Case MARUME.DOWN '切り捨て
                GetCals = bytSyouSUUJI * KETA

            Case MARUME.UP '切り上げ

                If GetCals - bytSyouSUUJI > 0 Then
                    GetCals = (bytSyouSUUJI + 1) * KETA
                Else
                    GetCals = bytSyouSUUJI * KETA
                End If

            Case MARUME.HALF '四捨五入
                If CDbl(GetCals - bytSyouSUUJI) >= 0.5 Then
                    GetCals = (bytSyouSUUJI + 1) * KETA
                Else
                    GetCals = bytSyouSUUJI * KETA
                End If

        End Select

    End Function

#End Region

    ''' <summary>
    ''' Adds to SetteiData every control under OYA, or under _frm by default, whose name starts with
    ''' one of the comma-separated prefixes in ctrlName, ignoring case. A container that matches
    ''' none of the prefixes is searched in turn, while one that matches is added itself and not
    ''' entered.
    ''' </summary>
    Public Function InitSetteiData(ByVal ctrlName As String, Optional ByVal OYA As Control = Nothing) As Control


        Dim Name() As String = ctrlName.Split(CChar(","))
        Dim i As Integer
        Dim Rcntrol As Control = Nothing
        Dim wc As Control = Nothing
        Dim ctrlOK As Boolean = False

        If OYA Is Nothing Then OYA = _frm

        For Each wc In OYA.Controls

            For i = 0 To Name.Length - 1

                ' A container whose name starts with none of the prefixes is searched with all
                ' prefixes.
                If wc.Controls.Count > 0 AndAlso Not StartsWithAnyPrefix(wc.Name, Name) Then
                    Rcntrol = InitSetteiData(ctrlName, wc)
                    Exit For
                End If

                If wc.Name.Length > 0 Then
                    ' A control that matches two prefixes is added twice, and repeated calls keep
                    ' appending, because only this line changes SetteiDataCnt.
                    ctrlOK = wc.Name.ToLower.StartsWith(Name(i).ToLower, StringComparison.Ordinal)
                    If ctrlOK Then
                        ReDim Preserve SetteiData(SetteiDataCnt)
                        SetteiData(SetteiDataCnt).ctrl = wc
                        SetteiDataCnt += 1
                    End If

                End If
            Next
        Next
        ' Rcntrol is only assigned from nested calls, so the result is Nothing at every level; the
        ' real output is the growth of SetteiData.
        Return Rcntrol

    End Function

    ''' <summary>
    ''' True when ctrlName begins with any of the prefixes, compared ordinally after both are
    ''' lowered.
    ''' </summary>
    Private Function StartsWithAnyPrefix(ByVal ctrlName As String, ByVal prefixes() As String) As Boolean
        For Each p As String In prefixes
            If ctrlName.ToLower.StartsWith(p.ToLower, StringComparison.Ordinal) Then Return True
        Next
        Return False
    End Function

End Class
