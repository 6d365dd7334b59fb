' Builds and saves estimate line items. pubGroupBunrui turns the selected main work-item rows into
' a display table with recomputed sales and cost figures. It then rolls those rows up into
' subtotal tables by major code and by class, returned through ByRef parameters; group names come
' from the module-level _dtBUNRUI table. DelMainData and SetMainData write to a per-case table
' whose name is built from the case ID and branch, which IsTableKey checks first, and SetMainData
' quotes each value through EscSqlText. Both pass the statement to QueryDTData and return its
' error text.
Partial Friend Module pubModule

    ''' <summary>工事項目名をグループ化する。見積り登録数で集約し、さらに原価率、売値率で間接費まで集約する
    ''' 但し、原価率は最後の階層（項目名毎）で集約し、売値率は価格表データが無い時は、工事項目で集約する（物品把握時）
    ''' </summary>
    ''' <param name="drMain">集約するメイン工事項目行</param>
    ''' <param name="M_Total">↓で算出する、メインの工事項目名称単位での"計”</param>
    ''' <param name="G_Total">↓で算出する、集約後の原価金額の再計算合計</param>
    ''' <param name="U_Total">↓で算出する、集約後の売値金額の再計算合計</param>
    Public Function pubGroupBunrui(ByVal drMain() As System.Data.DataRow, ByVal dtKK As DataTable, _
                                   ByRef M_Total As String, ByRef G_Total As String, ByRef U_Total As String, _
                                   ByRef H_Total As String, _
                                   ByRef sBUNRUI As DataTable, _
                                   ByRef Bunrui As DataTable) As DataTable
        ' Display columns of the returned group table, in order. The array has 100 slots and is
        ' trimmed to the filled count inside the Try.
        Dim wColData(99) As ColData, ColCnt As Integer = 0
        wColData(ColCnt).setProperty("KID", "工事項目名称", 80, ColData.TYPES.str, True, True, False)
        ColCnt += 1
        wColData(ColCnt).setProperty("ZID", "ﾏｽﾀID", 50, ColData.TYPES.str, True, True, False)
        ColCnt += 1
        wColData(ColCnt).setProperty("NAMAE", "名称", 180, ColData.TYPES.str, True, True, False)
        ColCnt += 1
        wColData(ColCnt).setProperty("KIKAKU", "規格", 150, ColData.TYPES.str, True, True, False)
        ColCnt += 1
        wColData(ColCnt).setProperty("SURYO", "数量", 60, ColData.TYPES.strRight, True, True, False)
        ColCnt += 1
        wColData(ColCnt).setProperty("SURYOR", "数量割増", 40, ColData.TYPES.strRight, False, True, False)
        ColCnt += 1
        wColData(ColCnt).setProperty("SSURYO", "見積数量", 60, ColData.TYPES.strRight, True, True, False)
        ColCnt += 1
        wColData(ColCnt).setProperty("TANI", "単位", 40, ColData.TYPES.str, True, True, False)
        ColCnt += 1
        wColData(ColCnt).setProperty("TANKA", "見積り単価", 60, ColData.TYPES.strRight, True, True, False)
        ColCnt += 1
        wColData(ColCnt).setProperty("KINGAKU", "金額", 60, ColData.TYPES.strRight, True, True, False)
        ColCnt += 1
        wColData(ColCnt).setProperty("URINER", "売値率", 60, ColData.TYPES.strRight, False, True, False)
        ColCnt += 1
        wColData(ColCnt).setProperty("URINE", "売値単価", 60, ColData.TYPES.strRight, True, True, False)
        ColCnt += 1
        wColData(ColCnt).setProperty("URINEKINGAKU", "売値金額", 60, ColData.TYPES.strRight, True, True, False)
        ColCnt += 1
        wColData(ColCnt).setProperty("GENKAR", "原価率", 60, ColData.TYPES.strRight, False, True, False)
        ColCnt += 1
        wColData(ColCnt).setProperty("GENKA", "原価単価", 60, ColData.TYPES.strRight, True, True, False)
        ColCnt += 1
        wColData(ColCnt).setProperty("GENKAKINGAKU", "原価金額", 60, ColData.TYPES.strRight, True, True, False)
        ColCnt += 1
        wColData(ColCnt).setProperty("ROOTNO", "大分類ｺｰﾄﾞ", 60, ColData.TYPES.str, True, True, False)
        ColCnt += 1
        wColData(ColCnt).setProperty("BUNRUICD", "分類ｺｰﾄﾞ", 60, ColData.TYPES.str, True, True, False)
        ColCnt += 1
        wColData(ColCnt).setProperty("AUTONO", "ｼｽﾃﾑID", 60, ColData.TYPES.str, True, True, False)
        ColCnt += 1
        wColData(ColCnt).setProperty("CHG", "CHG", 60, ColData.TYPES.str, True, True, False)
        ColCnt += 1

        ' One column layout serves both subtotal tables, so dtSub and dtBunrui always share the
        ' same columns.
        Dim ColData2(99) As ColData, ColCnt2 As Integer = 0
        ColData2(ColCnt2).setProperty("ROOTNO", "大分類ｺｰﾄﾞ", 60, ColData.TYPES.str, False, True, False)
        ColCnt2 += 1
        ColData2(ColCnt2).setProperty("BUNRUICD", "分類ｺｰﾄﾞ", 60, ColData.TYPES.str, False, True, False)
        ColCnt2 += 1
        ColData2(ColCnt2).setProperty("NAMAE", "名称", 120, ColData.TYPES.str, False, True, False)
        ColCnt2 += 1
        ColData2(ColCnt2).setProperty("KINGAKU", "見積り登録合計", 100, ColData.TYPES.strRight, False, True, False)
        ColCnt2 += 1
        ColData2(ColCnt2).setProperty("URINEKINGAKU", "売り値合計", 100, ColData.TYPES.strRight, False, True, False)
        ColCnt2 += 1
        ColData2(ColCnt2).setProperty("GENKAKINGAKU", "原価合計", 100, ColData.TYPES.strRight, False, True, False)
        ColCnt2 += 1

        ' Running totals: d sums KINGAKU, dh sums the cost amounts (G_Kin) and du sums the sales
        ' amounts (U_Kin).
        Dim d As Decimal = 0, dg As Decimal = 0, du As Decimal = 0, dh As Decimal = 0
        Dim dtGroup As New DataTable
        Dim dtBunrui As New DataTable
        Dim dtSub As New DataTable
        Dim dtWork As DataTable
        Dim wColArray() As String, wHeadArray() As String
        Dim wColArray0() As String, wHeadArray0() As String
        Dim dr As DataRow
        Dim drK() As DataRow
        Dim i As Integer = 0
        Dim x As Decimal = 0, xG_Kin As Decimal = 0, xU_Kin As Decimal = 0
        Dim drB() As DataRow


        Try
            ' ReDim Preserve drops the unused trailing slots so that the loops below add only the
            ' defined columns. ColCnt ends one past the last filled index, hence the minus one.
            ReDim Preserve wColData(ColCnt - 1)
            ReDim Preserve ColData2(ColCnt2 - 1)

            ReDim wColArray(wColData.Length - 1)
            ReDim wHeadArray(wColData.Length - 1)

            ReDim wColArray0(ColData2.Length - 1)
            ReDim wHeadArray0(ColData2.Length - 1)

            Dim idx As Integer = 0
            For cnt As Integer = 0 To wColData.Length - 1
                ' Columns added by name only are string-typed, so every figure in dtGroup is
                ' stored as text and is checked with IsNumeric again before any arithmetic.
                dtGroup.Columns.Add(wColData(cnt).COLNAME)

                wColArray(idx) = wColData(cnt).GetColText
                wHeadArray(idx) = wColData(cnt).COLNAME
                idx += 1
            Next

            idx = 0
            For cnt As Integer = 0 To ColData2.Length - 1
                dtSub.Columns.Add(ColData2(cnt).COLNAME)
                dtBunrui.Columns.Add(ColData2(cnt).COLNAME)

                wColArray0(idx) = ColData2(cnt).GetColText
                wHeadArray0(idx) = ColData2(cnt).COLNAME
                idx += 1
            Next

            ' Builds one dtGroup row per main row. Rows whose ROOTNO is exactly "800" are skipped
            ' before any total is touched.
            For i = 0 To drMain.Length - 1
                Dim wKID As String = drMain(i).Item("KID").ToString
                Dim wKKID As String = ""

                Dim wBUNRUI As String = drMain(i).Item("BUNRUICD").ToString
                Dim ROOTNO As String = drMain(i).Item("ROOTNO").ToString
                Dim KOTEI As Boolean = False
                ' KOTEI is set only when both codes start with "90" or "99", for example BUNRUICD
                ' "9010" with ROOTNO "900". Such rows keep the estimate unit price as both sales
                ' and cost unit price. A code shorter than two characters makes Substring throw,
                ' which ends the loop in the Catch with the rows built so far.
                If (wBUNRUI.Substring(0, 2) = "90" Or wBUNRUI.Substring(0, 2) = "99") And _
                    (ROOTNO.Substring(0, 2) = "90" Or ROOTNO.Substring(0, 2) = "99") Then
                    KOTEI = True
                End If
                If ROOTNO = "800" Then
                    '----------------------------------
                    '諸経費は集約データに含めない
                    '----------------------------------
                    Continue For
                End If
                dr = dtGroup.NewRow
                ' The work-item label is "KID:NAMAE" from the first dtKK row whose IID matches.
                ' With no match the KID column is left empty.
                drK = dtKK.Select("IID='" & wKID & "'")
                If drK.Length > 0 Then
                    wKKID = wKID & ":" & drK(0).Item("NAMAE").ToString
                End If
                dr("CHG") = drMain(i).Item("CHG").ToString
                dr("KID") = wKKID
                dr("ZID") = drMain(i).Item("ZID").ToString
                dr("NAMAE") = drMain(i).Item("NAMAE").ToString
                dr("KIKAKU") = drMain(i).Item("KIKAKU").ToString
                dr("SURYO") = drMain(i).Item("SURYO").ToString
                dr("TANI") = drMain(i).Item("TANI").ToString
                dr("TANKA") = drMain(i).Item("VIEWTANKA").ToString          '見積り単価

                ' When both quantity and display unit price are numeric, the amount is recomputed
                ' from them. Otherwise the stored KINGAKU text is copied unchanged.
                If IsNumeric(dr("TANKA")) And IsNumeric(dr("SURYO")) Then
                    dr("KINGAKU") = PTS.CKanmaDEC(dr("SURYO"), dr("TANKA"), 4, 1)
                Else
                    dr("KINGAKU") = drMain(i).Item("KINGAKU").ToString          '見積り金額
                End If
                dr("BUNRUICD") = drMain(i).Item("BUNRUICD").ToString
                dr("ROOTNO") = drMain(i).Item("ROOTNO").ToString
                dr("AUTONO") = drMain(i).Item("AUTONO").ToString
                dr("URINER") = drMain(i).Item("URINER").ToString
                dr("GENKAR") = drMain(i).Item("GENKAR").ToString
                dr("SURYOR") = drMain(i).Item("SURYOR").ToString
                Dim Ssur As String = "0.0"      '見積数量
                ' Estimate quantity is quantity times the markup ratio, so SURYO "10" and SURYOR
                ' "1.1" give "11.0". If either value is not numeric, the plain quantity is used.
                If IsNumeric(dr("SURYO").ToString) And IsNumeric(dr("SURYOR").ToString) Then
                    Ssur = CStr(CDec(dr("SURYO").ToString) * CDec(dr("SURYOR").ToString))
                Else : Ssur = dr("SURYO").ToString
                End If
                dr("SSURYO") = Ssur

                ' Each sales and cost figure starts as the unrated estimate value, so a missing
                ' rate or a KOTEI row leaves unit price and amount equal to the estimate ones.
                Dim U_Tanka As String = dr("TANKA").ToString            '売値単価
                Dim G_Tanka As String = dr("TANKA").ToString            '原価単価
                Dim U_Kin As String = dr("KINGAKU").ToString            '売値金額
                Dim G_Kin = dr("KINGAKU").ToString                      '原価金額
                Dim Y_Kin As String = "0"

                If IsNumeric(dr("URINER").ToString) And IsNumeric(dr("TANKA").ToString) And KOTEI = False Then
                    '------------------------------------------------
                    '　売値単価　＝　見積り単価　＊　売値率　
                    '------------------------------------------------
                    U_Tanka = PTS.CKanmaDEC(dr("TANKA").ToString, dr("URINER").ToString, 4, 1)
                End If
                dr("URINE") = U_Tanka                                   '売値単価
                ' The sales amount uses the marked-up estimate quantity Ssur, while the cost
                ' amount further down uses the raw SURYO. With a markup other than 1, the two are
                ' based on different quantities.
                If IsNumeric(U_Tanka) And IsNumeric(Ssur) Then
                    '------------------------------------------------
                    '　売値金額　＝　売値単価　＊　見積数量　
                    '------------------------------------------------
                    U_Kin = PTS.CKanmaDEC(U_Tanka, Ssur, 4, 1)
                End If
                dr("URINEKINGAKU") = U_Kin                              '売値金額
                If IsNumeric(dr("GENKAR").ToString) And IsNumeric(dr("TANKA").ToString) And KOTEI = False Then
                    '------------------------------------------------
                    '　原価単価　＝　見積り単価　＊　原価率　
                    '------------------------------------------------
                    G_Tanka = PTS.CKanmaDEC(dr("TANKA").ToString, dr("GENKAR").ToString, 4, 1)
                End If
                dr("GENKA") = G_Tanka                                   '原価単価
                If IsNumeric(G_Tanka) And IsNumeric(dr("SURYO").ToString) Then
                    '------------------------------------------------
                    '　原価金額　＝　原価単価　＊　計上数量　
                    '------------------------------------------------
                    G_Kin = PTS.CKanmaDEC(G_Tanka, dr("SURYO").ToString, 4, 1)
                End If
                dr("GENKAKINGAKU") = G_Kin                              '原価金額
                dtGroup.Rows.Add(dr)

                ' Non-numeric texts are skipped rather than counted as zero, so a blank amount
                ' does not stop the totals.
                If IsNumeric(dr("KINGAKU").ToString) Then d += CDec(dr("KINGAKU").ToString)      '見積り金額
                If IsNumeric(G_Kin) Then dh += CDec(G_Kin)                                      '原価金額
                If IsNumeric(U_Kin) Then du += CDec(U_Kin)                                      '売値金額
                If IsNumeric(Y_Kin) Then dg += CDec(Y_Kin)
            Next

            '工事項目毎の合計
            If M_Total IsNot Nothing Then M_Total = d.ToString("#,##0")
            ' Each total is written only when the caller passed a non-Nothing string. It is
            ' formatted with group separators and no decimals, so 1234567.4 becomes "1,234,567".
            ' U_Total receives du and G_Total receives dh.
            If U_Total IsNot Nothing Then U_Total = du.ToString("#,##0")
            If G_Total IsNot Nothing Then G_Total = dh.ToString("#,##0")

            ' BunruiCD lives outside the loops and is set in each pass: the major code in the
            ' major pass and the class code in the minor pass, for naming.
            Dim BunruiCD As String = "", BunruiNM As String = ""

            ' Rolls each dtGroup row into two subtotal tables. Pass 0 is keyed by ROOTNO into
            ' dtBunrui and pass 1 by ROOTNO plus BUNRUICD into dtSub. A key seen before adds to
            ' its existing row; otherwise a new row is appended.
            For j As Integer = 0 To dtGroup.Rows.Count - 1

                ' Read once per group row, so both passes add the same three amounts.
                Dim strK As String = dtGroup.Rows(j).Item("KINGAKU").ToString
                Dim strU As String = dtGroup.Rows(j).Item("URINEKINGAKU").ToString
                Dim strG As String = dtGroup.Rows(j).Item("GENKAKINGAKU").ToString
                For kk As Integer = 0 To 1          '0=大分類集約、1=小分類集約
                    Dim strWJ As String = ""
                    Dim strWB As String = ""
                    ' Reset on every pass so that totals read from an existing row in the previous
                    ' pass never leak into a new key.
                    x = 0
                    xG_Kin = 0
                    xU_Kin = 0
                    Dim W_key As String = ""
                    Dim W_key2 As String = ""
                    Dim strNM As String = ""
                    dtWork = New DataTable

                    strWJ = dtGroup.Rows(j).Item("ROOTNO").ToString
                    strWB = dtGroup.Rows(j).Item("BUNRUICD").ToString

                    Select Case kk
                        Case 0      '大分類
                            '----------------------------
                            '分類CD Key作成
                            W_key = "ROOTNO='" & strWJ & "'"
                            '----------------------------
                            W_key2 = "ROOTNO='" & strWJ & "'"
                            ' dtWork refers to dtBunrui itself, so rows added or changed through
                            ' dtWork land in the subtotal table.
                            dtWork = dtBunrui
                            strNM = "OYANAME"
                            BunruiCD = strWJ

                        Case 1      '小分類
                            '----------------------------
                            '分類CD Key作成
                            W_key = "OYAID='" & strWJ & "' AND BUNRUICD='" & strWB & "'"
                            '----------------------------
                            W_key2 = "ROOTNO='" & strWJ & "' AND BUNRUICD='" & strWB & "'"
                            dtWork = dtSub
                            strNM = "NAMAE"
                            BunruiCD = strWB
                    End Select
                    ' The group name comes from _dtBUNRUI. Pass 0 takes OYANAME from the first row
                    ' with a matching ROOTNO; pass 1 takes NAMAE from the first row matching OYAID
                    ' and BUNRUICD.
                    Dim drBC As DataRow() = _dtBUNRUI.Select(W_key)         '分類CDM 名称で展開
                    If drBC.Length > 0 Then
                        strNM = drBC(0).Item(strNM).ToString
                    Else
                        ' With no match, the name falls back to a fixed list keyed by BunruiCD,
                        ' which is ROOTNO in pass 0 and BUNRUICD in pass 1. Any other code is
                        ' shown as the code itself.
                        Select Case BunruiCD
                            Case "8000" : strNM = "労務費"
                            Case "9000" : strNM = "消耗品雑材料"
                            Case "9010" : strNM = "交通運搬費"
                            Case "9020" : strNM = "現場雑費"
                            Case "9030" : strNM = "一般管理費"
                            Case "9900" : strNM = "共通仮設費"
                            Case "9910" : strNM = "現場経費"
                            Case "9920" : strNM = "一般管理費"
                            Case "9930" : strNM = "諸経費"
                            Case Else : strNM = BunruiCD        '2010/04/07 else 大分類CDが表示されていなかった対応
                        End Select
                    End If
                    ' Finds the existing subtotal row for this key. Its stored totals are parsed
                    ' with CDec, which throws on non-numeric text and lands in the Catch. xG_Kin
                    ' carries KINGAKU, x carries GENKAKINGAKU and xU_Kin carries URINEKINGAKU.
                    drB = dtWork.Select(W_key2)                             '分類CDB
                    If drB.Length > 0 Then
                        dr = drB(0)
                        xG_Kin = CDec(drB(0).Item("KINGAKU").ToString)
                        x = CDec(drB(0).Item("GENKAKINGAKU").ToString)
                        xU_Kin = CDec(drB(0).Item("URINEKINGAKU").ToString)
                    Else
                        dr = dtWork.NewRow
                    End If
                    ' On an existing row these lines overwrite the codes and name with the current
                    ' group row's values. In pass 0, BUNRUICD therefore holds the class code of
                    ' the last row merged under that ROOTNO.
                    dr("ROOTNO") = strWJ
                    dr("BUNRUICD") = strWB
                    dr("NAMAE") = strNM
                    ' For example, a key already at KINGAKU 1000 that receives a row with KINGAKU
                    ' "500" is rewritten from 1500. A non-numeric amount leaves the previous sum.
                    If IsNumeric(strK) Then
                        dr("KINGAKU") = PTS.CKanmaDEC(xG_Kin + CDec(strK), "", 2, 1)
                    Else
                        dr("KINGAKU") = PTS.CKanmaDEC(xG_Kin, "", 2, 1)
                    End If
                    If IsNumeric(strU) Then
                        dr("URINEKINGAKU") = PTS.CKanmaDEC(xU_Kin + CDec(strU), "", 2, 1)
                    Else
                        dr("URINEKINGAKU") = PTS.CKanmaDEC(xU_Kin, "", 2, 1)
                    End If

                    If IsNumeric(strG) Then
                        dr("GENKAKINGAKU") = PTS.CKanmaDEC(x + CDec(strG), "", 2, 1)
                    Else
                        dr("GENKAKINGAKU") = PTS.CKanmaDEC(x, "", 2, 1)
                    End If
                    If drB.Length > 0 Then
                        '存在する時は、行を追加しない。
                    Else
                        dtWork.Rows.Add(dr)
                    End If
                Next
            Next

        Catch ex As Exception
            ' Any exception inside the loops is shown and logged instead of thrown, so the caller
            ' still receives the partly filled tables.
            PTS.ShowMsg(5, ex.Message, "見積りデータ取得エラー", "", "")
            PTS.SaveLog(ex.ToString)
        End Try

        ' Assigned after the Try so that the ByRef outputs are set even after an error. Copy gives
        ' the caller separate tables with both structure and rows.
        sBUNRUI = dtSub.Copy
        Bunrui = dtBunrui.Copy

        Return dtGroup
    End Function

    ''' <summary>抽出された見積り工事項目データを論理削除する。AUTONOで行を特定する。</summary>
    ''' <param name="KENMEIID">案件ID</param>
    ''' <param name="KENMEIEDA">案件枝番</param>
    ''' <param name="AUTONO">↑で取得した1行のAUTONO</param>
    ''' <returns>String：SQLから取得したエラーテキスト</returns>
    Public Function DelMainData(ByVal KENMEIID As String, ByVal KENMEIEDA As String, ByVal AUTONO As String) As String
        Dim MsgTxt As String = "", SQLCODE As String = ""
        Dim errMsg As String = ""
        Dim dtMAIN As New DataTable
        Dim wAutoNo As Long

        ' Case ID and branch are concatenated into the table name, so they are limited to letters,
        ' digits and underscore before any SQL is built.
        If Not IsTableKey(KENMEIID) OrElse Not IsTableKey(KENMEIEDA) Then
            Return "案件IDまたは案件枝番に使用できない文字が含まれています"
        End If
        ' AUTONO must parse as a Long after trimming. The parsed value, not the raw text, goes
        ' into the WHERE clause.
        If AUTONO Is Nothing OrElse Not Long.TryParse(AUTONO.Trim, wAutoNo) Then
            Return "AUTONOが数値ではありません"
        End If

        ' Sets DELMARK to '1' on the row matching AUTONO; the row itself stays in the table.
        SQLCODE = "UPDATE"
        SQLCODE &= " MITU_" & KENMEIID & "-" & KENMEIEDA
        SQLCODE &= " (DELMARK) VALUES ('1')"

        SQLCODE &= " WHERE AUTONO=" & wAutoNo.ToString

        ' The returned DataTable is discarded; only the error text that QueryDTData writes into
        ' errMsg is returned.
        dtMAIN = QueryDTData(SQLCODE, errMsg)
        MsgTxt = errMsg
        Return MsgTxt
    End Function

    ''' <summary>
    ''' ●見積りの1行（工事項目データ）を更新する　
    ''' </summary>
    Public Function SetMainData(ByVal MD As MainData, ByVal AUTONO As String) As String
        Dim MsgTxt As String = "", SQLCODE As String = ""
        Dim errMsg As String = ""
        Dim dtMAIN As New DataTable
        Dim oFlg As Boolean = False
        Dim indate As String = MD.INDATE

        If Not IsTableKey(MD.KENMEIID) OrElse Not IsTableKey(MD.KENMEIEDA) Then
            Return "案件IDまたは案件枝番に使用できない文字が含まれています"
        End If

        ' A non-empty AUTONO above zero selects an UPDATE of that row; anything else selects
        ' INSERT. Nothing compares equal to "" in VB, so it also inserts. CInt throws on
        ' non-numeric text, and this function does not catch it.
        If AUTONO <> "" AndAlso CInt(AUTONO) > 0 Then
            oFlg = True
            SQLCODE = "UPDATE"
        Else : SQLCODE = "INSERT"
        End If

        ' Uses the same per-case table naming as DelMainData, built from the validated ID and
        ' branch.
        SQLCODE &= " MITU_" & MD.KENMEIID & "-" & MD.KENMEIEDA & " ("

        ' The column list and the value list below must stay in the same order, so a new column
        ' needs its value added at the same position.
        SQLCODE &= "KID,ROOTNO,BUNRUICD,ZID,NAMAE,KIKAKU,SURYO,TANI,TANKA,KINGAKU,VIEWNO,BIKOU"
        SQLCODE &= ",HOJOMODE,TMPNO,RITSU,VIEWTANKA,VIEWKINGAKU"
        SQLCODE &= ",GENKA,GENKAR,URINE,URINER,SSURYO,SURYOR,PLUSTANKA,SHAIN,DELMARK,YOBI1,YOBI2"
        SQLCODE &= ",RO,BU,HO,H1,H2,H3,ROWNO"
        SQLCODE &= ",INDATE,UDATE"
        SQLCODE &= ") VALUES ("

        ' Every value is quoted and passed through EscSqlText. A Nothing field becomes '' because
        ' VB concatenation treats Nothing as an empty string.
        SQLCODE &= "'" & EscSqlText(MD.KID) & "',"
        SQLCODE &= "'" & EscSqlText(MD.ROOTNO) & "',"
        SQLCODE &= "'" & EscSqlText(MD.BUNRUICD) & "',"
        SQLCODE &= "'" & EscSqlText(MD.ZID) & "',"
        SQLCODE &= "'" & EscSqlText(MD.NAMAE) & "',"
        SQLCODE &= "'" & EscSqlText(MD.KIKAKU) & "',"
        SQLCODE &= "'" & EscSqlText(MD.SURYO) & "',"
        SQLCODE &= "'" & EscSqlText(MD.TANI) & "',"
        SQLCODE &= "'" & EscSqlText(MD.TANKA) & "',"
        SQLCODE &= "'" & EscSqlText(MD.KINGAKU) & "',"
        SQLCODE &= "'" & EscSqlText(MD.VIEWNO) & "',"
        SQLCODE &= "'" & EscSqlText(MD.BIKOU) & "',"
        SQLCODE &= "'" & EscSqlText(MD.HOJOMODE) & "',"
        SQLCODE &= "'" & EscSqlText(MD.TMPNO) & "',"
        SQLCODE &= "'" & EscSqlText(MD.RITSU) & "',"
        SQLCODE &= "'" & EscSqlText(MD.VIEWTANKA) & "',"
        SQLCODE &= "'" & EscSqlText(MD.VIEWKINGAKU) & "',"

        SQLCODE &= "'" & EscSqlText(MD.GENKA) & "','" & EscSqlText(MD.GENKAR) & "','" & EscSqlText(MD.URINE) & "','" & EscSqlText(MD.URINER) & "','" & EscSqlText(MD.SSURYO) & "','" & EscSqlText(MD.SURYOR) & "',"

        SQLCODE &= "'" & EscSqlText(MD.PLUSTANKA) & "','" & EscSqlText(MD.SHAIN) & "',"
        SQLCODE &= "'" & EscSqlText(MD.DELMARK) & "','" & EscSqlText(MD.YOBI1) & "','" & EscSqlText(MD.YOBI2) & "',"

        SQLCODE &= "'" & EscSqlText(MD.RO) & "',"
        SQLCODE &= "'" & EscSqlText(MD.BU) & "',"
        SQLCODE &= "'" & EscSqlText(MD.HO) & "',"
        SQLCODE &= "'" & EscSqlText(MD.H1) & "',"
        SQLCODE &= "'" & EscSqlText(MD.H2) & "',"
        SQLCODE &= "'" & EscSqlText(MD.H3) & "',"
        SQLCODE &= "'" & EscSqlText(MD.ROWNO) & "'"

        ' INDATE comes from MD on both paths. UDATE gets the current time as text on update and an
        ' empty string on insert.
        If oFlg = True Then
            SQLCODE &= ",'" & EscSqlText(indate) & "','" & Now.ToString & "')"
            SQLCODE &= " WHERE AUTONO=" & CInt(AUTONO).ToString
        Else
            SQLCODE &= ",'" & EscSqlText(indate) & "','')"
        End If

        ' Only the error text from QueryDTData is returned; the DataTable result is not used.
        dtMAIN = QueryDTData(SQLCODE, errMsg)
        MsgTxt = errMsg

        Return MsgTxt
    End Function

    ''' <summary>
    ''' Doubles each single quote so the value stays inside its quoted SQL literal, so "a'b" becomes
    ''' "a''b". Nothing is returned as it is.
    ''' </summary>
    Private Function EscSqlText(ByVal value As String) As String
        If value Is Nothing Then Return value
        Return value.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Allows only characters for which Char.IsLetterOrDigit is true, which includes non-ASCII
    ''' letters, plus underscore. A Nothing value returns True.
    ''' </summary>
    Friend Function IsTableKey(ByVal value As String) As Boolean
        If value Is Nothing Then Return True
        For Each c As Char In value
            If Not (Char.IsLetterOrDigit(c) OrElse c = "_"c) Then Return False
        Next
        Return True
    End Function

End Module
