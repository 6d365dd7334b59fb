' Maintains the customer master table (TSAKIM) through one form that holds an edit panel and a
' grid of all or kana-filtered customers. On load, Init and InitOriginal run in that order, and
' InitOriginal's BindData fills the grid. The grid's SEL button copies a row into the text boxes
' and sets lblAUTONO. The grid's DEL button deletes a row after confirmation. btnADD calls
' CallExec, which runs an UPDATE when lblAUTONO holds a system ID and an INSERT when it is empty,
' then reloads the grid. lblAUTONO is the state shared between selecting a row, saving and
' clearing.
Imports ValreRen

Public Class FrmTsakiM
    ''' <summary>
    ''' Set through FormView before the form loads; Init reads it to choose between a normal and a
    ''' maximized window.
    ''' </summary>
    Private _IsAddFormView As Boolean
    ''' <summary>
    ''' Set through the write-only SHIIRE property; InitOriginal reads it once at load to pre-check
    ''' chkSHIIRE.
    ''' </summary>
    Private _IsSHIIREView As Boolean = False

    Private _KENMEIID As String = ""

    ''' <summary>
    ''' Only takes effect if assigned before Show, because Init reads the backing field during Load.
    ''' </summary>
    Public Property FormView() As Boolean
        Get
            Return _IsAddFormView
        End Get
        Set(ByVal value As Boolean)
            _IsAddFormView = value
        End Set
    End Property

    ''' <summary>
    ''' Write-only, so callers can request the SHIIRE check box pre-checked but cannot read the
    ''' choice back.
    ''' </summary>
    Public WriteOnly Property SHIIRE() As Boolean
        Set(value As Boolean)
            _IsSHIIREView = value
        End Set
    End Property

    ''' <summary>
    ''' Runs first on Load, so window state and cleared controls are in place before InitOriginal
    ''' binds data.
    ''' </summary>
    Private Sub Init()
        Me.DoubleBuffered = True

        ' True gives a normal window; false, the default, maximizes the form.
        If _IsAddFormView Then
            Me.WindowState = FormWindowState.Normal
        Else
            Me.WindowState = FormWindowState.Maximized
        End If

        'ｺﾝﾄﾛｰﾙの初期化
        pubNew(Me, Nothing)
        clsCtrl()

    End Sub


    ''' <summary>
    ''' The wait dialog is shown and refreshed before loading so it paints while the blocking
    ''' database read in BindData runs, and it is closed once loading ends.
    ''' </summary>
    Private Sub frm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim w As New Waitdialog

        w.Show()
        w.Refresh()

        Call Init()
        ' InitOriginal must follow Init, because Init's clsCtrl does not touch the check boxes and
        ' InitOriginal then sets chkSHIIRE.
        Call InitOriginal()

        Me.Enabled = True
        w.Close()

    End Sub

    ''' <summary>
    ''' Rebuilds the grid from TSAKIM; an empty FILTER loads every row with AUTONO&gt;0, otherwise
    ''' only rows whose KANA starts with FILTER. Results go into the shared _dtTSAKIM, which btnADD
    ''' later counts. Any exception is shown and logged, and the grid is left as it was.
    ''' </summary>
    Private Sub BindData(ByVal FILTER As String)
        '== DataView内にテーブル表示項目設定 ==============
        Dim ct As Integer = 0
        ' The array gets 100 slots (0 to 99), and ct counts how many are filled.
        Dim ColDatas(99) As ColData
        ColDatas(ct).setProperty("IID", "得意先ID", 70, ColData.TYPES.str, False, True, False)
        ct += 1
        ColDatas(ct).setProperty("NAMAE", "得意先名称", 150, ColData.TYPES.str, False, True, False)
        ct += 1
        ColDatas(ct).setProperty("FURIGANA", "ﾌﾘｶﾞﾅ", 100, ColData.TYPES.str, False, True, False)
        ct += 1
        ColDatas(ct).setProperty("JUSHO", "住所", 200, ColData.TYPES.str, False, True, False)
        ct += 1
        ColDatas(ct).setProperty("TEL", "電話番号", 180, ColData.TYPES.str, False, True, False)
        ct += 1
        ColDatas(ct).setProperty("EMAIL", "Mail", 170, ColData.TYPES.str, False, True, False)
        ct += 1
        ColDatas(ct).setProperty("SHIIRE", "仕入有", 170, ColData.TYPES.str, False, True, False)
        ct += 1
        ColDatas(ct).setProperty("AUTONO", "ｼｽﾃﾑID", 60, ColData.TYPES.str, False, True, False)
        ct += 1

        ' After the eight setProperty calls ct is 8, so the array is trimmed to indexes 0 to 7 and
        ' Length matches the column count.
        ReDim Preserve ColDatas(ct - 1)

        '見出し設定
        Dim dt As New DataTable
        Try
            Dim TmpDatatable As New DataTable

            ' strTitles and strCols are parallel to ColDatas: index i holds the heading text and
            ' the column name of the same column.
            Dim strTitles(ColDatas.Length - 1) As String, strCols(ColDatas.Length - 1) As String
            Dim i As Integer

            '見出しを登録する
            For i = 0 To ColDatas.Length - 1
                TmpDatatable.Columns.Add(ColDatas(i).COLNAME)
                strTitles(i) = ColDatas(i).GetColText()
                strCols(i) = ColDatas(i).COLNAME
            Next

            '============検索処理==============

            Dim strSql As String = ""
            Dim strMsg As String = ""

            ' Cleared first so the old rows are gone even if the query below throws before
            ' reassigning _dtTSAKIM.
            _dtTSAKIM.Clear()

            '------------２．２．１　管理台帳読込-------------

            strSql = "SELECT TSAKIM"
            ' An empty filter means no kana condition, so the button filter with an empty text box
            ' shows every row.
            If FILTER = "" Then
                strSql &= " WHERE AUTONO>0 ORDER BY IID"
            Else
                ' Single quotes are doubled for the SQL literal; for example, FILTER "O'Ka" gives
                ' WHERE KANA LIKE 'O''Ka%', a prefix match.
                strSql &= " WHERE KANA LIKE '" & FILTER.Replace("'", "''") & "%' ORDER BY IID"
            End If
            ' strMsg is not checked here; only an exception reaches the Catch.
            _dtTSAKIM = QueryDTData(strSql, strMsg)

            '==============================
            '標準の処理
            '==============================

            '------------------------------
            ' データをDataTableに代入 
            '------------------------------
            Dim hdr As DataRow

            ' Each value is copied as a string, so DBNull turns into an empty string in the grid.
            For i = 0 To _dtTSAKIM.Rows.Count - 1
                hdr = TmpDatatable.NewRow()
                hdr.Item("IID") = _dtTSAKIM.Rows(i).Item("IID").ToString
                hdr.Item("NAMAE") = _dtTSAKIM.Rows(i).Item("NAMAE").ToString

                ' The grid column FURIGANA is filled from the table column KANA; the other columns
                ' keep the same name.
                hdr.Item("FURIGANA") = _dtTSAKIM.Rows(i).Item("KANA").ToString

                hdr.Item("JUSHO") = _dtTSAKIM.Rows(i).Item("JUSHO").ToString
                hdr.Item("TEL") = _dtTSAKIM.Rows(i).Item("TEL").ToString

                hdr.Item("EMAIL") = _dtTSAKIM.Rows(i).Item("EMAIL").ToString
                hdr.Item("SHIIRE") = _dtTSAKIM.Rows(i).Item("SHIIRE").ToString
                hdr.Item("AUTONO") = _dtTSAKIM.Rows(i).Item("AUTONO").ToString
                TmpDatatable.Rows.Add(hdr)

            Next i



            '------------------------------
            ' データグリッドの列の設定 
            '------------------------------
            PTS.GridBind(TmpDatatable, _
                         DataGridView1, _
                         strTitles, _
                         True, True, _
                         strCols, _
                         True, False, True)
        Catch ex As Exception
            ' Shows the full exception text to the user and also writes it to the log.
            PTS.ShowMsg(PTSClass.MsgType.FreeError, ex.ToString, "得意先データ取得エラー", "", "")
            PTS.SaveLog(ex.ToString)
        End Try

    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        Call clsCtrl()
    End Sub

    ''' <summary>
    ''' Only clicks on button columns with a data row (RowIndex &gt;= 0) do anything, which excludes
    ''' the header row. The column name picks the action.
    ''' </summary>
    Private Sub DataGridView1_CellContentClick( _
    ByVal sender As Object, _
    ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) _
    Handles DataGridView1.CellContentClick

        If TypeOf DataGridView1.Columns(e.ColumnIndex) _
            Is DataGridViewButtonColumn AndAlso _
                e.RowIndex >= 0 Then

            'レコードの参照
            Dim strSQL As String = ""
            Dim strMsg As String = ""
            Dim strAUTONO As String = ""
            Dim strKENMEIID As String = ""
            Dim dt As New DataTable

            ' The hidden AUTONO cell supplies the system ID used in both the SELECT and the
            ' DELETE.
            strAUTONO = DataGridView1.Rows(e.RowIndex).Cells("AUTONO").Value

            Select Case DataGridView1.Columns(e.ColumnIndex).Name
                Case "SEL"

                    ' Re-reads the record instead of trusting the grid, because the edit panel
                    ' needs fields that the grid does not show (YUBIN, FAX, BUSHO and others).
                    strSQL = "SELECT TSAKIM WHERE AUTONO=" & strAUTONO
                    dt = QueryDTData(strSQL, strMsg)

                    If dt.Rows.Count > 0 Then
                        ' Setting lblAUTONO switches the next save in CallExec from INSERT to
                        ' UPDATE for this record.
                        lblAUTONO.Text = strAUTONO

                        txtID.Text = dt.Rows(0).Item("IID").ToString
                        txtName.Text = dt.Rows(0).Item("NAMAE").ToString
                        txtFURIGANA.Text = dt.Rows(0).Item("KANA").ToString
                        txtYUBIN.Text = dt.Rows(0).Item("YUBIN").ToString
                        ' Line breaks are stored as "<>"; CallExec encodes them the same way, so
                        ' "1-2<>Bldg" appears here as two lines.
                        txtJUSHO.Text = dt.Rows(0).Item("JUSHO").ToString.Replace("<>", vbCrLf) '-改行対応-2012/05/01
                        txtTEL.Text = dt.Rows(0).Item("TEL").ToString
                        txtFAX.Text = dt.Rows(0).Item("FAX").ToString
                        txtMAIL.Text = dt.Rows(0).Item("EMAIL").ToString
                        TxtBUSHO.Text = dt.Rows(0).Item("BUSHO").ToString
                        txtBIKOU.Text = dt.Rows(0).Item("BIKOU").ToString.Replace("<>", vbCrLf) '-改行対応-2012/05/01
                        TxtURL.Text = dt.Rows(0).Item("URL").ToString
                        TxtTANTO.Text = dt.Rows(0).Item("TANTO").ToString
                        ' chkSHIIRE and chkGAICHU are set from the stored strings through GetChk,
                        ' which mirrors CallExec's GetChkStr.
                        chkSHIIRE.Checked = GetChk(dt.Rows(0).Item("SHIIRE").ToString)
                        chkGAICHU.Checked = GetChk(dt.Rows(0).Item("GAICHU").ToString)
                    Else

                    End If

                Case "DEL"

                    ' The value in the second grid cell is only passed to the confirmation dialog
                    ' as display text.
                    strKENMEIID = DataGridView1.Rows(e.RowIndex).Cells(1).Value

                    ' The DELETE runs only if the user answers Yes.
                    If PTS.ShowMsg(PTSClass.MsgType.DELETE確認, "", "", "システムID：" & strAUTONO, strKENMEIID) = Windows.Forms.DialogResult.Yes Then
                        strSQL = "DELETE TSAKIM WHERE AUTONO=" & strAUTONO 'CSQL V11.0
                        dt = QueryDTData(strSQL, strMsg)

                        ' QueryDTData reports success by setting strMsg to "OK"; any other text is
                        ' shown as the error.
                        If strMsg = "OK" Then
                            PTS.ShowMsg(PTSClass.MsgType.FreeInfomation, "削除しました。", Application.ProductName, "", "")
                            ' Reloads with no filter, so a filter the user had applied is dropped
                            ' after a delete.
                            BindData("")
                        Else
                            PTS.ShowMsg(PTSClass.MsgType.FreeError, "エラーが発生しました！ " & strMsg, Application.ProductName, "", "")
                        End If
                    Else
                        '何もしない
                    End If

            End Select
        Else

        End If

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        ' Focus moves to txtID before Close, so the control that had focus loses it first.
        Me.txtID.Focus()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Saves the edit panel through CallExec. In TEST run mode, the limit check uses the row count
    ''' of the list last loaded into _dtTSAKIM, so the result depends on the filter that was last
    ''' applied.
    ''' </summary>
    Private Sub btnADD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnADD.Click

        Select Case _Run_mode

            Case RunMode.TEST
                If _dtTSAKIM.Rows.Count > 2 Then
                    PTS.ShowMsg(PTSClass.MsgType.FreeError, "試用版ご利用の場合、得意先登録数は２件までになります。", "試用版制限", "", "")
                    Exit Sub
                End If
            Case Else

        End Select

        ' The completion message below is shown after CallExec returns.
        Call CallExec()

        PTS.ShowMsg(PTSClass.MsgType.FreeInfomation, "データ登録完了です。", "得意先データ登録", "", "")

    End Sub


    ''' <summary>
    ''' Sets the caption, applies the SHIIRE request and performs the first unfiltered grid load.
    ''' </summary>
    Private Sub InitOriginal()
        '単体初期処理
        Me.Text = "得意先情報　登録･修正フォーム"

        ' Only ever checks the box; a false value leaves the designer's state alone.
        If _IsSHIIREView = True Then
            Me.chkSHIIRE.Checked = True
        End If

        '表示設定
        '------------------------------
        ' 表示準備
        '------------------------------
        Call BindData("")


    End Sub

    ''' <summary>
    ''' Builds a single statement from the edit panel. The mode keyword comes first, then the same
    ''' fourteen-column list and values for both modes. An UPDATE asks for confirmation and adds a
    ''' WHERE AUTONO clause. After the save, lblAUTONO is cleared and the grid is reloaded
    ''' unfiltered.
    ''' </summary>
    Private Sub CallExec()

        ' An empty lblAUTONO, set by clsCtrl or after a save, means a new record.
        Dim strNO As String = lblAUTONO.Text
        Dim strMode As String = ""
        Dim strMsg As String = ""
        Dim dt As New DataTable

        Dim strID As String = ""
        Dim strNAME As String = ""
        Dim strFURIGANA As String = ""
        Dim strYUBIN As String = ""
        Dim strJUSHO As String = ""
        Dim strTEL As String = ""
        Dim strFAX As String = ""   '2012/03/29
        Dim strMAIL As String = ""
        Dim strBUSHO As String = ""
        Dim strTANTO As String = ""
        Dim strURL As String = ""
        Dim strBIKOU As String = ""
        Dim strSHIIRE As String = ""
        Dim strGAICHU As String = ""
        Dim strTCD As String = ""


        Try

            strID = txtID.Text
            strNAME = txtName.Text
            strFURIGANA = txtFURIGANA.Text
            strYUBIN = txtYUBIN.Text
            ' Multi-line text is flattened to "<>" so it can be stored, and the SEL handler
            ' restores it.
            strJUSHO = txtJUSHO.Text.Replace(vbCrLf, "<>") '-改行対応-2012/05/01
            strTEL = txtTEL.Text
            strFAX = txtFAX.Text '2012/03/29
            strMAIL = txtMAIL.Text
            strBUSHO = TxtBUSHO.Text
            strTANTO = TxtTANTO.Text
            strURL = TxtURL.Text
            strBIKOU = txtBIKOU.Text.Replace(vbCrLf, "<>") '-改行対応-2012/05/01
            ' The check box states become the strings stored in SHIIRE and GAICHU; GetChk reverses
            ' this when a row is loaded.
            strSHIIRE = GetChkStr(chkSHIIRE.Checked, "")
            strGAICHU = GetChkStr(chkGAICHU.Checked, "")
            ' strTCD is read from _TANTOCD but is not part of the statement.
            strTCD = _TANTOCD
            '----------データ変更--------

            If strNO <> "" Then
                ' If the user declines, the method returns before the clearing and reloading at
                ' the end, so the panel keeps the record.
                If PTS.ShowMsg(PTSClass.MsgType.UPDATE確認, "", "", "システムID:" & strNO, strNAME).ToString <> "Yes" Then
                    Exit Sub
                End If
                strMode = "UPDATE"
            Else
                strMode = "INSERT"
            End If


            ' The column order here must match the order of the values appended below, one literal
            ' per column.
            strMode &= " TSAKIM " & _
                "(IID,NAMAE,KANA,BUSHO,TANTO," & _
                "YUBIN,JUSHO,TEL,FAX," & _
                "EMAIL,URL,BIKOU,SHIIRE,GAICHU" & _
                ") VALUES ("

            ' Every value is a quoted string with single quotes doubled, so a name such as O'Neil
            ' is written as 'O''Neil'.
            strMode &= "'" & strID.Replace("'", "''") & "',"
            strMode &= "'" & strNAME.Replace("'", "''") & "',"
            strMode &= "'" & strFURIGANA.Replace("'", "''") & "',"
            strMode &= "'" & strBUSHO.Replace("'", "''") & "',"
            strMode &= "'" & strTANTO.Replace("'", "''") & "',"

            strMode &= "'" & strYUBIN.Replace("'", "''") & "',"
            strMode &= "'" & strJUSHO.Replace("'", "''") & "',"
            strMode &= "'" & strTEL.Replace("'", "''") & "',"
            strMode &= "'" & strFAX.Replace("'", "''") & "',"

            strMode &= "'" & strMAIL.Replace("'", "''") & "',"
            strMode &= "'" & strURL.Replace("'", "''") & "',"
            strMode &= "'" & strBIKOU.Replace("'", "''") & "',"
            strMode &= "'" & strSHIIRE.Replace("'", "''") & "',"
            strMode &= "'" & strGAICHU.Replace("'", "''") & "')"

            ' Only the UPDATE form gets a WHERE clause, restricting the change to the selected
            ' system ID.
            If strNO <> "" Then
                strMode &= " WHERE AUTONO=" & strNO
            End If


            dt = QueryDTData(strMode, strMsg)


            ' A failed statement only shows a message; lblAUTONO is still cleared afterwards, so a
            ' retry would save as INSERT.
            If strMsg <> "OK" Then
                PTS.ShowMsg(PTSClass.MsgType.FreeError, strMsg, Me.Text, "", "")
                'SQLエラー
            End If

            'クリア処理　-変更-'2013/04/01 - 2013/04/11
            lblAUTONO.Text = ""

        Catch ex As Exception
            PTS.ShowMsg(PTSClass.MsgType.FreeError, ex.ToString, Me.Text, "", "")
            PTS.SaveLog(ex.ToString)

        End Try

        ' Runs after both success and failure, so the grid always shows the table's current
        ' contents.
        Call BindData("")

    End Sub

    '-----------------------------------------------------
    ' フォームコントロール初期処理
    '-----------------------------------------------------
    Private Sub clsCtrl()

        '----テキスト初期化
        txtBIKOU.Text = ""
        txtFURIGANA.Text = ""
        ' The ID box is reset to "T" rather than empty. The check boxes and the filter box are not
        ' reset here.
        txtID.Text = "T"    '2012/12/20

        txtJUSHO.Text = ""
        TxtBUSHO.Text = ""
        TxtTANTO.Text = ""
        txtMAIL.Text = ""
        txtName.Text = ""
        txtTEL.Text = ""
        txtYUBIN.Text = ""
        TxtURL.Text = ""
        txtFAX.Text = ""
        lblAUTONO.Text = ""

    End Sub

    'エンターキー制御
    Private Sub txtBIKOU_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBIKOU.KeyDown
        ' Enter moves focus to the next control instead of submitting; the same pattern repeats
        ' for each text box below.
        If e.KeyCode = Keys.Enter Then _
