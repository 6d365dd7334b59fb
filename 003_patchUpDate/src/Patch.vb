Imports System.Net
Imports System.IO
Imports System.Text
Imports Microsoft.Win32
Public Class Patch

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' 起動。Mono では Load の中で閉じたフォームに対して Application.Run が例外を出すが、
    ''' 終了コードは Patch_Closing で設定済みなのでそのまま終わる。
    ''' </summary>
    Public Shared Sub Main()
        Try
            Application.Run(New Patch())
        Catch ex As ObjectDisposedException
        End Try
    End Sub

    ''' <summary>
    ''' Completion state of an asynchronous download. btnRun_Click sets WAIT before each file, and
    ''' _WebClient_DownloadFileCompleted replaces it with OK, ERR or CANCEL, which ends the async
    ''' wait loop.
    ''' </summary>
    Private Enum CompCode
        WAIT
        OK
        ERR
        CANCEL
    End Enum

    Private ServerFile As String
    Private Files() As String
    Private timerCnt As Integer = 0
    ''' <summary>
    ''' Appending needs the log folder under the startup path to exist already, because StreamWriter
    ''' does not create directories; otherwise LogSave just returns False.
    ''' </summary>
    Private logFileName As String = Application.StartupPath & "\log\errp.txt"
    Private FileName As String = ""
    Private UpdatePg As Boolean = False


    Private httpURl As String
    ''' <summary>
    ''' Holds the raw tab-separated list lines of files to fetch, in slots 0 to TotalFileCount-1.
    ''' Form_Load fills it and btnRun_Click reads it, with room for 10000 lines.
    ''' </summary>
    Private UpdateData(9999) As String
    Private TotalFileCount As Integer = 0
    Private execFile As String = ""
    Private onlyFile As String
    Private isDLLChg As Boolean = False
    Private Const SFILE As String = "dldata.pts"
    Private Const LFILE As String = "dldata.pts"
    Private Const dlFILE As String = "dldata2.pt2"
    ''' <summary>
    ''' Base server address returned by checkUser2 as the third '*' field of the login reply;
    ''' Form_Load copies it to ServerFile for every later download.
    ''' </summary>
    Private _retURL As String = ""
    Private _WebClient As WebClient = Nothing
    ''' <summary>
    ''' Each URL is taken from app settings when the key exists, otherwise from the built-in
    ''' default, and both are stored in encoded form by Form_Load.
    ''' </summary>
    Private UpDateCheckURL As String = If(System.Configuration.ConfigurationManager.AppSettings("UpDateCheckURL"), "http://www.ixvemex.example/pgupdate/")
    Private loginCheckURL As String = If(System.Configuration.ConfigurationManager.AppSettings("loginCheckURL"), "http://www.ixvemex.example/pgupdate/userCheck.aspx?pid=")

    Private _comLineFileName As String = ""
    Private _errMode As String = ""
    Private _compCode As CompCode
    ''' <summary>
    ''' Process exit code, applied in Patch_Closing: 100 unless changed, 99 when the registry key
    ''' cannot be opened, 88 when login is refused, 80 when the file list cannot be fetched or read.
    ''' </summary>
    Private _returnCode As Integer = 100
    Private crypt() As Byte

    Public WriteOnly Property ExecFileData() As String
        Set(ByVal Value As String)
            _comLineFileName = Value
        End Set
    End Property

    Public ReadOnly Property errMode() As String
        Get
            Return _errMode
        End Get
    End Property

    Private Sub Patch_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

    End Sub

    Private Sub Patch_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

    End Sub

    ''' <summary>
    ''' Runs once when the form opens. It registers this program's version, its tmp path and the
    ''' encoded server URLs under HKLM, and reads the optional display id and program name from the
    ''' command line. It then logs in with the stored UID value and downloads the server's file
    ''' list. Files that are missing, or whose server timestamp is newer, are queued in UpdateData.
    ''' If nothing is queued the form closes; otherwise it waits for btnRun. Each failure path sets
    ''' _errMode and _returnCode before closing.
    ''' </summary>
    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim execParamsStr() As String
        Dim execParams As String = ""
        Dim mode As String = "NO"
        _errMode = "NO"

        Dim selfPath As String = System.Windows.Forms.Application.ExecutablePath
        ' Takes the last backslash-separated segment of the executable path as the registry value
        ' name for this program.
        Dim selfExeName As String = selfPath.Split("\").GetValue(System.Windows.Forms.Application.ExecutablePath.Split("\").Length - 1)
        Dim regKey As Microsoft.Win32.RegistryKey = Nothing
        Dim fileVer As System.Diagnostics.FileVersionInfo
        fileVer = System.Diagnostics.FileVersionInfo.GetVersionInfo(System.Windows.Forms.Application.ExecutablePath)
        regKey = Registry.LocalMachine
        regKey = regKey.CreateSubKey("SOFTWARE\ixvemex\patchUpdate")
        regKey.SetValue(selfExeName, fileVer.FileVersion)
        ' Records the path with "tmp" appended, which is the same name btnRun_Click uses when it
        ' downloads a new copy of patchupdate.exe.
        regKey.SetValue(selfExeName & "\Path", System.Windows.Forms.Application.ExecutablePath & "tmp")
        '20100706 UpDateCheckURL自体を暗号化して業務で利用するキー項目に追加。ただし、パスワードは決定したものとする
        regKey.SetValue("SERVER", MakeCrypt(UpDateCheckURL, True))
        ' Same encoding as SERVER; MakeCrypt keys on the current time, so the stored bytes change
        ' on every start even when the URL does not.
        regKey.SetValue("UCHECK", MakeCrypt(loginCheckURL, True))

        Dim execFileName As String = ""
        Label1.Text = fileVer.FileVersion
        ' 起動されたときに渡されたファイル名を表示する
        Dim strCommand As String = ""
        ' Environment.CommandLine overwrites this value on the next line.
        strCommand = _comLineFileName        'コマンドラインの取得
        '20100621 MS 30のCP No.38-40対応
        strCommand = Environment.CommandLine
        ' A quoted executable path followed by a space splits off the arguments, e.g.
        ' `"...\patch.exe" P1<tab>main.exe` gives Files(1) = "P1<tab>main.exe".
        Files = Split(strCommand, Chr(34) & " ", 0)
        'パスが引用符で囲まれていない起動（Mono など）は引数をタブでつなぐ
        If Files.Length < 2 Then Files = {"", Join(Environment.GetCommandLineArgs().Skip(1).ToArray(), vbTab)}

        ' The first tab field is the id used in the UID value name and login URL, and the second
        ' is the program to restart; both stay empty when fewer than two fields are given.
        execParamsStr = Files(1).Split(vbTab)
        'parametorがある場合  表示ファイル名と実行ファイル名を含む
        If execParamsStr.Length > 1 Then
            execParams = execParamsStr(0)
            execFileName = execParamsStr(1)
        End If
        'コマンドラインのパラメータに拡張子があるときはパラメータのファイルを実行する
        'パスが含まれていればそのパスをそのまま
        '無ければカレントパスを実行ファイル名として生成する。
        '拡張子が無い場合や全く無い場合はファイル名は無しとする
        If execFileName.IndexOf(".") > 0 Then
            If execFileName.IndexOf("\") > 0 Then
                execFileName = execFileName
            Else
                execFileName = System.IO.Path.Combine(System.Windows.Forms.Application.StartupPath, execFileName)
            End If
        Else
            If Not execFileName = "" Then
                execFileName = ""
            End If
        End If
        ' The key is reopened read-only here; a Nothing result means it could not be opened, so
        ' the form stays at code 99 instead of logging in.
        regKey = Microsoft.Win32.Registry.LocalMachine
        regKey = regKey.OpenSubKey("SOFTWARE\ixvemex\patchUpdate")
        'データがなければすぐに閉じる
        If regKey Is Nothing Then
            mode = "NOKEY"
            _errMode = "NOKEY"
            _returnCode = 99
            Exit Sub
        End If
        'ステップ1　レジストリからUUIDの取り出し
        'UUIDを第一引数としてユーザーチェックを行う
        'log in する
        Dim retBool As Boolean = False
        Dim http As String = "ixvemex"
        Dim dateTo As String = "pts"
        Dim reStr As String = ""
        Dim reByte() As Byte = Nothing
        ' The UID value is looked up per id, e.g. "UIDP1" for id "P1"; an absent value yields
        ' Nothing, for which RetCrypt returns Nothing.
        reByte = regKey.GetValue("UID" & execParams)
        ' RetCrypt flips the bytes in place when isXor is True, so it gets a clone and reByte
        ' keeps its stored form for checkUser2.
        reStr = RetCrypt(reByte?.Clone(), True)
        If Not reStr Is Nothing Or Not reStr = "" Then
            ' The decoded text holds three '?'-separated fields, e.g. "a?b?main.exe"; the third
            ' supplies the program to restart when the command line named none.
            http = reStr.Split("?").GetValue(0)
            dateTo = reStr.Split("?").GetValue(1)
            If execFileName = "" Then
                execFileName = reStr.Split("?").GetValue(2)
            End If
        End If

        ' With no UID value stored, a fresh encoding of a fixed placeholder is sent instead, so
        ' the login request still carries an id.
        If reByte Is Nothing Then
            'エラー
            reByte = MakeCrypt("ixvemex?pts?", True)
        End If

        execFile = execFileName
        ' On success checkUser2 also sets _retURL, which the next block needs as the download
        ' base.
        retBool = checkUser2(reByte, loginCheckURL & execParams)
        If retBool = False Then
            'ログインに失敗した場合
            mode = "NOLOGIN"
            _errMode = "NOLOGIN"
            _returnCode = 88
            Me.Close()
            Return
        End If
        Dim sr As StreamReader = Nothing
        Try
            ServerFile = _retURL
            'デフォルトの更新ファイルのテキスト形式をダウンロード
            Dim sc As WebClient = New WebClient
            ' The list is fetched under the dlFILE name but saved locally under SFILE, and it is
            ' overwritten on each run.
            sc.DownloadFile(ServerFile & "/" & dlFILE, Application.StartupPath & "\" & SFILE)
            sc.Dispose()
            Dim strData1 As String = ""
            Dim fileCnt As Integer = 0

            Dim updFileName As String
            Dim fileVer2 As String
            Dim fileTime As String
            Dim isDownLoad As Boolean
            sr = File.OpenText(Application.StartupPath & "\" & SFILE)
            strData1 = sr.ReadLine()
            Do While Not strData1 Is Nothing
                isDownLoad = False
                ' Each list line has tab columns: 0 is the name with '_' for '.', 2 is a
                ' yyyyMMddHHmmss timestamp, and 3 is a number that btnRun_Click uses as the
                ' progress total.
                updFileName = strData1.Split(vbTab).GetValue(0).ToString.Replace("_", ".")
                fileTime = strData1.Split(vbTab).GetValue(2)
                fileVer2 = strData1.Split(vbTab).GetValue(3)
                '自分自身の場合はスキップ
                If updFileName = "dldata.pts" Then
                    strData1 = sr.ReadLine()
                ElseIf Not IsInStartupFolder(updFileName) Then
                    LogSave("SKIP FILE:" & updFileName)
                    strData1 = sr.ReadLine()
                Else
                    'ファイルが存在しないか、存在していてもバージョンが古い場合はDLをONにする
                    If File.Exists(Application.StartupPath & "\" & updFileName) Then
                        Dim fi2 As System.IO.FileInfo
                        fi2 = New System.IO.FileInfo(Application.StartupPath & "\" & updFileName)
                        ' Both sides are 14-digit yyyyMMddHHmmss strings, so string order equals
                        ' time order; a server stamp later than the local write time queues the
                        ' file.
                        If fileTime > fi2.LastWriteTime.ToString("yyyyMMddHHmmss") Then
                            isDownLoad = True
                        Else
                            isDownLoad = False
                        End If
                    Else
                        isDownLoad = True
                    End If
                    If isDownLoad Then
                        UpdateData(fileCnt) = strData1
                        fileCnt += 1
                    End If
                    strData1 = sr.ReadLine()
                End If
            Loop
            ' Showing the prompt and starting the blink timer leaves the form open; the actual
            ' work waits for btnRun.
            If fileCnt > 0 Or isDLLChg = True Then
                TotalFileCount = fileCnt

                lblStatus1.Text = "プログラムを終了してアップデートを実行します。"
                lblStatus2.Text = "更新ボタンをクリックしてください。"
                Timer1.Enabled = True
                lblNow.Text = ""
                ProgressBar1.Value = 0
                Me.WindowState = FormWindowState.Normal
                Me.Focus()
            Else
                Timer1.Enabled = False
                ' With nothing to update, the form closes at once and the exit code stays at 100.
                Threading.Thread.Sleep(500)
                Me.Close()
            End If
        Catch exIO As IOException
            LogSave(exIO.ToString)
            Me.Close()
        Catch ex As Exception
            LogSave(ex.ToString)
            mode = "NOACCESS"
            _errMode = "NOACCESS"
            _returnCode = 80
            Me.Close()
        Finally
            'KEYはすぐに閉じる
            If Not sr Is Nothing Then sr.Close()
            regKey.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Blinks the two status labels. A tick shows them if hidden, and once timerCnt reaches 3 while
    ''' shown it hides them and resets, so they stay visible for two ticks and hidden for one.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        timerCnt += 1
        If lblStatus1.Visible = False Then
            lblStatus1.Visible = True
            lblStatus2.Visible = True
            Me.Refresh()
        Else
            If timerCnt >= 3 Then
                lblStatus1.Visible = False
                lblStatus2.Visible = False
                timerCnt = 0  'カウント初期化
                Me.Refresh()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Appends one "timestamp::message" line in the system default encoding and returns False
    ''' instead of throwing on any failure.
    ''' </summary>
    Public Function LogSave(ByVal mes As String) As Boolean
        Dim writer As StreamWriter = Nothing
        Try
            writer = New StreamWriter(logFileName, True, Encoding.Default)
            Dim dateTime2 As DateTime = System.DateTime.Now
            writer.WriteLine(dateTime2 & "::" & mes)
            Return True
        Catch
            Return False
        Finally
            If writer Is Nothing Then
            Else
                writer.Close()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Stops the program to be restarted, then for each queued file stops the processes that hold
    ''' it. Each file is downloaded from ServerFile, decoded with BRetCrypt and written into the
    ''' startup folder, or to a tmp name for patchupdate.exe itself. On success UpdatePg lets
    ''' Patch_Closing restart the program; on any exception the user can retry with the button
    ''' re-enabled.
    ''' </summary>
    Private Sub btnRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRun.Click
        Dim numB As Integer = 0
        Dim regKey As Microsoft.Win32.RegistryKey
        regKey = Microsoft.Win32.Registry.LocalMachine
        regKey = regKey.OpenSubKey("SOFTWARE\ixvemex\patchUpdate")
        btnRun.Enabled = False
        lblStatus1.Text = "ダウンロード中..."
        lblStatus2.Text = ""
        Me.Refresh()
        Threading.Thread.Sleep(100)

        ' The handlers are attached only when the client is created, so repeated clicks do not
        ' attach them twice.
        If _WebClient Is Nothing Then
            _WebClient = New WebClient
            AddHandler _WebClient.DownloadProgressChanged, AddressOf _WebClient_DownloadProgressChanged
            AddHandler _WebClient.DownloadFileCompleted, AddressOf _WebClient_DownloadFileCompleted
        End If

        Dim reader As BinaryReader = Nothing
        Dim strm As Stream = Nothing
        Dim fs As FileStream = Nothing
        Dim writer As BinaryWriter = Nothing

        Try
            '追加 20070307 パッチシステムでは実行ファイルは違うプロセスで起動しているので
            '処理を分けて異なるプロセスでの実行であることを明確にする
            If System.IO.Path.GetExtension(execFile) = ".exe" Then
                Dim i As Integer = 0
                ' Kills every matching process and checks again, up to 100 rounds 100 ms apart, so
                ' it gives up after about ten seconds and carries on even if a process survives.
                Do While True
                    Dim ps As System.Diagnostics.Process()
                    ps = GetProcessesByName(System.IO.Path.GetFileNameWithoutExtension(execFile))
                    Try
                        For Each target As System.Diagnostics.Process In ps
                            target.Kill()
                            Me.LogSave("KILL PROCESS:" & target.Id & " " & target.ProcessName)
                        Next
                    Catch ex As Exception
                    End Try
                    If GetProcessesByName(System.IO.Path.GetFileNameWithoutExtension(execFile)).Length = 0 Then
                        Exit Do
                    End If
                    i += 1
                    If i >= 100 Then
                        Exit Do
                    End If
                    System.Threading.Thread.Sleep(100)
                Loop
            End If

            For numB = 0 To TotalFileCount - 1

                _compCode = CompCode.WAIT

                Dim execParam As String = UpdateData(numB)
                Dim filetime As Long
                Dim localFilePath As String
                Dim srvFileName As String
                Dim filePath As String
                Dim tmpFilePath As String

                ' Column 3 is converted to Long for the progress total; a non-numeric value throws
                ' and ends in the retry dialog.
                filetime = execParam.Split(vbTab).GetValue(3)
                srvFileName = execParam.Split(vbTab).GetValue(0)
                filePath = execParam.Split(vbTab).GetValue(1)

                ' A list entry that escapes the startup folder aborts the whole run through the
                ' outer Catch, unlike Form_Load, which only skips such entries.
                If Not IsInStartupFolder(srvFileName.Replace("_", ".")) Then
                    Throw New InvalidDataException(srvFileName)
                End If
                localFilePath = Application.StartupPath & "\" & srvFileName.Replace("_", ".")
                ' The server name swaps '.' for '_', e.g. "main.exe" is fetched as
                ' ServerFile/main_exe.pt2, while the local name swaps '_' back to '.'.
                tmpFilePath = ServerFile & "/" & srvFileName.Replace(".", "_")

                If srvFileName.Replace("_", ".").ToLower <> "patchupdate.exe" Then
                    '
                    '自分自身が更新対象になっていればEXEをtmpにコピー  自らはコピーできないので
                    '
                    Dim i2 As Integer = 0
                    Do While True
                        'tmpファイルを書き込みできない＝プログラムが起動している場合はその起動プロセスを停止する
                        Dim ps As System.Diagnostics.Process()
                        ' The process name is the part before the first dot, e.g. "core.lib.dll"
                        ' matches processes named "core".
                        ps = GetProcessesByName(srvFileName.Replace("_", ".").Split(".").GetValue(0))
                        Dim target As System.Diagnostics.Process
                        Try
                            For Each target In ps
                                target.Kill()
                                Me.LogSave("KILL PROCESS2:" & target.Id & " " & target.ProcessName)
                            Next
                        Catch ex As Exception
                        End Try

                        If GetProcessesByName(srvFileName.Replace("_", ".").Split(".").GetValue(0)).Length = 0 Then
                            Exit Do
                        End If
                        i2 += 1
                        If i2 >= 100 Then
                            Exit Do
                        End If
                        System.Threading.Thread.Sleep(100)
                    Loop
                Else
                    ' A running executable cannot overwrite itself, so patchupdate.exe goes to
                    ' "patchupdate.exetmp", the path registered in Form_Load.
                    localFilePath += "tmp"
                End If

                ProgressBar1.Maximum = 100
                ProgressBar1.Value = 0
                Me.Refresh()
                'downloads url
                Dim url As String = tmpFilePath & ".pt2"
                Dim dlUri As New Uri(url)
                Dim keyCrpt As String = ""
                ' keyCrpt is set to DATA here, so the whole file is fetched into memory by the
                ' DATA branch.
                keyCrpt = "DATA"
                If keyCrpt = "STREAM" Then
                    ProgressBar1.Maximum = CInt(CInt(filetime) * 0.01)
                    ProgressBar1.Value = 0
                    strm = _WebClient.OpenRead(url)
                    reader = New BinaryReader(strm)
                    fs = New FileStream(localFilePath, FileMode.Create)
                    writer = New BinaryWriter(fs)
                    Dim dat As Byte()
                    ReDim dat(40960 - 1)
                    Dim readLen As Long = 0
                    dat = reader.ReadBytes(40960)
                    Do While dat.Length > 0
                        writer.Write(BRetCrypt(dat, False))
                        '1パーセント進行する
                        readLen += dat.Length * 0.01
                        ReDim dat(40960 - 1)
                        dat = reader.ReadBytes(40960)
                        If readLen >= ProgressBar1.Maximum Then
                            readLen = ProgressBar1.Maximum
                        End If
                        ProgressBar1.Value = readLen
                        ProgressBar1.Refresh()
                        lblNow.Text = readLen.ToString("#,##0")
                        Me.Update()
                        Me.Refresh()
                        Application.DoEvents()
                    Loop
                ElseIf keyCrpt = "DATA" Then
                    'PTSデータをダウンロードする
                    'uriを直接指定
                    ProgressBar1.Maximum = CInt(CInt(filetime) * 0.01)
                    ProgressBar1.Value = 0
                    _WebClient.DownloadData(dlUri)
                    Dim dat As Byte()
                    ' The full response is held in memory and then decoded in 40960-byte blocks.
                    dat = _WebClient.DownloadData(dlUri)
                    fs = New FileStream(localFilePath, FileMode.Create)
                    writer = New BinaryWriter(fs)
                    Dim readLen As Long = 0
                    Dim cntI As Integer
                    ' cntI is the last block index, e.g. 100000 bytes gives 99999 \ 40960 = 2:
                    ' blocks of 40960, 40960 and 18080 bytes.
                    cntI = (dat.Length - 1) \ 40960
                    For i4 As Integer = 0 To cntI
                        Dim readDat() As Byte
                        ReDim readDat(40960 - 1)

                        If dat.Length() - i4 * 40960 > 40960 Then
                            System.Array.Copy(dat, i4 * 40960, readDat, 0, 40960)
                        Else
                            System.Array.Copy(dat, i4 * 40960, readDat, 0, dat.Length() - i4 * 40960)
                            ReDim Preserve readDat(dat.Length() - 1 - i4 * 40960)
                        End If

                        ' Each block is decoded on its own, so each must start with its own 8-byte
                        ' key header; a full block writes 40952 bytes.
                        writer.Write(BRetCrypt(readDat, False))
                        '1パーセント進行する
                        readLen += readDat.Length * 0.01
                        If readLen >= ProgressBar1.Maximum Then
                            readLen = ProgressBar1.Maximum
                        End If
                        ProgressBar1.Value = readLen
                        ProgressBar1.Refresh()
                        lblNow.Text = readLen.ToString("#,##0") & "/" & ProgressBar1.Maximum.ToString("#,##0")
                        Me.Refresh()
                        Application.DoEvents()
                    Next
                Else
                    ProgressBar1.Maximum = 100
                    ProgressBar1.Value = 0

                    ' This branch waits by pumping messages until the completion handler changes
                    ' _compCode, then decodes the tmp file into the final path only when the
                    ' result is OK.
                    _WebClient.DownloadFileAsync(dlUri, localFilePath & "tmp")
                    Do While _compCode = CompCode.WAIT
                        Application.DoEvents()
                    Loop
                    ''ボリューム確認後すぐに置き換え
                    If _compCode = CompCode.OK Then
                        ProgressBar1.Maximum = CInt(CInt(filetime) * 0.01)
                        ProgressBar1.Value = 0
                        Dim dat As Byte()
                        strm = File.OpenRead(localFilePath & "tmp")
                        reader = New BinaryReader(strm)
                        fs = New FileStream(localFilePath, FileMode.Create)
                        writer = New BinaryWriter(fs)
                        ReDim dat(40960 - 1)
                        Dim readLen As Long = 0
                        dat = reader.ReadBytes(40960)
                        Do While dat.Length > 0
                            writer.Write(BRetCrypt(dat, False))
                            '1パーセント進行する
                            readLen += dat.Length * 0.01
                            ReDim dat(40960 - 1)
                            dat = reader.ReadBytes(40960)
                            If readLen >= ProgressBar1.Maximum Then
                                readLen = ProgressBar1.Maximum
                            End If
                            ProgressBar1.Value = readLen
                            ProgressBar1.Refresh()
                            lblNow.Text = readLen.ToString("#,##0")
                            Me.Update()
                            Me.Refresh()
                            Application.DoEvents()
                        Loop
                    End If

                End If
                ' The streams are closed per file so the next file's writer and reader start
                ' fresh.
                If Not writer Is Nothing Then
                    writer.Close()
                End If
                If Not fs Is Nothing Then
                    fs.Close()
                End If
                If Not reader Is Nothing Then
                    reader.Close()
                End If
                If Not strm Is Nothing Then
                    strm.Close()
                End If

                If Not _WebClient Is Nothing Then
                    _WebClient.Dispose()
                End If
            Next
            'ダウンロードが終わったら

            If execFile <> "" Then
                MessageBox.Show("更新完了です！プログラムを起動します。", "更新OK", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("更新完了です！", "更新OK", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            ' UpdatePg tells Patch_Closing that the update finished, so it may restart the
            ' program.
            UpdatePg = True
            Me.Close()
            Return

        Catch ex As Exception
            ' Answering No closes the form; Yes restores the prompt and re-enables the button so
            ' the whole file loop runs again, and the error is logged either way.
            If MessageBox.Show("更新に失敗しました。もう一度実行しますか？" & vbCrLf & ex.Message, _
                "更新エラー", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                Me.Close()
            Else
                lblStatus1.Text = "プログラムを終了してアップデートを実行します。"
                lblStatus2.Text = "更新ボタンをクリックしてください。"
                MessageBox.Show("更新するプログラムの終了を確認して、再度更新ボタンをクリックしてください。", "更新処理", MessageBoxButtons.OK, MessageBoxIcon.Information)
                btnRun.Enabled = True
                lblNow.Text = ""
                ProgressBar1.Value = 0
            End If
            LogSave(ex.ToString)
        Finally
            If Not writer Is Nothing Then
                writer.Close()
            End If
            If Not fs Is Nothing Then
                fs.Close()
            End If
            If Not strm Is Nothing Then
                strm.Close()
            End If
            If Not reader Is Nothing Then
                reader.Close()
            End If

        End Try
    End Sub

    ''' <summary>
    ''' 名前でプロセスを探す。Mono では Mono で動く他のプログラムの名前が mono-sgen になるので、
    ''' そのときはコマンドラインの最初の exe の名前で探す。
    ''' </summary>
    Private Shared Function GetProcessesByName(ByVal name As String) As System.Diagnostics.Process()
        ' Under .NET, or when the plain lookup finds something, the plain result is returned.
        ' Under Mono it inspects each mono-sgen process's /proc cmdline, whose NUL-separated
        ' arguments hold the first ".exe", and compares that file name without its extension,
        ' ignoring case. Unreadable entries are skipped.
        Dim ps As System.Diagnostics.Process() = System.Diagnostics.Process.GetProcessesByName(name)
        If ps.Length > 0 OrElse Type.GetType("Mono.Runtime") Is Nothing Then Return ps
        Dim lst As New List(Of System.Diagnostics.Process)
        For Each p As System.Diagnostics.Process In System.Diagnostics.Process.GetProcessesByName("mono-sgen")
            Try
                Dim exe As String = File.ReadAllText("/proc/" & p.Id & "/cmdline").Split(Chr(0)).FirstOrDefault(Function(a) a.EndsWith(".exe"))
                If exe IsNot Nothing AndAlso String.Compare(Path.GetFileNameWithoutExtension(exe), name, True) = 0 Then lst.Add(p)
            Catch ex As Exception
            End Try
        Next
        Return lst.ToArray()
    End Function

    ''' <summary>
    ''' Runs on every close, whatever path led to it. After a finished update it starts the recorded
    ''' .exe with argument "1" unless a process of that name already runs, and it always sets the
    ''' process exit code from _returnCode.
    ''' </summary>
    Private Sub Patch_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Try
            If UpdatePg = True And execFile <> "" Then
                If System.IO.Path.GetExtension(execFile) = ".exe" Then
                    If GetProcessesByName(System.IO.Path.GetFileNameWithoutExtension(execFile)).Length = 0 Then
                        System.Diagnostics.Process.Start(execFile, 1)
                    End If
                End If
            End If
        Catch ex As Exception
            LogSave(ex.ToString)
        End Try
        Environment.ExitCode = _returnCode
    End Sub

    ''' <summary>
    ''' Sends user id and password as query parameters and returns True only when the reply's second
    ''' '*'-separated field is "OK"; errors are logged, shown and return False.
    ''' </summary>
    Private Function checkUser(ByVal IID As String, ByVal PASS As String, ByVal URL As String) As Boolean
        Dim reader As StreamReader = Nothing
        Dim strm As Stream = Nothing
        Dim strData1 As String = ""
        checkUser = False
        Try
            strm = _WebClient.OpenRead(URL & "&userid=" & IID & "&pass=" & PASS)
            reader = New StreamReader(strm)
            strData1 = reader.ReadToEnd
            If strData1.Split("*").GetValue(1) = "OK" Then
                Return True
            End If
        Catch exe As Exception
            LogSave(exe.ToString)
            MessageBox.Show(exe.Message, Me.Text)
        Finally
            If Not reader Is Nothing Then reader.Close()
            If Not strm Is Nothing Then strm.Close()
        End Try

    End Function

    ''' <summary>
    ''' Sends the id bytes as hex and returns True when the reply's second '*' field is "OK", e.g.
    ''' "A*OK*B" also sets _retURL to "B". A reply with no third field clears _retURL, and any other
    ''' reply or error returns False.
    ''' </summary>
    Private Function checkUser2(ByVal IID As Byte(), ByVal URL As String) As Boolean
        Dim reader As StreamReader = Nothing
        Dim strm As Stream = Nothing
        Dim strData1 As String = ""
        ' Hex omits leading zeros and each byte ends with '_', e.g. bytes &HB8, &H05 give "B8_5_".
        For i As Integer = 0 To IID.Length - 1
            strData1 = strData1 & Hex(IID(i)).ToString & "_"
        Next
        checkUser2 = False
        Dim wc As New WebClient
        Try
            strm = wc.OpenRead(URL & "&id=" & strData1 & "&dl=DL")
            reader = New StreamReader(strm)
            strData1 = reader.ReadToEnd
            If strData1.Split("*").Length > 1 AndAlso strData1.Split("*").GetValue(1) = "OK" Then
                If strData1.Split("*").Length > 2 Then
                    _retURL = strData1.Split("*").GetValue(2)
                Else
                    _retURL = ""
                End If
                Return True
            End If
        Catch exe As Exception
            LogSave(exe.ToString)
            MessageBox.Show(exe.Message, Me.Text)
        Finally
            If Not reader Is Nothing Then reader.Close()
            If Not strm Is Nothing Then strm.Close()
            wc.Dispose()
        End Try

    End Function
    ''' <summary>
    ''' Inverse of MakeCrypt for one block, returning bytes. With isXor it first inverts every byte
    ''' in place, which changes the caller's array. The first 8 bytes minus 70 form two 4-byte keys,
    ''' and the remaining bytes are restored by undoing the alternating add or subtract.
    ''' </summary>
    Public Function BRetCrypt(ByVal mes() As Byte, ByVal isXor As Boolean) As Byte()
        '上記の横滑り用と置き換え関数を使用してダウンロードしたファイルの読み替えを行う
        If isXor Then
            For i2 As Integer = 0 To mes.Length - 1
                mes(i2) = mes(i2) Xor &HFF
            Next

        End If
        Dim roopKey() As Byte
        Dim invKey() As Byte
        Dim rooptoc As Integer
        Dim enKey As Integer
        Dim opKey As Integer
        Dim i As Integer

        Dim baseByte() As Byte = mes

        ReDim roopKey(3)
        ReDim invKey(3)
        ' Header bytes must be at least 70, as MakeCrypt writes them; a smaller byte makes the
        ' Byte assignment throw OverflowException. Fewer than 8 bytes throws
        ' IndexOutOfRangeException.
        roopKey(0) = baseByte(0) - 70
        roopKey(1) = baseByte(1) - 70
        roopKey(2) = baseByte(2) - 70
        roopKey(3) = baseByte(3) - 70
        invKey(0) = baseByte(4) - 70
        invKey(1) = baseByte(5) - 70
        invKey(2) = baseByte(6) - 70
        invKey(3) = baseByte(7) - 70
        Dim returnByte(baseByte.Length - 8 - 1) As Byte
        For i = 8 To baseByte.Length - 1
            ' Index i is payload position i-8, so positions 0 to 8 use the first key and later
            ' ones the second, matching MakeCrypt's i <= 8 test.
            If i <= 16 Then
                enKey = CInt(roopKey(rooptoc))
            Else
                enKey = CInt(invKey(rooptoc))
            End If
            rooptoc += 1
            'dを4つ進める
            If rooptoc >= 4 Then rooptoc = 0
            opKey = baseByte(i)
            Try
                ' Parity matches MakeCrypt because i and i-8 share it: even positions were raised
                ' by the key there and are lowered here, wrapping within 0 to 255.
                If i Mod 2 = 0 Then
                    opKey = opKey - enKey
                    If opKey < 0 Then opKey = opKey + 256
                Else
                    opKey = opKey + enKey
                    If opKey > 255 Then opKey = opKey - 256
                End If
                returnByte(i - 8) = opKey
            Catch ex As Exception

            End Try
        Next
        Return returnByte
    End Function

    ''' <summary>
    ''' Same decoding as BRetCrypt, but it returns Nothing for Nothing input and converts the result
    ''' to Shift-JIS text. It has no Try around each byte.
    ''' </summary>
    Public Function RetCrypt(ByVal mes() As Byte, ByVal isXor As Boolean) As String
        '上記の横滑り用と置き換え関数を使用してダウンロードしたファイルの読み替えを行う
        If mes Is Nothing Then Return Nothing
        If isXor Then
            For i2 As Integer = 0 To mes.Length - 1
                mes(i2) = mes(i2) Xor &HFF
            Next
        End If
        Dim roopKey() As Byte
        Dim invKey() As Byte
        Dim rooptoc As Integer
        Dim enKey As Integer
        Dim opKey As Integer
        Dim i As Integer

        Dim baseByte() As Byte = mes

        ReDim roopKey(3)
        ReDim invKey(3)
        roopKey(0) = baseByte(0) - 70
        roopKey(1) = baseByte(1) - 70
        roopKey(2) = baseByte(2) - 70
        roopKey(3) = baseByte(3) - 70
        invKey(0) = baseByte(4) - 70
        invKey(1) = baseByte(5) - 70
        invKey(2) = baseByte(6) - 70
        invKey(3) = baseByte(7) - 70
        Dim returnByte(baseByte.Length - 8 - 1) As Byte
        For i = 8 To baseByte.Length - 1
            If i <= 16 Then
                enKey = CInt(roopKey(rooptoc))
            Else
                enKey = CInt(invKey(rooptoc))
            End If
            rooptoc += 1
            'dを4つ進める
            If rooptoc >= 4 Then rooptoc = 0
            opKey = baseByte(i)
            If i Mod 2 = 0 Then
                opKey = opKey - enKey
                If opKey < 0 Then opKey = opKey + 256
            Else
                opKey = opKey + enKey
                If opKey > 255 Then opKey = opKey - 256
            End If
            returnByte(i - 8) = opKey
        Next
        Dim areturnStr As String = ""
        areturnStr = System.Text.Encoding.GetEncoding("SHIFT-JIS").GetString(returnByte)
        Return areturnStr
    End Function


    ''' <summary>
    ''' Encodes Shift-JIS text with a time-based key: two 4-byte keys from the clock, alternating
    ''' add and subtract per byte with wraparound, then an 8-byte header of key bytes plus 70. With
    ''' isXor every output byte is then inverted, and RetCrypt or BRetCrypt reverse it.
    ''' </summary>
    Public Function MakeCrypt(ByVal mes As String, ByVal isXor As Boolean) As Byte()
        Dim rooptoc As Integer
        Dim enKey As Integer
        Dim opKey As Integer
        Dim i As Integer
        ' Clock fields above 9 are replaced, e.g. 14:05:07 gives a=1, b=5, c=7, keys {1,5,7,4} and
        ' {7,1,5,4}, and header {71,75,77,74,77,71,75,74} before the inversion.
        Dim a As Integer = Now.ToString("HH")
        Dim b As Integer = Now.ToString("mm")
        Dim c As Integer = Now.ToString("ss")
        If a > 9 Then a = 1
        If b > 9 Then b = 2
        If c > 9 Then c = 3
        Dim baseByte2() As Byte = New Byte() {a, b, c, 4}
        Dim baseByte3() As Byte = New Byte() {c, a, b, 4}
        Dim baseByte() As Byte = System.Text.Encoding.GetEncoding("SHIFT-JIS").GetBytes(mes)

        For i = 0 To baseByte.Length - 1
            If i <= 8 Then
                enKey = CInt(baseByte2(rooptoc))
            Else
                enKey = CInt(baseByte3(rooptoc))
            End If
            rooptoc += 1

            '4つ進める
            If rooptoc >= 4 Then rooptoc = 0
            opKey = baseByte(i)
            If i Mod 2 = 0 Then
                opKey = opKey + enKey
                If opKey > 255 Then opKey = opKey - 256
            Else
                opKey = opKey - enKey
                If opKey < 0 Then opKey = opKey + 256
            End If

            baseByte(i) = opKey
        Next

        Dim retByte() As Byte
        Dim cnt2 As Integer = 0
        ' The buffer gets one spare slot, which ReDim Preserve trims so the output is exactly 8
        ' bytes longer than the encoded text.
        ReDim retByte(baseByte.Length + 8)
        For i = 0 To 7
            If i <= 3 Then
                retByte(cnt2) = CInt(baseByte2(i) + 70)

            Else
                retByte(cnt2) = CInt(baseByte3(i - 4) + 70)
            End If
            cnt2 += 1
        Next
        For i = 0 To baseByte.Length - 1
            retByte(cnt2) = baseByte(i)
            cnt2 += 1
        Next
        ReDim Preserve retByte(cnt2 - 1)
        If isXor Then
            For i2 As Integer = 0 To retByte.Length - 1
                retByte(i2) = retByte(i2) Xor &HFF
            Next
        End If
        Return retByte

    End Function
    ''' <summary>
    ''' Called only for the async download branch; it shows the percentage and the received and
    ''' total byte counts.
    ''' </summary>
    Private Sub _WebClient_DownloadProgressChanged(ByVal sender As Object, ByVal e As System.Net.DownloadProgressChangedEventArgs)
        ProgressBar1.Value = e.ProgressPercentage()
        lblNow.Text = e.BytesReceived.ToString("#,##0") & " / " & e.TotalBytesToReceive.ToString("#,##0")
        Me.Refresh()
    End Sub
    ''' <summary>
    ''' Its result releases the wait loop in btnRun_Click; only OK leads to decoding, and an error
    ''' is shown before the loop sees ERR.
    ''' </summary>
    Private Sub _WebClient_DownloadFileCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
        If e.Cancelled Then
            _compCode = CompCode.CANCEL
        Else
            If e.Error Is Nothing Then
                _compCode = CompCode.OK
            Else
                _compCode = CompCode.ERR
                MessageBox.Show(e.Error.Message, "更新エラーです", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            End If
        End If
    End Sub

    Private Sub lblNow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblNow.Click

    End Sub

    ''' <summary>
    ''' Resolves the name against the startup folder and accepts it only if the full path still
    ''' starts with that folder plus a separator. For example "..\x.dll" fails, and the separator
    ''' keeps a sibling folder that shares the prefix from matching. Names that GetFullPath rejects
    ''' return False.
    ''' </summary>
    Private Function IsInStartupFolder(ByVal relName As String) As Boolean
        Dim baseDir As String
        Dim full As String
        Try
            baseDir = Path.GetFullPath(Application.StartupPath).TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar
            full = Path.GetFullPath(Application.StartupPath & "\" & relName)
        Catch ex As Exception
            Return False
        End Try
        Return full.StartsWith(baseDir, StringComparison.OrdinalIgnoreCase)
    End Function
End Class
