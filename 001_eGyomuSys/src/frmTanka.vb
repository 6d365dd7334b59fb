Imports ValreRen

Public Class frmTanka

    ' ---------------------------------------------------------------------------------------------
    ' アプリケーションの概要説明        : 単価選択
    ' ---------------------------------------------------------------------------------------------
    Private _ZID As String
    Private _ZNAMAE As String
    Private _ZKIKAKU As String
    Private _ZTANKA As String
    ''' <summary>
    ''' The caller sets ZID, ZNAME, ZKIKAKU and ZTANKA before the form loads, and the load handler
    ''' copies them into the controls. After the form closes, btnADD_Click has written the edited
    ''' name, spec and price back into these same fields for the caller to read. ZID is only read by
    ''' the form and never written back.
    ''' </summary>
    Public Property ZID() As String
        Get
            Return _ZID
        End Get
        Set(ByVal value As String)
            _ZID = value
        End Set
    End Property
    Public Property ZNAME() As String
        Get
            Return _ZNAMAE
        End Get
        Set(ByVal value As String)
            _ZNAMAE = value
        End Set
    End Property
    Public Property ZKIKAKU() As String
        Get
            Return _ZKIKAKU
        End Get
        Set(ByVal value As String)
            _ZKIKAKU = value
        End Set
    End Property
    Public Property ZTANKA() As String
        Get
            Return _ZTANKA
        End Get
        Set(ByVal value As String)
            _ZTANKA = value
        End Set
    End Property
    ''' <summary>
    ''' Holds every row that BindDataInit read from TANKATBL; BindData keeps only the rows whose ZID
    ''' matches lblZID.
    ''' </summary>
    Private _dtMain As New DataTable               'メインテーブル

