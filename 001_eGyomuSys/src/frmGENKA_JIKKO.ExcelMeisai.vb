' Builds a printed budget and completed-cost sheet on the active worksheet of _Book through Excel
' interop, all within the method meisai. Row heights and column widths come from the MODE='JG'
' rows that LoadExcelRC returns. The method then sets an A3 landscape page and draws the fixed
' header: the title, the approval boxes, the project fields from the form's text boxes and the
' column captions on row 11. Row 12 is formatted once and copied down to row 51, and each row of
' the DataTable bound to DataGridView1 is then written from row 12 on, gathering subcontractor
' names into five slots as it goes. A totals row of SUM formulas follows the data, and a six-row
' subcontractor table below it lists the gathered names, with positions below the data counted
' from row 12 and the record count left in _intK.
Partial Public Class frmGENKA_JIKKO
    Inherits System.Windows.Forms.Form

    '-------------------------------------------------------------------------------
    '　機能：明細書き込み関数
    '　引数：なし
    '　戻値：なし
    '-------------------------------------------------------------------------------
    Private Sub meisai()

        ' Column widths read from the layout table, by position: index 0 is column A. Entries are
        ' taken in the order the MODE='JG' rows come back, not by any column number stored in
        ' them.
        Dim strOUT(100) As Decimal
        Dim i As Integer
        Dim dr() As System.Data.DataRow
        Dim j As Integer
        ' Row heights, filled the same way as strOUT: index 0 is row 1.
        Dim strHEAD(100) As Decimal
        Dim k As Integer
        Dim strBUF As String = ""
        Dim intPage As Integer
        Dim sKINGAKU As String

        Dim intR As Integer, intC As Integer, strENT As String

        Dim intRow As Integer
        Dim strCEL1 As String, strCEL2 As String
        Dim blnINSA As Boolean
        Dim arrBIKO() As String
        Dim m As Integer
        Dim strTOKISAKI As String
        Dim blnFLG As Boolean
        Dim n As Integer
        ' Five subcontractor slots printed in the table at the bottom. They persist over all data
        ' records, so a name is listed once for the whole sheet, and the fifth slot gathers every
        ' name past the fourth as a comma-joined list.
        Dim strSHIRESAKI(4) As String
        Dim w As Integer

        ' Later Cells, Range, Rows and Selection calls go through this application object, so they
        ' act on its active sheet.
        _ExcelApp = _Book.Application()

        _ExcelApp.Cells(1, 1).select()

        ' Layout data is loaded from ExcelRC_File, and only rows whose MODE is JG apply to this
        ' sheet.
        _dtRC = LoadExcelRC(ExcelRC_File)
        dr = _dtRC.Select("MODE='JG'")

        ' j counts row heights and i counts column widths taken so far.
        j = 0
        i = 0

        Dim S_DATA_POS As Integer
        Dim strTID As String

        ' A JG row with RC equal to R and a numeric CAL adds the next row height. Any other row
        ' with a numeric CAL, whatever its RC, adds the next column width, and rows with a
        ' non-numeric CAL use no slot. Example: RC values R, C, R with CAL 20, 8, 15 give heights
        ' 20 and 15 for rows 1 and 2 and width 8 for column A.
        For intC = 0 To dr.Length - 1

            If dr(intC)("RC").ToString = "R" And IsNumeric(dr(intC)("CAL").ToString) Then
                strHEAD(j) = dr(intC)("CAL").ToString
                j = j + 1
            ElseIf IsNumeric(dr(intC)("CAL").ToString) Then
                strOUT(i) = dr(intC)("CAL").ToString
                i = i + 1
            End If

        Next

        With _ExcelApp
            With CType(.ActiveSheet, Microsoft.Office.Interop.Excel.Worksheet).PageSetup

                ' The page is A3 landscape and centred across the page. The margins are in points,
                ' as PageSetup expects, and they are wide only on the left and top.
                .Orientation = Microsoft.Office.Interop.Excel.XlPageOrientation.xlLandscape
                .PaperSize = Microsoft.Office.Interop.Excel.XlPaperSize.xlPaperA3
                .LeftMargin = CDbl(20)
                .RightMargin = CDbl(1)
                .TopMargin = CDbl(20)
                .BottomMargin = CDbl(1)
                .HeaderMargin = CDbl(1)
                .FooterMargin = CDbl(1)
                .CenterHorizontally = True

            End With

            ' Both arrays start at zero. A height or width of zero or less leaves that row or
            ' column as it is.
            For intC = 0 To 99

                If strHEAD(intC) > 0 Then
                    CType(CType(_ExcelApp, Microsoft.Office.Interop.Excel._Application).ActiveSheet, Microsoft.Office.Interop.Excel._Worksheet).Rows(intC + 1, Type.Missing).Rowheight =
                            strHEAD(intC)
                End If

                If strOUT(intC) > 0 Then
                    CType(CType(_ExcelApp, Microsoft.Office.Interop.Excel._Application).ActiveSheet, Microsoft.Office.Interop.Excel._Worksheet).Columns(intC + 1, Type.Missing) _
                        .ColumnWidth = strOUT(intC)
                End If

            Next

            ' Title area B1:L2. The -4108 passed to FormatRange and Font_making is Excel's
            ' xlCenter constant, and the -4131 and -4152 used further down are xlLeft and xlRight.
            strENT = .Cells(1, 2).address & ":" & .Cells(2, 12).address
            FormatRange(strENT, -4108, -4108)

            ' Font_making takes the text, font, size, then the row and column of the target cell,
            ' a bold flag, the horizontal alignment and the underline style. The title goes to B1,
            ' the top-left cell of the group just formatted.
            Font_making("実行予算書・完成工事原価計算書", "ＭＳ Ｐゴシック", 14, 1, 2, True, -4108, Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)

            strENT = .Cells(2, 2).address & ":" & .Cells(2, 12).address
            Draw_line(strENT, frmGENKA_JIKKO.XlBordersIndex.xlEdgeBottom, frmGENKA_JIKKO.XlLineStyle.xlDouble, frmGENKA_JIKKO.XlBorderWeight.xlMedium)
            ' Approval boxes are five pairs of columns from P to Y. Each has a caption cell on row
            ' 1 and a sign space on rows 2 to 4, and the caption is written into the left cell of
            ' its pair.
            strENT = .Cells(1, 16).address & ":" & .Cells(1, 17).address
            FormatRange(strENT, -4108, -4108)

            strENT = .Cells(2, 16).address & ":" & .Cells(4, 17).address
            FormatRange(strENT, -4108, -4108)
            Font_making("承認", "ＭＳ Ｐゴシック", 10, 1, 16, False, -4108, Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)

            strENT = .Cells(1, 18).address & ":" & .Cells(1, 19).address
            FormatRange(strENT, -4108, -4108)
            strENT = .Cells(2, 18).address & ":" & .Cells(4, 19).address
            FormatRange(strENT, -4108, -4108)
            Font_making("確認", "ＭＳ Ｐゴシック", 10, 1, 18, False, -4108, Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)

            strENT = .Cells(1, 20).address & ":" & .Cells(1, 21).address
            FormatRange(strENT, -4108, -4108)
            strENT = .Cells(2, 20).address & ":" & .Cells(4, 21).address
            FormatRange(strENT, -4108, -4108)
            Font_making("提出先", "ＭＳ Ｐゴシック", 10, 1, 20, False, -4108, Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)

            strENT = .Cells(1, 22).address & ":" & .Cells(1, 23).address
            FormatRange(strENT, -4108, -4108)
            strENT = .Cells(2, 22).address & ":" & .Cells(4, 23).address
            FormatRange(strENT, -4108, -4108)
            Font_making("担当", "ＭＳ Ｐゴシック", 10, 1, 22, False, -4108, Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)

            strENT = .Cells(1, 24).address & ":" & .Cells(1, 25).address
            FormatRange(strENT, -4108, -4108)
            strENT = .Cells(2, 24).address & ":" & .Cells(4, 25).address
            FormatRange(strENT, -4108, -4108)
            Font_making("作成", "ＭＳ Ｐゴシック", 10, 1, 24, False, -4108, Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)

            ' One grid of thin lines over P1:Y4 frames all five boxes at once.
            strENT = .Cells(1, 16).address & ":" & .Cells(4, 25).address
            Draw_line(strENT, frmGENKA_JIKKO.XlBordersIndex.xlInsideVertical,
                               frmGENKA_JIKKO.XlLineStyle.xlContinuous,
                               frmGENKA_JIKKO.XlBorderWeight.xlThin)
            Draw_line(strENT, frmGENKA_JIKKO.XlBordersIndex.xlEdgeRight,
                               frmGENKA_JIKKO.XlLineStyle.xlContinuous,
                               frmGENKA_JIKKO.XlBorderWeight.xlThin)
            Draw_line(strENT, frmGENKA_JIKKO.XlBordersIndex.xlEdgeBottom,
                               frmGENKA_JIKKO.XlLineStyle.xlContinuous,
                               frmGENKA_JIKKO.XlBorderWeight.xlThin)
            Draw_line(strENT, frmGENKA_JIKKO.XlBordersIndex.xlEdgeTop,
                               frmGENKA_JIKKO.XlLineStyle.xlContinuous,
                               frmGENKA_JIKKO.XlBorderWeight.xlThin)
            Draw_line(strENT, frmGENKA_JIKKO.XlBordersIndex.xlInsideHorizontal,
                               frmGENKA_JIKKO.XlLineStyle.xlContinuous,
                               frmGENKA_JIKKO.XlBorderWeight.xlThin)
            Draw_line(strENT, frmGENKA_JIKKO.XlBordersIndex.xlInsideVertical,
                               frmGENKA_JIKKO.XlLineStyle.xlContinuous,
                               frmGENKA_JIKKO.XlBorderWeight.xlThin)

            strENT = .Cells(3, 2).address & ":" & .Cells(3, 12).address
            FormatRange(strENT, -4108, -4108)
            Font_making("※完成前と完成後に記入して下さい。", "ＭＳ Ｐゴシック", 9, 3, 2, False, -4108, Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)

            ' The project name spans B4:M5. The label and the form's text are joined by a
            ' full-width space, left aligned, with a medium line under the block.
            strENT = .Cells(4, 2).address & ":" & .Cells(5, 13).address
            FormatRange(strENT, -4108, -4108)
            Font_making("件 名" & "　" & Me.txtKENMEI.Text, "ＭＳ Ｐゴシック", 11, 4, 2, True,
                                 -4131, Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Draw_line(strENT, frmGENKA_JIKKO.XlBordersIndex.xlEdgeBottom,
                   frmGENKA_JIKKO.XlLineStyle.xlContinuous,
                   frmGENKA_JIKKO.XlBorderWeight.xlMedium)

            ' The client name block B6:M7 is laid out the same way as the project name.
            strENT = .Cells(6, 2).address & ":" & .Cells(7, 13).address
            FormatRange(strENT, -4108, -4108)
            Font_making("受注先名" & "　" & Me.txtJSAKI.Text, "ＭＳ Ｐゴシック", 11, 6, 2, True,
                                 -4131, Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Draw_line(strENT, frmGENKA_JIKKO.XlBordersIndex.xlEdgeBottom,
                   frmGENKA_JIKKO.XlLineStyle.xlContinuous,
                   frmGENKA_JIKKO.XlBorderWeight.xlMedium)

            ' The construction period on row 9 joins the start and end text boxes with a
            ' full-width tilde.
            strENT = .Cells(9, 2).address & ":" & .Cells(9, 13).address
            FormatRange(strENT, -4108, -4108)
            Font_making("工期" & "　" & Me.txtKOUKIS.Text & "　～　" & Me.txtKOUKIE.Text, "ＭＳ Ｐゴシック", 9, 9, 2, True, -4108,
                                 Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)

            ' The date is formatted with the Japanese calendar. gg and y there are the era name and
            ' the year within that era, M and d are the month and day specifiers, and the other
            ' characters pass through as text.
            Dim ciJP As New System.Globalization.CultureInfo("ja-JP")
            ciJP.DateTimeFormat.Calendar = New System.Globalization.JapaneseCalendar()
            ' The creation date goes to R6, level with the client name block, using the
            ' Japanese-calendar culture set up just above.
            Font_making(Now.ToString("作成　" + "ggy" + "年　M月　d日", ciJP), "ＭＳ Ｐゴシック", 11, 6, 18, True,
            -4131, Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)

            strENT = .Cells(9, 14).address & ":" & .Cells(9, 22).address
            FormatRange(strENT, -4108, -4108)
            ' The amount is passed through pubModule.PTS.CKanmaI and given the 円 suffix only when
            ' the text box holds a number. Otherwise the caption is printed with nothing after it.
            sKINGAKU = ""
            If IsNumeric(Me.txtJKINGAKU.Text) Then
                sKINGAKU = pubModule.PTS.CKanmaI(Me.txtJKINGAKU.Text) + "円"
            End If
            Font_making("契約金額" & "　" & sKINGAKU, "ＭＳ Ｐゴシック", 11, 9, 14, True,
                                -4131, Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)

            ' Column captions on row 11 use the cell groups B:D, E:H, I:L, O:R, S:V and W:Z, with
            ' A, M and N left as single cells. The data rows and the totals row use the same
            ' groups, so a value written to the first column of a group fills that group.
            strENT = .Cells(11, 2).address & ":" & .Cells(11, 4).address
            FormatRange(strENT, -4108, -4108)
            strENT = .Cells(11, 5).address & ":" & .Cells(11, 8).address
            FormatRange(strENT, -4108, -4108)
            strENT = .Cells(11, 9).address & ":" & .Cells(11, 12).address
            FormatRange(strENT, -4108, -4108)
            strENT = .Cells(11, 15).address & ":" & .Cells(11, 18).address
            FormatRange(strENT, -4108, -4108)
            strENT = .Cells(11, 19).address & ":" & .Cells(11, 22).address
            FormatRange(strENT, -4108, -4108)
            strENT = .Cells(11, 23).address & ":" & .Cells(11, 26).address
            FormatRange(strENT, -4108, -4108)
            ' Each caption goes to the first cell of its group, or to A, M or N for the single
            ' columns.
            Font_making("番号", "ＭＳ Ｐ明朝", 9, 11, 1, True,
                                -4108, Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Font_making("名称・項目", "ＭＳ Ｐ明朝", 9, 11, 2, True,
                                -4108, Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Font_making("見積金額", "ＭＳ Ｐ明朝", 9, 11, 5, True,
                                -4108, Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            ' vbCrLf splits this caption over two lines inside the cell.
            Font_making("実行予算額" & vbCrLf & "(外注前)", "ＭＳ Ｐ明朝", 9, 11, 9, True,
                                -4108, Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Font_making("外注金額", "ＭＳ Ｐ明朝", 9, 11, 13, True,
                                -4108, Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Font_making("実行予算額" & vbCrLf & "(外注後)", "ＭＳ Ｐ明朝", 9, 11, 14, True,
                                -4108, Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Font_making("増減金額", "ＭＳ Ｐ明朝", 9, 11, 15, True,
                               -4108, Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Font_making("完成原価", "ＭＳ Ｐ明朝", 9, 11, 19, True,
                                -4108, Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Font_making("仕入先・その他", "ＭＳ Ｐ明朝", 9, 11, 23, True,
                                -4108, Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)

            ' The caption row gets a medium frame on its left, right and top, a thin bottom line
            ' and thin lines between the groups.
            strENT = .Cells(11, 1).address & ":" & .Cells(11, 26).address
            Draw_line(strENT, frmGENKA_JIKKO.XlBordersIndex.xlEdgeLeft,
                   frmGENKA_JIKKO.XlLineStyle.xlContinuous,
                   frmGENKA_JIKKO.XlBorderWeight.xlMedium)
            Draw_line(strENT, frmGENKA_JIKKO.XlBordersIndex.xlEdgeRight,
            frmGENKA_JIKKO.XlLineStyle.xlContinuous,
            frmGENKA_JIKKO.XlBorderWeight.xlMedium)
            Draw_line(strENT, frmGENKA_JIKKO.XlBordersIndex.xlEdgeTop,
            frmGENKA_JIKKO.XlLineStyle.xlContinuous,
            frmGENKA_JIKKO.XlBorderWeight.xlMedium)
            Draw_line(strENT, frmGENKA_JIKKO.XlBordersIndex.xlEdgeBottom,
            frmGENKA_JIKKO.XlLineStyle.xlContinuous,
            frmGENKA_JIKKO.XlBorderWeight.xlThin)
            Draw_line(strENT, frmGENKA_JIKKO.XlBordersIndex.xlInsideVertical,
            frmGENKA_JIKKO.XlLineStyle.xlContinuous,
           frmGENKA_JIKKO.XlBorderWeight.xlThin)

            ' The range is selected so the fill can be set through Selection. Colour index 40
            ' refers to an entry of the workbook's colour palette.
            .Range(strENT).select

            .Selection.Interior.ColorIndex = 40
            .Selection.Interior.Pattern = Microsoft.Office.Interop.Excel.Constants.xlSolid
        End With

        ' This is the first data row, and every later row position in this method is counted from
        ' it.
        S_DATA_POS = 12

        ' Rows 12 to 51, forty rows in all, get the data-row format before any record is written,
        ' so the copies carry no values.
        For k = 0 To 39
            '最初の１回だけ行のコピーを行う
            If k = 0 Then
                ' Row 12 is built by hand: the six cell groups, medium outer side lines, a dashed
                ' top and bottom, and thin lines between groups.
                strENT = _
                     _ExcelApp.Cells(S_DATA_POS + k, 2).address & ":" & _
                     _ExcelApp.Cells(S_DATA_POS + k, 4).address

                FormatRange(strENT, -4108, -4108)

                strENT = _ExcelApp.Cells(S_DATA_POS + k, 5).address & ":" & _
                         _ExcelApp.Cells(S_DATA_POS + k, 8).address
                FormatRange(strENT, -4108, -4108)

                strENT = _ExcelApp.Cells(S_DATA_POS + k, 9).address & ":" & _
                         _ExcelApp.Cells(S_DATA_POS + k, 12).address
                FormatRange(strENT, -4108, -4108)

                strENT = _ExcelApp.Cells(S_DATA_POS + k, 15).address & ":" & _
                         _ExcelApp.Cells(S_DATA_POS + k, 18).address
                FormatRange(strENT, -4108, -4108)
                strENT = _ExcelApp.Cells(S_DATA_POS + k, 19).address & ":" & _
                         _ExcelApp.Cells(S_DATA_POS + k, 22).address
                FormatRange(strENT, -4108, -4108)
                strENT = _ExcelApp.Cells(S_DATA_POS + k, 23).address & ":" & _
                         _ExcelApp.Cells(S_DATA_POS + k, 26).address
                FormatRange(strENT, -4108, -4108)

                strENT = _ExcelApp.Cells(S_DATA_POS + k, 1).address & ":" & _
                            _ExcelApp.Cells(S_DATA_POS + k, 26).address

                Draw_line(strENT, frmGENKA_JIKKO.XlBordersIndex.xlEdgeLeft,
                            frmGENKA_JIKKO.XlLineStyle.xlContinuous,
                            frmGENKA_JIKKO.XlBorderWeight.xlMedium)
                Draw_line(strENT, frmGENKA_JIKKO.XlBordersIndex.xlEdgeRight,
                    frmGENKA_JIKKO.XlLineStyle.xlContinuous,
                    frmGENKA_JIKKO.XlBorderWeight.xlMedium)
                Draw_line(strENT, frmGENKA_JIKKO.XlBordersIndex.xlEdgeTop,
            frmGENKA_JIKKO.XlLineStyle.xlDash,
                    frmGENKA_JIKKO.XlBorderWeight.xlThin)
                Draw_line(strENT, frmGENKA_JIKKO.XlBordersIndex.xlEdgeBottom,
                    frmGENKA_JIKKO.XlLineStyle.xlDash,
                    frmGENKA_JIKKO.XlBorderWeight.xlThin)
                Draw_line(strENT, frmGENKA_JIKKO.XlBordersIndex.xlInsideVertical,
                    frmGENKA_JIKKO.XlLineStyle.xlContinuous,
                    frmGENKA_JIKKO.XlBorderWeight.xlThin)
            Else
                ' Each later row copies the whole row just above it, so row 13 copies row 12, row
                ' 14 copies row 13, and so on. This carries row 12's groups and borders down to
                ' all forty rows.
                CType(_ExcelApp, Microsoft.Office.Interop.Excel._Application).Rows(S_DATA_POS + k - 1 _
                                                                                   & ":" & S_DATA_POS + k - 1).Select()
                _ExcelApp.Selection.Copy()

                ' A whole-row copy pasted at the column A cell of the destination row fills that
                ' entire row.
                strTID = "A" & (S_DATA_POS + k).ToString

                CType(_ExcelApp, Microsoft.Office.Interop.Excel._Application).Range(strTID).Select()

                CType(_ExcelApp, Microsoft.Office.Interop.Excel._Application).ActiveSheet.Paste()
            End If
        Next

        ' Counters and buffers are reset before the record pass, and m is the next free
        ' subcontractor slot.
        k = 2
        intRow = 1
        strOUT(0) = 0
        intC = 0
        m = 0
        strTOKISAKI = ""
        strCEL1 = ""
        strCEL2 = ""
        i = 0
        blnFLG = False
        ReDim arrBIKO(4)

        m = 0

        If Not _ViewDT Is Nothing Then
            _ViewDT = New DataTable
            _ViewDT.Clear()
        End If

        ' Records come from the grid's bound DataTable. Select with an empty filter returns every
        ' row, so every record is printed.
        _ViewDT = DataGridView1.DataSource
        _ViewDR = _ViewDT.Select("")
        ' Record _intK is written on sheet row 12 + _intK. After the loop, _intK holds the record
        ' count, which places the totals row below.
        For _intK = 0 To _ViewDR.Length - 1
            Dim sData1 As String = ""
            Dim sData2 As String = ""
            Dim sData3 As String = ""
            Dim sData4 As String = ""
            Dim sData5 As String = ""
            Dim sData6 As String = ""
            Dim sData7 As String = ""
            Dim sData8 As String = ""
            Dim sData9 As String = ""

            Dim sData10 As String = ""
            ' A <> in any field marks a line break and becomes vbCrLf, so one cell can show
            ' several lines.
            sData1 = _ViewDR(_intK).Item("NO").ToString.Replace("<>", vbCrLf)
            sData2 = _ViewDR(_intK).Item("NAMAE").ToString.Replace("<>", vbCrLf)
            sData3 = _ViewDR(_intK).Item("GENKA").ToString.Replace("<>", vbCrLf)
            sData4 = _ViewDR(_intK).Item("JIKKO1").ToString.Replace("<>", vbCrLf)
            sData5 = _ViewDR(_intK).Item("GAICHUKINGAKU").ToString.Replace("<>", vbCrLf)
            sData6 = _ViewDR(_intK).Item("JIKKO2").ToString.Replace("<>", vbCrLf)
            sData7 = _ViewDR(_intK).Item("SA").ToString.Replace("<>", vbCrLf) '差額の事
            sData8 = _ViewDR(_intK).Item("NIPPO").ToString.Replace("<>", vbCrLf)
            sData9 = _ViewDR(_intK).Item("BIKOU").ToString.Replace("<>", vbCrLf)
            sData10 = _ViewDR(_intK).Item("ZOGEN").ToString.Replace("<>", vbCrLf) '増減

            ' GAICHU holds comma-separated entries. An entry containing a colon gives as a name
            ' the text between its first colon and the next colon or the end, and entries without
            ' a colon are ignored.
            arrBIKO = _ViewDR(_intK).Item("GAICHU").ToString.Split(",")
            For n = 0 To arrBIKO.Length - 1
                If arrBIKO(n).Split(":").Length > 1 Then
                    strTOKISAKI = arrBIKO(n).Split(":").GetValue(1)
                    blnFLG = False
                    ' A name counts as already listed when InStr finds it anywhere inside one of
                    ' the five slots. So a name that is part of a longer listed name is not added
                    ' again.
                    For w = 0 To 4
                        If InStr(strSHIRESAKI(w), strTOKISAKI) > 0 Then
                            blnFLG = True
                            Exit For
                        End If
                    Next
                    ' New names fill slots 0 to 4 in order. From the sixth new name on, m is
                    ' pulled back to 4 and the name is appended to slot 4 after a comma; m then
                    ' becomes 5 again, so each further name lands there too. Example: new names A
                    ' to G give the slots A, B, C, D and E,F,G.
                    If blnFLG = False Then
                        If m > 4 Then
                            m = 4
                            strSHIRESAKI(m) &= "," & strTOKISAKI
                        Else
                            strSHIRESAKI(m) = strTOKISAKI
                        End If
                        m = m + 1
                    End If
                End If
            Next

            ' Number, name and BIKOU go left aligned in A, B and W. The money columns E, I, M, N,
            ' O and S are right aligned, matching the captions on row 11.
            Font_making(sData1, "ＭＳ Ｐ明朝", 9, S_DATA_POS + _intK, 1, False,
                        -4131, Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Font_making(sData2, "ＭＳ Ｐ明朝", 9, S_DATA_POS + _intK, 2, False,
                        -4131, Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Font_making(sData3, "ＭＳ Ｐ明朝", 9, S_DATA_POS + _intK, 5, False,
                        -4152, Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Font_making(sData4, "ＭＳ Ｐ明朝", 9, S_DATA_POS + _intK, 9, False,
                        -4152, Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Font_making(sData5, "ＭＳ Ｐ明朝", 9, S_DATA_POS + _intK, 13, False,
                        -4152, Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Font_making(sData6, "ＭＳ Ｐ明朝", 9, S_DATA_POS + _intK, 14, False,
                        -4152, Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)

            Font_making(sData10, "ＭＳ Ｐ明朝", 9, S_DATA_POS + _intK, 15, False,
                       -4152, Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)


            Font_making(sData8, "ＭＳ Ｐ明朝", 9, S_DATA_POS + _intK, 19, False,
                        -4152, Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Font_making(sData9, "ＭＳ Ｐ明朝", 9, S_DATA_POS + _intK, 23, False,
                        -4131, Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)

            ' Rows from _intK 40 on (sheet row 52 onward) are past the copied template block. They
            ' get their merges and borders one by one, using the same groups as row 12.
            If _intK >= 40 Then
                strENT = _ExcelApp.Cells(S_DATA_POS + _intK, 2).address & ":" & _
                         _ExcelApp.Cells(S_DATA_POS + _intK, 4).address
                FormatRange(strENT, -4108, -4108)
                strENT = _ExcelApp.Cells(S_DATA_POS + _intK, 5).address & ":" & _
                         _ExcelApp.Cells(S_DATA_POS + _intK, 8).address
                FormatRange(strENT, -4108, -4108)
                strENT = _ExcelApp.Cells(S_DATA_POS + _intK, 9).address & ":" & _
                         _ExcelApp.Cells(S_DATA_POS + _intK, 12).address
                FormatRange(strENT, -4108, -4108)
                strENT = _ExcelApp.Cells(S_DATA_POS + _intK, 15).address & ":" & _
                         _ExcelApp.Cells(S_DATA_POS + _intK, 18).address
                FormatRange(strENT, -4108, -4108)
                strENT = _ExcelApp.Cells(S_DATA_POS + _intK, 19).address & ":" & _
                         _ExcelApp.Cells(S_DATA_POS + _intK, 22).address
                FormatRange(strENT, -4108, -4108)
                strENT = _ExcelApp.Cells(S_DATA_POS + _intK, 23).address & ":" & _
                         _ExcelApp.Cells(S_DATA_POS + _intK, 26).address
                FormatRange(strENT, -4108, -4108)

                strENT = _ExcelApp.Cells(S_DATA_POS + _intK, 1).address & ":" & _
                                       _ExcelApp.Cells(S_DATA_POS + _intK, 26).address

                Draw_line(strENT, frmGENKA_JIKKO.XlBordersIndex.xlEdgeLeft,
                    frmGENKA_JIKKO.XlLineStyle.xlContinuous,
                    frmGENKA_JIKKO.XlBorderWeight.xlMedium)
                Draw_line(strENT, frmGENKA_JIKKO.XlBordersIndex.xlEdgeRight,
                    frmGENKA_JIKKO.XlLineStyle.xlContinuous,
                    frmGENKA_JIKKO.XlBorderWeight.xlMedium)
                Draw_line(strENT, frmGENKA_JIKKO.XlBordersIndex.xlEdgeTop,
                    frmGENKA_JIKKO.XlLineStyle.xlDash,
                    frmGENKA_JIKKO.XlBorderWeight.xlThin)
                Draw_line(strENT, frmGENKA_JIKKO.XlBordersIndex.xlEdgeBottom,
                    frmGENKA_JIKKO.XlLineStyle.xlDash,
                    frmGENKA_JIKKO.XlBorderWeight.xlThin)
                Draw_line(strENT, frmGENKA_JIKKO.XlBordersIndex.xlInsideVertical,
                    frmGENKA_JIKKO.XlLineStyle.xlContinuous,
                    frmGENKA_JIKKO.XlBorderWeight.xlThin)
            End If

        Next
        ' After the loop _intK equals the record count, and adding one leaves a blank row between
        ' the last record and the totals. Example: three records fill rows 12 to 14 and the totals
        ' go on row 16; with no records the totals go on row 13.
        _intK = _intK + 1

        ' A totals row below row 51 lies outside the forty copied rows, so it gets the same groups
        ' and side borders here. Its bottom edge is drawn afterwards as a medium line.
        If S_DATA_POS + _intK > 51 Then
            strENT = _ExcelApp.Cells(S_DATA_POS + _intK, 2).address & ":" & _
                     _ExcelApp.Cells(S_DATA_POS + _intK, 4).address
            FormatRange(strENT, -4108, -4108)

            strENT = _ExcelApp.Cells(S_DATA_POS + _intK, 5).address & ":" & _
                     _ExcelApp.Cells(S_DATA_POS + _intK, 8).address
            FormatRange(strENT, -4108, -4108)

            strENT = _ExcelApp.Cells(S_DATA_POS + _intK, 9).address & ":" & _
                     _ExcelApp.Cells(S_DATA_POS + _intK, 12).address
            FormatRange(strENT, -4108, -4108)

            strENT = _ExcelApp.Cells(S_DATA_POS + _intK, 15).address & ":" & _
                     _ExcelApp.Cells(S_DATA_POS + _intK, 18).address
            FormatRange(strENT, -4108, -4108)

            strENT = _ExcelApp.Cells(S_DATA_POS + _intK, 19).address & ":" & _
                     _ExcelApp.Cells(S_DATA_POS + _intK, 22).address
            FormatRange(strENT, -4108, -4108)


            strENT = _ExcelApp.Cells(S_DATA_POS + _intK, 23).address & ":" & _
                     _ExcelApp.Cells(S_DATA_POS + _intK, 26).address
            FormatRange(strENT, -4108, -4108)

            strENT = _ExcelApp.Cells(S_DATA_POS + _intK, 1).address & ":" & _
                     _ExcelApp.Cells(S_DATA_POS + _intK, 26).address

            Draw_line(strENT, frmGENKA_JIKKO.XlBordersIndex.xlEdgeLeft,
                frmGENKA_JIKKO.XlLineStyle.xlContinuous,
                frmGENKA_JIKKO.XlBorderWeight.xlMedium)
            Draw_line(strENT, frmGENKA_JIKKO.XlBordersIndex.xlEdgeRight,
                frmGENKA_JIKKO.XlLineStyle.xlContinuous,
                frmGENKA_JIKKO.XlBorderWeight.xlMedium)

            Draw_line(strENT, frmGENKA_JIKKO.XlBordersIndex.xlEdgeTop,
                      frmGENKA_JIKKO.XlLineStyle.xlDash,
                      frmGENKA_JIKKO.XlBorderWeight.xlThin)
            Draw_line(strENT, frmGENKA_JIKKO.XlBordersIndex.xlInsideVertical,
                    frmGENKA_JIKKO.XlLineStyle.xlContinuous,
                    frmGENKA_JIKKO.XlBorderWeight.xlThin)
        End If


        '集計
        Font_making("集　計", "ＭＳ Ｐ明朝", 9, S_DATA_POS + _intK, 2, True,
                    -4108, Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)
        ' A medium line across A to Z closes the totals row.
        strENT = _ExcelApp.Cells(S_DATA_POS + _intK, 1).address & ":" & _
                 _ExcelApp.Cells(S_DATA_POS + _intK, 26).address
        Draw_line(strENT, frmGENKA_JIKKO.XlBordersIndex.xlEdgeBottom,
                    frmGENKA_JIKKO.XlLineStyle.xlContinuous,
                    frmGENKA_JIKKO.XlBorderWeight.xlMedium)

        ' Each total is an Excel formula summing its column from row 12 down to the row above the
        ' totals, so it follows later edits to those cells. With two records, _intK is 3 and this
        ' writes =SUM(E12:E14) on row 15.
        Font_making("=SUM(E12:E" & S_DATA_POS - 1 + _intK & ")", "ＭＳ Ｐ明朝", 9, S_DATA_POS + _intK, 5, False,
                    -4152, Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)
        Font_making("=SUM(I12:I" & S_DATA_POS - 1 + _intK & ")", "ＭＳ Ｐ明朝", 9, S_DATA_POS + _intK, 9, False,
                    -4152, Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)
        Font_making("=SUM(M12:M" & S_DATA_POS - 1 + _intK & ")", "ＭＳ Ｐ明朝", 9, S_DATA_POS + _intK, 13, False,
                   -4152, Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)
        Font_making("=SUM(N12:N" & S_DATA_POS - 1 + _intK & ")", "ＭＳ Ｐ明朝", 9, S_DATA_POS + _intK, 14, False,
            -4152, Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)

        '増減追加
        Font_making("=SUM(O12:O" & S_DATA_POS - 1 + _intK & ")", "ＭＳ Ｐ明朝", 9, S_DATA_POS + _intK, 15, False,
           -4152, Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)

        Font_making("=SUM(S12:S" & S_DATA_POS - 1 + _intK & ")", "ＭＳ Ｐ明朝", 9, S_DATA_POS + _intK, 19, False,
                    -4152, Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)
        '外注先

        i = 52
        ' The subcontractor table starts at row 52 unless the totals sit on that row or lower. In
        ' that case it starts two rows below them. With 40 records the totals are on row 53, so
        ' the table starts at row 55.
        If S_DATA_POS + _intK >= i Then i = S_DATA_POS + _intK + 2

        ' intR is the caption row of the subcontractor table, and the five rows below it hold the
        ' names.
        intR = i

        ' Column A from intR to intR+5 forms one group. Its label is set through Selection below
        ' to read downward from the top left.
        strENT = _
                _ExcelApp.Cells(intR, 1).address & ":" & _
                _ExcelApp.Cells(intR + 5, 1).address

        FormatRange(strENT, -4108, -4108)

        _ExcelApp.Range(strENT).Select()
        With _ExcelApp.Selection

            '---------------------------------------------
            .HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlLeft
            .VerticalAlignment = Microsoft.Office.Interop.Excel.Constants.xlTop
            .WrapText = False
            .Orientation = Microsoft.Office.Interop.Excel.XlOrientation.xlDownward
            .AddIndent = False
            .IndentLevel = 0
            .ShrinkToFit = False
            .ReadingOrder = Microsoft.Office.Interop.Excel.Constants.xlContext
            '---------------------------------------------

        End With

        Font_making("外注先", "ＭＳ Ｐ明朝", 9, intR, 1, False,
                        -4131, Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)

        ' 会社名・氏名
        strENT = _ExcelApp.Cells(intR, 2).address & ":" & _
                    _ExcelApp.Cells(intR, 3).address
        ' Together with the ranges that follow, the caption row is split into B:C, D:F, G:J, K:M
        ' and N:Z.
        FormatRange(strENT, -4108, -4108)
        strENT = _ExcelApp.Cells(intR, 4).address & ":" & _
                _ExcelApp.Cells(intR, 6).address
        FormatRange(strENT, -4108, -4108)
        strENT = _ExcelApp.Cells(intR, 7).address & ":" & _
                _ExcelApp.Cells(intR, 10).address
        FormatRange(strENT, -4108, -4108)
        strENT = _ExcelApp.Cells(intR, 11).address & ":" & _
                _ExcelApp.Cells(intR, 13).address
        FormatRange(strENT, -4108, -4108)
        strENT = _ExcelApp.Cells(intR, 14).address & ":" & _
                _ExcelApp.Cells(intR, 26).address
        FormatRange(strENT, -4108, -4108)


        ' B:Z of the caption row is copied to each of the five rows below before any caption text
        ' is written, so those rows take its groups but not its labels.
        For intC = 1 To 5
            strENT = _ExcelApp.Cells(intR, 2).address & ":" & _
                     _ExcelApp.Cells(intR, 26).address
            _ExcelApp.Range(strENT).Select()
            _ExcelApp.Selection.Copy()

            strENT = "B" & (intR + intC)
            _ExcelApp.Range(strENT).Select()
            CType(_ExcelApp, Microsoft.Office.Interop.Excel._Application).ActiveSheet.Paste()
        Next

        ' Captions are written only now, after the copies, so they appear on the caption row
        ' alone.
        Font_making("会社名・氏名", "ＭＳ Ｐ明朝", 9, intR, 2, False,
                -4108, Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)
        Font_making("金額", "ＭＳ Ｐ明朝", 9, intR, 4, False,
                    -4108, Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)

        Font_making("注文書", "ＭＳ Ｐ明朝", 9, intR, 7, False,
                    -4108, Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)
        Font_making("記　　事", "ＭＳ Ｐ明朝", 9, intR, 11, False,
                    -4108, Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)

        Font_making("担当者　記事欄（分析・評価）", "ＭＳ Ｐ明朝", 9, intR, 14, False,
                    -4131, Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)

        ' The six-row block gets a medium outer frame with a dashed top, thin vertical lines
        ' between groups and dashed lines between rows.
        strENT = _ExcelApp.Cells(intR, 1).address & ":" & _
                _ExcelApp.Cells(intR + 5, 26).address

        Draw_line(strENT, frmGENKA_JIKKO.XlBordersIndex.xlEdgeLeft,
                    frmGENKA_JIKKO.XlLineStyle.xlContinuous,
                    frmGENKA_JIKKO.XlBorderWeight.xlMedium)
        Draw_line(strENT, frmGENKA_JIKKO.XlBordersIndex.xlEdgeRight,
                    frmGENKA_JIKKO.XlLineStyle.xlContinuous,
                    frmGENKA_JIKKO.XlBorderWeight.xlMedium)
        Draw_line(strENT, frmGENKA_JIKKO.XlBordersIndex.xlEdgeTop,
                frmGENKA_JIKKO.XlLineStyle.xlDash,
                frmGENKA_JIKKO.XlBorderWeight.xlMedium)
        Draw_line(strENT, frmGENKA_JIKKO.XlBordersIndex.xlEdgeBottom,
                frmGENKA_JIKKO.XlLineStyle.xlContinuous,
                frmGENKA_JIKKO.XlBorderWeight.xlMedium)

        Draw_line(strENT, frmGENKA_JIKKO.XlBordersIndex.xlInsideVertical,
                frmGENKA_JIKKO.XlLineStyle.xlContinuous,
                frmGENKA_JIKKO.XlBorderWeight.xlThin)

        Draw_line(strENT, frmGENKA_JIKKO.XlBordersIndex.xlInsideHorizontal,
                frmGENKA_JIKKO.XlLineStyle.xlDash,
                frmGENKA_JIKKO.XlBorderWeight.xlThin)

        ' Row intR+k shows slot k-1, so slots 0 to 4 fill the five rows in order. The G:J group
        ' taken over from the caption row is split again so that 有 and 無 can sit in their own
        ' cells, H and I.
        For k = 1 To 5
            Font_making(strSHIRESAKI(k - 1), "ＭＳ Ｐ明朝", 9, intR + k, 2, False,
                        -4108, Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            strENT = _ExcelApp.Cells(intR + k, 7).address & ":" & _
                     _ExcelApp.Cells(intR + k, 10).address
            _ExcelApp.Range(strENT).Select()
            With _ExcelApp.Selection

                .MergeCells = False
            End With
            Font_making("有", "ＭＳ Ｐ明朝", 9, intR + k, 8, False,
                -4108, Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Font_making("無", "ＭＳ Ｐ明朝", 9, intR + k, 9, False,
                -4108, Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)

        Next

        ' A1 is left selected at the end, as it was at the start.
        CType(_ExcelApp, Microsoft.Office.Interop.Excel._Application).Cells(1, 1).Select()

    End Sub


End Class
