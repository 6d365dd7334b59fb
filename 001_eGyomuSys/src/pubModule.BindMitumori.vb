' Builds the estimate (見積書) tables used for display and printing, and prices their rows.
' BindMitumori renumbers VIEWNO and ROWNO into a display order, which comes from a caller's list
' or from the comma-separated AUTONO list kept in a KID's ROWNO '99999' row. retViewDT turns the
' main table into a priced view by writing VIEWTANKA through GetViewTanka or
' GetTuikaTanka_Mitumori, and it adds or merges 労務費 rows. ROOTNO '800' rows are priced by
' Ret_KoujiTanka, which itself sums a retViewDT result for one KID. Several of these routines
' write VIEWNO, ROWNO or VIEWTANKA into the source rows before copying them, so the caller's table
' changes as well.
Option Strict Off
Option Explicit On

Imports ValreRen.PTSClass
Imports Microsoft.Office.Interop
Partial Module pubModule

#Region "見積書データ取得"

    ''' <summary>
    ''' Returns a new table with dtMitu's schema, holding copies of the chosen rows in display
    ''' order. The numbering is written into dtMitu's own rows first, and ImportRow then copies
    ''' them. isViewChg is only ever set to True, and only when rows outside the saved order are
    ''' appended, so a caller that reuses a variable must reset it itself.
    ''' </summary>
    Public Function BindMitumori(ByVal KENMEIID As String, ByVal KENMEIEDA As String, ByVal KID As String, _
                                 ByVal aryJUNJO As ArrayList, ByVal dtMitu As DataTable, _
                                 Optional ByRef isViewChg As Boolean = False) As DataTable

        '表示用データー作成
        Dim newMitu As New DataTable
        Dim dtBuka As New DataTable
        Dim dtBukaHead As New DataTable

        '初期処理
        Dim i As Integer
        Dim strWHERE As String = ""
        Dim strSQL As String = ""

        Dim VIEWNO As Integer
        Dim BukaRowList() As DataRow
        Dim isViewNoAry As Boolean
        Dim aryKidList() As String

        ' With no table supplied, the estimate data is loaded for the given KENMEIID and
        ' KENMEIEDA.
        If dtMitu Is Nothing Then
            dtMitu = GetMainData(pubModule.AddMode.MITUMORI, KENMEIID, KENMEIEDA, Nothing)
        End If
        ' With no KID, every row except HOJOMODE 'KK' and 'HS' is taken in its current VIEWNO
        ' order and renumbered 1, 2, 3 and so on. DELMARK is not checked on this path.
        If KID Is Nothing Then
            VIEWNO = 1
            newMitu = dtMitu.Clone
            BukaRowList = dtMitu.Select("HOJOMODE<>'KK' AND HOJOMODE<>'HS'", "VIEWNO")

            '改行コースからテーブル作成
            For i = 0 To BukaRowList.Length - 1
                ' Rows with ROWNO '99999' keep that ROWNO, but they still receive a VIEWNO.
                If BukaRowList(i).Item("ROWNO").ToString <> "99999" Then
                    BukaRowList(i).Item("ROWNO") = VIEWNO
                End If
                BukaRowList(i).Item("VIEWNO") = VIEWNO

                newMitu.ImportRow(BukaRowList(i))
                VIEWNO = VIEWNO + 1
            Next

        Else
            Try
                newMitu = dtMitu.Clone

                '見積書の戻り値にDELMARK付けてしまったので
                'レコードが抜ける日がかならず来る為
                'ビュー更新時に読み込みソートする事にする。
                If aryJUNJO IsNot Nothing Then

                    ' The ordering list is copied as strings. An empty aryJUNJO gives an empty
                    ' array here, and that later drops to the unordered branch.
                    ReDim aryKidList(aryJUNJO.Count - 1)

                    For i = 0 To aryJUNJO.Count - 1
                        aryKidList(i) = CType(aryJUNJO.Item(i), String)
                    Next
                    ' After the loop, i equals aryJUNJO.Count, so this leaves the array at the
                    ' same length.
                    ReDim Preserve aryKidList(i - 1)

                Else '見積書全体のビューを作成する

                    '2007/03/20
                    If dtMitu.Rows.Count = 0 Then
                        ' An empty table has no order row to read.
                        aryKidList = Nothing
                    Else
                        ' The first ROWNO '99999' row of this KID holds the saved order in NAMAE
                        ' as comma-separated AUTONO values, for example '12,7,12'.
                        Try
                            '見積書に素点があれば素点の並び順に見積書を並び替える
                            Dim SOTENRowList() As DataRow = dtMitu.Select("KID='" & KID & "' AND ROWNO='99999'")
                            If SOTENRowList.Length > 0 Then
                                aryKidList = SOTENRowList(0).Item("NAMAE").ToString.Split(",")
                            Else
                                aryKidList = Nothing
                            End If
                        Catch ex As Exception
                            pts.SaveLog(ex.ToString)
                            aryKidList = Nothing
                        End Try
                    End If
                End If


                isViewNoAry = False
                ' Ordered path, traced with the order '12,,99999,7,12'. AUTONO 12 gets VIEWNO 1
                ' and AUTONO 7 gets 2. The blank and '99999' entries are skipped, and the repeated
                ' 12 is skipped by doneRows. The remaining live rows then get 3 onward.
                If Not (aryKidList Is Nothing) AndAlso aryKidList.Length > 0 Then

                    VIEWNO = 1
                    Dim doneRows As New ArrayList

                    For i = 0 To aryKidList.Length - 1
                        Dim bunjo As String = aryKidList(i)

                        If bunjo = "" Or bunjo = "99999" Then
                        Else
                            strWHERE = ""
                            ' The entry goes into the filter unquoted, as a numeric AUTONO
                            ' comparison. A non-numeric entry makes Select throw, which ends in
                            ' the outer Catch and returns only the rows imported so far.
                            strWHERE = "KID='" & KID & "' AND AUTONO=" & bunjo
                            ' Only live rows are used, meaning rows whose DELMARK is Nothing or
                            ' empty.
                            BukaRowList = dtMitu.Select(strWHERE & " AND (DELMARK IS NULL OR DELMARK='')")
                            If BukaRowList.Length > 0 AndAlso Not doneRows.Contains(BukaRowList(0)) Then
                                BukaRowList(0).Item("VIEWNO") = VIEWNO
                                BukaRowList(0).Item("ROWNO") = VIEWNO
                                newMitu.ImportRow(BukaRowList(0))
                                ' Remembering each ordered row keeps the leftover loop
                                ' below from listing it again, without changing dtMitu's rows.
                                doneRows.Add(BukaRowList(0))
                                VIEWNO = VIEWNO + 1
                            End If
                        End If
                    Next

                    '前回保存順に含まれていない表示データー
                    BukaRowList = dtMitu.Select("KID='" & KID & "' AND (DELMARK IS NULL OR DELMARK='') AND ROWNO<>'99999'")
                    ' Live rows missing from the saved order are appended after it, in the order
                    ' Select returns them. isViewChg then tells the caller that the saved order no
                    ' longer covers every row.
                    For i = 0 To BukaRowList.Length - 1
                        'DELされている物は対象外とする
                        If doneRows.Contains(BukaRowList(i)) Then Continue For
                        BukaRowList(i).Item("VIEWNO") = VIEWNO
                        BukaRowList(i).Item("ROWNO") = VIEWNO
                        newMitu.ImportRow(BukaRowList(i))
                        VIEWNO = VIEWNO + 1
                        isViewChg = True

                    Next

                Else

                    ' With no usable order, every live row of this KID except the order row is
                    ' numbered in the order Select returns it.
                    BukaRowList = dtMitu.Select("KID='" & KID & "' AND (DELMARK IS NULL OR DELMARK='')")

                    VIEWNO = 1

                    For i = 0 To BukaRowList.Length - 1
                        'DELされている物は対象外とする
                        If BukaRowList(i).Item("ROWNO").ToString = "99999" Then
                        Else
                            BukaRowList(i).Item("VIEWNO") = VIEWNO
                            BukaRowList(i).Item("ROWNO") = VIEWNO
                            VIEWNO = VIEWNO + 1
                            newMitu.ImportRow(BukaRowList(i))
                        End If
                    Next
                End If

            Catch ex As Exception
                ' Errors are logged and shown, and the partly filled table is still returned.
                pts.SaveLog(ex.ToString)
                pts.ShowMsg(ValreRen.PTSClass.MsgType.FreeError, ex.Message, "", "", "")
            End Try
        End If
        Return newMitu
    End Function

    '工事の場合税抜き単価を返します
    Public Function GetTuikaTanka_Mitumori(ByVal MainDT As DataTable, ByVal dr As DataRow, _
                                           ByVal useHMode As HOJOMODE, _
                                           ByVal SURYOKETA As ValreRen.PTSClass.MARUMEKETA, _
                                           ByVal TANKAKETA As ValreRen.PTSClass.MARUMEKETA) As String
        ' Combines a quantity with the row's unit price through PTS.CKanmaDEC, and multiplies the
        ' price by RITSU first when RITSU is positive. It returns '0' when GetViewTanka gives no
        ' numeric price.
        Dim zid As String
        Dim suryo As String
        Dim viewTanka As String
        Dim Drs() As DataRow

        zid = dr.Item("ZID").ToString
        suryo = dr.Item("SURYO").ToString

        'ここで数量検索
        Drs = MainDT.Select("TMPNO='" & zid & "' AND (DELMARK IS NULL OR DELMARK='')")

        ' When a live row has TMPNO equal to this row's ZID, GetViewTanka runs on that row only
        ' for its ByRef quantity output. suryo is replaced by that row's SURYO combined with its
        ' SURYOR. If that row takes one of GetViewTanka's early returns, suryo keeps dr's own
        ' SURYO.
        If Drs.Length > 0 Then
            '数量がある場合は再度単価計算をする
            '表示用数量書き換え
            GetViewTanka(Drs(0), "", suryo, sMode.NOTUSE, _
                         useHMode, _
                         SURYOKETA, TANKAKETA)
        End If

        Dim kanmaTanka As String = "0"

        ' sMode.NOTUSE selects GetViewTanka's TANKA-only branch, so no composite cost is folded
        ' in.
        viewTanka = GetViewTanka(dr, "", "", sMode.NOTUSE, _
                                 useHMode, _
                                 SURYOKETA, TANKAKETA)

        If IsNumeric(viewTanka) Then

            ' RITSU is applied only when it is numeric and greater than zero. A blank, zero or
            ' negative RITSU leaves the price as it is.
            If IsNumeric(dr.Item("RITSU").ToString) AndAlso _
               CDec(dr.Item("RITSU").ToString) > 0 Then

                Dim suryokanma As Decimal = 0
                'ここで率に合わせて掛ける
                suryokanma = CDec(viewTanka) * CDec(dr.Item("RITSU").ToString)
                kanmaTanka = PTS.CKanmaDEC(suryo, suryokanma, TANKAKETA)
            Else
                kanmaTanka = PTS.CKanmaDEC(suryo, CDec(viewTanka), TANKAKETA)
            End If
        Else
            kanmaTanka = "0"
        End If

        GetTuikaTanka_Mitumori = kanmaTanka
    End Function

