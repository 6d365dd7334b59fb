Imports System.IO.Ports
Imports System.Reflection
Imports eGyomuSys
Imports ValreRen

''' <summary>
''' 既存フォームとライブラリのつながっていなかったハンドラーと小さな誤り（issue 10）。
''' </summary>
Public Class SlipTests

    'コントロールで Enter キーが押されたことにする（KeyDown イベントが起きる）
    Private Sub PressEnter(ByVal c As Control)
        ' OnKeyDown is not public on Control, so it is invoked through reflection with a
        ' KeyEventArgs for Keys.Enter, which raises the control's KeyDown handlers as a real key
        ' press would.
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, {New KeyEventArgs(Keys.Enter)})
    End Sub

    <Fact>
    Public Sub Jisha_EnterMovesToNextField()
        StartServer()
        Dim frm As New frmJisha
        frm.Show()
        ' The assert compares ActiveControl, so focus has to start on txtSHAMEI for a move to
        ' txtDAIHYOU to be seen.
        frm.txtSHAMEI.Focus()
        PressEnter(frm.txtSHAMEI)
        Assert.Same(frm.txtDAIHYOU, frm.ActiveControl)
        frm.Close()
    End Sub

    <Fact>
    Public Sub Jisha_SavesNameAndAddressWithQuote()
        StartServer()
        Dim frm As New frmJisha
        frm.Show()
        ' Both values contain a single quote, so the save has to carry the quote through to the
        ' stored row, read back from _dtJISHA.
        frm.txtSHAMEI.Text = "O'Hara 建設" : frm.txtJUSHO.Text = "St John's 1-2"
        CallPrivate(frm, "btnADD_Click")
        Assert.Equal("O'Hara 建設", _dtJISHA.Rows(0)("NAMAE"))
        Assert.Equal("St John's 1-2", _dtJISHA.Rows(0)("JUSHO"))
        frm.Close()
    End Sub

    '外注実績登録を件名 G10-01 で開く
    Private Function OpenGaichuNippo() As frmGAICHU_NIPPO
        ' Shared setup for the frmGAICHU_NIPPO tests: _dtTSAKIM is filled from TSAKIM sorted by
        ' IID, and the current project is set to G10 / 01 before the form is created.
        StartServer()
        OpenGridBind(PTS)
        _dtTSAKIM = QueryDTData("SELECT TSAKIM WHERE AUTONO>0 ORDER BY IID", "")
        _SagyoKenmeiID = "G10" : _SagyoKenmeiEDA = "01"
        Dim frm As New frmGAICHU_NIPPO
        frm.Show()
        Return frm
    End Function

    <Fact>
    Public Sub GaichuNippo_DeleteRemovesTheRow()
        StartServer()
        ' GNIPPO is created with its full column list, and the row carries KENMEIID G10 and
        ' KENMEIEDA 01, the same project that OpenGaichuNippo opens.
        Exec("CREATE GNIPPO YMD,KENMEIID,KENMEIEDA,KENMEI,TANTO,ROOTNO,GCD,GNAME,NAMAE,KINGAKU,TIME,BIKOU,YOBI1,YOBI2,YOBI3,YOBI4,INDATE,UDATE")
        Exec("INSERT GNIPPO (YMD,KENMEIID,KENMEIEDA,GCD,NAMAE,KINGAKU,TIME) VALUES ('20240401','G10','01','-','削除する作業','1000','1')")
        Dim frm = OpenGaichuNippo()
        Answer = DialogResult.Yes
        ' Row index 0 assumes the form lists only this inserted row; the DEL click asks for
        ' confirmation, which the helper timer answers Yes.
        CallPrivate(frm, "DataGridView1_CellContentClick", frm.DataGridView1, New DataGridViewCellEventArgs(frm.DataGridView1.Columns("DEL").Index, 0))
        Answer = DialogResult.OK
        Dim dt As DataTable = Nothing
        Exec("SELECT GNIPPO WHERE KENMEIID='G10'", dt)
        Assert.Equal(0, dt.Rows.Count)
        ' Both the server table and the grid must be empty, so the form has to drop the row from
        ' its display after deleting it.
        Assert.Equal(0, frm.DataGridView1.Rows.Count)
        frm.Close()
    End Sub

    <Fact>
    Public Sub GaichuNippo_EnterOnAmountGoesToRegister()
        Dim frm = OpenGaichuNippo()
        frm.txtKINGAKU.Focus()
        ' Enter on the amount field has to land on the register button rather than on another
        ' input.
        PressEnter(frm.txtKINGAKU)
        Assert.Same(frm.btnADD, frm.ActiveControl)
        frm.Close()
    End Sub

    <Fact>
    Public Sub GaichuNippo_PlusRegistersSubcontractor()
        Dim frm = OpenGaichuNippo()
        ' _Run_mode is FULL only around the click and goes back to TEST afterwards so other tests
        ' keep running in TEST mode.
        _Run_mode = RunMode.FULL
        '開いた得意先マスターで外注先を登録して閉じる
        Dim t As New Timer With {.Interval = 100}
        ' While btnJUCHUADD_Click is still running with FrmTsakiM open, this tick waits until that
        ' form is visible, stops the timer so it acts once, fills ID, name and the subcontractor
        ' check, saves and closes the form.
        AddHandler t.Tick, Sub()
                               Dim d = Application.OpenForms.OfType(Of FrmTsakiM).FirstOrDefault()
                               If d Is Nothing OrElse Not d.Visible Then Return
                               t.Stop()
                               d.txtID.Text = "T9010" : d.txtName.Text = "外注十" : d.chkGAICHU.Checked = True
                               CallPrivate(d, "btnADD_Click")
                               d.Close()
                           End Sub
        t.Start()
        CallPrivate(frm, "btnJUCHUADD_Click")
        t.Stop()
        _Run_mode = RunMode.TEST
        ' The combo entry is expected as ID and name joined by a colon, so T9010 must be added
        ' once the master form has closed.
        Assert.Contains("T9010:外注十", frm.cmbGAICHU.Items.Cast(Of Object).Select(Function(o) o.ToString()))
        frm.Close()
    End Sub

    <Fact>
    Public Sub Kakeritsu_UpdateKeepsInsertDate()
        StartServer()
        Dim tbl As String = "MITU_K10-01"
        Exec("CREATE " & tbl & " KID,ROOTNO,BUNRUICD,ZID,NAMAE,KIKAKU,SURYO,TANI,TANKA,KINGAKU,VIEWTANKA,VIEWKINGAKU,VIEWNO,BIKOU,HOJOMODE,TMPNO,RITSU,GENKA,GENKAR,URINE,URINER,SSURYO,SURYOR,PLUSTANKA,SHAIN,DELMARK,YOBI1,YOBI2,CHG,INDATE,UDATE,RO,BU,HO,H1,H2,H3,ROWNO")
        ' INDATE gets a fixed old value so the test can check that the update leaves it unchanged.
        Exec("INSERT " & tbl & " (KID,ROOTNO,BUNRUICD,ZID,NAMAE,SURYO,TANI,TANKA,KINGAKU,VIEWTANKA,VIEWKINGAKU,VIEWNO,HOJOMODE,GENKA,GENKAR,URINE,URINER,SSURYO,SURYOR,ROWNO,INDATE) " &
             "VALUES ('001','100','10001','Z1','材料','2','m','500','1000','500','1000','1','M','500','1','500','1','2','1','1','2020/01/01 10:00:00')")
        _SagyoKenmeiID = "K10" : _SagyoKenmeiEDA = "01"
        Dim frm As New frmKakeritsu
        frm.Show()
        '表で原価率を変えたことにして（CHG が立つ）登録する
        Dim v As DataTable = GetType(frmKakeritsu).GetField("_dtView", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(frm)
        Dim r As DataRow = v.Select("ZID='Z1'")(0)
        r("GENKAR") = "0.8" : r("CHG") = "1"
        CallPrivate(frm, "btnADD_Click")
        Dim dt As DataTable = Nothing
        Exec("SELECT " & tbl & " WHERE ZID='Z1'", dt)
        Assert.Equal("0.8", dt.Rows(0)("GENKAR"))
        Assert.Equal("2020/01/01 10:00:00", dt.Rows(0)("INDATE"))
        Assert.Equal("", dt.Rows(0)("YOBI2"))
        Assert.NotEqual("", dt.Rows(0)("UDATE").ToString())
        frm.Close()
    End Sub

    <Fact>
    Public Sub IPdialog_MenuShowsTheDefaultMainWindow()
        StartServer()
        CallPrivate(New frmIPdialog, "btnMENU_Click")
        ' MDIMain is the default form instance, so the menu button must show that instance;
        ' closing it keeps later tests from finding it still open.
        Assert.True(eGyomuSys.My.MyProject.Forms.MDIMain.Visible)
        eGyomuSys.My.MyProject.Forms.MDIMain.Close()
    End Sub

    <Fact>
    Public Sub TextBoxTest_EnterAndLeaveEventsRun()
        ' n adds 1 per Enter and 10 per Leave, so 11 proves each handler ran exactly once.
        Dim tb As New TextBoxTest, n As Integer = 0
        AddHandler tb.Enter, Sub() n += 1
        AddHandler tb.Leave, Sub() n += 10
        ' OnEnter and OnLeave are reached through CallPrivate with EventArgs.Empty; the back
        ' colour is checked between the two calls.
        CallPrivate(tb, "OnEnter", EventArgs.Empty)
        Assert.Equal(Drawing.Color.LemonChiffon, tb.BackColor)
        CallPrivate(tb, "OnLeave", EventArgs.Empty)
        Assert.Equal(11, n)
    End Sub

    <Fact>
    Public Sub TcpStrings_ServeMoreThanOneExchange()
        ' Binding port 0 lets the OS pick a free port; the listener is stopped so myTCPClass can
        ' listen on that port.
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        Dim port As Integer = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
        Dim svr As New myTCPClass With {.ServerIP = "127.0.0.1", .ServerPort = port}
        Dim cl As New myTCPClass With {.ServerIP = "127.0.0.1", .ServerPort = port}
        svr.ListenStart()
        Assert.True(cl.Connect())
        ' The connection returned by ListenGet is stored in slot 0 of svr, so strSend and strRecv
        ' with index 0 address it.
        svr(0) = svr.ListenGet()
        ' Two round trips check that the connection still works after the first exchange; 0S is
        ' the result every strSend here must return.
        For Each m As String In {"一回目", "二回目"}
            Assert.Equal(0S, cl.strSend(0, m))
            Assert.Equal(m, svr.strRecv(0))
            Assert.Equal(0S, svr.strSend(0, "了解" & m))
            Assert.Equal("了解" & m, cl.strRecv(0))
        Next
        cl.Disconnect(0)
        svr.ListenStop()
    End Sub

    ''' <summary>
    ''' シリアル機器の代わりに socat の疑似端末の組を使う（COM9 と peer）。Mono では二つを補う：
    ''' 疑似端末にはモデム線がないので SerialPort.Open が失敗する（その時は同じ端末を Mono 自身の open_serial で開いて渡す）、
    ''' また DataReceived を起こさない（ここで SerialPort 自身の OnDataReceived を呼ぶ）。
    ''' </summary>
    <Fact>
    Public Sub IOClass_SendsAndReceivesOverPseudoTerminal()
        StartServer()
        ' A unique temp folder holds the two pty links so separate runs do not clash.
        Dim dir As String = Path.Combine(Path.GetTempPath(), "pty_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Dim socat As Diagnostics.Process = Diagnostics.Process.Start("socat", "pty,link=" & dir & "/COM9,raw,echo=0 pty,link=" & dir & "/peer,raw,echo=0")
        Dim cwd As String = Environment.CurrentDirectory
        Try
            ' The loop waits until socat has created the peer link, and stops waiting if socat
            ' exits.
            Do Until File.Exists(Path.Combine(dir, "peer")) OrElse socat.HasExited : Threading.Thread.Sleep(50) : Loop
            Environment.CurrentDirectory = dir  'Linux では "COM9" は今のフォルダーのファイル
            Dim io As New IO_Class(Nothing, "", 9)
            Dim port = GetType(IO_Class).GetField("PORT", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(io)
            Dim sp As SerialPort = port.Serial
            Dim bf As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic
            ' When Open failed, an uninitialised SerialPortStream gets a descriptor from
            ' open_serial and 2000 ms read and write timeouts, then becomes the port's stream with
            ' is_open forced true.
            If Not sp.IsOpen Then
                Dim t As Type = GetType(SerialPort).Assembly.GetType("System.IO.Ports.SerialPortStream")
                Dim st = Runtime.Serialization.FormatterServices.GetUninitializedObject(t)
                t.GetField("fd", bf).SetValue(st, t.GetMethod("open_serial", BindingFlags.Static Or BindingFlags.NonPublic).Invoke(Nothing, {"COM9"}))
                t.GetField("read_timeout", bf).SetValue(st, 2000)
                t.GetField("write_timeout", bf).SetValue(st, 2000)
                GetType(SerialPort).GetField("stream", bf).SetValue(sp, st)
                GetType(SerialPort).GetField("is_open", bf).SetValue(sp, True)
            End If
            Using peer As New FileStream(Path.Combine(dir, "peer"), FileMode.Open)
                ' STX1 and ETX1 are set before bytes 2 and 3 frame the data; the expected RcvData
                ' shows the leading 2 dropped and the trailing 3 kept.
                io.STX1 = "2" : io.ETX1 = "3"
                peer.Write({2, 66, 67, 3}, 0, 4)
                peer.Flush()
                ' The 100 ms pause lets the bytes reach the pty before the handler is fired by
                ' hand.
                Threading.Thread.Sleep(100)
                ' SerialDataReceivedEventArgs is built through Activator with non-public binding,
                ' since no public constructor is used.
                Dim args = Activator.CreateInstance(GetType(SerialDataReceivedEventArgs), bf, Nothing, {SerialData.Chars}, Nothing)
                GetType(SerialPort).GetMethod("OnDataReceived", bf, Nothing, {GetType(SerialDataReceivedEventArgs)}, Nothing).Invoke(sp, {args})
                Assert.Equal("BC" & Chr(3), io.RcvData)

                Assert.True(io.SendMes("A1"))
                Dim buf(1) As Byte
                ' buf holds exactly two bytes, the length of A1.
                peer.Read(buf, 0, 2)
                Assert.Equal("A1", Text.Encoding.ASCII.GetString(buf))
            End Using
            sp.Close()
        Finally
            ' The Finally block restores the working folder and kills socat even when an assert
            ' fails.
            Environment.CurrentDirectory = cwd
            socat.Kill()
        End Try
    End Sub

    '作業内容に ' があっても登録でき、更新の確認で「いいえ」なら登録完了と言わない
    <Fact>
    Public Sub GaichuNippo_RegistersQuotedName_CancelledUpdateIsNotReportedDone()
        Dim frm = OpenGaichuNippo()
        frm.txtNAME.Text = "O'Neil 配管" : frm.txtKINGAKU.Text = "5000"
        Shown.Clear()
        CallPrivate(frm, "btnADD_Click")
        Dim dt As DataTable = Nothing
        Exec("SELECT GNIPPO WHERE KENMEIID='G10'", dt)
        Assert.Equal({"O'Neil 配管"}, dt.Rows.Cast(Of DataRow).Select(Function(r) r("NAMAE").ToString))
        Assert.Contains("データ登録完了です。", Shown)

        ' Pointing lblAUTONO at the saved row and ticking chkUPDATE makes the next btnADD_Click an
        ' update, whose confirmation is answered No.
        frm.lblAUTONO.Text = dt.Rows(0)("AUTONO").ToString : frm.chkUPDATE.Checked = True
        Shown.Clear()
        Answer = DialogResult.No
        CallPrivate(frm, "btnADD_Click")
        Answer = DialogResult.OK
        Assert.DoesNotContain("データ登録完了です。", Shown)
        ' The G10 rows are deleted so later tests on that project start with no GNIPPO rows.
        Exec("DELETE GNIPPO WHERE KENMEIID='G10'")
        frm.Close()
    End Sub

    '件名 ID を入れ直して Enter：分類の一覧はその件名の見積りから
    <Fact>
    Public Sub GaichuNippo_EnteredProjectLoadsItsCategories()
        StartServer()
        ' The delete makes the KENMEIM insert repeatable when the shared server already holds G12
        ' from an earlier test in this process.
        Exec("DELETE KENMEIM WHERE IID='G12'")
        Exec("INSERT KENMEIM (IID,EDA,NAMAE) VALUES ('G12','01','別件名')")
        GetMainDT("G12", "01")
        ' The KOUJI row K1 is saved before the MITUMORI row that refers to it through KID;
        ' SetMainData must return OK for each.
        Dim k As New MainData(AddMode.KOUJI, "G12", "01")
        k.ZID = "K1" : k.NAMAE = "基礎工事" : k.KINGAKU = "3000" : k.TMPNO = "C"
        Assert.Equal("OK", SetMainData(k, ""))
        Dim m As New MainData(AddMode.MITUMORI, "G12", "01")
        m.KID = "K1" : m.ZID = "Z1" : m.BUNRUICD = "0101" : m.ROOTNO = "01" : m.HOJOMODE = "M"
        m.NAMAE = "PIPE-A" : m.SURYO = "2" : m.TANI = "m" : m.TANKA = "1500" : m.VIEWNO = "1" : m.ROWNO = "1" : m.SURYOR = "1" : m.URINER = "1"
        Assert.Equal("OK", SetMainData(m, ""))
        Exec("SELECT BUNRUI WHERE AUTONO>0", _dtBUNRUI)
        Dim frm = OpenGaichuNippo()
        frm.txtKenmeiID.Text = "G12"
        PressEnter(frm.txtKenmeiID)
        Assert.Contains(frm.cmbBUNRUI.Items.Cast(Of Object), Function(o) o.ToString.StartsWith("01:"))
        frm.Close()
    End Sub

End Class
