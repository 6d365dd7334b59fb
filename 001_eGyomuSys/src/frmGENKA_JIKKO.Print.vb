' Prints an execution-budget cost report and saves free-entry notes and budget figures for each
' classification row. PrintPage first draws fixed items read from a layout file, then draws detail
' rows from _ViewDR beginning at _intK, and ends with a footer of codes gathered from the GAICHU
' column. _intK and _prtMode carry over between PrintPage calls, so each page resumes where the
' previous one stopped. ADD_Data updates or inserts a JK_KIJI row and then reloads _dtKIJI, which
' the combo box lookup also reads. The isValueChg flag stops grid edits made by the code itself
' from being saved a second time.
Imports ValreRen
Imports ValreRen.PTSClass
Imports Microsoft.Office.Interop

Partial Public Class frmGENKA_JIKKO
    Inherits System.Windows.Forms.Form

#Region "変数"

    ''' <summary>
    ''' Values for _prtMode in the print loop. Only DATA, DATA_LINE and FOOTER do work there,
    ''' HEAD_LINE does nothing when matched, and HEAD has no case.
    ''' </summary>
    Private Enum PrtMode
        DATA = 0            'データ
        FOOTER = 1          'フッター
        HEAD = 2            '先頭行
        HEAD_LINE = 3       '先頭行下線
        DATA_LINE = 5       'データ下線
    End Enum

    ''' <summary>
    ''' 比較データの取得元。MITU は MITUMORI と同じ値。
    ''' </summary>
    Private Enum GETMODES
        MITUMORI = 0        '見積り
        MITU = 0
        NIPPO = 1           '日報
        GAICHU = 2          '外注
    End Enum

    Private Enum MODES
        DAI_VIEW = 0        '大分類
        SMALL_VIEW = 1      '小分類
        ALL_VIEW = 2        '全明細
    End Enum

    ''' <summary>
    ''' Excel の定数と同じ値（frmEXCEL と同じ）。
    ''' </summary>
    Enum XlBordersIndex
        xlDiagonalDown = 5
        xlDiagonalUp = 6
        xlEdgeBottom = 9
        xlEdgeLeft = 7
        xlEdgeRight = 10
        xlEdgeTop = 8
        xlInsideHorizontal = 12
        xlInsideVertical = 11
    End Enum

    Enum XlLineStyle
        xlContinuous = 1
        xlDash = -4115
        xlDashDot = 4
        xlDashDotDot = 5
        xlDot = -4118
        xlDouble = -4119
        xlLineStyleNone = -4142
        xlSlantDashDot = 13
    End Enum
    Enum XlBorderWeight
        xlHairline = 1
        xlMedium = -4138
        xlThick = 4
        xlThin = 2
    End Enum
#End Region

