Imports ValreRen.PTSClass

''' <summary>
''' 日報登録：作業日ごとに社員の作業時間（MODE「作業」の行）と使用部材（MODE「材料」の行）を
''' 月ごとのテーブル NIPPO_yyMM に登録する。集計確認（frmSHUKIN）と工事原価確認（frmGENKA_JIKKO）が読む。
''' </summary>
Public Class frmNIPPO

    '月テーブルの列（AUTONO はサーバーが採番）
    Private Const NIPPO_COLS As String = "YMD,MODE,KENMEIID,KENMEIEDA,KENMEI,TANTO,SHAIN,TIMES,TIMEE,TIMEK,SAGYOS,SAGYOE,SAGYOT,ZID,KID,ROOTNO,BUNRUICD,NAMAE,KIKAKU,SURYO,TANI,TANKA,SHIIRE"

    ''' <summary>
    ''' Rows of the current month table for the chosen subject. GetNIPPODATA refills it and binds it
    ''' to DataGridView1.
    ''' </summary>
    Dim _dtNIPPO As New DataTable
    ''' <summary>
    ''' Source of DataGridView2, with text columns added in InitOriginal. CallExec writes each row
    ''' with a non-empty NAMAE as a 材料 row and then clears the table.
    ''' </summary>
    Dim _dtZAI As New DataTable         '登録前の使用部材
    Dim _KENMEIID As String = ""
    Dim _KENMEIEDA As String = ""
    ''' <summary>
    ''' True during loading, so dtimeSAGYO_ValueChanged does not reload the list while controls are
    ''' still being set.
    ''' </summary>
    Dim _IsOpen As Boolean          '読込中、はTrue
    ''' <summary>
    ''' yyyyMM of the month last loaded, for example 202405. A date change inside the same month
    ''' skips the reload.
    ''' </summary>
    Dim _sagyoYM As Integer = 0     '一覧の作業年月
    ''' <summary>
    ''' Set when a 作業 row is picked with SEL. CallExec compares it with the table for the current
    ''' date to detect a move to another month.
    ''' </summary>
    Dim _selTable As String = ""    '選択した行の月テーブル
    '標準の勤務時間（KINMUTIME）
    Dim _TIMES As String = "8"
    Dim _TIMEE As String = "17"
    Dim _TIMEK As String = "2"

#Region "初期処理"
    Private Sub Init()
        Me.DoubleBuffered = True
        Me.WindowState = FormWindowState.Maximized
        pubNew(Me, Nothing)

        ' Init must run before InitOriginal, because InitOriginal ends with GetNIPPODATA, which
        ' filters by these subject text boxes.
        Me.txtKENMEI.Text = _SagyoKenmei
        _KENMEIID = _SagyoKenmeiID
        _KENMEIEDA = _SagyoKenmeiEDA
        Me.txtKenmeiID.Text = _KENMEIID
        Me.txtKENMEIEDA.Text = _KENMEIEDA

    End Sub
