' Fills the active worksheet of the Excel instance in _ExcelApp with a printable breakdown of work
' items taken from _dtKoujiKoumoku, laid out as 26-row page blocks with 20 item rows each. Row
' heights and column widths come first from the MODE 'KK' rows of _dtRC. The first page block is
' then framed, headed and captioned, and copied down once for each further page. Item rows are
' written in table order, skipping each page's footer and the next page's header, and a grand
' total is written at the end. All text goes through Font_making, and borders and alignment go
' through Draw_line and FormatRange.
Option Strict Off
Option Explicit On

Imports PTSClass
Imports Microsoft.Office.Interop


Partial Public Class frmPrtDialog
	Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' The order of steps matters: the page template must be fully drawn before it is copied, and
    ''' it must be copied before any items are written, because later items land on the copied
    ''' blocks.
    ''' </summary>
    Private Sub Koumoku()
        '*******************************************************************************
        '処理概要：工事項目内訳書を作成します。
        '*******************************************************************************

        Dim UnitName As String              '建設物Name
        Dim Shubetu As String
        Dim r As Integer
        Dim RowUnit As DataRow
        Dim RowKoumoku As DataRow()
        Dim rKoum As DataRow
        Dim i As Integer
        Dim sheet As Microsoft.Office.Interop.Excel.Worksheet
        Dim CellCount As Integer
        Dim iRowMax As Integer
        Dim iRowLast As Integer
        Dim iCount As Integer
        Dim BLanking As Boolean
        Dim RowHeights() As Integer
        Dim ColWidths() As Integer
        Dim iRow As Integer
        Dim iCol As Integer
        Dim ws As String
        Dim KomokuCNT As Integer
        Dim KeisyouID As String

        UnitName = ""
        iCount = 1
        ' Works out how many 26-row page blocks to build, at 20 item rows per block. For example,
        ' 45 rows give a remainder of 5, so 2 full pages plus 1 makes 3.
        iRowMax = _dtKoujiKoumoku.Rows.Count()
        iRowLast = iRowMax Mod 20
        iCount = CInt((iRowMax - iRowLast) / 20)
        If iCount < 0 Then
            iCount = 0
        End If
        If iRowLast > 0 Then
            iCount = iCount + 1
        End If
        ' A remainder of 19 adds one more page. For 39 rows, page 2 holds items on rows 29 to 47,
        ' so the next row is 48, and the end-of-data shift moves the total onto page 3 (see
        ' below).
        If iRowLast = 19 Then
            iCount = iCount + 1
        End If
        ' Both arrays hold indexes 0 to 100, so _dtRC may supply at most 101 'R' rows and 101
        ' other rows. The loop below only applies indexes 0 to 99.
        ReDim RowHeights(100)
        ReDim ColWidths(100)
        ' Rows with RC 'R' fill RowHeights in table order. Every other RC value fills ColWidths in
        ' table order. CAL is converted implicitly from text to Integer under Option Strict Off.
        RowKoumoku = _dtRC.Select("MODE='KK'")
        KomokuCNT = 0                                   '工事項目
        iRow = 0                                        '行数
        iCol = 0                                        '列数
        For i = 0 To RowKoumoku.Length - 1
            If RowKoumoku(i)("RC").ToString = "R" Then

                RowHeights(KomokuCNT) = RowKoumoku(i)("CAL").ToString

                KomokuCNT = KomokuCNT + 1
            Else
                ColWidths(iCol) = RowKoumoku(i)("CAL").ToString
                iCol = iCol + 1
            End If
        Next

        With _ExcelApp
            sheet = CType(.ActiveSheet, Microsoft.Office.Interop.Excel.Worksheet)
            With sheet.PageSetup
                '用紙の設定（Ａ４.横）
                .Orientation = Microsoft.Office.Interop.Excel.XlPageOrientation.xlLandscape         '印刷の向き：横
                .PaperSize = Microsoft.Office.Interop.Excel.XlPaperSize.xlPaperA4                   '用紙：A4
                .LeftMargin = 20            '左余白のポイント数
                .RightMargin = 1           '右余白のポイント数
                .TopMargin = 20           '上余白ののポイント数
                .BottomMargin = 1        '下余白ののポイント数
                .HeaderMargin = 1        'ヘッダーの余白のポイント数
                .FooterMargin = 1        'フッターの余白のポイント数
                .CenterHorizontally = True  '水平方向の位置をページの中央位置に
            End With

            ' Index i sets sheet row and column i+1. A value of zero or less, including any slot
            ' the table did not fill, leaves Excel's default size.
            For i = 0 To 99
                If RowHeights(i) > 0 Then
                    '行指定
                    sheet.Rows(i + 1).Rowheight = RowHeights(i)
                End If

                If ColWidths(i) > 0 Then
                    '列指定
                    sheet.Columns(i + 1).ColumnWidth = ColWidths(i)
                End If

            Next

            ' Alignment for the title area B1:E1, the page-number area F1:G1 and the footer row
            ' 24.
            ws = .Cells(1, 2).address & ":" & .Cells(1, 5).address
            FormatRange(ws, Excel.Constants.xlCenter, Excel.Constants.xlCenter)
            ws = .Cells(1, 6).address & ":" & .Cells(1, 7).address
            FormatRange(ws, Excel.Constants.xlRight, Excel.Constants.xlCenter)
            ws = .Cells(24, 1).address & ":" & .Cells(24, 7).address
            FormatRange(ws, Excel.Constants.xlCenter, Excel.Constants.xlCenter)

            ' Draws the frame: a medium line under row 1 and a medium box around A2:G22, then thin
            ' verticals and thin horizontals inside it. Rows 3 to 22 become the 20 item rows.
            ws = .Cells(1, 1).address & ":" & .Cells(1, 7).address
            Draw_line(ws, Excel.Constants.xlBottom, XlLineStyle.xlContinuous, XlBorderWeight.xlMedium)

            ws = .Cells(2, 1).address & ":" & .Cells(22, 1).address
            Draw_line(ws, Excel.Constants.xlLeft, XlLineStyle.xlContinuous, XlBorderWeight.xlMedium)

            ws = .Cells(22, 1).address & ":" & .Cells(22, 7).address
            Draw_line(ws, Excel.Constants.xlBottom, XlLineStyle.xlContinuous, XlBorderWeight.xlMedium)

            ws = .Cells(2, 7).address & ":" & .Cells(22, 7).address
            Draw_line(ws, Excel.Constants.xlRight, XlLineStyle.xlContinuous, XlBorderWeight.xlMedium)
            For i = 1 To 6
                ws = .Cells(2, i).address & ":" & .Cells(22, i).address
                Draw_line(ws, Excel.Constants.xlRight, XlLineStyle.xlContinuous, XlBorderWeight.xlThin)
            Next

            For i = 1 To 20
                ws = .Cells(i + 1, 1).address & ":" & .Cells(i + 1, 7).address
                Draw_line(ws, Excel.Constants.xlBottom, XlLineStyle.xlContinuous, XlBorderWeight.xlThin)
            Next

            Dim ICELL As Object

            ' Shades the column-heading row A2:G2 by selecting it and setting the selection's
            ' interior.
            .Range("A2:G2").Select()
            ICELL = .Selection.Interior
            ICELL.ColorIndex = 34                           ' 域内の色
            ICELL.Pattern = Microsoft.Office.Interop.Excel.Constants.xlSolid            ' パターンをソリッドに
            ICELL = Nothing

            ' Page_No and No_ID are class fields. They are reset here so that page numbering
            ' starts at 1 each time the sheet is built.
            Page_No = 1
            No_ID = 0

            '基本罫線書き
            Font_making("　　　　　　　　　　　　工　事　項　目　内　訳　書", "ＭＳ Ｐ明朝", 24, 1, 2, True, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)

            Font_making("工   事   項   目   名", "ＭＳ Ｐ明朝", 14, 2, 2, True, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Font_making("数  量", "ＭＳ Ｐ明朝", 14, 2, 3, True, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Font_making("単  位", "ＭＳ Ｐ明朝", 14, 2, 4, True, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Font_making("単      価", "ＭＳ Ｐ明朝", 14, 2, 5, True, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Font_making("金      額", "ＭＳ Ｐ明朝", 14, 2, 6, True, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Font_making("備 考", "ＭＳ Ｐ明朝", 14, 2, 7, True, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            ' The Name1 of jisha goes in the row 24 footer of the template, so every copied page
            ' repeats it.
            Font_making(jisha.Name1, "ＭＳ Ｐ明朝", 11, 24, 1, False, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)

            ' The page label joins _KENMEIID, _EDA and Page_No. On page 1 it sits in row 1, column
            ' 6.
            Font_making("No.(" & _KENMEIID & "-" & _EDA & "__" & CStr(Page_No) & ")", "ＭＳ Ｐ明朝", 11, 1, 6, False, Excel.Constants.xlRight, Excel.XlUnderlineStyle.xlUnderlineStyleNone)

            ' Copies rows 1 to 26 through the clipboard for each extra page. Page r+1 starts at
            ' row 26*r+1, so page 2 starts at row 27 and page 3 at row 53. Each copy carries the
            ' page-1 label, which is then overwritten with the new page number.
            If iCount > 1 Then
                For r = 1 To iCount - 1
                    .Rows("1:26").Select()
                    .Selection.Copy()
                    ws = "A" & CStr(26 * r + 1)
                    .Range(ws).Select()
                    .ActiveSheet.Paste()
                    Page_No = Page_No + 1
                    Font_making("No.(" & _KENMEIID & "-" & _EDA & "__" & CStr(Page_No) & ")", "ＭＳ Ｐ明朝", 11, 26 * r + 1, 6, False, Excel.Constants.xlRight, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
                Next
            End If
            ' The first item row is 3, directly under the heading row. iCount and r are reused
            ' from here on as the loop counter and are no longer page values.
            iRowLast = 3
            r = 0
            BLanking = False
            iCount = 0

            ' KOUMOKU_NO numbers the top-level items across the whole sheet. BETU_ID numbers the
            ' child rows under the current top-level item.
            Dim KOUMOKU_NO As Integer = 0         '工事項目数累計
            Dim BETU_ID As Integer = 0          '別内訳数累計

            Dim GoKAKO As Integer = 0           '剤工法件数表示用カウンタ

            Dim IID As String
            Dim OYAID As String
            Dim NAMAE As String
            Dim KINGAKU As String
            Dim MODE As String
            Dim STRNANNDO As String
            Dim AUTONO As String
            Dim NOUHIN_BI As String
            Dim KOUMOKU_AUTONO As String
            Dim BIKOU As String
            Dim KANSEIBI As String
            Dim GENSU As String
            Dim IROIRO As String
            Dim KeisyouMei As String
            Dim KohoID As String
            Dim BIKO As String
            Dim Gokei As Decimal
            Dim GKAKO As Integer

            IID = ""
            OYAID = ""
            NAMAE = ""
            KINGAKU = ""
            MODE = ""
            STRNANNDO = ""
            AUTONO = ""
            NOUHIN_BI = ""
            KOUMOKU_AUTONO = ""
            BIKOU = ""
            KANSEIBI = ""
            GENSU = ""
            IROIRO = ""
            KeisyouMei = ""
            KohoID = ""
            BIKO = ""
            GKAKO = 0

            For r = 0 To _dtKoujiKoumoku.Rows.Count() - 1
                IID = ""
                OYAID = ""
                NAMAE = ""
                KINGAKU = ""
                MODE = ""
                AUTONO = ""
                BIKO = ""

                IID = _dtKoujiKoumoku.Rows(r).Item("IID").ToString
                OYAID = _dtKoujiKoumoku.Rows(r).Item("OYAID").ToString
                NAMAE = _dtKoujiKoumoku.Rows(r).Item("NAMAE").ToString
                KINGAKU = _dtKoujiKoumoku.Rows(r).Item("KINGAKU").ToString
                MODE = _dtKoujiKoumoku.Rows(r).Item("MODE").ToString
                AUTONO = _dtKoujiKoumoku.Rows(r).Item("AUTONO").ToString
                BIKO = ""

                ' BETU rows write no line and do not advance the row. They only trigger the total
                ' when they are the last row of the table.
                If MODE = "BETU" Then
                    If r >= _dtKoujiKoumoku.Rows.Count() - 1 Then
                        ' Same footer check as in the branch below, applied to the row an item
                        ' would use next.
                        If (iRowLast - 22) Mod 26 = 0 Then
                            iRowLast = iRowLast + 5
                        End If
                        Font_making("合    　 計", "ＭＳ Ｐ明朝", 12, iRowLast + 2, 2, True, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
                        Font_making(" " & pubModule.PTS.CKanmaI(Gokei), "ＭＳ Ｐゴシック", 12, iRowLast + 2, 6, True, Excel.Constants.xlRight, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
                    End If
                Else
                    ' Only non-BETU rows add to the total. KINGAKU must convert to a number,
                    ' because CDbl here and CInt below raise an error on text that does not
                    ' convert.
                    Gokei = Gokei + CDbl(KINGAKU)

                    ' A row with an OYAID is a child line. Its two-level number from GetNo goes
                    ' into column 2 ahead of the name, and column 1 is left empty.
                    If OYAID <> "" Then

                        BETU_ID = BETU_ID + 1

                        Font_making(" " & pubModule.GetNo(BETU_ID, 2) & "．" & NAMAE & BIKO, "ＭＳ Ｐ明朝", 12, iRowLast, 2, False, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)

                    Else
                        ' A top-level item restarts child numbering. The leading apostrophe makes
                        ' Excel store the number in column 1 as text.
                        BETU_ID = 0
                        KOUMOKU_NO = KOUMOKU_NO + 1
                        Font_making("'" & pubModule.GetNo(KOUMOKU_NO, 1) & "．", "ＭＳ Ｐゴシック", 12, iRowLast, 1, False, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
                        Font_making(NAMAE & BIKO, "ＭＳ Ｐ明朝", 12, iRowLast, 2, False, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone) '　項目内容セット


                    End If

                    ' Quantity 1 and unit 式 are written only for a positive amount, so zero-amount
                    ' rows show just their name.
                    If CInt(KINGAKU) > 0 Then

                        Font_making("1", "ＭＳ Ｐゴシック", 12, iRowLast, 3, False, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
                        Font_making("式", "ＭＳ Ｐ明朝", 12, iRowLast, 4, False, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
                        Font_making(" " & pubModule.PTS.CKanmaI(KINGAKU), "ＭＳ Ｐゴシック", 12, iRowLast, 6, False, Excel.Constants.xlRight, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
                    End If

                    iRowLast = iRowLast + 1

                    ' After the last row, if the next free row is 22 plus a multiple of 26, the
                    ' total would fall on the page's footer row 24. It is moved 5 rows to the next
                    ' page's first item row. For example, 22 becomes 27, and the total goes on row
                    ' 29.
                    If r >= _dtKoujiKoumoku.Rows.Count() - 1 Then

                        If (iRowLast - 22) Mod 26 = 0 Then
                            iRowLast = iRowLast + 5
                        End If
                        Font_making("合    　 計", "ＭＳ Ｐ明朝", 12, iRowLast + 2, 2, True, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
                        Font_making(" " & pubModule.PTS.CKanmaI(Gokei), "ＭＳ Ｐゴシック", 12, iRowLast + 2, 6, True, Excel.Constants.xlRight, Excel.XlUnderlineStyle.xlUnderlineStyleNone)

                    Else
                        ' A next row of 23 plus a multiple of 26 lies past a full page. Adding 6
                        ' skips the footer, the blank row and the next page's title and heading
                        ' rows. For example, 23 becomes 29 and 49 becomes 55.
                        If (iRowLast - 23) Mod 26 = 0 Then
                            iRowLast = iRowLast + 6
                        End If
                    End If
                End If
            Next

            '最後にA1セルをアクティブにする。
            .Cells(1, 1).Select()
        End With
    End Sub
End Class