#Region "実行予算完成工事原価の印刷用情報読込とプリント処理"

    ''' <summary>
    ''' Draws one page per call. It draws the fixed layout items, then up to _MaxRowCnt + 1 row
    ''' slots spaced 20 units apart. Printing continues to further pages until the FOOTER case
    ''' clears HasMorePages.
    ''' </summary>
    Private Sub PrintDocument_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

        Dim PrtFontSize As Integer
        Dim PrtX As Integer
        Dim PrtY As Integer
        Dim PrtWidth As Integer
        Dim PrtHeight As Integer
        Dim PrtStr As String
        Dim PrtFS As FontStyle
        Dim PrtYS As Integer
        Dim wsFILENAME As String
        Dim i As Integer
        Dim wPrtPosition_X As StringAlignment
        Dim wPrtPosition_Y As StringAlignment
        Dim golf As System.Drawing.Image
        Dim bx As Integer
        Dim isMatch As Boolean
        Dim wPrtYS As Integer
        Dim Catch3 As String


        PrtX = 0

        wsFILENAME = ""
        wsFILENAME = File_M_T

        ' Leaving before HasMorePages is set to True ends the print job after this page, because a
        ' new PrintPageEventArgs starts with HasMorePages as False.
        If Not System.IO.File.Exists(wsFILENAME) Then
            Call PTS.ShowMsg(MsgType.FreeError, "印刷用情報ファイルが見つかりません。", "印刷エラー", "", "")
            Exit Sub
        End If

        Dim dtKIJOU As New DataTable
        ' Each row of the loaded table is one fixed item: position (colX, colY), size (colW,
        ' colH), text (colMOJI), alignment (colPX, colPY), font size and style.
        dtKIJOU = LoadFile(wsFILENAME)

        If dtKIJOU.Rows.Count = 0 Then
            Call PTS.ShowMsg(MsgType.FreeError, "印刷用情報ファイルがこわれています。", "印刷エラー", "", "")
            Exit Sub
        End If

        '固定項目　設定
        For i = 0 To dtKIJOU.Rows.Count - 1

            ' Prefixing "0" turns an empty cell into "0" and therefore 0, while "120" becomes
            ' "0120", which is still 120.
            PrtX = CInt(0 & dtKIJOU.Rows(i)("colX").ToString)
            PrtY = CInt(0 & dtKIJOU.Rows(i)("colY").ToString)
            PrtStr = dtKIJOU.Rows(i)("colMOJI").ToString
            ' Placeholders are filled from the form. For example, ID 123, branch 1 and name ABC
            ' give "( 123-1 ) ABC". [MITUDATE] is always today's date.
            PrtStr = PrtStr.Replace("[KENMEIID]", "( " & txtKenmeiID.Text & "-" & txtKENMEIEDA.Text & " ) " & txtKENMEI.Text)
            PrtStr = PrtStr.Replace("[TSAKI]", txtJSAKI.Text)
            PrtStr = PrtStr.Replace("[MITUDATE]", Now.ToString("yyyy/MM/dd"))
            PrtStr = PrtStr.Replace("[KOUKI]", txtKOUKIS.Text & " ～ " & txtKOUKIE.Text)
            PrtStr = PrtStr.Replace("[KINGAKU]", PTS.CKanmaI(txtJKINGAKU.Text))

            ' An unrecognised colPX keeps the previous item's alignment. For the first item it
            ' keeps Near, the default value 0 of StringAlignment.
            Select Case dtKIJOU.Rows(i)("colPX").ToString
                Case "Near"
                    wPrtPosition_X = StringAlignment.Near
                Case "Far"
                    wPrtPosition_X = StringAlignment.Far
                Case "Center"
                    wPrtPosition_X = StringAlignment.Center
            End Select

            Select Case dtKIJOU.Rows(i)("colPY").ToString
                Case "Near"
                    wPrtPosition_Y = StringAlignment.Near
                Case "Far"
                    wPrtPosition_Y = StringAlignment.Far
                Case "Center"
                    wPrtPosition_Y = StringAlignment.Center
            End Select

            PrtWidth = CInt(0 & dtKIJOU.Rows(i)("colW").ToString)
            PrtHeight = CInt(0 & dtKIJOU.Rows(i)("colH").ToString)

            PrtFontSize = CInt(0 & dtKIJOU.Rows(i)("colFontSize").ToString)

            ' Resetting to Regular before the Select means an unknown colType prints in regular
            ' style instead of inheriting the previous item's style.
            PrtFS = FontStyle.Regular

            '途中のバージョンのデータ対応。暫定で残しておく
            Select Case dtKIJOU.Rows(i)("colType").ToString
                Case "通常"
                    PrtFS = FontStyle.Regular
                Case "斜体"
                    PrtFS = FontStyle.Italic
                Case "太字"
                    PrtFS = FontStyle.Bold
                Case "斜体＋太字"
                    PrtFS = FontStyle.Italic Or FontStyle.Bold
            End Select
            Select Case PrtStr

                ' For LINE items, colW and colH are used as the end point of the line, not as a
                ' width and height.
                Case "LINE"
                    Using linePen As New System.Drawing.Pen(Color.Black, CSng(0.5))
                        e.Graphics.DrawLine(linePen, PrtX, PrtY, PrtWidth, PrtHeight)
                    End Using

                Case Else
                    ' The length check protects Substring(0, 3), which would throw on text shorter
                    ' than three characters.
                    If PrtStr.Length > 2 Then
                        If PrtStr.Substring(0, 3) = "IMG" AndAlso PrtStr.IndexOf("/"c) >= 0 Then
                            ' The image path is the text after the first "/" of the cell.
                            golf = Image.FromFile(PrtStr.Substring(PrtStr.IndexOf("/"c) + 1))
                            ' The image is scaled to fill the colW × colH rectangle. Disposing it
                            ' afterwards releases the file that Image.FromFile keeps open.
                            e.Graphics.DrawImage(golf, PrtX, PrtY, PrtWidth, PrtHeight)
                            golf.Dispose()
                        Else
                            ' "<>" in layout text becomes a line break. Text of two characters or
                            ' fewer takes the other branch unchanged, so a lone "<>" prints as it
                            ' is.
                            Call PrintString(e, PrtStr.Replace("<>", vbNewLine), wPrtPosition_Y, wPrtPosition_X, PrtX, PrtY, PrtWidth, PrtHeight, PrtFontSize, PrtFS, False, "ＭＳ Ｐ明朝")
                        End If
                    Else
                        Call PrintString(e, PrtStr, wPrtPosition_Y, wPrtPosition_X, PrtX, PrtY, PrtWidth, PrtHeight, PrtFontSize, PrtFS, False, "ＭＳ Ｐ明朝")
                    End If

            End Select

        Next

        Dim [Catch] As String
        [Catch] = ""
        Dim Catch2 As String
        Catch2 = ""
        Dim Byou As Integer = 0
        ' gakunen is kept across pages of one print job, so the footer lists the codes gathered
        ' from rows on all pages; the first page of a job (_intK still 0) starts it empty.
        Static gakunen(4) As String
        ' cnt_stu counts the footer slots filled so far. It persists with gakunen across pages.
        Static cnt_stu As Integer = 0
        If _intK = 0 Then Array.Clear(gakunen, 0, gakunen.Length) : cnt_stu = 0
        ' Set to True up front so that another page is requested unless the FOOTER case is reached
        ' on this page.
        e.HasMorePages = True
        Dim PAGE As Integer = 0
        ' Row slots start at Y 170. Slot bx is drawn at 170 + 20 × bx, so slot 3 is at 230.
        Byou = 170
        '繰り返し印刷処理
        For bx = 0 To _MaxRowCnt

            PrtYS = (bx * 20) + Byou

            Select Case _prtMode

                Case PrtMode.HEAD_LINE

                ' Reducing bx before Continue For cancels the loop's increment, so the same Y slot
                ' is used again in DATA mode.
                Case PrtMode.DATA_LINE : bx -= 1 '改行処理をスキップさせる
                    _prtMode = PrtMode.DATA
                    Continue For

                ' Each slot prints at most one row of _ViewDR, at index _intK, then moves the
                ' index on.
                Case PrtMode.DATA
                    '明細行印刷==============================================================
                    Dim HColY As Integer = 0

                    Dim TColX As Integer = -1
                    Dim TFontSize As Integer = 9   '20/07/08

                    If _intK <= _ViewDR.Length - 1 Then

                        Dim wNO As String = ""                   'NO
                        Dim wNAMAE As String = ""                '名称
                        Dim wGENKA As String = ""                '原価
                        Dim wJIKKO1 As String = ""               '実行予算1
                        Dim wGAICHUKINGAKU As String = ""        '外注金額
                        Dim wJIKKO2 As String = ""               '実行予算2
                        Dim wSA As String = ""                   '差額(2-3)
                        Dim wNIPPO As String = ""                '日報
                        Dim wBIKOU As String = ""                '備考
                        Dim wZOGEN As String = ""                '増減

                        Dim arr() As String
                        Dim Gakusei As Integer

                        ' Stored values keep line breaks as "<>", the same form ADD_Data writes,
                        ' so they are turned back into new lines for printing.
                        wNO = _ViewDR(_intK)("NO").ToString.Replace("<>", vbNewLine)
                        wNAMAE = _ViewDR(_intK)("NAMAE").ToString.Replace("<>", vbNewLine)
                        wGENKA = _ViewDR(_intK)("GENKA").ToString.Replace("<>", vbNewLine)
                        wJIKKO1 = _ViewDR(_intK)("JIKKO1").ToString.Replace("<>", vbNewLine)
                        wGAICHUKINGAKU = _ViewDR(_intK)("GAICHUKINGAKU").ToString.Replace("<>", vbNewLine)
                        wJIKKO2 = _ViewDR(_intK)("JIKKO2").ToString.Replace("<>", vbNewLine)
                        wSA = _ViewDR(_intK)("SA").ToString.Replace("<>", vbNewLine)
                        wNIPPO = _ViewDR(_intK)("NIPPO").ToString.Replace("<>", vbNewLine)
                        wBIKOU = _ViewDR(_intK)("BIKOU").ToString.Replace("<>", vbNewLine)
                        wZOGEN = _ViewDR(_intK)("ZOGEN").ToString.Replace("<>", vbNewLine)

                        ' Names longer than 30 characters move the row up 3 units, leaving room
                        ' for wrapped text in the 25-unit-high cells.
                        If wNAMAE.Length > 30 Then
                            HColY = -3
                        End If


                        ' GAICHU is a comma list of entries. The text after the first ":" of each
                        ' entry is collected, so "A:X1,B:Y2" yields X1 and Y2.
                        arr = _ViewDR(_intK)("GAICHU").ToString.Split(",")
                        For Gakusei = 0 To arr.Length - 1
                            '「：」区切りが存在すること
                            If arr(Gakusei).Split(":").Length > 1 Then

                                Catch3 = arr(Gakusei).Split(":").GetValue(1)

                                '項目にない科目が存在する場合
                                isMatch = False
                                ' The match uses InStr, so a code counts as already present if it
                                ' occurs anywhere inside a slot. That includes slot 4's comma
                                ' list, or inside a longer code, so "A" matches a slot holding
                                ' "AB".
                                For j As Integer = 0 To 4
                                    If InStr(gakunen(j), Catch3) > 0 Then
                                        isMatch = True
                                        Exit For
                                    End If
                                Next

                                If Not isMatch Then
                                    ' The first five new codes fill slots 0 to 4. After that,
                                    ' cnt_stu is 5, so each further code is added to slot 4 with a
                                    ' comma: a sixth code F turns "E" into "E,F".
                                    If cnt_stu > 4 Then
                                        cnt_stu = 4
                                        gakunen(cnt_stu) &= "," & Catch3
                                    Else
                                        gakunen(cnt_stu) = Catch3
                                    End If
                                    cnt_stu += 1

                                End If

                            End If
                        Next Gakusei

                        '項目
                        Call PrintString(e, wNO, StringAlignment.Center, StringAlignment.Far, 10, PrtYS + HColY, 40, 25, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                        ' Columns sit at fixed X positions from 10 to 710, each 25 units high.
                        ' ZOGEN is printed at 500, NIPPO at 570 and SA at 640. BIKOU uses size 8
                        ' and is left-aligned.
                        Call PrintString(e, wNAMAE, StringAlignment.Center, StringAlignment.Near, 50, PrtYS + HColY, 160, 25, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                        Call PrintString(e, wGENKA, StringAlignment.Center, StringAlignment.Far, 210, PrtYS + HColY, 80, 25, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                        Call PrintString(e, wJIKKO1, StringAlignment.Center, StringAlignment.Far, 290, PrtYS + HColY, 70, 25, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                        Call PrintString(e, wGAICHUKINGAKU, StringAlignment.Center, StringAlignment.Far, 360, PrtYS + HColY, 70, 25, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                        Call PrintString(e, wJIKKO2, StringAlignment.Center, StringAlignment.Far, 430, PrtYS + HColY, 70, 25, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                        Call PrintString(e, wZOGEN, StringAlignment.Center, StringAlignment.Far, 500, PrtYS + HColY, 70, 25, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                        Call PrintString(e, wNIPPO, StringAlignment.Center, StringAlignment.Far, 570, PrtYS + HColY, 70, 25, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                        Call PrintString(e, wSA, StringAlignment.Center, StringAlignment.Far, 640, PrtYS + HColY, 70, 25, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                        Call PrintString(e, wBIKOU, StringAlignment.Center, StringAlignment.Near, 710, PrtYS + HColY, 100, 25, 8, FontStyle.Regular, False, "ＭＳ Ｐ明朝")

                        ' Advancing the shared index lets the next slot, or the next page,
                        ' continue with the following row.
                        _intK = _intK + 1
                    End If

                    ' When _ViewDR is empty this switches to FOOTER on the first slot. If the last
                    ' row fills the last slot, the next page prints only the fixed items and the
                    ' footer.
                    If _intK > _ViewDR.Length - 1 Then _prtMode = PrtMode.FOOTER

                ' The footer prints the five code slots at X 25 and Y 1042, 1062, … 1122, then
                ' ends the job and returns, skipping any remaining slots.
                Case PrtMode.FOOTER
                    'フッター
                    For i2 As Integer = 0 To 4
                        wPrtYS = 1042 + 20 * i2
                        Call PrintString(e, gakunen(i2), StringAlignment.Near, StringAlignment.Near, 25, wPrtYS, 240, 25, 10, FontStyle.Regular, False, "ＭＳ Ｐ明朝")


                    Next
                    e.HasMorePages = False
                    Return

            End Select

        Next bx

    End Sub
#End Region

#Region "Function ADD_Data() 追加データを保持するTABLEに追加"
    ''' <summary>
    ''' Saves the note and figures for row IDX of _dtMain. It looks for a JK_KIJI row with the same
    ''' ROOTNO, BUNRUICD and NAMAE in _dtKIJI, updates or inserts it, and then reloads _dtKIJI for
    ''' the current project. It returns True on success. It returns False when QueryDTData does not
    ''' report "OK" or when an exception occurs, because the Catch never assigns a result.
    ''' </summary>
    Private Function ADD_Data(ByVal IDX As Integer, ByVal KIJI As String, _
                                 ByVal JIKKO1 As String, ByVal JIKKO2 As String, ByVal ZOGEN As String) As Boolean

        Dim SQL As String
        Dim ERRMSG As String
        Dim dr As DataRow
        Dim ROOTNO As String
        Dim BUNRUICD As String
        Dim NAMAE As String
        Dim dtTemp As DataTable

        Dim Indate As String
        Dim Udate As String

        Dim foundRecord() As DataRow

        isKIJIADD = True


        Try

            '入力された分類にHTML形式の改行がある場合、
            '登録では「<>」にＲ．
            KIJI = KIJI.Replace(vbNewLine, "<>")

            '------------------------------------------------------------------------
            '実行予算完成工事原価からの追加なので、入力している対象レコードが存在
            '
            '何件かの科目と、名称（固定資産・工事用地などが必ず存在している
            '
            '------------------------------------------------------------------------

            Dim vSIGN As String = ""　'OPERATIONSIGN
            ERRMSG = ""
            dtTemp = New DataTable
            Dim vWHERE As String = ""

            '----------------------------------------------------------------------
            '入力している対象レコードをキーで検索して存在の確認
            '
            '----------------------------------------------------------------------
            dr = _dtMain.Rows(IDX)
            ROOTNO = ""
            BUNRUICD = ""
            NAMAE = ""
            ROOTNO = dr("ROOTNO").ToString
            ' BUNRUICD is read only when the grid has a column named ROOT, and NAMAE only when it
            ' has BUNRUI. Otherwise both stay empty for the lookup and the insert.
            If Not DataGridView1.Columns("ROOT") Is Nothing Then BUNRUICD = dr("BUNRUICD").ToString
            If Not DataGridView1.Columns("BUNRUI") Is Nothing Then NAMAE = dr("NAMAE").ToString
            ' Single quotes are doubled so the value stays inside its literal, e.g. O'Neil becomes
            ' O''Neil. The same text serves as a DataTable.Select filter and as an SQL WHERE
            ' clause.
            vWHERE = "ROOTNO='" & Replace(ROOTNO, "'", "''") & "' AND " & _
                     "BUNRUICD='" & Replace(BUNRUICD, "'", "''") & "' AND " & _
                     "NAMAE='" & Replace(NAMAE, "'", "''") & "'"

            Dim WK_DATA_EXIST As Boolean
            WK_DATA_EXIST = False
            ' Only the first matching record is used when several match.
            foundRecord = _dtKIJI.Select(vWHERE)
            If foundRecord.Length > 0 Then WK_DATA_EXIST = True

            Indate = ""
            Udate = ""
            If WK_DATA_EXIST Then   '既に同じレコードが在る時　UPDATEとする
                vSIGN = "UPDATE"
                Indate = foundRecord(0)("INDATE").ToString
                Udate = Now.ToString
            Else
                ' New rows get today's INDATE and an empty UDATE. An update only writes UDATE.
                vSIGN = "INSERT"
                Indate = Now.ToString
            End If

            '-----------------------------------------------------------------------
            'JK_KIJIのレコードを作成
            '
            '-----------------------------------------------------------------------
            If WK_DATA_EXIST Then
                ' The UPDATE is limited to the current project (_KENMEIID, _KENMEIEDA) and the
                ' same key condition used for the lookup.
                SQL = vSIGN & " JK_KIJI SET"
                SQL = SQL & " KIJI='" & Replace(KIJI, "'", "''") & "',"
                SQL = SQL & " JIKKO1='" & Replace(JIKKO1, "'", "''") & "',"
                SQL = SQL & " JIKKO2='" & Replace(JIKKO2, "'", "''") & "',"
                SQL = SQL & " ZOGEN='" & Replace(ZOGEN, "'", "''") & "',"
                SQL = SQL & " UDATE='" & Udate & "'"
                SQL &= " WHERE KENMEIID='" & Replace(_KENMEIID, "'", "''") & "' AND KENMEIEDA='" & Replace(_KENMEIEDA, "'", "''") & "'"
                SQL &= " AND " & vWHERE
            Else
                SQL = vSIGN & " JK_KIJI"

                ' Fifteen columns match fifteen values: nine data fields, empty strings for
                ' DELMARK, YOBI1, YOBI2 and CHG, then INDATE and UDATE.
                SQL = SQL & " (KENMEIID,KENMEIEDA,ROOTNO,BUNRUICD,NAMAE,KIJI,JIKKO1,JIKKO2,ZOGEN,DELMARK,YOBI1,YOBI2,CHG,INDATE,UDATE) VALUES ("
                SQL = SQL & "'" & Replace(_KENMEIID, "'", "''") & "',"
                SQL = SQL & "'" & Replace(_KENMEIEDA, "'", "''") & "',"
                SQL = SQL & "'" & Replace(ROOTNO, "'", "''") & "',"
                SQL = SQL & "'" & Replace(BUNRUICD, "'", "''") & "',"
                SQL = SQL & "'" & Replace(NAMAE, "'", "''") & "',"
                SQL = SQL & "'" & Replace(KIJI, "'", "''") & "',"
                SQL = SQL & "'" & Replace(JIKKO1, "'", "''") & "',"
                SQL = SQL & "'" & Replace(JIKKO2, "'", "''") & "',"
                SQL = SQL & "'" & Replace(ZOGEN, "'", "''") & "',"
                SQL = SQL & "'" & "',"
                SQL = SQL & "'" & "',"
                SQL = SQL & "'" & "',"
                SQL = SQL & "'" & "',"


                SQL = SQL & "'" & Indate & "',"
                SQL = SQL & "'" & Udate & "')"
            End If

            dtTemp = QueryDTData(SQL, ERRMSG)
            ' Success is signalled by QueryDTData setting ERRMSG to "OK". Any other text is shown
            ' to the user as the error.
            If ERRMSG <> "OK" Then
                Call PTS.ShowMsg(MsgType.FreeError, ERRMSG, Me.Text, "", "")
                ADD_Data = False
                Exit Function
            End If

            '-----------------------------------------------------------------------
            '対象の案件のレコードを取得のSQLで最新のテーブルを再取得しておく
            '
            '-----------------------------------------------------------------------
            SQL = "SELECT * FROM JK_KIJI"
            SQL = SQL & " WHERE KENMEIID='" & Replace(_KENMEIID, "'", "''") & "' AND KENMEIEDA='" & Replace(_KENMEIEDA, "'", "''") & "'"
            ' Reloading keeps _dtKIJI current, so the next lookup here or in
            ' cmbBUNRUI2_SelectedIndexChanged sees the saved row. The ERRMSG of this reload is not
            ' checked.
            _dtKIJI = QueryDTData(SQL, ERRMSG)
            ADD_Data = True

        Catch ex As Exception
            Call PTS.SaveLog(ex.ToString)
            Call PTS.ShowMsg(MsgType.FreeError, ex.Message, Me.Text, "", "")
        End Try

    End Function
#End Region

    ''' <summary>
    ''' Saves the free-entry fields for the selected classification. The combo index is used
    ''' directly as the row index into _dtMain and DataGridView1, so the combo items must be in the
    ''' same order as those rows.
    ''' </summary>
    Private Sub btnKIJI_ADD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKIJI_ADD.Click

        Dim rtn As DialogResult
        Dim IDX As Integer
        Dim Msg As String

        If Not cmbBUNRUI2.SelectedIndex < 0 Then

            Msg = ""
            Msg = "登録分類データにフリー入力のデータを登録します。よろしいですか？" & vbNewLine
            Msg = Msg & "（入力済みの場合は「上書き」になります）" & vbNewLine
            rtn = System.Windows.Forms.MessageBox.Show(Msg, "登録確認", _
                                                          MessageBoxButtons.YesNo, _
                                                          MessageBoxIcon.Question)
            If rtn <> DialogResult.Yes Then Return
            IDX = cmbBUNRUI2.SelectedIndex
            If ADD_Data(IDX, txtKIJI.Text, txtYGAIF.Text, txtYGAIB.Text, txtZOGEN.Text) Then
                ' isValueChg is held True while cells are written, so CellValueChanged returns at
                ' once instead of saving the same row again.
                isValueChg = True
                DataGridView1.Rows(IDX).Cells("JIKKO1").Value = txtYGAIF.Text
                DataGridView1.Rows(IDX).Cells("JIKKO2").Value = txtYGAIB.Text
                DataGridView1.Rows(IDX).Cells("ZOGEN").Value = txtZOGEN.Text
                ' Line breaks are stored in the cell as "<>", matching what ADD_Data saved.
                DataGridView1.Rows(IDX).Cells("BIKOU").Value = txtKIJI.Text.Replace(vbNewLine, "<>")
                isValueChg = False
                Call PTS.ShowMsg(MsgType.FreeInfomation, "登録しました。", "データ処理", "", "")
            End If

        Else
            Call PTS.ShowMsg(MsgType.FreeError, "登録する分類を選択してください。", "登録処理エラー", "", "")
        End If

    End Sub