#End Region

    Private Sub frm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        _IsOpen = True
        Dim dlg As New Waitdialog
        dlg.Show()
        dlg.Refresh()

        ' The form stays disabled until both init steps finish, so no handler acts on half-filled
        ' controls.
        Me.Enabled = False
        Init()
        InitOriginal()
        Me.Enabled = True
        dlg.Close()
        _IsOpen = False

    End Sub

    Private Sub InitOriginal()
        Me.Text = "～日報データ登録フォーム～"
        Dim Errmsg As String = ""

        '作業担当者・仕入先は「ID:名前」（集計確認がこの形で絞り込む）
        Me.cmbShain.Items.Clear()
        For i As Integer = 0 To _dtSHAIN.Rows.Count - 1
            ' The item text "IID:NAMAE" is stored whole as TANTO by CallExec. SEL finds it again
            ' with Items.IndexOf, so this format must not change.
            Me.cmbShain.Items.Add(_dtSHAIN.Rows(i)("IID").ToString & ":" & _dtSHAIN.Rows(i)("NAMAE").ToString)
        Next
        Me.cmbSHIIRE.Items.Clear()
        ' Index 0 means no supplier, and CallExec then stores an empty SHIIRE.
        Me.cmbSHIIRE.Items.Add("-:指定無し")
        For Each dr As DataRow In _dtTSAKIM.Select("SHIIRE='1'", "IID")
            Me.cmbSHIIRE.Items.Add(dr("IID").ToString & ":" & dr("NAMAE").ToString)
        Next

        '時刻は「H:MM」の15分刻み（集計確認の出勤リストが読む形）
        For h As Integer = 0 To 23
            ' This builds 96 items, where index = hour*4 + quarter; for example "8:00" is 32 and
            ' "17:00" is 68. The time calculation and clearCtrl depend on this index arithmetic,
            ' and SEL matches the unpadded hour text stored in SAGYOS.
            For m As Integer = 0 To 45 Step 15
                Me.cmbSAGYOS.Items.Add(h & ":" & m.ToString("00"))
                Me.cmbSAGYOE.Items.Add(h & ":" & m.ToString("00"))
            Next
        Next

        ' The standard hours come from the KINMUTIME row with IID 001. With no row, the defaults
        ' above stay.
        Dim dt As DataTable = QueryDTData("SELECT KINMUTIME WHERE IID='001'", Errmsg)
        If dt.Rows.Count > 0 Then
            _TIMES = dt.Rows(0)("TIMES").ToString
            _TIMEE = dt.Rows(0)("TIMEE").ToString
            _TIMEK = dt.Rows(0)("TIMEK").ToString
        End If

        For Each c As String In "ZID,KID,ROOTNO,BUNRUICD,NAMAE,KIKAKU,SURYO,TANI,TANKA".Split(","c)
            _dtZAI.Columns.Add(c)
        Next
        ' The columns are added before binding, so the grid creates the named columns that the
        ' lines below look up.
        Me.DataGridView2.DataSource = _dtZAI
        For Each c As String In "ZID,KID,ROOTNO,BUNRUICD".Split(","c)
            Me.DataGridView2.Columns(c).Visible = False
        Next
        Me.DataGridView2.Columns("NAMAE").HeaderText = "名称"
        Me.DataGridView2.Columns("KIKAKU").HeaderText = "規格"
        Me.DataGridView2.Columns("SURYO").HeaderText = "数量"
        Me.DataGridView2.Columns("TANI").HeaderText = "単位"
        Me.DataGridView2.Columns("TANKA").HeaderText = "単価"

        ' This runs only after the combos are filled and _TIMES/_TIMEE are loaded, because
        ' clearCtrl sets indexes from them.
        clearCtrl()
        Call GetNIPPODATA()

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnADD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnADD.Click
        '登録（新規・更新）
        If Me.txtKenmeiID.Text = "" Then
            PTS.ShowMsg(MsgType.FreeError, "件名を選択してください。", "登録処理エラー", "", "")
            Exit Sub
        End If
        If Me.cmbShain.SelectedIndex < 0 Then
            PTS.ShowMsg(MsgType.FreeError, "作業担当者を選択してください。", "登録処理エラー", "", "")
            Exit Sub
        End If
        ' An empty amount is allowed; CallExec turns it into "0".
        If Me.txtKINGAKU.Text <> "" And Not IsNumeric(Me.txtKINGAKU.Text) Then
            PTS.ShowMsg(MsgType.FreeError, "作業金額は数値で入力してください。", "登録処理エラー", "", "")
            Exit Sub
        End If

        ' CallExec shows its own errors, so only success is reported here.
        If CallExec() Then
            PTS.ShowMsg(MsgType.FreeInfomation, "データ登録完了です。", "日報登録", "", "")
        End If
    End Sub

