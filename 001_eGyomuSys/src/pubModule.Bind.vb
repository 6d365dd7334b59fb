' Builds the item tables and controls for estimate screens: it fills a subcontractor combo box, a
' two-level item tree, an item grid, and detail tables for output. It also computes item amounts.
' The value-returning BindKK loads the item table through GetMainData and fills in each item's
' amounts with Ret_KoujiTanka. It returns rows with each four-character child code right after the
' two-character parent that shares its first two characters. BindTreeView and the grid-building
' BindKK display such a table, and BindTreeView writes the tree order back into VIEWNO. The module
' tables _dtTSAKIM and _dtRoumu are only read here.
Imports ValreRen
Imports System.Data
Imports Microsoft.Office.Interop

Partial Module pubModule

    ''' <summary>
    ''' データテーブル内のチェックフィールドに値を一括更新する
    ''' </summary>
    Public Sub DT_CHK_Check(ByVal dt As DataTable, ByVal IDX As Integer, ByVal isClear As Boolean, ByVal chk As String)
        ' The clear and the match run on the same row in one pass, so the matching row keeps chk
        ' even when isClear resets every other row. Each row touched gets CHG "2".
        For x As Integer = 0 To dt.Rows.Count - 1
            If isClear = True Then
                dt.Rows(x)("CHK") = "0"
                dt.Rows(x)("CHG") = "2"
            End If
            ' ROWNO is compared as text with the integer IDX through VB's implicit conversion, so
            ' a ROWNO of "3" matches IDX 3.
            If dt.Rows(x)("ROWNO").ToString() = IDX Then
                dt.Rows(x)("CHK") = chk
                dt.Rows(x)("CHG") = "2"
            End If
        Next
    End Sub


    Public Sub BindGAICHU(ByVal cmb As ComboBox)
        ' Only rows flagged GAICHU='1' are offered, in IID order.
        Dim Rows() As DataRow = _dtTSAKIM.Select("GAICHU='1'", "IID")
        Dim GAICHUNAME As String

        cmb.Items.Clear()
        ' This fixed first entry keeps a "no subcontractor" choice at index 0 ahead of every
        ' IID:NAMAE entry.
        cmb.Items.Add("-:外注なし")

        GAICHUNAME = ""
        For i As Integer = 0 To Rows.Length - 1
            GAICHUNAME = Rows(i)("IID").ToString() & ":" & Rows(i)("NAMAE").ToString()
            Dim isAdd As Boolean = False
            ' Linear scan of the items already added, so a repeated IID:NAMAE pair from duplicate
            ' rows appears only once.
            For j As Integer = 0 To cmb.Items.Count - 1
                If cmb.Items(j).ToString() = GAICHUNAME Then
                    isAdd = True
                    Exit For
                End If
            Next
            If isAdd = False Then
                cmb.Items.Add(GAICHUNAME)
            End If


        Next
    End Sub
    ''' <summary>
    ''' TreeView作成
    ''' </summary>
    ''' <param name="dtKOUMOKU">項目テーブルの内容</param>
    Public Sub BindTreeView(ByVal TreeView1 As TreeView, ByVal dtKOUMOKU As DataTable)
        TreeView1.Nodes.Clear()
        Dim treeData() As String
        Dim rows() As DataRow
        Dim No As Integer
        Dim Cd As String
        ' Root items go in first so their nodes exist when the second Select adds children.
        ' SetTreeView attaches a child only to a root node that is already present.
        rows = dtKOUMOKU.Select("(OYAID IS NULL OR OYAID ='') AND (DELMARK IS NULL OR DELMARK='')", "VIEWNO")
        Call SetTreeView(TreeView1, rows)
        rows = dtKOUMOKU.Select("OYAID<>'' AND (DELMARK IS NULL OR DELMARK='')", "VIEWNO")
        Call SetTreeView(TreeView1, rows)
        TreeView1.ExpandAll()
        'ViewNo更新
        No = 0
        Cd = ""
        For i As Integer = 0 To TreeView1.Nodes.Count - 1
            ' Recovers the IID from the node text built by SetTreeView: first tab-separated
            ' segment, trailing spaces trimmed, then the part before the full-width colon.
            treeData = TreeView1.Nodes(i).Text.Split(vbTab).GetValue(0).ToString().TrimEnd().Split("：")
            Cd = treeData.GetValue(0)
            rows = dtKOUMOKU.Select("IID='" & Cd & "'")
            ' VIEWNO is stored as two-digit text; counts of 100 or more give three digits.
            rows(0)("VIEWNO") = No.ToString("00")
            No += 1
        Next

        For i As Integer = 0 To TreeView1.Nodes.Count - 1
            If TreeView1.Nodes(i).Nodes IsNot Nothing Then
                For j As Integer = 0 To TreeView1.Nodes(i).Nodes.Count - 1
                    treeData = TreeView1.Nodes(i).Nodes(j).Text.Split(vbTab).GetValue(0).ToString().TrimEnd().Split("：")
                    Cd = treeData.GetValue(0)
                    rows = dtKOUMOKU.Select("IID='" & Cd & "'")
                    rows(0)("VIEWNO") = No.ToString("00")
                    No += 1
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' TreeView作成
    ''' </summary>
    ''' <param name="ViewDR">(項目データ)引く数rows</param>
    Public Sub SetTreeView(ByVal TreeView1 As TreeView, ByVal ViewDR() As DataRow)
        '名称を探してセット
        For i As Integer = 0 To ViewDR.Length - 1
            ' Text colour encodes MODE: A dark green, B blue, BETU firebrick, anything else black.
            Dim ForeColor As System.Drawing.Color = System.Drawing.Color.Black
            If ViewDR(i)("MODE").ToString() = "A" Then
                ForeColor = System.Drawing.Color.DarkGreen
            ElseIf ViewDR(i)("MODE").ToString() = "B" Then
                ForeColor = System.Drawing.Color.Blue
            ElseIf ViewDR(i)("MODE").ToString() = "BETU" Then
                ForeColor = System.Drawing.Color.Firebrick
            End If


            Dim iKingaku As Integer
            Dim kingaku As String = ""
            Dim hojoKingaku As String = ""
            ' Non-numeric or empty amounts leave the text blank. CInt rounds fractional values to
            ' the nearest integer before the thousands separator is applied.
            If IsNumeric(ViewDR(i)("KINGAKU").ToString()) Then
                iKingaku = CInt(ViewDR(i)("KINGAKU").ToString())
                kingaku = iKingaku.ToString("#,##0")
            End If
            If IsNumeric(ViewDR(i)("HOJOKINGAKU").ToString()) Then
                iKingaku = CInt(ViewDR(i)("HOJOKINGAKU").ToString())
                hojoKingaku = iKingaku.ToString("#,##0")
            End If
            
            Dim tn1 As New TreeNode
            ' Shorter names get more tabs so the amount column lines up: under 10 characters gets
            ' three tabs, under 20 gets two, otherwise one.
            Dim IdxWord As String = vbTab
            If ViewDR(i)("NAMAE").ToString().Length < 10 Then
                IdxWord = vbTab & vbTab & vbTab
            ElseIf ViewDR(i)("NAMAE").ToString().Length < 20 Then
                IdxWord = vbTab & vbTab
            End If
            ' The layout IID：NAMAE<tabs>… must stay in this form. BindTreeView and the parent
            ' lookup below both parse the IID back out of it.
            tn1.Text = ViewDR(i)("IID").ToString() & "：" & ViewDR(i)("NAMAE").ToString() & IdxWord & Header & kingaku & "(" & hojoKingaku & ")＞"
            tn1.ForeColor = ForeColor
            Dim OyaId As String = ViewDR(i)("OYAID").ToString()
            If OyaId = "" Then
                TreeView1.Nodes.Add(tn1)
            Else
                ' Only root nodes are searched, so the tree has at most two levels. A child whose
                ' OYAID matches no root is not added at all.
                For idx As Integer = 0 To TreeView1.Nodes.Count - 1
                    If OyaId = TreeView1.Nodes(idx).Text.Split("：").GetValue(0) Then
                        TreeView1.Nodes(idx).Nodes.Add(tn1)
                        Exit For
                    End If
                Next

            End If
        Next
    End Sub

    ''' <summary>
    ''' 工事項目一覧をグリッドに表示する
    ''' </summary>
    Public Sub BindKK(ByVal dmyDT As DataTable, ByVal DG As DataGridView, ByVal isSEL As Boolean, ByVal isDEL As Boolean, ByVal isCHK As Boolean)


        Try

            '工事項目専用表示形式
            Dim WK() As ColData = New ColData(99) {}
            Dim idx As Integer
            idx = 0
            WK(idx).setProperty("NAMAE", "登録名称", 170, ColData.TYPES.str, True, True, False)
            idx += 1
            WK(idx).setProperty("KINGAKU", "見積り金額(うち自動追加分)", 100, ColData.TYPES.strRight, True, True, True)
            idx += 1
            WK(idx).setProperty("SMODE", "集計ﾓｰﾄﾞ", 110, ColData.TYPES.str, True, True, False)
            idx += 1
            WK(idx).setProperty("IID", "ID", 50, ColData.TYPES.str, True, False, False)
            idx += 1
            WK(idx).setProperty("AUTONO", "ｼｽﾃﾑID", 70, ColData.TYPES.strRight, True, False, False)
            idx += 1

            ReDim Preserve WK(idx - 1)

            Dim ColText() As String = New String(WK.Length - 1) {}
            Dim ColName() As String = New String(WK.Length - 1) {}
            Dim ColIdx As Integer = 0
            Dim DT As New DataTable
            For i As Integer = 0 To WK.Length - 1
                ColText(ColIdx) = WK(i).GetColText()
                ColName(ColIdx) = WK(i).COLNAME
                ColIdx += 1
                ' The DataTable gets one column per definition. The row-filling code below writes
                ' IID, NAMAE, KINGAKU, SMODE and AUTONO, so these names must match the COLNAME
                ' values.
                DT.Columns.Add(WK(i).COLNAME)
            Next

            Dim HOSTNAME As String
            Dim HOSTID As String
            Dim HOSTKINGAKU As String
            Dim HOSTHOJOKINGAKU As String
            Dim HOSTMODE As String
            Dim CHILDNAME As String
            Dim CHILDAUTONO As String = ""
            Dim HOJOMODE As String = ""
            Dim ImpRow As DataRow
            Dim MODE As String = ""

            For i As Integer = 0 To dmyDT.Rows.Count - 1
                HOJOMODE = ""
                HOSTID = ""
                HOSTNAME = ""
                HOSTKINGAKU = ""
                HOSTHOJOKINGAKU = ""
                HOSTMODE = ""
                CHILDNAME = ""
                CHILDAUTONO = ""
                MODE = ""
                HOSTID = dmyDT.Rows(i)("IID").ToString()
                HOJOMODE = dmyDT.Rows(i)("OYAID").ToString()
                HOSTNAME = dmyDT.Rows(i)("NAMAE").ToString()
                HOSTKINGAKU = dmyDT.Rows(i)("KINGAKU").ToString()
                HOSTHOJOKINGAKU = dmyDT.Rows(i)("HOJOKINGAKU").ToString()
                HOSTMODE = dmyDT.Rows(i)("MODE").ToString()
                CHILDAUTONO = dmyDT.Rows(i)("AUTONO").ToString()

                ' Rows with a parent are indented by four spaces so children read under their
                ' parent in the grid.
                If HOJOMODE <> "" Then
                    HOSTNAME = "    " & HOSTNAME
                End If

                ' "未登録" applies only when no MODE check below matches. An empty amount with MODE
                ' "A" still shows "複合単価", because the later checks overwrite MODE.
                If HOSTKINGAKU = "" Then
                    MODE = "未登録"
                End If

                If HOSTMODE = "A" Then
                    MODE = "複合単価"
                End If

                If HOSTMODE = "B" Then
                    MODE = "労務費計算"
                End If

                If HOSTMODE = "C" Then
                    MODE = "追加無"
                End If

                If HOSTMODE = "BETU" Then
                    MODE = "別紙扱い"
                End If


                ImpRow = DT.NewRow
                ImpRow("IID") = HOSTID
                ImpRow("NAMAE") = HOSTNAME
                ' KINGAKU is shown as "amount (auxiliary amount)", with both parts passed through
                ' PTS.CKanmaI.
                ImpRow("KINGAKU") = PTS.CKanmaI(HOSTKINGAKU) & " (" & PTS.CKanmaI(HOSTHOJOKINGAKU) & ")"
                ImpRow("SMODE") = MODE
                ImpRow("AUTONO") = CHILDAUTONO
                DT.Rows.Add(ImpRow)
            Next

            PTS.GridBind(DT, DG, ColText, isSEL, False, ColName, isDEL, isCHK, True)

        Catch ex As Exception
            ' On any error the grid is not bound. The exception is logged and its message is shown
            ' instead.
            PTS.SaveLog(ex.ToString)
            PTS.ShowMsg(PTSClass.MsgType.FreeError, ex.Message, "", "", "")
        End Try
    End Sub

    ''' <summary>
    ''' 単価を算出
    ''' </summary>
    ''' <param name="aryJUNJO">順序を記憶(Arraylist)</param>
    Public Function BindKK(ByVal dtMain As DataTable, _
                           ByVal KENMEIID As String, _
                           ByVal KENMEIEDA As String, _
                           ByVal aryJUNJO As ArrayList, _
                           ByVal dtKK As DataTable, _
                           ByVal lHOJOMODE As HOJOMODE, _
                           ByVal SURYOKETA As PTSClass.MARUMEKETA, _
                           ByVal TANKAKETA As PTSClass.MARUMEKETA) As DataTable
        Dim dtRet As New DataTable
        Dim dtShosai As New DataTable
        Dim HOJODT As New DataTable

        Dim HOSTMODE As String = "" ' HOST項目のMODEを記録

        Dim Cd As String = ""
        Dim i As Integer
        Try


            ' An existing dtKK is passed to GetMainData so it can be reused. Nothing makes
            ' GetMainData load the table.
            If dtKK Is Nothing Then
                dtKK = GetMainData(AddMode.KOUJI, KENMEIID, KENMEIEDA, Nothing)
            Else
                dtKK = GetMainData(AddMode.KOUJI, KENMEIID, KENMEIEDA, dtKK)
            End If

            ' With no item rows, a copy of the empty table is returned, keeping its schema.
            If dtKK.Rows.Count = 0 Then
                dtRet = dtKK.Copy
                Return dtRet
            End If

            ' Clone copies only the schema. Rows are added below in display order through
            ' ImportRow.
            dtRet = dtKK.Clone

            ' The ordering list must hold no more than 100 codes to fit this array.
            Dim HOSTKOUMOKU As String() = New String(99) {}
            'Arrayに代入
            If aryJUNJO IsNot Nothing Then

                For i = 0 To aryJUNJO.Count - 1
                    HOSTKOUMOKU(i) = CStr(aryJUNJO.Item(i))
                Next
                ' After the loop i equals aryJUNJO.Count, so this trims the array to exactly the
                ' copied codes. An empty list gives a zero-length array, which sends control to
                ' the unordered branch below.
                ReDim Preserve HOSTKOUMOKU(i - 1)

                'aryJUNJO=Nothingの場合
            Else
                '項目詳細のChildの項目より
                Dim KoujiHeadRow() As DataRow = dtKK.Select("IID='999'")
                If KoujiHeadRow.Length > 0 Then
                    ' Without an explicit order, the NAMAE of the IID '999' row is read as a
                    ' comma-separated list of item codes.
                    HOSTKOUMOKU = KoujiHeadRow(0)("NAMAE").ToString().Split(",")
                Else
                    HOSTKOUMOKU = Nothing
                End If


            End If
            Dim IdxFlg As Integer = 0
            '何も表示されていない場合
            If Not HOSTKOUMOKU Is Nothing Then
                If HOSTKOUMOKU.Length > 0 Then
                    IdxFlg = 1
                End If
            End If

            If IdxFlg = 1 Then

                For i = 0 To HOSTKOUMOKU.Length - 1


                    Cd = HOSTKOUMOKU(i)
                    ' Two-character codes are parents. Codes starting with "99" are also handled
                    ' here at the top level.
                    If Cd.Length = 2 Or Cd.Substring(0, 2) = "99" Then

                        Dim WhereString As String = ""

                        WhereString = "IID='" & Cd & "'"
                        Dim rows() As DataRow = dtKK.Select(WhereString & " AND (DELMARK IS NULL OR DELMARK='')")
                        If rows.Length > 0 Then
                            ' viewKingaku is reset to "0" for each parent, passed to
                            ' Ret_KoujiTanka, and then stored as HOJOKINGAKU. Kingaku holds the
                            ' returned amount.
                            Dim viewKingaku As String = "0"
                            Dim Kingaku As String = "0"
                            'HOSTMODEの更新
                            HOSTMODE = rows(0)("MODE").ToString()

                            Dim lSMODE As sMode
                            If HOSTMODE = "A" Then
                                lSMODE = sMode.FUKUGO
                            ElseIf HOSTMODE = "B" Then
                                lSMODE = sMode.ROUMU
                            Else
                                lSMODE = sMode.NOTUSE
                            End If


                            Kingaku = Ret_KoujiTanka(dtMain, dtKK, Cd, viewKingaku, lHOJOMODE, SURYOKETA, TANKAKETA)

                            ' The row in dtKK is updated in place before being copied to dtRet, so
                            ' both tables carry the computed amounts.
                            rows(0)("KINGAKU") = Kingaku
                            rows(0)("HOJOKINGAKU") = viewKingaku
                            dtRet.ImportRow(rows(0))
                            'Child項目の計算処理
                            '項目判定
                            For j As Integer = 0 To HOSTKOUMOKU.Length - 1
                                If Cd = HOSTKOUMOKU(j).Substring(0, 2) And HOSTKOUMOKU(j).Length = 4 Then
                                    WhereString = "IID='" & HOSTKOUMOKU(j) & "'"

                                    rows = dtKK.Select(WhereString & " AND (DELMARK IS NULL OR DELMARK='')")

                                    If rows.Length > 0 Then
                                        'HOSTMODEの更新
                                        HOSTMODE = rows(0)("MODE").ToString()
                                        If HOSTMODE = "A" Then
                                            lSMODE = sMode.FUKUGO
                                        ElseIf HOSTMODE = "B" Then
                                            lSMODE = sMode.ROUMU
                                        Else
                                            lSMODE = sMode.NOTUSE
                                        End If

                                        Kingaku = Ret_KoujiTanka(dtMain, dtKK, HOSTKOUMOKU(j), viewKingaku, lHOJOMODE, SURYOKETA, TANKAKETA)
                                        rows(0)("KINGAKU") = Kingaku
                                        rows(0)("HOJOKINGAKU") = viewKingaku
                                        dtRet.ImportRow(rows(0))

                                    End If

                                End If
                            Next
                        End If
                    End If
                Next

                'アレイがNothingの場合
            Else

                ' With no ordering list, every row except the header row 999 is computed in table
                ' order. This path does not filter on DELMARK.
                For i = 0 To dtKK.Rows.Count - 1
                    If dtKK.Rows(i)("IID").ToString() = "999" Then
                        Continue For
                    End If
                    Dim viewKingaku As String = "0"
                    Dim Kingaku As String = "0"
                    'HOSTMODEの更新
                    HOSTMODE = dtKK.Rows(i)("MODE").ToString()
                    Dim lSMODE As sMode
                    If HOSTMODE = "A" Then
                        lSMODE = sMode.FUKUGO
                    ElseIf HOSTMODE = "B" Then
                        lSMODE = sMode.ROUMU
                    Else
                        lSMODE = sMode.NOTUSE
                    End If

                    Kingaku = Ret_KoujiTanka(dtMain, dtKK, dtKK.Rows(i)("IID").ToString(), viewKingaku, lHOJOMODE, SURYOKETA, TANKAKETA)
                    dtKK.Rows(i)("KINGAKU") = Kingaku
                    dtKK.Rows(i)("HOJOKINGAKU") = viewKingaku
                    dtRet.ImportRow(dtKK.Rows(i))
                Next

            End If

        Catch ex As Exception
            ' On error, dtRet is still returned with whatever rows were imported before the
            ' failure.
            PTS.SaveLog(ex.ToString)
            PTS.ShowMsg(PTSClass.MsgType.FreeError, ex.Message, "", "", "")
        End Try
        Return dtRet
    End Function

    ''' <summary>
    ''' 出力項目指定番号変換
    ''' </summary>
    Public Function GetNo(ByVal IdxNo As Integer, ByVal KOUMOKUNO As Integer) As String
        
        Dim No As String = ""
        Dim RetHOJONO As String = "" '変換したNo
        ' The style comes from the cmbKKNo of the print dialog open on screen. Index 1 gives Roman
        ' numerals for level 1, index 2 circled numbers for level 2, and index 3 kanji numerals
        ' for level 1. Any other index or level gives the plain number.
        Select Case System.Windows.Forms.Application.OpenForms.OfType(Of frmPrtDialog)().Last().cmbKKNo.SelectedIndex
            Case 1
                If KOUMOKUNO = "1" Then '項目で判定。金額集計(大項目)はローマ数字
                    Select Case IdxNo
                        Case 1
                            No = "Ⅰ"
                        Case 2
                            No = "Ⅱ"
                        Case 3
                            No = "Ⅲ"
                        Case 4
                            No = "Ⅳ"
                        Case 5
                            No = "Ⅴ"
                        Case 6
                            No = "Ⅵ"
                        Case 7
                            No = "Ⅶ"
                        Case 8
                            No = "Ⅷ"
                        Case 9
                            No = "Ⅸ"
                        Case 10
                            No = "Ⅹ"
                        Case 11
                            No = "Ⅺ"
                        Case 12
                            No = "Ⅻ"

                        ' Numbers beyond the symbol range fall back to plain digits. With Roman
                        ' style, level 1 and IdxNo 13, the result is "13".
                        Case Else
                            No = IdxNo
                    End Select
                Else
                    No = IdxNo
                End If

            Case 2
                If KOUMOKUNO = "2" Then '項目で判定。金額集計(小項目)は丸付き数字
                    Select Case IdxNo
                        Case 1
                            No = "①"
                        Case 2
                            No = "②"
                        Case 3
                            No = "③"
                        Case 4
                            No = "④"
                        Case 5
                            No = "⑤"
                        Case 6
                            No = "⑥"
                        Case 7
                            No = "⑦"
                        Case 8
                            No = "⑧"
                        Case 9
                            No = "⑨"
                        Case 10
                            No = "⑩"
                        Case 11
                            No = "⑪"
                        Case 12
                            No = "⑫"
                        Case 13
                            No = "⑬"
                        Case 14
                            No = "⑭"
                        Case 15
                            No = "⑮"
                        Case 16
                            No = "⑯"
                        Case 17
                            No = "⑰"
                        Case 18
                            No = "⑱"
                        Case 19
                            No = "⑲"

                        Case Else
                            No = IdxNo
                    End Select
                Else
                    No = IdxNo
                End If


            Case 3
                If KOUMOKUNO = "1" Then '項目で判定。要素番号(大項目)は漢数字
                    Select Case IdxNo
                        Case 1
                            No = "一"
                        Case 2
                            No = "二"
                        Case 3
                            No = "三"
                        Case 4
                            No = "四"
                        Case 5
                            No = "五"
                        Case 6
                            No = "六"
                        Case 7
                            No = "七"
                        Case 8
                            No = "八"
                        Case 9
                            No = "九"
                        Case 10
                            No = "十"
                        Case Else
                            No = IdxNo
                    End Select
                Else
                    No = IdxNo
                End If

            Case Else
                No = IdxNo
        End Select
        Return No

    End Function

    Public Function GetShosaiDT(ByVal dtShosai As DataTable, _
                                ByVal ShukeiMode As _ShuKeiMode, _
                                ByRef HOJODT As DataTable) As DataTable
        Dim _Row() As DataRow = Nothing
        Dim _ctlKID As String = ""
        Dim _dtRet As New DataTable
        '補助項目データをクリア
        HOJODT.Clear()

        ' A missing detail table returns Nothing, not an empty table.
        If dtShosai Is Nothing Then
            Return Nothing
        End If
        '戻り値用データテーブルのクリア
        _dtRet.Clear()
        ' _dtRet is always new here and has no columns, so it always takes dtShosai's schema.
        If _dtRet.Columns.Count > 0 Then
        Else
            _dtRet = dtShosai.Clone
        End If
        If HOJODT.Columns.Count > 0 Then
        Else
            ' HOJODT keeps its existing columns. It is cloned from dtShosai only when it has none.
            HOJODT = dtShosai.Clone
        End If
        Select Case ShukeiMode
            Case _ShuKeiMode.NO  '内訳書１－１ =0
                ' Only main rows (HOJOMODE 'M') are returned, sorted by KID then VIEWNO.
                _Row = dtShosai.Select("HOJOMODE='M'", "KID,VIEWNO")
                For i As Integer = 0 To _Row.Length - 1
                    _dtRet.ImportRow(_Row(i))
                Next

            Case _ShuKeiMode.BETU  '内訳書１－２ ='1'
                '内訳データのみ
                _Row = dtShosai.Select("HOJOMODE='M'", "KID,VIEWNO")
                For i As Integer = 0 To _Row.Length - 1
                    _dtRet.ImportRow(_Row(i))
                Next

                ' For this mode, the auxiliary rows go to the ByRef HOJODT so the caller gets them
                ' separately from the main rows.
                _Row = dtShosai.Select("HOJOMODE<>'M'", "KID,VIEWNO")
                For i As Integer = 0 To _Row.Length - 1
                    HOJODT.ImportRow(_Row(i))
                Next

            Case _ShuKeiMode.MEISAI
                _Row = dtShosai.Select("", "KID,VIEWNO")
                For i As Integer = 0 To _Row.Length - 1
                    _dtRet.ImportRow(_Row(i))
                Next

            ' This mode returns the empty clone with no rows.
            Case _ShuKeiMode.SHUKEI

            Case _ShuKeiMode.LAST
                Dim OldCtlKID As String = ""
                Dim CtlKID As String
                Dim NAMAE As String
                Dim KINGAKU As String
                Dim Rows() As DataRow
                _Row = dtShosai.Select("HOJOMODE='M'", "KID,VIEWNO")

                ' Main rows are sorted by KID, so comparing with the previous KID processes each
                ' KID's auxiliary rows once, after the first main row of that KID.
                For i As Integer = 0 To _Row.Length - 1
                    _dtRet.ImportRow(_Row(i))
                    CtlKID = _Row(i)("KID").ToString()
                    Dim j As Integer = 0
                    If OldCtlKID <> CtlKID Then
                        Rows = dtShosai.Select("HOJOMODE<>'M' AND KID='" & CtlKID & "'", "KID,VIEWNO,AUTONO")
                        For j = 0 To Rows.Length - 1
                            NAMAE = Rows(j)("NAMAE").ToString()
                            KINGAKU = Rows(j)("VIEWKINGAKU").ToString()

                            ' Auxiliary rows with the same NAMAE within a KID are merged. The
                            ' first is imported as is. Each later one adds its VIEWKINGAKU into
                            ' it, and the row becomes a lump sum: quantity 1.0 and unit 式. For
                            ' example, amounts 100 and 250 become one row with VIEWKINGAKU 350 and
                            ' VIEWTANKA 350. Quotes in the name are doubled for the Select filter.
                            Dim rows2() As DataRow = _dtRet.Select("NAMAE='" & NAMAE.Replace("'", "''") & "' AND HOJOMODE<>'M' AND KID='" & CtlKID & "'")
                            If rows2.Length > 0 Then
                                rows2(0).BeginEdit()
                                ' Both amounts go through CDec, so an empty or non-numeric
                                ' VIEWKINGAKU throws here.
                                rows2(0)("VIEWKINGAKU") = CDec(rows2(0)("VIEWKINGAKU").ToString()) + CDec(KINGAKU)
                                rows2(0)("VIEWTANKA") = rows2(0)("VIEWKINGAKU").ToString()
                                rows2(0)("SURYO") = "1.0"
                                rows2(0)("TANI") = "式"
                                rows2(0).EndEdit()
                            Else
                                _dtRet.ImportRow(Rows(j))
                            End If

                        Next
                        OldCtlKID = CtlKID
                    End If
                Next

        End Select

        Return _dtRet

    End Function

    ''' <summary>
    ''' 従業員単価を得る
    ''' </summary>
    ''' <param name="SHAINID">従業員ID</param>
    Public Function GetRoumuTanka(ByVal SHAINID As String, ByVal dtSHAIN As DataTable) As Decimal
        Dim retDT As DataRow()
        Dim ValueROUMU As String = ""
        Dim Where1 As String = ""
        Where1 = "IID='" & SHAINID & "'"
        retDT = dtSHAIN.Select(Where1)

        If retDT.Length > 0 Then
            ValueROUMU = retDT(0)("ROUMU").ToString()
        End If
        ' An employee with no row, or with an empty ROUMU, falls back to the TANKA of the
        ' lowest-IID row in _dtRoumu.
        If ValueROUMU = "" Then
            retDT = _dtRoumu.Select("", "IID")
            ValueROUMU = retDT(0)("TANKA").ToString()

        End If
        ' A non-numeric rate, including the fallback value, yields 0 rather than an error.
        If IsNumeric(ValueROUMU) Then
            Return CDec(ValueROUMU)
        Else
            Return 0
        End If
    End Function
End Module