PTS.NextFocus(sender)
    End Sub

    Private Sub txtFURIGANA_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFURIGANA.KeyDown
        If e.KeyCode = Keys.Enter Then _
        PTS.NextFocus(sender)
    End Sub

    Private Sub txtID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtID.KeyDown
        If e.KeyCode = Keys.Enter Then _
PTS.NextFocus(sender)
    End Sub

    Private Sub txtJUSHO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtJUSHO.KeyDown
        If e.KeyCode = Keys.Enter Then _
PTS.NextFocus(sender)
    End Sub

    Private Sub txtFAX_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFAX.KeyDown
        If e.KeyCode = Keys.Enter Then _
PTS.NextFocus(sender)
    End Sub


    Private Sub txtMAIL_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMAIL.KeyDown
        If e.KeyCode = Keys.Enter Then _
PTS.NextFocus(sender)

    End Sub

    Private Sub txtNAME_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then _
PTS.NextFocus(sender)

    End Sub

    Private Sub txtTEL_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTEL.KeyDown
        If e.KeyCode = Keys.Enter Then _
PTS.NextFocus(sender)

    End Sub

    Private Sub txtYUBIN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtYUBIN.KeyDown
        If e.KeyCode = Keys.Enter Then _
PTS.NextFocus(sender)
    End Sub


    Private Sub txtBUSHO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtBUSHO.KeyDown
        If e.KeyCode = Keys.Enter Then _
PTS.NextFocus(sender)

    End Sub

    Private Sub txtTANTO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtTANTO.KeyDown
        If e.KeyCode = Keys.Enter Then _
PTS.NextFocus(sender)

    End Sub


    Private Sub txtURL_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtURL.KeyDown
        If e.KeyCode = Keys.Enter Then _
PTS.NextFocus(sender)

    End Sub

    ''' <summary>
    ''' Builds the reading from txtName's kana events: each committed reading is appended to
    ''' txtFURIGANA, and a cancel clears it.
    ''' </summary>
    Private Sub CustomTextBox1_KanaCommitted(ByVal e As KanaEventArgs) Handles txtName.KanaCommitted

        If e.Cancel Then
            Me.txtFURIGANA.Text = String.Empty
        Else
            Me.txtFURIGANA.Text &= e.Kana
        End If

    End Sub

    Private Sub txtNAME_KeyDown1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.KeyDown
        If e.KeyCode = Keys.Enter Then _
PTS.NextFocus(sender)

    End Sub

    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged

    End Sub

    Private Sub btnFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilter.Click

        ' Uses the filter box text as a KANA prefix; an empty box reloads every customer.
        Call BindData(txtFKANA.Text)

    End Sub
End Class