#Region "登録処理"
    Private Function CallExec() As Boolean
        Dim dt As New DataTable
        Dim Errmsg As String = ""
        ' A date of 2024-05-07 gives YMD "20240507" and table NIPPO_2405.
        Dim ymd As String = Me.dtimeSAGYO.Value.ToString("yyyyMMdd")
        Dim tName As String = "NIPPO_" & Me.dtimeSAGYO.Value.ToString("yyMM")
        Dim iid As String = Me.txtKenmeiID.Text
        Dim eda As String = Me.txtKENMEIEDA.Text
        Dim KMEI As String = Me.txtKENMEI.Text
        Dim tanto As String = Me.cmbShain.SelectedItem.ToString
        Dim shiire As String = ""
        If Me.cmbSHIIRE.SelectedIndex > 0 Then shiire = Me.cmbSHIIRE.SelectedItem.ToString
        Dim kingaku As String = Me.txtKINGAKU.Text
        If kingaku = "" Then kingaku = "0"
        Dim AUTONO As String = Me.lblAUTONO.Text
        ' This is an update only when a row was picked by SEL and the box is still ticked.
        ' Unticking turns the same input into a new insert.
        Dim UPDATE As Boolean = (AUTONO <> "" And Me.chkUPDATE.Checked)
        '入力中の使用部材の行を確定
        Me.DataGridView2.EndEdit()
        Me.BindingContext(_dtZAI).EndCurrentEdit()

        '月のテーブルが無ければ作成
        dt = QueryDTData("SELECT " & tName & " WHERE AUTONO>0", Errmsg)
        ' ERR051 in Errmsg is taken as the month table not existing. The table is then created
        ' with NIPPO_COLS plus INDATE and UDATE.
        If Errmsg.IndexOf("ERR051") > -1 Then
            dt = QueryDTData("CREATE " & tName & " " & NIPPO_COLS & ",INDATE,UDATE", Errmsg)
        End If

        '作業の行は作業日・担当者・件名ごとに1行（出勤リストは日ごとに件名の行を合わせて読む）。登録済みなら使用部材だけ追加する
        Dim hasSAGYO As Boolean = Not UPDATE AndAlso dt.Columns.Contains("MODE") AndAlso dt.Select("MODE='作業' AND YMD='" & ymd & "' AND TANTO='" & tanto.Replace("'", "''") & _
                                   "' AND KENMEIID='" & iid.Replace("'", "''") & "' AND KENMEIEDA='" & eda.Replace("'", "''") & "'").Length > 0
        ' A second 作業 row for the same day, employee and subject is refused only when there are no
        ' materials. With materials, the work row is skipped and only the materials are added.
        If hasSAGYO AndAlso _dtZAI.Select("NAMAE<>''").Length = 0 Then
            PTS.ShowMsg(MsgType.FreeError, "この日の作業時間は登録済みです。変更は一覧から選択して上書き登録してください。", "登録処理エラー", "", "")
            Return False
        End If

        If UPDATE Then
            '本当に更新しますか？
            If PTS.ShowMsg(MsgType.UPDATE確認, "", "", "システムID:" & AUTONO, tanto) <> Windows.Forms.DialogResult.Yes Then Return False
            ' Moving a row to another month deletes it from the old table and inserts it into the
            ' new one.
            If _selTable <> tName Then
                '別の月へ移すときは元の月から削除して新規登録
                QueryDTData("DELETE " & _selTable & " WHERE AUTONO=" & AUTONO, Errmsg)
                UPDATE = False
            End If
        End If

        Try
            '作業の行（作業金額は数量1・単価として持つ）
            Dim vals As String = SqlVals(ymd, "作業", iid, eda, KMEI, tanto, _TANTOCD, _TIMES, _TIMEE, _TIMEK, _
                                         Me.cmbSAGYOS.Text, Me.cmbSAGYOE.Text, CStr(Me.numTIME.Value), "", "", "", "", "作業時間", "", "1", "式", kingaku, "")
            If hasSAGYO Then
                '作業の行は登録済み
            ElseIf UPDATE Then
                ' The update rewrites NIPPO_COLS and UDATE and keeps INDATE.
                dt = QueryDTData("UPDATE " & tName & " (" & NIPPO_COLS & ",UDATE) VALUES (" & vals & "," & SqlVals(Now.ToString) & ") WHERE AUTONO=" & AUTONO, Errmsg)
            Else
                ' An insert sets INDATE to now and leaves UDATE empty.
                dt = QueryDTData("INSERT " & tName & " (" & NIPPO_COLS & ",INDATE,UDATE) VALUES (" & vals & "," & SqlVals(Now.ToString, "") & ")", Errmsg)
            End If

            '使用部材の行
            For Each dr As DataRow In _dtZAI.Rows
                ' "OK" marks success. The loop stops at the first other result, including that of
                ' the work-row statement, or of the lookup when the work row was skipped.
                If Errmsg <> "OK" Then Exit For
                ' Rows with a blank name are skipped, matching the NAMAE<>'' check above.
                If dr("NAMAE").ToString = "" Then Continue For
                vals = SqlVals(ymd, "材料", iid, eda, KMEI, tanto, _TANTOCD, "", "", "", "", "", "", dr("ZID").ToString, dr("KID").ToString, _
                               dr("ROOTNO").ToString, dr("BUNRUICD").ToString, dr("NAMAE").ToString, dr("KIKAKU").ToString, _
                               dr("SURYO").ToString, dr("TANI").ToString, dr("TANKA").ToString, shiire)
                dt = QueryDTData("INSERT " & tName & " (" & NIPPO_COLS & ",INDATE,UDATE) VALUES (" & vals & "," & SqlVals(Now.ToString, "") & ")", Errmsg)
            Next
            If Errmsg <> "OK" Then
                PTS.ShowMsg(MsgType.FreeError, Errmsg, Me.Text, "", "")
                Return False
            End If
        Catch ex As Exception
            PTS.SaveLog(ex.ToString)
            PTS.ShowMsg(MsgType.FreeError, ex.ToString, Me.Text, "", "")
            Return False
        End Try

        ' The inputs are reset only after success, so a failed registration keeps them for a
        ' retry.
        _dtZAI.Clear()
        Me.lblAUTONO.Text = ""  '番号リセット
        Me.chkUPDATE.Checked = False
        Call GetNIPPODATA()
        Return True
    End Function

    '値を ' で囲み、' は重ねてカンマでつなぐ
    Private Function SqlVals(ByVal ParamArray v() As String) As String
        ' Each value is quoted and doubled quotes escape it. For example, ("a","O'K") gives
        ' 'a','O''K'.
        Return "'" & String.Join("','", v.Select(Function(s) s.Replace("'", "''"))) & "'"
    End Function
