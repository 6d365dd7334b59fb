' Fills the active Excel worksheet with a paged breakdown table of work items, with one 26-row
' page block for every 20 items. Koumoku first sizes rows and columns from the 'KK' entries of
' _dtRC. It then draws borders, shading and headings on rows 1 to 26, copies that block down once
' per extra page and renumbers each copy. Next it writes each row of _dtKOUJIKOUMOKU into data
' rows 3 to 22 of the blocks, moving to the next block when one fills, and ends with a grand total
' two rows below the last item. Every step works on ActiveSheet, Cells or Selection of _ExcelApp,
' so the target sheet must already be active.
Imports EXCEL = Microsoft.Office.Interop.Excel
Imports eGyomuSys.pubModule

Partial Public Class frmEXCEL
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Page number of the block being labelled; after Koumoku it equals the number of page blocks.
    ''' </summary>
    Private Page_No As Integer

    ''' <summary>
    ''' Koumoku resets this to 0; nothing else in that method reads it.
    ''' </summary>
    Private No_ID As Integer

    Private Sub Koumoku()
        Dim l_RC() As DataRow
        Dim i As Integer
        Dim strSERCHTI As String = ""
        Dim Sheet_cnt As Integer = 1 '追加
        Dim cnt As Integer = _dtKOUJIKOUMOKU.Rows.Count
        Dim mod_cnt As Integer '追加
        Dim l_INT() As Integer
        Dim l_DBL() As Integer

        Dim row As Integer '追加

        ' 20 items fit on a page, and a partial page adds one. A remainder of exactly 19 adds one
        ' more, because the total then spills onto a new block (see the last-item check below).
        ' Examples: 45 items give 2+1 = 3 pages, 39 items give 1+1+1 = 3, and 0 items give 0, so
        ' no copies are made.
        mod_cnt = cnt Mod 20
        Sheet_cnt = ((cnt - mod_cnt) / 20)
        If Sheet_cnt < 0 Then
            Sheet_cnt = 0
        End If
        If mod_cnt > 0 Then
            Sheet_cnt = Sheet_cnt + 1
        End If
        If mod_cnt = 19 Then
            Sheet_cnt = Sheet_cnt + 1
        End If

        ' Index i holds the height or width for row or column i+1. Each array fits at most 101
        ' entries of its kind.
        ReDim l_INT(100)
        ReDim l_DBL(100)
        l_RC = _dtRC.Select("MODE='KK'")

        Dim int_cnt As Integer = 0
        Dim dbl_cnt As Integer = 0
        ' 'R' entries fill l_INT as row heights, in the order Select returns them. Any other RC
        ' value goes to l_DBL as a column width. CAL must be integer text or CInt throws.
        For i = 0 To l_RC.Length - 1
            If l_RC(i).Item("RC").ToString() = "R" Then
                l_INT(int_cnt) = CInt(l_RC(i).Item("CAL").ToString())
                int_cnt = int_cnt + 1
            Else
                l_DBL(dbl_cnt) = CInt(l_RC(i).Item("CAL").ToString())
                dbl_cnt = dbl_cnt + 1
            End If
        Next
        '見出し
        With _ExcelApp
            Dim WS As EXCEL.Worksheet
            WS = _ExcelApp.ActiveSheet
            With WS.PageSetup

                .Orientation = EXCEL.XlPageOrientation.xlLandscape
                .PaperSize = EXCEL.XlPaperSize.xlPaperA4
                ' Margins are given in points.
                .LeftMargin = 20
                .RightMargin = 1
                .TopMargin = 20
                .BottomMargin = 1
                .HeaderMargin = 1
                .FooterMargin = 1
                .CenterHorizontally = True
            End With

            '2011/12/19 保存　縦　途中　タイトル　行　追加
            For i = 0 To 99
                ' A zero height or width leaves its row or column unchanged.
                ' Only the first page is sized here; later pages take their heights and widths
                ' from the copy of rows 1:26.
                If l_INT(i) > 0 Then
                    WS.Rows(i + 1).Rowheight = l_INT(i)
                End If
                If l_DBL(i) > 0 Then
                    WS.Columns(i + 1).ColumnWidth = l_DBL(i)
                End If
            Next

            ' Row 1 spans B:E and F:G, and row 24 is the footer line that later receives
            ' jisha.Name1.
            strSERCHTI = .Cells(1, 2).address & ":" & .Cells(1, 5).address
            FormatRange(strSERCHTI, EXCEL.XlHAlign.xlHAlignCenter, EXCEL.XlHAlign.xlHAlignCenter)

            strSERCHTI = .Cells(1, 6).address & ":" & .Cells(1, 7).address
            FormatRange(strSERCHTI, EXCEL.XlHAlign.xlHAlignRight, EXCEL.XlHAlign.xlHAlignCenter)

            strSERCHTI = .Cells(24, 1).address & ":" & .Cells(24, 7).address
            FormatRange(strSERCHTI, EXCEL.XlHAlign.xlHAlignCenter, EXCEL.XlHAlign.xlHAlignCenter)

            'タイトルの枠線
            strSERCHTI = .Cells(1, 1).address & ":" & .Cells(1, 7).address
            ' Medium lines go under the title row and around the table A2:G22; thin lines fill the
            ' inside below.
            Draw_line(strSERCHTI, EXCEL.Constants.xlBottom, XlLineStyle.xlContinuous, XlBorderWeight.xlMedium)

            '項目内訳書表の枠線
            strSERCHTI = .Cells(2, 1).address & ":" & .Cells(22, 1).address
            Draw_line(strSERCHTI, EXCEL.Constants.xlLeft, XlLineStyle.xlContinuous, XlBorderWeight.xlMedium)
            strSERCHTI = .Cells(22, 1).address & ":" & .Cells(22, 7).address
            Draw_line(strSERCHTI, EXCEL.Constants.xlBottom, XlLineStyle.xlContinuous, XlBorderWeight.xlMedium)

            strSERCHTI = .Cells(2, 7).address & ":" & .Cells(22, 7).address
            Draw_line(strSERCHTI, EXCEL.Constants.xlRight, XlLineStyle.xlContinuous, XlBorderWeight.xlMedium)


            ' Here row steps through columns A to F, giving thin vertical separators; column G
            ' already has the medium right edge.
            For row = 1 To 6
                strSERCHTI = .Cells(2, row).address & ":" & .Cells(22, row).address
                Draw_line(strSERCHTI, EXCEL.Constants.xlRight, XlLineStyle.xlContinuous, XlBorderWeight.xlThin)
            Next

            ' Thin lines go under rows 2 to 21; row 22 already has its medium bottom edge.
            For row = 1 To 20
                strSERCHTI = .Cells(row + 1, 1).address & ":" & .Cells(row + 1, 7).address
                Draw_line(strSERCHTI, EXCEL.Constants.xlBottom, XlLineStyle.xlContinuous, XlBorderWeight.xlThin)
            Next

            '項目背景色
            .Range("A2:G2").Select()
            With .Selection.Interior
                .ColorIndex = 34
                .Pattern = EXCEL.Constants.xlSolid
            End With

        End With
        'ページNoを初期
        Page_No = 1
        No_ID = 0

        ' Font_making takes text, font, size, row and column (as the sheetrow calls show), a bold
        ' flag, alignment and underline. The column headings go on row 2, columns B to G.
        Font_making("　　　　　　　　　　　　工　事　項　目　内　訳　書", "ＭＳ Ｐ明朝", 24, 1, 2, True, EXCEL.XlHAlign.xlHAlignLeft, EXCEL.XlUnderlineStyle.xlUnderlineStyleNone)
        Font_making("工   事   項   目   名", "ＭＳ Ｐ明朝", 14, 2, 2, True, EXCEL.XlHAlign.xlHAlignCenter, EXCEL.XlUnderlineStyle.xlUnderlineStyleNone)
        Font_making("数  量", "ＭＳ Ｐ明朝", 14, 2, 3, True, EXCEL.XlHAlign.xlHAlignCenter, EXCEL.XlUnderlineStyle.xlUnderlineStyleNone)
        Font_making("単  位", "ＭＳ Ｐ明朝", 14, 2, 4, True, EXCEL.XlHAlign.xlHAlignCenter, EXCEL.XlUnderlineStyle.xlUnderlineStyleNone)
        Font_making("単      価", "ＭＳ Ｐ明朝", 14, 2, 5, True, EXCEL.XlHAlign.xlHAlignCenter, EXCEL.XlUnderlineStyle.xlUnderlineStyleNone)
        Font_making("金      額", "ＭＳ Ｐ明朝", 14, 2, 6, True, EXCEL.XlHAlign.xlHAlignCenter, EXCEL.XlUnderlineStyle.xlUnderlineStyleNone)
        Font_making("備 考", "ＭＳ Ｐ明朝", 14, 2, 7, True, EXCEL.XlHAlign.xlHAlignCenter, EXCEL.XlUnderlineStyle.xlUnderlineStyleNone)

        Font_making(jisha.Name1, "ＭＳ Ｐ明朝", 11, 24, 1, False, EXCEL.XlHAlign.xlHAlignCenter, EXCEL.XlUnderlineStyle.xlUnderlineStyleNone)
        ' Example: txtID "12", txtEDA "3" and page 1 give "No.(12-3__1)".
        Font_making("No.(" & txtID.Text & "-" & txtEDA.Text & "__" & Page_No & ")", "ＭＳ Ｐ明朝", 11, 1, 6, False, EXCEL.XlHAlign.xlHAlignRight, EXCEL.XlUnderlineStyle.xlUnderlineStyleNone)

        ' Copy i is pasted at row 26*i+1, so page 2 starts at row 27 and page 3 at row 53. Whole
        ' rows are copied, which carries heights, borders and headings. The copied page label is
        ' then overwritten with the new number. The template must be complete before this step,
        ' and items are written only afterwards so that no data is copied.
        If Sheet_cnt > 1 Then
            For i = 1 To Sheet_cnt - 1
                _ExcelApp.Rows("1:26").Select()

                _ExcelApp.Selection.Copy()
                Dim rangeS As String = "A" & (26 * i + 1)
                _ExcelApp.Range(rangeS).Select()
                _ExcelApp.ActiveSheet.Paste()
                Page_No = Page_No + 1
                Font_making("No.(" & txtID.Text & "-" & txtEDA.Text & "__" & Page_No & ")", "ＭＳ Ｐ明朝", 11, 26 * i + 1, 6, False, EXCEL.XlHAlign.xlHAlignRight, EXCEL.XlUnderlineStyle.xlUnderlineStyleNone)
            Next
        End If

        ' Data starts at row 3, just below heading row 2. KINGAKU_A sums the amounts of non-BETU
        ' rows.
        Dim sheetrow As Integer = 3
        Dim UDEKAZU As Integer = 0
        Dim MITUMO_NO As Integer = 0
        Dim KINGAKU_A As Decimal = 0
        Dim strIID As String
        Dim strOYAID As String
        Dim strNAMAE As String
        Dim strKINGAKU As String
        Dim strMODE As String
        Dim strVIEWNO As String
        Dim strSYORI As String
        Dim strAUTONO As String
        Dim strBETU As String
        Dim strPRE As String
        Dim strNEXT As String


        ' An empty table writes neither items nor a total.
        For i = 0 To _dtKOUJIKOUMOKU.Rows.Count - 1
            strOYAID = ""
            strIID = ""
            strNAMAE = ""
            strMODE = ""
            strKINGAKU = ""
            strVIEWNO = ""
            strAUTONO = ""
            strPRE = ""
            strNEXT = ""
            strSYORI = ""

            strIID = _dtKOUJIKOUMOKU.Rows(i).Item("IID").ToString() '工事項目ID
            strOYAID = _dtKOUJIKOUMOKU.Rows(i).Item("OYAID").ToString() '親ID
            strNAMAE = _dtKOUJIKOUMOKU.Rows(i).Item("NAMAE").ToString() '工事項目名
            strKINGAKU = _dtKOUJIKOUMOKU.Rows(i).Item("KINGAKU").ToString() '金額
            strMODE = _dtKOUJIKOUMOKU.Rows(i).Item("MODE").ToString() 'モード
            strVIEWNO = _dtKOUJIKOUMOKU.Rows(i).Item("VIEWNO").ToString() 'モード2
            strAUTONO = _dtKOUJIKOUMOKU.Rows(i).Item("AUTONO").ToString() '根拠自動採番
            strPRE = _dtKOUJIKOUMOKU.Rows(i).Item("PRE").ToString()  '表示NO
            strNEXT = _dtKOUJIKOUMOKU.Rows(i).Item("NEXT").ToString() '表示NO

            ' BETU rows get the suffix and stay out of the total, but the amount check still
            ' passes them through CDbl, so KINGAKU must be numeric text on every row.
            If strMODE = "BETU" Then
                strSYORI = "別紙扱い"
            End If
            strBETU = ""
            If strMODE = "BETU" Then
                strBETU = "（別紙）"
            Else
                KINGAKU_A = KINGAKU_A + CDbl(strKINGAKU)
            End If

            ' A row with a parent ID is a child, numbered from 1 under the current parent in
            ' column B. A parent row restarts that count, takes the next parent number in column A
            ' and puts its name in column B. The leading apostrophe makes Excel store the parent
            ' number as text.
            If strOYAID <> "" Then
                MITUMO_NO = MITUMO_NO + 1
                Font_making(" " & pubModule.GetNo(MITUMO_NO, 2) & "．" & strNAMAE & strBETU, "ＭＳ Ｐ明朝", 14, sheetrow, 2, False, EXCEL.XlHAlign.xlHAlignLeft, EXCEL.XlUnderlineStyle.xlUnderlineStyleNone)
            Else

                MITUMO_NO = 0
                UDEKAZU = UDEKAZU + 1
                Font_making("'" & pubModule.GetNo(UDEKAZU, 1) & "．", "ＭＳ Ｐゴシック", 14, sheetrow, 1, False, EXCEL.XlHAlign.xlHAlignCenter, EXCEL.XlUnderlineStyle.xlUnderlineStyleNone)
                Font_making(strNAMAE & strBETU, "ＭＳ Ｐ明朝", 14, sheetrow, 2, False, EXCEL.XlHAlign.xlHAlignLeft, EXCEL.XlUnderlineStyle.xlUnderlineStyleNone)
            End If

            ' Only positive amounts get quantity 1, the unit and the amount in columns C, D and F.
            ' Zero or negative rows leave those cells blank.
            If CDbl(strKINGAKU) > 0 Then
                Font_making("1", "ＭＳ Ｐゴシック", 14, sheetrow, 3, False, EXCEL.XlHAlign.xlHAlignCenter, EXCEL.XlUnderlineStyle.xlUnderlineStyleNone)
                Font_making("式", "ＭＳ Ｐ明朝", 14, sheetrow, 4, False, EXCEL.XlHAlign.xlHAlignCenter, EXCEL.XlUnderlineStyle.xlUnderlineStyleNone)
                Font_making(" " & PTS.CKanmaI(strKINGAKU), "ＭＳ Ｐゴシック", 14, sheetrow, 6, False, EXCEL.XlHAlign.xlHAlignRight, EXCEL.XlUnderlineStyle.xlUnderlineStyleNone)
            End If

            sheetrow = sheetrow + 1
            ' For the last item, a next row at page row 22 (19 items on the page) would put the
            ' total on footer row 24. So the next row jumps 5 to row 1 of the next block, and the
            ' total sits at that block's row 3. Example: sheetrow 22 becomes 27 and the total goes
            ' to row 29. A full last page (next row 23) puts the total at page row 25.
            If i >= _dtKOUJIKOUMOKU.Rows.Count - 1 Then
                If sheetrow Mod 26 = 22 Then
                    sheetrow = sheetrow + 5
                End If

                Font_making("合    　 計", "ＭＳ Ｐ明朝", 14, sheetrow + 2, 2, True, EXCEL.XlHAlign.xlHAlignCenter, EXCEL.XlUnderlineStyle.xlUnderlineStyleNone)
                Font_making(" " & PTS.CKanmaI(CStr(KINGAKU_A)), "ＭＳ Ｐゴシック", 14, sheetrow + 2, 6, True, EXCEL.XlHAlign.xlHAlignRight, EXCEL.XlUnderlineStyle.xlUnderlineStyleNone)
            Else
                ' A next row at page row 23 means all 20 data rows are used. Adding 6 moves to row
                ' 3 of the next block, for example 23 becomes 29.
                If sheetrow Mod 26 = 23 Then
                    sheetrow = sheetrow + 6
                End If
            End If
        Next

        ' Selection returns to A1 after the earlier range selections and pastes.
        _ExcelApp.Cells(1, 1).Select()
    End Sub

End Class
