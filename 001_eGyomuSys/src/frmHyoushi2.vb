Imports ValreRen

''' <summary>
''' 表紙データ＆印刷：作業中の件名の表紙（HYOUSHIM）を表紙No ごとに登録・修正し、印刷メニューを開く。
''' 表紙ごとに見積り表（MITU_ID-枝番）へ KID='HS' の行も書く（GetMainData(AddMode.HYOUSHI) の読む形）。
''' </summary>
Public Class frmHyoushi2

    ''' <summary>
    ''' Case ID and branch of the job in progress, copied at load. Every query, HS row and print
    ''' call in this form uses this pair.
    ''' </summary>
    Private _KENMEIID As String = ""
    Private _KENMEIEDA As String = ""
    ''' <summary>
    ''' BindData refills this table. Selection, save, print and the next cover number all look up
    ''' rows in it rather than in the database.
    ''' </summary>
    Private _dtHyoushi As New DataTable   'この件名の表紙

    Private Sub frm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The wait dialog stays up while Init and InitOriginal run their queries through BindData
        ' and GetKK.
        Dim w As New Waitdialog
        w.Show()
        w.Refresh()

        Call Init()
        ' InitOriginal must follow Init. clsCtrl sets fixed SelectedIndex values (1 and 3) on
        ' combos that Init fills, and those indexes do not exist in an empty combo.
        Call InitOriginal()

        w.Close()
    End Sub

    Private Sub Init()
        Me.DoubleBuffered = True
        pubNew(Me, Nothing)

        '提出先・見積担当者・桁数
        cmbTSAKI.Items.Clear()
        ' Items are IID:NAMAE. On save, CallExec keeps only the part before the colon as the
        ' stored code.
        For i As Integer = 0 To _dtTSAKIM.Rows.Count - 1
            cmbTSAKI.Items.Add(_dtTSAKIM.Rows(i).Item("IID").ToString & ":" & _dtTSAKIM.Rows(i).Item("NAMAE").ToString)
        Next
        cmbTANTO.Items.Clear()
        For i As Integer = 0 To _dtSHAIN.Rows.Count - 1
            cmbTANTO.Items.Add(_dtSHAIN.Rows(i).Item("IID").ToString & ":" & _dtSHAIN.Rows(i).Item("NAMAE").ToString)
        Next
        ' 印刷メニューは単価桁を NORMAL とそれ以外（S1）、数量桁を NORMAL/S1/S2/S3 で読む
        cmbTANKAKETA.Items.Clear()
        ' Item order matters: clsCtrl picks the defaults by position, index 1 here and index 3 in
        ' the quantity combo.
        cmbTANKAKETA.Items.AddRange(New String() {"NORMAL:整数", "S1:小数１桁"})
        cmbSURYOKETA.Items.Clear()
        cmbSURYOKETA.Items.AddRange(New String() {"NORMAL:整数", "S1:小数１桁", "S2:小数２桁", "S3:小数３桁"})
    End Sub

    Private Sub InitOriginal()
        Me.Text = "表紙データ　登録･修正･印刷フォーム"
        _KENMEIID = _SagyoKenmeiID
        _KENMEIEDA = _SagyoKenmeiEDA
        txtID.Text = _KENMEIID & "-" & _KENMEIEDA

        Call BindData()
        Call clsCtrl()
    End Sub

    ''' <summary>
    ''' この件名の表紙を読み直して一覧に出す。
    ''' </summary>
    Private Sub BindData()
        Dim ct As Integer = 0
        Dim ColDatas(99) As ColData
        ColDatas(ct).setProperty("HYOUSHINO", "表紙No", 60, ColData.TYPES.str, False, True, False) : ct += 1
        ColDatas(ct).setProperty("MDATE", "見積り日", 90, ColData.TYPES.str, False, True, False) : ct += 1
        ColDatas(ct).setProperty("TSAKI", "提出先", 200, ColData.TYPES.str, False, True, False) : ct += 1
        ColDatas(ct).setProperty("KINGAKU", "金額", 100, ColData.TYPES.strRight, False, True, False) : ct += 1
        ColDatas(ct).setProperty("NEBIKI", "値引き", 90, ColData.TYPES.strRight, False, True, False) : ct += 1
        ColDatas(ct).setProperty("AUTONO", "ｼｽﾃﾑID", 60, ColData.TYPES.str, False, True, False) : ct += 1
        ' The array is trimmed to the six columns actually set.
        ReDim Preserve ColDatas(ct - 1)

        Try
            Dim TmpDatatable As New DataTable
            Dim strTitles(ColDatas.Length - 1) As String, strCols(ColDatas.Length - 1) As String
            For i As Integer = 0 To ColDatas.Length - 1
                TmpDatatable.Columns.Add(ColDatas(i).COLNAME)
                strTitles(i) = ColDatas(i).GetColText()
                strCols(i) = ColDatas(i).COLNAME
            Next

            Dim strSql As String = ""
            Dim strMsg As String = ""
            ' Quotes in the case ID and branch are doubled. Only covers of this case are read, and
            ' marked rows are left out by the next line.
            strSql = "SELECT HYOUSHIM WHERE KENMEIID='" & _KENMEIID.Replace("'", "''") & "' AND KENMEIEDA='" & _KENMEIEDA.Replace("'", "''") & "'"
            strSql &= " AND (DELMARK IS NULL OR DELMARK='') ORDER BY AUTONO"
            _dtHyoushi = QueryDTData(strSql, strMsg)

            Dim hdr As DataRow
            For i As Integer = 0 To _dtHyoushi.Rows.Count - 1
                hdr = TmpDatatable.NewRow()
                hdr.Item("HYOUSHINO") = _dtHyoushi.Rows(i).Item("HYOUSHINO").ToString
                hdr.Item("MDATE") = _dtHyoushi.Rows(i).Item("MDATE").ToString
                ' The grid shows the customer name looked up from the stored code; an unknown code
                ' shows blank.
                hdr.Item("TSAKI") = GetTsakiName(_dtHyoushi.Rows(i).Item("TSAKI").ToString)
                hdr.Item("KINGAKU") = _dtHyoushi.Rows(i).Item("KINGAKU").ToString
                hdr.Item("NEBIKI") = _dtHyoushi.Rows(i).Item("NEBIKI").ToString
                hdr.Item("AUTONO") = _dtHyoushi.Rows(i).Item("AUTONO").ToString
                TmpDatatable.Rows.Add(hdr)
            Next

            PTS.GridBind(TmpDatatable, DataGridView1, strTitles, True, True, strCols, True, False, True)
        Catch ex As Exception
            PTS.ShowMsg(PTSClass.MsgType.FreeError, ex.ToString, "表紙データ取得エラー", "", "")
            PTS.SaveLog(ex.ToString)
        End Try
    End Sub

    Private Sub DataGridView1_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        ' Only clicks on button columns in data rows act; a header click has RowIndex -1.
        If TypeOf DataGridView1.Columns(e.ColumnIndex) Is DataGridViewButtonColumn AndAlso e.RowIndex >= 0 Then
            Dim strAUTONO As String = DataGridView1.Rows(e.RowIndex).Cells("AUTONO").Value.ToString
            ' The AUTONO cell links the grid row back to its full row in _dtHyoushi. CInt makes
            ' the filter a numeric comparison.
            Dim dr() As DataRow = _dtHyoushi.Select("AUTONO=" & CInt(strAUTONO))
            If dr.Length = 0 Then Exit Sub

            Select Case DataGridView1.Columns(e.ColumnIndex).Name
                Case "SEL"
                    txtHNO.Text = dr(0).Item("HYOUSHINO").ToString
                    Call SetCtrl(dr(0))
                Case "DEL"
                    If PTS.ShowMsg(PTSClass.MsgType.DELETE確認, "", "", "システムID：" & strAUTONO, "表紙No " & dr(0).Item("HYOUSHINO").ToString) = Windows.Forms.DialogResult.Yes Then
                        Dim strMsg As String = ""
                        ' 読む側は DELMARK の無い行だけを見るので、削除は印を付ける
                        QueryDTData("UPDATE HYOUSHIM (DELMARK,UDATE) VALUES ('1','" & Now.ToString & "') WHERE AUTONO=" & CInt(strAUTONO), strMsg)
                        ' The HS row in the estimate table is removed only after the cover is
                        ' marked successfully. If marking fails, both are kept.
                        If strMsg = "OK" Then
                            Dim drHS() As DataRow = GetHSRows(dr(0).Item("HYOUSHINO").ToString)
                            ' Only the first HS row with this cover number is deleted.
                            If drHS.Length > 0 Then DelMainData(_KENMEIID, _KENMEIEDA, drHS(0).Item("AUTONO").ToString)
                            PTS.ShowMsg(PTSClass.MsgType.FreeInfomation, "削除しました。", Application.ProductName, "", "")
                            ' The list is reloaded first, so clsCtrl computes the next number from
                            ' the remaining covers.
                            Call BindData()
                            Call clsCtrl()
                        Else
                            PTS.ShowMsg(PTSClass.MsgType.FreeError, "エラーが発生しました！ " & strMsg, Application.ProductName, "", "")
                        End If
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' 表紙No の表紙を読み込む。無ければその番号で新しい表紙として入力する。
    ''' </summary>
    Private Sub btnSEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSEL.Click
        ' The number is looked up in the loaded list, not the database, so covers saved elsewhere
        ' since the last BindData are not found.
        Dim dr() As DataRow = _dtHyoushi.Select("HYOUSHINO='" & txtHNO.Text.Replace("'", "''") & "'")
        If dr.Length > 0 Then
            Call SetCtrl(dr(0))
        Else
            Dim strNO As String = txtHNO.Text
            ' clsCtrl overwrites txtHNO with the next free number, so the typed number is kept
            ' aside and written back.
            Call clsCtrl()
            txtHNO.Text = strNO
            PTS.ShowMsg(PTSClass.MsgType.FreeInfomation, "表紙No " & strNO & " は未登録です。新しい表紙として入力してください。", "表紙データ", "", "")
        End If
    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        Call clsCtrl()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnADD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnADD.Click
        If txtHNO.Text = "" Then
            PTS.ShowMsg(PTSClass.MsgType.FreeError, "表紙Noを入力してください。", "入力エラーです", "", "")
            Exit Sub
        End If
        ' 印刷は金額・値引きを数値として読む
        If Not IsNumeric(txtKINGAKU.Text) OrElse (txtNEBIKI.Text <> "" AndAlso Not IsNumeric(txtNEBIKI.Text)) Then
            PTS.ShowMsg(PTSClass.MsgType.FreeError, "金額・値引きは数値で入力してください。", "入力エラーです", "", "")
            Exit Sub
        End If

        ' CallExec shows its own errors, so only success is reported here.
        If CallExec() Then
            PTS.ShowMsg(PTSClass.MsgType.FreeInfomation, "データ登録完了です。", "表紙データ登録", "", "")
        End If
    End Sub

    ''' <summary>
    ''' 表紙No が登録済みなら UPDATE、無ければ INSERT。続けて見積り表の HS 行を書く。
    ''' </summary>
    Private Function CallExec() As Boolean
        Dim strMode As String = ""
        Dim strMsg As String = ""
        Dim strNO As String = ""
        ' The cover number decides the mode: a loaded cover with the same number is updated,
        ' otherwise a new one is inserted.
        Dim dr() As DataRow = _dtHyoushi.Select("HYOUSHINO='" & txtHNO.Text.Replace("'", "''") & "'")

        Try
            If dr.Length > 0 Then
                strNO = dr(0).Item("AUTONO").ToString
                ' Declining the confirmation returns False without writing anything.
                If PTS.ShowMsg(PTSClass.MsgType.UPDATE確認, "", "", "システムID:" & strNO, "表紙No " & txtHNO.Text).ToString <> "Yes" Then
                    Return False
                End If
                strMode = "UPDATE"
            Else
                strMode = "INSERT"
            End If

            ' Each combo keeps only its code before the colon. An empty combo gives an empty
            ' string, because Split on an empty text returns one empty element.
            Dim strTSAKI As String = cmbTSAKI.Text.Split(":"c).GetValue(0).ToString
            Dim strTANTO As String = cmbTANTO.Text.Split(":"c).GetValue(0).ToString
            Dim strTANKAKETA As String = cmbTANKAKETA.Text.Split(":"c).GetValue(0).ToString
            Dim strSURYOKETA As String = cmbSURYOKETA.Text.Split(":"c).GetValue(0).ToString
            ' The date is stored as eight-digit yyyyMMdd text. SetCtrl and btnPRT_Click parse it
            ' back with the same format.
            Dim strMDATE As String = dtpMDATE.Value.ToString("yyyyMMdd")

            ' INSERT と UPDATE は同じ列と値。UPDATE だけ WHERE を付ける
            Dim cols() As String = {"KENMEIID", "KENMEIEDA", "HYOUSHINO", "KENMEINAME", "KENMEIJUSHO", "TSAKI", "AITETANTO", "MTANTO", _
                                    "MDATE", "YUKOKGN", "KOUKIS", "KOUKIE", "KINGAKU", "NEBIKI", "KOUMOKU", "TANKAKETA", "SURYOKETA", _
                                    "KBIKOU1", "KBIKOU2", "SHAMEI", "DAIHYO", "YUBIN", "JUSHO", "TEL", "FAX", "MAIL", "HP", _
                                    "IMG1", "IMG2", "BIKOU1", "BIKOU2", "DELMARK", "UDATE"}
            ' vals must match cols in count and order. Line breaks in the two addresses are stored
            ' as <>, and SetCtrl and btnPRT_Click turn them back.
            Dim vals() As String = {_KENMEIID, _KENMEIEDA, txtHNO.Text, txtNAME.Text, txtKJUSHO.Text.Replace(vbCrLf, "<>"), strTSAKI, txtAITETANTO.Text, strTANTO, _
                                    strMDATE, txtYUKOKGN.Text, txtKOUKIS.Text, txtKOUKIE.Text, txtKINGAKU.Text, txtNEBIKI.Text, txtKOUMOKU.Text, strTANKAKETA, strSURYOKETA, _
                                    txtKBIKOU1.Text, txtKBIKOU2.Text, txtSHAMEI.Text, txtDAIHYO.Text, txtYUBIN.Text, txtJUSHO.Text.Replace(vbCrLf, "<>"), txtTEL.Text, txtFAX.Text, txtMAIL.Text, txtHP.Text, _
                                    txtIMG1.Text, txtIMG2.Text, txtBIKOU1.Text, txtBIKOU2.Text, "", Now.ToString}
            ' This builds text such as INSERT HYOUSHIM (KENMEIID,...) VALUES ('A','1',...). Each
            ' value has its quotes doubled, and the last value closes the parenthesis instead of
            ' adding a comma.
            strMode &= " HYOUSHIM (" & String.Join(",", cols) & ") VALUES ("
            For i As Integer = 0 To vals.Length - 1
                strMode &= "'" & vals(i).Replace("'", "''") & "'" & If(i < vals.Length - 1, ",", ")")
            Next
            ' strNO is set only on the update path, so only an update gets a WHERE clause.
            If strNO <> "" Then
                strMode &= " WHERE AUTONO=" & strNO
            End If

            ' QueryDTData reports success by setting strMsg to OK; any other text is shown as the
            ' error.
            QueryDTData(strMode, strMsg)
            If strMsg <> "OK" Then
                PTS.ShowMsg(PTSClass.MsgType.FreeError, strMsg, Me.Text, "", "")
                Return False
            End If

            ' 見積り表の HS 行（項目の割り当ては GetMainData(AddMode.HYOUSHI) と同じ）
            Dim md As New MainData(AddMode.HYOUSHI, _KENMEIID, _KENMEIEDA)
            md.ZID = txtHNO.Text
            md.VIEWNO = strMDATE
            md.TANI = txtYUKOKGN.Text
            md.ROOTNO = txtKOUKIS.Text
            md.BUNRUICD = txtKOUKIE.Text
            md.BIKOU = txtBIKOU1.Text
            md.H2 = txtBIKOU2.Text
            md.TMPNO = txtKOUMOKU.Text
            md.H1 = strTANTO
            md.KINGAKU = txtKINGAKU.Text
            md.TANKA = txtNEBIKI.Text
            md.SURYO = strTSAKI
            md.NAMAE = GetTsakiName(strTSAKI)
            md.KIKAKU = txtAITETANTO.Text
            md.YOBI1 = txtIMG1.Text
            md.YOBI2 = txtIMG2.Text
            md.SHAIN = _TANTOCD
            md.INDATE = Now.ToString
            ' The existing HS row's AUTONO is passed when one has this cover number; otherwise an
            ' empty string is passed.
            Dim drHS() As DataRow = GetHSRows(txtHNO.Text)
            strMsg = SetMainData(md, If(drHS.Length > 0, drHS(0).Item("AUTONO").ToString, ""))
            ' An HS write error is only shown. The cover row is already saved, so the function
            ' goes on to reload and returns True.
            If strMsg <> "OK" Then
                PTS.ShowMsg(PTSClass.MsgType.FreeError, strMsg, Me.Text, "", "")
            End If
        Catch ex As Exception
            PTS.ShowMsg(PTSClass.MsgType.FreeError, ex.ToString, Me.Text, "", "")
            PTS.SaveLog(ex.ToString)
            Return False
        End Try

        ' The list is reloaded so later lookups and the next cover number include the saved cover.
        Call BindData()
        Return True
    End Function

    ''' <summary>
    ''' 表示中の表紙と件名の工事項目・明細で印刷メニューを開く（見積りフォームの簡易プレビューと同じ表の作り方）。
    ''' </summary>
    Private Sub btnPRT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPRT.Click
        ' Printing needs a saved cover whose number is in the loaded list.
        Dim dr() As DataRow = _dtHyoushi.Select("HYOUSHINO='" & txtHNO.Text.Replace("'", "''") & "'")
        If dr.Length = 0 Then
            PTS.ShowMsg(PTSClass.MsgType.FreeError, "表紙データを登録してから印刷してください。", "印刷プレビュー", "", "")
            Exit Sub
        End If

        '印刷用の表紙（印刷メニューが読む列を足す）
        Dim dtPrt As DataTable = _dtHyoushi.Clone
        dtPrt.ImportRow(dr(0))
        dtPrt.Columns.Add("EDA")
        dtPrt.Columns.Add("TotalKingaku")
        dtPrt.Columns.Add("ViewKOUMOKU")
        With dtPrt.Rows(0)
            .Item("EDA") = .Item("KENMEIEDA")
            ' Net total is amount minus discount, with a blank discount counted as 0. For example,
            ' KINGAKU 100000 and NEBIKI 5000 give 95000. CDec on KINGAKU depends on the numeric
            ' check made when saving.
            .Item("TotalKingaku") = CDec(.Item("KINGAKU").ToString) - If(IsNumeric(.Item("NEBIKI").ToString), CDec(.Item("NEBIKI").ToString), 0D)
            .Item("ViewKOUMOKU") = .Item("KOUMOKU")
            ' The customer code is replaced by its name in this print copy only.
            .Item("TSAKI") = GetTsakiName(.Item("TSAKI").ToString)
            .Item("KENMEIJUSHO") = .Item("KENMEIJUSHO").ToString.Replace("<>", vbCrLf)
            .Item("JUSHO") = .Item("JUSHO").ToString.Replace("<>", vbCrLf)
            Dim d As Date
            ' Eight-digit stored dates become the Japanese long form, with year, month and day
            ' followed by 年, 月 and 日 and no leading zeros. Text that does not parse is printed as
            ' stored.
            If Date.TryParseExact(.Item("MDATE").ToString, "yyyyMMdd", Nothing, Globalization.DateTimeStyles.None, d) Then
                .Item("MDATE") = d.ToString("yyyy年M月d日")
            End If
        End With

        Dim fa As New frmPrtDialog
        fa.TEISHUTUSAKI = dtPrt.Rows(0).Item("TSAKI").ToString
        fa.KENMEIID = _KENMEIID
        fa.EDA = _KENMEIEDA
        fa.KENMEINAME = dtPrt.Rows(0).Item("KENMEINAME").ToString

        ' The case's main table is read once here and passed to GetMainData for the detail lines.
        Dim KoeiMainDt As DataTable = GetMainDT(_KENMEIID, _KENMEIEDA)
        fa.dtHYOUSHI = dtPrt
        fa.dtKoujiKoumoku = GetKK()
        fa.dtShosai = GetMainData(AddMode.MITUMORI, _KENMEIID, _KENMEIEDA, KoeiMainDt)
        fa.VIEWMODE = "H"

        ' The dialog is modal; it is closed and disposed once it returns.
        fa.ShowDialog()
        fa.Close()
        fa.Dispose()
    End Sub

    ''' <summary>
    ''' 工事項目（工事項目フォームが見積りフォームへ渡すのと同じ作り方）。
    ''' </summary>
    Private Function GetKK() As DataTable
        ' Both printing and the default amount in clsCtrl use this, so both see the same item
        ' amounts.
        Dim dtMain As DataTable = BindMitumori(_KENMEIID, _KENMEIEDA, Nothing, Nothing, Nothing)
        Return BindKK(dtMain, _KENMEIID, _KENMEIEDA, Nothing, Nothing, HOJOMODE.MOTONE, PTSClass.MARUMEKETA.S1, PTSClass.MARUMEKETA.S1)
    End Function

    '表紙No の HS 行（見積り表が無ければ作る）
    Private Function GetHSRows(ByVal strNO As String) As DataRow()
        ' This reads the HS view of the whole case and filters it by cover number, with quotes
        ' doubled.
        Dim dtHS As DataTable = GetMainData(AddMode.HYOUSHI, _KENMEIID, _KENMEIEDA, GetMainDT(_KENMEIID, _KENMEIEDA))
        Return dtHS.Select("HYOUSHINO='" & strNO.Replace("'", "''") & "'")
    End Function

    ''' <summary>
    ''' Returns the customer name for a code, or an empty string when the code is blank or not
    ''' found.
    ''' </summary>
    Private Function GetTsakiName(ByVal strIID As String) As String
        Dim dr() As DataRow = _dtTSAKIM.Select("IID='" & strIID.Replace("'", "''") & "'")
        If dr.Length > 0 Then Return dr(0).Item("NAMAE").ToString
        Return ""
    End Function

    ''' <summary>
    ''' This reverses CallExec's storage: &lt;&gt; in addresses becomes a line break, and combos are
    ''' set from stored codes through GetComboINdex. An MDATE that does not parse leaves the date
    ''' picker unchanged.
    ''' </summary>
    Private Sub SetCtrl(ByVal dr As DataRow)
        txtNAME.Text = dr.Item("KENMEINAME").ToString
        txtKJUSHO.Text = dr.Item("KENMEIJUSHO").ToString.Replace("<>", vbCrLf)
        cmbTSAKI.SelectedIndex = GetComboINdex(cmbTSAKI, dr.Item("TSAKI").ToString)
        txtAITETANTO.Text = dr.Item("AITETANTO").ToString
        cmbTANTO.SelectedIndex = GetComboINdex(cmbTANTO, dr.Item("MTANTO").ToString)
        Dim d As Date
        If Date.TryParseExact(dr.Item("MDATE").ToString, "yyyyMMdd", Nothing, Globalization.DateTimeStyles.None, d) Then dtpMDATE.Value = d
        txtYUKOKGN.Text = dr.Item("YUKOKGN").ToString
        txtKOUKIS.Text = dr.Item("KOUKIS").ToString
        txtKOUKIE.Text = dr.Item("KOUKIE").ToString
        txtKINGAKU.Text = dr.Item("KINGAKU").ToString
        txtNEBIKI.Text = dr.Item("NEBIKI").ToString
        txtKOUMOKU.Text = dr.Item("KOUMOKU").ToString
        cmbTANKAKETA.SelectedIndex = GetComboINdex(cmbTANKAKETA, dr.Item("TANKAKETA").ToString)
        cmbSURYOKETA.SelectedIndex = GetComboINdex(cmbSURYOKETA, dr.Item("SURYOKETA").ToString)
        txtKBIKOU1.Text = dr.Item("KBIKOU1").ToString
        txtKBIKOU2.Text = dr.Item("KBIKOU2").ToString
        txtSHAMEI.Text = dr.Item("SHAMEI").ToString
        txtDAIHYO.Text = dr.Item("DAIHYO").ToString
        txtYUBIN.Text = dr.Item("YUBIN").ToString
        txtJUSHO.Text = dr.Item("JUSHO").ToString.Replace("<>", vbCrLf)
        txtTEL.Text = dr.Item("TEL").ToString
        txtFAX.Text = dr.Item("FAX").ToString
        txtMAIL.Text = dr.Item("MAIL").ToString
        txtHP.Text = dr.Item("HP").ToString
        txtIMG1.Text = dr.Item("IMG1").ToString
        txtIMG2.Text = dr.Item("IMG2").ToString
        txtBIKOU1.Text = dr.Item("BIKOU1").ToString
        txtBIKOU2.Text = dr.Item("BIKOU2").ToString
    End Sub

    '-----------------------------------------------------
    ' 新しい表紙：次の表紙No、件名・自社情報・工事項目の合計を初期値にする
    '-----------------------------------------------------
    Private Sub clsCtrl()
        ' The next number is one more than the largest numeric cover number, and non-numeric
        ' numbers are skipped. With covers 1, 3 and A the next is 4; with none it is 1.
        Dim iNo As Integer = 0
        For i As Integer = 0 To _dtHyoushi.Rows.Count - 1
            If IsNumeric(_dtHyoushi.Rows(i).Item("HYOUSHINO").ToString) Then iNo = Math.Max(iNo, CInt(_dtHyoushi.Rows(i).Item("HYOUSHINO").ToString))
        Next
        txtHNO.Text = CStr(iNo + 1)
        txtNAME.Text = _SagyoKenmei
        txtKJUSHO.Text = ""
        cmbTSAKI.SelectedIndex = -1
        txtAITETANTO.Text = ""
        cmbTANTO.SelectedIndex = GetComboINdex(cmbTANTO, _TANTOCD)
        dtpMDATE.Value = Today
        txtYUKOKGN.Text = ""
        txtKOUKIS.Text = ""
        txtKOUKIE.Text = ""
        txtNEBIKI.Text = ""
        txtKOUMOKU.Text = ""
        ' 印刷メニューの既定（単価 S1、数量 S3）
        cmbTANKAKETA.SelectedIndex = 1
        cmbSURYOKETA.SelectedIndex = 3
        txtKBIKOU1.Text = ""
        txtKBIKOU2.Text = ""

        '表紙に載る工事項目（別紙を除く）の合計
        Dim dKINGAKU As Decimal = 0
        Dim dtKK As DataTable = GetKK()
        For i As Integer = 0 To dtKK.Rows.Count - 1
            ' Item amounts are summed, skipping MODE BETU and non-numeric amounts. For example,
            ' items of 1000 and 2500 plus a BETU item of 700 give 3500.
            If dtKK.Rows(i).Item("MODE").ToString <> "BETU" AndAlso IsNumeric(dtKK.Rows(i).Item("KINGAKU").ToString) Then dKINGAKU += CDec(dtKK.Rows(i).Item("KINGAKU").ToString)
        Next
        ' Format 0 rounds the total to a whole number.
        txtKINGAKU.Text = dKINGAKU.ToString("0")

        ' Company details come from the row with IID 001. If that row is absent, those fields keep
        ' their previous contents.
        Dim jisha() As DataRow = _dtJISHA.Select("IID='001'")
        If jisha.Length > 0 Then
            txtSHAMEI.Text = jisha(0).Item("NAMAE").ToString
            txtDAIHYO.Text = jisha(0).Item("DAIHYO").ToString
            txtYUBIN.Text = jisha(0).Item("YUBIN").ToString
            txtJUSHO.Text = jisha(0).Item("JUSHO").ToString.Replace("<>", vbCrLf)
            txtTEL.Text = jisha(0).Item("TEL").ToString
            txtFAX.Text = jisha(0).Item("FAX").ToString
            txtMAIL.Text = jisha(0).Item("EMAIL").ToString
            txtHP.Text = jisha(0).Item("HP").ToString
            txtIMG1.Text = jisha(0).Item("IMG1").ToString
            txtIMG2.Text = jisha(0).Item("IMG2").ToString
            txtBIKOU1.Text = jisha(0).Item("BIKOU1").ToString
            txtBIKOU2.Text = jisha(0).Item("BIKOU2").ToString
        End If
    End Sub

End Class