#End Region

#Region "作業時間の計算"
    Private Sub cmbSAGYO_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSAGYOS.SelectedIndexChanged, cmbSAGYOE.SelectedIndexChanged
        '終了－開始－標準の休憩
        If Me.cmbSAGYOS.SelectedIndex < 0 Or Me.cmbSAGYOE.SelectedIndex < 0 Then Exit Sub
        ' Each index step is 15 minutes, so the difference divided by 4 gives hours. For example,
        ' 8:00 (32) to 17:00 (68) with break 2 gives 36/4 − 2 = 7. The result is clamped to
        ' 0..Maximum, so an end before the start gives 0.
        Dim t As Decimal = (Me.cmbSAGYOE.SelectedIndex - Me.cmbSAGYOS.SelectedIndex) / 4 - CDec(_TIMEK)
        Me.numTIME.Value = Math.Min(Math.Max(t, 0), Me.numTIME.Maximum)
    End Sub
#End Region

    Private Sub btnKenmei_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnKenmei.Click
        Dim frmS As New frmSelectKenmei
        If frmS.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            _KENMEIID = frmS.KENMEIID
            _KENMEIEDA = frmS.KENMEIEDA
            Me.txtKenmeiID.Text = _KENMEIID
            Me.txtKENMEIEDA.Text = _KENMEIEDA
            Me.txtKENMEI.Text = frmS.KENMEINAME
            ' Reloads the list for the newly chosen subject.
            Call GetNIPPODATA()
        End If
    End Sub

#Region "使用部材の選択"
    Private Sub btnZAIRYO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZAIRYO.Click
        Dim fzs As New frmZairyoSelect
        fzs.isNIPPO = True
        fzs.ShowDialog()
        ' dtRET is read whatever way the dialog closed; AddZairyo ignores Nothing. The picker's
        ' IID becomes ZID.
        AddZairyo(fzs.dtRET, "IID")
        fzs.Dispose()
    End Sub

    Private Sub btnMITU_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMITU.Click
        '見積明細から選択（ロック中の件名）
        Dim fmv As New frmMITUView
        fmv.ShowDialog()
        AddZairyo(fmv.retDT, "ZID")
        fmv.Dispose()
    End Sub

    ''' <summary>
    ''' Rows are appended without checking for duplicates. The source must have every column in the
    ''' list below, and KID is filled only when that column exists.
    ''' </summary>
    Private Sub AddZairyo(ByVal dt As DataTable, ByVal zidCol As String)
        If dt Is Nothing Then Exit Sub
        For Each r As DataRow In dt.Rows
            Dim dr As DataRow = _dtZAI.NewRow
            dr("ZID") = r(zidCol).ToString
            '見積明細の KID は「ID:名称」
            If dt.Columns.Contains("KID") Then dr("KID") = r("KID").ToString.Split(":"c)(0)
            For Each c As String In "ROOTNO,BUNRUICD,NAMAE,KIKAKU,SURYO,TANI,TANKA".Split(","c)
                dr(c) = r(c).ToString
            Next
            _dtZAI.Rows.Add(dr)
        Next
    End Sub
#End Region

