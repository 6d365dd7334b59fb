Imports System.Reflection
Imports eGyomuSys

''' <summary>
''' 見積り側のフォーム：表紙データ（frmHyoushi2）、補助項目追加（frmHOJOGenkaAdd）、拡大グリッド（frmDG）の反映。
''' </summary>
Public Class EstimateFormTests

    <Fact>
    Public Sub Hyoushi_SavedAndReadBack()
        StartServer()
        ' The JISHAM row 001 and all TSAKIM rows are loaded into the shared tables. The current
        ' project is set to H7-01, whose name the reloaded form is expected to show.
        Exec("SELECT JISHAM WHERE IID='001'", _dtJISHA)
        Exec("SELECT TSAKIM WHERE AUTONO>0", _dtTSAKIM)
        _SagyoKenmeiID = "H7" : _SagyoKenmeiEDA = "01" : _SagyoKenmei = "表紙テスト件名"

        Dim frm As New frmHyoushi2
        frm.Show()
        ' A project with no saved cover yet starts at number 1.
        Assert.Equal("1", frm.txtHNO.Text)
        frm.txtKINGAKU.Text = "100000"
        frm.txtNEBIKI.Text = "5000"
        frm.txtAITETANTO.Text = "山田様"
        ' Private handlers are run through CallPrivate instead of clicking the buttons.
        CallPrivate(frm, "btnADD_Click")
        frm.Close()

        '別に開いた画面で読み込む（次の番号は 2）
        Dim frm2 As New frmHyoushi2
        frm2.Show()
        ' The saved cover makes the next number 2. Setting the number back to 1 and running the
        ' select handler reads the saved row into the fields.
        Assert.Equal("2", frm2.txtHNO.Text)
        frm2.txtHNO.Text = "1"
        CallPrivate(frm2, "btnSEL_Click")
        Assert.Equal("山田様", frm2.txtAITETANTO.Text)
        Assert.Equal("表紙テスト件名", frm2.txtNAME.Text)
        frm2.Close()

        '見積り表の HS 行（GetMainData の読む形）と、件名選択・一覧表が読む列
        Dim dtHS As DataTable = GetMainData(AddMode.HYOUSHI, "H7", "01", Nothing)
        ' In HYOUSHI mode, GetMainData reads the HS row for H7-01. That row must carry cover
        ' number 1 and the NEBIKI of 5000 entered above.
        Assert.Equal("1", dtHS.Rows(0)("HYOUSHINO"))
        Assert.Equal("5000", dtHS.Rows(0)("NEBIKI"))
        Dim dt As DataTable = Nothing
        Exec("SELECT HYOUSHIM WHERE KENMEIID='H7' AND KENMEIEDA='01'", dt)
        ' The saved row also holds today's date as yyyyMMdd in MDATE, and its SURYOKETA is checked
        ' to be S3.
        Assert.Equal(Today.ToString("yyyyMMdd"), dt.Rows(0)("MDATE"))
        Assert.Equal("S3", dt.Rows(0)("SURYOKETA"))
    End Sub

    <Fact>
    Public Sub HojoAdd_RowLandsInHojotblAndDtHojo()
        StartServer()
        ' One new empty table serves as both the shared _dtHOJO and the form's HOJOTBL.
        ' Assert.Same below checks that the form added to this instance and did not swap in
        ' another.
        _dtHOJO = New DataTable
        Dim frm As New frmHOJOGenkaAdd
        frm.ZMASTER_ID = "Z7001"
        frm.ROOT_NO = "7"
        frm.BUNRUI_CD = "71"
        frm.HOJOTBL = _dtHOJO
        frm.Show()
        frm.cmbMODES.SelectedIndex = 1   'B:労務費
        frm.txtTNAME.Text = "電工"
        frm.txtSURYO.Text = "0.5"
        frm.txtTANKA.Text = "20000"
        CallPrivate(frm, "btnADD_Click")

        Assert.Same(_dtHOJO, frm.HOJOTBL)
        ' The added row is found by the form's ZMASTER_ID, and it must carry HANI 3.
        Dim dr() As DataRow = _dtHOJO.Select("OYAID='Z7001'")
        Assert.Single(dr)
        Assert.Equal("3", dr(0)("HANI"))
        '見積りフォームの読み方では労務費の表に入る
        Dim dtB As New DataTable, dtT As New DataTable, dtF As New DataTable
        ' Bind_HOJO_DT splits the rows for Z7001 into three tables; the 電工 row must land in the
        ' first one, dtB.
        Bind_HOJO_DT("", "Z7001", "71", "7", dtB, dtT, dtF)
        Assert.Equal("電工", dtB.Rows(0)("TNAME"))
        frm.Close()
    End Sub

    <Fact>
    Public Sub FrmDG_WriteBackReachesMitumori()
        StartServer()
        Dim frm As New frmMITUMORI2
        ' Button6_Click fills the private frmD field, which is read here by reflection.
        CallPrivate(frm, "Button6_Click")
        Dim fi As FieldInfo = GetType(frmMITUMORI2).GetField("frmD", BindingFlags.Instance Or BindingFlags.NonPublic)
        Dim frmD As frmDG = CType(fi.GetValue(frm), frmDG)
        Dim dt As New DataTable
        ' After frmD is given a new table, its add handler must hand that very table back as the
        ' private _dtMain of the estimate form.
        frmD.DT = dt
        CallPrivate(frmD, "btnADD_Click")
        Assert.Same(dt, GetType(frmMITUMORI2).GetField("_dtMain", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(frm))
        frmD.Close()
    End Sub

    '見積り表 MITU_id-01 に工事項目 1 件（INDATE 付き）と明細 1 行を書く
    Private Sub WriteEstimate(ByVal id As String)
        ' Both SetMainData calls must answer OK. The item row gets a fixed INDATE, which the
        ' overwrite tests check is kept. The Z1 line sits under item 00 with every rate set to 1.
        StartServer()
        OpenGridBind(PTS)
        GetMainDT(id, "01")
        Dim k As New MainData(AddMode.KOUJI, id, "01")
        k.ZID = "00" : k.NAMAE = "仮設工事" : k.KINGAKU = "0" : k.TMPNO = "C" : k.INDATE = "2020/01/01 10:00:00"
        Assert.Equal("OK", SetMainData(k, ""))
        Dim m As New MainData(AddMode.MITUMORI, id, "01")
        m.KID = "00" : m.ZID = "Z1" : m.BUNRUICD = "0101" : m.ROOTNO = "01" : m.HOJOMODE = "M"
        m.NAMAE = "単管足場" : m.SURYO = "2" : m.TANI = "m" : m.TANKA = "1500"
        m.VIEWNO = "1" : m.ROWNO = "1" : m.SURYOR = "1" : m.URINER = "1" : m.GENKAR = "1"
        Assert.Equal("OK", SetMainData(m, ""))
        ' The current project globals point at this estimate, so forms opened afterwards work on
        ' it.
        _SagyoKenmeiID = id : _SagyoKenmeiEDA = "01" : _SagyoKenmei = "見積り" & id
    End Sub

    <Fact>
    Public Sub Kakeritsu_BindsEstimateLinesWithHiddenColumns()
        WriteEstimate("K13")
        Exec("SELECT BUNRUI WHERE AUTONO>0", _dtBUNRUI)
        Shown.Clear()
        Dim frm As New frmKakeritsu
        frm.Show()
        '幅 0 の ROOTNO・BUNRUICD・AUTONO も最小の幅で入り、明細の行が出る
        Assert.Empty(Shown)
        Assert.True(frm.DataGridView1.Columns.Contains("BUNRUICD"))
        Assert.Contains(frm.DataGridView1.Rows.Cast(Of DataGridViewRow), Function(r) r.Cells("ZID").Value.ToString = "Z1")
        frm.Close()
    End Sub

    <Fact>
    Public Sub Kakeritsu_TickedLineAloneTakesNewRates()
        WriteEstimate("K17")
        ' A second line, Z2, is added next to Z1 so that one line can be ticked and the other left
        ' unticked.
        Dim m As New MainData(AddMode.MITUMORI, "K17", "01")
        m.KID = "00" : m.ZID = "Z2" : m.BUNRUICD = "0101" : m.ROOTNO = "01" : m.HOJOMODE = "M"
        m.NAMAE = "VVF 3C" : m.SURYO = "10" : m.TANI = "m" : m.TANKA = "250"
        m.VIEWNO = "2" : m.ROWNO = "2" : m.SURYOR = "1" : m.URINER = "1" : m.GENKAR = "1"
        Assert.Equal("OK", SetMainData(m, ""))
        Exec("SELECT BUNRUI WHERE AUTONO>0", _dtBUNRUI)
        Dim frm As New frmKakeritsu
        frm.Show()
        Dim dg As DataGridView = frm.DataGridView1
        Dim rowOf = Function(zid As String) dg.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("ZID").Value.ToString = zid)
        'Mono の一押し：編集を始め、表示中の値を反転して確定する。Z1 は付けてから外す
        Dim click = Sub(zid As String)
                        dg.CurrentCell = rowOf(zid).Cells("CHK")
                        dg.BeginEdit(False)
                        Dim cell As DataGridViewCheckBoxCell = CType(dg.CurrentCell, DataGridViewCheckBoxCell)
                        cell.EditingCellFormattedValue = Not CBool(cell.EditingCellFormattedValue)
                        dg.NotifyCurrentCellDirty(True)
                        dg.EndEdit()
                        dg.DrawToBitmap(New Drawing.Bitmap(dg.Width, dg.Height), dg.ClientRectangle)
                    End Sub
        ' Z1 is ticked and then unticked, and Z2 is ticked once, so the stored values must be "0"
        ' for Z1 and "1" for Z2.
        click("Z1") : click("Z2") : click("Z1")
        Assert.Equal("0", rowOf("Z1").Cells("CHK").Value)
        Assert.Equal("1", rowOf("Z2").Cells("CHK").Value)
        frm.numURINE.Value = 1.2D
        frm.numGENKA.Value = 0.8D
        ' Only the ticked Z2 line takes the 1.2 and 0.8 rates; Z1 keeps the rate of 1 that
        ' WriteEstimate wrote.
        CallPrivate(frm, "btnCHECK_Click")
        Assert.Equal(1.2D, CDec(rowOf("Z2").Cells("URINER").Value))
        Assert.Equal(0.8D, CDec(rowOf("Z2").Cells("GENKAR").Value))
        Assert.Equal(1D, CDec(rowOf("Z1").Cells("URINER").Value))
        frm.Close()
    End Sub

    <Fact>
    Public Sub KoujiKoumoku_OverwriteRenamesAndKeepsInsertDate()
        WriteEstimate("K14")
        Dim frm As New frmKoujiKoumoku
        frm.Show()
        Dim dg As DataGridView = frm.DataGridView1
        ' Row 0 is the 00 item, and clicking its SEL cell chooses it for the overwrite.
        dg.Rows(0).Selected = True
        CallPrivate(frm, "DataGridView1_CellContentClick", dg, New DataGridViewCellEventArgs(dg.Columns("SEL").Index, 0))
        frm.txtKOUMOKU1.Text = "足場工事"
        CallPrivate(frm, "Button1_Click_1")
        Dim dt As DataTable = Nothing
        ' Item rows are read back by KID KK. Exactly one must exist, renamed, with the INDATE
        ' written by WriteEstimate.
        Exec("SELECT MITU_K14-01 WHERE KID='KK'", dt)
        Assert.Equal("足場工事", dt.Rows.Cast(Of DataRow).Single()("NAMAE"))
        Assert.Equal("2020/01/01 10:00:00", dt.Rows(0)("INDATE"))
        frm.Close()
    End Sub

    <Fact>
    Public Sub Kakeritsu_EveryEditIsKept_OtherProjectReplacesTheLines()
        ' K23 is written first and K22 last, so the globals point at K22 and the form opens on its
        ' lines.
        WriteEstimate("K23")
        WriteEstimate("K22")
        Exec("SELECT BUNRUI WHERE AUTONO>0", _dtBUNRUI)
        Dim frm As New frmKakeritsu
        frm.Show()
        ' view and z1 read the private _dtView again on each call, so they see whatever table the
        ' form holds after a reload.
        Dim view = Function() CType(GetType(frmKakeritsu).GetField("_dtView", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(frm), DataTable)
        Dim rowOf = Function(zid As String) frm.DataGridView1.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("ZID").Value.ToString = zid)
        Dim z1 = Function() view().Select("ZID='Z1'")(0)
        '2 度目の編集も表に入る
        rowOf("Z1").Cells("GENKAR").Value = "0.9"
        ' This is the second of two edits in a row, and it must reach _dtView as well.
        rowOf("Z1").Cells("URINER").Value = "1.2"
        Assert.Equal("1.2", z1()("URINER"))

        '件名選択で K23 を選ぶと、その件名の明細に入れ替わる
        Dim tm As New Timer With {.Interval = 100}
        ' A Forms timer ticks only while messages are pumped on this thread. While btnKenmei_Click
        ' runs, each tick finds any open frmSelectKenmei, adds and selects K23-01, and runs Next.
        AddHandler tm.Tick, Sub()
                                For Each f In Application.OpenForms.OfType(Of frmSelectKenmei)().ToArray()
                                    f.ListBox1.SelectedIndex = f.ListBox1.Items.Add("K23-01:見積りK23")
                                    CallPrivate(f, "btnNext_Click")
                                Next
                            End Sub
        tm.Start()
        CallPrivate(frm, "btnKenmei_Click")
        tm.Stop()
        ' The Z1 row is now the line from K23, so its CHG is empty even though the K22 line was
        ' edited.
        Assert.Equal("", z1()("CHG").ToString)
        'サーバーに無い行は名称ごと足す（' を含む名称）
        rowOf("Z1").Cells("NAMAE").Value = "5' 足場"
        ' The renamed Z1 line holds a quote and is deleted on the server first, so btnADD_Click
        ' has to add it together with its name. Reading it back must give the quote unchanged.
        Exec("DELETE MITU_K23-01 WHERE ZID='Z1'")
        CallPrivate(frm, "btnADD_Click")
        Dim dt As DataTable = Nothing
        Exec("SELECT MITU_K23-01 WHERE ZID='Z1'", dt)
        Assert.Equal("5' 足場", dt.Rows(0)("NAMAE"))
        frm.Close()
    End Sub

    <Fact>
    Public Sub Mitumori_OrderSaveReportsAServerError()
        WriteEstimate("K24")
        Dim frm As New frmMITUMORI2
        ' setF writes private fields of the form by reflection.
        Dim setF = Sub(n As String, v As Object) GetType(frmMITUMORI2).GetField(n, BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(frm, v)
        setF("_dtMain", BindMitumori("K24", "01", "00", Nothing, Nothing))
        frm.ComboBox1.Items.Add("00:仮設工事")
        '並び順を書く見積り表がサーバーに無い
        setF("_KENMEIID", "K24X") : setF("_KENMEIEDA", "01")
        Shown.Clear()
        ' _dtMain comes from K24, but the project id points at K24X, so SetJUNJO must report the
        ' failure with exactly one message.
        CallPrivate(frm, "SetJUNJO")
        Assert.Single(Shown)
    End Sub

    <Fact>
    Public Sub Mitumori_ReorderKeepsLinesInMainTable()
        WriteEstimate("K18")
        Dim m As New MainData(AddMode.MITUMORI, "K18", "01")
        m.KID = "00" : m.ZID = "Z2" : m.BUNRUICD = "0101" : m.ROOTNO = "01" : m.HOJOMODE = "M"
        m.NAMAE = "VVF 3C" : m.VIEWNO = "2" : m.ROWNO = "2"
        Assert.Equal("OK", SetMainData(m, ""))
        '上下移動と同じ呼び方：並べ替えた AUTONO の順で、画面の表をそのまま渡す
        Dim dtMain As DataTable = BindMitumori("K18", "01", "00", Nothing, Nothing)
        ' The AUTONO values in reverse order describe the moved lines. Because dtMain itself is
        ' passed in, the new order must show up in that same table.
        Dim junjo As New ArrayList(dtMain.Rows.Cast(Of DataRow).Select(Function(r) r("AUTONO").ToString).Reverse().ToArray())
        BindMitumori("K18", "01", "00", junjo, dtMain)
        ' Sorted by VIEWNO, the KID 00 lines must now be Z2 before Z1.
        Assert.Equal({"Z2", "Z1"}, dtMain.Select("KID='00'", "VIEWNO").Select(Function(r) r("ZID").ToString).ToArray())
    End Sub

    <Fact>
    Public Sub Mitumori_OverwriteChangesTheLineOfItsAutono()
        WriteEstimate("K21")
        For Each z As String In {"Z2", "Z3"}
            Dim m As New MainData(AddMode.MITUMORI, "K21", "01")
            ' Z2 and Z3 share TMPNO H and the same VIEWNO and ROWNO of 2, so only AUTONO tells
            ' them apart.
            m.KID = "00" : m.ZID = z : m.BUNRUICD = "0101" : m.ROOTNO = "01" : m.HOJOMODE = "M" : m.TMPNO = "H"
            m.NAMAE = "付属" & z : m.VIEWNO = "2" : m.ROWNO = "2"
            Assert.Equal("OK", SetMainData(m, ""))
        Next
        '付属の行（TMPNO が同じ H）のうち Z3 の行を上書きする
        Dim dtMain As DataTable = BindMitumori("K21", "01", "00", Nothing, Nothing)
        Dim z3 As String = dtMain.Select("ZID='Z3'")(0)("AUTONO").ToString
        ' The overwrite is given the AUTONO of Z3. Z2 keeping its name shows that the line is
        ' matched by AUTONO and not by the shared TMPNO.
        SubmitMitumori(dtMain, z3, "01", "00", "Z3", "0101", "付属Z3改", "", "1", "m", "100", "", "M", "H", "1",
                       "0", "1", "0", "1", "1", "1", "2", "2", False, 0, 0, 0, 0, 0, 0, "")
        Assert.Equal("付属Z2", dtMain.Select("ZID='Z2'")(0)("NAMAE"))
        Assert.Equal("付属Z3改", dtMain.Select("ZID='Z3'")(0)("NAMAE"))
    End Sub

    <Fact>
    Public Sub MaterialSearch_PresetSpecFilters_ReselectReturnsNewRow()
        StartServer()
        OpenGridBind(PTS)
        ' Three T7 items share one name; two have the spec ２０Ａ and one has ２５Ａ.
        Exec("DELETE ZMASTER WHERE ROOTNO='T7'")
        Exec("INSERT ZMASTER (ROOTNO,BUNRUICD,IID,NAMAE,KIKAKU) VALUES ('T7','T71','T7001','ＳＳ材料','２０Ａ')")
        Exec("INSERT ZMASTER (ROOTNO,BUNRUICD,IID,NAMAE,KIKAKU) VALUES ('T7','T71','T7002','ＳＳ材料','２０Ａ')")
        Exec("INSERT ZMASTER (ROOTNO,BUNRUICD,IID,NAMAE,KIKAKU) VALUES ('T7','T71','T7003','ＳＳ材料','２５Ａ')")
        Exec("SELECT BUNRUI WHERE AUTONO>0", _dtBUNRUI)
        Dim frm As New frmSS
        ' With the name and the spec preset, only the two ２０Ａ items must be listed.
        frm.strEXpr = "ＳＳ材料"
        frm.strEXprKIKAKU = "２０Ａ"
        frm.dtBUNRUI = _dtBUNRUI
        frm.Show()
        Dim dg As DataGridView = frm.DataGridView1
        Assert.Equal({"T7001", "T7002"}, dg.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("IID").Value.ToString).ToArray())
        '1 行目を選んで「閉じない」と答え、2 行目を選び直す
        Answer = DialogResult.No
        CallPrivate(frm, "DataGridView1_CellContentClick", dg, New DataGridViewCellEventArgs(dg.Columns("SEL").Index, 0))
        CallPrivate(frm, "DataGridView1_CellContentClick", dg, New DataGridViewCellEventArgs(dg.Columns("SEL").Index, 1))
        Answer = DialogResult.OK
        ' dtRET holds a single row, the second choice T7002, so choosing again replaces the first
        ' choice instead of adding to it.
        Assert.Equal("T7002", frm.dtRET.Rows.Cast(Of DataRow).Single()("IID"))
        frm.Close()
    End Sub

    <Fact>
    Public Sub KoujiKoumoku_AddAfterSelKeepsOldItemAndOverwriteKeepsParent()
        WriteEstimate("K15")
        Dim frm As New frmKoujiKoumoku
        frm.Show()
        Dim dg As DataGridView = frm.DataGridView1
        ' rowOf looks up the index again on each call, because the add can shift rows in the grid.
        Dim rowOf = Function(iid As String) dg.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("IID").Value.ToString = iid).Index
        '選択（SEL）の後の追加は新しい項目になり、選んだ項目は残る
        dg.Rows(rowOf("00")).Selected = True
        CallPrivate(frm, "DataGridView1_CellContentClick", dg, New DataGridViewCellEventArgs(dg.Columns("SEL").Index, rowOf("00")))
        ' With the first field empty and 足場 in the second, the add must create item 0000 with
        ' ROOTNO 00, as the final check expects.
        frm.txtKOUMOKU1.Text = ""
        frm.txtKOUMOKU2.Text = "足場"
        CallPrivate(frm, "btnListAdd_Click")
        '中項目の上書きは親を保つ
        dg.Rows(rowOf("0000")).Selected = True
        CallPrivate(frm, "DataGridView1_CellContentClick", dg, New DataGridViewCellEventArgs(dg.Columns("SEL").Index, rowOf("0000")))
        frm.txtKOUMOKU2.Text = "足場２"
        CallPrivate(frm, "Button1_Click_1")
        Dim dt As DataTable = Nothing
        ' Rows with ZID 999 are left out. The expected entries read ZID:NAMAE:ROOTNO, so item 00
        ' keeps its name, and 0000, renamed to 足場２, still has ROOTNO 00.
        Exec("SELECT MITU_K15-01 WHERE KID='KK' AND ZID<>'999' ORDER BY ZID", dt)
        Assert.Equal({"00:仮設工事:", "0000:足場２:00"}, dt.Rows.Cast(Of DataRow).Select(Function(r) r("ZID") & ":" & r("NAMAE") & ":" & r("ROOTNO")).ToArray())
        frm.Close()
    End Sub

End Class
