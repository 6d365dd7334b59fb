Imports eGyomuSys

''' <summary>
''' 名前を合わせた列挙値（MsgType・MARUMEKETA/MARUME・GETMODES）の上に立つ仕事の規則。
''' </summary>
Public Class RuleTests

    ''' <summary>
    ''' The test needs StartServer so the in-process data server is running and PTS points at it,
    ''' and OpenGridBind so the form's grid can bind to server data before the row is inserted and
    ''' the form is shown.
    ''' </summary>
    <Fact>
    Public Sub TsakiDelete_AsksYesNo_AndDeletesOnYes()
        StartServer()
        OpenGridBind(PTS)
        Exec("INSERT TSAKIM (IID,NAMAE,KANA) VALUES ('R01','削除商店','サクジョ')")
        Dim frm As New FrmTsakiM
        frm.Show()
        ' The seeded row is found by its second cell holding the inserted IID; First throws if the
        ' form did not load R01, so a load failure shows up here rather than as a wrong count
        ' later.
        Dim row As DataGridViewRow = frm.DataGridView1.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells(1).Value = "R01")
        Dim col As Integer = frm.DataGridView1.Columns("DEL").Index
        Dim dt As DataTable = Nothing

        ' Answer is read by the message-box timer in TestHelper, so it has to be set before the
        ' click that raises the confirmation; with No the row must still be there, one row back.
        Answer = DialogResult.No
        CallPrivate(frm, "DataGridView1_CellContentClick", frm.DataGridView1, New DataGridViewCellEventArgs(col, row.Index))
        ' Exec replaces dt through its ByRef parameter, so the same variable is reused for both
        ' checks.
        Exec("SELECT TSAKIM WHERE IID='R01'", dt)
        Assert.Equal(1, dt.Rows.Count)

        Answer = DialogResult.Yes
        CallPrivate(frm, "DataGridView1_CellContentClick", frm.DataGridView1, New DataGridViewCellEventArgs(col, row.Index))
        ' Answer goes back to OK straight after the Yes click so later boxes in this or other
        ' tests are not answered Yes.
        Answer = DialogResult.OK
        Exec("SELECT TSAKIM WHERE IID='R01'", dt)
        Assert.Equal(0, dt.Rows.Count)
        frm.Close()
    End Sub

    <Fact>
    Public Sub LabourCost_QuantityRoundedToThreeDecimals_TimesStandardRate()
        ' _dtRoumu is replaced with a table holding only R1 at unit price 20000, so the result
        ' depends on that one row alone.
        _dtRoumu = New DataTable
        For Each c As String In {"IID", "NAMAE", "TANI", "TANKA"}
            _dtRoumu.Columns.Add(c)
        Next
        _dtRoumu.Rows.Add("R1", "電工", "人", "20000")
        Dim hojo As New DataTable
        For Each c As String In {"MODES", "CHK", "CALID", "SURYO", "WARIMASI", "TANKA"}
            hojo.Columns.Add(c)
        Next
        '単価 0 の労務行は標準単価（_dtRoumu）を掛ける。数量は小数 3 桁に四捨五入（0.12345 → 0.123）
        hojo.Rows.Add("B", "1", "R1", "0.12345", "", "0")
        ' Worked number: 0.12345 rounds to 0.123, and 0.123 × 20000 = 2460.
        Assert.Equal(2460D, CAL_ROUMU(hojo, CALMODE.ROUMU))
    End Sub

    <Fact>
    Public Sub CostCheck_ReadsTheEstimate()
        StartServer()
        OpenGridBind(PTS)
        ' The table name carries the same R02 and 1 that are set as the current project further
        ' down.
        Dim tbl As String = "MITU_R02-1"
        Exec("CREATE " & tbl & " KID,ROOTNO,BUNRUICD,ZID,NAMAE,KIKAKU,SURYO,TANI,TANKA,KINGAKU,VIEWTANKA,VIEWKINGAKU,VIEWNO,BIKOU,HOJOMODE,TMPNO,RITSU,GENKA,GENKAR,URINE,URINER,SSURYO,SURYOR,PLUSTANKA,SHAIN,DELMARK,YOBI1,YOBI2,CHG,INDATE,UDATE,RO,BU,HO,H1,H2,H3,ROWNO")
        Exec("INSERT " & tbl & " (KID,ROOTNO,BUNRUICD,ZID,NAMAE,SURYO,TANI,TANKA,KINGAKU,VIEWTANKA,VIEWKINGAKU,VIEWNO,HOJOMODE,GENKA,GENKAR,URINE,URINER,SSURYO,SURYOR,ROWNO) " &
             "VALUES ('001','100','10001','Z1','材料','2','m','500','1000','500','1000','1','M','500','1','500','1','2','1','1')")
        ' The shared _dtBUNRUI is filled from the server before the form is created and loaded.
        Exec("SELECT BUNRUI WHERE AUTONO>0", _dtBUNRUI)
        _SagyoKenmeiID = "R02" : _SagyoKenmeiEDA = "1" : _SagyoKenmei = "原価確認邸"
        Dim gen As New frmGENKA_JIKKO
        CallPrivate(gen, "frmGENKA_Load")
        ' The seeded row has SURYO 2 and TANKA 500, so KINGAKU is 1000, expected in the label with
        ' a thousands separator as 1,000.
        CallPrivate(gen, "btnSTART_Click")
        '見積りの分岐（GETMODES.MITU と MITUMORI は同じ値）が見積り金額を取り込む
        Assert.Equal("1,000", gen.lblGTOTAL.Text)
    End Sub

    <Fact>
    Public Sub CostCheck_QuotedItemName_AndEmptySmallCategory_Load()
        StartServer()
        OpenGridBind(PTS)
        Dim tbl As String = "MITU_R03-1"
        Exec("CREATE " & tbl & " KID,ROOTNO,BUNRUICD,ZID,NAMAE,KIKAKU,SURYO,TANI,TANKA,KINGAKU,VIEWTANKA,VIEWKINGAKU,VIEWNO,BIKOU,HOJOMODE,TMPNO,RITSU,GENKA,GENKAR,URINE,URINER,SSURYO,SURYOR,PLUSTANKA,SHAIN,DELMARK,YOBI1,YOBI2,CHG,INDATE,UDATE,RO,BU,HO,H1,H2,H3,ROWNO")
        ' The doubled quote in '材料''A' is the SQL escape, so the stored name is 材料'A, which the
        ' later assert expects back in the grid.
        Exec("INSERT " & tbl & " (KID,ROOTNO,BUNRUICD,ZID,NAMAE,SURYO,TANI,TANKA,KINGAKU,VIEWTANKA,VIEWKINGAKU,VIEWNO,HOJOMODE,GENKA,GENKAR,URINE,URINER,SSURYO,SURYOR,ROWNO) " &
             "VALUES ('001','100','10001','Z1','材料''A','2','m','500','1000','500','1000','1','M','500','1','500','1','2','1','1')")
        Exec("SELECT BUNRUI WHERE AUTONO>0", _dtBUNRUI)
        _SagyoKenmeiID = "R03" : _SagyoKenmeiEDA = "1" : _SagyoKenmei = "原価確認邸"
        ' Shown is cleared so the final Assert.Empty sees only message boxes raised by this test's
        ' load and searches.
        Shown.Clear()
        Dim gen As New frmGENKA_JIKKO
        CallPrivate(gen, "frmGENKA_Load")
        Assert.NotEmpty(gen.chkDAIBUNRUI.Items)   '名称に ' があっても読込が最後まで進む
        ' The assert on NAMAE in grid row 0 relies on rbGroup3 being selected instead of rbGroup1.
        gen.rbGroup1.Checked = False : gen.rbGroup3.Checked = True
        CallPrivate(gen, "btnSTART_Click")
        Assert.Equal("材料'A", gen.DataGridView1.Rows(0).Cells("NAMAE").Value)
        '名前の部分が空の小分類だけにチェック：条件なしで全部の行
        gen.chkSHOBUNRUI.SetItemChecked(gen.chkSHOBUNRUI.Items.Add("*"), True)
        CallPrivate(gen, "btnSTART_Click")
        ' Any message box raised during the second search, such as an error dialog, would be
        ' recorded in Shown by the helper timer and fail this check.
        Assert.Empty(Shown)
    End Sub

    <Fact>
    Public Sub CostSheetExport_With39Records_KeepsTotalsRow_AndDatesInCurrentEra()
        StartServer()
        Dim gen As New frmGENKA_JIKKO
        ' ExcelRC_File is a private instance field, so reflection points it at excel_KK.txt next
        ' to the test binaries.
        GetType(frmGENKA_JIKKO).GetField("ExcelRC_File", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic) _
            .SetValue(gen, Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "excel_KK.txt"))
        Dim dt As New DataTable
        For Each c As String In {"NO", "NAMAE", "GENKA", "JIKKO1", "GAICHUKINGAKU", "JIKKO2", "SA", "NIPPO", "BIKOU", "ZOGEN", "GAICHU"}
            dt.Columns.Add(c)
        Next
        ' Every row has GENKA 100 and otherwise empty cells, so only the row count decides where
        ' the totals and the subcontractor table land.
        For i As Integer = 1 To 39
            dt.Rows.Add(i, "項目" & i, "100", "", "", "", "", "", "", "", "")
        Next
        gen.DataGridView1.DataSource = dt
        Dim f As String = Path.Combine(DataDir, "genka39.xls")
        Shown.Clear()
        gen.To_Excel(f)
        Assert.Contains("出力完了です ！", Shown)
        Dim rows() As String = File.ReadAllLines(f)   '先頭はシート名、rows(n) がシートの n 行目
        ' Row 6 holds the creation line; it must carry 作成 and must not contain the 平成 era name.
        Assert.Contains("作成　", rows(6))
        Assert.DoesNotContain("平成", rows(6))
        '39 件なら集計は 52 行目、外注先の表はその 2 行下から
        Assert.Equal("集　計", rows(52).Split(CChar(vbTab))(1))
        ' Each line is tab-separated; column 1 of row 52 and column 0 of row 54 are the cells
        ' checked.
        Assert.Equal("外注先", rows(54).Split(CChar(vbTab))(0))
    End Sub

End Class