#Region "登録済日報の一覧を表示"

    Private Sub GetNIPPODATA()
        Dim Errmsg As String = ""
        ' Records the loaded month so dtimeSAGYO_ValueChanged can tell a month change.
        _sagyoYM = CInt(Me.dtimeSAGYO.Value.ToString("yyyyMM"))
        Dim sSql As String = "SELECT NIPPO_" & Me.dtimeSAGYO.Value.ToString("yyMM")
        sSql &= " WHERE KENMEIID='" & Me.txtKenmeiID.Text.Replace("'", "''") & "' AND KENMEIEDA='" & Me.txtKENMEIEDA.Text.Replace("'", "''") & "' ORDER BY YMD"
        _dtNIPPO = QueryDTData(sSql, Errmsg)
        ' An empty filter returns every row.
        SetDG_NIPPO(_dtNIPPO.Select(""), Me.DataGridView1, True, True)
    End Sub

    Private Sub dtimeSAGYO_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtimeSAGYO.ValueChanged
        If _IsOpen Then Exit Sub
        If CInt(Me.dtimeSAGYO.Value.ToString("yyyyMM")) <> _sagyoYM Then GetNIPPODATA()
    End Sub

    Private Sub DataGridView1_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        ' Acts only on button columns and not on the header row.
        If Not (TypeOf DataGridView1.Columns(e.ColumnIndex) Is DataGridViewButtonColumn AndAlso e.RowIndex <> -1) Then Exit Sub

        Dim r As DataGridViewRow = DataGridView1.Rows(e.RowIndex)
        Dim outID As String = r.Cells("AUTONO").Value.ToString
        Dim ymd As String = r.Cells("YMD").Value.ToString
        ' "20240507" gives "2405", which is the same table name CallExec builds.
        Dim tName As String = "NIPPO_" & ymd.Substring(2, 4)

        Select Case DataGridView1.Columns(e.ColumnIndex).Name
            Case "SEL"
                Dim isSAGYO As Boolean = (r.Cells("MODE").Value.ToString = "作業")
                ' The cells are read before the date is set below, because a month change reloads
                ' and rebinds DataGridView1.
                Dim ts As String = r.Cells("SAGYOS").Value.ToString, te As String = r.Cells("SAGYOE").Value.ToString
                Dim tt As String = r.Cells("SAGYOT").Value.ToString, tanka As String = r.Cells("TANKA").Value.ToString
                ' If the stored employee is no longer in the list, IndexOf gives -1 and the combo
                ' is left unselected; btnADD then refuses to register.
                Me.cmbShain.SelectedIndex = Me.cmbShain.Items.IndexOf(r.Cells("TANTO").Value.ToString)
                Me.dtimeSAGYO.Value = New Date(CInt(ymd.Substring(0, 4)), CInt(ymd.Substring(4, 2)), CInt(ymd.Substring(6, 2)))
                '作業の行は上書き登録できる（部材の行は削除して追加し直す）
                If isSAGYO Then
                    ' Setting these fires the time calculation. The stored SAGYOT is restored
                    ' after it, so this order matters.
                    Me.cmbSAGYOS.SelectedItem = ts
                    Me.cmbSAGYOE.SelectedItem = te
                    If IsNumeric(tt) Then Me.numTIME.Value = CDec(tt)
                    Me.txtKINGAKU.Text = tanka
                    ' Together these three make the next registration overwrite this row in tName.
                    Me.lblAUTONO.Text = outID
                    Me.chkUPDATE.Checked = True
                    _selTable = tName
                End If

            Case "DEL"
                Dim Errmsg As String = ""
                ' The confirmation shows NAMAE, which is "作業時間" for work rows.
                If PTS.ShowMsg(MsgType.DELETE確認, "", "", "システムID：" & outID, r.Cells("NAMAE").Value.ToString) = Windows.Forms.DialogResult.Yes Then
                    QueryDTData("DELETE " & tName & " WHERE AUTONO=" & outID, Errmsg)
                    If Errmsg <> "OK" Then PTS.ShowMsg(MsgType.FreeError, Errmsg, Me.Text, "", "")
                    ' The list is reloaded even after an error.
                    Call GetNIPPODATA()
                End If
        End Select

    End Sub
#End Region

    Private Sub clearCtrl()
        '初期化（時刻は標準の勤務時間）
        Me.chkUPDATE.Checked = False
        Me.lblAUTONO.Text = ""
        Me.cmbShain.SelectedIndex = GetComboINdex(Me.cmbShain, _TANTOCD)
        ' Hours times 4 gives the index; for example, "8" gives 32 ("8:00") and "17" gives 68.
        ' Setting both triggers the time calculation.
        Me.cmbSAGYOS.SelectedIndex = CInt(CDec(_TIMES) * 4)
        Me.cmbSAGYOE.SelectedIndex = CInt(CDec(_TIMEE) * 4)
        Me.txtKINGAKU.Text = ""
        Me.cmbSHIIRE.SelectedIndex = 0
        ' Discards any materials not yet registered.
        _dtZAI.Clear()
    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        clearCtrl()
    End Sub

End Class
