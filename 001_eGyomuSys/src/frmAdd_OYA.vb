Imports ValreRen
Public Class frmAdd_OYA

    ''' <summary>
    ''' Set by the caller through the ROOTNO property before the form loads. The Load handler uses
    ''' it to preselect the matching lstROOT entry and then clears it, so it takes effect only once.
    ''' </summary>
    Private _pROOTNO As String
    ''' <summary>
    ''' Plays the same one-shot role as _pROOTNO, for lstBUNRUI. Unlike _pROOTNO, it is cleared only
    ''' when a matching entry is found.
    ''' </summary>
    Private _pBUNRUINO As String
    Private _pSHOSAINO As String

    Public WriteOnly Property ROOTNO() As String
        Set(ByVal value As String)
            _pROOTNO = value
        End Set
    End Property

    Public WriteOnly Property BUNRUINO() As String
        Set(ByVal value As String)
            _pBUNRUINO = value
        End Set
    End Property

    Public WriteOnly Property SHOSAINO() As String
        Set(ByVal value As String)
            _pSHOSAINO = value
        End Set
    End Property

    ''' <summary>
    ''' Fills lstROOT first, then restores the selection, the child list and the detail grid in that
    ''' order. The order matters because each step reads controls that the previous step filled.
    ''' </summary>
    Private Sub frmAdd_OYA_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        BindMasterData()

        Dim i As Integer
        Dim fHIN As String = ""
        Dim fBI As String = ""
        Dim LHIN As String
        Dim LBI As String

        If _pROOTNO <> "" Then
            For i = 0 To lstROOT.Items.Count - 1
                LHIN = lstROOT.Items.Item(i).ToString
                ' Each lstROOT item has the form "key:name". Split(":") element 0 is compared with
                ' _pROOTNO, and element 1 is the text between the first and second colon.
                If _pROOTNO = LHIN.Split(":").GetValue(0) Then
                    lstROOT.SelectedIndex = i
                    txtROOTNO.Text = LHIN.Split(":").GetValue(0)
                    txtROOTNAME.Text = LHIN.Split(":").GetValue(1)
                    lblROOTMASTER.Text = LHIN.Split(":").GetValue(0)
                    ' isRefresh is False because BindMasterData has just reloaded _dtBUNRUI, so
                    ' the cached table is current.
                    BindSBUNRUI(txtROOTNO.Text, txtROOTNAME.Text, False)
                    Exit For
                End If
            Next i
            ' Cleared whether or not a match was found.
            _pROOTNO = ""
        End If


        If _pBUNRUINO <> "" Then
            ' Binds the children of whatever txtROOTNO now holds. If no top-level entry matched
            ' above, the text box keeps its existing content.
            BindSBUNRUI(txtROOTNO.Text, txtROOTNAME.Text, False)
            For i = 0 To lstBUNRUI.Items.Count - 1
                LBI = lstBUNRUI.Items.Item(i).ToString
                If _pBUNRUINO = LBI.Split(":").GetValue(0) Then
                    lstBUNRUI.SelectedIndex = i
                    txtBUNRUIID.Text = LBI.Split(":").GetValue(0)
                    txtBUNRUINAME.Text = LBI.Split(":").GetValue(1)
                    lblBUNRUIMASTER.Text = LBI.Split(":").GetValue(0)
                    ' BindSBUNRUI has set lblROOTNO to the top-level key, so the grid is loaded
                    ' for this top-level/child pair with isRefre True.
                    BindMaster(txtBUNRUIID.Text, lblROOTNO.Text, True)
                    _pBUNRUINO = ""
                    Exit For
                End If
            Next i
        End If

    End Sub

    ''' <summary>
    ''' Adds a top-level row to _Bunrui_DB, or overwrites one, keyed by ROOTNO. Only emptiness of
    ''' the two text boxes is checked here.
    ''' </summary>
    Private Sub btnROOTADD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnROOTADD.Click

        If txtROOTNO.Text = "" Then
            PTS.ShowMsg(PTSClass.MsgType.FreeError, "IDを3桁で入力してください。", "入力エラー", "", "")
            txtROOTNO.Focus()
            Exit Sub
        Else
            If txtROOTNAME.Text = "" Then
                PTS.ShowMsg(PTSClass.MsgType.FreeError, "名称を入力してください。", "入力エラー", "", "")
                txtROOTNAME.Focus()
                Exit Sub
            End If
        End If

        Dim ERRMsg As String = ""
        Dim sSQL As String = ""
        Dim dt As New DataTable
        Dim ROOTNO As String
        Dim ROOTNAME As String

        ROOTNO = txtROOTNO.Text
        ROOTNAME = txtROOTNAME.Text
        '重複データチェック
        sSQL = "SELECT " & _Bunrui_DB & " WHERE ROOTNO='" & ROOTNO.Replace("'", "''") & "'"
        ' The duplicate test compares ROOTNO only. A match means the row exists, and the user is
        ' asked whether to overwrite its OYANAME.
        dt = QueryDTData(sSQL, ERRMsg)
        If dt.Rows.Count > 0 Then
            If MessageBox.Show("登録済みデータの「" & ROOTNO & " " & dt.Rows.Item(0).Item("OYANAME").ToString() _
                                & "」を「" & ROOTNAME & "」で上書きします。よろしいですか？", "データ更新確認", _
                                 MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                ' Top-level rows carry ROOTNO and OYANAME and leave OYAID, BUNRUICD and NAMAE as
                ' empty strings. Child rows written by btnBUNRUIADD do the reverse, and
                ' BindMasterData relies on this split. This path writes the current time to UDATE
                ' and an empty string to INDATE.
                sSQL = "UPDATE " & _Bunrui_DB & " (ROOTNO,OYAID,BUNRUICD,OYANAME,NAMAE,YOBI1,YOBI2,INDATE,UDATE) VALUES ("
                sSQL = sSQL & "'" & ROOTNO.Replace("'", "''") & "',"
                sSQL = sSQL & "'" & "" & "',"
                sSQL = sSQL & "'" & "" & "',"
                sSQL = sSQL & "'" & ROOTNAME.Replace("'", "''") & "',"
                sSQL = sSQL & "'" & "" & "',"
                sSQL = sSQL & "'" & "" & "',"
                sSQL = sSQL & "'" & "" & "',"
                sSQL = sSQL & "'" & "" & "',"
                ' Single quotes in typed text are doubled so they stay inside the SQL string
                ' literal. Now.ToString follows the current culture, so the stored time text
                ' depends on the machine's date settings.
                sSQL = sSQL & "'" & Now.ToString & "') WHERE ROOTNO='" & ROOTNO.Replace("'", "''") & "'"
            Else
                Exit Sub
            End If
        Else
            If MessageBox.Show("データ「" & ROOTNAME & "」を新規追加します。よろしいですか？", "データ更新確認", _
                                                             MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                sSQL = "INSERT " & _Bunrui_DB & " (ROOTNO,OYAID,BUNRUICD,OYANAME,NAMAE,YOBI1,YOBI2,INDATE,UDATE) VALUES ("
                sSQL = sSQL & "'" & ROOTNO.Replace("'", "''") & "',"
                sSQL = sSQL & "'" & "" & "',"
                sSQL = sSQL & "'" & "" & "',"
                sSQL = sSQL & "'" & ROOTNAME.Replace("'", "''") & "',"
                sSQL = sSQL & "'" & "" & "',"
                sSQL = sSQL & "'" & "" & "',"
                sSQL = sSQL & "'" & "" & "',"
                ' Insert path: INDATE gets the current time and UDATE stays empty, the mirror of
                ' the update path.
                sSQL = sSQL & "'" & Now.ToString & "',"
                sSQL = sSQL & "'" & "" & "')"
            Else
                Exit Sub
            End If

        End If

        ' The list is then reloaded from the database, so it reflects whatever the statement
        ' changed.
        dt = QueryDTData(sSQL, ERRMsg)
        '大分類リスト更新
        BindMasterData()

    End Sub

    ''' <summary>
    ''' Reloads the shared _dtBUNRUI cache from the database and rebuilds lstROOT from it.
    ''' BindSBUNRUI filters this same cache when called with isRefresh False, so this must have run
    ''' first.
    ''' </summary>
    Private Sub BindMasterData()
        Dim Result As DataRow()
        Dim pDT As New DataTable
        pDT.Columns.Add("IID")
        pDT.Columns.Add("NAMAE")

        lstROOT.Items.Clear()
        Dim i As Integer
        Dim sSQL As String = ""
        Dim ERRMsg As String = ""

        sSQL = "SELECT " & _Bunrui_DB & " WHERE AUTONO>0"
        _dtBUNRUI = QueryDTData(sSQL, ERRMsg)

        ' Select compares ROOTNO as text. Child rows with an empty ROOTNO fail the test, and so
        ' does a ROOTNO of exactly "0", while "001" passes because it sorts after "0". Results are
        ' ordered by ROOTNO.
        Result = _dtBUNRUI.Select("ROOTNO>'0'", "ROOTNO")
        For i = 0 To Result.Length - 1
            ' Every Split(":") in this form parses the "key:name" format built here.
            lstROOT.Items.Add(Result(i).Item("ROOTNO").ToString & ":" & Result(i).Item("OYANAME").ToString)
        Next

    End Sub

    ''' <summary>
    ''' Copies the chosen top-level entry into the edit boxes and lblROOTMASTER, then lists its
    ''' children from the cached table. The detail grid is cleared because it belonged to the
    ''' previous selection.
    ''' </summary>
    Private Sub lstROOT_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstROOT.DoubleClick

        If lstROOT.SelectedIndex <= -1 Then Exit Sub

        Dim hin As String
        hin = lstROOT.SelectedItem.ToString
        txtROOTNO.Text = hin.Split(":").GetValue(0)
        txtROOTNAME.Text = hin.Split(":").GetValue(1)
        lblROOTMASTER.Text = hin.Split(":").GetValue(0)

        BindSBUNRUI(txtROOTNO.Text, txtROOTNAME.Text, False)

        Me.dgLAST.DataSource = Nothing
        Me.dgLAST.Refresh()

    End Sub

    Private Sub lstROOT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstROOT.KeyDown
        If e.KeyCode = Keys.Delete Then
            If lstROOT.SelectedIndex <= -1 Then Exit Sub

            Dim hin As String
            Dim result As DialogResult
            hin = lstROOT.SelectedItem.ToString
            ' The row number shown is SelectedIndex plus one, so the first item reads as row 1.
            result = MessageBox.Show((lstROOT.SelectedIndex + 1).ToString + "行目のデータ「" & hin & "」を削除します。よろしいですか？", "削除確認", _
                                MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If result = Windows.Forms.DialogResult.Yes Then

                Dim SQL As String = ""
                Dim ERRMsg As String = ""
                Dim dt As New DataTable

                ' Only rows whose ROOTNO equals the key match. Child rows hold that number in
                ' OYAID instead, so this statement leaves them in place.
                SQL = "DELETE " & _Bunrui_DB & " WHERE ROOTNO='" & CStr(hin.Split(":").GetValue(0)).Replace("'", "''") & "'"
                dt = QueryDTData(SQL, ERRMsg)
                '大分類リスト更新
                BindMasterData()

            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows the child rows of KEYS. lblROOTNO is set first because the child add and delete
    ''' handlers and the grid handlers take the parent key from it. With isRefresh False it filters
    ''' the _dtBUNRUI already in memory; True reloads the cache first.
    ''' </summary>
    Private Sub BindSBUNRUI(ByVal KEYS As String, ByVal KEYNAME As String, ByVal isRefresh As Boolean)
        lblROOTNO.Text = KEYS
        txtBUNRUINAME.Text = ""
        txtBUNRUIID.Text = ""
        Dim Result As DataRow()
        Dim pDT As New DataTable
        lstBUNRUI.Items.Clear()
        Dim i As Integer
        Dim sSQL As String = ""
        Dim ERRMsg As String = ""
        If isRefresh = True Then
            sSQL = "SELECT " & _Bunrui_DB & " WHERE AUTONO>0"
            _dtBUNRUI = QueryDTData(sSQL, ERRMsg)
        End If

        ' Children are the rows whose OYAID equals the key, sorted by BUNRUICD as text.
        Result = _dtBUNRUI.Select("OYAID='" & KEYS.Replace("'", "''") & "'", "BUNRUICD")
        For i = 0 To Result.Length - 1
            lstBUNRUI.Items.Add(Result(i).Item("BUNRUICD").ToString & ":" & Result(i).Item("NAMAE").ToString)
        Next
        lblOYANAME.Text = KEYNAME
    End Sub

    '小分類コード追加
    Private Sub btnBUNRUIADD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBUNRUIADD.Click

        ' Adds a child row, or overwrites one, keyed by the pair (OYAID, BUNRUICD). OYAID is the
        ' top-level number held in lblROOTNO.
        If txtBUNRUIID.Text = "" Then
            PTS.ShowMsg(PTSClass.MsgType.FreeError, "分類IDを3桁で入力してください。", "入力エラー", "", "")
            txtBUNRUIID.Focus()
            Exit Sub
        Else
            If txtBUNRUINAME.Text = "" Then
                PTS.ShowMsg(PTSClass.MsgType.FreeError, "分類の名称を入力してください。", "入力エラー", "", "")
                txtBUNRUINAME.Focus()
                Exit Sub
            End If
        End If

        Dim ERRMsg As String = ""
        Dim sSQL As String = ""
        Dim dt As New DataTable

        Dim KEYS As String = ""
        Dim KEYNAME As String = ""
        KEYS = txtBUNRUIID.Text

        KEYNAME = txtBUNRUINAME.Text
        '重複データチェック
        sSQL = "SELECT " & _Bunrui_DB & " WHERE OYAID='" & lblROOTNO.Text.Replace("'", "''") & "' AND BUNRUICD='" & KEYS.Replace("'", "''") & "'"
        dt = QueryDTData(sSQL, ERRMsg)
        If dt.Rows.Count > 0 Then
            If MessageBox.Show("登録済みデータの「" & KEYS & " " & dt.Rows.Item(0).Item("NAMAE").ToString() _
                                & "」を「" & KEYNAME & "」で上書きします。よろしいですか？", "データ更新確認", _
                                 MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                ' Child rows leave ROOTNO and OYANAME empty, which is what keeps them out of
                ' lstROOT under BindMasterData's ROOTNO>'0' filter.
                sSQL = "UPDATE " & _Bunrui_DB & " (ROOTNO,OYAID,BUNRUICD,OYANAME,NAMAE,YOBI1,YOBI2,INDATE,UDATE) VALUES ("
                sSQL = sSQL & "'" & "" & "',"
                sSQL = sSQL & "'" & lblROOTNO.Text.Replace("'", "''") & "',"
                sSQL = sSQL & "'" & KEYS.Replace("'", "''") & "',"
                sSQL = sSQL & "'" & "" & "',"
                sSQL = sSQL & "'" & KEYNAME.Replace("'", "''") & "',"
                sSQL = sSQL & "'" & "" & "',"
                sSQL = sSQL & "'" & "" & "',"
                sSQL = sSQL & "'" & "" & "',"
                sSQL = sSQL & "'" & Now.ToString & "') WHERE OYAID='" & lblROOTNO.Text.Replace("'", "''") & "' AND BUNRUICD='" & KEYS.Replace("'", "''") & "'"
            Else
                Exit Sub
            End If
        Else
            If MessageBox.Show("データ「" & KEYNAME & "」を新規追加します。よろしいですか？", "データ更新確認", _
                                                             MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                sSQL = "INSERT " & _Bunrui_DB & " (ROOTNO,OYAID,BUNRUICD,OYANAME,NAMAE,YOBI1,YOBI2,INDATE,UDATE) VALUES ("
                sSQL = sSQL & "'" & "" & "',"
                sSQL = sSQL & "'" & lblROOTNO.Text.Replace("'", "''") & "',"
                sSQL = sSQL & "'" & KEYS.Replace("'", "''") & "',"
                sSQL = sSQL & "'" & "" & "',"
                sSQL = sSQL & "'" & KEYNAME.Replace("'", "''") & "',"
                sSQL = sSQL & "'" & "" & "',"
                sSQL = sSQL & "'" & "" & "',"
                sSQL = sSQL & "'" & Now.ToString & "',"
                sSQL = sSQL & "'" & "" & "')"
            Else
                Exit Sub
            End If

        End If
        If sSQL <> "" Then
            dt = QueryDTData(sSQL, ERRMsg)
            ' Passes isRefresh True because the cached _dtBUNRUI does not yet contain this write.
            ' txtROOTNAME supplies the heading shown in lblOYANAME.
            BindSBUNRUI(lblROOTNO.Text, txtROOTNAME.Text, True)
        End If
    End Sub

    Private Sub lstBUNRUI_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstBUNRUI.DoubleClick
        If lstBUNRUI.SelectedIndex <= -1 Then Exit Sub

        Dim hin As String
        hin = lstBUNRUI.SelectedItem.ToString
        txtBUNRUIID.Text = hin.Split(":").GetValue(0)
        txtBUNRUINAME.Text = hin.Split(":").GetValue(1)
        lblBUNRUIMASTER.Text = hin.Split(":").GetValue(0)
        ' Passes isRefre False to GetMasterDATA, whereas the add and delete paths pass True.
        BindMaster(txtBUNRUIID.Text, lblROOTNO.Text, False)

    End Sub

    Private Sub lstBUNRUI_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstBUNRUI.KeyDown
        If e.KeyCode = Keys.Delete Then
            If lstBUNRUI.SelectedIndex <= -1 Then Exit Sub

            Dim hin As String
            Dim result As DialogResult
            hin = lstBUNRUI.SelectedItem.ToString
            result = MessageBox.Show((lstBUNRUI.SelectedIndex + 1).ToString + "行目のデータ「" & hin & "」を削除します。よろしいですか？", "削除確認", _
                                MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If result = Windows.Forms.DialogResult.Yes Then

                Dim SQL As String = ""
                Dim ERRMsg As String = ""
                Dim dt As New DataTable

                SQL = "DELETE " & _Bunrui_DB & " WHERE OYAID='" & lblROOTNO.Text.Replace("'", "''") & "' AND BUNRUICD='" & CStr(hin.Split(":").GetValue(0)).Replace("'", "''") & "'"
                dt = QueryDTData(SQL, ERRMsg)
                ' Refreshes with isRefresh True so the deleted child disappears from lstBUNRUI.
                BindSBUNRUI(lblROOTNO.Text, txtROOTNAME.Text, True)

            End If
        End If

    End Sub

    Private Sub lstBUNRUI_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstBUNRUI.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Copies the rows GetMasterDATA returns for child KEYS under OYAID into a table of six text
    ''' columns and binds it to dgLAST. The grid click handlers read back the column named IID. This
    ''' method also clears txtSHOSAIID, which is why btnSADD sets the next ID only after calling it.
    ''' </summary>
    Private Sub BindMaster(ByVal KEYS As String, ByVal OYAID As String, ByVal isRefre As Boolean)
        txtSHOSAIID.Text = ""
        Dim OWID As Integer
        Dim pDT As New DataTable
        pDT.Columns.Add("IID")
        pDT.Columns.Add("NAMAE")
        pDT.Columns.Add("KIKAKU")
        pDT.Columns.Add("TANI")
        pDT.Columns.Add("TANKA")
        pDT.Columns.Add("ROOTNO")
        pDT.Rows.Clear()

        Dim dt As New DataTable
        dt = GetMasterDATA(KEYS, OYAID, isRefre)
        For OWID = 0 To dt.Rows.Count - 1
            Dim MRow As DataRow
            MRow = pDT.NewRow
            MRow.Item(0) = dt.Rows(OWID).Item("IID").ToString
            MRow.Item(1) = dt.Rows(OWID).Item("NAMAE").ToString
            MRow.Item(2) = dt.Rows(OWID).Item("KIKAKU").ToString
            MRow.Item(3) = dt.Rows(OWID).Item("TANI").ToString
            MRow.Item(4) = dt.Rows(OWID).Item("TANKA").ToString
            MRow.Item(5) = dt.Rows(OWID).Item("ROOTNO").ToString
            pDT.Rows.Add(MRow)
        Next
        Me.dgLAST.DataSource = pDT

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub dgLAST_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgLAST.CellContentClick
        ' RowIndex is -1 for the header row, so header clicks are ignored.
        If e.RowIndex > -1 Then
            setCtrl(Me.dgLAST.Rows(e.RowIndex).Cells("IID").Value, lblROOTNO.Text)
        End If

    End Sub

    Private Sub dgLAST_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgLAST.KeyDown
    End Sub

    Private Sub dgLAST_RowHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgLAST.RowHeaderMouseClick
        If e.RowIndex > -1 Then
            setCtrl(Me.dgLAST.Rows(e.RowIndex).Cells("IID").Value, lblROOTNO.Text)
        End If
    End Sub

    ''' <summary>
    ''' Looks the ID up in _dtMASTER, not in the grid's table, and takes the first row if several
    ''' share the IID. The row's ROOTNO and BUNRUICD go to lblROOTMASTER and lblBUNRUIMASTER, the
    ''' keys btnSADD and btnDEL use, so a detail write follows the clicked row rather than the list
    ''' selection.
    ''' </summary>
    Private Sub setCtrl(ByVal MID As String, ByVal OYAID As String)
        Dim RSLT As DataRow()
        '　ここで該当行を取得
        RSLT = _dtMASTER.Select("IID='" & MID.Replace("'", "''") & "'")
        If RSLT.Length > 0 Then
            lblROOTMASTER.Text = RSLT(0).Item("ROOTNO").ToString
            lblBUNRUIMASTER.Text = RSLT(0).Item("BUNRUICD").ToString
            txtSHOSAIID.Text = RSLT(0).Item("IID").ToString
            txtSNAME.Text = RSLT(0).Item("NAMAE").ToString
            txtSKIKAKU.Text = RSLT(0).Item("KIKAKU").ToString
            txtSTANI.Text = RSLT(0).Item("TANI").ToString
            txtSTANKA.Text = RSLT(0).Item("TANKA").ToString
        End If

    End Sub

    ''' <summary>
    ''' Adds a detail row to _Master_DB, or overwrites one, keyed by the triple IID, ROOTNO and
    ''' BUNRUICD.
    ''' </summary>
    Private Sub btnSADD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSADD.Click

        If txtSHOSAIID.Text = "" Then
            PTS.ShowMsg(PTSClass.MsgType.FreeError, "固有の詳細データを7桁以上で入力してください。重複の場合は上書きします。", "入力エラー", "", "")
            txtSHOSAIID.Focus()
            Exit Sub
        Else
            ' At least 7 characters are required. The last 4 become MID below, and
            ' Substring(KEYS.Length - 4) needs a length of 4 or more.
            If txtSHOSAIID.Text.Length < 7 Then
                PTS.ShowMsg(PTSClass.MsgType.FreeError, "詳細データIDを7桁以上で入力してください。", "入力エラー", "", "")
                txtSHOSAIID.Focus()
                Exit Sub
            End If

            If txtSNAME.Text = "" Then
                PTS.ShowMsg(PTSClass.MsgType.FreeError, "詳細データの名称を入力してください。", "入力エラー", "", "")
                txtSNAME.Focus()
                Exit Sub
            End If

        End If

        Dim ERRMsg As String = ""
        Dim sSQL As String = ""
        Dim dt As New DataTable

        Dim KEYS As String = ""
        Dim KEYNAME As String = ""
        KEYS = txtSHOSAIID.Text
        KEYNAME = txtSNAME.Text

        Dim ROOTID As String = ""
        Dim BUNRUIID As String = ""

        ' These labels hold whatever the list double-click handlers or setCtrl last put there.
        ROOTID = lblROOTMASTER.Text      '大分類データID
        BUNRUIID = lblBUNRUIMASTER.Text   '小分類データID



        '重複データチェック
        sSQL = "SELECT " & _Master_DB & " " & "WHERE " & "IID='" & KEYS.Replace("'", "''") & "' AND ROOTNO='" & ROOTID.Replace("'", "''") & "' AND BUNRUICD='" & BUNRUIID.Replace("'", "''") & "'"
        dt = QueryDTData(sSQL, ERRMsg)
        If dt.Rows.Count > 0 Then
            If MessageBox.Show("登録済みデータの「" & KEYS & " " & dt.Rows.Item(0).Item("NAMAE").ToString() _
                                & "」を「" & KEYNAME & "」で上書きします。よろしいですか？", "データ更新確認", _
                                 MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                sSQL = "UPDATE " & _Master_DB & " (ROOTNO,OYANAME,BUNRUICD,IID,MID,NAMAE,KIKAKU,TANI,TANKA,YOBI1,YOBI2,UDATE) VALUES ("

                sSQL = sSQL & "'" & lblROOTMASTER.Text.Replace("'", "''") & "',"

                Dim i As Integer
                Dim fHIN As String = ""
                Dim LHIN As String
                fHIN = ""
                ' OYANAME is not typed in. It is looked up from lstROOT by matching lblROOTMASTER
                ' against each "key:name" item, and stays empty if no item matches.
                For i = 0 To lstROOT.Items.Count - 1
                    LHIN = lstROOT.Items.Item(i).ToString
                    If lblROOTMASTER.Text = LHIN.Split(":").GetValue(0) Then
                        fHIN = LHIN.Split(":").GetValue(1)
                        Exit For
                    End If
                Next i

                sSQL = sSQL & "'" & fHIN.Replace("'", "''") & "',"

                sSQL = sSQL & "'" & lblBUNRUIMASTER.Text.Replace("'", "''") & "',"
                sSQL = sSQL & "'" & KEYS.Replace("'", "''") & "',"
                ' MID is the last four characters of the ID; for "ABC0012" it is "0012".
                sSQL = sSQL & "'" & KEYS.Substring(KEYS.Length - 4, 4).Replace("'", "''") & "',"
                sSQL = sSQL & "'" & KEYNAME.Replace("'", "''") & "',"
                sSQL = sSQL & "'" & txtSKIKAKU.Text.Replace("'", "''") & "',"
                sSQL = sSQL & "'" & txtSTANI.Text.Replace("'", "''") & "',"
                ' The update column list has no INDATE. UDATE gets the current time, and the two
                ' empty strings fill YOBI1 and YOBI2.
                sSQL = sSQL & "'" & txtSTANKA.Text.Replace("'", "''") & "','','','" & Now.ToString & "') WHERE IID='" & KEYS.Replace("'", "''") & "' AND ROOTNO='" & ROOTID.Replace("'", "''") & "' AND BUNRUICD='" & BUNRUIID.Replace("'", "''") & "'"
            Else
                Exit Sub
            End If
        Else
            If MessageBox.Show("データ「" & KEYNAME & "」を新規追加します。よろしいですか？", "データ更新確認", _
                                                             MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

                sSQL = "INSERT " & _Master_DB & " (ROOTNO,OYANAME,BUNRUICD,IID,MID,NAMAE,KIKAKU,TANI,TANKA,YOBI1,YOBI2,INDATE,UDATE) VALUES ("

                sSQL = sSQL & "'" & lblROOTMASTER.Text.Replace("'", "''") & "',"

                Dim i As Integer
                Dim fHIN As String = ""
                Dim LHIN As String
                fHIN = ""
                For i = 0 To lstROOT.Items.Count - 1
                    LHIN = lstROOT.Items.Item(i).ToString
                    If lblROOTMASTER.Text = LHIN.Split(":").GetValue(0) Then
                        fHIN = LHIN.Split(":").GetValue(1)
                        Exit For
                    End If
                Next i

                sSQL = sSQL & "'" & fHIN.Replace("'", "''") & "',"

                sSQL = sSQL & "'" & lblBUNRUIMASTER.Text.Replace("'", "''") & "',"
                sSQL = sSQL & "'" & KEYS.Replace("'", "''") & "',"
                sSQL = sSQL & "'" & KEYS.Substring(KEYS.Length - 4, 4).Replace("'", "''") & "',"
                sSQL = sSQL & "'" & KEYNAME.Replace("'", "''") & "',"
                sSQL = sSQL & "'" & txtSKIKAKU.Text.Replace("'", "''") & "',"
                sSQL = sSQL & "'" & txtSTANI.Text.Replace("'", "''") & "',"
                ' The insert fills INDATE with the current time and leaves UDATE empty.
                sSQL = sSQL & "'" & txtSTANKA.Text.Replace("'", "''") & "','','','" & Now.ToString & "','')"
            Else
                Exit Sub
            End If
        End If
        If sSQL <> "" Then
            dt = QueryDTData(sSQL, ERRMsg)
            ' Any ERRMsg other than "OK" is shown to the user, and the grid is refreshed
            ' regardless.
            If ERRMsg <> "OK" Then
                PTS.ShowMsg(PTSClass.MsgType.FreeError, ERRMsg, "", "", "")
            End If

            '詳細リスト更新
            BindMaster(lblBUNRUIMASTER.Text, lblROOTMASTER.Text, True)

            ' Like "####" matches four digits, so auto-numbering runs only when the ID ends in
            ' digits. It must run after BindMaster, which clears txtSHOSAIID.
            If chkAUTO.Checked = True AndAlso KEYS.Substring(KEYS.Length - 4, 4) Like "####" Then
                'ここでID加算する（末尾4桁が数字のとき）
                Dim autonum As String
                Dim txtautonum As String
                autonum = KEYS.Substring(KEYS.Length - 4, 4)

                txtautonum = KEYS.Substring(0, KEYS.Length - 4)
                ' Increments the tail and pads it to four digits. "ABC0012" becomes "ABC0013", and
                ' "ABC9999" becomes "ABC10000" because ToString("0000") pads but never truncates.
                txtSHOSAIID.Text = txtautonum & (CInt(autonum) + 1).ToString("0000")
            End If

        End If


    End Sub
    Private Sub lstROOT_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstROOT.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Deletes the detail row matching IID, lblROOTMASTER and lblBUNRUIMASTER after confirmation.
    ''' It applies the same input checks as btnSADD, including a non-empty name.
    ''' </summary>
    Private Sub btnDEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDEL.Click

        If txtSHOSAIID.Text = "" Then
            PTS.ShowMsg(PTSClass.MsgType.FreeError, "固有の詳細データを7桁以上で入力してください。重複の場合は上書きします。", "入力エラー", "", "")
            txtSHOSAIID.Focus()
            Exit Sub
        Else
            If txtSHOSAIID.Text.Length < 7 Then
                PTS.ShowMsg(PTSClass.MsgType.FreeError, "詳細データIDを7桁以上で入力してください。", "入力エラー", "", "")
                txtSHOSAIID.Focus()
                Exit Sub
            End If

            If txtSNAME.Text = "" Then
                PTS.ShowMsg(PTSClass.MsgType.FreeError, "詳細データの名称を入力してください。", "入力エラー", "", "")
                txtSNAME.Focus()
                Exit Sub
            End If

        End If


        Dim ERRMsg As String = ""
        Dim sSQL As String = ""
        Dim dt As New DataTable

        Dim KEYS As String = ""
        Dim KEYNAME As String = ""
        KEYS = txtSHOSAIID.Text
        KEYNAME = txtSNAME.Text

        Dim ROOTID As String = ""
        Dim BUNRUIID As String = ""

        ROOTID = lblROOTMASTER.Text      '大分類データID
        BUNRUIID = lblBUNRUIMASTER.Text   '小分類データID

        Dim res As DialogResult
        res = MessageBox.Show("ID:" & KEYS & "のデータ「" & KEYNAME & "」を削除します。よろしいですか？", "削除確認", _
                                                          MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If res = Windows.Forms.DialogResult.Yes Then

            ' All three values must match. If the labels name a different category than the row's,
            ' no row is deleted.
            sSQL = "DELETE " & _Master_DB & " WHERE IID='" & KEYS.Replace("'", "''") & "' AND ROOTNO='" & ROOTID.Replace("'", "''") & "' AND BUNRUICD='" & BUNRUIID.Replace("'", "''") & "'"
            dt = QueryDTData(sSQL, ERRMsg)

            '詳細リスト更新
            BindMaster(BUNRUIID, ROOTID, True)

        End If

    End Sub

#Region "追加データ登録"

    '追加データファイル指定
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        If OpenFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub

        ' Uses the default header "ZMASTER".
        SetMasterData(OpenFileDialog1.FileName)

    End Sub

    '追加データ読込・取込処理（strHEAD はファイル先頭の見出し：マスターファイル取り込み・データ処理からも呼ぶ）
    Friend Function SetMasterData(ByVal mstfilename As String, Optional ByVal strHEAD As String = "ZMASTER") As String

        ' Reads a file of length-prefixed records and checks the first against strHEAD. Each
        ' remaining record becomes an INSERT or UPDATE run through QueryDTData. Errors are
        ' reported by message box, and exceptions are also logged with PTS.SaveLog; every path
        ' that completes returns an empty string.
        Dim fs As System.IO.FileStream = Nothing    'FileStream
        Dim dt As New DataTable

        Try
            Dim ret As String                       '戻り値
            Dim ERRMsg As String = ""
            ret = ""

            Dim Crypt As New System.Text.StringBuilder
            If System.IO.File.Exists(mstfilename) = False Then
                PTS.ShowMsg(PTSClass.MsgType.FreeError, mstfilename + "が見つかりません！", "ファイル読み込みエラー", "", "")
                Exit Try
            Else
                'ファイルオープン
                fs = New System.IO.FileStream(mstfilename, System.IO.FileMode.Open, System.IO.FileAccess.Read)
                Dim iCnt As Integer = 0
                Dim OneZipLine As New System.Text.StringBuilder
                Dim stInfo As New System.Text.StringBuilder
                dt.Columns.Add("DATAS")
                Dim wFilePos As Long = 0
                Dim strLine As String = ""
                Dim i As Integer = 0

                'Byte配列の宣言　サイズの設定
                Do While fs.Position < fs.Length
                    ' Each record is a 4-byte Int32 length, in the machine's byte order as read by
                    ' BitConverter, followed by that many bytes that PTS.RetCrypt turns into a
                    ' string. A length of 0 gives an empty array; a negative length makes the
                    ' allocation throw, and the Catch reports it.
                    Dim rBytes() As Byte = New Byte(3) {}
                    fs.Read(rBytes, 0, 4)
                    Dim iSize As Integer = BitConverter.ToInt32(rBytes, 0)

                    rBytes = New Byte(iSize - 1) {}
                    fs.Read(rBytes, 0, iSize)
                    Dim dtrow As DataRow = dt.NewRow
                    Dim strUni As String = ""
                    strUni = PTS.RetCrypt(rBytes, False)
                    ' Record 0 is only the header and is not stored; every later record becomes
                    ' one row of dt.
                    If i = 0 Then
                        If strUni <> strHEAD Then
                            PTS.ShowMsg(PTSClass.MsgType.FreeError, "ファイルが追加データのファイルではありません。", "ファイルチェックエラー", "", "")
                            ' Exit Try leaves fs open at this point, and Finally closes it.
                            Exit Try
                        End If
                    Else
                        dtrow(0) = strUni
                        dt.Rows.Add(dtrow)
                    End If
                    i = i + 1
                    ' DoEvents keeps the window responsive while a large file is read.
                    System.Windows.Forms.Application.DoEvents()
                Loop

                fs.Close()
                ' Setting fs to Nothing stops Finally from closing it a second time.
                fs = Nothing

                Dim sSQL As String
                Dim idt As New DataTable
                Dim jj As Integer
                Dim sData As String = ""
                sSQL = ""
                idt = New DataTable

                For jj = 0 To dt.Rows.Count - 1
                    ' Each line is echoed to TextBox1 before it is checked.
                    TextBox1.AppendText(dt.Rows(jj).Item(0).ToString + vbNewLine)
                    ' A valid line has three tab-separated fields: a table, a "table (columns)
                    ' VALUES (...)" clause that starts with that table name and a space, and a
                    ' WHERE condition. Unless the header is frmData.BACKUP_HEAD, the table must be
                    ' _Bunrui_DB or _Master_DB.
                    Dim sList() As String = dt.Rows(jj).Item(0).ToString.Split(vbTab)
                    '行の表は値の表と同じ。マスターのファイルが書けるのは BUNRUI・ZMASTER だけ（ほかの表はバックアップファイルの復元）
                    If sList.Length <> 3 OrElse Not sList(1).StartsWith(sList(0) & " ") _
                        OrElse (strHEAD <> frmData.BACKUP_HEAD AndAlso sList(0) <> _Bunrui_DB AndAlso sList(0) <> _Master_DB) Then
                        ' Exit Try stops at the first bad line, but lines before it have already
                        ' been written.
                        PTS.ShowMsg(PTSClass.MsgType.FreeError, "ファイルデータが破損しています。", "ファイルチェックエラー", "", "")
                        Exit Try
                    Else
                        ' For the line "T<tab>T (A) VALUES ('1')<tab>A='1'", this first runs
                        ' "SELECT T WHERE A='1'". If that returns rows, it runs "UPDATE T (A)
                        ' VALUES ('1') WHERE A='1'"; otherwise it runs "INSERT T (A) VALUES
                        ' ('1')". These are the same statement shapes the form's buttons build.
                        sSQL = "SELECT " & sList(0) & " WHERE " & sList(2)
                        Dim dtMst As New DataTable
                        dtMst = QueryDTData(sSQL, ERRMsg)
                        sData = ""
                        If dtMst.Rows.Count > 0 Then
                            sData = "UPDATE "
                        Else
                            sData = "INSERT "
                        End If
                        sData = sData & sList(1)
                        If dtMst.Rows.Count > 0 Then
                            sData = sData & " WHERE " & sList(2)
                        End If
                        idt = QueryDTData(sData, ERRMsg)
                        ' A failing line is reported, and the loop continues with the next one.
                        If ERRMsg <> "OK" Then
                            PTS.ShowMsg(PTSClass.MsgType.FreeError, ERRMsg, "", "", "")
                        End If

                    End If
                Next jj

            End If

        Catch ex As Exception
            PTS.ShowMsg(PTSClass.MsgType.FreeError, "処理でエラーが発生しました！" + vbNewLine + ex.Message, "ファイル取り込みエラー", "", "")
            PTS.SaveLog("*追加データ登録処理" + vbNewLine + ex.ToString)
        Finally
            ' Runs on every exit, including Exit Try and exceptions, so an open file is always
            ' closed here.
            If fs Is Nothing = False Then
                'ファイルクローズ
                fs.Close()
            End If
        End Try

        Return ""

    End Function

#End Region

End Class
