' Builds an estimate's detail and summary grids from an in-memory table, edits rows of that table,
' and writes auxiliary rows to the database. SetDG_MITUMORI_0506 filters MainDT by item ID, binds
' the rows to DG, and totals a labour amount while it filters. When sDG is given, it then binds a
' per-name summary of the TMPNO='H' rows plus the labour total. SubmitMitumori only adds or
' changes rows in MainDT, so the grid shows edits before any database write, while SubmitHojoTBL
' turns each row of its input into an INSERT or UPDATE text and runs it. GetMaster_Array and
' GetHOJOShukei read from the shared _dtMASTER cache and from a single estimate row.
Option Strict Off
Option Explicit On

Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices.Marshal
Imports System.Runtime.InteropServices
Imports ValreRen

Partial Module pubModule

    '見積書複写　M_MITUMORI→T_MITUMORI
    Public Sub SetDG_MITUMORI_0506(ByVal KENMEIID As String, ByVal KENMEIEDA As String, _
                            ByVal MainDT As DataTable, ByVal KID As String, _
                            ByVal DG As DataGridView, ByVal sDG As DataGridView, ByVal JUNJO As ArrayList, _
                            ByVal sMode As sMode, ByVal hMode As HOJOMODE, _
                            ByVal SURYOKETA As PTSClass.MARUMEKETA, ByVal TANKAKETA As PTSClass.MARUMEKETA, _
                            Optional ByVal isSELUSE As Boolean = True, Optional ByVal AllView As Boolean = False)

        ' Counts the column definitions as they are filled, so the later ReDim Preserve can trim
        ' CD from 100 slots down to the slots used.
        Dim iColCnt As Integer
        Dim CD(99) As ColData
        ' This total is built only in the filtered branch below, so it stays 0 when MainDT is
        ' empty or when KID is "-" or empty.
        Dim rRoumutokei As Decimal '表示設定時に　労務単価累計用として、労務の全合計を合算しておく
        rRoumutokei = 0

        Try

            '######################################################
            '表示用DG
            '######################################################

            iColCnt = 0
            CD(iColCnt).setProperty("VIEWNO", "No.", 40, ColData.TYPES.int, False, True, False)                     '表示順
            iColCnt += 1
            CD(iColCnt).setProperty("NAMAE", "名称", 220, ColData.TYPES.str, False, True, True)                     '名称
            iColCnt += 1
            CD(iColCnt).setProperty("KIKAKU", "規格", 180, ColData.TYPES.str, False, True, True)                    '規格
            iColCnt += 1
            CD(iColCnt).setProperty("SURYO", "数量", 60, ColData.TYPES.strRight, False, True, False)                '数量
            iColCnt += 1
            CD(iColCnt).setProperty("TANI", "単位", 50, ColData.TYPES.str, False, True, False)                      '単位
            iColCnt += 1
            CD(iColCnt).setProperty("TANKA", "単価", 60, ColData.TYPES.strRight, True, False, False)                '単価（合計計算用）
            iColCnt += 1
            CD(iColCnt).setProperty("VIEWTANKA", "表示単価", 60, ColData.TYPES.strRight, False, True, False)        '単価（表示用）1:M=単価、1:4=計上単価
            iColCnt += 1
            CD(iColCnt).setProperty("KINGAKU", "金額", 60, ColData.TYPES.strRight, True, False, False)              '金額（合計計算用）
            iColCnt += 1
            CD(iColCnt).setProperty("VIEWKINGAKU", "表示合計", 60, ColData.TYPES.strRight, False, True, False)      '金額（表示用）数量*単価（計上単価）
            iColCnt += 1
            CD(iColCnt).setProperty("BIKOU", "備考", 60, ColData.TYPES.str, False, True, False)                     '備考
            iColCnt += 1
            CD(iColCnt).setProperty("ZID", "ﾏｽﾀID", 50, ColData.TYPES.str, False, True, False)                      'ID
            iColCnt += 1
            CD(iColCnt).setProperty("BU", "歩掛り", 60, ColData.TYPES.str, False, True, False)
            iColCnt += 1
            CD(iColCnt).setProperty("RO", "労務単価", 60, ColData.TYPES.str, False, True, False)
            iColCnt += 1
            CD(iColCnt).setProperty("HO", "歩掛補正", 60, ColData.TYPES.strRight, False, True, False)
            iColCnt += 1
            CD(iColCnt).setProperty("KID", "工事項目ID", 100, ColData.TYPES.str, True, False, False)                'せ、けティングしておけば、非表示で問題なし
            iColCnt += 1
            CD(iColCnt).setProperty("ROWNO", "行No", 40, ColData.TYPES.int, True, False, False)                     'せ、けティングしておけば、非表示で問題なし
            iColCnt += 1
            CD(iColCnt).setProperty("AUTONO", "ｼｽﾃﾑID", 50, ColData.TYPES.int, True, False, False)                  'せ、けティングしておけば、非表示で問題なし
            iColCnt += 1
            CD(iColCnt).setProperty("CHG", "更新状況", 50, ColData.TYPES.str, True, False, False)                   'せ、けティングしておけば、非表示で問題なし
            iColCnt += 1

            ' Eighteen definitions are set above, so this leaves CD(0) to CD(17).
            ReDim Preserve CD(iColCnt - 1)

            Dim COLS(CD.Length - 1) As String   '表示列
            Dim COLNAME(CD.Length - 1) As String   '表示列
            Dim CNT As Integer = 0

            ' COLS and COLNAME are filled in the order the definitions were made, and this order
            ' is the column order handed to GridBind.
            For i As Integer = 0 To CD.Length - 1
                COLS(CNT) = CD(i).GetColText()
                COLNAME(CNT) = CD(i).COLNAME
                CNT += 1
            Next

            Dim dtKENMEI As New DataTable

            '物件指定なし、条件に一致なし、あらかじめ物件指定あり
            If MainDT.Rows.Count = 0 Then
            ElseIf KID = "-" Or KID = "" Or KID Is Nothing Then
                ' With no item selected, every row is shown, and deleted or 99999 rows are not
                ' filtered out.
                dtKENMEI = MainDT.Copy
            Else

                ' Clone copies only the schema, so ImportRow below can add the selected rows
                ' without touching MainDT.
                dtKENMEI = MainDT.Clone
                Dim dr() As DataRow
                If AllView = True Then
                    ' AllView shows every undeleted row except those whose VIEWNO is the "99999"
                    ' placeholder that SubmitMitumori gives rows added without a display number.
                    dr = MainDT.Select("KID='" & KID & "' AND (DELMARK IS NULL OR DELMARK='') AND VIEWNO<'99999'")
                Else
                    ' In the normal view, only HOJOMODE 'M' rows are shown.
                    dr = MainDT.Select("KID='" & KID & "' AND (DELMARK IS NULL OR DELMARK='') AND HOJOMODE='M'")
                End If
                For i As Integer = 0 To dr.Length - 1
                    '明細部の削除+非単価集計項目は除く
                    If dr(i)("ROWNO").ToString = "99999" Then
                        Continue For

                    End If
                    ' Only rows with a numeric quantity add to the labour total; the others are
                    ' still shown.
                    Dim TUIKASURYO As String = dr(i)("SURYO").ToString()
                    Dim dTanka As Decimal = 0
                    If IsNumeric(TUIKASURYO) Then
                        GetViewTanka(dr(i), dTanka, TUIKASURYO, sMode, hMode, SURYOKETA, TANKAKETA)
                        ' Adds the value in dTanka after GetViewTanka, times the quantity; for
                        ' example, dTanka 1,500 with SURYO "2" adds 3,000.
                        rRoumutokei = rRoumutokei + dTanka * CDec(TUIKASURYO)
                    End If
                    dtKENMEI.ImportRow(dr(i))       'データ
                Next

            End If

            ' When MainDT has no rows, dtKENMEI is a new table with no columns, and that empty
            ' table is what gets bound here.
            Call PTS.GridBind(dtKENMEI, DG, COLS, isSELUSE, False, COLNAME, isSELUSE, False, True)
            ' Sorting by VIEWNO and then scrolling to the last row shows the highest display
            ' numbers first on screen.
            DG.Sort(DG.Columns("VIEWNO"), System.ComponentModel.ListSortDirection.Ascending)
            If DG.Rows.Count > 0 Then
                DG.FirstDisplayedScrollingRowIndex = DG.Rows.Count - 1
            End If
            ' Callers that pass no summary grid get only the detail grid.
            If sDG Is Nothing Then
                Exit Sub
            End If

            '######################################################
            '集計用DG
            '######################################################
            ReDim CD(99)
            ' The summary grid reuses the CD, COLS and COLNAME arrays, resized for its two
            ' columns.
            iColCnt = 0
            CD(iColCnt).setProperty("NAMAE", "集計名称", 80, ColData.TYPES.str, False, True, False)
            iColCnt += 1
            CD(iColCnt).setProperty("KINGAKU", "集計金額", 85, ColData.TYPES.strRight, False, True, False)
            iColCnt += 1
            ReDim Preserve CD(iColCnt - 1)
            ReDim COLS(iColCnt - 1)
            ReDim COLNAME(iColCnt - 1)
            CNT = 0
            For i As Integer = 0 To CD.Length - 1
                COLS(CNT) = CD(i).GetColText()
                COLNAME(CNT) = CD(i).COLNAME
                CNT += 1
            Next
            ReDim Preserve COLS(CNT - 1)
            ReDim Preserve COLNAME(CNT - 1)

            '付属TBLの内容の内、旧見積書作成で登録されたデータは表示
            Dim dtSYUKEI As New DataTable
            dtSYUKEI.Columns.Add("NAMAE")
            dtSYUKEI.Columns.Add("KINGAKU")

            ' If no detail rows were selected, sDG is still bound, but to an empty two-column
            ' table.
            If dtKENMEI.Rows.Count = 0 Then
            Else
                ' Summary sources are the undeleted TMPNO 'H' rows for this KID, ordered by ROWNO,
                ' so amounts are combined in row order.
                Dim drHOJOMOTO() As DataRow = MainDT.Select("KID='" & KID & "' AND TMPNO='H' AND (DELMARK IS NULL OR DELMARK='')", "ROWNO")
                Dim sZID As String
                Dim strTmpKingaku As String
                Dim dr2() As DataRow
                Dim drADD As DataRow
                For i As Integer = 0 To drHOJOMOTO.Length - 1
                    sZID = drHOJOMOTO(i)("ZID").ToString
                    strTmpKingaku = ""
                    ' The amount comes back as a string, and CDec below converts it; a non-numeric
                    ' amount throws there and is handled by the Catch, which leaves sDG unbound.
                    strTmpKingaku = GetTuikaTanka_Mitumori(MainDT, drHOJOMOTO(i), hMode, SURYOKETA, TANKAKETA)
                    ' Single quotes in the name are doubled so the name can sit inside the filter
                    ' literal; this lookup is what groups rows by name.
                    dr2 = dtSYUKEI.Select("NAMAE='" & drHOJOMOTO(i)("NAMAE").ToString.Replace("'", "''") & "'")
                    If dr2.Length = 0 Then
                        drADD = dtSYUKEI.NewRow
                        drADD("NAMAE") = drHOJOMOTO(i)("NAMAE").ToString
                        drADD("KINGAKU") = strTmpKingaku
                        dtSYUKEI.Rows.Add(drADD)
                    Else
                        ' A repeated name adds to the first row's amount, which is rounded half-up
                        ' at S2; for example, 1000 then 250 under one name gives one row holding
                        ' 1250.
                        dr2(0)("KINGAKU") = PTS.CKanmaDEC(CDec(dr2(0)("KINGAKU")) + CDec(strTmpKingaku), "", PTSClass.MARUMEKETA.S2, PTSClass.MARUME.HALF)
                    End If
                Next

                ' The labour row is always added last, after all named rows, even when its total
                ' is 0.
                drADD = dtSYUKEI.NewRow
                drADD("NAMAE") = "労務費"
                drADD("KINGAKU") = PTS.CKanmaDEC(rRoumutokei, "", PTSClass.MARUMEKETA.S2, PTSClass.MARUME.HALF)
                dtSYUKEI.Rows.Add(drADD)
            End If
            Call PTS.GridBind(dtSYUKEI, sDG, COLS, False, True, COLNAME, False, False, True)
            '#######################################
        Catch ex As Exception
            ' The full exception goes to the log and only its message is shown; the sub returns
            ' without rethrowing.
            PTS.SaveLog(ex.ToString)
            PTS.ShowMsg(PTSClass.MsgType.FreeError, ex.Message, "", "", "")
        End Try

    End Sub

    '見積書の付属テーブルへの書き込み処理
    Public Function SubmitMitumori(ByRef MainDT As DataTable, ByVal AUTONO As String, ByVal ROOTNO As String, _
                                          ByVal KID As String, ByVal ZID As String, ByVal BUNRUICD As String, ByVal NAMAE As String, _
                                          ByVal KIKAKU As String, ByVal SURYO As String, ByVal TANI As String, _
                                          ByVal TANKA As String, ByVal BIKOU As String, ByVal HOJOMODE As String, _
                                          ByVal TMPNO As String, ByVal RITSU As String, _
                                          ByVal GENKA As String, ByVal GENKAR As String, ByVal URINE As String, ByVal URINER As String, _
                                          ByVal SSURYO As String, ByVal SURYOR As String, ByVal VIEWNO As String, ByVal ROWNO As String, _
                                          ByVal isComent As Boolean, _
                                          ByVal fFUZOKURITU As Decimal, ByVal fZATUZAIRITU As Decimal, ByVal fSONOTARITU As Decimal, ByVal rROUMUTANKA As Decimal, ByVal rBUGAKARI As Decimal, ByVal rHOSEI As Decimal, ByVal BETU As String) As Boolean

        ' Tantou is assigned from _TANTOCD but is not used further in this function.
        Dim dr As DataRow, Tantou As String = _TANTOCD
        Dim bUpdate As Boolean = False
        ' Only a positive numeric AUTONO counts as an update; the negative numbers given to new
        ' rows below fail this test.
        If IsNumeric(AUTONO) AndAlso CInt(AUTONO) > 0 Then
            bUpdate = True
        End If

        If bUpdate = True Then
            ' An existing row is matched by AUTONO.
            Dim drU() As DataRow = MainDT.Select("AUTONO=" & CInt(AUTONO))
            If drU.Length = 0 Then
                dr = MainDT.NewRow
            Else
                dr = drU(0)
            End If
        Else
            dr = MainDT.NewRow
        End If
        dr("KID") = KID                                             '工事項目ID
        dr("ZID") = ZID                                             'マスターID
        ' Line breaks in name, spec and remarks are stored as "<>" so each value stays on one
        ' line.
        dr("NAMAE") = NAMAE.Replace(vbCrLf, "<>")                   '名称
        dr("KIKAKU") = KIKAKU.Replace(vbCrLf, "<>")                 '規格
        dr("TANI") = TANI                                           '単位
        dr("BIKOU") = BIKOU.Replace(vbCrLf, "<>")                   '備考
        dr("ROOTNO") = ROOTNO                                       '見積書NO
        '1,見積書NO  ROOTNO
        '    ←＞　TBLBUNRUIのAUTONO
        '2,種別 BUNRUICD
        If BUNRUICD = "" Then
            ' When no category code is passed, it is looked up by the master ID in the shared
            ' _dtMASTER; it stays empty if no master row matches.
            GetMasterDATA_ID(ZID)
            Dim dRow() As DataRow = _dtMASTER.Select("IID='" & ZID & "'")
            If dRow.Length > 0 Then
                BUNRUICD = dRow(0)("BUNRUICD").ToString           '種別→M_HOJO
            End If
        End If
        dr("BUNRUICD") = BUNRUICD                                           '使用マスター
        '3,見積書番号　AUTONO
        Dim moto As Decimal = 0
        dr("HOJOMODE") = HOJOMODE

        ' Heading rows keep whatever quantity, price and amount fields the row already had; none
        ' of them are written here.
        If isComent = True Then
            '中項目の場合、表示単価、表示数量、金額は初期値のままのため、表示はしない（文量人工）
        Else
            If HOJOMODE = "M" Then
                '全項目の場合、
                dr("SURYO") = PTS.CKanmaDEC(SURYO, "", PTSClass.MARUMEKETA.S2, PTSClass.MARUME.HALF)                '数量
                dr("TANKA") = PTS.CKanmaDEC(TANKA, "", PTSClass.MARUMEKETA.S2, PTSClass.MARUME.HALF)                '表示単価
                ' An empty formatted price is stored as "0", so the IsNumeric test below can still
                ' produce an amount.
                If dr("TANKA") = "" Then
                    dr("TANKA") = "0"
                End If
                ' If either value is not numeric, for example a quantity typed as text, the amount
                ' falls back to "0" rather than failing.
                If IsNumeric(dr("TANKA")) And IsNumeric(dr("SURYO")) Then               '単価＊数量＝合計（計上単価をとらなくては正しい行合計が出ない）
                    dr("KINGAKU") = PTS.CKanmaDEC(dr("TANKA"), dr("SURYO"), PTSClass.MARUMEKETA.S2, PTSClass.MARUME.HALF)      '計上金額 合計（表題加筆金額）
                Else
                    dr("KINGAKU") = "0"
                End If

                ' In 'M' mode the display price comes from RITSU rather than TANKA, so the display
                ' total (VIEWTANKA × SURYO) can differ from KINGAKU.
                dr("VIEWTANKA") = PTS.CKanmaDEC(RITSU, "", PTSClass.MARUMEKETA.S2, PTSClass.MARUME.HALF)            '表示単価
                dr("VIEWKINGAKU") = PTS.CKanmaDEC(dr("VIEWTANKA"), dr("SURYO"), PTSClass.MARUMEKETA.S2, PTSClass.MARUME.HALF)
                ' Labour price, man-hour factor, adjustment and the three rates are kept only on
                ' 'M' rows.
                dr("RO") = rROUMUTANKA
                dr("BU") = rBUGAKARI
                dr("HO") = rHOSEI
                dr("H1") = fFUZOKURITU
                dr("H2") = fZATUZAIRITU
                dr("H3") = fSONOTARITU

            Else
                '単価集計形式の項目の場合、表示単価、数量、金額は初期値クリアのため表示しない
                dr("SURYO") = PTS.CKanmaDEC(SURYO, "", PTSClass.MARUMEKETA.S2, PTSClass.MARUME.HALF)                '数量
                dr("TANKA") = PTS.CKanmaDEC(TANKA, "", PTSClass.MARUMEKETA.S2, PTSClass.MARUME.HALF)                '表示単価
                If dr("TANKA") = "" Then
                    dr("TANKA") = "0"
                End If
                If IsNumeric(dr("TANKA")) And IsNumeric(dr("SURYO")) Then               '単価＊数量＝合計（計上単価をとらなくては正しい行合計が出ない）
                    dr("KINGAKU") = PTS.CKanmaDEC(dr("TANKA"), dr("SURYO"), PTSClass.MARUMEKETA.S2, PTSClass.MARUME.HALF)      '計上金額 合計（表題加筆金額）
                Else
                    dr("KINGAKU") = "0"
                End If

                ' Outside 'M' mode the rate is stored as given, and the display price and total
                ' copy the booked price and amount.
                dr("RITSU") = RITSU                 ''M付属見積では必要なし

                dr("VIEWTANKA") = dr("TANKA")                                                                           ''        表示単価→計上単価
                dr("VIEWKINGAKU") = dr("KINGAKU")

            End If
        End If

        dr("TMPNO") = TMPNO
        ' The BETU argument is stored in YOBI1.
        dr("YOBI1") = BETU
        dr("GENKA") = GENKA
        dr("GENKAR") = GENKAR
        dr("URINE") = URINE
        dr("URINER") = URINER
        dr("SSURYO") = SSURYO
        dr("SURYOR") = SURYOR
        ' CHG "1" marks the row as changed.
        dr("CHG") = "1"

        If ROWNO <> "" Then
            dr("ROWNO") = ROWNO
        Else
            ' A missing row number is taken from the row count before this row is added; for
            ' example, with 4 rows in MainDT a new row gets ROWNO 5.
            dr("ROWNO") = MainDT.Rows.Count + 1
        End If
        If VIEWNO <> "" Then
            dr("VIEWNO") = VIEWNO
        Else
            ' "99999" is the placeholder display number that the AllView filter in
            ' SetDG_MITUMORI_0506 leaves out.
            dr("VIEWNO") = "99999"
        End If

        If bUpdate = True Then
        Else
            ' A new row gets a negative AUTONO from the same count; with 4 rows it is -5. This
            ' keeps it apart from positive database keys, and only new rows are added to MainDT
            ' here.
            dr("AUTONO") = (MainDT.Rows.Count + 1) * -1
            MainDT.Rows.Add(dr)
        End If

        '登録
        Return True     '>>>まず登録ボタンを推させる関係上、DB処理を後に回す

    End Function
    '■■■■■■■ 付属TBL登録処理（別の画面から付属テーブルに追加・更新を行う）
    Public Function SubmitHojoTBL(ByVal dtDATA As DataTable) As Boolean
        ' Starts as True and is set to False by any row that fails; processing stops at the first
        ' exception but continues after a non-OK message.
        SubmitHojoTBL = True
        Dim i As Integer
        For i = 0 To dtDATA.Rows.Count - 1
            Dim sqlTXT As String, eMsg As String = ""
            Dim nHANI As String, MODE2 As String = ""
            Dim dtTABLE As New DataTable
            Dim MODE As String = ""
            Dim SURYO As String = "", TANKA As String = "", WARIMASI As String = "", TANI As String = "", CALID As String = "", UD As String = "", wOYAID As String = ""
            Dim rVIEWNAME As String = "", wSETU1 As String = "", wSETU2 As String = ""
            Dim ROOTNO As String, BUNRUICD As String, TDATE As String = "", TSURYO As String = ""
            Dim TNAME As String, WEBID As String
            Dim tTANKA As String = ""
            ' Only the text before the first ':' of HANI is stored, so "A:B" gives "A".
            nHANI = CStr(dtDATA.Rows(i)("HANI").ToString).Split(":"c).GetValue(0)
            ROOTNO = CStr(dtDATA.Rows(i)("ROOTNO").ToString)
            BUNRUICD = CStr(dtDATA.Rows(i)("BUNRUICD").ToString)
            wOYAID = CStr(dtDATA.Rows(i)("OYAID").ToString)
            TNAME = CStr(dtDATA.Rows(i)("TNAME").ToString)
            WEBID = CStr(dtDATA.Rows(i)("WEBID").ToString)
            ' tTANKA is always "0" and is written into the CHK column.
            tTANKA = "0"

            MODE = CStr(dtDATA.Rows(i)("MODES").ToString)
            rVIEWNAME = CStr(dtDATA.Rows(i)("VIEWNAME").ToString)
            wSETU1 = CStr(dtDATA.Rows(i)("SETU1").ToString)
            wSETU2 = CStr(dtDATA.Rows(i)("SETU2").ToString)
            SURYO = CStr(dtDATA.Rows(i)("SURYO").ToString)
            TANKA = CStr(dtDATA.Rows(i)("TANKA").ToString)
            WARIMASI = CStr(dtDATA.Rows(i)("WARIMASI").ToString)
            TANI = CStr(dtDATA.Rows(i)("TANI").ToString)
            CALID = CStr(dtDATA.Rows(i)("CALID").ToString)
            UD = CStr(dtDATA.Rows(i)("UD").ToString)
            '挿入と更新を判定. UD=NULL ならば INSERT
            Dim TXT1 As String = "", TXT2 As String = ""
            ' A non-empty UD selects UPDATE. UD is then used as the AUTONO in the WHERE clause,
            ' and TXT2 supplies the INDATE and UDATE values that close the list.
            If UD <> "" Then
                TXT1 = "UPDATE"
                TXT2 = "'" & TDATE & "',"
                TXT2 += "'" & Now.ToString & "') WHERE AUTONO=" & UD
            Else
                TXT1 = "INSERT"
                TXT2 = "'" & Now.ToString & "',"
                TXT2 += "'')"
            End If
            ' The table name comes from _HOJO_DB; the 22 column names below are matched to the
            ' values by position.
            sqlTXT = TXT1 & " " & _HOJO_DB             '応急処置　上記のトリガーをOFFでは作動しない
            sqlTXT += " (HANI,ROOTNO,BUNRUICD,OYAID,CALID,MODES,SETU1,SETU2,VIEWNAME,KIKAKU,SURYO,WARIMASI,TANI,TANKA,CHK,TNAME,YOBI1,YOBI2,BIKOU,WEBID"
            sqlTXT += ",INDATE,UDATE) VALUES ("
            ' Each text value has its single quotes doubled before it is wrapped in quotes.
            sqlTXT += "'" & nHANI.Replace("'", "''") & "',"
            sqlTXT += "'" & ROOTNO.Replace("'", "''") & "',"
            sqlTXT += "'" & BUNRUICD.Replace("'", "''") & "',"
            sqlTXT += "'" & wOYAID.Replace("'", "''") & "',"
            sqlTXT += "'" & CALID.Replace("'", "''") & "',"
            sqlTXT += "'" & MODE.Replace("'", "''") & "',"
            sqlTXT += "'" & wSETU1.Replace("'", "''") & "',"
            sqlTXT += "'" & wSETU2.Replace("'", "''") & "',"
            sqlTXT += "'" & rVIEWNAME.Replace("'", "''") & "',"

            ' By position, TSURYO fills the KIKAKU column.
            sqlTXT += "'" & TSURYO & "',"                       '帳票の数量、親項目変更による計算をさせない
            sqlTXT += "'" & SURYO.Replace("'", "''") & "',"
            sqlTXT += "'" & WARIMASI.Replace("'", "''") & "',"
            sqlTXT += "'" & TANI.Replace("'", "''") & "',"
            sqlTXT += "'" & TANKA.Replace("'", "''") & "',"
            sqlTXT += "'" & tTANKA & "',"
            sqlTXT += "'" & TNAME.Replace("'", "''") & "',"
            ' YOBI1, YOBI2 and BIKOU are written as empty strings.
            sqlTXT += "'" & "" & "',"
            sqlTXT += "'" & "" & "',"
            sqlTXT += "'" & "" & "',"
            sqlTXT += "'" & WEBID.Replace("'", "''") & "',"
            sqlTXT += TXT2
            Try
                ' QueryDTData reports its outcome through eMsg; any value other than "OK" is shown
                ' to the user, marks the result False, and lets the loop go on.
                dtTABLE = QueryDTData(sqlTXT, eMsg)
                If eMsg <> "OK" Then
                    PTS.ShowMsg(PTSClass.MsgType.FreeError, eMsg, "補助データ登録エラー", "", "")
                    SubmitHojoTBL = False
                End If
            Catch ex As Exception
                ' An exception is only logged, with no message shown, and the remaining rows are
                ' skipped.
                PTS.SaveLog(ex.ToString)
                SubmitHojoTBL = False
                Exit For
            End Try
        Next

    End Function

    ''' <summary>
    ''' Returns the first _dtMASTER row whose IID matches, or Nothing when none does.
    ''' </summary>
    Public Function GetMaster_Array(ByVal chkID As String) As DataRow
        'MASTER TABLEから各データを取得する
        Dim dRow() As DataRow = _dtMASTER.Select("IID='" & chkID & "'")
        If dRow.Length > 0 Then
            Dim nID As String = dRow(0)("IID").ToString

            Dim nKIKAKU As String, nNAMAE As String, nTANI As String       'M_MITUMORI
            Dim nTANKA As String
            nNAMAE = dRow(0)("NAMAE").ToString()                'マスタ名称
            nKIKAKU = dRow(0)("KIKAKU").ToString()              'マスター＿規格
            nTANI = dRow(0)("TANI").ToString()                  'マスター＿単位
            ' An empty unit becomes "式" and an empty price becomes "0". These are written into the
            ' cached master row itself, so later lookups see the defaults too.
            If nTANI = "" Then
                dRow(0)("TANI") = "式"
            End If
            nTANKA = dRow(0)("TANKA").ToString()                 'マスター＿単価
            If nTANKA = "" Then
                dRow(0)("TANKA") = "0"
            End If
            Return dRow(0)
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns Nothing when the row's quantity or price is not numeric; otherwise it returns the
    ''' twelve-column table defined here, with no rows added.
    ''' </summary>
    Public Function GetHOJOShukei(ByVal drMITUMORI As DataRow) As DataTable
        Dim dtMitsumori As New DataTable
        dtMitsumori.Columns.Add("MODE")
        dtMitsumori.Columns.Add("NAMAE")
        dtMitsumori.Columns.Add("TANI")
        dtMitsumori.Columns.Add("USURYO")
        dtMitsumori.Columns.Add("UTANKA")
        dtMitsumori.Columns.Add("UKINGAKU") 'M　集計→　付属見積書の合計
        dtMitsumori.Columns.Add("GSURYO")
        dtMitsumori.Columns.Add("GTANKA")
        dtMitsumori.Columns.Add("GKINGAKU")
        dtMitsumori.Columns.Add("MSURYO")
        dtMitsumori.Columns.Add("MTANKA")
        dtMitsumori.Columns.Add("MKINGAKU")
        Dim rRoumutokei As Decimal = 0

        'G集計　→　自社細目
        'M集計　→　付属見積

        'M見積書変更前、　仮合計とC見積書毎の見積書合計が一致する必要がある.
        '→一致数を見ない
        '≪不一致数の多い
        'A丸め差分処理、　行を追加して丸めする.
        '   見積合計から端数を抜く
        '   各行の見積合計を積算・・・・①
        '       見積合計－①　の差額を丸め差額行として作成
        '       （仮合計）＝各行の計上単価＊数量の積算値



        Dim TANKAG As String = drMITUMORI("TANKA").ToString     '綴じデータと総合計を再計算する際計上単価計算で使用
        Dim TANKAU As String = ""       '計上単価　（積算急算）
        Dim MODE As String = ""
        Dim SURYOM As Decimal = 0       '数量1 (積算用)
        Dim NSURYOG As Decimal = 0      '数量2 (内訳数量／歩掛/総数量)
        Dim SURYOU As Decimal = 1     '数量3 (九工数量／掛上/自社系数量)
        Dim rRoumutanka As Single = 0 '労務単価　労務費円 ROUMUTANKA
        Dim uKINGAKU As Decimal = 0         '内訳　包括金額
        Dim gKINGAKU As Decimal = 0         '細目　参考用
        Dim SKINGAKU As Decimal = 0         '計上単価　（積算急算）

        ' Because of this check, the CDec calls on TANKA below always get a numeric string.
        If IsNumeric(drMITUMORI("SURYO").ToString) = False Or IsNumeric(TANKAG) = False Then
            Return Nothing
        End If
        ' The reference amount is the plain price when GENKA is empty; otherwise it is the price
        ' times GENKAR, for example "2000" × "0.8" = 1600, and it stays 0 if GENKAR is empty or
        ' not numeric.
        If drMITUMORI("GENKA").ToString() = "" Then '内訳金額を取得
            gKINGAKU = CDec(drMITUMORI("TANKA").ToString)    '参考金額 GENKA
        Else
            If drMITUMORI("GENKAR").ToString() <> "" AndAlso IsNumeric(drMITUMORI("GENKAR").ToString) Then
                gKINGAKU = TANKAG * CDec(drMITUMORI("GENKAR").ToString)
            End If
        End If
        ' The same rule applies to URINE and URINER: the plain price when URINE is empty,
        ' otherwise the price times URINER.
        If drMITUMORI("URINE").ToString() = "" Then '九工金額を取得
            SKINGAKU = CDec(drMITUMORI("TANKA").ToString)    '包括金額 URINE
        Else
            If drMITUMORI("URINER").ToString() <> "" AndAlso IsNumeric(drMITUMORI("URINER").ToString) Then
                SKINGAKU = TANKAG * CDec(drMITUMORI("URINER").ToString)
            End If
        End If
        '掛け率　再検討
        If IsNumeric(drMITUMORI("SURYOR").ToString) Then
            ' The quantity factor stays 1 unless SURYOR holds a number.
            SURYOU = CDec(drMITUMORI("SURYOR").ToString)
        End If

        Return dtMitsumori

    End Function
End Module
