Imports Microsoft
Imports ValreRen

Public Class frmIPdialog
    Private _OpenMenu As Boolean
    Private _NOIP As Boolean
    Private _LoginErr As Boolean
    Private _AdminData As String
    Private NewDialog As Boolean = False
    Public Property OpenMenu() As Boolean
        Get
            Return _OpenMenu
        End Get
        Set(ByVal value As Boolean)
            _OpenMenu = value
        End Set
    End Property
    Public Property NoIP() As Boolean
        Get
            Return _NOIP
        End Get
        Set(ByVal value As Boolean)
            _NOIP = value
        End Set
    End Property
    Public Property LoginErr() As Boolean
        Get
            Return _LoginErr
        End Get
        Set(ByVal value As Boolean)
            _LoginErr = value
        End Set
    End Property
    Public Property AdminData() As Object
        Get
            Return _AdminData
        End Get
        Set(ByVal val As Object)
            _AdminData = val
        End Set
    End Property

    ''' <summary>
    ''' No handler code runs when the form closes; restart handling happens in FormClosing instead.
    ''' </summary>
    Private Sub frmIPdialog_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
    End Sub

    ''' <summary>
    ''' Closing runs FrmClosing only while _isReboot is True. Button1_Click sets it after an IP or
    ''' login failure. btnMENU and the other save paths clear it before closing, but Button2 leaves
    ''' it as it was.
    ''' </summary>
    Private Sub frmIPdialog_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If _isReboot = True Then
            FrmClosing()
        End If

    End Sub

    ''' <summary>
    ''' Prefills the login fields from the encrypted UID&lt;_PGID&gt; registry value and fills the
    ''' administrator fields from a fixed record. When the key is missing, the login fields are
    ''' simply emptied.
    ''' </summary>
    Private Sub frmIPdialog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim regAppKey As Microsoft.Win32.RegistryKey
        Try
            regAppKey = Microsoft.Win32.Registry.LocalMachine
            regAppKey = regAppKey.OpenSubKey("SOFTWARE\ixvemex\patchUpdate")
            If regAppKey Is Nothing Then
                txtMAILAD.Text = ""
                txtPASS.Text = ""
            Else
                Dim _userid As String = ""
                Dim _userpass As String = ""
                Dim _regEnc As String = ""

                ' The stored bytes are decrypted into 'id?password?path', the same layout that
                ' Button1_Click and Button3_Click write with MakeCrypt.
                _regEnc = PTS.RetCrypt(CType(regAppKey.GetValue("UID" & _PGID), Byte()), True)
                Dim tCNCD As String = ""
                ' The fields are taken only when the text splits into at least three '?' parts.
                ' For example, 'a@b?pw?C:\app.exe' gives 3. Anything shorter leaves id and
                ' password empty, so the free-user defaults below apply.
                If _regEnc IsNot Nothing AndAlso _regEnc.Split(CType("?", Char)).Length >= 3 Then
                    _userid = _regEnc.Split(CType("?", Char)).GetValue(0)
                    _userpass = _regEnc.Split(CType("?", Char)).GetValue(1)
                    tCNCD = _regEnc.Split(CType("?", Char)).GetValue(2)
                End If
                ' The NOLOGIN and NOPASS placeholders and empty values all fall back to the shared
                ' free-user credentials.
                If _userid = "NOLOGIN" Or _userid = "" Then _userid = _FreeUserID
                If _userpass = "NOPASS" Or _userpass = "" Then _userpass = _FreeUserPASS
                txtMAILAD.Text = _userid
                txtPASS.Text = _userpass
            End If
            If regAppKey IsNot Nothing Then regAppKey.Close()

            ' The administrator record is rebuilt on every load as ID 000, a fixed name and
            ' password 000, then split on tabs into the three admin boxes. The password box
            ' therefore starts at 000, not at the value stored in SHAIN.
            _AdminData = "000" & vbTab & "管理者" & vbTab & "000"
            txtAdminID.Text = _AdminData.Split(CType(vbTab, Char)).GetValue(0)
            txtAdminName.Text = _AdminData.Split(CType(vbTab, Char)).GetValue(1)
            txtAdminPass.Text = _AdminData.Split(CType(vbTab, Char)).GetValue(2)

        Catch ex As Exception
            ' A registry or decryption failure is only shown; fields already filled keep their
            ' values.
            PTS.ShowMsg(PTSClass.MsgType.FreeError, ex.ToString, "", "", "")
        End Try

    End Sub

    ''' <summary>
    ''' Saves the administrator row, then the registry entries, then uses OpenMenu, NoIP and
    ''' LoginErr to decide whether to close for a restart or offer the menu.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim strSQL As String = ""
        Dim ErrFLG As Boolean = False
        Dim ErrMsg As String = ""
        Dim RetJSH As String = ""
        Dim RetDR As System.Data.DataRow()
        Dim dt As System.Data.DataTable = Nothing
        Dim ErrF As Boolean = False
        Dim regAppKey As Microsoft.Win32.RegistryKey = Nothing
        Try
            'パスワードチェック
            If txtAdminPass.Text = "" Then
                ' An empty admin password stops here, before anything is written.
                PTS.ShowMsg(PTSClass.MsgType.FreeError, "管理者パスワードを入力してください。", "入力エラーです", "", "")
                Exit Sub
            End If

            '管理者設定の書込
            strSQL = "SELECT SHAIN WHERE IID='000'"
            Dim dtADMIN As New System.Data.DataTable
            ' QueryDTData reports success by setting RetJSH to "OK". A failure only sets ErrF, so
            ' the registry writes below still run and the message appears in Finally.
            dtADMIN = QueryDTData(strSQL, RetJSH)
            If RetJSH <> "OK" Then ErrF = True
            ' The presence of an existing IID 000 row decides between UPDATE and INSERT. Single
            ' quotes in the password are doubled so the SQL literal stays closed.
            If dtADMIN.Rows.Count > 0 Then
                strSQL = "UPDATE SHAIN (IID,NAMAE,KANA,PASSWORD,YUBIN,JUSHO,TEL,KEITAI,EMAIL,MKENGEN,DKENGEN,BIKOU,INDATE,UDATE) VALUES ("
                strSQL = strSQL & "'000','管理者','かんりしゃ','" & txtAdminPass.Text.Replace("'", "''") & "','0000000','--','--','--','--','99','99','','2009/08/28 12:00:00','')"
                strSQL = strSQL & " WHERE IID='000'"
            Else
                strSQL = "INSERT SHAIN (IID,NAMAE,KANA,PASSWORD,YUBIN,JUSHO,TEL,KEITAI,EMAIL,MKENGEN,DKENGEN,BIKOU,INDATE,UDATE) VALUES ("
                strSQL = strSQL & "'000','管理者','かんりしゃ','" & txtAdminPass.Text.Replace("'", "''") & "','0000000','--','--','--','--','99','99','','2009/08/28 12:00:00','')"
            End If
            dt = QueryDTData(strSQL, RetJSH)
            If RetJSH <> "OK" Then ErrF = True
            'レジストリの書込
            Dim tsProductName As String = System.IO.Path.GetFileName(System.Windows.Forms.Application.ExecutablePath)
            Dim tsFileVer As System.Diagnostics.FileVersionInfo = System.Diagnostics.FileVersionInfo.GetVersionInfo(System.Windows.Forms.Application.ExecutablePath)
            Dim _Value As String

            ' Records the executable's file name with its version and full path under the same
            ' HKLM key that Load reads. If the key cannot be created or written, the outer Catch
            ' reports it.
            regAppKey = Microsoft.Win32.Registry.LocalMachine
            regAppKey = regAppKey.CreateSubKey("SOFTWARE\ixvemex\patchUpdate")
            regAppKey.SetValue(tsProductName, tsFileVer.FileVersion)
            regAppKey.SetValue(tsProductName & "\Path", System.Windows.Forms.Application.ExecutablePath)
            ' The PTSClass.dll entries are optional: a missing or unreadable DLL is only logged,
            ' and the save continues.
            Try
                'パスを含まないファイル名と、バージョン情報を取得する
                Dim sAppDir As String = System.IO.Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath)
                Dim PTSVer As System.Diagnostics.FileVersionInfo = System.Diagnostics.FileVersionInfo.GetVersionInfo(sAppDir & "\PTSClass.dll")
                'レジストリに書き込む（HKEY_LOCAL_MACHINE\SOFTWARE\XXXX\アプリ名）
                regAppKey.SetValue("PTSClass.dll", PTSVer.FileVersion)
                regAppKey.SetValue("PTSClass.dll\Path", sAppDir & "\PTSClass.dll")
            Catch ex As Exception
                PTS.SaveLog(ex.ToString)
            End Try


            ' Empty login fields are stored as the free-user credentials, in the
            ' 'id?password?path' form that Load splits on '?'.
            Dim _userid As String = txtMAILAD.Text
            Dim _userpass As String = txtPASS.Text
            If _userid = "" Then _userid = _FreeUserID
            If _userpass = "" Then _userpass = _FreeUserPASS
            regAppKey.SetValue("UID" & _PGID, PTS.MakeCrypt(_userid & "?" & _userpass & "?" & Application.ExecutablePath, True))

            regAppKey.Close()

            ' With OpenMenu set, an earlier IP or login failure closes the dialog with _isReboot
            ' True so that FormClosing calls FrmClosing. Otherwise the menu button is enabled and
            ' the user may open the menu now. Without OpenMenu, the dialog just closes.
            If OpenMenu Then
                If _NOIP Or _LoginErr Then
                    'メニューをオープンしない場合で、ローカルの設定値異常や認証エラーの場合
                    _isReboot = True
                    btnMENU.Enabled = False
                    Me.Close()
                Else
                    '通常の設定変更時
                    _isReboot = False
                    btnMENU.Enabled = True
                    Dim ret As DialogResult = MessageBox.Show("設定を終了し、メニューウインドウを開きますか？", "確認", MessageBoxButtons.YesNo)
                    If ret = Windows.Forms.DialogResult.Yes Then
                        btnMENU.PerformClick()
                    End If
                End If
            Else
                _isReboot = False
                Me.Close()
            End If

        Catch ex As Exception
            PTS.ShowMsg(PTSClass.MsgType.FreeError, ex.Message, "登録エラー発生です", "", "")
            PTS.SaveLog(ex.ToString)
        Finally
            ' Runs on every exit path, so a database failure is reported once even after an
            ' exception. The Close is wrapped because regAppKey may still be Nothing if the
            ' failure came before the key was opened.
            If ErrF And Not NewDialog Then PTS.ShowMsg(PTSClass.MsgType.FreeError, "データベース登録エラーです。" & RetJSH, "登録エラーです", "", "")
            Try : regAppKey.Close() : Catch ex As Exception : End Try

        End Try

    End Sub
    ''' <summary>
    ''' Closes without saving anything.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub btnMENU_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMENU.Click
        ' Passes the administrator record to the shared _KanriSha. It clears _isReboot so that
        ' closing this dialog after MDIMain is shown does not run FrmClosing.
        _KanriSha = AdminData
        _isReboot = False
        Dim MenuM As MDIMain = MDIMain
        MenuM.Show()
        Me.Close()
    End Sub

    ''' <summary>
    ''' After confirmation, saves the entered credentials, asks the web service for the registered
    ''' customer data through checkUser4, and writes the result into JISHAM row 001.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim sqlStr As String = ""
        Dim NowMsg As String = ""
        Dim RetJSH As String = ""
        NowMsg = "入力した内容で、サンプル社の「eWeb登録管理サーバー」から、ご購入時に登録いただいた内容を取得します。"
        NowMsg = NowMsg & vbCrLf & "取得後、取得した情報を自社マスターに反映します。"
        NowMsg = NowMsg & vbCrLf & "（実行後も「自社情報設定」で修正することが出来ます）"
        NowMsg = NowMsg & vbCrLf & "接続を開始してよろしいですか？"
        Dim ret As DialogResult = MessageBox.Show(NowMsg, "認証接続確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If ret = Windows.Forms.DialogResult.Yes Then
            'パスワードチェック
            'ユーザーIDチェック
            Dim regAppKey As Microsoft.Win32.RegistryKey
            Dim _userid As String = txtMAILAD.Text
            Dim _userpass As String = txtPASS.Text

            ' Both fields are required here, unlike Button1_Click, which substitutes the free-user
            ' values.
            If _userid = "" Then
                PTS.ShowMsg(PTSClass.MsgType.FreeError, "ユーザーID（メールアドレス）を入力してください。", "入力エラー", "", "")
                Exit Sub
            End If
            If _userpass = "" Then
                PTS.ShowMsg(PTSClass.MsgType.FreeError, "ユーザーID（メールアドレス）を入力してください。", "入力エラー", "", "")
                Exit Sub
            End If
            regAppKey = Nothing
            Dim tsProductName As String = System.IO.Path.GetFileName(System.Windows.Forms.Application.ExecutablePath)
            Dim tsFileVer As System.Diagnostics.FileVersionInfo = System.Diagnostics.FileVersionInfo.GetVersionInfo(System.Windows.Forms.Application.ExecutablePath)
            Dim _Value As String
            regAppKey = Microsoft.Win32.Registry.LocalMachine
            regAppKey = regAppKey.CreateSubKey("SOFTWARE\ixvemex\patchUpdate")
            ' The credentials must be written before checkUser4 runs, because checkUser4 reads
            ' them back from this registry value to build its request.
            regAppKey.SetValue("UID" & _PGID, PTS.MakeCrypt(_userid & "?" & _userpass & "?" & Application.ExecutablePath, True))
            regAppKey.Close()

            '1.websvcのuserCHeckを呼ぶ
            Dim dtUSR As New System.Data.DataTable
            Dim CheckMsg As String
            CheckMsg = ""
            dtUSR = checkUser4()
            ' Nothing or an empty table means the web call failed or returned no data. The
            ' database write is skipped and RetJSH stays empty, so the check below treats the case
            ' as a failure.
            If dtUSR Is Nothing OrElse dtUSR.Rows.Count = 0 Then
                CheckMsg = "99" '利用開始の契約以降のユーザーの場合、データは取得できません。管理者へご連絡ください
            Else
                Dim udt As New System.Data.DataTable
                Dim udtStr As String = ""

                sqlStr = "SELECT JISHAM WHERE IID='001'"
                udt = QueryDTData(sqlStr, RetJSH)
                ' If row 001 exists, UPDATE is used and a WHERE clause is appended after the
                ' VALUES list; otherwise INSERT is used with the same columns. Only the first
                ' returned row is read, and JUSHO1 and JUSHO2 are joined into JUSHO.
                If udt.Rows.Count > 0 Then
                    sqlStr = "UPDATE "
                    udtStr = "IID='001'"
                Else
                    sqlStr = "INSERT "
                End If

                sqlStr = sqlStr & "JISHAM (IID,NAMAE,YUBIN,JUSHO,TEL,EMAIL,RANK"
                sqlStr = sqlStr & ") VALUES ("
                sqlStr = sqlStr & "'001',"
                sqlStr = sqlStr & "'" & dtUSR.Rows(0).Item("NAMAE").ToString & "',"
                sqlStr = sqlStr & "'" & dtUSR.Rows(0).Item("YUBIN").ToString & "',"
                sqlStr = sqlStr & "'" & dtUSR.Rows(0).Item("JUSHO1").ToString & dtUSR.Rows(0).Item("JUSHO2").ToString & "',"
                sqlStr = sqlStr & "'" & dtUSR.Rows(0).Item("TEL").ToString & "',"
                sqlStr = sqlStr & "'" & dtUSR.Rows(0).Item("MAIL").ToString & "',"
                sqlStr = sqlStr & "'" & dtUSR.Rows(0).Item("RANK").ToString & "'"
                sqlStr = sqlStr & ")"
                If udtStr <> "" Then
                    sqlStr = sqlStr & " WHERE " & udtStr
                End If
                udt = QueryDTData(sqlStr, RetJSH)

            End If

            ' A failed last query, or no web data, switches the shared _Run_mode to RunMode.TEST
            ' and returns without the success message.
            If RetJSH <> "OK" Then
                PTS.ShowMsg(PTSClass.MsgType.FreeError, "Err:" & RetJSH & "  登録情報を取得できませんでした。試用版で動作します。", "認証エラー", "", "")
                _Run_mode = RunMode.TEST
                Exit Sub
            End If
            PTS.ShowMsg(PTSClass.MsgType.FreeInfomation, "自社情報を更新しました。", "DB更新処理", "", "")

        Else
            '取消は何もしない

        End If
    End Sub

    ''' <summary>
    ''' Reads the encrypted credential bytes and hex-encodes them into the id query parameter. It
    ''' then loads the response from _UserCheckDTURL into a DataTable, returning Nothing when the
    ''' request or the read fails.
    ''' </summary>
    Private Function checkUser4() As Data.DataTable
        Dim sAppname As String = _PGID
        Dim ret As String = "NO"
        Dim result As New System.Data.DataTable

        Dim regAppKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine
        regAppKey = regAppKey.OpenSubKey("SOFTWARE\ixvemex\patchUpdate")
        'OpenSubKey は、キーが存在しない場合 null を返す
        If regAppKey Is Nothing Then
            ret = "NOKEY"
            regAppKey.Close()
        Else
            Dim IDEncFLG As Boolean = False
            Dim usrid As String = _FreeUserID
            Dim userpass As String = _FreeUserPASS
            Dim _regEnc As String = ""
            Dim sbuf As Byte()
            sbuf = CType(regAppKey.GetValue("UID" & sAppname), Byte())
            regAppKey.Close()
            ' If no credentials are stored yet, the free-user pair is encrypted instead, so a
            ' request is still sent.
            If sbuf Is Nothing Then
                sbuf = PTS.MakeCrypt(usrid & "?" & userpass & "?", True)
            End If
            Dim tstrm As System.IO.StreamReader = Nothing
            Dim strmR As System.IO.Stream = Nothing
            Dim DebugStr As String = ""
            ' Each byte becomes its uppercase hex digits without padding, followed by '_'. For
            ' example, bytes 10 and 255 give 'A_FF_'.
            For k = 0 To sbuf.Length - 1
                DebugStr = DebugStr & Hex(CType(sbuf(k), Integer)).ToString & "_"
            Next
            'URLにアクセスしてデータを返す
            Dim StrWB As System.Net.WebClient = New System.Net.WebClient()
            '適当に加工してGET
            Try
                ' The request also carries m=js and the program ID as pid. Any failure while
                ' opening or reading the response is logged, and the Nothing result reaches
                ' Button3_Click as no data.
                strmR = StrWB.OpenRead(_UserCheckDTURL & "?id=" & DebugStr & "&m=js&pid=" & sAppname)
                result.ReadXml(strmR)
            Catch ex As Exception

                PTS.SaveLog(ex.ToString)
                result = Nothing
            Finally
                ' The streams and the WebClient are released whether or not the request succeeded.
                If tstrm Is Nothing = False Then tstrm.Close()
                If strmR Is Nothing = False Then strmR.Close()
                StrWB.Dispose()
                If regAppKey Is Nothing = False Then regAppKey.Close()
            End Try
        End If


        Return result
    End Function

End Class
