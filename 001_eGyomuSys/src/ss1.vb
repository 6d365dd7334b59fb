Imports System.Windows.Forms
Imports Microsoft.Win32

''' <summary>
''' Splash form that runs startup in stages from Timer1: an update check, a user access check
''' against a web endpoint, database loading, and finally the login form; flags kept in fields make
''' each stage run once while the timer keeps ticking.
''' </summary>
Public Class ss1
  ''' <summary>
  ''' strTen gains one dot per tick and is shown after strStatus; it is never cleared, so the dots
  ''' keep growing until the form closes.
  ''' </summary>
  Dim strTen As String = ""
  Dim strStatus As String = ""
  ''' <summary>
  ''' cnt counts ticks; at 200 ms per tick the update check starts on the fifth tick, about one
  ''' second after load.
  ''' </summary>
  Dim cnt As Integer = 0
  Dim errMes As String = ""
  ''' <summary>
  ''' _update and _access mark the update and access stages as finished, _isNext1 to _isNext3 keep
  ''' each stage from running again on later ticks, and _isNext4 holds the database load result.
  ''' </summary>
  Dim _update As Boolean = False
  Dim _access As Boolean = False
  Dim _isNext1 As Boolean = False
  Dim _isNext2 As Boolean = False
  Dim _isNext3 As Boolean = False
  Dim _isNext4 As Boolean = False
  Dim crypt As Byte()

    Public Delegate Sub SetTextCallback(ByVal [text] As String)
    Public WriteOnly Property Status() As String
        Set(ByVal value As String)
            SetText(value)
        End Set
    End Property
    Private Sub SetText(ByVal [text] As String)

        If lblStatus.InvokeRequired Then
            ' We are executing on a thread other than the GUI thread (asychronous status reporting):  
            '  Use Invoke to place the status update on the GUI thread to avoid InvalidOperationException.  
            '  By convention InvokeRequired subsumes IsHandleCreated.  
            Dim d As New SetTextCallback( _
                AddressOf SetText)
            ' Invoke re-enters SetText on the GUI thread, where InvokeRequired is false, so the
            ' Else branch sets the label.
            Me.Invoke(d, New Object() {[text]})
        Else
            ' We are executing on the GUI thread (synchronous status reporting):  
            '  Update the status directly.  
            lblStatus.Text = [text]
        End If

    End Sub
    Private Sub ss1_Load(ByVal sender As System.Object, _
               ByVal e As System.EventArgs) Handles MyBase.Load

        ' pubNew runs here with no form; Timer1_Tick calls it again with this form when the
        ' database probe returns no rows.
        Call pubNew(Nothing, Nothing)

        '  Load 時イベントの中でダブルバッファリングを有効にします  
        Me.DoubleBuffered = True

    ' Falls back to the assembly name without its extension when no title is set.
    If My.Application.Info.Title <> "" Then
      ApplicationTitle.Text = My.Application.Info.Title
    Else
      ApplicationTitle.Text = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
    End If
    '  タイトルを表示  
    Dim strKaitai As Boolean = False
    If strKaitai = True Then
      ApplicationTitle.Text = ApplicationTitle.Text + Chr(13) + Chr(10) + " 解体工事"
    Else
      ApplicationTitle.Text = ApplicationTitle.Text + Chr(13) + Chr(10) + " 電気工事"
    End If
    '  バージョン表示  
    Version.Text = System.String.Format(Version.Text, My.Application.Info.Version.Major, My.Application.Info.Version.Minor, My.Application.Info.Version.Build, My.Application.Info.Version.Revision)
    '  コピーライト表示  
    Copyright.Text = My.Application.Info.Copyright

        '-------------------------------------------------------------------------------
        Dim newDir As String
        newDir = Application.StartupPath
        Dim strPatchup As String = newDir & "\patchupdate.exe"
        Dim AppVER As String = ""
        Dim WebVER As String = ""
        Dim strUpdFile As String = newDir & "\patchupdate.exetmp"
        ' A pending patchupdate.exetmp replaces patchupdate.exe; it is copied rather than moved,
        ' so it stays in the folder.
        If System.IO.File.Exists(strUpdFile) Then
            System.IO.File.Delete(strPatchup)
            System.IO.File.Copy(strUpdFile, strPatchup, True)
        End If
        '-------------------------------------------------------------------------------

        '　アップデート確認
        Dim errMSG As String = ""
        Dim Updated As Boolean = False
        Dim lUsed As Boolean = False
        Dim lOK As Boolean = False
        Dim mRank As String = ""
        Dim mNamae As String = ""
        Dim key As RegistryKey = Nothing
        Dim nstart As String = ""
        Dim updateAccess As Boolean = False
        key = Registry.LocalMachine
        ' The key is opened read-only, and registration below happens only when the key or this
        ' program's UID value is missing.
        key = key.OpenSubKey("SOFTWARE\ixvemex\patchUpdate")
        '  レジストリがないか、UIDがない場合はレジストリに追加  
        If key Is Nothing Then
            updateAccess = True
        Else
            If (key.GetValue("UID" & _PGID)) Is Nothing Then
                updateAccess = True
            End If
        End If
        ' Registration stores the executable's file name mapped to its file version, and
        ' "<name>\Path" mapped to its full path, then the same pair for PTSClass.dll.
        If updateAccess = True Then
            '　開始プログラムの登録
            Dim sname As String = System.IO.Path.GetFileName _
            (Application.ExecutablePath)
            Dim finfo As System.Diagnostics.FileVersionInfo = _
                System.Diagnostics.FileVersionInfo.GetVersionInfo _
                (Application.ExecutablePath)
            key = Registry.LocalMachine
            key = key.CreateSubKey("SOFTWARE\ixvemex\patchUpdate")
            key.SetValue(sname, finfo.FileVersion)
            key.SetValue(sname & "\Path", Application.ExecutablePath)
            ' A missing or unreadable PTSClass.dll is only logged, so the UID value is still
            ' written.
            Try
                Dim ppp As String = System.IO.Path.GetDirectoryName(Application.ExecutablePath)
                finfo = System.Diagnostics.FileVersionInfo.GetVersionInfo _
                    (ppp & "\PTSClass.dll")
                key.SetValue("PTSClass.dll", finfo.FileVersion)
                key.SetValue("PTSClass.dll\Path", ppp & "\PTSClass.dll")
            Catch ex As Exception
                PTS.SaveLog(ex.ToString)
            End Try
            ' UID and PASS start empty, so the free-user credentials are what gets stored.
            Dim UID As String = ""
            Dim PASS As String = ""
            If UID = "" Then UID = _FreeUserID
            If PASS = "" Then PASS = _FreeUserPASS
      ' The stored value is the MakeCrypt result for "UID?PASS?path"; checkUser3 reads this same
      ' value back as a byte array.
      key.SetValue("UID" & _PGID, PTS.MakeCrypt(UID & "?" & PASS & "?" & Application.ExecutablePath, True))
            key.Close()
        End If
        ' The Try absorbs any exception from this second Close, including when no key was ever
        ' opened.
        Try
            key.Close()
        Catch ex As Exception
        End Try
    '  タイマーを初期化...  
    Timer1.Interval = 200
    Timer1.Enabled = True
    '...そして、メインフォームのアクティブ化を行います。  
    '   アクティブ化しないと、ステータスラベルに表示しているタイマーの文字列が更新されません。  
    Activate()
    strStatus = "Checking UpdateServer"
    End Sub

  Private Sub Timer1_Tick(ByVal sender As System.Object, _
           ByVal e As System.EventArgs) Handles Timer1.Tick

    strTen += "."
    SetText(strStatus & strTen)
    cnt += 1
    ' The update check runs once, on the fifth tick. If AutoUpdate fails, only OK in the error
    ' dialog sets _update; otherwise the later stages never start.
    If cnt = 5 And _update = False And _isNext1 = False Then
      _isNext1 = True
      If PTS.AutoUpdate(errMes, "esys", System.IO.Path.GetFileName(Application.ExecutablePath)) = False Then
        Dim msgresult As DialogResult = PTS.ShowMsg(5, errMes, "アップデートエラーです", "", "")
        If msgresult = DialogResult.OK Then _update = True
        pubUSEROK = False
      Else
        pubUSEROK = True
        _update = True
      End If
    End If

    ' strCmd2 is built by concatenation: "pts" & "00" & 300 & 800 & 900 & "4" gives
    ' "pts003008009004".
    If _update = True And _isNext2 = False Then
      Dim strCmd2 As String = "pts"
      Dim Left As Integer = 300
      Dim Top As Integer = 800
      Dim Height As Integer = 900
      Dim SqlHeadNo As String = "00"
      strCmd2 = strCmd2 & SqlHeadNo & _
                          Left & _
                          Top & _
                          Height & "4"
      PTS.Init(strCmd2, Me, False, False, Nothing)
      '  ここでユーザーチェックを行い、フォームタイトルを取得  
      '     イベントにしないと、起動時にフォームの起動をキャンセルできない  
      strStatus = "Checking UserAccess"
      _isNext2 = True
      Dim strCheck As String = ""
      strCheck = checkUser3()
      ' checkUser3 sets _NoInterNet when the request throws, so this retry only runs when "99"
      ' came from a missing registry key.
      If strCheck = "99" Then
        System.Threading.Thread.Sleep(100)
        If _NoInterNet = False Then strCheck = checkUser3()
        If strCheck = "99" Then
          strStatus = "loading DatabaseFile"
          _isNext4 = Form1.Init_1(ProgressBar1, strStatus)
          Dim strSQL2 As String = ""
          Dim strErrMSG2 As String = ""
          Dim dtTemp2 As New DataTable
          Dim bOK2 As Boolean = False
          Dim intCnt As Integer = 0
          ' Up to ten probes, with intCnt running from 0 until it passes 9. A first row whose MES
          ' is "HELLO" ends the loop, and an empty result triggers FrmClosing and pubNew before
          ' the next try. A row without MES throws, and that exception is swallowed, so it counts
          ' as one failed attempt.
          Do
            strSQL2 = "SELECT AS"
            dtTemp2 = QueryDTData(strSQL2, strErrMSG2)
            If dtTemp2.Rows.Count > 0 Then
              Try
                If dtTemp2.Rows(0)("MES").ToString = "HELLO" Then
                  bOK2 = True
                  Exit Do
                End If
              Catch ex As Exception
              End Try
            Else
              FrmClosing()
              Call pubNew(Me, Nothing)
            End If
            intCnt += 1
          Loop Until intCnt > 9
          ' The rank comes from the RANK column. With no rows, a dialog appears only if the error
          ' text contains "NG:", and strCheck falls back to "99".
          strSQL2 = "SELECT JISHAM WHERE IID='001'"
          dtTemp2 = QueryDTData(strSQL2, strErrMSG2)
          If dtTemp2.Rows.Count > 0 Then
            strCheck = dtTemp2.Rows(0)("RANK").ToString
          Else
            If strErrMSG2.IndexOf("NG:") >= 0 Then
              PTS.ShowMsg(5, "通信エラーが発生しました。プログラムを再起動してください。", "データ取得エラー", "", "")
            End If
            strCheck = "99"
          End If
        End If
      Else
        strStatus = "loading DatabaseFile"
        _isNext4 = Form1.Init_1(ProgressBar1, strStatus)
      End If
      ' The timer is stopped before closing so that no further Tick runs against the closed form.
      If _isNext4 = False Then
        Timer1.Enabled = False
        Me.Close()
        Exit Sub
      End If

      ' Rank codes "0" to "3" pick the run mode; for example "2" selects FULL. Any other code
      ' falls back to TEST, and "99" also marks the session as offline.
      Select Case strCheck
        Case "0"
          _Run_mode = RunMode.TEST
        Case "1"
          _Run_mode = RunMode.MITUMORI
        Case "2"
          _Run_mode = RunMode.FULL
        Case "3"
          _Run_mode = RunMode.KANCHO
        Case Else
          _Run_mode = RunMode.TEST
          If strCheck = "99" Then _NoInterNet = True
      End Select
      _access = True
    End If
    ' This stage runs in the same tick that sets _access. The timer is stopped and the login form
    ' is shown before this form closes.
    If _update = True And _access = True And _isNext3 = False Then
      Timer1.Enabled = False
      _isNext3 = True
      Dim frm As New frmLogin
      frm.Show()
      Me.Close()
    End If

  End Sub

  ''' <summary>
  ''' Reads the encrypted credentials from the registry, sends them as hex text to _UserCheckURL,
  ''' and returns the rank from the reply: "0" when no rank is given or the reply is not OK, "99"
  ''' when no registry key exists or the request fails.
  ''' </summary>
  Private Function checkUser3() As String
    '  レジストリからユーザーＩＤとパスワードを読み込んで、  
    '     正しければプログラムを起動  
    Dim PGID As String = _PGID
    Dim wOK As String = "NO"
    Dim nRet As String = "99"
    '  レジストリからのユーザーＩＤ取得  
    Dim key As RegistryKey = Nothing
    key = Registry.LocalMachine
    key = key.OpenSubKey("SOFTWARE\ixvemex\patchUpdate")
    '  レジストリがない場合は新規ユーザーとして起動  
    If key Is Nothing Then
      wOK = "NOKEY"
    Else
      Dim lErr2 As Boolean = False
      Dim strID2 As String = _FreeUserID
      Dim strPass2 As String = _FreeUserPASS
      Dim strTempID As String = ""
      ' When the UID value is absent, free-user credentials are encrypted in its place, without
      ' the path part that registration appends.
      Dim EncryptID() As Byte = key.GetValue("UID" & PGID)
      key.Close()
      If EncryptID Is Nothing Then
        '  フリーソフトとしてログインする場合  
        EncryptID = PTS.MakeCrypt(strID2 & "?" & strPass2 & "?", True)
      End If


      Dim writer As System.IO.StreamReader = Nothing
      Dim reader As System.IO.Stream = Nothing
      '  暗号化したIDとパスワードの文字列を作成してサーバーで解読して、  
      '     問題ないなら起動  
      '  パスワード解読用のコード  
      Dim strEncrypt As String = ""
      ' Each byte becomes its Hex text followed by "_"; Hex drops leading zeros, so bytes 0x0A and
      ' 0xFF give "A_FF_".
      For j As Integer = 0 To EncryptID.Length - 1
        strEncrypt = strEncrypt & Hex(EncryptID(j)).ToString & "_"
      Next
      Dim objWC As New System.Net.WebClient()
      Try
        reader = objWC.OpenRead(_UserCheckURL & "?id=" & strEncrypt & "&m=rm&pid=" & PGID)
        writer = New System.IO.StreamReader(reader)
        strEncrypt = writer.ReadToEnd()
        ' The reply is split on "*": element 1 must be "OK" and element 2, if present, is the
        ' rank. So "x*OK*2" returns "2" and "x*OK" returns "0". A reply with no "*" makes
        ' GetValue(1) throw and is handled like a network error.
        If strEncrypt.Split("*"c).GetValue(1) = "OK" Then
          If strEncrypt.Split("*"c).Length > 2 Then
            nRet = CStr(strEncrypt.Split("*"c).GetValue(2))
          Else
            nRet = "0"
          End If
        Else
          nRet = "0"
        End If
        '  チェック OK の場合はユーザーのランクをメインフォームに保持  
        '  NetWork error
      Catch ex As Exception
        ' Any exception, whether from the request or from parsing the reply, returns "99" and
        ' switches the program to offline mode.
        nRet = "99"
        _NoInterNet = True
      Finally
        ' Stream, reader and WebClient are released whatever the outcome.
        If writer IsNot Nothing Then writer.Close()
        If reader IsNot Nothing Then reader.Close()
        objWC.Dispose()
        If key IsNot Nothing Then key.Close()
      End Try

    End If
    Return nRet
  End Function
End Class