#Region "分類選択"
    ''' <summary>
    ''' Splits the selected item on ":". Two parts filter by ROOTNO, three add BUNRUICD, four add
    ''' NAMAE, and any other count returns without changing the fields. For example, "01:02:X:"
    ''' gives ROOTNO 01, BUNRUICD 02 and NAMAE X.
    ''' </summary>
    Private Sub cmbBUNRUI2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbBUNRUI2.SelectedIndexChanged
        Dim vSTR As String
        Dim wSTR() As String
        Dim foundRecords() As DataRow

        If Not cmbBUNRUI2.SelectedIndex < 0 Then

            vSTR = cmbBUNRUI2.SelectedItem
            Dim vWHERE As String = ""

            wSTR = vSTR.Split(":")
            If wSTR.Length = 2 Then
                vWHERE = "ROOTNO='" & Replace(wSTR(0), "'", "''") & "'"
            ElseIf wSTR.Length = 3 Then
                vWHERE = "ROOTNO='" & Replace(wSTR(0), "'", "''") & "' AND " & _
                         "BUNRUICD='" & Replace(wSTR(1), "'", "''") & "'"
            ElseIf wSTR.Length = 4 Then
                vWHERE = "ROOTNO='" & Replace(wSTR(0), "'", "''") & "' AND " & _
                         "BUNRUICD='" & Replace(wSTR(1), "'", "''") & "' AND NAMAE='" & Replace(wSTR(2), "'", "''") & "'"
            Else
                Return
            End If

            foundRecords = _dtKIJI.Select(vWHERE)
            ' Fields come from the first matching saved record, or are cleared when no record
            ' matches.
            If foundRecords.Length > 0 Then
                txtKIJI.Text = foundRecords(0)("KIJI").ToString
                txtYGAIF.Text = foundRecords(0)("JIKKO1").ToString
                txtYGAIB.Text = foundRecords(0)("JIKKO2").ToString
                txtZOGEN.Text = foundRecords(0)("ZOGEN").ToString
            Else
                txtKIJI.Text = ""
                txtYGAIF.Text = ""
                txtYGAIB.Text = ""
                txtZOGEN.Text = ""
            End If

            Dim DataView As DataTable
            DataView = New DataTable
            ' The grid's DataSource is used as a DataTable, replacing the empty table created just
            ' before.
            DataView = DataGridView1.DataSource
            Dim foundRecordView() As DataRow
            If wSTR.Length > 1 Then
                ' The grid row is looked up by NAMAE equal to the item's second part, the same
                ' part used as BUNRUICD in the _dtKIJI filter.
                foundRecordView = DataView.Select("NAMAE='" & Replace(wSTR(1), "'", "''") & "'")
                If foundRecordView.Length > 0 Then
                    txtKAN.Text = foundRecordView(0)("NIPPO").ToString
                    txtMITU.Text = foundRecordView(0)("GENKA").ToString
                    txtGAI.Text = foundRecordView(0)("GAICHUKINGAKU").ToString
                Else
                    txtKAN.Text = ""
                    txtMITU.Text = ""
                    txtGAI.Text = ""
                End If
            End If
        End If
    End Sub
#End Region

#Region "選択ボタンをクリックで下欄に設定"
    ''' <summary>
    ''' Reacts only to clicks on button columns in data rows. A RowIndex of -1 means the header, and
    ''' a nonzero IsClick is treated as True.
    ''' </summary>
    Private Sub DataGridView1_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        Dim IsClick As Integer
        IsClick = If(TypeOf Me.DataGridView1.Columns(e.ColumnIndex) Is DataGridViewButtonColumn AndAlso e.RowIndex >= 0, 1, 0)

        If IsClick Then
            Dim vKENMEIID As String = ""
            Dim vKENMEIEDA As String = ""
            Dim vLASTDATE As String = ""
            Dim vDATE As String = ""
            Dim dtTemp As New DataTable
            Dim ColumnName As String = Me.DataGridView1.Columns(e.ColumnIndex).Name
            Select Case ColumnName
                Case "SEL"
                    'For Next の一致したITEMをコンボボックスのITEN形態テーブルのINDEX
                    For j As Integer = 0 To cmbBUNRUI2.Items.Count - 1
                        ' Selecting the matching combo item raises
                        ' cmbBUNRUI2_SelectedIndexChanged, which fills the fields from _dtKIJI
                        ' first. The lines below then overwrite them with the grid row's values.
                        ' If no item matches, the current selection stays.
                        If DataGridView1.Rows(e.RowIndex).Cells("NAMAE").Value.ToString = cmbBUNRUI2.Items(j).ToString Then
                            cmbBUNRUI2.SelectedIndex = j
                            Exit For
                        End If
                    Next

                    txtYGAIF.Text = DataGridView1.Rows(e.RowIndex).Cells("JIKKO1").Value.ToString
                    txtYGAIB.Text = DataGridView1.Rows(e.RowIndex).Cells("JIKKO2").Value.ToString
                    txtZOGEN.Text = DataGridView1.Rows(e.RowIndex).Cells("ZOGEN").Value.ToString
                    ' The multi-line text box shows "<>" as real line breaks.
                    txtKIJI.Text = DataGridView1.Rows(e.RowIndex).Cells("BIKOU").Value.ToString.Replace("<>", vbNewLine)

                    txtGAI.Text = DataGridView1.Rows(e.RowIndex).Cells("GAICHUKINGAKU").Value.ToString
                    txtMITU.Text = DataGridView1.Rows(e.RowIndex).Cells("GENKA").Value.ToString
                    txtKAN.Text = DataGridView1.Rows(e.RowIndex).Cells("NIPPO").Value.ToString

            End Select

        End If

    End Sub
#End Region

#Region "工事内訳書_書名の変更"
    ''' <summary>
    ''' Saves the edited row immediately through ADD_Data. The flag blocks re-entry and skips
    ''' changes made by the code itself. ADD_Data's result is ignored because it shows its own
    ''' errors.
    ''' </summary>
    Private Sub DataGridView1_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellValueChanged
        If isValueChg Then Return
        isValueChg = True

        Dim IDX As Integer
        Dim JIKKO1 As String
        Dim JIKKO2 As String
        Dim ZOGEN As String
        Dim KIJI As String

        IDX = e.RowIndex
        JIKKO1 = DataGridView1.Rows(e.RowIndex).Cells("JIKKO1").Value.ToString
        JIKKO2 = DataGridView1.Rows(e.RowIndex).Cells("JIKKO2").Value.ToString
        ZOGEN = DataGridView1.Rows(e.RowIndex).Cells("ZOGEN").Value.ToString
        KIJI = DataGridView1.Rows(e.RowIndex).Cells("BIKOU").Value.ToString
        Call ADD_Data(IDX, KIJI, JIKKO1, JIKKO2, ZOGEN)
        isValueChg = False
    End Sub

