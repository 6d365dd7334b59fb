' Builds a landscape A4 quotation cover sheet on the active Excel sheet held by _ExcelApp. Row
' heights and column widths come from _dtRC rows whose MODE is 'H2'. Cell ranges then get their
' alignment through FormatRange, text is placed through Font_making, and borders are drawn with
' Draw_line. The amounts block stacks a subtotal, an optional discount, an optional tax line and
' the total downward from row 16, so its length depends on MITU.NEBIKI and MITU.ZEIUSE. The sender
' block in column 10 starts at row 9 and moves down one row when jisha.Tanto is set. Every write
' goes through the active sheet and Selection, so the target sheet must be active before hyoushi2
' runs and stay active until it ends.
Option Strict Off
Option Explicit On


Imports Microsoft.Office.Interop.Excel
Imports Excel = Microsoft.Office.Interop.Excel
Partial Public Class frmEXCEL
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lays out one sheet from start to end: sizing, alignment, text, number formats and fills,
    ''' then borders. It reads the MITU and jisha values as they stand and writes back to MITU only
    ''' to replace a non-numeric SHOKEI with "0".
    ''' </summary>
    Private Sub hyoushi2()

        ' Each array has 101 slots (indexes 0 to 100), but only indexes 0 to 99 are read by the
        ' sizing loop below. Unused slots stay 0.
        Dim RowIc(100) As Integer
        Dim ColIc(100) As Integer
        '印刷
        Dim strPriRange As String
        ' Only the layout rows tagged 'H2' are used. Their RC column decides whether CAL is a row
        ' height or a column width.
        Dim tmpDrCs() As DataRow = _dtRC.Select("MODE='H2'")

        Dim wRow As Integer = 0
        Dim wCol As Integer = 0
        Dim ix As Integer = 0

        ' Row-height and column-width values are packed separately in the order Select returns
        ' them. For example, rows R,C,R give RowIc(0), RowIc(1) and ColIc(0). CAL must convert
        ' with CInt or this loop throws.
        For f As Integer = 0 To tmpDrCs.Length - 1
            If tmpDrCs(f)("RC").ToString = "R" Then
                RowIc(wRow) = CInt(tmpDrCs(f)("CAL").ToString)
                wRow += 1
            Else
                ColIc(wCol) = CInt(tmpDrCs(f)("CAL").ToString)
                wCol += 1
            End If
        Next


        ' Inside this With block the bare .Cells calls go to Application.Cells, which is the
        ' active sheet, the same sheet as WS.
        With _ExcelApp
            Dim WS As Worksheet = CType(_ExcelApp.ActiveSheet, Worksheet)
            ' The margin values are in points, as the Excel PageSetup properties expect, so the
            ' left and top edges get 20 points and the other edges 1 point.
            With WS.PageSetup
                .Orientation = XlPageOrientation.xlLandscape
                .PaperSize = XlPaperSize.xlPaperA4
                .LeftMargin = 20
                .RightMargin = 1
                .TopMargin = 20
                .BottomMargin = 1
                .HeaderMargin = 1
                .FooterMargin = 1
                .CenterHorizontally = True
            End With


            ' RowIc(ix) sizes sheet row ix+1 and ColIc(ix) sizes column ix+1. The loop stops at
            ' the first zero row height. That means a column width is applied only if its index is
            ' reached before that stop, and a zero width is skipped.
            For ix = 0 To 99

                If RowIc(ix) = 0 Then Exit For
                WS.Rows(ix + 1).Rowheight = RowIc(ix)

                If ColIc(ix) > 0 Then WS.Columns(ix + 1).ColumnWidth = ColIc(ix)
            Next


            '全体の罫線の囲い
            strPriRange = .Cells(1, 2).address & ":" & .Cells(2, 4).address
            ' Each range string joins two Range.Address results with a colon. Address returns
            ' absolute references by default, so Cells(1,2) and Cells(2,4) give "$B$1:$D$2". The
            ' last two arguments are the horizontal and vertical alignment constants for that
            ' block.
            FormatRange(strPriRange, Excel.Constants.xlLeft, Excel.Constants.xlBottom)


            '1段目
            strPriRange = .Cells(4, 3).address & ":" & .Cells(5, 4).address
            ' Rows 4 to 5, columns C to D hold the addressee written later at (4,3), and columns E
            ' to F hold the text written at (4,5).
            FormatRange(strPriRange, Excel.Constants.xlDistributed, Excel.Constants.xlBottom)

            strPriRange = .Cells(4, 5).address & ":" & .Cells(5, 6).address
            FormatRange(strPriRange, Excel.Constants.xlRight, Excel.Constants.xlBottom)

            strPriRange = .Cells(7, 5).address & ":" & .Cells(7, 6).address
            ' Row 7, columns E to F holds the tax-included or tax-excluded label written in the
            ' ZEIUSE branch.
            FormatRange(strPriRange, Excel.Constants.xlCenter, Excel.Constants.xlBottom)

            '工事場所 住所
            strPriRange = .Cells(9, 2).address & ":" & .Cells(10, 3).address
            FormatRange(strPriRange, Excel.Constants.xlCenter, Excel.Constants.xlBottom)
            strPriRange = .Cells(9, 4).address & ":" & .Cells(10, 6).address
            FormatRange(strPriRange, Excel.Constants.xlLeft, Excel.Constants.xlBottom)

            strPriRange = .Cells(11, 2).address & ":" & .Cells(12, 3).address
            FormatRange(strPriRange, Excel.Constants.xlCenter, Excel.Constants.xlBottom)
            strPriRange = .Cells(11, 4).address & ":" & .Cells(12, 6).address
            FormatRange(strPriRange, Excel.Constants.xlLeft, Excel.Constants.xlBottom)

            '工事名称
            strPriRange = .Cells(15, 2).address & ":" & .Cells(15, 5).address
            ' Row 15 is the table header row, and the name header and KENMEI are written into it.
            ' Rows 16 to 22 in columns D to E and F to G are the item lines below it.
            FormatRange(strPriRange, Excel.Constants.xlCenter, Excel.Constants.xlCenter)
            strPriRange = .Cells(16, 4).address & ":" & .Cells(16, 5).address
            FormatRange(strPriRange, Excel.Constants.xlLeft, Excel.Constants.xlCenter)

            strPriRange = .Cells(17, 4).address & ":" & .Cells(17, 5).address
            FormatRange(strPriRange, Excel.Constants.xlLeft, Excel.Constants.xlCenter)

            strPriRange = .Cells(18, 4).address & ":" & .Cells(18, 5).address
            FormatRange(strPriRange, Excel.Constants.xlLeft, Excel.Constants.xlCenter)

            strPriRange = .Cells(19, 4).address & ":" & .Cells(19, 5).address
            FormatRange(strPriRange, Excel.Constants.xlLeft, Excel.Constants.xlCenter)

            strPriRange = .Cells(20, 4).address & ":" & .Cells(20, 5).address
            FormatRange(strPriRange, Excel.Constants.xlLeft, Excel.Constants.xlCenter)

            strPriRange = .Cells(21, 4).address & ":" & .Cells(21, 5).address
            FormatRange(strPriRange, Excel.Constants.xlLeft, Excel.Constants.xlCenter)

            strPriRange = .Cells(22, 4).address & ":" & .Cells(22, 5).address
            FormatRange(strPriRange, Excel.Constants.xlLeft, Excel.Constants.xlCenter)


            ' Row 23, columns C to F holds the tax note written at (23,3).
            strPriRange = .Cells(23, 3).address & ":" & .Cells(23, 6).address
            FormatRange(strPriRange, Excel.Constants.xlLeft, Excel.Constants.xlCenter)

            strPriRange = .Cells(15, 6).address & ":" & .Cells(15, 7).address
            FormatRange(strPriRange, Excel.Constants.xlRight, Excel.Constants.xlCenter)

            strPriRange = .Cells(16, 6).address & ":" & .Cells(16, 7).address
            FormatRange(strPriRange, Excel.Constants.xlRight, Excel.Constants.xlCenter)

            strPriRange = .Cells(17, 6).address & ":" & .Cells(17, 7).address
            FormatRange(strPriRange, Excel.Constants.xlRight, Excel.Constants.xlCenter)

            strPriRange = .Cells(18, 6).address & ":" & .Cells(18, 7).address
            FormatRange(strPriRange, Excel.Constants.xlRight, Excel.Constants.xlCenter)

            strPriRange = .Cells(19, 6).address & ":" & .Cells(19, 7).address
            FormatRange(strPriRange, Excel.Constants.xlRight, Excel.Constants.xlCenter)

            strPriRange = .Cells(20, 6).address & ":" & .Cells(20, 7).address
            FormatRange(strPriRange, Excel.Constants.xlRight, Excel.Constants.xlCenter)

            strPriRange = .Cells(21, 6).address & ":" & .Cells(21, 7).address
            FormatRange(strPriRange, Excel.Constants.xlRight, Excel.Constants.xlCenter)

            strPriRange = .Cells(22, 6).address & ":" & .Cells(22, 7).address
            FormatRange(strPriRange, Excel.Constants.xlRight, Excel.Constants.xlCenter)

            ' K1:L1 holds MITU.MITUDATE written at (1,11).
            strPriRange = .Cells(1, 11).address & ":" & .Cells(1, 12).address
            FormatRange(strPriRange, Excel.Constants.xlRight, Excel.Constants.xlCenter)

            ' Rows 7 to 13 in columns J to L hold the sender block. Its rows shift with
            ' jisha.Tanto, so these alignments may not line up with the text placed there.
            strPriRange = .Cells(7, 10).address & ":" & .Cells(7, 12).address
            FormatRange(strPriRange, Excel.Constants.xlDistributed, Excel.Constants.xlCenter)

            strPriRange = .Cells(8, 10).address & ":" & .Cells(8, 12).address
            FormatRange(strPriRange, Excel.Constants.xlCenter, Excel.Constants.xlCenter)

            strPriRange = .Cells(9, 10).address & ":" & .Cells(9, 12).address
            FormatRange(strPriRange, Excel.Constants.xlLeft, Excel.Constants.xlCenter)

            strPriRange = .Cells(10, 10).address & ":" & .Cells(10, 12).address
            FormatRange(strPriRange, Excel.Constants.xlLeft, Excel.Constants.xlCenter)

            strPriRange = .Cells(12, 10).address & ":" & .Cells(12, 12).address
            FormatRange(strPriRange, Excel.Constants.xlLeft, Excel.Constants.xlCenter)

            strPriRange = .Cells(13, 10).address & ":" & .Cells(13, 12).address
            FormatRange(strPriRange, Excel.Constants.xlLeft, Excel.Constants.xlCenter)

            strPriRange = .Cells(15, 9).address & ":" & .Cells(15, 10).address
            FormatRange(strPriRange, Excel.Constants.xlRight, Excel.Constants.xlCenter)

            strPriRange = .Cells(16, 9).address & ":" & .Cells(16, 10).address
            FormatRange(strPriRange, Excel.Constants.xlRight, Excel.Constants.xlCenter)

            strPriRange = .Cells(17, 9).address & ":" & .Cells(17, 10).address
            FormatRange(strPriRange, Excel.Constants.xlRight, Excel.Constants.xlCenter)

            strPriRange = .Cells(18, 9).address & ":" & .Cells(18, 10).address
            FormatRange(strPriRange, Excel.Constants.xlRight, Excel.Constants.xlCenter)

            strPriRange = .Cells(19, 9).address & ":" & .Cells(19, 10).address
            FormatRange(strPriRange, Excel.Constants.xlRight, Excel.Constants.xlCenter)

            strPriRange = .Cells(20, 9).address & ":" & .Cells(20, 10).address
            FormatRange(strPriRange, Excel.Constants.xlRight, Excel.Constants.xlCenter)

            strPriRange = .Cells(21, 9).address & ":" & .Cells(21, 10).address
            FormatRange(strPriRange, Excel.Constants.xlRight, Excel.Constants.xlCenter)

            strPriRange = .Cells(22, 9).address & ":" & .Cells(22, 10).address
            FormatRange(strPriRange, Excel.Constants.xlRight, Excel.Constants.xlCenter)

        End With

        ' From here on, the call order only decides what lands in each cell. A later call to the
        ' same row and column overwrites an earlier one.
        Font_making("御　見　積　書", "ＭＳ Ｐ明朝", 24, 1, 2, True, Excel.Constants.xlLeft, XlUnderlineStyle.xlUnderlineStyleNone)
        Font_making("様", "ＭＳ Ｐ明朝", 18, 4, 5, False, Excel.Constants.xlCenter, XlUnderlineStyle.xlUnderlineStyleNone)
        Font_making("金額", "ＭＳ Ｐ明朝", 14, 7, 3, True, Excel.Constants.xlDistributed, XlUnderlineStyle.xlUnderlineStyleNone)
        Font_making("御照会の件、下記の通り御見積申し上げます。", "ＭＳ Ｐ明朝", 12, 8, 3, False, Excel.Constants.xlLeft, XlUnderlineStyle.xlUnderlineStyleNone)
        Font_making("工事名称", "ＭＳ Ｐ明朝", 12, 9, 2, True, Excel.Constants.xlDistributed, XlUnderlineStyle.xlUnderlineStyleNone)
        Font_making("工事場所", "ＭＳ Ｐ明朝", 12, 11, 2, True, Excel.Constants.xlDistributed, XlUnderlineStyle.xlUnderlineStyleNone)
        Font_making("　内　　　　訳　", "ＭＳ Ｐ明朝", 12, 14, 4, False, Excel.Constants.xlLeft, XlUnderlineStyle.xlUnderlineStyleNone)

        '2段目
        Dim j1 As Integer = 16
        ' This sets the underline on cell (14,4) directly, using the Excel.Constants value rather
        ' than an XlUnderlineStyle member.
        _ExcelApp.Cells(14, 4).Font.Underline = Excel.Constants.xlSingle

        '工事名
        '''2011.02.18追加
        Font_making("名　　　　　　　　　　称", "ＭＳ Ｐ明朝", 14, 15, 2, True, Excel.Constants.xlCenter, XlUnderlineStyle.xlUnderlineStyleNone)
        ' KENMEI goes into (15,1) at size 18, in the same row as the header texts.
        Font_making(MITU.KENMEI, "ＭＳ Ｐ明朝", 18, 15, 1, True, Excel.Constants.xlLeft, XlUnderlineStyle.xlUnderlineStyleNone)
        ' j1 is the next free row in the amounts block and moves down by one for each line
        ' written. With a discount and tax, the rows are 16 subtotal, 17 discount, 18 tax and 19
        ' total. With neither, they are 16 subtotal and 17 total.
        j1 = 16
        Font_making("別　紙　内　訳　書　通　り　", "ＭＳ Ｐ明朝", 12, j1, 4, False, Excel.Constants.xlLeft, XlUnderlineStyle.xlUnderlineStyleNone)
        ' The subtotal is written before the numeric check below. A non-numeric SHOKEI therefore
        ' shows its original text here, while the later arithmetic uses 0.
        Call Font_making(" " & MITU.SHOKEI, "ＭＳ Ｐゴシック", 12, j1, 9, False, Excel.Constants.xlRight, XlUnderlineStyle.xlUnderlineStyleNone)
        If IsNumeric(MITU.SHOKEI) = False Then MITU.SHOKEI = "0"
        j1 += 1

        ' CDbl needs NEBIKI to be numeric text. The discount line is added only when the value is
        ' above zero, so zero or negative values leave no row.
        If CDbl(MITU.NEBIKI) > 0 Then
            Font_making("出　精　値　引　き", "ＭＳ Ｐ明朝", 12, j1, 4, False, Excel.Constants.xlLeft, XlUnderlineStyle.xlUnderlineStyleNone)
            Font_making("▲" & MITU.NEBIKI, "ＭＳ Ｐゴシック", 12, j1, 9, False, Excel.Constants.xlRight, XlUnderlineStyle.xlUnderlineStyleNone)
            j1 += 1
        End If
        Dim strZeiKomiZeinuki As String = ""
        Dim ShouhiGaku As String = "" '消費税
        ' Only "1" selects the tax-included layout. Any other value, including empty, takes the
        ' tax-excluded branch.
        If MITU.ZEIUSE = "1" Then
            Font_making("(税込み)", "ＭＳ Ｐ明朝", 14, 7, 5, False, Excel.Constants.xlRight, XlUnderlineStyle.xlUnderlineStyleNone)
            Font_making("※上記金額は消費税込みの金額です", "ＭＳ Ｐ明朝", 12, 23, 3, False, Excel.Constants.xlLeft, XlUnderlineStyle.xlUnderlineStyleNone)
            Font_making("消費税　", "ＭＳ Ｐ明朝", 12, j1, 4, False, Excel.Constants.xlLeft, XlUnderlineStyle.xlUnderlineStyleNone)
            ' Tax is 5 percent of subtotal minus discount. For example, SHOKEI 100000 and NEBIKI
            ' 5000 give (100000 - 5000) * 0.05 = 4750, and that value passes through CKanmaI
            ' before it is shown.
            ShouhiGaku = pubModule.PTS.CKanmaI((CDec(MITU.SHOKEI) - CDec(MITU.NEBIKI)) * 0.05)
            Font_making(" " & ShouhiGaku, "ＭＳ Ｐゴシック", 12, j1, 9, False, Excel.Constants.xlRight, XlUnderlineStyle.xlUnderlineStyleNone)
            ' The total adds back the tax string converted with CDec. With the numbers above, it
            ' is 95000 + 4750 = 99750. Option Strict Off lets the Decimal result go into a String.
            strZeiKomiZeinuki = CDec(MITU.SHOKEI) - CDec(MITU.NEBIKI) + CDec(ShouhiGaku)
            j1 += 1
        Else
            Font_making("(税別)", "ＭＳ Ｐ明朝", 14, 7, 5, False, Excel.Constants.xlRight, XlUnderlineStyle.xlUnderlineStyleNone)
            Font_making("※上記金額には消費税は含まれておりません", "ＭＳ Ｐ明朝", 12, 23, 3, False, Excel.Constants.xlLeft, XlUnderlineStyle.xlUnderlineStyleNone)
            ' Without tax the total is subtotal minus discount, for example 100000 - 5000 = 95000.
            strZeiKomiZeinuki = CDec(MITU.SHOKEI) - CDec(MITU.NEBIKI)

        End If
        ' The total lands on whichever row j1 reached, so it directly follows the last optional
        ' line.
        Font_making("合　　　　　計　", "ＭＳ Ｐ明朝", 12, j1, 4, False, Excel.Constants.xlLeft, XlUnderlineStyle.xlUnderlineStyleNone)
        ' The total is the only bold figure in the amounts column.
        Call Font_making(" " & pubModule.PTS.CKanmaI(strZeiKomiZeinuki), "ＭＳ Ｐゴシック", 12, j1, 9, True, Excel.Constants.xlRight, XlUnderlineStyle.xlUnderlineStyleNone)


        Font_making("数　 量", "ＭＳ Ｐ明朝", 14, 15, 6, True, Excel.Constants.xlCenter, XlUnderlineStyle.xlUnderlineStyleNone)
        Font_making("単　位", "ＭＳ Ｐ明朝", 14, 15, 8, True, Excel.Constants.xlCenter, XlUnderlineStyle.xlUnderlineStyleNone)
        Font_making("金　　　　　　額", "ＭＳ Ｐ明朝", 14, 15, 9, True, Excel.Constants.xlCenter, XlUnderlineStyle.xlUnderlineStyleNone)


        Font_making("No.", "ＭＳ Ｐ明朝", 12, 2, 11, False, Excel.Constants.xlRight, XlUnderlineStyle.xlUnderlineStyleNone)

        ' The addressee and the contact person are joined with one space at (4,3), left of the
        ' text written at (4,5).
        Font_making(MITU.TSAKI & " " & MITU.TSAKITANTO, "ＭＳ Ｐ明朝", 14, 4, 3, True, Excel.Constants.xlDistributed, XlUnderlineStyle.xlUnderlineStyleNone)
        ' The same total as in the amounts block is repeated in large type at (7,4). D7 gets a
        ' number format further down.
        Font_making(" " & pubModule.PTS.CKanmaI(strZeiKomiZeinuki), "ＭＳ Ｐゴシック", 22, 7, 4, True, Excel.Constants.xlRight, XlUnderlineStyle.xlUnderlineStyleNone)
        Font_making(MITU.KENMEI, "ＭＳ Ｐ明朝", 14, 9, 4, False, Excel.Constants.xlLeft, XlUnderlineStyle.xlUnderlineStyleNone)

        Font_making(MITU.KENMEIJUSHO, "ＭＳ Ｐ明朝", 14, 11, 4, False, Excel.Constants.xlLeft, XlUnderlineStyle.xlUnderlineStyleNone)


        ' Only the date and the validity line carry a single underline.
        Font_making(MITU.MITUDATE, "ＭＳ Ｐ明朝", 11, 1, 11, False, Excel.Constants.xlRight, XlUnderlineStyle.xlUnderlineStyleSingle)

        Font_making(MITU.KENMEIID, "ＭＳ Ｐ明朝", 14, 2, 12, False, Excel.Constants.xlRight, XlUnderlineStyle.xlUnderlineStyleNone)
        Font_making(jisha.yuubin, "ＭＳ Ｐ明朝", 12, 4, 10, False, Excel.Constants.xlLeft, XlUnderlineStyle.xlUnderlineStyleNone)
        Font_making(jisha.address, "ＭＳ Ｐ明朝", 14, 5, 10, False, Excel.Constants.xlLeft, XlUnderlineStyle.xlUnderlineStyleNone)
        Font_making(jisha.Name1, "ＭＳ Ｐ明朝", 20, 7, 10, True, Excel.Constants.xlDistributed, XlUnderlineStyle.xlUnderlineStyleNone)
        Font_making(jisha.Daihyou, "ＭＳ Ｐ明朝", 14, 8, 10, False, Excel.Constants.xlCenter, XlUnderlineStyle.xlUnderlineStyleNone)

        ' l2 is the next free row of the sender block in column 10. With Tanto set, the rows are 9
        ' contact, 10 TEL, 11 Sonota2, 12 validity and 13 remarks. Without it, each of these moves
        ' up one row.
        Dim l2 As Integer = 9
        If jisha.Tanto <> "" Then
            Font_making("担当者 " & jisha.Tanto, "ＭＳ Ｐ明朝", 12, l2, 10, False, Excel.Constants.xlLeft, XlUnderlineStyle.xlUnderlineStyleNone)
            l2 += 1
        End If
        Font_making("TEL:" & jisha.tel, "ＭＳ Ｐ明朝", 12, l2, 10, False, Excel.Constants.xlLeft, XlUnderlineStyle.xlUnderlineStyleNone)
        l2 += 1
        ' Joining with "" turns a Nothing value into an empty string before it is passed on.
        Font_making("" & jisha.Sonota2, "ＭＳ Ｐ明朝", 12, l2, 10, False, Excel.Constants.xlLeft, XlUnderlineStyle.xlUnderlineStyleNone)
        l2 += 1
        With _ExcelApp
            ' The validity line is written cell by cell here, which is how it gets a single
            ' underline while the sender lines around it have none.
            .Cells(l2, 10).Value = "見積り有効期限　" & MITU.YUKOKIGEN & "　まで"

            .Cells(l2, 10).Font.Name = "ＭＳ Ｐ明朝"
            .Cells(l2, 10).Font.Size = 12
            .Cells(l2, 10).HorizontalAlignment = Excel.Constants.xlLeft
            .Cells(l2, 10).Font.Underline = XlUnderlineStyle.xlUnderlineStyleSingle
        End With
        l2 += 1
        Font_making(MITU.KENMEIBIKOU, "ＭＳ Ｐ明朝", 12, l2, 10, False, Excel.Constants.xlLeft, XlUnderlineStyle.xlUnderlineStyleNone)
        l2 += 1
        With _ExcelApp


            ' Select and Selection work on the active window, so the sheet must still be active
            ' here. D7 is the large total cell.
            .Range("D7").Select()
            .Selection.NumberFormatLocal = "#,##0"

            ' I16:I21 covers column 9 rows 16 to 21, where the amounts block writes its figures.
            .Range("I16:I21").Select()
            .Selection.NumberFormatLocal = "#,##0"


            ' ColorIndex 34 is an index into the workbook palette. It shades the total row C7:F7
            ' and the header row B15:L15.
            .Range("C7:F7").Select()
            With .Selection.Interior
                .ColorIndex = 34
                .Pattern = Excel.Constants.xlSolid
            End With

            .Range("B15:L15").Select()
            With .Selection.Interior
                .ColorIndex = 34
                .Pattern = Excel.Constants.xlSolid
            End With


            strPriRange = .Cells(5, 3).address & ":" & .Cells(5, 6).address
            ' Thin underlines run below the addressee row 5, the total row 7 and the two address
            ' rows 10 and 12. A medium line below row 14 forms the table top.
            Draw_line(strPriRange, Excel.Constants.xlBottom, XlLineStyle.xlContinuous, XlBorderWeight.xlThin)
            strPriRange = .Cells(7, 3).address & ":" & .Cells(7, 6).address
            Draw_line(strPriRange, Excel.Constants.xlBottom, XlLineStyle.xlContinuous, XlBorderWeight.xlThin)
            strPriRange = .Cells(10, 2).address & ":" & .Cells(10, 6).address
            Draw_line(strPriRange, Excel.Constants.xlBottom, XlLineStyle.xlContinuous, XlBorderWeight.xlThin)
            strPriRange = .Cells(12, 2).address & ":" & .Cells(12, 6).address
            Draw_line(strPriRange, Excel.Constants.xlBottom, XlLineStyle.xlContinuous, XlBorderWeight.xlThin)
            strPriRange = .Cells(14, 2).address & ":" & .Cells(14, 12).address
            Draw_line(strPriRange, Excel.Constants.xlBottom, XlLineStyle.xlContinuous, XlBorderWeight.xlMedium)

            '線１段目
            '先頭下

            For p1 As Integer = 1 To 7

                ' With p1 running 1 to 7, this draws thin bottom borders under rows 15 to 21,
                ' giving one rule per table line.
                strPriRange = .Cells(p1 + 14, 2).address & ":" & .Cells(p1 + 14, 12).address
                Draw_line(strPriRange, Excel.Constants.xlBottom, XlLineStyle.xlContinuous, XlBorderWeight.xlThin)
            Next p1

            '工事名残りのボックス
            strPriRange = .Cells(22, 2).address & ":" & .Cells(22, 12).address
            ' The medium rule under row 22 closes the table, matching the medium top rule under
            ' row 14.
            Draw_line(strPriRange, Excel.Constants.xlBottom, XlLineStyle.xlContinuous, XlBorderWeight.xlMedium)

            '縦線
            strPriRange = .Cells(15, 1).address & ":" & .Cells(22, 1).address
            ' The right edge of column A acts as the table's left border. The right edge of column
            ' L closes the right side.
            Draw_line(strPriRange, Excel.Constants.xlRight, XlLineStyle.xlContinuous, XlBorderWeight.xlMedium)

            strPriRange = .Cells(15, 12).address & ":" & .Cells(22, 12).address
            Draw_line(strPriRange, Excel.Constants.xlRight, XlLineStyle.xlContinuous, XlBorderWeight.xlMedium)

            ' Only the header cell B15 gets a right border. Below the header, the separator moves
            ' to the right of column E from row 16.
            strPriRange = .Cells(15, 2).address

            Draw_line(strPriRange, Excel.Constants.xlRight, XlLineStyle.xlContinuous, XlBorderWeight.xlThin)
            strPriRange = .Cells(16, 5).address & ":" & .Cells(22, 5).address
            Draw_line(strPriRange, Excel.Constants.xlRight, XlLineStyle.xlContinuous, XlBorderWeight.xlThin)
            ' The thin column separators fall right of G, H, J and K, between the quantity, unit
            ' and amount areas and the last column.
            strPriRange = .Cells(15, 7).address & ":" & .Cells(22, 7).address
            Draw_line(strPriRange, Excel.Constants.xlRight, XlLineStyle.xlContinuous, XlBorderWeight.xlThin)
            strPriRange = .Cells(15, 8).address & ":" & .Cells(22, 8).address
            Draw_line(strPriRange, Excel.Constants.xlRight, XlLineStyle.xlContinuous, XlBorderWeight.xlThin)
            strPriRange = .Cells(15, 10).address & ":" & .Cells(22, 10).address
            Draw_line(strPriRange, Excel.Constants.xlRight, XlLineStyle.xlContinuous, XlBorderWeight.xlThin)
            strPriRange = .Cells(15, 11).address & ":" & .Cells(22, 11).address
            Draw_line(strPriRange, Excel.Constants.xlRight, XlLineStyle.xlContinuous, XlBorderWeight.xlThin)
            ' Selecting A1 moves the selection away from the last range selected above.
            .Cells(1, 1).Select()
        End With


    End Sub

End Class
