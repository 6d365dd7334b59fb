' Holds the application-wide state that the forms share: permission and mode flags, settings read
' through PTS at startup, and DataTable caches for master items and other lookup tables. Every
' data request goes through QueryDTData. It reshapes a SQL-like string into a line-feed message,
' hands it to Form1.MainThread1_dtReceive and takes a status row out of the reply. The master,
' name and unit helpers build on QueryDTData and keep their results in module tables, so later
' lookups can skip the server. pubNew points PTS logging at the caller's form, text box and daily
' log file, so it belongs before queries whose failures get logged. The remaining routines draw
' text on print pages and turn tab-separated files into DataTables.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.IO
Imports System.Drawing.Printing
Imports System.Text
Imports ValreRen
Partial Module pubModule
    Public _pub_DATA_KENGEN As Boolean = False
    Public _pub_MASTER_KENGEN As Boolean = False

    Public _isReboot As Boolean = False
    Public _NoInterNet As Boolean = False
    Public pubUSEROK As Boolean
    Private LocalPORT As Integer = 0
    ''' <summary>
    ''' PTS is created here, above every initializer that calls GetPARAM or SetteiURL; placed lower,
    ''' it would still be Nothing when those initializers run.
    ''' </summary>
    Public PTS As PTSClass = New PTSClass()
    Private myForm As Form
    Public _PGNAME As String = ""
    Public _PGID As String = "esys"
    Public _KanriSha As String = ""
    Public _FreeUserID As String = "demouser"
    Public _FreeUserPASS As String = "<FREE_USER_PASSWORD>"
    Public _Run_mode As RunMode = RunMode.TEST
    ''' <summary>
    ''' Resolved once at module start; a USERCHECK entry in the settings' URL group overrides the
    ''' built-in address, and USERCHECKDT works the same way on the next line.
    ''' </summary>
    Public _UserCheckURL As String = SetteiURL("USERCHECK", "http://www.vendor.example/esys/usercheck.aspx")
    Public _UserCheckDTURL As String = SetteiURL("USERCHECKDT", "http://www.vendor.example/esys/usercheckdt.aspx")
    Public _NEBIKISTRING As String = "▲"

    Public _sMode As sMode
    Public _SagyoKenmeiID As String = ""
    Public _SagyoKenmei As String = ""
    Public _SagyoKenmeiEDA As String = ""

    Public _Bunrui_DB As String = "BUNRUI"
    Public _Master_DB As String = "ZMASTER"
    Public _Word_DB As String = "WORDMASTER"
    Public _HOJO_DB As String = "HOJOTBL"

    Private Const Header As String = " ＜見積り金額："
    Private Const Footer As String = "＞"

    Public _dtRoumu As New DataTable
    Public _TANTOCD As String = ""
    ''' <summary>
    ''' These initializers call PTS, so they rely on PTS being declared above them; module fields
    ''' initialize in source order. An empty HYOUSHI falls back to the default printer: under Mono a
    ''' printer setting with an empty name is invalid, and the print preview throws on its margins.
    ''' </summary>
    Public PrinterName_HYOUSHI As String = If(PTS.GetPARAM("PRINTER", "HYOUSHI", "") <> "", PTS.GetPARAM("PRINTER", "HYOUSHI", ""), New System.Drawing.Printing.PrinterSettings().PrinterName)
    ''' <summary>
    ''' Unlike HYOUSHI, these three keep an empty string when no printer is configured.
    ''' </summary>
    Public PrinterName_KOUMOKU As String = PTS.GetPARAM("PRINTER", "KOUMOKU", "")
    Public PrinterName_SHOSAI As String = PTS.GetPARAM("PRINTER", "SHOSAI", "")
    Public PrinterName_SHUKKIN As String = PTS.GetPARAM("PRINTER", "SHUKKIN", "")
    Public _Kenmei_lock As Boolean = False
    Public Const _DBMODE As String = ""   '会社にインストールするときは、""にすること！！

    Public pubDTMitu As New DataTable
    Public pubDTKouji As New DataTable
    Public pubDTGaichu As New DataTable
    Public pubDTHyoushi As New DataTable

    Public _dtSHAIN As New DataTable
    Public _dtTSAKIM As New DataTable
    Public _dtTANNI As New DataTable
    Public _dtBUNRUI As New DataTable
    Public _dtJISHA As New DataTable

    '作業ディレクトリパスの取得
    Public AppPath As String = Application.StartupPath

    ''' <summary>
    ''' Evaluated once at module initialization, so a session running past midnight keeps the date
    ''' and log file names of the day it started; the yyMMdd stamp gives one log file per day.
    ''' </summary>
    Public strToday As String = Now().ToString("yyyyMMdd")
    Public LogFile As String = AppPath & "\log\log_" & Now().ToString("yyMMdd") & ".txt"
    Public LogFileTcp As String = AppPath & "\log\log_tcp_" & Now().ToString("yyMMdd") & ".txt"
    Public SetteiFile As String = AppPath & "\Settei.xml"
    Public SUSER As String
    Public Const DATAKUGIRI As Integer = 7      'データデータの句切り文字ASCII
    Public Const GYOKUGIRI1 As Integer = 8      '改行の句切り文字ASCII
    Public Const GYOKUGIRI2 As Integer = 0      'データ終了の句切り文字ASCII
    Public Const GYOKUGIRI3 As Integer = 3
    Public Const GYOKUGIRI4 As Integer = 2
    Public Const SENDKUGIRI As String = vbLf
    Public Const SEND_ETX As String = vbLf & "0" & vbLf & "0" & vbLf

    ''' <summary>
    ''' Cache shared by GetMasterDATA_ID and GetMasterDATA; it starts with no columns and adopts the
    ''' server's schema from the first reply loaded into it.
    ''' </summary>
    Public _dtMASTER As DataTable = New DataTable
    Public _dtHOJO As DataTable = New DataTable

    Public Function GetMasterDATA_ID(ByVal IID As String) As DataTable
        Dim strWF1 As String = ""
        Dim i As Integer
        Dim strMes As String = ""
        Dim WRDS() As DataRow
        Dim dt As New DataTable
        Dim WRDR As DataRow

        If _dtMASTER.Columns.Count > 0 Then
            ' Cached rows for the IID are used as they are; the server is asked only when the
            ' cache has no schema yet or no row for this IID, so an IID already cached is never
            ' refetched here.
            WRDS = _dtMASTER.Select("IID='" & IID.Replace("'", "''") & "'", "MID")
        Else
            WRDS = Nothing
        End If

        If WRDS Is Nothing OrElse WRDS.Length = 0 Then
            strWF1 = "SELECT " & _Master_DB & " WHERE IID='" & IID.Replace("'", "''") & "'"
            dt = QueryDTData(strWF1, strMes)

            For i = 0 To dt.Rows.Count - 1
                ' The cache takes the reply's columns only on the first row and only while it has
                ' none; an empty reply leaves the cache as it was and the result empty.
                If i = 0 And _dtMASTER.Columns.Count = 0 Then
                    _dtMASTER = dt.Clone
                End If
                ' LoadDataRow with True marks each loaded row as unchanged, the same as after
                ' AcceptChanges.
                _dtMASTER.LoadDataRow(dt.Rows(i).ItemArray, True)
            Next

            If _dtMASTER.Columns.Count > 0 Then
                WRDS = _dtMASTER.Select("IID='" & IID.Replace("'", "''") & "'", "MID")
            Else
                WRDS = Nothing
            End If
        End If

        ' The answer is a new seven-column string table copied from the cache rows sorted by MID,
        ' so callers never hold cache rows; with no match it comes back empty but still has its
        ' columns.
        dt = New DataTable()
        dt.Columns.Add("MID")
        dt.Columns.Add("NAMAE")
        dt.Columns.Add("KIKAKU")
        dt.Columns.Add("TANI")
        dt.Columns.Add("TANKA")
        dt.Columns.Add("ROOTNO")
        dt.Columns.Add("IID")
        dt.Rows.Clear()

        If WRDS Is Nothing Then
            Return dt
        End If
        For i = 0 To WRDS.Length - 1
            WRDR = dt.NewRow
            WRDR(0) = WRDS(i).Item("MID").ToString
            WRDR(1) = WRDS(i).Item("NAMAE").ToString
            WRDR(2) = WRDS(i).Item("KIKAKU").ToString
            WRDR(3) = WRDS(i).Item("TANI").ToString
            WRDR(4) = WRDS(i).Item("TANKA").ToString
            WRDR(5) = WRDS(i).Item("ROOTNO").ToString
            WRDR(6) = WRDS(i).Item("IID").ToString
            dt.Rows.Add(WRDR)
        Next

        Return dt
    End Function
    ''' <summary>
    ''' Unlike GetMasterDATA_ID, this always asks the server for the ROOTNO and BUNRUICD pair and
    ''' merges the reply into _dtMASTER before answering from the cache.
    ''' </summary>
    Public Function GetMasterDATA(ByVal BUNRUICD As String, ByVal ROOTNO As String, Optional ByVal isRefre As Boolean = False) As DataTable
        Dim strWF1 As String = ""
        Dim i As Integer
        Dim strMes As String = ""
        Dim WRDS() As DataRow
        Dim dt As New DataTable
        Dim WRDR As DataRow
        Dim wds2() As DataRow
        strWF1 = "SELECT " & _Master_DB & " WHERE ROOTNO='" & ROOTNO.Replace("'", "''") & "' AND BUNRUICD='" & BUNRUICD.Replace("'", "''") & "' ORDER BY MID"
        ' strMes becomes OK only when the reply carried a status row with that text; the refresh
        ' purge below depends on it.
        dt = QueryDTData(strWF1, strMes)
        ' A successful refresh first drops cached rows for this ROOTNO and BUNRUICD, so rows deleted
        ' on the server leave the cache. Without it, only returned rows are replaced.
        If isRefre AndAlso strMes = "OK" Then
            If _dtMASTER IsNot Nothing AndAlso _dtMASTER.Rows.Count > 0 Then
                wds2 = _dtMASTER.Select("ROOTNO='" & ROOTNO.Replace("'", "''") & "' AND BUNRUICD='" & BUNRUICD.Replace("'", "''") & "'")
                For i = 0 To wds2.Length - 1
                    _dtMASTER.Rows.Remove(wds2(i))
                Next
            End If
        End If

        For i = 0 To dt.Rows.Count - 1
            If _dtMASTER.Rows.Count > 0 Then
                ' Matches on AUTONO, which is put into the filter unquoted, so it must be numeric
                ' text; a cached row with the same AUTONO is replaced by the fresh one. When the
                ' cache is empty, it is first replaced by an empty copy of the reply's schema.
                wds2 = _dtMASTER.Select("AUTONO=" & dt.Rows(i).Item("AUTONO").ToString)
                If wds2.Length > 0 Then _dtMASTER.Rows.Remove(wds2(0))
            Else
                _dtMASTER = dt.Clone
            End If
            _dtMASTER.ImportRow(dt.Rows(i))
        Next


        ' If the query failed or returned nothing, the answer still comes from whatever the cache
        ' already held for the pair.
        WRDS = Nothing
        If _dtMASTER.Rows.Count > 0 Then
            WRDS = _dtMASTER.Select("ROOTNO='" & ROOTNO.Replace("'", "''") & "' AND BUNRUICD='" & BUNRUICD.Replace("'", "''") & "'", "MID")
        End If

        dt = New DataTable()
        dt.Columns.Add("MID")
        dt.Columns.Add("NAMAE")
        dt.Columns.Add("KIKAKU")
        dt.Columns.Add("TANI")
        dt.Columns.Add("TANKA")
        dt.Columns.Add("ROOTNO")
        dt.Columns.Add("IID")
        dt.Rows.Clear()

        If WRDS Is Nothing Then
            Return dt
        End If
        For i = 0 To WRDS.Length - 1
            WRDR = dt.NewRow
            WRDR(0) = WRDS(i).Item("MID").ToString
            WRDR(1) = WRDS(i).Item("NAMAE").ToString
            WRDR(2) = WRDS(i).Item("KIKAKU").ToString
            WRDR(3) = WRDS(i).Item("TANI").ToString
            WRDR(4) = WRDS(i).Item("TANKA").ToString
            WRDR(5) = WRDS(i).Item("ROOTNO").ToString
            WRDR(6) = WRDS(i).Item("IID").ToString
            dt.Rows.Add(WRDR)
        Next

        Return dt
    End Function
    ''' <summary>
    ''' Settei.xml の URL グループに設定があればその URL、無ければ既定の URL を返す。
    ''' </summary>
    Public Function SetteiURL(ByVal KO As String, ByVal DefaultURL As String) As String
        Dim strURL As String = PTS.GetPARAM("URL", KO)
        If strURL = "" Then Return DefaultURL
        Return strURL
    End Function
    Public Sub FrmClosing()
        'サーバーとの接続を閉じる
        Form1.Disconnect()
    End Sub
    ''' <summary>
    ''' Returns OK when the HELLO request comes back with at least one row and NG otherwise,
    ''' including when the request throws, since QueryDTData then returns an empty table.
    ''' </summary>
    Public Function pubNew(ByVal frm As Form, ByVal txtMes As TextBox) As String
        Dim dtSend As DataTable

        dtSend = New DataTable("SEND")
        dtSend.Columns.Clear()
        dtSend.Clear()
        dtSend.Columns.Add("MES")

        PTS.textBoxLog = txtMes
        PTS.LogFileName = LogFile
        PTS.frm = frm
        myFrm = frm
        Dim strMes As String = ""
        Dim dtW3 As New DataTable

        strMes = ""
        dtW3 = New DataTable
        dtW3 = QueryDTData("HELLO", strMes)

        If dtW3.Rows.Count > 0 Then
            Return "OK"
        Else
            Return "NG"
        End If

    End Function

    Public WriteOnly Property myFrm() As Form
        Set(ByVal value As Form)
            myForm = value
        End Set
    End Property
    ''' <summary>
    ''' The caller's errMes is read and overwritten; it carries the server's status text or the
    ''' exception text out of the call.
    ''' </summary>
    Public Function QueryDTData(ByVal strSql As String, ByRef errMes As String) As DataTable
        Dim strWORKS() As String = Split(strSql, " ", 3)
        Dim strW1 As String = ""
        Dim i As Integer
        Dim dtSend As DataTable
        Dim drSend As DataRow
        Dim dt As New DataTable

        For i = 0 To strWORKS.Length - 1
            strW1 = strW1 & strWORKS(i).Trim & vbLf
        Next
        ' The command, table and rest were split at the first two spaces and joined by line feeds;
        ' WHERE and ORDER BY then become line breaks and doubled feeds collapse. Example: SELECT
        ' ZMASTER WHERE ROOTNO='1' ORDER BY MID becomes SELECT, ZMASTER, ROOTNO='1' and MID, each
        ' followed by a line feed.
        strW1 = strW1.Replace("WHERE ", vbLf)
        strW1 = strW1.Replace(" ORDER BY ", vbLf)
        strW1 = strW1.Replace(vbLf & vbLf, vbLf)

        dtSend = New DataTable("SEND")
        dtSend.Columns.Clear()
        dtSend.Clear()
        dtSend.Columns.Add("MES")
        drSend = dtSend.NewRow
        drSend("MES") = strW1
        dtSend.Rows.Add(drSend)

        Try
            Dim ret As String = ""

            dt = Form1.MainThread1_dtReceive(dtSend)
            If dt.Rows.Count > 0 Then
                ' The first row with a non-empty SYSMES is the status: its text goes to errMes and
                ' the row is dropped, so callers see only data. Without one, a SELECT clears
                ' errMes while other commands leave the caller's value, and an empty reply changes
                ' nothing.
                Dim wDr() As DataRow = dt.Select("SYSMES<>''")
                If wDr.Length > 0 Then
                    errMes = wDr(0)("SYSMES").ToString
                    dt.Rows.Remove(wDr(0))
                Else
                    If strWORKS(0) = "SELECT" Then
                        errMes = ""
                    End If
                End If
            End If
        Catch ex As Exception
            ' Any failure lands here, including a Nothing reply hitting dt.Rows; errMes gets the
            ' exception text, with NG: in front when the incoming errMes contains sysmes in any
            ' case, and is saved to the PTS log.
            If errMes.ToLower.IndexOf("sysmes") > -1 Then
                errMes = "NG:" & ex.ToString
            Else
                errMes = ex.ToString
            End If

            PTS.SaveLog(errMes)
        End Try
        ' Callers always receive a table, never Nothing.
        If dt Is Nothing Then
            dt = New DataTable
        End If
        Return dt
    End Function

    Public Function convTAB(ByVal strData As String) As String
        Dim strW As String = ""
        ' Each tab becomes exactly four spaces, whatever its column position.
        strW = strData.Replace(vbTab, "    ")
        Return strW
    End Function

    ''' <summary>
    ''' Compares only the text before the first colon on both sides, so item 01:A matches 01 or
    ''' 01:B; returns the first matching index, or -1 when none matches.
    ''' </summary>
    Public Function GetComboINdex(ByVal comboCTrl As ComboBox, ByVal strExprID As String) As Integer
        Dim i As Integer
        For i = 0 To comboCTrl.Items.Count - 1
            If comboCTrl.Items(i).ToString.Split(CChar(":")).GetValue(0) = strExprID.Split(CChar(":")).GetValue(0) Then Return i
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Only the exact string 1 counts as checked; 0, empty or any other text gives False.
    ''' </summary>
    Public Function GetChk(ByVal bol As String) As Boolean
        Dim bolW As Boolean = False
        If bol = "1" Then bolW = True
        Return bolW
    End Function

    ''' <summary>
    ''' Inverse of GetChk: True yields strData, or 1 when strData is empty, and False yields an
    ''' empty string.
    ''' </summary>
    Public Function GetChkStr(ByVal bol As Boolean, Optional ByVal strData As String = "") As String
        Dim strW As String = ""
        If bol Then
            If strData <> "" Then
                strW = strData
            Else
                strW = "1"
            End If
        End If

        Return strW
    End Function


    ''' <summary>
    ''' pointX is applied as the vertical line alignment and pointY as the horizontal alignment; a
    ''' Nothing string draws nothing and returns before any drawing object is made.
    ''' </summary>
    Public Sub PrintString(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal str As String, ByVal pointX As StringAlignment, ByVal pointY As StringAlignment, ByVal x As Integer, ByVal y As Integer, ByVal Px As Integer, ByVal Py As Integer, ByVal FontSize As Integer, Optional ByVal FontType As FontStyle = FontStyle.Regular, Optional ByVal isWARI As Boolean = False, Optional ByVal FontName As String = "ＭＳ Ｐ明朝")
        Dim rectangleTest As RectangleF = New System.Drawing.RectangleF(x, y, Px, Py)

        If str Is Nothing Then Exit Sub
        Dim stringFormatTest As StringFormat = New System.Drawing.StringFormat()
        Dim blackBrushTest As SolidBrush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        Dim FontTest As New System.Drawing.Font(FontName, FontSize, FontType)
        stringFormatTest.LineAlignment = pointX
        stringFormatTest.Alignment = pointY

        ' Spreads the characters evenly over the box: each one starts one slot further right and
        ' its box shrinks by a slot. Example: four characters in Px=100 give wX=25, with boxes at
        ' x, x+25, x+50 and x+75 that are 100, 75, 50 and 25 wide.
        If isWARI Then
            Dim ch() As Char = str.ToCharArray
            Dim wX As Single = CSng(Px / ch.Length)
            Dim i As Integer
            For i = 0 To ch.Length - 1
                rectangleTest = New System.Drawing.RectangleF(x + (i * wX), y, Px - (i * wX), Py)
                e.Graphics.DrawString(ch(i).ToString, FontTest, blackBrushTest, rectangleTest, stringFormatTest)
            Next
        Else
            e.Graphics.DrawString(str, FontTest, blackBrushTest, rectangleTest,
                    stringFormatTest)
        End If

        ' オブジェクト開放
        FontTest.Dispose()
        blackBrushTest.Dispose()

    End Sub
    ''' <summary>
    ''' Draws a fixed bold 60-point sample banner in a 1200 by 500 box at (30, 400), centered
    ''' horizontally and aligned to the top.
    ''' </summary>
    Public Sub samplePrt(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim rectangleTest As RectangleF
        rectangleTest = New System.Drawing.RectangleF(30, 400, 1200, 500)
        Dim stringFormatTest As StringFormat
        stringFormatTest = New System.Drawing.StringFormat()
        Dim blackBrushTest As SolidBrush
        blackBrushTest = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        '文字列
        Dim FontTest As System.Drawing.Font
        FontTest = New System.Drawing.Font("MS ゴシック", 60, System.Drawing.FontStyle.Bold)
        '垂直位置
        stringFormatTest.LineAlignment = StringAlignment.Near
        '水平位置
        stringFormatTest.Alignment = StringAlignment.Center
        e.Graphics.DrawString("！！サンプルです！！",
                FontTest, blackBrushTest, rectangleTest,
                    stringFormatTest)
        ' オブジェクト開放
        FontTest.Dispose()
        blackBrushTest.Dispose()

    End Sub

    ''' <summary>
    ''' Reads the lines in the system default encoding; a read failure is swallowed, so a missing
    ''' file yields a table with no columns and no rows.
    ''' </summary>
    Public Function LoadFile(ByVal FileName As String) As DataTable
        Dim strDATA As New ArrayList
        Dim reader As StreamReader = Nothing
        Dim line As String
        Dim i As Integer = 0

        Try
            reader = New StreamReader(FileName, System.Text.Encoding.Default)

            'データを行単位で読込む
            line = reader.ReadLine
            Do Until line Is Nothing
                strDATA.Add(line)
                line = reader.ReadLine()
            Loop
        Catch ex As Exception
        Finally
            If reader IsNot Nothing Then reader.Close()
        End Try
        Dim dtW As New DataTable
        If strDATA.Count > 0 Then

            dtW.Columns.Add("colMoji")
            dtW.Columns.Add("colPX")
            dtW.Columns.Add("colPY")
            dtW.Columns.Add("colX")
            dtW.Columns.Add("colY")
            dtW.Columns.Add("colW")
            dtW.Columns.Add("colH")
            dtW.Columns.Add("colFontSize")
            dtW.Columns.Add("colType")
            Dim j As Integer
            Dim str() As String
            For i = 0 To strDATA.Count - 1
                ' Each line becomes one row of nine text columns; empty or absent fields become -
                ' and fields past the ninth are ignored. Example: A, 10, empty, 5 gives colMoji A,
                ' colPX 10, colPY -, colX 5 and - for the rest.
                str = strDATA(i).split(ControlChars.Tab)
                Dim dr As DataRow = dtW.NewRow
                For j = 0 To dr.ItemArray.Length - 1
                    If j < str.Length Then
                        If str(j) <> "" Then
                            dr(j) = str(j)
                        Else
                            dr(j) = "-"
                        End If
                    Else
                        dr(j) = "-"
                    End If
                Next
                dtW.Rows.Add(dr)
            Next
        End If

        Return dtW
    End Function
    ''' <summary>
    ''' Each tab-separated line holds a MODE, an RC and any number of further values; every further
    ''' value becomes its own row that repeats the MODE and RC of its line.
    ''' </summary>
    Public Function LoadExcelRC(ByVal FileName As String) As DataTable
        Dim lst As New System.Collections.ArrayList
        Dim sr As StreamReader = Nothing
        Dim line As String = ""
        Dim MMM, RCRC As String
        Dim Cel As String()
        Dim dr As DataRow
        Dim rowIndex As Integer = 0
        Dim colIndex As Integer

        Try
            sr = New StreamReader(FileName, System.Text.Encoding.Default)

            line = sr.ReadLine()
            While Not line Is Nothing
                lst.Add(line)
                line = sr.ReadLine()
            End While
        Catch ex As Exception
        Finally
            If sr IsNot Nothing Then sr.Close()
        End Try

        Dim row As New DataTable
        If lst.Count > 0 Then
            row.Columns.Add("MODE")
            row.Columns.Add("RC")
            row.Columns.Add("CAL")
            For rowIndex = 0 To lst.Count - 1
                ' Every line needs at least two fields, or Cel(1) throws here. Example: M, R1C1,
                ' a, b gives the rows (M, R1C1, a) and (M, R1C1, b), and a line with only two
                ' fields adds no row.
                Cel = lst(rowIndex).split(ControlChars.Tab)
                MMM = Cel(0)
                RCRC = Cel(1)
                For colIndex = 2 To Cel.Length - 1
                    dr = row.NewRow
                    dr.Item("MODE") = MMM
                    dr.Item("RC") = RCRC
                    dr.Item("CAL") = Cel(colIndex)
                    row.Rows.Add(dr)
                Next
            Next

        End If
        Return row
    End Function
    ''' <summary>
    ''' Looks up only the part of IID before any colon, so 12:X finds IID 12; returns a not-fetched
    ''' message when _dtSHAIN is empty and an unregistered-ID message when no row matches.
    ''' </summary>
    Public Function getShainName(ByVal IID As String) As String
        Dim strW As String = "未登録ID"
        Dim WRDS() As DataRow

        If _dtSHAIN Is Nothing OrElse _dtSHAIN.Rows.Count = 0 Then
            strW = "データ未取得"
        Else
            WRDS = _dtSHAIN.Select("IID='" & CStr(IID.Split(CChar(":")).GetValue(0)).Replace("'", "''") & "'", "IID")
            If WRDS.Length > 0 Then strW = WRDS(0).Item("NAMAE").ToString
        End If

        Return strW
    End Function

    ''' <summary>
    ''' The same lookup against _dtTSAKIM, but it uses the whole IID and strips no colon suffix.
    ''' </summary>
    Public Function getTSAKINAME(ByVal IID As String) As String
        Dim strW As String = "未登録ID"
        Dim WRDS() As DataRow

        If _dtTSAKIM Is Nothing OrElse _dtTSAKIM.Rows.Count = 0 Then
            strW = "データ未取得"
        Else
            WRDS = _dtTSAKIM.Select("IID='" & IID.Replace("'", "''") & "'", "IID")
            If WRDS.Length > 0 Then strW = WRDS(0).Item("NAMAE").ToString
        End If

        Return strW
    End Function


    ''' <summary>
    ''' Queries the GROUP T rows of the word table into _dtTANNI only when that cache is empty or
    ''' isReload is set, then lists each NAMAE in the combo. If no rows come back, the combo keeps
    ''' its current items.
    ''' </summary>
    Public Sub Tanni_Bind(ByVal cmb As ComboBox, Optional ByVal isReload As Boolean = False)
        Dim strWF1 As String
        Dim strMes As String
        Dim i As Integer

        If _dtTANNI.Rows.Count = 0 Or isReload Then
            strWF1 = ""
            strMes = ""
            strWF1 = "SELECT " & _Word_DB & " WHERE GROUP='T' ORDER BY IID"
            _dtTANNI = QueryDTData(strWF1, strMes)
        End If
        If _dtTANNI.Rows.Count > 0 Then

            cmb.Items.Clear()
            For i = 0 To _dtTANNI.Rows.Count - 1
                cmb.Items.Add(_dtTANNI.Rows(i).Item("NAMAE").ToString)
            Next
        End If

    End Sub


End Module
