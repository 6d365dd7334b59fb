Imports System.Reflection
Imports eGyomuSys

''' <summary>
''' 社員マスター（frmShain）、件名登録（frmKenmei）、労務費マスター（diaROUMU）を各画面のハンドラーで動かす。
''' </summary>
Public Class MasterFormTests

    '件名選択（frmSelectKenmei）の Load が作る一覧
    Private Function SelectKenmeiList() As List(Of String)
        Dim sel As New frmSelectKenmei
        sel.chkTanto.Checked = False
        ' chkTanto is cleared before Load runs. Each returned entry is the item's ToString text,
        ' such as "K61-1:テスト新築工事".
        CallPrivate(sel, "frmSelectKenmei_Load")
        Return sel.ListBox1.Items.Cast(Of Object).Select(Function(o) o.ToString).ToList
    End Function

    Private Function GridRow(ByVal dg As DataGridView, ByVal iid As String) As Integer
        ' First throws InvalidOperationException when no grid row has that IID.
        Return dg.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("IID").Value.ToString = iid).Index
    End Function

    <Fact>
    Public Sub Shain_RegisterChangeDelete()
        StartServer()
        ' OpenGridBind runs before the form binds its grids; without it GridBind adds no columns
        ' (see LibraryTests).
        OpenGridBind(PTS)
        Exec("DELETE SHAIN WHERE IID='S61'")
        ' Answer is set to Yes before the handlers run; the delete step further down relies on it.
        Answer = DialogResult.Yes
        Dim frm As New frmShain
        frm.Show()
        frm.txtID.Text = "S61"
        frm.txtName.Text = "社員 一郎"
        frm.txtKEITAI.Text = "090-0000-0001"
        frm.chkMKENGEN.Checked = True
        CallPrivate(frm, "btnADD_Click")
        Dim dr() As DataRow = _dtSHAIN.Select("IID='S61'")
        Assert.Equal("090-0000-0001", dr.Single()("KEITAI"))
        ' The checked MKENGEN box is stored as "1".
        Assert.Equal("1", dr(0)("MKENGEN"))

        '一覧表印刷（frmIchiran）の社員一覧は _dtSHAIN から作る。一覧は印刷の前にできるので、
        '印刷ダイアログはキャンセルで閉じ、プリンターが無いときの例外は見逃す
        Dim ichi As New frmIchiran
        ' On each tick the timer sets Cancel on every modal form except message boxes. This closes
        ' the print dialog that btnShain_Click opens.
        Dim tm As New Timer With {.Interval = 100}
        AddHandler tm.Tick, Sub()
                                For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                    If f.Modal AndAlso f.GetType().Name <> "MessageBoxForm" Then f.DialogResult = DialogResult.Cancel
                                Next
                            End Sub
        tm.Start()
        Try
            ' Reflection wraps the handler's exceptions in TargetInvocationException. Only
            ' InvalidPrinterException inside it is ignored, for machines without a printer.
            CallPrivate(ichi, "btnShain_Click")
        Catch ex As TargetInvocationException When TypeOf ex.InnerException Is Drawing.Printing.InvalidPrinterException
        End Try
        tm.Stop()
        ' _viewDT is private and is read by reflection. It is built from _dtSHAIN before printing
        ' starts.
        Dim viewDT As DataTable = GetType(frmIchiran).GetField("_viewDT", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(ichi)
        Assert.Single(viewDT.Select("IID='S61' AND NAMAE='社員 一郎'"))

        Dim sel As Integer = frm.DataGridView1.Columns("SEL").Index
        ' Clicking the SEL cell loads the row into the edit fields. The next btnADD_Click then
        ' updates that row instead of adding one, which Single confirms.
        CallPrivate(frm, "DataGridView1_CellContentClick", frm.DataGridView1, New DataGridViewCellEventArgs(sel, GridRow(frm.DataGridView1, "S61")))
        Assert.Equal("社員 一郎", frm.txtName.Text)
        frm.txtName.Text = "社員 二郎"
        CallPrivate(frm, "btnADD_Click")
        Assert.Equal("社員 二郎", _dtSHAIN.Select("IID='S61'").Single()("NAMAE"))

        Dim del As Integer = frm.DataGridView1.Columns("DEL").Index
        ' Clicking the DEL cell removes the row from _dtSHAIN as well as from the grid.
        CallPrivate(frm, "DataGridView1_CellContentClick", frm.DataGridView1, New DataGridViewCellEventArgs(del, GridRow(frm.DataGridView1, "S61")))
        Assert.Empty(_dtSHAIN.Select("IID='S61'"))
        frm.Close()
    End Sub

    <Fact>
    Public Sub Shain_EmptyName_Refused_AdminProtected()
        StartServer()
        Dim frm As New frmShain
        Dim dt As DataTable = Nothing
        Shown.Clear()
        frm.txtID.Text = "S62"
        ' An ID without a name is refused before anything is written.
        CallPrivate(frm, "btnADD_Click")
        Assert.Contains("氏名を入力してください", String.Join("", Shown))
        ' ID "000" is refused with the administrator message even with a name filled in.
        frm.txtID.Text = "000"
        frm.txtName.Text = "上書き"
        CallPrivate(frm, "btnADD_Click")
        Assert.Contains("管理者", String.Join("", Shown))
        ' Neither S62 nor any row named 上書き exists, so the row 000 was not renamed either.
        Exec("SELECT SHAIN WHERE IID='S62' OR NAMAE='上書き'", dt)
        Assert.Equal(0, dt.Rows.Count)
    End Sub

    <Fact>
    Public Sub Kenmei_RegisterChangeDelete_InSelectKenmei()
        StartServer()
        Exec("DELETE KENMEIM WHERE IID='K61'")
        Answer = DialogResult.Yes
        Dim frm As New frmKenmei
        ' Load is invoked directly; the form is never shown.
        CallPrivate(frm, "frmKenmei_Load")
        frm.txtID.Text = "K61"
        frm.txtName.Text = "テスト新築工事"
        ' "1,500,000" is stored without separators as "1500000". KOUKIS is stored as "2030/04/01"
        ' but YKIGEN as "20300531". EDA starts at "1".
        frm.txtTKINGAKU.Text = "1,500,000"
        frm.dtpKOUKIS.Value = New Date(2030, 4, 1)
        frm.dtpYKIGEN.Value = New Date(2030, 5, 31)
        CallPrivate(frm, "btnADD_Click")
        Dim dt As DataTable = Nothing
        Exec("SELECT KENMEIM WHERE IID='K61'", dt)
        Assert.Equal("1", dt.Rows(0)("EDA"))
        Assert.Equal("1500000", dt.Rows(0)("TKINGAKU"))
        Assert.Equal("2030/04/01", dt.Rows(0)("KOUKIS"))
        Assert.Equal("20300531", dt.Rows(0)("YKIGEN"))
        Assert.Contains("K61-1:テスト新築工事", SelectKenmeiList())

        ' Selecting the list entry makes btnADD_Click update K61-1; Single shows that no second
        ' row appeared.
        frm.ListBox1.SelectedIndex = frm.ListBox1.Items.IndexOf("K61-1:テスト新築工事")
        frm.txtName.Text = "テスト改修工事"
        CallPrivate(frm, "btnADD_Click")
        Exec("SELECT KENMEIM WHERE IID='K61'", dt)
        Assert.Equal("テスト改修工事", dt.Rows.Cast(Of DataRow).Single()("NAMAE"))

        frm.ListBox1.SelectedIndex = frm.ListBox1.Items.IndexOf("K61-1:テスト改修工事")
        ' Deleting sets DELMARK to "1" and leaves the row in place. The selection list then no
        ' longer shows it.
        CallPrivate(frm, "btnDEL_Click")
        Exec("SELECT KENMEIM WHERE IID='K61'", dt)
        Assert.Equal("1", dt.Rows(0)("DELMARK"))
        Assert.DoesNotContain("K61-1:テスト改修工事", SelectKenmeiList())
    End Sub

    <Fact>
    Public Sub Roumu_RegisterChangeDelete()
        StartServer()
        Exec("DELETE ZMASTER WHERE IID='R61'")
        Answer = DialogResult.Yes
        Dim frm As New diaROUMU
        CallPrivate(frm, "diaROUMU_Load")
        frm.txtIID.Text = "R61"
        frm.txtNAMAE.Text = "普通作業員"
        frm.txtTANKA.Text = "18000"
        CallPrivate(frm, "btnSADD_Click")
        Assert.Equal("18000", _dtRoumu.Select("IID='R61'").Single()("TANKA"))
        Assert.Contains(frm.lvROUMU.Items.Cast(Of ListViewItem), Function(i) i.Text = "R61")

        frm.txtTANKA.Text = "20000"
        ' R61 still exists, so this second add changes TANKA to 20000 instead of adding a row.
        CallPrivate(frm, "btnSADD_Click")
        Assert.Equal("20000", _dtRoumu.Select("IID='R61'").Single()("TANKA"))

        ' R61 is still in the fields, and btnDEL_Click removes it from _dtRoumu.
        CallPrivate(frm, "btnDEL_Click")
        Assert.Empty(_dtRoumu.Select("IID='R61'"))
    End Sub

    <Fact>
    Public Sub Tsaki_DeleteOnGridScrolledToDEL_RepaintsAndStaysOpen()
        StartServer()
        OpenGridBind(PTS)
        Exec("INSERT TSAKIM (IID,NAMAE,KANA) VALUES ('M61','横送り商店','ヨコオクリ')")
        Answer = DialogResult.Yes
        Dim frm As New FrmTsakiM
        frm.Show()
        Dim dg As DataGridView = frm.DataGridView1
        Dim del As Integer = dg.Columns("DEL").Index
        '削除ボタンは右端の列：押すとグリッドはその列まで横にスクロールしている
        dg.CurrentCell = dg.Rows(GridRow(dg, "M61")).Cells(del)
        Application.DoEvents()
        CallPrivate(frm, "DataGridView1_CellContentClick", dg, New DataGridViewCellEventArgs(del, dg.CurrentCell.RowIndex))
        ' Drawing the grid forces a paint after the row is gone. The form must still be visible
        ' afterwards.
        dg.DrawToBitmap(New Drawing.Bitmap(dg.Width, dg.Height), dg.ClientRectangle)
        Assert.True(frm.Visible)
        Assert.DoesNotContain(dg.Rows.Cast(Of DataGridViewRow), Function(r) r.Cells("IID").Value.ToString = "M61")
        frm.Close()
    End Sub

    <Fact>
    Public Sub SelectKenmei_FiltersAllApply()
        StartServer()
        For Each id In {"K71", "K72"}
            Exec("DELETE KENMEIM WHERE IID='" & id & "'")
            Exec("DELETE HYOUSHIM WHERE KENMEIID='" & id & "'")
        Next
        '担当者は同じ、提出先は K71 だけが T71
        Exec("INSERT KENMEIM (IID,EDA,NAMAE,SHAIN,FURIGANA) VALUES ('K71','1','甲工事','S71','ｺｳ')")
        Exec("INSERT KENMEIM (IID,EDA,NAMAE,SHAIN,FURIGANA) VALUES ('K72','1','乙工事','S71','ｺｳ')")
        Exec("INSERT HYOUSHIM (KENMEIID,KENMEIEDA,TSAKI,MTANTO) VALUES ('K71','1','T71','S71')")
        Exec("INSERT HYOUSHIM (KENMEIID,KENMEIEDA,TSAKI,MTANTO) VALUES ('K72','1','T72','S71')")
        Dim sel As New frmSelectKenmei
        sel.chkTanto.Checked = False
        CallPrivate(sel, "frmSelectKenmei_Load")
        ' Items.Add returns the new index, so each combo selects the entry just added. K72 shares
        ' person S71 but has supplier T72, so only K71 passes both filters. The list is checked
        ' before BindKenmei is called.
        sel.cmbTSAKI.SelectedIndex = sel.cmbTSAKI.Items.Add("T71:提出先")
        sel.cmbTANTO.SelectedIndex = sel.cmbTANTO.Items.Add("S71:担当")
        Assert.Equal({"K71-1:甲工事"}, sel.ListBox1.Items.Cast(Of Object).Select(Function(o) o.ToString).ToArray())
        ' ｺｳ matches both projects. Adding it as a third filter still leaves only K71, so all
        ' filters apply together.
        sel.txtFURIGANA.Text = "ｺｳ"
        CallPrivate(sel, "BindKenmei")
        Assert.Equal({"K71-1:甲工事"}, sel.ListBox1.Items.Cast(Of Object).Select(Function(o) o.ToString).ToArray())
    End Sub

    <Fact>
    Public Sub Tanka_SavesNameWithQuote()
        StartServer()
        Dim frm As New frmTanka
        frm.ZID = "Z7T"
        frm.ZNAME = "1/2' 配管"
        frm.ZTANKA = "1200"
        frm.Show()
        ' The row is removed after Show and before CallExec, so the lookup sees only what CallExec
        ' wrote.
        Exec("DELETE TANKATBL WHERE ZID='Z7T'")
        CallPrivate(frm, "CallExec")
        Dim dt As DataTable = Nothing
        Exec("SELECT TANKATBL WHERE ZID='Z7T'", dt)
        Assert.Equal("1/2' 配管", dt.Rows.Cast(Of DataRow).Single()("NAMAE"))
        frm.Close()
    End Sub

    <Fact>
    Public Sub AddOya_QuotedIdsAndNames_RegisterThroughTheListsAndDelete()
        StartServer()
        Answer = DialogResult.Yes
        Dim frm As New frmAdd_OYA
        frm.Show()
        '大分類・小分類・詳細を ' を含む ID と名称で登録し、一覧から選んで次へ進む
        frm.txtROOTNO.Text = "Q'1" : frm.txtROOTNAME.Text = "O'Brien"
        CallPrivate(frm, "btnROOTADD_Click")
        frm.lstROOT.SelectedItem = "Q'1:O'Brien"
        CallPrivate(frm, "lstROOT_DoubleClick")
        frm.txtBUNRUIID.Text = "Q'11" : frm.txtBUNRUINAME.Text = "D'Arcy"
        CallPrivate(frm, "btnBUNRUIADD_Click")
        frm.lstBUNRUI.SelectedItem = "Q'11:D'Arcy"
        CallPrivate(frm, "lstBUNRUI_DoubleClick")
        frm.txtSHOSAIID.Text = "Q'110001" : frm.txtSNAME.Text = "5' 脚立" : frm.txtSKIKAKU.Text = "6'" : frm.txtSTANI.Text = "台" : frm.txtSTANKA.Text = "100"
        CallPrivate(frm, "btnSADD_Click")
        Assert.Equal("5' 脚立", CType(frm.dgLAST.DataSource, DataTable).Rows(0)("NAMAE"))
        frm.txtSHOSAIID.Text = "Q'110001"
        CallPrivate(frm, "btnDEL_Click")
        Assert.Equal(0, CType(frm.dgLAST.DataSource, DataTable).Rows.Count)
        '自動採番は末尾4桁が数字のときだけ進める（そうでなければ登録だけ）
        frm.chkAUTO.Checked = True : frm.txtSHOSAIID.Text = "Q'11-ABC"
        CallPrivate(frm, "btnSADD_Click")
        Assert.Equal("Q'11-ABC", CType(frm.dgLAST.DataSource, DataTable).Rows(0)("IID"))
        frm.Close()
    End Sub

    <Fact>
    Public Sub ZairyoSelect_DetailButtonOpensLoadedSubcategory()
        StartServer()
        OpenGridBind(PTS)
        Exec("DELETE BUNRUI WHERE ROOTNO='T6'")
        Exec("DELETE BUNRUI WHERE OYAID='T6'")
        Exec("INSERT BUNRUI (ROOTNO,OYANAME,YOBI1) VALUES ('T6','資材','')")
        Exec("INSERT BUNRUI (OYAID,BUNRUICD,NAMAE) VALUES ('T6','T61','小分類1')")
        Exec("INSERT BUNRUI (OYAID,BUNRUICD,NAMAE) VALUES ('T6','T62','小分類2')")
        Exec("DELETE ZMASTER WHERE ROOTNO='T6'")
        Exec("INSERT ZMASTER (ROOTNO,BUNRUICD,IID,MID,NAMAE) VALUES ('T6','T62','T6201','1','材料乙')")
        ' _dtBUNRUI is reloaded so the form sees the T6 rows inserted above.
        Exec("SELECT BUNRUI WHERE AUTONO>0", _dtBUNRUI)
        Dim frm As New frmZairyoSelect
        frm.Show()
        '2 つ目の小分類の材料を読み込み、その行を選んで「詳細」
        CallPrivate(frm, "BindSBUNRUI", "T6")
        ' Index 1 is the second subcategory, T62, whose only material is T6201.
        CallPrivate(frm, "getZMASTER", 1)
        frm.dgLAST.Rows(0).Selected = True
        Dim picked As String = Nothing
        Dim tm As New Timer With {.Interval = 100}
        Answer = DialogResult.Yes
        ' The handler waits until the opened frmAdd_OYA has run Load (lstROOT filled). It then
        ' records the root and subcategory it opened on, registers T620002 there and closes it.
        AddHandler tm.Tick, Sub()
                                For Each f In Application.OpenForms.OfType(Of frmAdd_OYA)().ToArray()
                                    '開き終わって（Load の後）から読み、開いた分類のまま詳細を登録する
                                    If f.lstROOT.Items.Count = 0 Then Continue For
                                    ' The timer is stopped first so that a later tick cannot
                                    ' register the detail twice.
                                    tm.Stop()
                                    picked = f.lblROOTNO.Text & "/" & f.txtBUNRUIID.Text
                                    f.txtSHOSAIID.Text = "T620002" : f.txtSNAME.Text = "材料丙"
                                    CallPrivate(f, "btnSADD_Click")
                                    f.Close()
                                Next
                            End Sub
        tm.Start()
        CallPrivate(frm, "Button2_Click", frm, EventArgs.Empty)
        tm.Stop()
        Assert.Equal("T6/T62", picked)
        Dim dt As DataTable = Nothing
        Exec("SELECT ZMASTER WHERE IID='T620002'", dt)
        ' The new detail landed under T6/T62, the subcategory loaded before "詳細" was pressed.
        Assert.Equal("T6/T62", dt.Rows(0)("ROOTNO").ToString & "/" & dt.Rows(0)("BUNRUICD").ToString)
        frm.Close()
    End Sub

    <Fact>
    Public Sub Ichiran_KenmeiListPrintsOnlyCoverSheetsWithALiveSubject()
        StartServer()
        ' I61 has a subject row, while the I62 cover has none. Both covers are dated inside the
        ' January 2030 range set below.
        Exec("INSERT KENMEIM (IID,EDA,NAMAE,KINGAKU,YKIGEN) VALUES ('I61','01','一覧の件名','1000','20300105')")
        Exec("INSERT HYOUSHIM (KENMEIID,KENMEIEDA,HYOUSHINO,MDATE) VALUES ('I61','01','1','20300105')")
        Exec("INSERT HYOUSHIM (KENMEIID,KENMEIEDA,HYOUSHINO,MDATE) VALUES ('I62','01','1','20300105')")   '件名の無い表紙
        Dim ichi As New frmIchiran
        ichi.dtpSTART.Value = New Date(2030, 1, 1)
        ichi.dtpEND.Value = New Date(2030, 1, 31)
        ' Cancels the modal print dialog that btnKenmei_Click opens, leaving the list built.
        Dim tm As New Timer With {.Interval = 100}
        AddHandler tm.Tick, Sub()
                                For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                    If f.Modal AndAlso f.GetType().Name <> "MessageBoxForm" Then f.DialogResult = DialogResult.Cancel
                                Next
                            End Sub
        tm.Start()
        CallPrivate(ichi, "btnKenmei_Click")
        tm.Stop()
        ' File_KENMEI is pointed at the layout file in the output folder, and the document is
        ' printed to a preview controller. A rowCnt of 1 means only I61's cover was printed.
        GetType(frmIchiran).GetField("File_KENMEI", BindingFlags.Instance Or BindingFlags.NonPublic) _
            .SetValue(ichi, Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "I_KENMEI.txt"))
        ichi.PrintDocument1.PrintController = New Drawing.Printing.PreviewPrintController
        ichi.PrintDocument1.Print()
        '印刷した明細行の数
        Assert.Equal(1, CInt(GetType(frmIchiran).GetField("rowCnt", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(ichi)))
        ichi.Dispose()
    End Sub

End Class
