Imports ValreRen

''' <summary>
''' 社員マスター（SHAIN）の登録・修正・削除。管理者（IID '000'）はシステム管理（frmIPdialog）で扱うので、ここでは変更しない。
''' </summary>
Public Class frmShain

    ''' <summary>
    ''' IID reserved for the administrator. A grid row with this IID cannot be selected or deleted,
    ''' and btnADD refuses to save an ID typed as this value.
    ''' </summary>
    Private Const KANRISHA_ID As String = "000"
    Private Const KANRISHA_MSG As String = "管理者（ID:000）はシステム管理で変更してください。"

    ''' <summary>
    ''' Fills the labour-rate combo with "TANKA:NAMAE" items in _dtRoumu row order. CallExec saves
    ''' only the text before the first colon. For example, TANKA 18000 gives an item starting
    ''' "18000:", and 18000 is what gets stored.
    ''' </summary>
    Private Sub Init()
        Me.DoubleBuffered = True
        Me.WindowState = FormWindowState.Maximized

        'ｺﾝﾄﾛｰﾙの初期化
        pubNew(Me, Nothing)

        '労務単価の候補（単価:名称）
        cmbROUMU.Items.Clear()
        ' _dtRoumu must already be loaded when the form opens. An empty table leaves the combo
        ' with no items, and the field can still be typed into.
        For i As Integer = 0 To _dtRoumu.Rows.Count - 1
            cmbROUMU.Items.Add(_dtRoumu.Rows(i).Item("TANKA").ToString & ":" & _dtRoumu.Rows(i).Item("NAMAE").ToString)
        Next
        ' Clears the fields and lblAUTONO, so the form starts in new-entry (INSERT) mode.
        clsCtrl()

    End Sub

    ''' <summary>
    ''' The wait dialog is shown and refreshed first so it paints before the synchronous loading
    ''' below. Init fills the controls, then InitOriginal loads the list.
    ''' </summary>
    Private Sub frm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim w As New Waitdialog

        w.Show()
        w.Refresh()

        Call Init()
        Call InitOriginal()

        Me.Enabled = True
        w.Close()

    End Sub

    Private Sub InitOriginal()
        '単体初期処理
        Me.Text = "社員情報　登録･修正フォーム"

        ' An empty filter lists every employee.
        Call BindData("")

    End Sub

    ''' <summary>
    ''' Defines the eight display columns and reloads the shared _dtSHAIN. It then copies the rows
    ''' whose KANA starts with FILTER into a string-only table and binds that table to the grid.
    ''' Every save and delete calls this, so _dtSHAIN is refreshed for the rest of the program too.
    ''' </summary>
    Private Sub BindData(ByVal FILTER As String)
        '== DataView内にテーブル表示項目設定 ==============
        Dim ct As Integer = 0
        ' A 100-slot buffer. It is trimmed to the ct entries actually filled, eight here.
        Dim ColDatas(99) As ColData
        ColDatas(ct).setProperty("IID", "社員ID", 70, ColData.TYPES.str, False, True, False)
        ct += 1
        ColDatas(ct).setProperty("NAMAE", "氏名", 150, ColData.TYPES.str, False, True, False)
        ct += 1
        ColDatas(ct).setProperty("KANA", "ﾌﾘｶﾞﾅ", 100, ColData.TYPES.str, False, True, False)
        ct += 1
        ColDatas(ct).setProperty("BUSHO", "部署", 100, ColData.TYPES.str, False, True, False)
        ct += 1
        ColDatas(ct).setProperty("TEL", "電話番号", 120, ColData.TYPES.str, False, True, False)
        ct += 1
        ColDatas(ct).setProperty("KEITAI", "携帯電話", 120, ColData.TYPES.str, False, True, False)
        ct += 1
        ColDatas(ct).setProperty("EMAIL", "Mail", 170, ColData.TYPES.str, False, True, False)
        ct += 1
        ColDatas(ct).setProperty("AUTONO", "ｼｽﾃﾑID", 60, ColData.TYPES.str, False, True, False)
        ct += 1

        ReDim Preserve ColDatas(ct - 1)

        Try
            Dim TmpDatatable As New DataTable
            ' strTitles and strCols are parallel to ColDatas. The column names also serve as the
            ' source fields read from _dtSHAIN below.
            Dim strTitles(ColDatas.Length - 1) As String, strCols(ColDatas.Length - 1) As String
            Dim i As Integer

            '見出しを登録する
            For i = 0 To ColDatas.Length - 1
                TmpDatatable.Columns.Add(ColDatas(i).COLNAME)
                strTitles(i) = ColDatas(i).GetColText()
                strCols(i) = ColDatas(i).COLNAME
            Next

            '社員マスター（共通の _dtSHAIN）を MDIMain_Load と同じ条件で読み直す
            Dim strMsg As String = ""
            ' The reload replaces the shared table itself, not only this form's view of it.
            _dtSHAIN = QueryDTData("SELECT SHAIN WHERE AUTONO>0 ORDER BY IID", strMsg)

            '一覧はﾌﾘｶﾞﾅの前方一致で絞り込む
            Dim strWhere As String = ""
            ' Apostrophes are doubled so the DataTable filter expression stays valid. For example,
            ' "ヤ" becomes "KANA LIKE 'ヤ%'". An empty FILTER leaves strWhere empty, and Select then
            ' returns all rows.
            If FILTER <> "" Then strWhere = "KANA LIKE '" & FILTER.Replace("'", "''") & "%'"
            For Each dr As DataRow In _dtSHAIN.Select(strWhere, "IID")
                Dim hdr As DataRow = TmpDatatable.NewRow()
                For i = 0 To strCols.Length - 1
                    ' Each value is stored as text, so the grid compares and sorts every column as
                    ' a string.
                    hdr.Item(strCols(i)) = dr.Item(strCols(i)).ToString
                Next
                TmpDatatable.Rows.Add(hdr)
            Next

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
            ' On an error the message is shown and logged, and the grid keeps whatever it was
            ' bound to before.
            PTS.ShowMsg(PTSClass.MsgType.FreeError, ex.ToString, "社員データ取得エラー", "", "")
            PTS.SaveLog(ex.ToString)
        End Try

    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        Call clsCtrl()
    End Sub

    Private Sub DataGridView1_CellContentClick( _
    ByVal sender As Object, _
    ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) _
    Handles DataGridView1.CellContentClick

        ' Reacts only to button columns and ignores the header row, whose RowIndex is -1.
        If TypeOf DataGridView1.Columns(e.ColumnIndex) Is DataGridViewButtonColumn AndAlso e.RowIndex >= 0 Then

            Dim strSQL As String = ""
            Dim strMsg As String = ""
            ' AUTONO is concatenated into the SQL below without quotes, as a number.
            Dim strAUTONO As String = DataGridView1.Rows(e.RowIndex).Cells("AUTONO").Value
            Dim dt As New DataTable

            '管理者の行は選択も削除もしない
            If DataGridView1.Rows(e.RowIndex).Cells("IID").Value = KANRISHA_ID Then
                PTS.ShowMsg(PTSClass.MsgType.FreeError, KANRISHA_MSG, "社員データ登録", "", "")
                Exit Sub
            End If

            Select Case DataGridView1.Columns(e.ColumnIndex).Name
                Case "SEL"

                    ' The row is read again from the database because the grid holds only eight
                    ' columns. Fields such as PASSWORD, JUSHO and BIKOU are not in the grid.
                    strSQL = "SELECT SHAIN WHERE AUTONO=" & strAUTONO
                    dt = QueryDTData(strSQL, strMsg)

                    If dt.Rows.Count > 0 Then
                        ' A non-empty lblAUTONO is what makes CallExec issue an UPDATE instead of
                        ' an INSERT.
                        lblAUTONO.Text = strAUTONO
                        With dt.Rows(0)
                            txtID.Text = .Item("IID").ToString
                            txtName.Text = .Item("NAMAE").ToString
                            txtFURIGANA.Text = .Item("KANA").ToString
                            TxtBUSHO.Text = .Item("BUSHO").ToString
                            txtPASS.Text = .Item("PASSWORD").ToString
                            txtYUBIN.Text = .Item("YUBIN").ToString
                            ' "<>" is stored in place of line breaks. CallExec does the reverse
                            ' replacement before saving.
                            txtJUSHO.Text = .Item("JUSHO").ToString.Replace("<>", vbCrLf)
                            txtTEL.Text = .Item("TEL").ToString
                            txtKEITAI.Text = .Item("KEITAI").ToString
                            txtMAIL.Text = .Item("EMAIL").ToString
                            txtKINKYU.Text = .Item("KINKYU").ToString
                            txtBIKOU.Text = .Item("BIKOU").ToString.Replace("<>", vbCrLf)
                            txtBIRTH.Text = .Item("BIRTH").ToString
                            txtMENKYO.Text = .Item("MENKYO").ToString
                            txtSHIKAKU.Text = .Item("SHIKAKUFILE").ToString
                            txtKENKO.Text = .Item("KENKO").ToString
                            cmbROUMU.SelectedIndex = GetComboINdex(cmbROUMU, .Item("ROUMU").ToString)
                            ' A stored rate that matches no combo item is still shown, as free
                            ' text. CallExec's Split then saves that text unchanged, so a plain
                            ' "18000" survives a round trip.
                            If cmbROUMU.SelectedIndex < 0 Then cmbROUMU.Text = .Item("ROUMU").ToString
                            chkMKENGEN.Checked = GetChk(.Item("MKENGEN").ToString)
                            chkDKENGEN.Checked = GetChk(.Item("DKENGEN").ToString)
                        End With
                    End If

                Case "DEL"

                    ' The row is deleted only if the user answers Yes. The prompt shows the system
                    ' ID and the name.
                    If PTS.ShowMsg(PTSClass.MsgType.DELETE確認, "", "", "システムID：" & strAUTONO, DataGridView1.Rows(e.RowIndex).Cells("NAMAE").Value) = Windows.Forms.DialogResult.Yes Then
                        strSQL = "DELETE SHAIN WHERE AUTONO=" & strAUTONO
                        dt = QueryDTData(strSQL, strMsg)

                        ' QueryDTData reports success by setting strMsg to "OK"; any other value
                        ' is shown as the error.
                        If strMsg = "OK" Then
                            PTS.ShowMsg(PTSClass.MsgType.FreeInfomation, "削除しました。", Application.ProductName, "", "")
                            ' Clearing first resets lblAUTONO, so a deleted row cannot remain the
                            ' target of a later UPDATE.
                            Call clsCtrl()
                            BindData("")
                        Else
                            PTS.ShowMsg(PTSClass.MsgType.FreeError, "エラーが発生しました！ " & strMsg, Application.ProductName, "", "")
                        End If
                    End If

            End Select
        End If

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Checks run in order: ID present, not the administrator ID, name present, then no duplicate
    ''' ID. Each failure focuses the offending field and stops before anything is saved.
    ''' </summary>
    Private Sub btnADD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnADD.Click

        '入力チェック
        If txtID.Text = "" Then
            PTS.ShowMsg(PTSClass.MsgType.FreeError, "社員IDを入力してください。", "入力エラーです", "", "")
            txtID.Focus()
            Exit Sub
        End If
        If txtID.Text = KANRISHA_ID Then
            PTS.ShowMsg(PTSClass.MsgType.FreeError, KANRISHA_MSG, "入力エラーです", "", "")
            txtID.Focus()
            Exit Sub
        End If
        If txtName.Text = "" Then
            PTS.ShowMsg(PTSClass.MsgType.FreeError, "氏名を入力してください。", "入力エラーです", "", "")
            txtName.Focus()
            Exit Sub
        End If

        '社員IDの重複チェック（ログインは社員IDで行う）
        Dim strMsg As String = ""
        Dim dt As DataTable = QueryDTData("SELECT SHAIN WHERE IID='" & txtID.Text.Replace("'", "''") & "'", strMsg)
        ' Val of an empty label is 0, so in new-entry mode any existing row with this IID blocks
        ' the save. In edit mode the edited row is excluded. For example, editing AUTONO 12
        ' ignores row 12 but is blocked by row 30 with the same IID. If the query does not return
        ' "OK", the duplicate check is skipped.
        If strMsg = "OK" AndAlso dt.Select("AUTONO<>" & Val(lblAUTONO.Text)).Length > 0 Then
            PTS.ShowMsg(PTSClass.MsgType.FreeError, "社員ID「" & txtID.Text & "」は登録済みです。", "入力エラーです", "", "")
            txtID.Focus()
            Exit Sub
        End If

        Call CallExec()

    End Sub

    ''' <summary>
    ''' Builds one statement, "INSERT SHAIN (…) VALUES (…)" or "UPDATE SHAIN (…) VALUES (…) WHERE
    ''' AUTONO=n", in QueryDTData's command form, and runs it.
    ''' </summary>
    Private Sub CallExec()

        ' lblAUTONO が空なら新規（INSERT）、一覧から選択した行なら UPDATE
        Dim strNO As String = lblAUTONO.Text
        Dim strMode As String = ""
        Dim strMsg As String = ""
        Dim dt As New DataTable

        Try
            If strNO <> "" Then
                ' Answering anything but Yes exits here, inside the Try, so the list refresh at
                ' the end is skipped as well.
                If PTS.ShowMsg(PTSClass.MsgType.UPDATE確認, "", "", "システムID:" & strNO, txtName.Text).ToString <> "Yes" Then
                    Exit Sub
                End If
                strMode = "UPDATE"
            Else
                strMode = "INSERT"
            End If

            ' INSERT と UPDATE は同じ列リストを使う（登録日は INSERT のときだけ）
            Dim strVals() As String = {txtID.Text, txtName.Text, txtFURIGANA.Text, TxtBUSHO.Text, txtPASS.Text, _
                                       txtYUBIN.Text, txtJUSHO.Text.Replace(vbCrLf, "<>"), txtTEL.Text, txtKEITAI.Text, txtMAIL.Text, _
                                       txtBIRTH.Text, txtMENKYO.Text, txtSHIKAKU.Text, txtKENKO.Text, txtKINKYU.Text, _
                                       cmbROUMU.Text.Split(":").GetValue(0), GetChkStr(chkMKENGEN.Checked, ""), GetChkStr(chkDKENGEN.Checked, ""), _
                                       txtBIKOU.Text.Replace(vbCrLf, "<>"), Now.ToString}

            ' The 20 column names must stay in the same order as the 20 entries of strVals. UDATE
            ' takes the last entry, the current time.
            strMode &= " SHAIN " & _
                "(IID,NAMAE,KANA,BUSHO,PASSWORD," & _
                "YUBIN,JUSHO,TEL,KEITAI,EMAIL," & _
                "BIRTH,MENKYO,SHIKAKUFILE,KENKO,KINKYU," & _
                "ROUMU,MKENGEN,DKENGEN,BIKOU,UDATE"
            ' INDATE is added only for a new row. Its value is appended at 262 so that both lists
            ' stay aligned.
            If strNO = "" Then strMode &= ",INDATE"
            strMode &= ") VALUES ("
            For i As Integer = 0 To strVals.Length - 1
                ' Every value is quoted and has its apostrophes doubled, which leaves a trailing
                ' comma.
                strMode &= "'" & strVals(i).Replace("'", "''") & "',"
            Next
            If strNO = "" Then strMode &= "'" & Now.ToString & "',"
            ' Removes that trailing comma. For example, "…,'x'," becomes "…,'x')".
            strMode = strMode.TrimEnd(",") & ")"

            If strNO <> "" Then
                strMode &= " WHERE AUTONO=" & strNO
            End If

            dt = QueryDTData(strMode, strMsg)

            ' On success the inputs are cleared, which returns the form to new-entry mode. On
            ' failure they stay so the user can correct them.
            If strMsg = "OK" Then
                PTS.ShowMsg(PTSClass.MsgType.FreeInfomation, "データ登録完了です。", "社員データ登録", "", "")
                Call clsCtrl()
            Else
                PTS.ShowMsg(PTSClass.MsgType.FreeError, strMsg, Me.Text, "", "")
            End If

        Catch ex As Exception
            PTS.ShowMsg(PTSClass.MsgType.FreeError, ex.ToString, Me.Text, "", "")
            PTS.SaveLog(ex.ToString)
        End Try

        '一覧と共通の _dtSHAIN を読み直す
        Call BindData("")

    End Sub

    '-----------------------------------------------------
    ' フォームコントロール初期処理
    '-----------------------------------------------------
    Private Sub clsCtrl()

        ' Resetting lblAUTONO at the end is what switches the form back to INSERT mode.
        For Each txt As TextBox In New TextBox() {txtID, txtName, txtFURIGANA, TxtBUSHO, txtPASS, txtYUBIN, txtJUSHO, _
                                                  txtTEL, txtKEITAI, txtMAIL, txtKINKYU, txtBIKOU, txtBIRTH, txtMENKYO, txtSHIKAKU, txtKENKO}
            txt.Text = ""
        Next
        ' The text is cleared separately because free text typed into the combo is not cleared by
        ' SelectedIndex.
        cmbROUMU.SelectedIndex = -1
        cmbROUMU.Text = ""
        chkMKENGEN.Checked = False
        chkDKENGEN.Checked = False
        lblAUTONO.Text = ""

    End Sub

    'エンターキー制御
    Private Sub txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
        Handles txtID.KeyDown, txtName.KeyDown, txtFURIGANA.KeyDown, TxtBUSHO.KeyDown, txtPASS.KeyDown, txtYUBIN.KeyDown, _
                txtJUSHO.KeyDown, txtTEL.KeyDown, txtKEITAI.KeyDown, txtMAIL.KeyDown, txtKINKYU.KeyDown, txtBIKOU.KeyDown, _
                txtBIRTH.KeyDown, txtMENKYO.KeyDown, txtSHIKAKU.KeyDown, txtKENKO.KeyDown, cmbROUMU.KeyDown
        ' Enter in any input moves focus to the next control through PTS.NextFocus.
        If e.KeyCode = Keys.Enter Then _
PTS.NextFocus(sender)
    End Sub

    ''' <summary>
    ''' Each committed reading of the name is appended to the furigana, so successive commits build
    ''' it up. A cancelled input clears the whole furigana field.
    ''' </summary>
    Private Sub txtName_KanaCommitted(ByVal e As KanaEventArgs) Handles txtName.KanaCommitted

        If e.Cancel Then
            Me.txtFURIGANA.Text = String.Empty
        Else
            Me.txtFURIGANA.Text &= e.Kana
        End If

    End Sub

    Private Sub btnFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilter.Click

        ' Lists only employees whose KANA starts with the text in txtFKANA. An empty box shows
        ' everyone.
        Call BindData(txtFKANA.Text)

    End Sub
End Class
