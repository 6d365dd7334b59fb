Imports System.Drawing.Printing
Imports System.Reflection
Imports eGyomuSys
Imports ValreRen.PTSClass

''' <summary>
''' 印刷メニュー（frmPrtDialog）：エクスポート、明細の印刷プレビュー、項目番号の書式。
''' </summary>
Public Class ExportPrintTests

    ''' <summary>
    ''' 工事項目 1 件と見積り明細 1 行を、プログラムと同じ SetMainData で MITU_id-01 に書き、
    ''' 簡易プレビュー（frmMITUMORI2）と同じ作り方のデータで印刷メニューを開く。
    ''' </summary>
    Private Function OpenDialog(ByVal id As String) As frmPrtDialog
        ' Start the server and load company row 001 into _dtJISHA before the dialog is built.
        ' PrintDialog_UnreadCompanyTable_OpensWithDefaults shows that the dialog's Load falls back
        ' to its defaults when this table cannot be read.
        StartServer()
        Exec("SELECT JISHAM WHERE IID='001'", _dtJISHA)
        GetMainDT(id, "01")
        Dim k As New MainData(AddMode.KOUJI, id, "01")
        ' The work item K1 totals 3000, which matches its one detail row: 2 × 1500. TMPNO "C"
        ' keeps it an ordinary item, unlike the "BETU" items the later tests add.
        k.ZID = "K1" : k.NAMAE = "基礎工事" : k.KINGAKU = "3000" : k.TMPNO = "C"
        Assert.Equal("OK", SetMainData(k, ""))
        Dim m As New MainData(AddMode.MITUMORI, id, "01")
        ' The detail row is tied to the work item by KID, which equals the item's ZID "K1".
        m.KID = "K1" : m.ZID = "Z1" : m.BUNRUICD = "0101" : m.ROOTNO = "01" : m.HOJOMODE = "M"
        m.NAMAE = "PIPE-A" : m.KIKAKU = "20A" : m.SURYO = "2" : m.TANI = "m" : m.TANKA = "1500"
        m.VIEWNO = "1" : m.ROWNO = "1" : m.SURYOR = "1" : m.URINER = "1"
        Assert.Equal("OK", SetMainData(m, ""))

        ' Both of the dialog's input tables are built from the same dtMain. dtMain is read after
        ' both writes, so it holds the item and the detail row just added.
        Dim frm As New frmPrtDialog
        frm.KENMEIID = id : frm.EDA = "01" : frm.KENMEINAME = "Test" & id
        Dim dtMain = GetMainDT(id, "01")
        frm.dtKoujiKoumoku = BindKK(dtMain, id, "01", Nothing, Nothing, HOJOMODE.MOTONE, MARUMEKETA.S1, MARUMEKETA.S1)
        frm.dtShosai = GetMainData(AddMode.MITUMORI, id, "01", dtMain)
        'テストでは StartupPath がテストホストのフォルダーなので、出荷するレイアウトファイル（テストの出力フォルダーにある）を指す
        For Each n In {"ExcelRC_File:excel_KK.txt", "File_M_T:MITSUT.txt"}
            ' Each entry is "field:file". Splitting on ':' gives the private field name and the
            ' layout file name. Reflection then writes the file's full path under the test output
            ' folder into that field.
            GetType(frmPrtDialog).GetField(n.Split(":"c)(0), BindingFlags.Instance Or BindingFlags.NonPublic) _
                .SetValue(frm, Path.Combine(AppDomain.CurrentDomain.BaseDirectory, n.Split(":"c)(1)))
        Next
        Return frm
    End Function

    '保存ダイアログ：ファイル名の欄に保存先（拡張子はダイアログのまま）を入れて「Save」を押すタイマー
    Private Function SaveDialogTimer(ByVal frm As frmPrtDialog, ByVal SaveTo As String) As System.Windows.Forms.Timer
        ' PerformClick blocks while the modal save dialog is open. This timer therefore polls
        ' every 50 ms from the message loop and finds the dialog by its type name "DialogForm".
        Dim t As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                   If f.GetType().Name = "DialogForm" Then
                                       ' The file-name combo box is found because its text equals
                                       ' the dialog's current FileName. The extension already in
                                       ' the box is kept, so one timer serves both the .csv and
                                       ' the .xls save. For example, "…\export" becomes
                                       ' "…\export.csv".
                                       Dim cb = f.Controls.OfType(Of ComboBox)().First(Function(c) c.Text = frm.SaveFileDialog1.FileName)
                                       cb.Text = SaveTo & Path.GetExtension(cb.Text)
                                       f.Controls.OfType(Of Button)().First(Function(b) b.Text = "Save").PerformClick()
                                   End If
                               Next
                           End Sub
        ' The timer keeps running until the caller stops it, so it can answer more than one save
        ' dialog.
        t.Start()
        Return t
    End Function

    <Fact>
    Public Sub Export_WritesEstimateToCsvAndExcel()
        Dim frm = OpenDialog("E7X")
        _Run_mode = RunMode.FULL   '試用版ではエクスポートが押せない：テストだけがその後ろから始める
        frm.Show()
        Dim SaveTo = Path.Combine(DataDir, "export")
        Dim t = SaveDialogTimer(frm, SaveTo)

        ' The CSV export runs first. The same running timer also answers the Excel save dialog
        ' further down.
        frm.rbCSV.Checked = True
        frm.Button1.PerformClick()
        Dim csv = File.ReadAllText(SaveTo & ".csv", Text.Encoding.Default)
        Assert.Contains(",No.(E7X-01)", csv)
        ' Quantity 2 appears as "2.0" and unit price 1500 as "1,500.0", each with one decimal
        ' place. The amount 3000 appears as "3,000". Fields holding a thousands separator are
        ' wrapped in quotes.
        Assert.Contains("PIPE-A,20A,""2.0"",""1,500.0"",""3,000"",", csv)

        frm.rbEXCEL.Checked = True
        frm.Button1.PerformClick()
        t.Stop()
        ' The .xls output is read back as plain tab-separated lines. The detail line starts with
        ' an empty cell, and the name and spec are joined by a space in one cell.
        Dim xls = File.ReadAllLines(SaveTo & ".xls")
        Assert.Contains("明細", xls)
        Assert.Contains(String.Join(vbTab, "", "PIPE-A 20A", "2.0", "m", "1,500.0", "3,000"), xls)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub Csv_EmptyCoverTotal_LastBetuItem_DetailTextWithCommaAndBreak()
        '表紙の金額が空、最後の工事項目が別紙扱いで、その明細の名称に , と改行の印 <> がある
        Dim frm = OpenDialog("E7C")
        ' K2 is added after OpenDialog has filled the form, so the form's item and detail tables
        ' are rebuilt below to include it.
        Dim k As New MainData(AddMode.KOUJI, "E7C", "01")
        k.ZID = "K2" : k.NAMAE = "項目2" : k.KINGAKU = "3000" : k.TMPNO = "BETU"
        Assert.Equal("OK", SetMainData(k, ""))
        Dim m As New MainData(AddMode.MITUMORI, "E7C", "01")
        m.KID = "K2" : m.ZID = "Z2" : m.BUNRUICD = "0101" : m.ROOTNO = "01" : m.HOJOMODE = "M"
        m.NAMAE = "PIPE, 25A<>継手" : m.SURYO = "2" : m.TANI = "m" : m.TANKA = "1500"
        m.VIEWNO = "1" : m.ROWNO = "2" : m.SURYOR = "1" : m.URINER = "1"
        Assert.Equal("OK", SetMainData(m, ""))
        Dim dtMain = GetMainDT("E7C", "01")
        frm.dtKoujiKoumoku = BindKK(dtMain, "E7C", "01", Nothing, Nothing, HOJOMODE.MOTONE, MARUMEKETA.S1, MARUMEKETA.S1)
        frm.dtShosai = GetMainData(AddMode.MITUMORI, "E7C", "01", dtMain)
        ' The cover table has these columns and one added row whose cells are all empty. This
        ' makes the cover total (KINGAKU) blank.
        Dim hs As New DataTable
        For Each c In {"KENMEIJUSHO", "KBIKOU1", "TSAKI", "AITETANTO", "NEBIKI", "KINGAKU", "MDATE", "YUKOKGN", "TANKAKETA", "SURYOKETA"}
            hs.Columns.Add(c)
        Next
        hs.Rows.Add()
        frm.dtHYOUSHI = hs
        _Run_mode = RunMode.FULL
        frm.Show()
        frm.CHKKOUJI.Checked = True : frm.CHKSHOSAI.Checked = True : frm.rbCSV.Checked = True
        Dim SaveTo = Path.Combine(DataDir, "exportC")
        Dim t = SaveDialogTimer(frm, SaveTo)
        frm.Button1.PerformClick()
        t.Stop()
        Dim csv = File.ReadAllText(SaveTo & ".csv", Text.Encoding.Default)
        ' With the cover total blank, the BETU line carries "0" in the amount column.
        Assert.Contains("別紙内訳書通り,,,""0""", csv)
        ' The total is 3,000, not 6,000. The BETU item K2 appears only in parentheses on its own
        ' line, checked further down.
        Assert.Contains("合計,,1,式,""3,000""", csv)
        ' The comma in the name forces quoting, and the "<>" marker is written as a CRLF inside
        ' the quoted field.
        Assert.Contains("""PIPE, 25A" & vbCrLf & "継手"",,""2.0""", csv)
        Assert.Contains("項目2,合 計(別紙扱い),""( 3,000 )""", csv)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub PrintDialog_UnreadCompanyTable_OpensWithDefaults()
        Dim frm = OpenDialog("E7J")
        '起動時に自社の表が読めなかった（列の無い表）
        Dim keep = _dtJISHA
        ' A DataTable with no columns, as when the company table could not be read at startup.
        _dtJISHA = New DataTable
        ' Cleared so that the assertion sees only the messages raised during this Show.
        Shown.Clear()
        'Mono は Load から出た例外を ThreadException に回す
        Dim escaped As Exception = Nothing
        ' Any exception Load lets escape is captured here. The handler is removed and the real
        ' _dtJISHA restored in Finally, so later tests are not affected even when Show throws.
        Dim h As Threading.ThreadExceptionEventHandler = Sub(s, e) escaped = e.Exception
        AddHandler Application.ThreadException, h
        Try
            frm.Show()
        Finally
            RemoveHandler Application.ThreadException, h
            _dtJISHA = keep
        End Try
        ' Load must absorb the failure itself, raise exactly that one message, and fall back to
        ' defaults. rbLastKadd being checked is one of those defaults.
        Assert.Null(escaped)
        Assert.Equal({"印刷設定読み込みエラーです。初期状態に戻します。"}, Shown)
        Assert.True(frm.rbLastKadd.Checked)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub DetailPreview_DrawsFromLayoutFile()
        Dim frm = OpenDialog("E7P")
        frm.Show()
        ' SetViewDT is run through reflection so that the page handler has view data to draw from.
        CallPrivate(frm, "SetViewDT")
        Shown.Clear()
        Dim ctl As New PreviewPrintController
        frm.PrintDocument3.PrinterSettings.PrinterName = PrinterName_HYOUSHI   '印刷プレビューと同じく保存したプリンター（未設定なら既定）
        ' PreviewPrintController renders pages in memory rather than on a printer. At least one
        ' page with no message shows that the layout file set in OpenDialog was read and drawn.
        frm.PrintDocument3.PrintController = ctl
        frm.PrintDocument3.Print()
        Assert.NotEmpty(ctl.GetPreviewPageInfo())
        Assert.Empty(Shown)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub GetNo_FollowsTheOpenDialog()
        ' No estimate data is written here; only the company row is loaded before the dialog is
        ' shown.
        StartServer()
        Exec("SELECT JISHAM WHERE IID='001'", _dtJISHA)
        Dim frm As New frmPrtDialog
        frm.Show()
        ' Index 1 selects the second numbering style in the dialog. GetNo then returns the Roman
        ' numeral "Ⅱ" for 2, which shows it reads the style from the dialog that is open.
        frm.cmbKKNo.SelectedIndex = 1
        Assert.Equal("Ⅱ", GetNo(2, 1))
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub ExcelSheets_TotalAfterLastBetuItem_PagesForSubtotals()
        '工事項目 K1〜K6（明細 1 行ずつ）と最後に別紙扱いの K7
        Dim frm = OpenDialog("E7M")
        ' The loop adds K2 to K7. K7 is BETU, and Exit For stops before its detail row, so K1 to
        ' K6 each have one detail row (ROWNO = n) and K7 has none.
        For n = 2 To 7
            Dim k As New MainData(AddMode.KOUJI, "E7M", "01")
            k.ZID = "K" & n : k.NAMAE = "項目" & n : k.KINGAKU = "3000" : k.TMPNO = If(n = 7, "BETU", "C")
            Assert.Equal("OK", SetMainData(k, ""))
            If n = 7 Then Exit For
            Dim m As New MainData(AddMode.MITUMORI, "E7M", "01")
            m.KID = "K" & n : m.ZID = "Z1" : m.BUNRUICD = "0101" : m.ROOTNO = "01" : m.HOJOMODE = "M"
            m.NAMAE = "PIPE-A" : m.KIKAKU = "20A" : m.SURYO = "2" : m.TANI = "m" : m.TANKA = "1500"
            m.VIEWNO = "1" : m.ROWNO = CStr(n) : m.SURYOR = "1" : m.URINER = "1"
            Assert.Equal("OK", SetMainData(m, ""))
        Next
        Dim dtMain = GetMainDT("E7M", "01")
        frm.dtKoujiKoumoku = BindKK(dtMain, "E7M", "01", Nothing, Nothing, HOJOMODE.MOTONE, MARUMEKETA.S1, MARUMEKETA.S1)
        frm.dtShosai = GetMainData(AddMode.MITUMORI, "E7M", "01", dtMain)
        frm.Show()
        CallPrivate(frm, "SetViewDT")
        frm.OpenExcel()
        ' _ExcelApp is private, so it is read by reflection. The calls on xl below are late-bound.
        Dim xl = GetType(frmPrtDialog).GetField("_ExcelApp", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(frm)
        '工事項目内訳：項目は 3〜8 行、総合計はその 2 行下
        CallPrivate(frm, "Koumoku")
        ' K1 to K6 fill rows 3 to 8. The total sits at row 11, two rows below the BETU item K7
        ' rather than two below row 8.
        Assert.Equal("合    　 計", xl.ActiveSheet.Cells(11, 2).Value)
        '明細：項目・明細・小計で 1 ページの 20 行を超えるので、2 ページ目の枠と番号がある
        xl.ActiveWorkbook.Worksheets.Add()
        CallPrivate(frm, "meisai")
        ' Six items, each with a heading, one detail row and a subtotal, run past 20 rows. A
        ' second page frame is therefore drawn, with its number carrying the "__2" suffix at row
        ' 27, column 6.
        Assert.Equal("No.(E7M-01__2)", xl.ActiveSheet.Cells(27, 6).Value)
        ' Excel is closed before the form is disposed.
        frm.CloseExcel()
        frm.Dispose()
    End Sub

End Class
