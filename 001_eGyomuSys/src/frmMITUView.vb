' Shows the estimate rows of the current work item in a grid and lets the user pick one, which is
' handed back through retDT. On load, Init prepares the form and InitOriginal loads the estimate
' rows into _MITU and fills the three filter combo boxes. Only after that is _isInit set, so
' BindKFilter can run. Each combo box change builds a row filter and sort from the codes before
' the colon in the three selections, selects matching rows from _MITU and passes them to BindData
' for display. Clicking a SEL button copies that row out and closes the form.
Imports ValreRen.PTSClass
Imports ValreRen.PTSClass.UNYOUMODE
Imports System.Math

Public Class frmMITUView
    ''' <summary>
    ''' Guards BindKFilter. Setting SelectedIndex during InitOriginal raises change events, and this
    ''' stays False until loading is done so those events do nothing.
    ''' </summary>
    Private _isInit As Boolean = False
    Private _KENMEIID As String = ""
    Private _KENMEIEDA As String = ""
    Private _KENMEI As String = ""
    Private _dtKOUJIKOUMOKU As New DataTable
    ''' <summary>
    ''' Estimate rows, loaded once in InitOriginal. Their KID values are rewritten there to
    ''' "id:name", which the KID LIKE filter in BindKFilter depends on.
    ''' </summary>
    Private _MITU As New DataTable
    ''' <summary>
    ''' Holds the chosen row after a SEL click; if the form is closed any other way it keeps
    ''' whatever it held before.
    ''' </summary>
    Private _retDT As New DataTable
    Public Property retDT() As DataTable
        Get
            Return _retDT
        End Get
        Set(ByVal value As DataTable)
            _retDT = value
        End Set
    End Property

    Private Sub Init()
        Me.DoubleBuffered = True

        WindowState = FormWindowState.Normal

        pubNew(Me, Nothing)

    End Sub
    ''' <summary>
    ''' Copies the current work-item values onto the form, loads the estimate and item tables, and
    ''' fills the filter combo boxes so the two classification lists offer only codes that occur in
    ''' the estimate rows.
    ''' </summary>
    Private Sub InitOriginal()
        txtKENMEI.Text = _SagyoKenmei
        _KENMEIID = _SagyoKenmeiID
        _KENMEIEDA = _SagyoKenmeiEDA
        lblKENMEIID.Text = _KENMEIID
        lblKENMEIEDA.Text = _KENMEIEDA

        Dim row As DataRow()
        Dim wrowBUNRUI11 As DataTable
        Dim wrowBUNRUI22 As DataTable
        Dim inno As String = ""
        Dim sql As String = ""
        Dim i As Integer
        cmbBunrui1.Items.Clear()
        ' This first fill of cmbBunrui1 from every ROOTNO in _dtBUNRUI is cleared again further
        ' down and replaced by the list built from the estimate rows.
        row = _dtBUNRUI.Select("ROOTNO<>''", "ROOTNO")
        For i = 0 To row.Length - 1
            cmbBunrui1.Items.Add(row(i)("ROOTNO").ToString & ":" & row(i)("OYANAME").ToString)
        Next
        'フィルター関連の初期化
        wrowBUNRUI11 = New DataTable
        wrowBUNRUI11.Columns.Add("IID")
        wrowBUNRUI11.Columns.Add("NAMAE")

        wrowBUNRUI22 = New DataTable
        wrowBUNRUI22.Columns.Add("IID")
        wrowBUNRUI22.Columns.Add("NAMAE")

        ' Items take the form "code:label". BindKFilter reads the part before the first colon, and
        ' "-" means no filter.
        ComboBox1.Items.Clear()
        ComboBox1.Items.Add("-:フィルター無し（全明細表示）")
        _MITU = BindMitumori(_KENMEIID, _KENMEIEDA, Nothing, Nothing, Nothing, False)

        _dtKOUJIKOUMOKU = BindKK(_MITU, _KENMEIID, _KENMEIEDA, Nothing, Nothing, pubModule.HOJOMODE.URINE, MARUMEKETA.NORMAL, MARUMEKETA.NORMAL)

        ' An item with a parent is labelled "parent name ／ own name", with the parent found by
        ' matching its OYAID to an IID in the same table. A child whose parent is not found gets
        ' no entry.
        For i = 0 To _dtKOUJIKOUMOKU.Rows.Count - 1
            If _dtKOUJIKOUMOKU.Rows(i)("OYAID").ToString <> "" Then
                row = _dtKOUJIKOUMOKU.Select("IID='" & _dtKOUJIKOUMOKU.Rows(i)("OYAID").ToString & "'")
                If row.Length > 0 Then
                    ComboBox1.Items.Add(_dtKOUJIKOUMOKU.Rows(i)("IID").ToString & ":" & row(0)("NAMAE").ToString & " ／ " & _dtKOUJIKOUMOKU.Rows(i)("NAMAE").ToString)

                End If
            Else
                ComboBox1.Items.Add(_dtKOUJIKOUMOKU.Rows(i)("IID").ToString & ":" & _dtKOUJIKOUMOKU.Rows(i)("NAMAE").ToString)
            End If
        Next
        If ComboBox1.Items.Count > 0 Then
            ComboBox1.SelectedIndex = 0
        End If

        Dim siireID As String
        Dim hosyo As String
        Dim tmprow1 As Data.DataRow
        Dim tmprow2 As Data.DataRow
        ' For each estimate row with a non-empty ROOTNO, collects the distinct ROOTNO and BUNRUICD
        ' codes known to _dtBUNRUI into the two working tables. The Select on IID skips codes
        ' already added, so each code is listed once.
        For i = 0 To _MITU.Rows.Count - 1
            hosyo = _MITU.Rows(i)("ROOTNO").ToString
            siireID = _MITU.Rows(i)("BUNRUICD").ToString
            If hosyo = "" Then Continue For
            row = _dtBUNRUI.Select("ROOTNO='" & hosyo & "'", "ROOTNO")

            If row.Length > 0 Then
                If wrowBUNRUI11.Select("IID='" & hosyo & "'").Length = 0 Then
                    tmprow1 = wrowBUNRUI11.NewRow
                    tmprow1("IID") = row(0)("ROOTNO").ToString
                    tmprow1("NAMAE") = row(0)("OYANAME").ToString
                    wrowBUNRUI11.Rows.Add(tmprow1)
                End If
            End If
            row = _dtBUNRUI.Select("BUNRUICD='" & siireID & "'", "BUNRUICD")
            If row.Length > 0 Then
                If wrowBUNRUI22.Select("IID='" & siireID & "'").Length = 0 Then
                    tmprow2 = wrowBUNRUI22.NewRow
                    tmprow2("IID") = row(0)("BUNRUICD").ToString
                    tmprow2("NAMAE") = row(0)("NAMAE").ToString
                    wrowBUNRUI22.Rows.Add(tmprow2)
                End If
            End If


            ' Appends the item name to KID, so KID "12" for an item named "Foundation" becomes
            ' "12:Foundation". Rows skipped above for an empty ROOTNO keep their plain KID.
            row = _dtKOUJIKOUMOKU.Select("IID='" & _MITU.Rows(i)("KID").ToString & "'")
            _MITU.Rows(i)("KID") = _MITU.Rows(i)("KID") & ":" & row(0)("NAMAE").ToString

        Next

        cmbBunrui1.Items.Clear()
        cmbBUNRUI2.Items.Clear()

        ''''フィルターコンボボックスのバインド

        cmbBunrui1.Items.Add("-:フィルター無し")
        cmbBUNRUI2.Items.Add("-:フィルター無し")

        For i = 0 To wrowBUNRUI11.Rows.Count - 1
            Dim tmpstr As String = ""
            tmpstr = wrowBUNRUI11.Rows(i)("IID").ToString & ":" & wrowBUNRUI11.Rows(i)("NAMAE").ToString
            cmbBunrui1.Items.Add(tmpstr)
        Next
        For i = 0 To wrowBUNRUI22.Rows.Count - 1
            Dim tmpstr As String = ""
            tmpstr = wrowBUNRUI22.Rows(i)("IID").ToString & ":" & wrowBUNRUI22.Rows(i)("NAMAE").ToString
            cmbBUNRUI2.Items.Add(tmpstr)
        Next
        ' Index 0 is the no-filter entry. The change events raised here return at once because
        ' _isInit is still False.
        cmbBunrui1.SelectedIndex = 0
        cmbBUNRUI2.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Builds a new table with only the 17 columns defined here and imports the given rows into it.
    ''' It then binds the table to the grid with header texts and column names taken from the same
    ''' definitions.
    ''' </summary>
    Private Sub BindData(ByVal dr() As System.Data.DataRow)
        Dim i As Integer = 0
        ' The array is sized generously and i counts the entries used. ReDim Preserve trims it to
        ' exactly i entries, so the loops below cover only the defined columns.
        Dim c(99) As ColData
        c(i).setProperty("NAMAE", "名称", 230, ColData.TYPES.str, True, True, True)
        i += 1
        c(i).setProperty("KIKAKU", "規格", 150, ColData.TYPES.str, True, True, True)
        i += 1
        c(i).setProperty("SURYO", "数量", 60, ColData.TYPES.singles, True, True, False)
        i += 1
        c(i).setProperty("TANI", "単位", 50, ColData.TYPES.str, True, True, False)
        i += 1
        c(i).setProperty("TANKA", "単価", 60, ColData.TYPES.str, True, True, False)
        i += 1
        c(i).setProperty("KINGAKU", "金額", 60, ColData.TYPES.str, True, True, False)
        i += 1
        c(i).setProperty("KID", "工事項目ID", 100, ColData.TYPES.str, True, True, True)
        i += 1
        c(i).setProperty("ROOTNO", "親ｺｰﾄﾞ", 60, ColData.TYPES.str, True, False, False)
        i += 1
        c(i).setProperty("BUNRUICD", "分類ｺｰﾄﾞ", 60, ColData.TYPES.str, True, False, False)
        i += 1
        c(i).setProperty("BIKOU", "備考", 60, ColData.TYPES.str, False, True, False)
        i += 1
        c(i).setProperty("ZID", "ﾏｽﾀID", 50, ColData.TYPES.str, True, False, False)
        i += 1
        c(i).setProperty("GENKA", "原価", 60, ColData.TYPES.str, False, True, False)
        i += 1
        c(i).setProperty("GENKAR", "原価率", 60, ColData.TYPES.str, False, True, False)
        i += 1
        c(i).setProperty("URINE", "売値", 60, ColData.TYPES.str, False, True, False)
        i += 1
        c(i).setProperty("URINER", "売値率", 60, ColData.TYPES.str, False, True, False)
        i += 1
        c(i).setProperty("SSURYO", "見積数量", 60, ColData.TYPES.str, False, True, False)
        i += 1
        c(i).setProperty("SURYOR", "数量割増", 60, ColData.TYPES.str, False, True, False)
        i += 1

        ReDim Preserve c(i - 1)

        Dim dtResult As New DataTable

        Try
            Dim dt As New DataTable
            Dim hvallist(c.Length - 1) As String
            Dim dvallist(c.Length - 1) As String

            For i = 0 To c.Length - 1
                dt.Columns.Add(c(i).COLNAME)
                hvallist(i) = c(i).GetColText()
                dvallist(i) = c(i).COLNAME
            Next

            Dim strWhere As String = ""
            Dim strSort As String = ""

            ' ImportRow copies each row's values for matching column names; columns of _MITU that
            ' are not defined here are dropped.
            For i = 0 To dr.Length - 1
                dt.ImportRow(dr(i))
            Next
            PTS.GridBind(dt, DataGridView1, hvallist, True, True, dvallist, False, False, True)

        Catch ex As Exception
            PTS.ShowMsg(MsgType.FreeError, ex.ToString, "見積りデータ取得エラー", "", "")
            PTS.SaveLog(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' InitOriginal must fill _MITU and the combo boxes before _isInit is set. BindKFilter then
    ''' runs once to show the initial unfiltered list.
    ''' </summary>
    Private Sub frmMITUView_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Try
            Init()

            InitOriginal()

            _isInit = True

            BindKFilter()
        Catch ex As Exception
            PTS.SaveLog(ex.ToString)
            PTS.ShowMsg(MsgType.FreeError, ex.ToString, "フォーム初期化エラーです", "", "")
        End Try

    End Sub

    ''' <summary>
    ''' Reacts only to button cells in data rows; a RowIndex of -1 is the header row.
    ''' </summary>
    Private Sub DataGridView1_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        '件名件数のDataGridViewのセルがクリックされた時
        If TypeOf Me.DataGridView1.Columns(e.ColumnIndex) Is DataGridViewButtonColumn AndAlso e.RowIndex <> -1 Then
            Dim roworg As String = ""
            Dim hinmeicd As String = ""
            Dim hinmei As String = ""
            Dim kikaku As String = ""
            Dim suuryo As String = ""
            Dim tani As String = ""
            Dim tanka As String = ""
            Dim bikou As String = ""
            Dim zid As String = ""
            Dim dt As New DataTable
            dt = DataGridView1.DataSource

            Dim colname As String = DataGridView1.Columns(e.ColumnIndex).Name
            If colname = "SEL" Then
                Dim dr As DataRow = dt.Rows(e.RowIndex)
                _retDT.Clear()
                ' Clone copies the columns without rows, so _retDT ends up holding only the
                ' clicked row with the grid table's columns. A caller reads it through retDT after
                ' the form closes.
                _retDT = dt.Clone
                _retDT.ImportRow(dr)
                Me.Close()
            ElseIf colname = "DEL" Then
            End If

        End If
    End Sub

    Private Sub btnClose_Click(sender As System.Object, e As System.EventArgs) Handles btnClose.Click
        '閉じるボタンクリック時

        Me.Close()
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        BindKFilter()
    End Sub

    ''' <summary>
    ''' Combines the three selections into one filter for _MITU.Select. For example, kid "12",
    ''' bunrui1 "-" and bunrui2 "B3" give "ROWNO&lt;&gt;'99999' AND KID LIKE '12:%' AND
    ''' BUNRUICD='B3'", sorted by VIEWNO.
    ''' </summary>
    Private Sub BindKFilter()
        If _isInit = False Then Exit Sub
        Dim strFilter As String = ""
        Dim strSort As String = ""
        Dim kid As String = "-"
        Dim bunrui1 As String = "-"
        Dim bunrui2 As String = "-"
        Dim dr() As DataRow

        If ComboBox1.SelectedIndex >= 0 Then
            ' Split(":") with element 0 takes the code before the first colon, so the no-filter
            ' entry "-:..." yields "-".
            kid = ComboBox1.SelectedItem.ToString.Split(":").GetValue(0)
        End If
        If cmbBunrui1.SelectedIndex >= 0 Then
            bunrui1 = cmbBunrui1.SelectedItem.ToString.Split(":").GetValue(0)
        End If
        If cmbBUNRUI2.SelectedIndex >= 0 Then
            bunrui2 = cmbBUNRUI2.SelectedItem.ToString.Split(":").GetValue(0)
        End If

        ' Without an item filter, sorting by KID then VIEWNO keeps each item's rows together. The
        ' ":%" in the LIKE pattern matches the "id:name" form written in InitOriginal, so kid "1"
        ' does not match "12:...".
        If kid = "-" Then
            strFilter = "ROWNO<>'99999'"
            strSort = "KID,VIEWNO"
        Else
            strFilter = "ROWNO<>'99999' AND KID LIKE '" & kid & ":%'"
            strSort = "VIEWNO"
        End If

        ' Each classification filter is added with AND, so the filters narrow the result together
        ' rather than replacing one another.
        If bunrui1 <> "-" Then
            strFilter = strFilter & " AND ROOTNO='" & bunrui1 & "'"
            If strSort = "" Then strSort = "VIEWNO"
        End If

        If bunrui2 <> "-" Then
            strFilter = strFilter & " AND BUNRUICD='" & bunrui2 & "'"
            If strSort = "" Then strSort = "VIEWNO"
        End If
        dr = _MITU.Select(strFilter, strSort)
        BindData(dr)
    End Sub

    Private Sub cmbBunrui1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbBunrui1.SelectedIndexChanged

        BindKFilter()
    End Sub

    Private Sub cmbBUNRUI2_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbBUNRUI2.SelectedIndexChanged

        BindKFilter()
    End Sub

End Class