#End Region

#Region "共通"

    ''' <summary>
    ''' 単価文字列を返す
    ''' </summary>
    ''' <param name="dr">補助科目データ列</param>
    ''' <param name="retRoumu">ValueMode=Roumuが戻り金額を戻す</param>
    ''' <param name="retSURYO">数量率を掛けた数量が戻る</param>
    ''' <param name="useMode">複合費や労務費を含めた単価を求める</param>
    ''' <returns>単価文字列</returns>
    ''' <remarks></remarks>
    Public Function GetViewTanka(ByVal dr As DataRow, ByRef retRoumu As String, _
                                  ByRef retSURYO As String, ByVal useMode As sMode, _
                                  ByVal useHMode As HOJOMODE, _
                                  ByVal SURYO_KETA As MARUMEKETA, ByVal TANKA_KETA As MARUMEKETA) As String
        ' The factor passed to CKanmaDEC with the price depends on the mode. It is GENKAR for
        ' GENKA and URINER for URINE, and 1 for MOTONE or when that column is not numeric.
        Dim bunruiCD As String = dr.Item("BUNRUICD").ToString
        Dim rootNo As String = dr.Item("ROOTNO").ToString
        Dim retValue As String = ""

        ' A BUNRUICD shorter than two characters returns 0, which becomes the string '0', and
        ' leaves retRoumu and retSURYO untouched.
        If bunruiCD.Length < 2 Then Return 0

        '工事の時
        If (bunruiCD.Substring(0, 2) = "90" Or _
            bunruiCD.Substring(0, 2) = "99") AndAlso rootNo.Length >= 2 AndAlso _
           (rootNo.Substring(0, 2) = "90" Or _
            rootNo.Substring(0, 2) = "99") Then

            ' Construction rows are those where both BUNRUICD and ROOTNO start with '90' or '99',
            ' for example '9012' and '9900'. They return the stored TANKA, GENKA or URINE column
            ' directly, with no rate applied, and leave the ByRef outputs unchanged. Any other
            ' useHMode returns an empty string.
            Select Case useHMode
                Case HOJOMODE.MOTONE
                    retValue = PTS.CKanmaDEC(dr.Item("TANKA").ToString, "", TANKA_KETA)
                Case HOJOMODE.GENKA
                    retValue = PTS.CKanmaDEC(dr.Item("GENKA").ToString, "", TANKA_KETA)
                Case HOJOMODE.URINE
                    retValue = PTS.CKanmaDEC(dr.Item("URINE").ToString, "", TANKA_KETA)
            End Select
            '2007/02/22'
            Return retValue
        End If

        ' SURYOR also defaults to 1 when it is blank or non-numeric.
        Dim ritu, suryor As Decimal
        ritu = 1
        suryor = 1
        Select Case useHMode
            Case HOJOMODE.MOTONE
                ritu = 1
            Case HOJOMODE.GENKA
                If IsNumeric(dr.Item("GENKAR").ToString) Then
                    ritu = CDec(dr.Item("GENKAR").ToString)
                End If
            Case HOJOMODE.URINE
                If IsNumeric(dr.Item("URINER").ToString) Then
                    ritu = CDec(dr.Item("URINER").ToString)
                End If
        End Select

        If IsNumeric(dr.Item("SURYOR").ToString) Then
            suryor = CDec(dr.Item("SURYOR").ToString)
        End If

        Dim suryo, sTanka As String
        Dim bu, ro, h1, h2, h3 As String
        Dim roumuTanka As Decimal
        Dim calTanka As Decimal

        suryo = dr.Item("SURYO").ToString
        sTanka = dr.Item("TANKA").ToString
        bu = dr.Item("BU").ToString
        ro = dr.Item("RO").ToString
        h1 = dr.Item("H1").ToString
        h2 = dr.Item("H2").ToString
        h3 = dr.Item("H3").ToString


        calTanka = 0
        roumuTanka = 0

        ' The labor value is worked out from BU and RO whenever both are numeric, whatever useMode
        ' is. It reaches callers only through retRoumu.
        If IsNumeric(bu) And IsNumeric(ro) Then
            roumuTanka = PTS.CKanmaDEC(bu, ro, TANKA_KETA)
        End If

        If IsNumeric(sTanka) = False Then sTanka = "0"

        If IsNumeric(h1) = False Then h1 = "0"
        If IsNumeric(h2) = False Then h2 = "0"
        If IsNumeric(h3) = False Then h3 = "0"

        ' A non-numeric SURYO skips pricing, so retValue stays empty while retSURYO is still
        ' worked out from '0.0'.
        If IsNumeric(suryo) = False Then
            suryo = "0.0"
        ElseIf useMode = sMode.FUKUGO Then
            ' For FUKUGO, GetCalTanka2 builds the price from TANKA, the labor value and H3, H1 and
            ' H2, with blanks counting as 0. The rate step here passes 1 as its last argument, not
            ' TANKA_KETA.
            calTanka = GetCalTanka2(sTanka, roumuTanka, CDec(h3), CDec(h1), CDec(h2))
            retValue = PTS.CKanmaDEC(calTanka, ritu, 1)
            '2007/02/22

        Else
            ' ROUMU and NOTUSE both price from TANKA alone. The string is converted to Decimal
            ' implicitly under Option Strict Off.
            calTanka = sTanka
            retValue = PTS.CKanmaDEC(calTanka, ritu, TANKA_KETA)
        End If

        ' retRoumu receives the labor value as a string even when it is 0.
        retRoumu = roumuTanka
        retSURYO = PTS.CKanmaDEC(suryo, suryor, SURYO_KETA)

        Return retValue

    End Function

    '見積書データを印刷するときに使用する単価を返します
    Public Function Ret_KoujiTanka(ByVal dtMain As DataTable, ByVal dtKK As DataTable, _
                                   ByVal KID As String, ByRef HTotal As String, ByVal HMode As HOJOMODE _
                                   , ByVal SURYOKETA As MARUMEKETA, ByVal TANKAKETA As MARUMEKETA) As String
        ' Returns the total for one KID and writes the non-'M' part of that total into HTotal.
        Dim ikkatuRow() As DataRow
        ikkatuRow = dtKK.Select("IID='" & KID & "'")

        ' A 'BETU' settings row with no estimate rows for this KID returns its stored KINGAKU
        ' unchanged, and HTotal is not written on that path. A Nothing dtMain never takes this
        ' return.
        If ikkatuRow.Length > 0 Then
            If ikkatuRow(0).Item("MODE").ToString = "BETU" Then

                '工事見積書を印刷する場合
                If dtMain IsNot Nothing AndAlso (dtMain.Rows.Count = 0 OrElse dtMain.Select("KID='" & KID & "'").Length = 0) Then
                    Return ikkatuRow(0).Item("KINGAKU").ToString
                End If

            End If
        End If

        Dim KOUJITOTAL As Decimal = 0
        Dim MATOMETOTAL As Decimal = 0


        Dim dtVIEWMITU As New DataTable

        ' With isMatome True, same-named rows and labor amounts are merged into one row each, so
        ' the sum below counts each merged amount once.
        dtVIEWMITU = retViewDT(dtMain, dtKK, HMode, True, SURYOKETA, TANKAKETA, KID)

        ' If retViewDT returns Nothing or no rows, both totals stay 0.
        If dtVIEWMITU IsNot Nothing AndAlso dtVIEWMITU.Rows.Count > 0 Then

            Dim ROWS() As DataRow = dtVIEWMITU.Select("KID='" & KID & "'")
            Dim DNA As String
            Dim VIEWTANKA As String
            Dim SURYO As String
            Dim i As Integer

            For i = 0 To ROWS.Length - 1
                DNA = ROWS(i).Item("HOJOMODE").ToString
                VIEWTANKA = ROWS(i).Item("VIEWTANKA").ToString
                SURYO = ROWS(i).Item("SURYO").ToString

                If IsNumeric(SURYO) And IsNumeric(VIEWTANKA) Then
                    ' Rows with HOJOMODE 'M' go to the construction total. Merged rows, 'R' labor
                    ' rows and any other mode go to MATOMETOTAL, which becomes HTotal.
                    If DNA = "M" Then
                        KOUJITOTAL += CDec(PTS.CKanmaDEC(SURYO, VIEWTANKA, TANKAKETA))
                    Else
                        MATOMETOTAL += CDec(PTS.CKanmaDEC(SURYO, VIEWTANKA, TANKAKETA))
                    End If
                End If

            Next

        End If

        'HTOTALには複合費の単価を変換する
        HTotal = PTS.CKanmaDEC(MATOMETOTAL, "", TANKAKETA)

        Return PTS.CKanmaDEC(CStr(KOUJITOTAL + MATOMETOTAL), "", TANKAKETA)
    End Function

    ''' <summary>
    ''' Returns a priced copy of dtMain's live rows, leaving out ROWNO '99999' order rows. The rows
    ''' are sorted by KID, ROWNO and AUTONO and limited to exprKID when it is given. It returns
    ''' Nothing for a missing or column-less dtMain, or on any error.
    ''' </summary>
    Public Function retViewDT(ByVal dtMain As DataTable, ByVal dtKK As DataTable, ByVal HMode As HOJOMODE, _
                               ByVal isMatome As Boolean, _
                               ByVal SURYOKETA As MARUMEKETA, _
                               ByVal TANKAKETA As MARUMEKETA, ByVal exprKID As String) As DataTable

        Dim BukaRowList() As DataRow = Nothing
        Dim StrWHERE As String = ""
        Dim i As Integer
        Dim dtMITU As New DataTable
        dtMITU.Clear()


        If (dtMain Is Nothing) OrElse (dtMain.Columns.Count = 0) Then
            Return Nothing
        End If
        Try
            dtMITU = dtMain.Clone
            Dim cKamount As Decimal = 0

            If exprKID Is Nothing Then
                BukaRowList = dtMain.Select("ROWNO<>'99999' AND (DELMARK IS NULL OR DELMARK='')", "KID,ROWNO,AUTONO")
            Else
                BukaRowList = dtMain.Select("KID='" & exprKID & "' AND ROWNO<>'99999' AND (DELMARK IS NULL OR DELMARK='')", "KID,ROWNO,AUTONO")
            End If

            For i = 0 To BukaRowList.Length - 1
                cKamount = 0
                Dim KID As String = ""
                KID = BukaRowList(i).Item("KID").ToString
                Dim bukadr(), kkDRS() As DataRow
                Dim sMode As sMode = sMode.ROUMU

                kkDRS = dtKK.Select("IID='" & KID & "'")

                ' The KID's settings row picks the pricing mode: 'A' is FUKUGO, 'B' is ROUMU and
                ' any other MODE is NOTUSE. With no settings row, the mode stays ROUMU.
                If kkDRS.Length > 0 Then
                    Select Case kkDRS(0).Item("MODE").ToString
                        Case "A"
                            sMode = sMode.FUKUGO
                        Case "B"
                            sMode = sMode.ROUMU
                        Case Else
                            sMode = sMode.NOTUSE
                    End Select
                End If

                Dim hojomode As String = BukaRowList(i).Item("HOJOMODE").ToString
                Dim namae As String = BukaRowList(i).Item("NAMAE").ToString

                '種別
                Dim syubetu As String = ""
                ' syubetu is the first two characters of BUNRUICD, so '9012' gives '90'. A code of
                ' two characters or fewer is used whole.
                If BukaRowList(i).Item("BUNRUICD").ToString.Length > 2 Then
                    syubetu = BukaRowList(i).Item("BUNRUICD").ToString.Substring(0, 2)
                Else
                    syubetu = BukaRowList(i).Item("BUNRUICD").ToString
                End If

                Dim ROOTNO As String = BukaRowList(i).Item("ROOTNO").ToString

                ' 'M' rows without a '99' or '90' code are priced here. All other rows go through
                ' GetTuikaTanka_Mitumori below.
                If hojomode = "M" And _
                   syubetu <> "99" And _
                   syubetu <> "90" Then

                    Dim RoumuTanka As String = ""
                    Dim RoumuSuryo As String = ""
                    Dim sViewTanka As String = ""
                    ' A ROOTNO '800' row is priced as the whole total of the KID named in its
                    ' YOBI1, worked out recursively. Its labor outputs stay empty, so no labor row
                    ' follows from it.
                    If ROOTNO = "800" Then
                        Dim yobi1 As String = BukaRowList(i).Item("YOBI1").ToString
                        sViewTanka = Ret_KoujiTanka(dtMain, dtKK, yobi1, Nothing, HMode, SURYOKETA, TANKAKETA)
                    Else
                        sViewTanka = GetViewTanka(BukaRowList(i), RoumuTanka, RoumuSuryo, sMode, HMode, SURYOKETA, TANKAKETA)
                    End If
                    ' VIEWTANKA is written into dtMain's row before the copy, so dtMain carries
                    ' the price afterwards.
                    BukaRowList(i).Item("VIEWTANKA") = sViewTanka

                    dtMITU.ImportRow(BukaRowList(i))

                    If sMode = sMode.ROUMU Then

                        ' The labor amount combines the labor value with the quantity output of
                        ' GetViewTanka. Only a positive result adds or updates a labor row.
                        If IsNumeric(RoumuTanka) And IsNumeric(RoumuSuryo) Then
                            cKamount = CDec(PTS.CKanmaDEC(RoumuTanka, RoumuSuryo, TANKAKETA))
                        End If

                        If cKamount > 0 Then

                            If isMatome Then
                                ' In merged mode there is a single 労務費 row per KID, and each
                                ' further labor amount is added to it.
                                bukadr = dtMITU.Select("NAMAE='" & "労務費" & "' AND KID='" & KID & "'")
                                '労務を合計に追加する
                                If bukadr.Length > 0 Then
                                    bukadr(0).Item("VIEWTANKA") = PTS.CKanmaDEC(CDec(bukadr(0).Item("VIEWTANKA")) + cKamount, "", 3)
                                Else
                                    Dim newDr As DataRow = dtMITU.NewRow
                                    newDr.ItemArray = BukaRowList(i).ItemArray
                                    ' The labor row reuses the source row's data with AUTONO
                                    ' shifted by 9800, so AUTONO 12 gives 9812. It also gets
                                    ' VIEWNO 98900.
                                    newDr.Item("AUTONO") = 9800 + CInt(BukaRowList(i).Item("AUTONO").ToString)
                                    newDr.Item("ROOTNO") = "8000"
                                    newDr.Item("BUNRUICD") = "8000"
                                    newDr.Item("HOJOMODE") = "R"
                                    newDr.Item("VIEWNO") = "98900"
                                    newDr.Item("NAMAE") = "労務費"
                                    newDr.Item("KIKAKU") = ""
                                    newDr.Item("SURYO") = "1.0"
                                    newDr.Item("TANI") = "式"
                                    newDr.Item("BIKOU") = ""
                                    newDr.Item("VIEWTANKA") = PTS.CKanmaDEC(cKamount, "", 3)
                                    dtMITU.Rows.Add(newDr)
                                End If
                            Else
                                ' Unmerged mode adds a separate labor row for every source row,
                                ' and the row keeps the source row's VIEWNO.
                                Dim newDr As DataRow = dtMITU.NewRow
                                newDr.ItemArray = BukaRowList(i).ItemArray
                                newDr.Item("AUTONO") = 9800 + CInt(BukaRowList(i).Item("AUTONO").ToString)
                                newDr.Item("ROOTNO") = "8000"
                                newDr.Item("BUNRUICD") = "8000"
                                newDr.Item("HOJOMODE") = "R"
                                newDr.Item("NAMAE") = "労務費"
                                newDr.Item("KIKAKU") = ""
                                newDr.Item("BIKOU") = ""
                                newDr.Item("SURYO") = "1.0"
                                newDr.Item("TANI") = "式"
                                newDr.Item("VIEWTANKA") = PTS.CKanmaDEC(cKamount, "", 3)
                                dtMITU.Rows.Add(newDr)
                            End If
                        End If

                    End If

                Else

                    Dim strTanka As String = ""
                    ' The price from GetTuikaTanka_Mitumori is formatted again with TANKAKETA.
                    strTanka = GetTuikaTanka_Mitumori(dtMain, BukaRowList(i), HMode, SURYOKETA, TANKAKETA)
                    strTanka = PTS.CKanmaDEC(strTanka, "", TANKAKETA)

                    If isMatome Then

                        ' Single quotes in NAMAE are doubled for the filter. The match uses only
                        ' NAMAE and KID, so any row already in dtMITU with that name absorbs the
                        ' amount. The sum is stored without formatting.
                        bukadr = dtMITU.Select("NAMAE='" & namae.Replace("'", "''") & "'" & " AND KID='" & KID & "'")

                        If bukadr.Length > 0 Then
                            bukadr(0).Item("VIEWTANKA") = CDec(bukadr(0).Item("VIEWTANKA")) + CDec(strTanka)
                        Else
                            Dim newDr As DataRow = dtMITU.NewRow
                            newDr.ItemArray = BukaRowList(i).ItemArray
                            ' A new merged row takes VIEWNO 98000.
                            newDr.Item("VIEWNO") = "98000"
                            newDr.Item("VIEWTANKA") = strTanka
                            newDr.Item("BIKOU") = ""
                            dtMITU.Rows.Add(newDr)
                        End If
                    Else

                        ' An unmerged row is added only when dtMain has a row whose TMPNO equals
                        ' this row's ZID, and it takes that row's VIEWNO. DELMARK is not checked
                        ' in this lookup.
                        bukadr = dtMain.Select("TMPNO='" & BukaRowList(i).Item("ZID").ToString & "'")

                        If bukadr.Length > 0 Then
                            Dim newDr As DataRow = dtMITU.NewRow
                            newDr.ItemArray = BukaRowList(i).ItemArray
                            newDr.Item("VIEWNO") = bukadr(0).Item("VIEWNO").ToString
                            newDr.Item("VIEWTANKA") = strTanka
                            newDr.Item("BIKOU") = ""
                            dtMITU.Rows.Add(newDr)
                        Else
                            'ビューで非表示にしたものはデーターを見積に送らない
                        End If
                    End If

                End If
            Next

        Catch ex As Exception
            ' On any error the message is shown and logged, and Nothing is returned, which
            ' Ret_KoujiTanka treats as a zero total.
            pts.ShowMsg(ValreRen.PTSClass.MsgType.FreeError, ex.Message, "データー取得エラーです", "", "")
            PTS.SaveLog(ex.ToString)
            dtMITU = Nothing
        End Try

        Return dtMITU
    End Function

#End Region

End Module
