' Splits auxiliary-condition rows of the shared table _dtHOJO into three working tables by MODES
' ("B", "F", everything else), prices entries from _dtRoumu and _dtMASTER, restores saved
' selections from a main table, and binds those tables to list views and grids. _dtHOJO, _dtRoumu,
' _dtMASTER and _dtSHAIN are module-level state shared by every routine here. Bind_HOJO_DT creates
' or clears the three tables and fills them. Get_HOJOfromMITUMORI then expects those tables to
' already carry CHK and the other columns it writes. It appends rows taken from the main table.
' The SetDG_* routines copy the non-deleted rows of one table into a fresh clone, renumber ROWNO
' from 1 and hand the result to PTS.GridBind.
Option Explicit On
Imports ValreRen

Partial Module pubModule

    '↓↓↓↓↓↓------------------------------------------------2012/01/11(水)

    Public Function Bind_HOJO_DT( _
                                ByVal HANI As String, _
                                ByVal ZID As String, _
                                ByVal BUNRUICD As String, _
                                ByVal ROOTNO As String, _
                                ByRef dtB As DataTable, _
                                ByRef dtT As DataTable, _
                                ByRef dtF As DataTable _
                            ) As Boolean

        '補助条件の対象のデータを領域ごとに切り分け

        Dim dr() As DataRow
        Dim MODES As String
        Dim i As Integer
        Dim WC As String = ""

        'TOPLEVEL
        '-----------------------
        If HANI <> "" Then
            ' Each HANI value picks one match key: "0" needs no key, "1" compares ROOTNO, "2"
            ' compares BUNRUICD, and "3" compares OYAID with the ZID argument.
            Select Case HANI
                Case "0"
                    WC = "HANI='0'"
                Case "1"
                    WC = "ROOTNO='" & ROOTNO & "' AND HANI='1'"
                Case "2"
                    WC = "BUNRUICD='" & BUNRUICD & "' AND HANI='2'"
                Case "3"
                    WC = "OYAID='" & ZID & "' AND HANI='3'"
            End Select
        Else
            ' An empty HANI ORs all four scopes together. For example, ROOTNO "100", BUNRUICD "A1"
            ' and ZID "55" give "HANI='0' OR (ROOTNO='100' AND HANI='1') OR (BUNRUICD='A1' AND
            ' HANI='2') OR (OYAID='55' AND HANI='3')".
            WC = "HANI='0'"
            WC += " OR (ROOTNO='" & ROOTNO & "' AND HANI='1')"
            WC += " OR (BUNRUICD='" & BUNRUICD & "' AND HANI='2')"
            WC += " OR (OYAID='" & ZID & "' AND HANI='3')"
        End If

        ''DRの抽出時の条件にMODEが必ず必要なのか？
        Call HojoCheck(WC)

        '▼▼▼-------------------------　変更　2012/02/27(月)
        '起動時補助条件テーブルをチェックして初期化する
        '-------------------------------
        If _dtHOJO.Columns.Count < 3 Then
            ' When _dtHOJO has fewer than 3 columns, the function returns False before touching
            ' the output tables, so the caller's tables keep their old rows.
            Return False
        End If
        ' A Nothing table stays Nothing. A table with fewer than 3 columns is replaced by an empty
        ' clone of _dtHOJO's schema, and the ByRef parameters hand that new instance back to the
        ' caller.
        If dtB Is Nothing Then
        ElseIf dtB.Columns.Count < 3 Then
            dtB = _dtHOJO.Clone()
        End If
        If dtT Is Nothing Then
        ElseIf dtT.Columns.Count < 3 Then
            dtT = _dtHOJO.Clone()
        End If
        If dtF Is Nothing Then
        ElseIf dtF.Columns.Count < 3 Then
            dtF = _dtHOJO.Clone()
        End If
        ' Rows are cleared so that repeated calls replace the previous contents instead of
        ' appending to them.
        If dtB Is Nothing Then
        Else
            dtB.Rows.Clear()
        End If

        If dtT Is Nothing Then
        Else
            dtT.Rows.Clear()
        End If

        If dtF Is Nothing Then
        Else
            dtF.Rows.Clear()
        End If

        'それぞれのモードにより　dtに移し変え
        '-------------------------------
        dr = _dtHOJO.Select("(" & WC & ") AND (DELMARK IS NULL OR DELMARK='')", "AUTONO")

        ' The filter above also drops rows whose DELMARK is set and orders the rest by AUTONO, so
        ' i is the position within that filtered, ordered list.
        For i = 0 To dr.Length - 1

            ' Any CHK other than "1", including empty, is normalised to "0". The write goes into
            ' the _dtHOJO row itself before ImportRow copies it.
            If dr(i)("CHK").ToString = "1" Then
            Else
                dr(i)("CHK") = "0"
            End If

            ' ROWNO is zero-based here; for example, the third selected row gets 2. The SetDG_*
            ' routines renumber from 1 when binding.
            dr(i)("ROWNO") = i

            MODES = dr(i)("MODES").ToString

            ' "B" rows go to dtB and "F" rows to dtF, and anything else goes to dtT. When dtB or
            ' dtF is Nothing, its rows fall back into dtT.
            Select Case MODES
                Case "B"
                    ' An empty TANKA on a "B" row is filled from GetRoumuTanka("000", _dtSHAIN),
                    ' and the value is written into _dtHOJO so it persists there.
                    If dr(i)("TANKA").ToString = "" Then
                        dr(i)("TANKA") = GetRoumuTanka("000", _dtSHAIN)
                    End If

                    If dtB Is Nothing Then
                        dtT.ImportRow(dr(i))
                    Else
                        dtB.ImportRow(dr(i))
                    End If

                Case "F"
                    If dtF Is Nothing Then
                        dtT.ImportRow(dr(i))
                    Else
                        ' The default VIEWNAME uses the 1-based position among all filtered rows,
                        ' not only "F" rows; for example, i = 4 gives "複合単価5".
                        If dr(i)("VIEWNAME").ToString = "" Then
                            dr(i)("VIEWNAME") = "複合単価" & (i + 1)
                        End If
                        dtF.ImportRow(dr(i))
                    End If
                Case Else
                    dtT.ImportRow(dr(i))

            End Select
        Next i

        ' True only means the filter ran; it is returned even when no rows matched.
        Return True

    End Function

    '補助工事の中でどれが計算対象のデータなのか？
    'CALIDが補助工事中のTABLEのIIDと一致しているものを調べる
    '-----------------------------------------------
    Public Function GET_HOJOTANKA(ByVal CALID As String, _
                                  ByVal MODES As String,
                                  Optional drMain As DataRow() = Nothing) As Decimal
        Dim dr() As DataRow
        Dim dtMaster As DataTable
        Dim NAME As String
        Dim KIKAKU As String
        Dim TANI As String
        Dim i As Integer
        Dim TANKA As String

        ' The result accumulates in the function-name variable. A MODES value other than "B", "T"
        ' or "X" returns 0.
        GET_HOJOTANKA = 0

        Select Case MODES
            Case "B"
                '見積時のデータがない場合の処理
                '----------------
                If Not drMain Is Nothing Then
                    ' When rows are supplied, the price is the labour total CAL_ROUMU_DR computes
                    ' from their "B" rows, and CALID is not used.
                    GET_HOJOTANKA = CAL_ROUMU_DR(drMain)
                Else
                    ' Without rows, the price is the TANKA of the first _dtRoumu row whose IID
                    ' equals CALID. A missing row or a non-numeric TANKA leaves 0.
                    Dim ary() As DataRow = _dtRoumu.Select("IID='" & CALID & "'")
                    If ary.Length > 0 Then
                        If IsNumeric(ary(0)("TANKA").ToString) = True Then
                            GET_HOJOTANKA = CDec(ary(0)("TANKA").ToString)
                        End If
                    End If
                End If

            Case "T"
                '存在チェックcalが「５」にならない条件は使っているかどうか不明
                '------------------------------------------------------------
                '-----直接入力
                '-------------------------------------
                If _dtMASTER.Columns.Count > 0 Then
                    dr = _dtMASTER.Select("IID='" & CALID & "'")
                Else
                    dr = Nothing
                End If

                If dr Is Nothing OrElse dr.Length = 0 Then
                    dtMaster = New DataTable
                    ' On a miss, GetMasterDATA_ID is called, but only its row count is checked;
                    ' the second lookup reads _dtMASTER again, not the returned table.
                    dtMaster = GetMasterDATA_ID(CALID)
                    If dtMaster.Rows.Count > 0 Then
                        dr = _dtMASTER.Select("IID='" & CALID & "'")

                    End If
                End If

                If Not dr Is Nothing AndAlso dr.Length > 0 Then
                    NAME = dr(0)("NAMAE").ToString
                    KIKAKU = dr(0)("KIKAKU").ToString
                    TANI = dr(0)("TANI").ToString
                    TANKA = dr(0)("TANKA").ToString

                    ' A TANKA of "0" or empty means the price is built from child rows of _dtHOJO
                    ' whose OYAID equals CALID. Each child is priced recursively with its own
                    ' CALID and MODES, and the results are summed; for example, children priced
                    ' 1200 and 300 give 1500. The recursive calls pass no rows, so "B" children
                    ' use the _dtRoumu lookup.
                    If TANKA = "0" Or TANKA = "" Then
                        '補助工事から求める
                        Call HojoCheck("OYAID='" & CALID & "'")
                        Dim AR() As DataRow = _dtHOJO.Select("OYAID='" & CALID & "'")

                        For i = 0 To AR.Length - 1
                            GET_HOJOTANKA += GET_HOJOTANKA(AR(i)("CALID").ToString, AR(i)("MODES").ToString)
                        Next i
                    Else
                        ' A non-empty, non-numeric TANKA leaves the result at 0.
                        If IsNumeric(TANKA) = True Then
                            GET_HOJOTANKA = CDec(TANKA)
                        End If
                    End If
                Else
                    GET_HOJOTANKA = 0
                End If

            Case "X"
                '対象マスターの補助工事より求める

                '呼び出し元で　階層構造をつくる処理が入っている


                Call HojoCheck("OYAID='" & CALID & "'")
                ' "X" skips the master lookup entirely and always sums the recursively priced
                ' children. HojoCheck is called with the same OYAID filter just before the Select.
                Dim AR() As DataRow = _dtHOJO.Select("OYAID='" & CALID & "'")
                For i = 0 To AR.Length - 1
                    GET_HOJOTANKA = GET_HOJOTANKA + GET_HOJOTANKA(AR(i)("CALID").ToString, AR(i)("MODES").ToString)
                Next i

        End Select

        Return GET_HOJOTANKA
    End Function
    '------------------------------------
    Sub setRoumuData(ByVal lstView As ListView, ByVal isRefresh As Boolean)
        ' isRefresh reloads _dtRoumu before filling the list; otherwise the list shows whatever
        ' _dtRoumu already holds. Columns are added in the order IID, BUNRUICD, NAMAE, TANKA, so
        ' the ListView's columns must follow that order.
        Dim i As Integer
        Dim strSQL As String
        Dim ERR As String

        If isRefresh = True Then
            _dtRoumu.Clear()
            strSQL = ""
            ERR = ""
            ' _Master_DB sits between SELECT and WHERE, so it has to supply the column list and
            ' the FROM clause. The same query appears in CAL_ROUMU_DR and SetDG_ROUMU.
            strSQL = "SELECT " & _Master_DB & " WHERE ROOTNO='900' ORDER BY IID"
            _dtRoumu = QueryDTData(strSQL, ERR)
        End If
        Try
            ' The reload above is outside the Try. Only errors while filling the list reach the
            ' ShowMsg and SaveLog handler.
            lstView.Items.Clear()

            For i = 0 To _dtRoumu.Rows.Count - 1
                Dim lstItem As ListViewItem = New ListViewItem()
                lstItem.Text = _dtRoumu.Rows(i)("IID").ToString
                lstItem.SubItems.Add(_dtRoumu.Rows(i)("BUNRUICD").ToString)
                lstItem.SubItems.Add(_dtRoumu.Rows(i)("NAMAE").ToString)
                lstItem.SubItems.Add(_dtRoumu.Rows(i)("TANKA").ToString)
                lstView.Items.Add(lstItem)
            Next

        Catch ex As Exception
            PTS.ShowMsg(ValreRen.PTSClass.MsgType.FreeError, ex.Message, "", "", "")
            PTS.SaveLog(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the selection state from saved rows in dtMain. It deselects every row of the three
    ''' tables, then appends a CHK "1" row for each non-deleted dtMain row whose ZID equals TmpNo,
    ''' in AUTONO order. The target tables must already have the columns written below, such as
    ''' after Bind_HOJO_DT.
    ''' </summary>
    Public Sub Get_HOJOfromMITUMORI( _
                                  ByVal dtMain As DataTable, _
                                  ByVal TmpNo As String, _
                                  ByRef dtROUMUHI As DataTable, _
                                  ByRef dtTuika As DataTable, _
                                  ByRef dtFUKUGO As DataTable)
        Dim dr() As DataRow
        Dim NEWdr As DataRow
        Dim MODES As String
        Dim NAMAE As String
        Dim KIKAKU As String
        Dim SETU2 As String
        Dim TNAME As String
        Dim SURYO As String
        Dim TANKA As String
        Dim TANI As String
        Dim WARIMASI As String
        Dim BIKOU As String

        Dim i As Integer

        'dtMainからホジョン条件を除き、dtHOJOにアサインする

        '®®®®®®®®®®®®®
        '
        '明細選択時に　マスターよりデータテーブルを抽出する
        '®®®®®®®®®®®®®

        '補助工事一覧　としてdtMainを更新する
        '
        '     dtMain・・・２０１２／１０／５時点では呼び出し元（見積）の摘要欄データを
        '                編集して表示しています
        '                修正の場合はどうなる？
        'マスターSELECTモードへデータをセットする
        '----------------------------------------

        '選択解除
        For i = 0 To dtROUMUHI.Rows.Count - 1
            ' Deselection happens before the TmpNo check, so even an empty TmpNo leaves all three
            ' tables with nothing checked.
            dtROUMUHI.Rows(i)("CHK") = "0"
        Next i

        For i = 0 To dtTuika.Rows.Count - 1
            dtTuika.Rows(i)("CHK") = "0"
        Next i

        For i = 0 To dtFUKUGO.Rows.Count - 1
            dtFUKUGO.Rows(i)("CHK") = "0"
        Next i

        If TmpNo = "" Then Exit Sub

        '親IDとdtMainの明細ID一致するものを抽出する
        '-------------------------------
        dr = dtMain.Select("ZID='" & TmpNo & "' AND (DELMARK IS NULL OR DELMARK='')", "AUTONO")

        'ターゲットとなるデータがある場合
        '-------------------------------
        For i = 0 To dr.Length - 1
            ' Saved columns map onto selection columns as HOJOMODE to MODES, BIKOU to CALID and
            ' RITSU to WARIMASI. CAL_ROUMU_DR reads HOJOMODE, BIKOU and RITSU under those same
            ' names.
            MODES = dr(i)("HOJOMODE").ToString
            BIKOU = dr(i)("BIKOU").ToString
            NAMAE = dr(i)("NAMAE").ToString 'CalNmMode
            KIKAKU = dr(i)("KIKAKU").ToString 'CalKkMode
            TNAME = ""
            SETU2 = ""
            TANI = dr(i)("TANI").ToString 'CalTiMode
            WARIMASI = dr(i)("RITSU").ToString
            SURYO = dr(i)("SURYO").ToString 'CalSrMode
            TANKA = dr(i)("TANKA").ToString 'CalTkMode

            Try
                Select Case MODES
                    ' "KK" and "HS" rows jump to the end of the loop body and are not copied into
                    ' any table.
                    Case "KK", "HS"
                        '代価表から展開
                        '----------------------
                        GoTo jump1
                    Case "B"
                        NEWdr = dtROUMUHI.NewRow
                    Case "F"
                        NEWdr = dtFUKUGO.NewRow
                    Case Else
                        NEWdr = dtTuika.NewRow
                End Select

                NEWdr("AUTONO") = dr(i)("AUTONO").ToString
                NEWdr("CHK") = "1"
                NEWdr("MODES") = MODES

                NEWdr("VIEWNAME") = NAMAE
                ' NAMAE fills both VIEWNAME and TNAME, so a restored row shows the same text in
                ' both columns.
                NEWdr("TNAME") = NAMAE

                NEWdr("KIKAKU") = KIKAKU
                NEWdr("SURYO") = SURYO
                NEWdr("TANKA") = TANKA
                NEWdr("WARIMASI") = WARIMASI
                NEWdr("TANI") = TANI

                NEWdr("CALID") = BIKOU
                ' ROWNO is offset by dtMain's full row count, deleted and non-matching rows
                ' included. For example, with 10 rows in dtMain the third match gets 12.
                NEWdr("ROWNO") = i + dtMain.Rows.Count

                ' This routing matches the NewRow choice above, so each new row is added to the
                ' same table that created it.
                Select Case MODES
                    Case "B"
                        dtROUMUHI.Rows.Add(NEWdr)
                    Case "F"
                        dtFUKUGO.Rows.Add(NEWdr)
                    Case "T"
                        dtTuika.Rows.Add(NEWdr)
                    Case Else
                        dtTuika.Rows.Add(NEWdr)
                End Select
            Catch ex As Exception
                ' A failure on one row is shown and logged, and the loop continues with the next
                ' row.
                PTS.ShowMsg(ValreRen.PTSClass.MsgType.FreeError, ex.Message, "", "", "")
                PTS.SaveLog(ex.ToString)
            End Try
jump1:
        Next i

    End Sub

    ''' <summary>
    ''' Totals labour amounts over rows whose HOJOMODE is "B" and ignores all others, so an empty
    ''' array returns 0. SURYO and RITSU are read through PTS.CKanmaDEC with the S3 and HALF
    ''' settings. The unit price is the TANKA of the _dtRoumu row whose IID equals the row's BIKOU.
    ''' Each row adds CKanmaDEC(SURYO, price) plus CKanmaDEC of that result with RITSU, so the rate
    ''' is applied on top of the base amount.
    ''' </summary>
    Public Function CAL_ROUMU_DR(ByVal dr() As DataRow) As Decimal
        Dim i As Integer
        Dim MODES As String
        Dim CALID As String
        Dim SURYO As Decimal
        Dim RITSU As Decimal
        Dim TANKA_H As Decimal
        Dim TANKA_M As Decimal
        Dim GOKEI As Decimal

        Dim dr1() As DataRow

        ' The value actually returned is GOKEI, which starts at Decimal zero.
        CAL_ROUMU_DR = 0

        '補助工事　の計算

        For i = 0 To dr.Length - 1

            MODES = dr(i)("HOJOMODE").ToString
            If MODES = "B" Then
                CALID = dr(i)("BIKOU").ToString
                SURYO = 0
                TANKA_H = 0
                RITSU = 0
                If IsNumeric(dr(i)("SURYO").ToString) = True Then
                    SURYO = PTS.CKanmaDEC(dr(i)("SURYO").ToString, "", PTSClass.MARUMEKETA.S3, PTSClass.MARUME.HALF)
                End If
                If IsNumeric(dr(i)("RITSU").ToString) = True Then
                    RITSU = PTS.CKanmaDEC(dr(i)("RITSU").ToString, "", PTSClass.MARUMEKETA.S3, PTSClass.MARUME.HALF)
                End If

                ' TANKA_H is reset to 0 just above, so this lookup runs for every "B" row.
                If TANKA_H = 0 Then
                    TANKA_M = 0
                    ' _dtRoumu is re-queried for every "B" row, but only when it already has more
                    ' than 3 columns; otherwise the existing rows are used.
                    If Not _dtRoumu Is Nothing AndAlso _dtRoumu.Columns.Count > 3 Then
                        _dtRoumu.Clear()
                        Dim strSQL As String = ""
                        Dim ERR As String = ""
                        strSQL = "SELECT " & _Master_DB & " WHERE ROOTNO='900' ORDER BY IID"
                        _dtRoumu = QueryDTData(strSQL, ERR)
                    End If

                    ' No match or a non-numeric TANKA leaves TANKA_M at 0, so that row contributes
                    ' nothing to the total.
                    If _dtRoumu.Rows.Count > 0 Then
                        dr1 = _dtRoumu.Select("IID='" & CALID & "'")
                        If dr1.Length > 0 Then

                            If IsNumeric(dr1(0)("TANKA").ToString) = True Then
                                TANKA_M = PTS.CKanmaDEC(dr1(0)("TANKA").ToString, "", PTSClass.MARUMEKETA.S3, PTSClass.MARUME.HALF)
                            End If
                        End If
                    End If
                    TANKA_H = TANKA_M

                End If

                '金額計算
                '数量X単価＝金額
                '-------------------------------------------
                GOKEI = GOKEI + (CDec(PTS.CKanmaDEC(SURYO, TANKA_H, PTSClass.MARUMEKETA.S3, PTSClass.MARUME.HALF)) _
                            + CDec(PTS.CKanmaDEC((PTS.CKanmaDEC(SURYO, TANKA_H, PTSClass.MARUMEKETA.S3, PTSClass.MARUME.HALF)), RITSU, PTSClass.MARUMEKETA.S3, PTSClass.MARUME.HALF)))
            End If
        Next i

        Return GOKEI

    End Function

    '複合単価　リストのセット
    '---------------------------------------------------

    Public Sub SetDG_FUKUGO( _
              ByVal DG As DataGridView, _
              ByVal MainDT As DataTable, _
              ByVal isSEL As Boolean, _
              ByVal isDEL As Boolean, _
              ByVal isCHK As Boolean)

        ' Columns are first staged in a 100-slot array, with iX counting the slots used. ReDim
        ' Preserve then trims it to exactly the defined columns, 7 here.
        Dim colD As ColData() = New ColData(99) {}   'データソース 
        Dim iX As Integer
        Dim DataList() As String
        Dim ColPro() As String
        Dim datI As Integer
        Dim isCol As Boolean
        Dim dt As DataTable
        Dim DR() As DataRow

        Try

            ' The order of these calls sets the grid's column order. DataList receives each
            ' column's header text and ColPro its column name, index for index.
            colD(iX).setProperty("CHK", "ﾁｪｯｸ", 50, ColData.TYPES.str, False, True, False) : iX += 1

            colD(iX).setProperty("TNAME", "登録名称", 110, ColData.TYPES.str, False, True, False) : iX += 1

            colD(iX).setProperty("SURYO", "付属品・数量割増率", 93, ColData.TYPES.strRight, False, True, False) : iX += 1

            colD(iX).setProperty("TANKA", "雑材率", 83, ColData.TYPES.strRight, False, True, False) : iX += 1

            colD(iX).setProperty("WARIMASI", "労務割増率", 70, ColData.TYPES.strRight, False, True, False) : iX += 1


            colD(iX).setProperty("ROWNO", "行番号", 70, ColData.TYPES.strRight, False, True, False) : iX += 1
            colD(iX).setProperty("AUTONO", "ｼｽﾃﾑID", 70, ColData.TYPES.strRight, False, True, False) : iX += 1

            ReDim Preserve colD(iX - 1)

            ReDim DataList(colD.Length - 1)
            ReDim ColPro(colD.Length - 1)

            datI = 0
            isCol = False

            ' A MainDT with fewer than 3 columns gets every grid column added by name, as string
            ' columns, so a blank table can still be bound.
            If MainDT.Columns.Count < 3 Then
                isCol = True
            End If

            For iX = 0 To colD.Length - 1
                DataList(datI) = colD(iX).GetColText
                ColPro(datI) = colD(iX).COLNAME
                datI += 1
                If isCol = True Then
                    MainDT.Columns.Add(colD(iX).COLNAME)
                End If
            Next iX

            ' dt receives an empty clone of MainDT's schema. Only rows without DELMARK are
            ' imported, and their ROWNO is renumbered from 1 in MainDT itself; for example, with
            ' the second of three rows deleted, the remaining two become 1 and 2.
            dt = New DataTable
            dt = MainDT.Clone


            If MainDT.Rows.Count = 0 Then
            Else
                DR = MainDT.Select("DELMARK IS NULL OR DELMARK=''")
                For iX = 0 To DR.Length - 1
                    DR(iX)("ROWNO") = iX + 1
                    dt.ImportRow(DR(iX))
                Next iX
            End If
            Call PTS.GridBind(dt, DG, DataList, isSEL, False, ColPro, isDEL, isCHK, True)

        Catch ex As Exception
            PTS.SaveLog(ex.ToString)
            PTS.ShowMsg(PTSClass.MsgType.FreeError, ex.ToString, "", "", "")
        End Try
    End Sub

    '追加単価　リストのセット
    '---------------------------------------------------

    Public Sub SetDG_TUIKA( _
                 ByVal DG As DataGridView, _
                 ByVal MainDT As DataTable, _
                 ByVal isSEL As Boolean, _
                 ByVal isDEL As Boolean, _
                 ByVal isCHK As Boolean)

        ' Uses the same staging, column-adding and import steps as SetDG_FUKUGO, with 14 columns
        ' instead of 7.
        Dim colD As ColData() = New ColData(99) {}   'データソース 
        Dim iX As Integer
        Dim DataList() As String
        Dim ColPro() As String
        Dim datI As Integer
        Dim isCol As Boolean
        Dim dt As DataTable
        Dim dr() As DataRow

        Try

            colD(iX).setProperty("CHK", "ﾁｪｯｸ", 50, ColData.TYPES.str, False, True, False) : iX += 1

            colD(iX).setProperty("MODES", "ｶﾃｺﾞﾘ", 70, ColData.TYPES.str, False, True, False) : iX += 1

            colD(iX).setProperty("TNAME", "登録名称", 130, ColData.TYPES.str, False, True, False) : iX += 1
            colD(iX).setProperty("VIEWNAME", "表示名称", 130, ColData.TYPES.str, False, True, False) : iX += 1


            colD(iX).setProperty("SURYO", "数量", 60, ColData.TYPES.strRight, False, True, False) : iX += 1
            colD(iX).setProperty("TANKA", "単価", 60, ColData.TYPES.strRight, False, True, False) : iX += 1
            colD(iX).setProperty("WARIMASI", "割増率", 70, ColData.TYPES.strRight, False, True, False) : iX += 1

            colD(iX).setProperty("KIKAKU", "規格", 130, ColData.TYPES.str, False, True, False) : iX += 1

            colD(iX).setProperty("SETU1", "説明文１", 150, ColData.TYPES.str, False, True, False) : iX += 1
            colD(iX).setProperty("SETU2", "説明文２", 150, ColData.TYPES.str, False, True, False) : iX += 1

            colD(iX).setProperty("TANI", "単位", 70, ColData.TYPES.str, False, True, False) : iX += 1

            colD(iX).setProperty("CALID", "計算対象ﾏｽﾀｰ", 130, ColData.TYPES.str, False, True, False) : iX += 1
            colD(iX).setProperty("ROWNO", "行番号", 70, ColData.TYPES.strRight, False, True, False) : iX += 1
            colD(iX).setProperty("AUTONO", "ｼｽﾃﾑID", 70, ColData.TYPES.strRight, False, True, False) : iX += 1

            ReDim Preserve colD(iX - 1)

            ReDim DataList(colD.Length - 1)
            ReDim ColPro(colD.Length - 1)

            datI = 0
            isCol = False

            If MainDT.Columns.Count < 3 Then
                isCol = True
            End If

            For iX = 0 To colD.Length - 1
                DataList(datI) = colD(iX).GetColText
                ColPro(datI) = colD(iX).COLNAME
                datI += 1
                If isCol = True Then
                    MainDT.Columns.Add(colD(iX).COLNAME)
                End If
            Next iX

            dt = New DataTable
            dt = MainDT.Clone


            If MainDT.Rows.Count = 0 Then
            Else
                ' Deleted rows are skipped and ROWNO is rewritten in MainDT, so it no longer
                ' matches the zero-based numbering Bind_HOJO_DT assigned.
                dr = MainDT.Select("DELMARK IS NULL OR DELMARK=''")
                For iX = 0 To dr.Length - 1
                    dr(iX)("ROWNO") = iX + 1
                    dt.ImportRow(dr(iX))
                Next iX
            End If
            Call PTS.GridBind(dt, DG, DataList, isSEL, False, ColPro, isDEL, isCHK, True)

        Catch ex As Exception
            PTS.SaveLog(ex.ToString)
            PTS.ShowMsg(PTSClass.MsgType.FreeError, ex.ToString, "", "", "")
        End Try

    End Sub

    '労務費　リストのセット
    '---------------------------------------------------
    Public Sub SetDG_ROUMU( _
                    ByVal DG As DataGridView, _
                    ByRef MainDT As DataTable, _
                    ByVal isSEL As Boolean, _
                    ByVal isDEL As Boolean, _
                    ByVal isCHK As Boolean)

        ' Uses the same steps as SetDG_FUKUGO with 9 columns. It also adjusts CHK and fills empty
        ' TANKA values in MainDT before binding.
        Dim colD As ColData() = New ColData(99) {}   'データソース 
        Dim iX As Integer
        Dim DataList() As String
        Dim ColPro() As String
        Dim datI As Integer
        Dim isCol As Boolean
        Dim dt As DataTable
        Dim dr() As DataRow
        Dim strSQL As String
        Dim ERR As String

        Try

            colD(iX).setProperty("CHK", "ﾁｪｯｸ", 50, ColData.TYPES.str, False, True, False) : iX += 1

            colD(iX).setProperty("TNAME", "登録名称", 130, ColData.TYPES.str, False, True, False) : iX += 1

            colD(iX).setProperty("SETU1", "説明文１", 150, ColData.TYPES.str, False, True, False) : iX += 1
            colD(iX).setProperty("SURYO", "歩掛り", 70, ColData.TYPES.strRight, False, True, False) : iX += 1
            colD(iX).setProperty("TANKA", "労務単価", 90, ColData.TYPES.strRight, False, True, False) : iX += 1
            colD(iX).setProperty("WARIMASI", "割増率", 70, ColData.TYPES.strRight, False, True, False) : iX += 1

            colD(iX).setProperty("CALID", "計算対象ﾏｽﾀｰ", 130, ColData.TYPES.str, False, True, False) : iX += 1
            colD(iX).setProperty("ROWNO", "行番号", 70, ColData.TYPES.strRight, False, True, False) : iX += 1
            colD(iX).setProperty("AUTONO", "ｼｽﾃﾑID", 70, ColData.TYPES.strRight, False, True, False) : iX += 1

            ReDim Preserve colD(iX - 1)

            ReDim DataList(colD.Length - 1)
            ReDim ColPro(colD.Length - 1)

            datI = 0
            isCol = False

            If MainDT.Columns.Count < 3 Then
                isCol = True
            End If

            For iX = 0 To colD.Length - 1
                DataList(datI) = colD(iX).GetColText
                ColPro(datI) = colD(iX).COLNAME
                datI += 1
                If isCol = True Then
                    MainDT.Columns.Add(colD(iX).COLNAME)
                End If
            Next iX

            dt = New DataTable
            dt = MainDT.Clone

            If MainDT.Rows.Count = 0 Then
            Else
                dr = MainDT.Select("DELMARK IS NULL OR DELMARK=''")
                For iX = 0 To dr.Length - 1

                    ' The first row is checked, then unchecked again as soon as a later row
                    ' already has CHK "1". For example, CHK values "", "1", "" end as "0", "1",
                    ' "". Several checked later rows all stay checked.
                    If iX = 0 Then
                        dr(0)("CHK") = "1"
                    Else
                        If dr(iX)("CHK").ToString = "1" Then
                            dr(0)("CHK") = "0"
                        End If
                    End If

                    ' An empty TANKA takes the TANKA of the first _dtRoumu row, ordered by IID
                    ' when loaded here. _dtRoumu is queried only when it has no rows, and the
                    ' value is written back into MainDT.
                    If dr(iX)("TANKA").ToString = "" Then
                        If _dtRoumu.Rows.Count = 0 Then
                            _dtRoumu.Clear()
                            strSQL = ""
                            ERR = ""
                            strSQL = "SELECT " & _Master_DB & " WHERE ROOTNO='900' ORDER BY IID"
                            _dtRoumu = QueryDTData(strSQL, ERR)
                        End If

                        If _dtRoumu.Rows.Count > 0 Then
                            dr(iX)("TANKA") = _dtRoumu.Rows(0)("TANKA").ToString
                        End If
                    End If
                    ' ROWNO is 1-based among non-deleted rows, which overwrites the zero-based
                    ' value Bind_HOJO_DT assigned.
                    dr(iX)("ROWNO") = iX + 1
                    dt.ImportRow(dr(iX))
                Next iX
            End If
            Call PTS.GridBind(dt, DG, DataList, isSEL, False, ColPro, isDEL, isCHK, True)

        Catch ex As Exception
            PTS.SaveLog(ex.ToString)
            PTS.ShowMsg(PTSClass.MsgType.FreeError, ex.ToString, "", "", "")
        End Try

    End Sub

End Module
