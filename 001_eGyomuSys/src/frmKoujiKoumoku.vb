' Maintains the two-level list of construction items for the estimate currently being worked on,
' held in _dtKoumoku and shown in DataGridView1. Loading reads the main table into _dtMain, and
' BindKK then builds the item table from it. Adding or editing through AddList_DG works out an
' item ID, writes the record with pubModule.SetMainData, saves the new row order through SetJUNJO
' and then rebuilds and rebinds the table. Up and down moves rearrange the shared JUNJO list and
' rebind. Every change sets _isDatachg, and FormClosing checks it to decide whether to store the
' final grid order and clear MDIMain.dtKK.
Option Strict Off
Option Explicit On

Imports Microsoft.Win32
Imports ValreRen.PTSClass

Public Class frmKoujiKoumoku
    ''' <summary>
    ''' Copied from _SagyoKenmeiID and _SagyoKenmeiEDA in InitOriginal; every query, SetMainData,
    ''' DelMainData and BindKK call in this form is keyed on this pair.
    ''' </summary>
    Private _KENMEIID As String = ""
    Private _KENMEIEDA As String = ""
    ''' <summary>
    ''' Set to True by adds, moves and deletes. It is reset to False at the end of Load and by
    ''' btnBack, and FormClosing reads it to decide whether to save the order.
    ''' </summary>
    Private _isDatachg As Boolean = False 'データを変更すると True Set
    Private _Result As DialogResult
    Public Property Result() As DialogResult
        Get
            Return _Result
        End Get
        Set(ByVal value As DialogResult)
            _Result = value
        End Set
    End Property

    ''' <summary>
    ''' _dtKoumoku is reassigned by each BindKK rebuild, so a reference taken earlier through dtKK
    ''' is not the table the grid shows after a later add or move.
    ''' </summary>
    Private _dtKoumoku As New DataTable   '工事項目DataTable
    Public Property dtKK() As DataTable
        Get
            Return _dtKoumoku
        End Get
        Set(ByVal value As DataTable)
            _dtKoumoku = value
        End Set
    End Property

    ''' <summary>
    ''' None of these three values is changed in this form, so every BindKK call receives the same
    ''' settings.
    ''' </summary>
    Private _hMode As HOJOMODE = HOJOMODE.MOTONE
    Private _SURYOKETA As MARUMEKETA = MARUMEKETA.S1
    Private _TANKAKETA As MARUMEKETA = MARUMEKETA.S1

    ''' <summary>
    ''' Clearing the flag before Close makes FormClosing skip the order save and the MDIMain.dtKK
    ''' refresh. DialogResult is left unset, unlike btnNext.
    ''' </summary>
    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click

        _isDatachg = False
        Me.Close()

    End Sub

    ''' <summary>
    ''' With Nothing, the order is taken from the current grid rows; otherwise it comes from the
    ''' given list. Either way it becomes one comma-joined ID string, for example IIDs 00, 0000 and
    ''' 01 give "00,0000,01". That string is stored as the NAMAE of a special record whose ZID is
    ''' "999".
    ''' </summary>
    Private Sub SetJUNJO(ByVal JUNJO As ArrayList)    '見積明細テーブルへ更新
        Dim ss As String = ""
        If JUNJO Is Nothing Then                            'ない 初期登録時

            For i As Integer = 0 To DataGridView1.Rows.Count - 1
                ss &= DataGridView1.Rows.Item(i).Cells("IID").Value
                If i < DataGridView1.Rows.Count - 1 Then
                    ss &= ","
                End If
            Next

        Else                                                'ある ソート時
            For i As Integer = 0 To JUNJO.Count - 1
                ss &= JUNJO(i).ToString
                If i < JUNJO.Count - 1 Then
                    ss &= ","
                End If
            Next
        End If

        '見積明細に登録
        Dim sql As String = ""
        Dim msg As String = ""
        Dim EXEC_BOOL As Boolean = False
        Dim sNO As String = ""
        Dim dt As New DataTable

        '追加時 工事項目データのAUTONOを取得
        sql = "SELECT MITU_" & _KENMEIID & "-" & _KENMEIEDA
        sql &= " WHERE AUTONO>0 AND (DELMARK IS NULL OR DELMARK='')"
        sql &= " AND KID='KK' AND ZID='999'"
        dt = QueryDTData(sql, msg)
        If dt.Rows.Count > 0 Then
            sNO = dt.Rows(0)("AUTONO").ToString
        End If

        ' The order string and the "999" marker reuse the general item record structure, so the
        ' order is saved through the same SetMainData path as the items themselves.
        Dim _MData As New eGyomuSys.pubModule.MainData(pubModule.AddMode.KOUJI, _KENMEIID, _KENMEIEDA)
        _MData.NAMAE = ss
        _MData.ZID = "999"
        '見積テーブルの更新モジュール呼出し
        pubModule.SetMainData(_MData, sNO)

    End Sub

    ''' <summary>
    ''' An empty grid is refused with a warning. Otherwise the form closes with OK, and because
    ''' _isDatachg is left as it is, FormClosing still saves the order if anything changed.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click

        If DataGridView1.Rows.Count = 0 Then
            MessageBox.Show("工事項目を入力してください", "作業確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Runs however the form is closed. When something changed, it saves the grid order and then
    ''' rebuilds _dtKoumoku with Nothing in place of _dtMain, unlike InitOriginal, so dtKK returns a
    ''' freshly built table to the caller.
    ''' </summary>
    Private Sub frmKoujiKoumoku_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If _isDatachg = True Then

            '追加済みの工事項目の順序を更新
            SetJUNJO(Nothing)

            '見積明細に保存しました

            '工事項目検索一覧に更新通知するためにテーブルを空に
            Dim msg As String = ""
            Dim sql As String = ""
            ' DataTable.Clear removes all rows and keeps the columns.
            MDIMain.dtKK.Clear()

            _dtKoumoku = BindKK(Nothing, _KENMEIID, _KENMEIEDA, Nothing, Nothing, _hMode, _SURYOKETA, _TANKAKETA)
        Else

        End If

    End Sub

    ''' <summary>
    ''' The buttons stay disabled while InitOriginal runs. The flag is reset afterwards so that
    ''' loading alone never counts as a change.
    ''' </summary>
    Private Sub frmKoujiKoumoku_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        btnBack.Enabled = False
        btnNext.Enabled = False

        InitOriginal()   'メイン処理

        btnBack.Enabled = True
        btnNext.Enabled = True

        _isDatachg = False

    End Sub


    ''' <summary>
    ''' Also called after each successful delete to reload everything from the database. _dtMain is
    ''' replaced here and reused by later AddList_DG and UpDownExec rebuilds. The grid is bound only
    ''' when BindKK returns a table.
    ''' </summary>
    Private Sub InitOriginal()

        Me.Text = "工事項目　登録･修正フォーム"
        lblTITLE.Text = Me.Text
        txtKENMEI.Text = _SagyoKenmei
        _KENMEIID = _SagyoKenmeiID
        _KENMEIEDA = _SagyoKenmeiEDA
        txtID.Text = _KENMEIID & "-" & _KENMEIEDA

        Dim oCount As Boolean = False
        _dtMain = BindMitumori(_KENMEIID, _KENMEIEDA, Nothing, Nothing, Nothing, oCount)   ' メインテーブルの取得

        _dtKoumoku = BindKK(_dtMain, _KENMEIID, _KENMEIEDA, Nothing, Nothing, _hMode, _SURYOKETA, _TANKAKETA) '工事項目データテーブルの作成

        If _dtKoumoku Is Nothing Then
        Else
            pubModule.BindKK(_dtKoumoku, DataGridView1, True, True, False)
        End If

    End Sub


    ''' <summary>
    ''' Shared order list used by UpDownExec. AddList_DG declares its own local JUNJO, which hides
    ''' this field there.
    ''' </summary>
    Dim JUNJO As New ArrayList  'ソート時の工事項目の順序を保持
    ''' <summary>
    ''' Resetting lblID to "---" makes AddList_DG treat the inputs as a new item even after a row
    ''' was loaded through SEL. Button1 instead sets lblID to the selected row's ID so the record is
    ''' updated.
    ''' </summary>
    Private Sub btnListAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnListAdd.Click

        lblID.Text = "---"
        AddList_DG()

    End Sub


    Dim _dtMain As New DataTable

    ''' <summary>
    ''' Validates the inputs and picks new or update mode (EXEC_BOOL) from lblID. It then works out
    ''' the item ID, writes the record through SetMainData and, for new items, inserts the ID into
    ''' the row order and saves it. Finally it rebuilds and rebinds the grid and clears the inputs.
    ''' </summary>
    Private Function AddList_DG() As Boolean
        Dim RetBool As Boolean
        Dim AUTONO As String
        Dim INDATE As String

        '表示順
        Dim iCNT As Integer = 1

        Dim JUNJO As New ArrayList

        AUTONO = lblAUTONO.Text

        INDATE = Now.ToString

        '新規追加のみ
        If _dtKoumoku.Rows.Count > 99 Then
            PTS.ShowMsg(MsgType.FreeError, "99項目以上の登録はできません。", Me.Text, "", "")
            RetBool = False
            Exit Function
        End If
        ' txtKOUMOKU1 holds a top-level item name and txtKOUMOKU2 a child item name. Exactly one
        ' of them must be filled, and the filled one decides the item's level.
        Dim STR_LEVEL1 As String = txtKOUMOKU1.Text 'KOUMOKU 1
        Dim STR_LEVEL2 As String = txtKOUMOKU2.Text 'KOUMOKU 2
        Dim STR_KINGAKU As String = txtKINGAKU.Text '見積り金額（任意）
        Dim HOJOKINGAKU As String = lblHOJOKINGAKU.Text    '自動追加金額（任意）

        Dim oyaNO As Integer = 0

        If STR_LEVEL1 = "" And STR_LEVEL2 = "" Then
            PTS.ShowMsg(MsgType.FreeError, "工事名称を入力してください。", Me.Text, "", "")
            RetBool = False
            Exit Function
        ElseIf STR_LEVEL1 <> "" And STR_LEVEL2 <> "" Then
            PTS.ShowMsg(MsgType.FreeError, "工事名称をどちらか一方に入力してください。", Me.Text, "", "")
            RetBool = False
            Exit Function
        End If

        Dim modeCD As String = ""

        ' Radio buttons give A, B or C, and the BETU checkbox overrides them; with nothing checked
        ' the code stays empty. The value is saved as TMPNO, and the SEL handler reads it back
        ' from the MODE column.
        If rbFUKUGO.Checked = True Then
            modeCD = "A"
        ElseIf rbROUMU.Checked = True Then
            modeCD = "B"
        ElseIf rbNOT.Checked = True Then
            modeCD = "C"
        End If

        If chkBESSHI.Checked = True Then modeCD = "BETU"

        Dim sOYAID As String = ""     '上位項目ID修正用
        Dim EXEC_BOOL As Boolean = False     '更新モード判定


        If STR_KINGAKU = "" Then STR_KINGAKU = "0"

        ' "---" means a new item. Any other value is the ID of the item being edited, placed there
        ' by the SEL button or Button1.
        Dim iID As String = lblID.Text    '選択中の工事項目ID

        '修正モードかチェックする
        If iID = "---" And txtKOUMOKU1.Text <> "" And DataGridView1.SelectedRows.Count > 0 Then '大項目の場合で選択行がある場合
            '追加モード時の設定
            If DataGridView1.SelectedRows(0).Index < DataGridView1.Rows.Count - 1 Then
                If _dtKoumoku.Rows(DataGridView1.SelectedRows(0).Index + 1)("OYAID").ToString <> "" Then
                    PTS.ShowMsg(MsgType.FreeError, "すでに作成されている2段階目の前に1段階目を登録することはできません。", Me.Text, "", "")
                    RetBool = False
                    Exit Function
                End If
            End If
        End If

        '========================================================
        '項目IDを発番
        If txtKOUMOKU1.Text <> "" Then

            If iID = "---" Then
                Dim OYAID As String = ""
                If _dtKoumoku.Rows.Count = 0 Then 'データが空
                    iID = "00"
                Else
                    Dim drS() As DataRow = _dtKoumoku.Select("OYAID IS NULL OR OYAID =''", "IID DESC")
                    Dim tmpint As Integer = CInt(drS(0)("IID").ToString) + 1
                    iID = tmpint.ToString("00")
                End If
            Else

                EXEC_BOOL = True

            End If
        End If

        '各モード時の制御判定ポイント
        If txtKOUMOKU2.Text <> "" Then

            If iID = "---" Then

                Dim targetID As String = ""
                sOYAID = ""

                If DataGridView1.Rows.Count = 0 Or DataGridView1.SelectedRows.Count = 0 Then


                    PTS.ShowMsg(MsgType.FreeError, "登録先が未選択です。登録先を選択してください。", Me.Text, "", "")
                    RetBool = False
                    Exit Function
                End If
                targetID = DataGridView1.SelectedRows(0).Cells("IID").Value.ToString
                Dim _drK() As DataRow = _dtKoumoku.Select("IID='" & targetID & "'")
                sOYAID = _drK(0)("OYAID").ToString
                If sOYAID = "" Then
                    sOYAID = targetID

                End If

                Dim ss As String = ""

                If _dtKoumoku.Rows.Count = 0 Then 'データが空
                    iID = sOYAID & "00"
                Else
                    Dim drS() As DataRow = _dtKoumoku.Select("OYAID ='" & sOYAID & "'", "IID DESC")

                    If drS.Length > 0 Then
                        Dim tmpint As Integer = CInt(drS(0)("IID").ToString.Substring(2, 2)) + 1
                        iID = sOYAID & tmpint.ToString("00")
                    Else

                        iID = sOYAID & "00"
                    End If
                End If

            Else

                EXEC_BOOL = True

            End If

        End If
        Dim drr As DataRow()


        Dim GRANDPAID As String = "nil"
        Dim PAPAID As String = "nil"

        If DataGridView1.SelectedRows.Count = 0 Then
        Else
        End If

        ' An overwrite keeps the original INDATE, AUTONO and parent ID. The record is found by the
        ' selected item ID.
        If EXEC_BOOL = True Then
            '更新の場合
            '元の発注日を取得
            drr = _dtKoumoku.Select("IID='" & iID.Replace("'", "''") & "'")
            AUTONO = drr(0)("AUTONO").ToString
            INDATE = drr(0)("INDATE").ToString
            sOYAID = drr(0)("OYAID").ToString
        Else
            ' New items pass an empty AUTONO to SetMainData; updates pass the AUTONO of the stored
            ' record.
            AUTONO = ""
        End If

        Dim sql As String = ""
        Dim retmsg As String = ""

        Dim dt As New DataTable

        '見積明細に登録
        Dim _MData As New eGyomuSys.pubModule.MainData(pubModule.AddMode.KOUJI, _KENMEIID, _KENMEIEDA)
        ' Concatenating both names works because validation leaves exactly one of them non-empty.
        ' ROOTNO carries the parent ID, which is empty for top-level items, and INDATE is the
        ' current time for new items or the stored date for updates.
        _MData.NAMAE = STR_LEVEL1 & STR_LEVEL2
        _MData.ZID = iID
        _MData.KINGAKU = STR_KINGAKU
        _MData.TANKA = HOJOKINGAKU
        _MData.ROOTNO = sOYAID
        _MData.TMPNO = modeCD
        _MData.SHAIN = _TANTOCD
        _MData.INDATE = INDATE

        ' Any result other than "OK" is shown to the user and the function exits before rebinding
        ' or clearing, so the inputs are still there for another try.
        retmsg = pubModule.SetMainData(_MData, AUTONO)

        If retmsg <> "OK" Then
            'エラーが発生しました！
            PTS.ShowMsg(MsgType.FreeError, retmsg, Me.Text, "", "")
            Exit Function
        End If

        '=========================================
        '工事項目の並び順を決める
        If EXEC_BOOL = True Then
        Else
            '新規の場合（オリジナルDG上で追加した場合）のみJUNJOの調整を行う
            JUNJO.Clear()
            For i As Integer = 0 To DataGridView1.Rows.Count - 1   '今の状態を記録
                JUNJO.Add(DataGridView1.Rows.Item(i).Cells("IID").Value.ToString)
            Next
            If DataGridView1.SelectedRows Is Nothing Then
                '選択行がない場合 末尾に追加
                JUNJO.Add(iID)
            ElseIf DataGridView1.SelectedRows.Count = 0 OrElse (DataGridView1.SelectedRows(0).Index = DataGridView1.Rows.Count - 1) Then
                '選択行がないか選択行が末尾の場合
                JUNJO.Add(iID)
            Else
                '選択行の１行下に追加
                JUNJO.Insert(DataGridView1.SelectedRows(0).Index + 1, iID)
            End If

            Call SetJUNJO(JUNJO)       '並び順を決定

        End If

        '=========================================
        '工事項目を更新
        _dtKoumoku = BindKK(_dtMain, _KENMEIID, _KENMEIEDA, JUNJO, Nothing, _hMode, _SURYOKETA, _TANKAKETA)   '工事項目DataTableの作成
        If _dtKoumoku Is Nothing Then
            Exit Function
        End If

        pubModule.BindKK(_dtKoumoku, DataGridView1, True, True, False)    '工事項目登録DataGridView設定


        ' Setting lblID back to "---" and clearing lblAUTONO make the next button click start a
        ' new item.
        txtKOUMOKU1.Text = ""

        txtKOUMOKU2.Text = ""

        txtKINGAKU.Text = ""

        lblHOJOKINGAKU.Text = ""

        lblID.Text = "---"

        lblAUTONO.Text = ""

        If iCNT >= DataGridView1.Rows.Count - 1 Then
            iCNT = DataGridView1.Rows.Count - 1
        End If
        DataGridView1.Rows(iCNT).Selected = True
        ' Marks a change so that FormClosing saves the grid order again.
        _isDatachg = True

        Return RetBool

    End Function

    ''' <summary>
    ''' Applies the same ID rules as AddList_DG but works only on _dtKoumoku in memory and on
    ''' TreeView1, with no database write. It takes the parent of a child item from the selected
    ''' tree node, and sets only the BETU mode.
    ''' </summary>
    Private Function AddList_TreeView() As Boolean
        Dim RetBool As Boolean

        ' Exits with the default False; the other early exits below also return False, and only
        ' the end of the function returns True.
        If _dtKoumoku.Rows.Count > 99 Then
            PTS.ShowMsg(MsgType.FreeError, "99項目以上の登録はできません。", Me.Text, "", "")
            Exit Function
        End If

        Dim CurTView As TreeNode
        CurTView = TreeView1.SelectedNode

        Dim STR_LEVEL1 As String = txtKOUMOKU1.Text 'KOUMOKU 1
        Dim STR_LEVEL2 As String = txtKOUMOKU2.Text 'KOUMOKU 2
        Dim STR_KINGAKU As String = txtKINGAKU.Text '見積り金額（任意）

        Dim oyaNO As Integer = 0

        ' Both names empty exits silently. Both names filled is not rejected here: the level-one
        ' name is used for NAMAE.
        If STR_LEVEL1 = "" And STR_LEVEL2 = "" Then
            Exit Function
        End If

        Dim modeCD As String = ""

        If chkBESSHI.Checked = True Then modeCD = "BETU"

        _isDatachg = True

        Dim sOYAID As String = ""     '上位項目ID修正用
        Dim EXEC_BOOL As Boolean = False     '更新モード判定

        If STR_KINGAKU = "" Then STR_KINGAKU = "0"

        Dim iID As String = lblID.Text    '選択中の工事項目ID

        If STR_LEVEL1 <> "" Then

            If iID = "---" Then
                Dim OYAID As String = ""
                If _dtKoumoku.Rows.Count = 0 Then 'データが空
                    iID = "00"
                Else
                    Dim drS() As DataRow = _dtKoumoku.Select("OYAID IS NULL OR OYAID =''", "IID DESC")
                    Dim tmpint As Integer = CInt(drS(0)("IID").ToString) + 1
                    iID = tmpint.ToString("00")
                End If
            Else

                EXEC_BOOL = True

            End If
        End If

        '各モード時の制御判定ポイント
        If STR_LEVEL2 <> "" Then

            If iID = "---" Then

                sOYAID = ""
                ' An empty tree ends the add. With no node selected, the parent ID defaults to
                ' "00".
                If TreeView1.Nodes.Count = 0 Then Exit Function
                If TreeView1.SelectedNode Is Nothing Then
                    ' 新規追加時
                    sOYAID = "00"
                ElseIf TreeView1.SelectedNode.Parent Is Nothing Then
                    'ノードが選択されていて、その選択されたノードがルートレベルにある場合
                    sOYAID = TreeView1.Nodes(TreeView1.SelectedNode.Index).Text.Split(CChar("："c)).GetValue(0)
                Else
                    'ノードが選択されていて、その選択されたノードが子ノードの場合
                    sOYAID = TreeView1.Nodes(TreeView1.SelectedNode.Parent.Index).Text.Split(CChar("："c)).GetValue(0)
                End If
                Dim sql As String = ""
                If _dtKoumoku.Rows.Count = 0 Then 'データが空
                    iID = sOYAID & "00"
                Else
                    Dim drS() As DataRow = _dtKoumoku.Select("OYAID ='" & sOYAID & "'", "IID DESC")

                    If drS.Length > 0 Then
                        Dim tmpint As Integer = CInt(drS(0)("IID").ToString.Substring(2, 2)) + 1
                        iID = sOYAID & tmpint.ToString("00")
                    Else

                        iID = sOYAID & "00"
                    End If
                End If

            Else

                EXEC_BOOL = True

            End If

        End If

        ' The columns are added only when the table has fewer than three columns, so that new rows
        ' have fields to fill.
        If _dtKoumoku.Columns.Count < 3 Then

            _dtKoumoku.Columns.Add("IID")
            _dtKoumoku.Columns.Add("NAMAE")
            _dtKoumoku.Columns.Add("OYAID")      '前０埋め2桁）
            _dtKoumoku.Columns.Add("KINGAKU")
            _dtKoumoku.Columns.Add("KENMEIID")
            _dtKoumoku.Columns.Add("EDA")

            _dtKoumoku.Columns.Add("MODE")
            _dtKoumoku.Columns.Add("VIEWNO")

        End If

        ' An update edits NAMAE, KINGAKU and MODE in place; the ID and parent are kept.
        If EXEC_BOOL = True Then
            '更新の場合
            Dim drK() As DataRow = _dtKoumoku.Select("IID='" & iID & "'")

            drK(0).BeginEdit()

            If STR_LEVEL1 <> "" Then
                drK(0)("NAMAE") = STR_LEVEL1
            Else
                drK(0)("NAMAE") = STR_LEVEL2
            End If


            drK(0)("KINGAKU") = STR_KINGAKU

            drK(0)("MODE") = modeCD

            drK(0).EndEdit()

        Else

            '新規追加の場合
            Dim dr As DataRow
            dr = _dtKoumoku.NewRow

            dr("IID") = iID

            If STR_LEVEL1 <> "" Then
                dr("NAMAE") = STR_LEVEL1
            Else
                dr("NAMAE") = STR_LEVEL2
            End If

            dr("OYAID") = sOYAID

            dr("KINGAKU") = STR_KINGAKU

            dr("KENMEIID") = _KENMEIID
            dr("EDA") = _KENMEIEDA

            dr("MODE") = modeCD

            ' VIEWNO is the row count before the add, with two digits; for example, five existing
            ' rows give "05".
            dr("VIEWNO") = _dtKoumoku.Rows.Count.ToString("00")

            _dtKoumoku.Rows.Add(dr)

        End If

        BindTreeView(TreeView1, _dtKoumoku)

        txtKOUMOKU1.Text = ""

        txtKOUMOKU2.Text = ""

        txtKINGAKU.Text = ""

        lblHOJOKINGAKU.Text = ""

        lblID.Text = "---"

        ' Restores the node reference captured before the tree was rebound.
        TreeView1.SelectedNode = CurTView

        RetBool = True
        Return RetBool

    End Function

    ''' <summary>
    ''' Takes the node text before the full-width "＜", trimmed, and then the part before the
    ''' full-width colon as the IID; for example, "0101：name ＜x＞" gives 0101. The row's DELMARK is
    ''' set to "1" only in memory, and then the tree is redrawn.
    ''' </summary>
    Private Sub TreeView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TreeView1.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Delete Then


            If TreeView1.Nodes.Count > 0 AndAlso TreeView1.SelectedNode IsNot Nothing Then
                Dim CK As String = ""
                CK = TreeView1.SelectedNode.Text.Split(CChar("＜")).GetValue(0).ToString.TrimEnd

                Dim Ka() As String = CK.Split(CChar("："))
                Dim JOKEN As String = ""

                JOKEN = Ka.GetValue(0)

                Dim dr() As DataRow = _dtKoumoku.Select("IID='" & JOKEN & "'")

                If dr.Length > 0 Then
                    dr(0)("DELMARK") = "1"  '削除
                End If

                '----------再描画TreeView----------------
                BindTreeView(TreeView1, _dtKoumoku)
                _isDatachg = True
            End If

        Else

        End If
    End Sub

    Private Sub btnUP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUP.Click
        UpDownExec(True)
    End Sub
    Private Sub btnDN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDN.Click
        UpDownExec(False)
    End Sub
    ''' <summary>
    ''' Moves the selected grid row by rebuilding the ID order. A top-level item (two-character ID,
    ''' or one starting with "99") jumps to the position of the previous or next top-level row. A
    ''' child item moves one row but never onto a top-level row. Nothing is saved here; FormClosing
    ''' saves the grid order because _isDatachg is set.
    ''' </summary>
    Private Sub UpDownExec(ByVal isUP As Boolean)
        Dim drs() As DataRow
        Dim i As Integer = 0
        Dim dr As DataRow
        Dim OYAID As String


        Dim IID As String = ""

        Dim iNo As Integer = 0   '選択中の工事項目
        Dim iTargetNo As Integer = 0   '目標番号

        Dim currentID As String = ""
        Dim currentOYAID As String = "nil"

        Dim targetID As String

        '選択行がない場合は処理を抜ける
        If DataGridView1.SelectedRows Is Nothing OrElse DataGridView1.SelectedRows.Count = 0 Then
            Exit Sub
        End If

        Dim selectRow As DataGridViewRow
        selectRow = DataGridView1.SelectedRows(0)

        '選択行の工事項目を取得
        Dim NAMAE As String = ""
        currentID = DataGridView1.SelectedRows(0).Cells("IID").Value.ToString
        iNo = DataGridView1.SelectedRows(0).Index

        iTargetNo = 0    'init

        '上移動
        If isUP = True Then
            ' The first row cannot move up and the last row cannot move down.
            If iNo = 0 Then
                Exit Sub
            Else
                iTargetNo = iNo - 1
            End If
        Else
            '下移動
            If iNo = DataGridView1.Rows.Count - 1 Then
                Exit Sub
            Else
                iTargetNo = iNo + 1
            End If

        End If

        Dim drK() As DataRow
        '選択行の親IDの仮取得
        Dim currentOYA As String = ""
        drK = _dtKoumoku.Select("IID='" & currentID & "'")

        currentOYA = drK(0)("OYAID").ToString


        Dim targetOYA As String = ""
        targetID = DataGridView1.Rows.Item(iTargetNo).Cells("IID").Value.ToString
        drK = _dtKoumoku.Select("IID='" & targetID & "'")

        targetOYA = drK(0)("OYAID").ToString

        '親のデータ（highest level）は移動させない
        If (currentOYA <> "" And targetOYA = "") Then
            Exit Sub
        End If

        Dim hihyou As Integer = 0   '表示順の飛び火対応

        Dim flg As Boolean = False
        '工事項目の並び順を決める

        JUNJO.Clear()
        For i = 0 To DataGridView1.Rows.Count - 1   '今の状態を記録
            Dim j As String = DataGridView1.Rows.Item(i).Cells("IID").Value.ToString
            JUNJO.Add(j)
        Next

        If isUP = True Then
            '上移動
            If currentID.Length = 2 Or currentID.Substring(0, 2) = "99" Then
                '大項目の場合
                '対象行から上に散るポイントをさがす
                For i = iNo - 1 To 0 Step -1
                    Dim ss As String = DataGridView1.Rows.Item(i).Cells("IID").Value.ToString
                    If ss.Length = 2 Or ss.Substring(0, 2) = "99" Then
                        '枝の大項目発見
                        iTargetNo = i

                        flg = True
                        Exit For
                    Else
                        If flg = False And i = 0 Then
                            '次が見つからなかった場合
                            '２行目を操作
                            iTargetNo = 0
                        End If
                    End If
                Next


            Else
                '中項目の場合
                '上の行が大項目の場合
                '同大項目内の最上位は移動しない
                If targetID.Length = 2 Or targetID.Substring(0, 2) = "99" Then
                    Exit Sub
                Else
                    '大項目ではない場合
                    iTargetNo = iTargetNo
                End If
            End If
        Else
            '下移動
            If currentID.Length = 2 Or currentID.Substring(0, 2) = "99" Then
                '大項目の場合
                '対象行から下に散るポイントをさがす
                For i = iNo + 1 To DataGridView1.Rows.Count - 1
                    Dim ss As String = DataGridView1.Rows.Item(i).Cells("IID").Value.ToString
                    If ss.Length = 2 Or ss.Substring(0, 2) = "99" Then
                        '枝の大項目発見
                        iTargetNo = i

                        flg = True
                        Exit For
                    Else
                        If flg = False And i >= DataGridView1.Rows.Count - 1 Then
                            '次が見つからなかった場合
                            '最後の行を操作
                            iTargetNo = i
                        End If
                    End If
                Next


            Else
                '中項目の場合
                If targetID.Length = 2 Or targetID.Substring(0, 2) = "99" Then
                    '下段が大項目の場合
                    '同大項目内の最下位行は移動しない
                    Exit Sub
                Else
                    iTargetNo = iTargetNo
                End If


            End If
        End If

        ' Removal shifts the later entries up by one, so inserting at the original target index
        ' places a downward-moved item after its target. For example, A, B, C with A moving to
        ' index 1 becomes B, A, C.
        JUNJO.RemoveAt(iNo)     '切り取り
        If DataGridView1.SelectedRows(0).Index = DataGridView1.Rows.Count Then
            JUNJO.Add(currentID)
        Else
            JUNJO.Insert(iTargetNo, currentID)  'ペースト
        End If

        ' Uses the shared JUNJO field built above as the order for the rebuilt table.
        _dtKoumoku = BindKK(_dtMain, _KENMEIID, _KENMEIEDA, JUNJO, Nothing, _hMode, _SURYOKETA, _TANKAKETA)   '工事項目DataTableの作成
        If _dtKoumoku Is Nothing Then
            Exit Sub
        End If

        pubModule.BindKK(_dtKoumoku, DataGridView1, True, True, False)

        '移動した項目IIDが選択されているように
        For i = 0 To DataGridView1.Rows.Count - 1
            If currentID = DataGridView1.Rows.Item(i).Cells("IID").Value Then
                DataGridView1.Rows.Item(i).Selected = True
                Exit For
            End If
        Next

        _isDatachg = True
    End Sub
   
    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        ' Only button columns react, and header clicks (row -1) are ignored.
        If (TypeOf DataGridView1.Columns(e.ColumnIndex) Is DataGridViewButtonColumn) AndAlso e.RowIndex <> -1 Then
            ' Clears the edit inputs before any row data is loaded. lblAUTONO keeps the clicked
            ' row's AUTONO.
            Call clsCTrl()
            Dim AUTONO As String = ""
            Dim IID As String = ""
            Dim DMY As String = ""
            Dim NAME As String = ""
            Dim msg As String = ""
            Dim dt As New DataTable
            IID = DataGridView1.Rows(e.RowIndex).Cells("IID").Value
            AUTONO = DataGridView1.Rows(e.RowIndex).Cells("AUTONO").Value
            lblAUTONO.Text = AUTONO
            Select Case DataGridView1.Columns(e.ColumnIndex).Name
                ' Loads the item into the edit inputs. A child fills txtKOUMOKU2 and a top-level
                ' item fills txtKOUMOKU1, matching the rule that the filled box decides the level
                ' in AddList_DG.
                Case "SEL"

                    '工事項目情報の変更（選択）
                    Dim drK() As DataRow = _dtKoumoku.Select("IID='" & IID & "'")
                    If drK.Length > 0 Then
                        lblID.Text = drK(0)("IID").ToString

                        '工事項目選択時の処理
                        If drK(0)("OYAID").ToString <> "" Then
                            txtKOUMOKU2.Text = drK(0)("NAMAE").ToString
                        Else
                            txtKOUMOKU1.Text = drK(0)("NAMAE").ToString
                        End If

                        txtKINGAKU.Text = drK(0)("KINGAKU").ToString
                        lblHOJOKINGAKU.Text = PTS.CKanmaI(drK(0)("HOJOKINGAKU").ToString)
                        ' BETU ticks the checkbox. A, B or C selects the matching radio button,
                        ' and any other value leaves the radio buttons unchanged.
                        If drK(0)("MODE").ToString = "BETU" Then
                            chkBESSHI.Checked = True
                        Else
                            chkBESSHI.Checked = False
                        End If

                        If drK(0)("MODE").ToString = "A" Then
                            rbFUKUGO.Checked = True
                        ElseIf drK(0)("MODE").ToString = "B" Then
                            rbROUMU.Checked = True
                        ElseIf drK(0)("MODE").ToString = "C" Then
                            rbNOT.Checked = True
                        End If


                    End If

                ' Asks for confirmation, showing the IID and the value of column 1, then deletes
                ' by AUTONO. On "OK" everything is reloaded through InitOriginal. The flag is set
                ' even when the user answers No.
                Case "DEL"

                    DMY = DataGridView1.Rows(e.RowIndex).Cells(1).Value
                    Dim ANS As System.Windows.Forms.DialogResult
                    ANS = PTS.ShowMsg(MsgType.DELETE確認, "", "", "工事項目ID：" & IID, DMY)
                    If ANS = Windows.Forms.DialogResult.Yes Then

                        Dim _MdATA As String = pubModule.DelMainData(_KENMEIID, _KENMEIEDA, AUTONO)
                        If _MdATA = "OK" Then
                            PTS.ShowMsg(MsgType.FreeInfomation, "削除しました。", Application.ProductName, "", "")
                            Call InitOriginal()
                        Else
                            PTS.ShowMsg(MsgType.FreeError, "エラーが発生しました！ " & _MdATA, Application.ProductName, "", "")
                        End If

                    End If

                    _isDatachg = True

            End Select
        End If
    End Sub

    ''' <summary>
    ''' The Delete key follows the same confirmation flow, but builds the SQL against KOUJIK
    ''' directly, keyed on KENMEIID, EDA and IID, with single quotes doubled in each value. The
    ''' delete counts as done only when msg comes back as "OK".
    ''' </summary>
    Private Sub DataGridView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridView1.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Delete Then
            If DataGridView1.SelectedRows.Count = 0 Then Exit Sub

            Dim IID As String = ""
            Dim DMY As String = ""
            Dim NAME As String = ""
            Dim msg As String = ""
            Dim dt As New DataTable


            IID = DataGridView1.SelectedRows(0).Cells("IID").Value
            DMY = DataGridView1.SelectedRows(0).Cells(1).Value
            Dim ANS As System.Windows.Forms.DialogResult
            ANS = PTS.ShowMsg(MsgType.DELETE確認, "", "", "工事項目ID：" & IID, DMY)
            If ANS = Windows.Forms.DialogResult.Yes Then
                Dim sql As String = ""
                sql = "UPDATE KOUJIK (DELMARK) VALUES ('1')"
                sql &= " WHERE KENMEIID='" & Replace(_KENMEIID, "'", "''") & "' AND EDA='" & Replace(_KENMEIEDA, "'", "''") & "' AND IID='" & Replace(IID, "'", "''") & "'"
                '削除処理
                dt = QueryDTData(sql, msg)

                If msg = "OK" Then
                    PTS.ShowMsg(MsgType.FreeInfomation, "削除しました。", Application.ProductName, "", "")
                    Call InitOriginal()
                Else
                    PTS.ShowMsg(MsgType.FreeError, "エラーが発生しました！ " & msg, Application.ProductName, "", "")
                End If

            End If

            _isDatachg = True

        End If


    End Sub
    ''' <summary>
    ''' Resets the ID to new-item mode and clears the name and amount inputs. The mode controls and
    ''' lblAUTONO are left as they are, and the extra amount is set to "0", whereas AddList_DG
    ''' clears it to "".
    ''' </summary>
    Private Sub clsCTrl()
        lblID.Text = "---"
        txtKOUMOKU1.Text = ""
        txtKOUMOKU2.Text = ""
        txtKINGAKU.Text = ""
        lblHOJOKINGAKU.Text = "0"

    End Sub

    ''' <summary>
    ''' Takes the update path: setting lblID to the selected row's IID makes AddList_DG keep that
    ''' record's AUTONO, INDATE and parent, and write the names and amount currently typed in.
    ''' </summary>
    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If DataGridView1.Rows.Count = 0 Then Exit Sub
        If DataGridView1.SelectedRows.Count > 0 Then
            lblID.Text = DataGridView1.SelectedRows(0).Cells("IID").Value.ToString
            AddList_DG()
        End If
    End Sub
End Class
