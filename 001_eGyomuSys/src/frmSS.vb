Option Explicit On 

''' <summary>
''' Item search form: the caller sets the name and spec search text through the write-only
''' properties and supplies dtBUNRUI before showing the form. The search runs as soon as the form
''' loads, and a row picked with the SEL button is passed back through dtRET.
''' </summary>
Public Class frmSS
    ''' <summary>
    ''' Holds the row picked with SEL, and the caller reads it after the form closes; a click on SEL
    ''' replaces whatever the caller put here.
    ''' </summary>
    Private _dtRET As New DataTable
    ''' <summary>
    ''' Classification lookup supplied by the caller; the search reads its ROOTNO, OYANAME, OYAID,
    ''' BUNRUICD and NAMAE columns to turn codes into names.
    ''' </summary>
    Private _dtBUNRUI As New DataTable

    Public Property dtRET() As DataTable
        Get
            Return _dtRET
        End Get
        Set(ByVal value As DataTable)
            _dtRET = value
        End Set
    End Property

    Public Property dtBUNRUI() As DataTable
        Get
            Return _dtBUNRUI
        End Get
        Set(ByVal value As DataTable)
            _dtBUNRUI = value
        End Set
    End Property

    ''' <summary>
    ''' Name search text; the caller presets it, and each search overwrites it from txtNAME.
    ''' </summary>
    Private _pStrExpr As String
    Public WriteOnly Property strEXpr() As String
        Set(ByVal value As String)
            _pStrExpr = value
        End Set
    End Property

    ''' <summary>
    ''' Spec search text; the caller presets it, and each search overwrites it from txtKIKAKU.
    ''' </summary>
    Private _pstrKIKAKU As String
    Public WriteOnly Property strEXprKIKAKU() As String
        Set(ByVal value As String)
            _pstrKIKAKU = value
        End Set
    End Property

    Private Sub frmSS_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The preset terms go into the text boxes first, because the search reads the boxes and
        ' not these fields.
        Me.txtNAME.Text = _pStrExpr
        Me.txtKIKAKU.Text = _pstrKIKAKU
        ' Runs the search at once, so the grid is filled when the form opens; with an empty name
        ' the search shows its message and the grid stays empty.
        Me.Button1.PerformClick()

    End Sub

    Private Sub DataGridView1_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        ' Reacts only to button-column clicks on data rows; a header click gives a RowIndex of -1.
        If TypeOf DataGridView1.Columns(e.ColumnIndex) Is DataGridViewButtonColumn AndAlso e.RowIndex <> -1 Then
            Select Case DataGridView1.Columns(e.ColumnIndex).Name

                Case "SEL"
                    '選択クリック
                    dtRET.Rows.Clear()
                    dtRET.Columns.Clear()
                    dtRET.Columns.Add("IID")
                    dtRET.Columns.Add("NAMAE")
                    dtRET.Columns.Add("KIKAKU")
                    dtRET.Columns.Add("TANI")
                    dtRET.Columns.Add("TANKA")
                    dtRET.Columns.Add("ROOTNO")
                    dtRET.Columns.Add("BUNRUICD")
                    Dim dr As DataRow
                    dr = dtRET.NewRow
                    ' Cells are read by column name, so the grid must hold these columns; they
                    ' come from dt_grid in Button1_Click.
                    dr("IID") = DataGridView1.Rows(e.RowIndex).Cells("IID").Value
                    dr("NAMAE") = DataGridView1.Rows(e.RowIndex).Cells("NAMAE").Value
                    dr("KIKAKU") = DataGridView1.Rows(e.RowIndex).Cells("KIKAKU").Value
                    dr("TANI") = DataGridView1.Rows(e.RowIndex).Cells("TANI").Value
                    dr("TANKA") = DataGridView1.Rows(e.RowIndex).Cells("TANKA").Value
                    dr("ROOTNO") = DataGridView1.Rows(e.RowIndex).Cells("ROOTNO").Value
                    dr("BUNRUICD") = DataGridView1.Rows(e.RowIndex).Cells("BUNRUICD").Value
                    dtRET.Rows.Add(dr)
                    Dim dialogresult As DialogResult = MessageBox.Show( _
                    "検索ウインドウを閉じますか？", _
                    "確認", _
                    MessageBoxButtons.YesNo, _
                    MessageBoxIcon.Question, _
                    MessageBoxDefaultButton.Button1)

                    ' Answering No keeps the form open with the pick already stored; a later SEL
                    ' click replaces it.
                    If dialogresult = Windows.Forms.DialogResult.Yes Then
                        '閉じる 
                        Me.Close()
                    End If


                Case Else
            End Select

        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' Rereads the boxes, so edits made after loading are used.
        _pStrExpr = Me.txtNAME.Text
        _pstrKIKAKU = Me.txtKIKAKU.Text

        ' The name is required because the WHERE clause begins with the name conditions; a spec
        ' term alone cannot start a search.
        If _pStrExpr = "" Then
            PTS.ShowMsg(5, "検索語句を入力してください。", "検索処理エラー", "", "")
            Exit Sub
        End If

        '検索処理
        Dim tmpW As String
        Dim tmpPrintSQL As String
        Dim tmpDT As DataTable

        tmpPrintSQL = ""
        tmpW = ""
        tmpDT = New DataTable

        ' Full-width spaces become half-width here, so either kind separates name terms; the spec
        ' text gets no such conversion.
        _pStrExpr = _pStrExpr.Replace("　", " ")
        Dim tmpW_NAMAE As String = ""
        Dim tmpW_KIKAKU As String = ""
        Dim tmpS() As String = _pStrExpr.Split(" "c)
        Dim tmpK() As String = _pstrKIKAKU.Split(" "c)
        Dim i As Integer
        For i = 0 To tmpS.Length - 1
            If tmpS(i) <> "" Then
                If tmpW_NAMAE <> "" Then
                    tmpW_NAMAE += " AND "
                End If
                ' Each term is widened before matching, and every term must appear. For example,
                ' "ab 12" gives NAMAE LIKE '%ａｂ%' AND NAMAE LIKE '%１２%'.
                tmpW_NAMAE += "NAMAE LIKE '%" & StrConv(tmpS(i), VbStrConv.Wide) & "%'"
            End If

        Next
        For i = 0 To tmpK.Length - 1
            If tmpK(i) <> "" Then
                If tmpW_KIKAKU <> "" Then
                    tmpW_KIKAKU += " AND "
                End If
                tmpW_KIKAKU += "KIKAKU LIKE '%" & StrConv(tmpK(i), VbStrConv.Wide) & "%'"
            End If

        Next

        tmpPrintSQL = "SELECT " & _Master_DB & " WHERE "
        tmpPrintSQL += tmpW_NAMAE

        ' Spec conditions are added only when at least one spec term is non-empty.
        If tmpW_KIKAKU <> "" Then
            tmpPrintSQL += " AND " & tmpW_KIKAKU
        End If

        tmpPrintSQL += " ORDER BY IID"
        tmpDT = QueryDTData(tmpPrintSQL, tmpW)
        Dim dt_grid As New DataTable

        Dim objCol() As ColData = Nothing
        Dim i_col As Integer
        i_col = 0
        ' Sized with spare room, then trimmed after the columns are defined.
        ReDim objCol(99)
        Try
            ' Column definitions in display order: classification code and name pairs first, then
            ' the item fields.
            objCol(i_col).setProperty("ROOTNO", "大分類ｺｰﾄﾞ", 50, ColData.TYPES.str, True, False, False)
            i_col += 1
            objCol(i_col).setProperty("ROOTNAME", "大分類名称", 50, ColData.TYPES.str, True, True, True)
            i_col += 1
            objCol(i_col).setProperty("BUNRUICD", "小分類ｺｰﾄﾞ", 50, ColData.TYPES.str, True, False, False)
            i_col += 1
            objCol(i_col).setProperty("BUNRUINAME", "小分類名称", 50, ColData.TYPES.str, True, True, True)
            i_col += 1
            objCol(i_col).setProperty("IID", "ID", 50, ColData.TYPES.str, True, False, False)
            i_col += 1
            objCol(i_col).setProperty("NAMAE", "名称", 170, ColData.TYPES.str, True, True, True)
            i_col += 1
            objCol(i_col).setProperty("KIKAKU", "規格", 170, ColData.TYPES.str, True, True, True)
            i_col += 1
            objCol(i_col).setProperty("TANI", "単位", 50, ColData.TYPES.str, True, True, False)
            i_col += 1
            objCol(i_col).setProperty("TANKA", "単価", 60, ColData.TYPES.str, True, True, False)
            i_col += 1
            ' i_col now equals the number of columns defined (nine), so the array keeps exactly
            ' those entries.
            ReDim Preserve objCol(i_col - 1)

            Dim strHeader(objCol.Length - 1) As String
            Dim strHeaderNo(objCol.Length - 1) As String
            Dim cntGAMEN As Integer = 0
            Dim isGAMEN As Boolean = False


            Dim i_ As Integer
            ' Each definition supplies a header text, a column key and a dt_grid column, all in
            ' the same order, so the headers line up with the data.
            For i_ = 0 To objCol.Length - 1


                strHeader(cntGAMEN) = objCol(i_).GetColText()
                strHeaderNo(cntGAMEN) = objCol(i_).COLNAME

                cntGAMEN += 1
                dt_grid.Columns.Add(objCol(i_).COLNAME)

            Next

            Dim tmpRow As DataRow
            Dim strOyamei As String
            Dim strBunruimei As String
            Dim drs() As DataRow

            ' Every result row is copied as text; the classification names are not in the query
            ' result and are looked up in _dtBUNRUI.
            For i_ = 0 To tmpDT.Rows.Count - 1
                tmpRow = dt_grid.NewRow
                tmpRow("ROOTNO") = tmpDT.Rows(i_).Item("ROOTNO").ToString
                tmpRow("BUNRUICD") = tmpDT.Rows(i_).Item("BUNRUICD").ToString
                ' 親名称
                strOyamei = ""
                ' The parent name comes from the first row whose ROOTNO matches; it stays blank
                ' when no row matches.
                drs = _dtBUNRUI.Select("ROOTNO='" & tmpDT.Rows(i_).Item("ROOTNO").ToString & "'")
                If drs.Length > 0 Then
                    strOyamei = drs(0).Item("OYANAME").ToString
                End If
                tmpRow("ROOTNAME") = strOyamei

                strBunruimei = ""
                ' The sub-classification name needs both OYAID equal to the row's ROOTNO and a
                ' matching BUNRUICD; it also stays blank when nothing matches.
                drs = _dtBUNRUI.Select("OYAID='" & tmpDT.Rows(i_).Item("ROOTNO").ToString & "' AND BUNRUICD='" & tmpDT.Rows(i_).Item("BUNRUICD").ToString & "'")
                If drs.Length > 0 Then
                    strBunruimei = drs(0).Item("NAMAE").ToString
                End If
                tmpRow("BUNRUINAME") = strBunruimei

                tmpRow("IID") = tmpDT.Rows(i_).Item("IID").ToString()
                tmpRow("NAMAE") = tmpDT.Rows(i_).Item("NAMAE").ToString()
                tmpRow("KIKAKU") = tmpDT.Rows(i_).Item("KIKAKU").ToString()
                tmpRow("TANI") = tmpDT.Rows(i_).Item("TANI").ToString()
                tmpRow("TANKA") = tmpDT.Rows(i_).Item("TANKA").ToString()

                dt_grid.Rows.Add(tmpRow)
            Next

            PTS.GridBind(dt_grid, Me.DataGridView1, strHeader, True, True, strHeaderNo, False, False, True)

        Catch ex As Exception
            ' Any error while building the columns, looking up names or binding is shown as a
            ' message instead of being raised.
            PTS.ShowMsg(5, ex.Message, "検索処理エラー", "", "")
        End Try

    End Sub

End Class
