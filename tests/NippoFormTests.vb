Imports System.Drawing
Imports eGyomuSys

''' <summary>
''' 日報登録（frmNIPPO）と外注予算登録（frmGAICHU_MITU）：書いた行を集計確認と工事原価確認が読む。
''' </summary>
Public Class NippoFormTests

    '社員・仕入先・外注先を用意して、MDIMain が読む表を読み込む
    Private Sub Prepare(ByVal kenmeiID As String)
        StartServer()
        OpenGridBind(PTS)
        ' The SELECT into _dtSHAIN doubles as a check. The staff member N81, supplier S81 and
        ' subcontractor G81 are inserted only when N81 is missing. SHIIRE '1' marks a supplier and
        ' GAICHU '1' a subcontractor.
        If Exec("SELECT SHAIN WHERE IID='N81'", _dtSHAIN) = "OK" AndAlso _dtSHAIN.Rows.Count = 0 Then
            Exec("INSERT SHAIN (IID,NAMAE) VALUES ('N81','日報一郎')")
            Exec("INSERT TSAKIM (IID,NAMAE,SHIIRE,GAICHU) VALUES ('S81','資材商店','1','')")
            Exec("INSERT TSAKIM (IID,NAMAE,SHIIRE,GAICHU) VALUES ('G81','外注工務店','','1')")
        End If
        ' The full tables are reloaded, replacing the single-row check result.
        Exec("SELECT SHAIN WHERE AUTONO>0 ORDER BY IID", _dtSHAIN)
        Exec("SELECT TSAKIM WHERE AUTONO>0 ORDER BY IID", _dtTSAKIM)
        Exec("SELECT BUNRUI WHERE AUTONO>0", _dtBUNRUI)
        ' This sets the working project the forms act on. DailyReport_WithoutProject passes ""
        ' here.
        _SagyoKenmeiID = kenmeiID : _SagyoKenmeiEDA = "1" : _SagyoKenmei = "日報テスト邸"
        Shown.Clear()
    End Sub

    <Fact>
    Public Sub DailyReport_LandsInMonthTable_AndIsSummedByShukin()
        Prepare("N81")
        Dim frm As New frmNIPPO
        CallPrivate(frm, "frm_Load")
        frm.dtimeSAGYO.Value = New Date(2031, 5, 10)
        frm.cmbShain.SelectedItem = "N81:日報一郎"
        frm.cmbSAGYOS.SelectedItem = "7:30"
        frm.cmbSAGYOE.SelectedItem = "17:00"
        frm.txtKINGAKU.Text = "18000"
        frm.cmbSHIIRE.SelectedItem = "S81:資材商店"
        ' The material row's nine values follow the grid table's column order: name, spec,
        ' quantity, unit and price come after four empty cells.
        CType(frm.DataGridView2.DataSource, DataTable).Rows.Add("", "", "", "", "セメント", "25kg", "4", "袋", "800")
        CallPrivate(frm, "btnADD_Click")
        Assert.Contains("データ登録完了です。", Shown)
        '同じ日の2回目は使用部材だけ足す（作業の行は日・担当者・件名ごとに1行）
        CType(frm.DataGridView2.DataSource, DataTable).Rows.Add("", "", "", "", "砂", "", "1", "m3", "5000")
        CallPrivate(frm, "btnADD_Click")
        Dim dt As DataTable = Nothing
        ' The table name is built from the report date: 2031-05-10 gives "3105".
        Exec("SELECT NIPPO_3105 WHERE KENMEIID='N81' ORDER BY AUTONO", dt)
        ' The second save adds only the "砂" material row, so the table holds one work row and two
        ' material rows.
        Assert.Equal({"作業", "材料", "材料"}, dt.Select("").Select(Function(r) r("MODE").ToString))

        Dim shu As New frmSHUKIN
        CallPrivate(shu, "frm_Load")
        shu.dtpEND.Value = New Date(2031, 5, 31)
        shu.dtpSTART.Value = New Date(2031, 5, 1)
        CallPrivate(shu, "btnSTART_Click")
        Assert.Equal("20310510", shu.dgSHUKEI2.Rows(0).Cells("KEY").Value)
        Assert.Equal("7.5", shu.dgSHUKEI2.Rows(0).Cells("TOTALTIME").Value)
        ' The work row comes first, then each material as name and spec. "砂" has an empty spec,
        ' hence the trailing space.
        Assert.Equal("作業時間 ,セメント 25kg,砂 ", shu.dgSHUKEI.Rows(0).Cells("SAGYO").Value)
    End Sub

    <Fact>
    Public Sub Shukin_OneDayFromNoon_AndNamesWithQuote()
        Prepare("N82")
        ' N82 and S82 are added only once. The doubled quote in the statement stores O'Neil and
        ' Smith's 商店.
        If _dtSHAIN.Select("IID='N82'").Length = 0 Then
            Exec("INSERT SHAIN (IID,NAMAE) VALUES ('N82','O''Neil')")
            Exec("INSERT TSAKIM (IID,NAMAE,SHIIRE,GAICHU) VALUES ('S82','Smith''s 商店','1','')")
            Exec("SELECT SHAIN WHERE AUTONO>0 ORDER BY IID", _dtSHAIN)
            Exec("SELECT TSAKIM WHERE AUTONO>0 ORDER BY IID", _dtTSAKIM)
        End If
        _SagyoKenmei = "King's 邸"
        Dim frm As New frmNIPPO
        CallPrivate(frm, "frm_Load")
        frm.dtimeSAGYO.Value = New Date(2031, 6, 10)
        frm.cmbShain.SelectedItem = "N82:O'Neil"
        frm.cmbSAGYOS.SelectedItem = "8:00"
        frm.cmbSAGYOE.SelectedItem = "17:00"
        frm.txtKINGAKU.Text = "18000"
        frm.cmbSHIIRE.SelectedItem = "S82:Smith's 商店"
        CType(frm.DataGridView2.DataSource, DataTable).Rows.Add("", "", "", "", "砂", "", "1", "m3", "5000")
        CallPrivate(frm, "btnADD_Click")

        '開始がその日の正午、終了が同じ日の朝でも 1 日の範囲として集計する。日・仕入先ごと
        Dim shu As New frmSHUKIN
        CallPrivate(shu, "frm_Load")
        shu.dtpEND.Value = New Date(2031, 6, 10, 9, 0, 0)
        ' START at noon lies after END at 9:00 on the same day. It must still count as the single
        ' day 2031-06-10, with no message.
        shu.dtpSTART.Value = New Date(2031, 6, 10, 12, 0, 0)
        Shown.Clear()
        CallPrivate(shu, "btnSTART_Click")
        Assert.Empty(Shown)
        Assert.Equal("20310610", shu.dgSHUKEI2.Rows(0).Cells("KEY").Value)
        ' Grouping by supplier must cope with the quote in "Smith's".
        shu.rbSHIIRE.Checked = True
        CallPrivate(shu, "btnSTART_Click")
        Assert.Contains(shu.dgSHUKEI2.Rows.Cast(Of DataGridViewRow), Function(r) r.Cells("KEY").Value.ToString.Contains("Smith's"))
    End Sub

    <Fact>
    Public Sub Shukin_AttendanceSheet_JoinsTheDaysProjects()
        Prepare("N83")
        '同じ日に 2 件の件名で 8:00-12:00 と 13:00-17:00 に 4 時間ずつ
        For Each k As String In {"N83", "N84"}
            _SagyoKenmeiID = k
            Dim frm As New frmNIPPO
            CallPrivate(frm, "frm_Load")
            frm.dtimeSAGYO.Value = New Date(2031, 7, 10)
            frm.cmbShain.SelectedItem = "N81:日報一郎"
            frm.cmbSAGYOS.SelectedItem = If(k = "N83", "8:00", "13:00")
            frm.cmbSAGYOE.SelectedItem = If(k = "N83", "12:00", "17:00")
            frm.numTIME.Value = 4
            frm.txtKINGAKU.Text = "10000"
            CallPrivate(frm, "btnADD_Click")
        Next
        Dim shu As New frmSHUKIN
        CallPrivate(shu, "frm_Load")
        shu.dtpEND.Value = New Date(2031, 7, 31)
        shu.dtpSTART.Value = New Date(2031, 7, 1)
        ' STIME and ETIME are private string fields and are set by reflection to the sheet's 8 and
        ' 17.
        For Each f As String In {"STIME=8", "ETIME=17"}
            GetType(frmSHUKIN).GetField(f.Split("="c)(0), Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(shu, f.Split("="c)(1))
        Next
        ' Renders one page of PrintDocument1_PrintPage into a 1169×827 bitmap and returns it as
        ' PNG bytes so two renders can be compared.
        Dim page = Function() As Byte()
                       Using bmp As New Bitmap(1169, 827), g As Graphics = Graphics.FromImage(bmp), ms As New MemoryStream
                           Dim r As New Rectangle(0, 0, 1169, 827)
                           CallPrivate(shu, "PrintDocument1_PrintPage", shu.PrintDocument1, New Drawing.Printing.PrintPageEventArgs(g, r, r, New Drawing.Printing.PageSettings))
                           bmp.Save(ms, Drawing.Imaging.ImageFormat.Png)
                           Return ms.ToArray()
                       End Using
                   End Function
        Dim joined() As Byte = page()
        '同じ日を 8:00-17:00 の 8 時間 1 行にした出勤リストと同じになる
        Dim rows() As DataRow = CType(GetType(frmSHUKIN).GetField("_dtNIPPO", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(shu), DataTable).Select("TANTO='N81:日報一郎' AND YMD='20310710'", "AUTONO")
        ' The first row now ends at 17:00, and its SAGYOT becomes 4 + 4 = 8. The second row is
        ' deleted.
        rows(0)("SAGYOE") = "17:00" : rows(0)("SAGYOT") = CStr(CDec(rows(0)("SAGYOT")) + CDec(rows(1)("SAGYOT")))
        rows(1).Delete()
        ' The render must be byte-identical to one where the day is already a single 8-hour row.
        ' This proves the sheet joins the day's projects.
        Assert.Equal(page(), joined)
    End Sub

    <Fact>
    Public Sub SubcontractBudget_IsReadBackByCostCheck()
        Prepare("G81")
        Dim frm As New frmGAICHU_MITU
        CallPrivate(frm, "frm_Load")
        frm.cmbGAICHU.SelectedItem = "G81:外注工務店"
        frm.txtNAME.Text = "内装工事"
        frm.txtSURYO.Text = "2"
        frm.txtTANKA.Text = "15000"
        CallPrivate(frm, "btnADD_Click")
        '今月の日報の作業行（frmNIPPO が書く形）も原価に入る
        Dim t As String = "NIPPO_" & Now.ToString("yyMM"), c As String = "YMD,MODE,KENMEIID,KENMEIEDA,NAMAE,KIKAKU,TANI,KID,ROOTNO,BUNRUICD,SURYO,TANKA"
        Exec("CREATE " & t & " " & c)
        ' A work row dated today with quantity 1 and unit price 12000 gives the 12,000 expected
        ' below.
        Exec("INSERT " & t & " (" & c & ") VALUES ('" & Now.ToString("yyyyMMdd") & "','作業','G81','1','作業時間','','式','','','','1','12000')")

        Dim gen As New frmGENKA_JIKKO
        CallPrivate(gen, "frmGENKA_Load")
        CallPrivate(gen, "btnSTART_Click")  '表示されていないフォームでは PerformClick が働かない
        ' Two units at 15000 give 30,000.
        Assert.Equal("30,000", gen.lblGAICHUTOTAL.Text)
        Assert.Equal("12,000", gen.lblUTOTAL.Text)
    End Sub

    <Fact>
    Public Sub DailyReport_WithoutProject_IsRefused()
        ' The project ID is empty, so registration must be refused with the project message.
        Prepare("")
        Dim frm As New frmNIPPO
        CallPrivate(frm, "frm_Load")
        CallPrivate(frm, "btnADD_Click")
        Assert.Contains("件名を選択してください。", Shown)
        Assert.DoesNotContain("データ登録完了です。", Shown)
    End Sub

End Class