#Region "フォームロード"

    ''' <summary>
    ''' The property values must be in the controls before BindData runs, because BindData filters
    ''' on lblZID.Text.
    ''' </summary>
    Private Sub frmTanka_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblZID.Text = _ZID
        txtNAMAE.Text = _ZNAMAE
        txtKIKAKU.Text = _ZKIKAKU
        txtTanka.Text = _ZTANKA
        BindDataInit()
        BindData()
    End Sub

    '閉じる
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Reloads _dtMain from TANKATBL, oldest AUTONO first. Every path that changes the table calls
    ''' it and then BindData, so the grid is always rebuilt from a fresh read.
    ''' </summary>
    Private Sub BindDataInit()
        Dim SQL As String = ""                                          'SQL文
        Dim ErrMsg As String = ""                                       'エラーメッセージ
        Dim dtWork As New DataTable                                     '一時テーブル

        SQL = "SELECT TANKATBL"
        SQL += " WHERE AUTONO>0"
        SQL += " ORDER BY AUTONO"
        _dtMain = QueryDTData(SQL, ErrMsg)

        ' The code treats an ERR051 message as "table not found". It sends a CREATE statement for
        ' the table and then repeats the same SELECT so _dtMain has the new table's columns.
        If ErrMsg.IndexOf("ERR051") > -1 Then '無ければ、仮作成
            SQL = "CREATE TANKATBL"
            SQL += " ZID,NAMAE,KIKAKU,TANKA,SETUMEI,SHAIN,DELMARK,YOBI1,YOBI2,CHG,INDATE,UDATE"
            dtWork = QueryDTData(SQL, ErrMsg)

            SQL = "SELECT TANKATBL"
            SQL += " WHERE AUTONO>0"
            SQL += " ORDER BY AUTONO"
            _dtMain = QueryDTData(SQL, ErrMsg)
        End If

        ' When the read returned no schema, these columns are added so the ZID filter in BindData
        ' has a column to test. With no rows, the per-row reads of AUTONO are never reached.
        If _dtMain.Columns.Count = 0 Then
            _dtMain.Columns.Add("ZID")
            _dtMain.Columns.Add("NAMAE")
            _dtMain.Columns.Add("KIKAKU")
            _dtMain.Columns.Add("TANKA")
            _dtMain.Columns.Add("SETUMEI")
        End If
    End Sub

    ''' <summary>
    ''' Saves the contents of the edit boxes as a new or updated row through CallExec.
    ''' </summary>
    Private Sub btnListAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnListAdd.Click
        CallExec()
    End Sub
#End Region

    ''' <summary>
    ''' Copies the edited name, spec and price back into the property fields even if the user
    ''' chooses to keep the window open. Later edits can be applied again before closing.
    ''' </summary>
    Private Sub btnADD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnADD.Click
        _ZTANKA = txtTanka.Text
        _ZNAMAE = txtNAMAE.Text
        _ZKIKAKU = txtKIKAKU.Text
        If MessageBox.Show("データを適用します。ウインドウを閉じますか？", "単価選択終了", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
            Me.Close()
        End If
    End Sub

#Region "DBACCESS"

    '選択・削除
    Private Sub DataGridView1_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        ' Only clicks on button columns in data rows are handled. A RowIndex of -1 is the header
        ' row.
        If TypeOf DataGridView1.Columns(e.ColumnIndex) Is DataGridViewButtonColumn AndAlso e.RowIndex <> -1 Then
            Dim SQL As String = ""                  'SQL文
            Dim ErrMsg As String = ""               'エラーメッセージ
            Dim dtWork As New DataTable             '一時テーブル
            Dim SystemID As String = ""             'システムID
            Dim DELMARK As String = ""              '削除マーク
            Dim NAMAE As String = ""                '名称
            Dim KIKAKU As String = ""               '規格

            ' AUTONO is read for both buttons. It is the key for the DELETE and the value
            ' lblAUTONO keeps for CallExec.
            SystemID = DataGridView1.Rows(e.RowIndex).Cells("AUTONO").Value
            Select Case DataGridView1.Columns(e.ColumnIndex).Name
                ' Loads the row into the edit boxes and stores its AUTONO, so the next save offers
                ' to update this row instead of inserting.
                Case "SEL"
                    txtNAMAE.Text = DataGridView1.Rows(e.RowIndex).Cells("NAMAE").Value
                    txtKIKAKU.Text = DataGridView1.Rows(e.RowIndex).Cells("KIKAKU").Value
                    txtSETUMEI.Text = DataGridView1.Rows(e.RowIndex).Cells("SETUMEI").Value
                    txtTanka.Text = DataGridView1.Rows(e.RowIndex).Cells("TANKA").Value
                    lblAUTONO.Text = SystemID
                Case "DEL"
                    NAMAE = DataGridView1.Rows(e.RowIndex).Cells("NAMAE").Value
                    KIKAKU = DataGridView1.Rows(e.RowIndex).Cells("KIKAKU").Value

                    If PTS.ShowMsg(PTSClass.MsgType.DELETE確認, "", "", "システムID：" & SystemID, NAMAE & KIKAKU) = Windows.Forms.DialogResult.Yes Then
                        ' A row with AUTONO "-1" exists only in the grid, so it is removed locally
                        ' without touching the database.
                        If SystemID = "-1" Then '追加行
                            DataGridView1.Rows.RemoveAt(e.RowIndex)
                        Else
                            SQL = "DELETE TANKATBL WHERE AUTONO=" & SystemID
                            dtWork = QueryDTData(SQL, ErrMsg)
                            If ErrMsg = "OK" Then
                                PTS.ShowMsg(PTSClass.MsgType.FreeInfomation, "削除しました。", Application.ProductName, "", "")
                            Else
                                PTS.ShowMsg(PTSClass.MsgType.FreeError, "エラーが発生しました！ " & ErrMsg, Application.ProductName, "", "")
                            End If
                            ' The table is reloaded after both success and failure, so the grid
                            ' matches the database either way.
                            BindDataInit()
                            BindData()
                        End If
                    End If
            End Select
        End If
    End Sub
#End Region

#Region "画面制御"

    ''' <summary>
    ''' Builds a display table with six columns and binds only the rows for the current material
    ''' code. ColArr starts with 100 slots (0 to 99); six are filled, so ColCnt ends at 6 and the
    ''' array is trimmed to indexes 0 to 5.
    ''' </summary>
    Private Sub BindData()                      'データバインド
        Dim ColArr(99) As ColData                       '列情報
        Dim ColCnt As Integer = 0                       '列カウンタ

        ColArr(ColCnt).setProperty("TANKA", "登録単価", 120, ColData.TYPES.str, False, True, False)
        ColCnt += 1
        ColArr(ColCnt).setProperty("SETUMEI", "登録データ説明", 150, ColData.TYPES.str, False, True, False)
        ColCnt += 1
        ColArr(ColCnt).setProperty("NAMAE", "登録名称", 200, ColData.TYPES.str, False, True, False)
        ColCnt += 1
        ColArr(ColCnt).setProperty("KIKAKU", "規格", 200, ColData.TYPES.str, False, True, False)
        ColCnt += 1
        ColArr(ColCnt).setProperty("ZID", "材料ｺｰﾄﾞ", 70, ColData.TYPES.str, False, True, False)
        ColCnt += 1
        ColArr(ColCnt).setProperty("AUTONO", "ｼｽﾃﾑID", 60, ColData.TYPES.str, False, True, False)
        ColCnt += 1

        '使用列のみにredim（列数は0始まりなので「-1」）
        ReDim Preserve ColArr(ColCnt - 1)

        Try
            Dim tmpDT As New DataTable
            Dim tmpCol() As String
            Dim tmpOrd() As String
            Dim tmpSelRows As DataRow()
            Dim tmpWhere As String = ""
            ' tmpCol receives each column's text from GetColText, and tmpOrd receives its plain
            ' name; both are passed to GridBind.
            ReDim tmpCol(ColArr.Length - 1)                         'Select時に必要なコロンのみ抽出した配列tmp
            ReDim tmpOrd(ColArr.Length - 1)                         'Order句に必要なコロン
            For i As Integer = 0 To ColArr.Length - 1
                tmpDT.Columns.Add(ColArr(i).COLNAME)            '空のデータテーブルに配列で任意の列を作成
                tmpCol(i) = ColArr(i).GetColText                '列情報からSelect時のAS文を作成する
                tmpOrd(i) = ColArr(i).COLNAME
            Next

            '現在のテーブルから条件に合う行を抽出して、空のデータテーブルに格納
            tmpWhere = ""
            ' Single quotes are doubled so the code stays a literal. For example, a code of A'1
            ' becomes the filter ZID='A''1'.
            tmpWhere = "ZID='" & lblZID.Text.Replace("'", "''") & "'"
            tmpSelRows = _dtMain.Select(tmpWhere, "")
            For i As Integer = 0 To tmpSelRows.Length - 1
                Dim tmpNewRow As DataRow
                tmpNewRow = tmpDT.NewRow()
                tmpNewRow("NAMAE") = tmpSelRows(i)("NAMAE").ToString
                tmpNewRow("KIKAKU") = tmpSelRows(i)("KIKAKU").ToString
                tmpNewRow("SETUMEI") = tmpSelRows(i)("SETUMEI").ToString
                tmpNewRow("TANKA") = tmpSelRows(i)("TANKA").ToString
                tmpNewRow("ZID") = tmpSelRows(i)("ZID").ToString
                tmpNewRow("AUTONO") = tmpSelRows(i)("AUTONO").ToString
                tmpDT.Rows.Add(tmpNewRow)
            Next
            ' Any exception from building or binding the grid is shown to the user and written to
            ' the log instead of closing the form.
            PTS.GridBind(tmpDT, DataGridView1, tmpCol, True, True, tmpOrd, True, False, True)
        Catch ex As Exception
            PTS.ShowMsg(PTSClass.MsgType.FreeError, ex.ToString, "表紙データ取得エラー", "", "")
            PTS.SaveLog(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the edit boxes to TANKATBL. lblAUTONO decides the mode: blank or 0 means insert, and
    ''' a positive id means update after the user confirms.
    ''' </summary>
    Private Sub CallExec()
        Dim SQL As String = ""                      'SQL文
        Dim ErrMsg As String = ""                   'エラーメッセージ
        Dim dtWork As New DataTable                 '一時テーブル
        Dim SystemID As String = lblAUTONO.Text     'システムID
        Dim NAMAE As String = ""                    '名称
        Dim KIKAKU As String = ""                   '規格
        Dim SETUMEI As String = ""                  '登録データ説明
        Dim TANKA As String = ""                   '単価
        Dim ZID As String = ""                  '材料ｺｰﾄﾞ

        Try
            ' A blank label means no row was picked with SEL, so the id is treated as 0 and the
            ' save becomes an insert.
            If SystemID = "" Then
                SystemID = "0"
            End If
            NAMAE = txtNAMAE.Text
            KIKAKU = txtKIKAKU.Text
            SETUMEI = txtSETUMEI.Text
            TANKA = txtTanka.Text
            ZID = _ZID

            ' SystemID is a string compared with a number, so it is converted to a number. Text
            ' that cannot be converted throws and is handled by the Catch below.
            If SystemID > 0 Then '新規でなければ、更新前に確認
                If PTS.ShowMsg(PTSClass.MsgType.UPDATE確認, "", "", "システムID:" & SystemID, NAMAE) <> Windows.Forms.DialogResult.Yes Then
                    ' If the user declines the update, they can still save the data as a new row.
                    ' Answering No exits without saving or refreshing the grid.
                    Dim Res As DialogResult = MessageBox.Show("新規追加を実行しますか？", "データ処理確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    If Res = Windows.Forms.DialogResult.Yes Then
                        SystemID = 0
                        SQL = "INSERT"
                    Else
                        Exit Sub
                    End If
                Else
                    SQL = "UPDATE"
                End If
            Else
                SQL = "INSERT"
            End If

            ' Both modes use the same column and value list. For example, id 12 gives "UPDATE
            ' TANKATBL (ZID,NAMAE,KIKAKU,TANKA,SETUMEI) VALUES ('A','B','C','100','D') WHERE
            ' AUTONO=12".
            SQL &= " TANKATBL (ZID,NAMAE,KIKAKU,TANKA,SETUMEI) VALUES ("
            SQL &= "'" & ZID.Replace("'", "''") & "',"
            SQL &= "'" & NAMAE.Replace("'", "''") & "',"
            SQL &= "'" & KIKAKU.Replace("'", "''") & "',"
            SQL &= "'" & TANKA.Replace("'", "''") & "',"
            SQL &= "'" & SETUMEI.Replace("'", "''") & "')"
            ' Only an update gets the WHERE clause. An insert has SystemID 0 by this point.
            If SystemID > 0 Then SQL &= " WHERE AUTONO=" & SystemID
            dtWork = QueryDTData(SQL, ErrMsg)
            ' Any reply other than "OK" is shown as an error, but the grid is still refreshed
            ' below.
            If ErrMsg <> "OK" Then
                PTS.ShowMsg(PTSClass.MsgType.FreeError, ErrMsg, Me.Text, "", "")
            End If
            ' Clearing the selected id means the next save defaults to an insert unless SEL is
            ' clicked again.
            lblAUTONO.Text = ""
        Catch ex As Exception
            PTS.ShowMsg(PTSClass.MsgType.FreeError, ex.ToString, Me.Text, "", "")
            PTS.SaveLog(ex.ToString)
        End Try

        ' This refresh runs after both success and failure. It is skipped only when the user
        ' cancels at the confirmation step.
        BindDataInit()
        BindData()
    End Sub
#End Region
End Class
