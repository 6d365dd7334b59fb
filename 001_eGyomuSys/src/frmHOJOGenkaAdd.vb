Imports ValreRen

''' <summary>
''' 補助項目追加：指定されたマスターデータに付く補助項目（HOJOTBL）を手入力で登録する。
''' 呼び出し元は eDataWeb と同じ項目を渡し、登録も同じ SubmitHojoTBL。登録後は HojoCheck で _dtHOJO を読み直す。
''' </summary>
Public Class frmHOJOGenkaAdd

    ''' <summary>
    ''' The caller sets these before showing the form. Load copies them into the display fields, and
    ''' btnADD_Click writes ROOT_NO, BUNRUI_CD and ZMASTER_ID into every new row.
    ''' </summary>
    Public Property ZMASTER_ID As String
    Public Property ZMASTER_KIKAKU As String
    Public Property ZMASTER_NAME As String
    Public Property ZMASTER_TANKA As String
    Public Property ZMASTER_TANI As String
    Public Property ZMASTER_RNAME As String
    Public Property ZMASTER_BNAME As String
    Public Property BUNRUI_CD As String
    Public Property ROOT_NO As String
    ''' <summary>
    ''' BindData replaces this with _dtHOJO after every reload. A caller that reads the property
    ''' after the dialog closes sees the refreshed table, not the one it passed in.
    ''' </summary>
    Public Property HOJOTBL As DataTable

    Private Sub frmHOJOGenkaAdd_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtIID.Text = ZMASTER_ID
        txtNAME.Text = ZMASTER_NAME
        txtKIKAKU.Text = ZMASTER_KIKAKU
        txtZTANKA.Text = ZMASTER_TANKA
        txtZTANI.Text = ZMASTER_TANI
        ' Route and category are shown as number and name joined by a colon. For example, ROOT_NO
        ' 2 with route name X shows as 2:X.
        txtZROOT.Text = ROOT_NO & ":" & ZMASTER_RNAME
        txtBUNRUI.Text = BUNRUI_CD & ":" & ZMASTER_BNAME

        ' 有効範囲は eDataWeb の表示と同じ「番号:説明」。SubmitHojoTBL は ":" の前だけを書く
        cmbHANI.Items.AddRange(New String() {"0:全て", "1:大分類単位", "2:小分類単位", "3:ﾏｽﾀｰID単位"})
        ' Index 3 preselects the narrowest of the four scopes, per master ID.
        cmbHANI.SelectedIndex = 3
        ' 見積りフォームは B を労務費、F を複合単価、それ以外を追加単価の表に分ける
        cmbMODES.Items.AddRange(New String() {"T:追加単価", "B:労務費", "F:複合単価"})
        ' Index 0 preselects the added-unit-price category (T).
        cmbMODES.SelectedIndex = 0

        ' ZMASTER_ID must be set before the form loads. BindData calls Replace on it outside its
        ' Try block.
        Call BindData()
    End Sub

    ''' <summary>
    ''' このマスターの補助項目を読み直して一覧に出す。HojoCheck は列の無い _dtHOJO を読み直した表に
    ''' 替えるので、渡された HOJOTBL もその表にする。
    ''' </summary>
    Private Sub BindData()
        ' Single quotes are doubled, so an ID A'1 becomes the literal 'A''1' in the filter.
        HojoCheck("OYAID='" & ZMASTER_ID.Replace("'", "''") & "'")
        HOJOTBL = _dtHOJO

        ' A fixed 100-slot array is filled in order. cnt counts the used slots, and the ReDim
        ' below trims the array to the 11 columns actually set.
        Dim col(99) As ColData
        Dim cnt As Integer = 0
        col(cnt).setProperty("HANI", "有効範囲", 70, ColData.TYPES.str, False, True, False) : cnt += 1
        col(cnt).setProperty("MODES", "ｶﾃｺﾞﾘ", 50, ColData.TYPES.str, False, True, False) : cnt += 1
        col(cnt).setProperty("TNAME", "登録名称", 110, ColData.TYPES.str, False, True, False) : cnt += 1
        col(cnt).setProperty("VIEWNAME", "表示名称", 110, ColData.TYPES.str, False, True, False) : cnt += 1
        col(cnt).setProperty("SURYO", "数量(歩掛)", 80, ColData.TYPES.strRight, False, True, False) : cnt += 1
        col(cnt).setProperty("TANKA", "単価", 70, ColData.TYPES.strRight, False, True, False) : cnt += 1
        col(cnt).setProperty("WARIMASI", "割増率", 60, ColData.TYPES.strRight, False, True, False) : cnt += 1
        col(cnt).setProperty("TANI", "単位", 50, ColData.TYPES.str, False, True, False) : cnt += 1
        col(cnt).setProperty("CALID", "計算対象ﾏｽﾀｰ", 100, ColData.TYPES.str, False, True, False) : cnt += 1
        col(cnt).setProperty("SETU1", "説明文１", 150, ColData.TYPES.str, False, True, False) : cnt += 1
        col(cnt).setProperty("AUTONO", "ｼｽﾃﾑID", 60, ColData.TYPES.str, False, True, False) : cnt += 1
        ReDim Preserve col(cnt - 1)

        Try
            Dim colView(col.Length - 1) As String
            Dim colName(col.Length - 1) As String
            Dim dtView As New DataTable
            For i As Integer = 0 To col.Length - 1
                colView(i) = col(i).GetColText
                colName(i) = col(i).COLNAME
                dtView.Columns.Add(col(i).COLNAME)
            Next

            ' The OYAID filter is applied again on the reloaded table, and rows are sorted by
            ' AUTONO so the grid lists them in that order.
            Dim drs() As DataRow = HOJOTBL.Select("OYAID='" & ZMASTER_ID.Replace("'", "''") & "'", "AUTONO")
            For i As Integer = 0 To drs.Length - 1
                Dim dr As DataRow = dtView.NewRow()
                For Each c As String In colName
                    ' Every value is copied as text, so a DBNull becomes an empty string in the
                    ' untyped view columns.
                    dr(c) = drs(i).Item(c).ToString
                Next
                dtView.Rows.Add(dr)
            Next
            PTS.GridBind(dtView, Me.DataGridView1, colView, False, True, colName, False, False, True)
        Catch ex As Exception
            PTS.SaveLog(ex.ToString)
            PTS.ShowMsg(PTSClass.MsgType.FreeError, ex.Message, "補助データ取得エラー", "", "")
        End Try
    End Sub

    Private Sub btnADD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnADD.Click
        ' A registration name is the only required field.
        If txtTNAME.Text = "" Then
            PTS.ShowMsg(PTSClass.MsgType.FreeError, "登録名称を入力してください。", "入力エラーです", "", "")
            Exit Sub
        End If
        ' Blank quantity, price and rate are allowed; only non-blank, non-numeric text stops the
        ' add. For example, 1.5 passes and abc is rejected.
        For Each t As TextBox In New TextBox() {txtSURYO, txtTANKA, txtWARIMASI}
            If t.Text <> "" AndAlso Not IsNumeric(t.Text) Then
                PTS.ShowMsg(PTSClass.MsgType.FreeError, "数量・単価・割増率は数値で入力してください。", "入力エラーです", "", "")
                Exit Sub
            End If
        Next

        ' SubmitHojoTBL が読む列（UD が空なら INSERT）
        Dim dt As New DataTable
        For Each c As String In New String() {"HANI", "ROOTNO", "BUNRUICD", "OYAID", "CALID", "MODES", "SETU1", "SETU2", "VIEWNAME", _
                                              "SURYO", "WARIMASI", "TANI", "TANKA", "TNAME", "WEBID", "UD"}
            dt.Columns.Add(c)
        Next
        ' HANI keeps the full combo text, while MODES is cut to its letter before the colon. WEBID
        ' and UD stay empty.
        dt.Rows.Add(cmbHANI.Text, ROOT_NO, BUNRUI_CD, ZMASTER_ID, txtCALID.Text, cmbMODES.Text.Split(":"c).GetValue(0), txtSETU1.Text, txtSETU2.Text, txtVIEWNAME.Text, _
                    txtSURYO.Text, txtWARIMASI.Text, txtTANI.Text, txtTANKA.Text, txtTNAME.Text, "", "")

        ' On failure the inputs stay filled, so the user can correct them and submit again.
        If SubmitHojoTBL(dt) = False Then
            PTS.ShowMsg(PTSClass.MsgType.FreeError, "登録エラーです！" & vbCrLf, "エラー発生", "", "")
            Exit Sub
        End If

        ' The list is reloaded before the inputs are cleared, so the grid already shows the new
        ' row.
        Call BindData()

        ' The scope and category combos keep their choice, so several items of the same kind can
        ' be entered one after another.
        For Each t As TextBox In New TextBox() {txtCALID, txtTNAME, txtVIEWNAME, txtTANI, txtSURYO, txtTANKA, txtWARIMASI, txtSETU1, txtSETU2}
            t.Text = ""
        Next
        lblStatus.Text = "補助項目を登録しました。"
    End Sub

    Private Sub btnCLOSE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCLOSE.Click
        Me.Close()
    End Sub

End Class
