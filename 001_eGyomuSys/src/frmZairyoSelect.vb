' Lets the user pick one material from the category tree and master data, edit its unit, price and
' quantity, and hand it back to the caller as one row in dtRET. Load builds TreeView1 from
' pubModule._dtBUNRUI. Selecting a tree node fills dgBUNRUI2 with its subcategories, and clicking
' a subcategory row loads its master rows into dgLAST through GetMasterDATA. The SEL button in
' dgLAST copies a row into the edit fields and sets lblZID, which btnADD, btnTanka and btnHOJOADD
' read as the "something selected" marker. btnADD validates, appends the row to dtRET and closes
' the form.
Imports ValreRen.PTSClass
Public Class frmZairyoSelect
    ''' <summary>
    ''' Set to True in Load only after the tree and unit combo are built, just before the first
    ''' clsClear.
    ''' </summary>
    Private _isInitEnd As Boolean = False
    Dim _dtMain2 As New DataTable
    ''' <summary>
    ''' Result table the caller reads after the dialog closes; btnADD adds its columns and one row,
    ''' and btnClose empties it when the user cancels the close prompt.
    ''' </summary>
    Private _dtRET As New DataTable     '返り値テーブル
    ''' <summary>
    ''' When True, btnADD refuses to return a row unless the quantity is numeric and greater than
    ''' zero.
    ''' </summary>
    Dim _isNIPPO As Boolean
    Dim _KID As String
    ''' <summary>
    ''' Read by btnClose to decide whether to ask before closing; btnADD resets it to False.
    ''' </summary>
    Dim _isDataNew As Boolean = False
    Public Property dtRET() As DataTable
        Get
            Return _dtRET
        End Get
        Set(ByVal value As DataTable)
            _dtRET = value
        End Set
    End Property
    Public WriteOnly Property isNIPPO() As Boolean
        Set(ByVal value As Boolean)
            _isNIPPO = value
        End Set
    End Property
    Public WriteOnly Property KoujiKoumokuID() As String
        Set(ByVal value As String)
            _KID = value
        End Set
    End Property

    Private Sub frmZairyoSelect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim key As String = ""
        Dim iNo As Integer

        Dim FirstParentNode As String = ""

        Dim dtHOJO As DataTable
        Try
            '補助項目のテーブルを作成
            dtHOJO = New DataTable
            dtHOJO.Columns.Add("IID")
            dtHOJO.Columns.Add("NAMAE")
            ' ROOTNO is compared as text and sorted ascending, and the loop relies on that order
            ' putting each parent row before its children, because a child is always inserted
            ' under the last top-level node added so far.
            Dim tmpRow() As DataRow = pubModule._dtBUNRUI.Select("ROOTNO>'0'", "ROOTNO")
            For i As Integer = 0 To tmpRow.Length - 1
                ' Node text is "ROOTNO:OYANAME"; TreeView1_AfterSelect splits on the colon to
                ' recover ROOTNO, so this format must not change.
                Dim strNode As String = tmpRow(i)("ROOTNO").ToString & ":" & tmpRow(i)("OYANAME").ToString
                ' A row with empty YOBI1 starts a new top-level node and resets iNo. Other rows
                ' become its children in arrival order: parent P then children C1, C2 gives C1 at
                ' index 0 and C2 at index 1.
                If tmpRow(i)("YOBI1").ToString = "" Then
                    TreeView1.Nodes.Add(strNode)
                    iNo = 0
                Else
                    TreeView1.Nodes((TreeView1.Nodes.Count - 1)).Nodes.Insert(iNo, strNode)
                    iNo += 1
                End If
            Next i
            TreeView1.ShowPlusMinus = True
            TreeView1.SelectedNode = TreeView1.TopNode
            '各コンボボックスの初期化
            pubModule.Tanni_Bind(Me.cmbTANI, False)
            _isInitEnd = True
            Call clsClear()

        Catch ex As Exception
            ' Any failure while building the tree or combo is logged and shown, and the form stays
            ' open in whatever state it reached.
            PTS.SaveLog(ex.ToString)
            PTS.ShowMsg(MsgType.FreeError, "エラーが発生しています。一旦閉じてください。" & vbCrLf & ex.ToString, Me.Text, "", "")
        End Try
    End Sub

    Private Sub dgLAST_RowHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgLAST.RowHeaderMouseClick

    End Sub

    ''' <summary>
    ''' Opens frmAdd_OYA keyed on the category in txtBUNRUINO/txtROOTNO when a dgLAST row is
    ''' selected. Otherwise it uses the first dgBUNRUI2 row; if that grid is empty too, no keys are
    ''' set before the dialog opens.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSHOSAI.Click
        '小分類追加フォームインスタンス化
        Dim frmADDDAIBUNRUI As New frmAdd_OYA
        '小分類リストの選択行をフォームに渡す
        If dgLAST.Rows.Count > 0 AndAlso dgLAST.SelectedRows.Count > 0 Then
            frmADDDAIBUNRUI.BUNRUINO = txtBUNRUINO.Text
            frmADDDAIBUNRUI.ROOTNO = txtROOTNO.Text
            frmADDDAIBUNRUI.SHOSAINO = ""
        Else
            If dgBUNRUI2.Rows.Count > 0 Then
                frmADDDAIBUNRUI.BUNRUINO = dgBUNRUI2.Rows(0).Cells("SID").Value
                frmADDDAIBUNRUI.ROOTNO = dgBUNRUI2.Rows(0).Cells("OYAID").Value
                frmADDDAIBUNRUI.SHOSAINO = ""
            End If
        End If
        'フォームを表示
        frmADDDAIBUNRUI.ShowDialog()
        frmADDDAIBUNRUI.Dispose()
    End Sub

    ''' <summary>
    ''' Opens frmAdd_OYA for the selected subcategory in dgBUNRUI2, or with all keys empty when
    ''' nothing is selected.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBUNRUI2.Click
        '小分類追加フォームインスタンス化
        Dim frmADDDAIBUNRUI As New frmAdd_OYA
        '小分類リストの選択行をフォームに渡す
        If dgBUNRUI2.SelectedRows.Count > 0 AndAlso dgBUNRUI2.SelectedRows.Count > 0 Then
            frmADDDAIBUNRUI.BUNRUINO = dgBUNRUI2.Rows(dgBUNRUI2.SelectedRows(0).Index).Cells("SID").Value
            frmADDDAIBUNRUI.ROOTNO = dgBUNRUI2.Rows(dgBUNRUI2.SelectedRows(0).Index).Cells("OYAID").Value
            frmADDDAIBUNRUI.SHOSAINO = ""
        Else
            frmADDDAIBUNRUI.BUNRUINO = ""
            frmADDDAIBUNRUI.ROOTNO = ""
            frmADDDAIBUNRUI.SHOSAINO = ""
        End If
        'フォームを表示
        frmADDDAIBUNRUI.ShowDialog()
        frmADDDAIBUNRUI.Dispose()

    End Sub
    ''' <summary>
    ''' Fills dgBUNRUI2 with the _dtBUNRUI rows whose OYAID equals the given value, ordered by
    ''' BUNRUICD, and records that parent in txtROOTNO.
    ''' </summary>
    Private Sub BindSBUNRUI(ByVal OYAID As String)
        txtROOTNO.Text = OYAID
        Dim tmpRow() As DataRow
        Dim i As Integer
        Dim tb As New DataTable
        tb.Columns.Add("IID")
        tb.Columns.Add("NAMAE")
        tb.Columns.Add("OYAID")
        tb.Rows.Clear()
        ' OYAID is placed inside single quotes in the filter, so it is matched as a string.
        tmpRow = _dtBUNRUI.Select("OYAID='" & OYAID & "'", "BUNRUICD")
        For i = 0 To tmpRow.Length - 1
            Dim row As DataRow = tb.NewRow
            row.Item(0) = tmpRow(i)("BUNRUICD").ToString
            row.Item(1) = tmpRow(i)("NAMAE").ToString
            ' Each row carries the parent ID so getZMASTER can read it back from the grid along
            ' with the subcategory code.
            row.Item(2) = OYAID
            tb.Rows.Add(row)
        Next
        dgBUNRUI2.DataSource = tb
    End Sub


    ''' <summary>
    ''' Loads the master rows for the subcategory in the given dgBUNRUI2 row, copies six named
    ''' columns into a new table and binds it to dgLAST, remembering the category keys in txtROOTNO
    ''' and txtBUNRUINO.
    ''' </summary>
    Private Sub getZMASTER(ByVal RowIndex As Integer)
        Dim dt As New DataTable

        '一旦データを取得
        dt = GetMasterDATA(dgBUNRUI2.Rows(RowIndex).Cells.Item("SID").Value, dgBUNRUI2.Rows(RowIndex).Cells.Item("OYAID").Value, False)
        txtROOTNO.Text = dgBUNRUI2.Rows(RowIndex).Cells.Item("OYAID").Value
        txtBUNRUINO.Text = dgBUNRUI2.Rows(RowIndex).Cells.Item("SID").Value
        Dim dc() As ColData  'データグリッドカラム
        Dim iCel As Integer
        ' The array is over-allocated, then trimmed to the columns actually defined: six
        ' setProperty calls leave iCel at 6, so ReDim Preserve keeps dc(0) to dc(5).
        ReDim dc(99)
        dc(iCel).setProperty("IID", "ID", 50, ColData.TYPES.str, True, False, False)
        iCel += 1
        dc(iCel).setProperty("MID", "MID", 50, ColData.TYPES.str, True, False, False)
        iCel += 1
        dc(iCel).setProperty("NAMAE", "名称", 170, ColData.TYPES.str, False, True, False)
        iCel += 1
        dc(iCel).setProperty("KIKAKU", "規格", 170, ColData.TYPES.str, False, True, False)
        iCel += 1
        dc(iCel).setProperty("TANI", "単位", 50, ColData.TYPES.str, False, True, False)
        iCel += 1
        dc(iCel).setProperty("TANKA", "単価", 60, ColData.TYPES.str, False, True, False)
        iCel += 1

        ReDim Preserve dc(iCel - 1)
        Try
            Dim dtMaterial As New DataTable
            Dim colNames(dc.Length - 1) As String
            Dim colTitle(dc.Length - 1) As String
            For i As Integer = 0 To dc.Length - 1
                dtMaterial.Columns.Add(dc(i).COLNAME)
                colNames(i) = dc(i).GetColText
                colTitle(i) = dc(i).COLNAME
            Next
            For i As Integer = 0 To dt.Rows.Count - 1
                Dim Row As DataRow = dtMaterial.NewRow()
                For iCol As Integer = 0 To dc.Length - 1
                    ' None of the six column names is "###", so every column goes through Case
                    ' Else. Each value is copied as text from the same-named column of dt, so the
                    ' data from GetMasterDATA must contain all six columns.
                    Select Case dc(iCol).COLNAME
                        Case "###"
                            'ユーザー定義カラムの場合　別途入力テーブルの内部で値を代入すること
                            Dim sut As Decimal = CDec(dt.Rows(i).Item("TANKA").ToString) * CDec(dt.Rows(i).Item("ZANSU").ToString)
                            Row(dc(iCol).COLNAME) = sut.ToString("#,##0.0")
                        Case "###"
                            'ユーザー定義カラムの場合　別途入力テーブルの内部で値を代入すること
                        Case Else
                            Row(dc(iCol).COLNAME) = dt.Rows(i).Item(dc(iCol).COLNAME).ToString
                    End Select
                Next
                dtMaterial.Rows.Add(Row)
            Next
            PTS.GridBind(dtMaterial, dgLAST, colNames, True, True, colTitle, False, False, True)

        Catch ex As Exception
            PTS.SaveLog(ex.ToString)
            PTS.ShowMsg(MsgType.FreeError, ex.ToString, "材料マスターデータ取得エラー", "", "")      '材料マスター取得に失敗しました。
        End Try
    End Sub
    Private Sub dgBUNRUI2_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgBUNRUI2.CellContentClick
        ' RowIndex is -1 for a header click, which has no data row to load.
        If e.RowIndex > -1 Then
            getZMASTER(e.RowIndex)
        End If

    End Sub

    Private Sub dgBUNRUI2_RowHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgBUNRUI2.RowHeaderMouseClick
        If e.RowIndex > -1 Then
            getZMASTER(e.RowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Opens the add form with every key empty, unlike the other two add buttons that pass the
    ''' current category.
    ''' </summary>
    Private Sub btnADDBUNRUI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnADDBUNRUI.Click
        '小分類追加フォームインスタンス化
        Dim frmADDDAIBUNRUI As New frmAdd_OYA
        '小分類リストの選択行をフォームに渡す
        frmADDDAIBUNRUI.BUNRUINO = ""
        frmADDDAIBUNRUI.ROOTNO = ""
        frmADDDAIBUNRUI.SHOSAINO = ""
        'フォームを表示
        frmADDDAIBUNRUI.ShowDialog()
        frmADDDAIBUNRUI.Dispose()
    End Sub

    ''' <summary>
    ''' Handles the SEL and DEL button columns of DataGridView1, using the value in cell 1 as the
    ''' system ID and showing it in lblUpdateID.
    ''' </summary>
    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        If TypeOf DataGridView1.Columns(e.ColumnIndex) Is DataGridViewButtonColumn AndAlso e.RowIndex <> -1 Then
            Dim ID As String = ""

            Dim strNAME As String = ""
            Dim KIKAKU As String = ""
            Dim tani As String = ""
            Dim tanka As String = ""
            Dim suryo As String = ""
            Dim bikou As String = ""
            Dim bunruicd As String = ""
            Dim kingaku As String = ""
            Dim HT As New DataTable
            ID = DataGridView1.Rows(e.RowIndex).Cells(1).Value    'システムID
            lblUpdateID.Text = ID

            'クリック時の処理分け
            Select Case DataGridView1.Columns(e.ColumnIndex).Name
                Case "SEL"
                    '修正ボタンが押された場合の処理
                    Dim tmpRowMain() As DataRow
                    ' The ID is not quoted in the filter, so DATANO is compared as a number and
                    ' the cell text must be numeric.
                    tmpRowMain = dtRET.Select("DATANO=" & ID)

                    If tmpRowMain.Length > 0 Then
                        'データがあった場合、修正する
                        bikou = tmpRowMain(0)("ZID").ToString
                        strNAME = tmpRowMain(0)("NAMAE").ToString
                        KIKAKU = tmpRowMain(0)("KIKAKU").ToString
                        tani = tmpRowMain(0)("TANI").ToString
                        tanka = tmpRowMain(0)("TANKA").ToString
                        suryo = tmpRowMain(0)("SURYO").ToString
                        Me.txtBIKOU.Text = tmpRowMain(0)("BIKOU").ToString
                        Me.txtTanka.Text = tanka
                        Me.txtSURYO.Text = suryo
                        ' Selects the combo entry equal to the stored unit; with no match the
                        ' combo keeps its current selection.
                        For i As Integer = 0 To cmbTANI.Items.Count - 1
                            If cmbTANI.Items(i) = tani Then
                                cmbTANI.SelectedIndex = i
                                Exit For
                            End If
                        Next
                        Me.txtNAME.Text = strNAME
                        Me.lblZID.Text = bikou
                        Me.txtKIKAKU.Text = KIKAKU

                        For i As Integer = 0 To cmbTANI.Items.Count - 1
                            If cmbTANI.Items(i) = tani Then
                                cmbTANI.SelectedIndex = i
                                Exit For
                            End If
                        Next

                        ' The add button caption changes to show which data number is being
                        ' edited; clsClear restores it.
                        btnListAdd.Text = "ﾃﾞｰﾀ" & ID & "修正"
                    End If

                Case "DEL"
                    strNAME = DataGridView1.Rows.Item(e.RowIndex).Cells(1).Value
                    ' On Yes, the grid row and the dtRET row with the same DATANO are both
                    ' removed, grid first.
                    If PTS.ShowMsg(MsgType.DELETE確認, "", "", "システムID：" & ID, strNAME) = DialogResult.Yes Then
                        DataGridView1.Rows.RemoveAt(e.RowIndex)
                        dtRET.Rows.Remove(dtRET.Select("DATANO=" & ID).GetValue(0))  '返りデータテーブルから警告データを削除
                        PTS.ShowMsg(MsgType.FreeInfomation, "削除しました。", Application.ProductName, "", "")
                    End If

            End Select

        End If
    End Sub
    ''' <summary>
    ''' clsClear runs on every click, so any cell click in dgLAST resets the edit fields before a
    ''' SEL click refills them.
    ''' </summary>
    Private Sub dgLAST_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgLAST.CellContentClick
        Call clsClear()
        If TypeOf dgLAST.Columns(e.ColumnIndex) Is DataGridViewButtonColumn AndAlso e.RowIndex <> -1 Then
            Dim ID As String = ""

            Dim strNAME As String = ""
            Dim KIKAKU As String = ""
            Dim tani As String = ""
            Dim tanka As String = ""
            Dim suryo As String = ""
            Dim bikou As String = ""
            Dim bunruicd As String = ""
            Dim kingaku As String = ""
            Dim HT As New DataTable
            ' IID holds the master ID; SEL copies it into lblZID, replacing the "---" marker and
            ' enabling btnADD and btnTanka.
            ID = dgLAST.Rows(e.RowIndex).Cells("IID").Value    'システムID

            'クリック時の処理分け
            Select Case dgLAST.Columns(e.ColumnIndex).Name
                Case "SEL"
                    strNAME = dgLAST.Rows(e.RowIndex).Cells("NAMAE").Value
                    KIKAKU = dgLAST.Rows(e.RowIndex).Cells("KIKAKU").Value
                    tani = dgLAST.Rows(e.RowIndex).Cells("TANI").Value
                    tanka = dgLAST.Rows(e.RowIndex).Cells("TANKA").Value
                    ' Quantity starts at zero for a freshly picked material, and focus then moves
                    ' to txtSURYO so Enter recalculates the amount.
                    suryo = 0
                    Me.txtTanka.Text = tanka
                    Me.txtSURYO.Text = suryo
                    For i As Integer = 0 To cmbTANI.Items.Count - 1
                        If cmbTANI.Items(i) = tani Then
                            cmbTANI.SelectedIndex = i
                            Exit For
                        End If
                    Next
                    Me.txtNAME.Text = strNAME
                    Me.lblZID.Text = ID
                    Me.txtKIKAKU.Text = KIKAKU

                    Me.txtSURYO.Focus()

                Case "DEL"
                    strNAME = dgLAST.Rows.Item(e.RowIndex).Cells(1).Value
            End Select
        End If
    End Sub

    Private Sub TreeView1_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        Dim key As String = ""
        key = e.Node.Text
        ' Takes the text before the first colon as the parent ID: a node "5:name" binds
        ' subcategories with OYAID "5".
        BindSBUNRUI(key.Split(":"c).GetValue(0))
    End Sub

    Private Sub btnListAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnListAdd.Click

        Dim isADD As Boolean = False

        If isADD Then
            _isDataNew = True
            Call clsClear()
        End If
    End Sub


    ''' <summary>
    ''' When _isDataNew is set, the user is asked first. Any answer but Yes empties dtRET and keeps
    ''' the form open; Yes, or a False flag, closes it.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Dim rt As DialogResult

        If _isDataNew Then
            rt = MessageBox.Show("明細を追加後、リスト送信を行っていません。データを登録せずに、閉じてもよろしいですか？", "フォーム終了確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            If rt <> System.Windows.Forms.DialogResult.Yes Then
                dtRET.Rows.Clear()
                Exit Sub
            End If
        End If
        Me.Close()

    End Sub
    ''' <summary>
    ''' Requires a material to be selected, then opens frmHOJOGenkaAdd with that material's ID, name
    ''' and spec and the current category keys.
    ''' </summary>
    Private Sub btnHOJOADD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Me.lblZID.Text = "---" Then
            PTS.ShowMsg(MsgType.FreeError, "補助項目を登録するマスターデータを選択後、「補助項目追加」をクリックしてください。", "補助項目追加エラー", "", "")    '追加時エラー。
            Exit Sub
        End If
        Dim frmHOJO As New frmHOJOGenkaAdd
        frmHOJO.ZMASTER_ID = lblZID.Text
        frmHOJO.ZMASTER_KIKAKU = Me.txtKIKAKU.Text
        frmHOJO.ZMASTER_NAME = Me.txtNAME.Text
        frmHOJO.BUNRUI_CD = txtBUNRUINO.Text
        frmHOJO.ROOT_NO = txtROOTNO.Text
        frmHOJO.HOJOTBL = _dtHOJO
        frmHOJO.ShowDialog()
        frmHOJO.Dispose()

    End Sub
    ''' <summary>
    ''' Enter in either the quantity or the price box recalculates the amount label through CalExec.
    ''' </summary>
    Private Sub txtSURYO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSURYO.KeyDown
        If e.KeyCode = Keys.Enter Then
            CalExec()
        End If
    End Sub
    ''' <summary>
    ''' Multiplies price by quantity and shows it with two decimals, e.g. 1250 × 3 gives "3,750.00".
    ''' If either box is not numeric, the label keeps its previous value.
    ''' </summary>
    Private Sub CalExec()
        If IsNumeric(txtTanka.Text) And IsNumeric(txtSURYO.Text) Then
            Dim dec As Decimal
            dec = CDec(txtTanka.Text) * CDec(txtSURYO.Text)
            lblSKINGAKU.Text = dec.ToString("#,##0.00")
        End If
    End Sub
    Private Sub txtKINGAKU_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTanka.KeyDown
        If e.KeyCode = Keys.Enter Then
            CalExec()
        End If
    End Sub
    Private Sub btnADD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnADD.Click
        If lblZID.Text = "---" Then
            PTS.ShowMsg(MsgType.FreeError, "未選択時は送信できません。", "選択エラーです。", "", "")     '　マスターデータから選択時に送信を行うことができます。
            Exit Sub
        End If
        '日報（使用部材）では使用数量が必要
        If _isNIPPO AndAlso Not (IsNumeric(txtSURYO.Text) AndAlso CDec(txtSURYO.Text) > 0) Then
            PTS.ShowMsg(MsgType.FreeError, "使用数量を入力してください。", "選択エラーです。", "", "")
            Exit Sub
        End If
        ' The result columns are added here, so dtRET has its schema only after the first
        ' successful add.
        dtRET.Columns.Add("IID")
        dtRET.Columns.Add("NAMAE")
        dtRET.Columns.Add("KIKAKU")
        dtRET.Columns.Add("TANI")
        dtRET.Columns.Add("SURYO")
        dtRET.Columns.Add("TANKA")
        dtRET.Columns.Add("BIKOU")
        dtRET.Columns.Add("ROOTNO")
        dtRET.Columns.Add("BUNRUICD")

        Dim rowADD As DataRow = dtRET.NewRow

        rowADD("IID") = Me.lblZID.Text
        rowADD("NAMAE") = Me.txtNAME.Text
        rowADD("KIKAKU") = Me.txtKIKAKU.Text
        ' Stores the selected combo item object, which is whatever Tanni_Bind put into cmbTANI.
        rowADD("TANI") = Me.cmbTANI.SelectedItem
        rowADD("SURYO") = Me.txtSURYO.Text
        rowADD("TANKA") = Me.txtTanka.Text
        rowADD("BIKOU") = Me.txtBIKOU.Text
        ' The category keys come from the text boxes, which CheckBox1 can make editable, so the
        ' user may have typed them by hand.
        rowADD("ROOTNO") = Me.txtROOTNO.Text
        rowADD("BUNRUICD") = Me.txtBUNRUINO.Text

        dtRET.Rows.Add(rowADD)

        ' The row is in dtRET before the form closes, so the caller sees it as soon as ShowDialog
        ' returns.
        Me.Close()

        _isDataNew = False


    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        clsClear()
    End Sub

    ''' <summary>
    ''' Resets the edit area to "no selection": lblZID becomes "---", the marker every send, price
    ''' and sub-item action checks, and the amounts and quantity go to "0".
    ''' </summary>
    Private Sub clsClear()
        Me.lblUpdateID.Text = ""
        Me.lblZID.Text = "---"
        Me.lblSKINGAKU.Text = "0"
        Me.txtSURYO.Text = "0"
        Me.txtNAME.Text = ""
        Me.txtKIKAKU.Text = ""
        Me.txtTanka.Text = "0"
        Me.cmbTANI.SelectedIndex = 0
        Me.txtBIKOU.Text = ""
        btnListAdd.Text = "リストへ追加"
    End Sub

    Private Sub chklstHOJO_ItemCheck(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs)
        '補助項目のチェックされたカラムへ入力可と
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        'id入力可とする
        If CheckBox1.Checked Then
            Me.txtBUNRUINO.ReadOnly = False
            Me.txtROOTNO.ReadOnly = False
        Else
            Me.txtBUNRUINO.ReadOnly = True
            Me.txtROOTNO.ReadOnly = True
        End If

    End Sub

    ''' <summary>
    ''' Opens frmTanka for the selected material and copies its name, spec and price back after the
    ''' dialog returns, whatever button closed it. The values are read before Dispose.
    ''' </summary>
    Private Sub btnTanka_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTanka.Click
        If Me.lblZID.Text = "---" Then
            PTS.ShowMsg(MsgType.FreeError, "材料マスターデータを選択してから実行してください。", "エラーです！", "", "")
            Exit Sub
        End If
        Dim frmTankaDialog As New frmTanka
        frmTankaDialog.ZID = Me.lblZID.Text
        frmTankaDialog.ZNAME = Me.txtNAME.Text
        frmTankaDialog.ZKIKAKU = Me.txtKIKAKU.Text
        frmTankaDialog.ZTANKA = Me.txtTanka.Text
        frmTankaDialog.ShowDialog()
        Me.txtNAME.Text = frmTankaDialog.ZNAME
        Me.txtKIKAKU.Text = frmTankaDialog.ZKIKAKU
        Me.txtTanka.Text = frmTankaDialog.ZTANKA
        frmTankaDialog.Dispose()
        Exit Sub


    End Sub
End Class
