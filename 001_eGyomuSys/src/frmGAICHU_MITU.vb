Imports ValreRen.PTSClass

''' <summary>
''' 外注予算登録：件名ごとの外注予算（外注先・分類・名称・数量・単価）をテーブル GAICHU に登録する。
''' 工事原価確認（frmGENKA_JIKKO）が外注金額として実績と比べる。実績側は frmGAICHU_NIPPO。
''' </summary>
Public Class frmGAICHU_MITU

    ''' <summary>
    ''' Registers, edits and soft-deletes the outsourcing budget rows of one project, identified by
    ''' KENMEIID and EDA. Loading fills the combo boxes, then GetGAICHUDATA queries the active rows
    ''' into _dtGAICHU and SetDG_GAICHU shows them in the grid; each successful save and each delete
    ''' runs that query again. A SEL click in the grid copies a row into the inputs and sets
    ''' lblAUTONO and chkUPDATE, which CallExec reads to choose UPDATE over INSERT, and clearCtrl
    ''' resets both. The eleven columns here must stay in the same order as the eleven values
    ''' CallExec passes to SqlVals.
    ''' </summary>
    Private Const GAICHU_COLS As String = "KENMEIID,EDA,ROOTNO,BUNRUICD,GAICHUCD,GAICHU,NAMAE,SURYO,TANKA,KID,DELMARK"

    Dim _dtGAICHU As New DataTable
    Dim _KENMEIID As String = ""
    Dim _KENMEIEDA As String = ""
    Dim _KID As String = ""         '見積明細から選んだ工事項目ID
    Dim _IsOpen As Boolean          '読込中、はTrue

#Region "初期処理"
    Private Sub Init()
        Me.DoubleBuffered = True
        Me.WindowState = FormWindowState.Maximized
        pubNew(Me, Nothing)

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

        ' Init must run before InitOriginal, because GetGAICHUDATA at the end of InitOriginal
        ' reads txtKenmeiID and txtKENMEIEDA, which Init fills.
        Me.Enabled = False
        Init()
        InitOriginal()
        Me.Enabled = True
        dlg.Close()
        _IsOpen = False

    End Sub

    Private Sub InitOriginal()
        Me.Text = "～外注予算データ登録フォーム～"

        Call BindGAICHU(Me.cmbGAICHU)
        '分類は「大分類-小分類:名称」
        Me.cmbBUNRUI.Items.Clear()
        ' Each item is "OYAID-BUNRUICD:NAMAE", listed only for rows whose OYAID is not empty.
        ' Index 0 is this placeholder, which CallExec treats as no category.
        Me.cmbBUNRUI.Items.Add("-:選択無し")
        For Each dr As DataRow In _dtBUNRUI.Select("OYAID<>''", "OYAID,BUNRUICD")
            Me.cmbBUNRUI.Items.Add(dr("OYAID").ToString & "-" & dr("BUNRUICD").ToString & ":" & dr("NAMAE").ToString)
        Next
        ' This runs after both combos are filled, so each starts at index 0.
        clearCtrl()
        Call GetGAICHUDATA()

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
        ' SelectedIndex <= 0 rejects both no selection and the first item.
        If Me.cmbGAICHU.SelectedIndex <= 0 Then
            PTS.ShowMsg(MsgType.FreeError, "登録する外注コードを選択してください。", "登録処理エラー", "", "")
            Exit Sub
        End If
        If Me.txtNAME.Text = "" Then
            PTS.ShowMsg(MsgType.FreeError, "登録する作業内容を入力してください。", "登録処理エラー", "", "")
            Exit Sub
        End If
        If Not IsNumeric(Me.txtSURYO.Text) Or Not IsNumeric(Me.txtTANKA.Text) Then
            PTS.ShowMsg(MsgType.FreeError, "数量と単価を数値で入力してください。", "登録処理エラー", "", "")
            Exit Sub
        End If

        ' CallExec shows its own error and returns False on failure or a declined update, so this
        ' message appears only after a save.
        If CallExec() Then
            PTS.ShowMsg(MsgType.FreeInfomation, "データ登録完了です。", "外注予算登録", "", "")
        End If
    End Sub

#Region "登録処理"
    Private Function CallExec() As Boolean
        Dim Errmsg As String = ""
        Dim sSql As String = ""
        Dim rootNO As String = "", bunruiCD As String = ""
        If Me.cmbBUNRUI.SelectedIndex > 0 Then
            ' An item "1-05:name" is cut at ':' and then at '-', giving rootNO "1" and bunruiCD
            ' "05".
            Dim cd() As String = Me.cmbBUNRUI.SelectedItem.ToString.Split(":"c)(0).Split("-"c)
            rootNO = cd(0)
            bunruiCD = cd(1)
        End If
        ' The outsourcer code is the text before the first ':' of the combo item.
        Dim gcd As String = Me.cmbGAICHU.SelectedItem.ToString.Split(":"c)(0)
        Dim vals As String = SqlVals(Me.txtKenmeiID.Text, Me.txtKENMEIEDA.Text, rootNO, bunruiCD, gcd, Me.txtGAINAME.Text, _
                                     Me.txtNAME.Text, Me.txtSURYO.Text, Me.txtTANKA.Text, _KID, "")
        Dim AUTONO As String = Me.lblAUTONO.Text

        ' An update needs a row loaded from the grid (lblAUTONO set) and chkUPDATE still ticked.
        ' Unticking it saves the edited values as a new row.
        If AUTONO <> "" And Me.chkUPDATE.Checked = True Then
            '本当に更新しますか？
            If PTS.ShowMsg(MsgType.UPDATE確認, "", "", "システムID:" & AUTONO, Me.txtNAME.Text) <> Windows.Forms.DialogResult.Yes Then Return False
            sSql = "UPDATE GAICHU (" & GAICHU_COLS & ",UDATE) VALUES (" & vals & "," & SqlVals(Now.ToString) & ") WHERE AUTONO=" & AUTONO
        Else
            ' The two trailing values fill INDATE with the current time and UDATE with an empty
            ' string.
            sSql = "INSERT GAICHU (" & GAICHU_COLS & ",INDATE,UDATE) VALUES (" & vals & "," & SqlVals(Now.ToString, "") & ")"
        End If
        ' QueryDTData signals success by setting Errmsg to "OK". Any other text is shown as the
        ' error.
        QueryDTData(sSql, Errmsg)
        If Errmsg <> "OK" Then
            PTS.ShowMsg(MsgType.FreeError, Errmsg, Me.Text, "", "")
            Return False
        End If

        ' Clearing drops lblAUTONO and the update tick, so the next save is an insert unless a row
        ' is loaded again.
        clearCtrl()
        Call GetGAICHUDATA()
        Return True
    End Function

    '値を ' で囲み、' は重ねてカンマでつなぐ
    Private Function SqlVals(ByVal ParamArray v() As String) As String
        ' Each value has its quotes doubled and is then wrapped, so ("a", "b'c") gives 'a','b''c'.
        Return "'" & String.Join("','", v.Select(Function(s) s.Replace("'", "''"))) & "'"
    End Function
#End Region

    Private Sub btnKenmei_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnKenmei.Click
        Dim frmS As New frmSelectKenmei
        If frmS.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            _KENMEIID = frmS.KENMEIID
            _KENMEIEDA = frmS.KENMEIEDA
            Me.txtKenmeiID.Text = _KENMEIID
            Me.txtKENMEIEDA.Text = _KENMEIEDA
            Me.txtKENMEI.Text = frmS.KENMEINAME
            Call GetGAICHUDATA()
        End If
    End Sub

    Private Sub btnMITU_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMITU.Click
        '見積明細から選択（ロック中の件名）
        Dim fmv As New frmMITUView
        fmv.ShowDialog()
        Dim dt As DataTable = fmv.retDT
        fmv.Dispose()
        ' This returns if the view gave back no rows. Only the first returned row is used.
        If dt Is Nothing OrElse dt.Rows.Count = 0 Then Exit Sub
        Dim dr As DataRow = dt.Rows(0)
        ' BunruiItem returns "" when no category matches, and IndexOf then gives -1, which
        ' Math.Max turns into the placeholder at 0.
        Me.cmbBUNRUI.SelectedIndex = Math.Max(0, Me.cmbBUNRUI.Items.IndexOf(BunruiItem(dr("ROOTNO").ToString, dr("BUNRUICD").ToString)))
        Me.txtNAME.Text = dr("NAMAE").ToString
        Me.txtSURYO.Text = dr("SURYO").ToString
        ' Only the part of KID before the first ':' is kept.
        _KID = dr("KID").ToString.Split(":"c)(0)
    End Sub

    '分類リストの項目（無ければ空文字）
    Private Function BunruiItem(ByVal rootNO As String, ByVal bunruiCD As String) As String
        For Each s As String In Me.cmbBUNRUI.Items
            ' The ':' ends the prefix, so ("1", "05") matches "1-05:..." but not "1-050:...".
            If s.StartsWith(rootNO & "-" & bunruiCD & ":") Then Return s
        Next
        Return ""
    End Function

#Region "登録済外注予算の一覧を表示"

    Private Sub GetGAICHUDATA()
        Dim Errmsg As String = ""
        ' Quotes in the IDs are doubled, as in SqlVals. Rows with a DELMARK are left out, which is
        ' how deleted rows vanish from the list.
        Dim sSql As String = "SELECT GAICHU WHERE KENMEIID='" & Me.txtKenmeiID.Text.Replace("'", "''") & "' AND EDA='" & Me.txtKENMEIEDA.Text.Replace("'", "''") & "'"
        sSql &= " AND (DELMARK IS NULL OR DELMARK='') ORDER BY AUTONO"
        ' The result replaces _dtGAICHU, the table SetDG_GAICHU reads.
        _dtGAICHU = QueryDTData(sSql, Errmsg)
        SetDG_GAICHU()
    End Sub

    Private Sub SetDG_GAICHU()

        Dim col() As ColData
        Dim iCnt As Integer = 0

        '表示用データセット
        ReDim col(99)
        col(iCnt).setProperty("GAICHUCD", "外注ｺｰﾄﾞ", 80, ColData.TYPES.str, False, True, False)
        iCnt += 1
        col(iCnt).setProperty("GAICHU", "外注先名称", 150, ColData.TYPES.str, False, True, False)
        iCnt += 1
        col(iCnt).setProperty("NAMAE", "作業内容名称", 200, ColData.TYPES.str, False, True, False)
        iCnt += 1
        col(iCnt).setProperty("SURYO", "数量", 60, ColData.TYPES.str, False, True, False)
        iCnt += 1
        col(iCnt).setProperty("TANKA", "単価", 80, ColData.TYPES.str, False, True, False)
        iCnt += 1
        col(iCnt).setProperty("ROOTNO", "大分類ｺｰﾄﾞ", 80, ColData.TYPES.str, False, True, False)
        iCnt += 1
        col(iCnt).setProperty("BUNRUICD", "小分類ｺｰﾄﾞ", 80, ColData.TYPES.str, False, True, False)
        iCnt += 1
        col(iCnt).setProperty("KID", "工事項目ID", 80, ColData.TYPES.str, True, False, False)
        iCnt += 1
        col(iCnt).setProperty("AUTONO", "ｼｽﾃﾑID", 60, ColData.TYPES.str, True, False, False)
        iCnt += 1

        ' The array is sized to 100 and then trimmed to the nine columns defined above.
        ReDim Preserve col(iCnt - 1)

        Try
            Dim dt As New DataTable
            Dim sr(col.Length - 1) As String
            Dim tit(col.Length - 1) As String
            For i = 0 To col.Length - 1
                dt.Columns.Add(col(i).COLNAME)
                sr(i) = col(i).GetColText
                tit(i) = col(i).COLNAME
            Next
            For Each dr As DataRow In _dtGAICHU.Rows
                ' ImportRow matches columns by name, so only these nine columns of each GAICHU row
                ' reach the grid table.
                dt.ImportRow(dr)
            Next

            PTS.GridBind(dt, Me.DataGridView1, sr, True, True, tit, True, False, True)

        Catch ex As Exception
            PTS.ShowMsg(MsgType.FreeError, ex.ToString, "外注予算データ取得エラー", "", "")
            PTS.SaveLog(ex.ToString)
        End Try

    End Sub

    Private Sub DataGridView1_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        ' Only clicks on button columns in data rows go on. A header click has RowIndex -1.
        If Not (TypeOf DataGridView1.Columns(e.ColumnIndex) Is DataGridViewButtonColumn AndAlso e.RowIndex <> -1) Then Exit Sub

        Dim r As DataGridViewRow = DataGridView1.Rows(e.RowIndex)
        ' Both SEL and DEL need this row ID, so it is read before the branch.
        Dim outID As String = r.Cells("AUTONO").Value.ToString

        Select Case DataGridView1.Columns(e.ColumnIndex).Name
            Case "SEL"
                Me.cmbGAICHU.SelectedIndex = GetComboINdex(Me.cmbGAICHU, r.Cells("GAICHUCD").Value.ToString)
                Me.cmbBUNRUI.SelectedIndex = Math.Max(0, Me.cmbBUNRUI.Items.IndexOf(BunruiItem(r.Cells("ROOTNO").Value.ToString, r.Cells("BUNRUICD").Value.ToString)))
                Me.txtGAINAME.Text = r.Cells("GAICHU").Value.ToString
                Me.txtNAME.Text = r.Cells("NAMAE").Value.ToString
                Me.txtSURYO.Text = r.Cells("SURYO").Value.ToString
                Me.txtTANKA.Text = r.Cells("TANKA").Value.ToString
                _KID = r.Cells("KID").Value.ToString
                Me.lblAUTONO.Text = outID
                ' With lblAUTONO set and this box ticked, the next save updates this row instead
                ' of adding one.
                Me.chkUPDATE.Checked = True

            Case "DEL"
                Dim Errmsg As String = ""
                If PTS.ShowMsg(MsgType.DELETE確認, "", "", "システムID：" & outID, r.Cells("NAMAE").Value.ToString) = Windows.Forms.DialogResult.Yes Then
                    '削除マークを付ける
                    QueryDTData("UPDATE GAICHU (DELMARK,UDATE) VALUES (" & SqlVals("1", Now.ToString) & ") WHERE AUTONO=" & outID, Errmsg)
                    If Errmsg <> "OK" Then PTS.ShowMsg(MsgType.FreeError, Errmsg, Me.Text, "", "")
                    Call GetGAICHUDATA()
                End If
        End Select

    End Sub
#End Region

    Private Sub cmbGAICHU_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbGAICHU.SelectedIndexChanged
        If Me.cmbGAICHU.SelectedIndex >= 0 Then
            ' The name is the text after the first ':' of the item, so "C01:name" gives "name".
            Me.txtGAINAME.Text = CStr(Me.cmbGAICHU.SelectedItem.ToString.Split(CChar(":")).GetValue(1))
        End If
    End Sub

    Private Sub cmbBUNRUI_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbBUNRUI.SelectedIndexChanged
        ' The category name fills the work name only when that field is empty, so text already
        ' typed is kept.
        If Me.cmbBUNRUI.SelectedIndex > 0 And Me.txtNAME.Text = "" Then
            Me.txtNAME.Text = CStr(Me.cmbBUNRUI.SelectedItem.ToString.Split(CChar(":")).GetValue(1))
        End If
    End Sub

    Private Sub clearCtrl()
        '初期化
        Me.txtNAME.Text = ""
        Me.txtSURYO.Text = ""
        Me.txtTANKA.Text = ""
        Me.chkUPDATE.Checked = False
        Me.lblAUTONO.Text = ""
        _KID = ""
        ' Both guards avoid setting index 0 on an empty combo, which would throw.
        If Me.cmbBUNRUI.Items.Count > 0 Then
            Me.cmbBUNRUI.SelectedIndex = 0
        End If
        If Me.cmbGAICHU.Items.Count > 0 Then
            Me.cmbGAICHU.SelectedIndex = 0
        End If
        ' This is cleared after the combo reset, because changing cmbGAICHU to index 0 fires
        ' SelectedIndexChanged, which fills txtGAINAME from the first item.
        Me.txtGAINAME.Text = ""
    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        clearCtrl()
    End Sub

End Class