#End Region

    ''' <summary>
    ''' Handling DataError replaces the grid's default error dialog with this message.
    ''' </summary>
    Private Sub DataGridView1_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView1.DataError
        Call PTS.ShowMsg(MsgType.FreeError, "入力データエラーです。登録できない形式での入力の可能性があります。", "登録エラー", "", "")
    End Sub

#Region "EXCELへの出力"
    ''' <summary>
    ''' Suggests a file name built from the project name in the Documents folder. Cancelling leaves
    ''' without export, and otherwise the chosen path is passed to To_Excel.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        SaveFileDialog1.Filter = "xlsファイル|*.xls|すべてのファイル|*.*"
        SaveFileDialog1.FileName = "実行予算完成工事原価_" & txtKENMEI.Text & ".xls"
        SaveFileDialog1.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments

        Dim result As DialogResult
        result = SaveFileDialog1.ShowDialog()

        '何もしない
        If result <> Windows.Forms.DialogResult.OK Then Exit Sub

        Call To_Excel(SaveFileDialog1.FileName)
    End Sub
#End Region

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Setting -1 raises SelectedIndexChanged, but that handler ignores negative indexes, so
        ' only the clears below take effect.
        cmbBUNRUI2.SelectedIndex = -1

        txtMITU.Text = ""
        txtKAN.Text = ""
        txtGAI.Text = ""
        txtYGAIB.Text = ""
        txtYGAIF.Text = ""
        txtZOGEN.Text = ""
        txtKIJI.Text = ""
    End Sub
End Class
