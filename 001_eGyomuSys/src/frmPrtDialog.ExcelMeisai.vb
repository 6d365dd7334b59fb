' Fills the active Excel worksheet with a priced item sheet. It sets an A4 landscape page, applies
' row heights and column widths from the "MS" rows of _dtRC, and draws a 26-row page with a header
' row, a framed grid and a footer. That page is copied once for each further page. Each row of
' _dtKoujiKoumoku is then written with its detail rows from _ViewDT, followed by a subtotal line
' and finally a grand total. Cnt holds the sheet row being written and Rows_Cnt the position
' within the current page. When Rows_Cnt reaches 22, both jump to the next 26-row block through
' NowPage and StartRow. FormatWrapText and FormatRange work on _ExcelApp's selection, so each call
' replaces whatever was selected.
Option Explicit On
Imports Microsoft.Office.Interop

Partial Public Class frmPrtDialog
    Inherits System.Windows.Forms.Form

    ' 20060301 18768 金抜設計書を作成する時のチェックを追加 -------------------- START --------------------------
    ' 20060301 18768 金抜設計書を作成する時のチェックを追加 -------------------- END   --------------------------

    '==============================================================================
    'meisai
    '   明細書を作成するか？
    '   Gコード出金科目は、２行取るため、その処理を加える。
    '=============================================================================
    Private Sub meisai()
        '-----------------------------------------------------------
        '   変数定義

        Dim TMP As String                       '一時使用場所   '20050209

        Dim Bikou As String                     '備考の内容格納場所

        ' Number of 26-row pages the sheet gets; every page after the first is made by copying
        ' rows 1 to 26.
        Dim TANI_COUNT As Integer
        Dim TANI_Width() As Integer
        Dim TANI_Height() As Integer
        Dim TANI_Width_Count As Integer
        Dim TANI_Height_Count As Integer
        Dim DRC() As DataRow
        Dim DRS() As DataRow
        Dim i As Integer
        Dim J As Integer
        TANI_COUNT = 1

        '   変数定義終わり
        '-----------------------------------------------------------

        Dim wSumRow As Integer
        Dim wMod As Integer

        ' Each item row is budgeted at three sheet rows (a blank line, its name and its subtotal),
        ' a sub-item row, which has no blank line, at two, each detail row at one, and two more for
        ' the closing total, against 20 data rows per page. For example, 5 items and 35 details give
        ' 52 rows, which is 2 full pages with a remainder of 12, so 3 pages.
        wSumRow = _dtShosai.Rows.Count + _dtKoujiKoumoku.Rows.Count * 3 - _dtKoujiKoumoku.Select("OYAID<>''").Length + 2
        wMod = wSumRow Mod 20
        ' Subtracting the remainder first makes the division exact, so CInt only converts whole
        ' pages, e.g. (52 - 12) / 20 = 2.
        TANI_COUNT = CInt((wSumRow - wMod) / 20)

        If TANI_COUNT < 0 Then
            TANI_COUNT = 0
        End If

        If wMod > 0 Then
            TANI_COUNT = TANI_COUNT + 1
        End If

        ' A remainder of exactly 19 adds one more page on top of the rounding up. For example, 39
        ' rows give 1 + 1 + 1 = 3 pages. With no rows at all, only the closing total rows count,
        ' so TANI_COUNT is 1 and no page is copied.
        If wMod = 19 Then
            TANI_COUNT = TANI_COUNT + 1
        End If
        ' 20060301 18768 金抜設計書を作成する時のチェックを追加 -------------------- START --------------------------
        TANI_Width_Count = 0
        TANI_Height_Count = 0
        ' Both arrays have upper bound 100, so 101 slots, but only indexes 0 to 99 are applied to
        ' the sheet below.
        TANI_Width = New Integer(100) {}
        TANI_Height = New Integer(100) {}
        ' Each "MS" row of _dtRC with RC "R" gives the next row height, and any other RC gives the
        ' next column width, in the order Select returns them. So the third "R" row sets sheet row
        ' 3.
        DRC = _dtRC.Select("MODE='MS'")
        For i = 0 To DRC.Length - 1
            If DRC(i)("RC").ToString = "R" Then
                ' CAL is read as a string and converted implicitly to Integer on assignment.
                TANI_Height(TANI_Height_Count) = DRC(i)("CAL").ToString
                TANI_Height_Count += 1
            Else
                TANI_Width(TANI_Width_Count) = DRC(i)("CAL").ToString
                TANI_Width_Count += 1
            End If
        Next
        ' 20060301 18768 金抜設計書を作成する時のチェックを追加 -------------------- END   --------------------------

        '標準行高さは、12.00ポイント

        Dim SetDT As Excel.Worksheet
        Dim RANGE As String
        With _ExcelApp
            ' All drawing and writing goes to whichever sheet is active when this runs.
            SetDT = _ExcelApp.ActiveSheet
            With SetDT.PageSetup
                '用紙の向き（1:縦（標準）、2:横）
                .Orientation = 2 'A4 is 210mm X 297mm
                .PaperSize = Excel.XlPaperSize.xlPaperA4
                '印刷時の上下左右の余白  --> 1.0 cm =19.68509841 ~~ 20
                .LeftMargin = 20
                .RightMargin = 1
                .TopMargin = 20
                .BottomMargin = 1
                .HeaderMargin = 1
                .FooterMargin = 1
                '印刷データの中央揃え（左右方向）
                .CenterHorizontally = True
            End With
            ' 20060301 18768 金抜設計書を作成する時のチェックを追加 -------------------- START --------------------------
            For i = 0 To 99
                ' Zero row heights and zero column widths are skipped; the others are applied.
                If TANI_Height(i) > 0 Then
                    ' Sheet rows and columns are 1-based, so array slot i sets row or column i +
                    ' 1.
                    SetDT.Rows(i + 1, ).Rowheight = TANI_Height(i)
                End If

                If TANI_Width(i) > 0 Then
                    SetDT.Columns(i + 1, ).ColumnWidth = TANI_Width(i)
                End If
            Next
            ' 20060301 18768 金抜設計書を作成する時のチェックを追加 -------------------- END   --------------------------

            RANGE = .Cells(1, 2).address & ":" & .Cells(1, 5).address
            ' B1:E1 and F1:G1 are merged. The page number is written into F1, right-aligned.
            FormatRange(RANGE, Excel.Constants.xlCenter, Excel.Constants.xlCenter)
            RANGE = .Cells(1, 6).address & ":" & .Cells(1, 7).address
            FormatRange(RANGE, Excel.Constants.xlRight, Excel.Constants.xlCenter)

            ' A24:G24 is merged into the footer cell that receives jisha.Name1.
            RANGE = .Cells(24, 1).address & ":" & .Cells(24, 7).address
            FormatRange(RANGE, Excel.Constants.xlCenter, Excel.Constants.xlCenter)

            RANGE = .Cells(1, 1).address & ":" & .Cells(1, 7).address
            ' The medium frame runs under row 1, down the left of column A, under row 22 and down
            ' the right of column G, around rows 2 to 22.
            Call Draw_line(RANGE, Excel.Constants.xlBottom, XlLineStyle.xlContinuous, XlBorderWeight.xlMedium)

            RANGE = .Cells(2, 1).address & ":" & .Cells(22, 1).address
            Call Draw_line(RANGE, Excel.Constants.xlLeft, XlLineStyle.xlContinuous, XlBorderWeight.xlMedium)

            RANGE = .Cells(22, 1).address & ":" & .Cells(22, 7).address
            Call Draw_line(RANGE, Excel.Constants.xlBottom, XlLineStyle.xlContinuous, XlBorderWeight.xlMedium)

            RANGE = .Cells(2, 7).address & ":" & .Cells(22, 7).address
            Call Draw_line(RANGE, Excel.Constants.xlRight, XlLineStyle.xlContinuous, XlBorderWeight.xlMedium)

            ' Thin vertical lines go on the right of columns A to F. Thin horizontal lines go
            ' under rows 2 to 21. Row 22 already has its medium bottom edge.
            For i = 1 To 6
                RANGE = .Cells(2, i).address & ":" & .Cells(22, i).address
                Call Draw_line(RANGE, Excel.Constants.xlRight, XlLineStyle.xlContinuous, XlBorderWeight.xlThin)
            Next
            For i = 1 To 20
                RANGE = .Cells(i + 1, 1).address & ":" & .Cells(i + 1, 7).address
                Call Draw_line(RANGE, Excel.Constants.xlBottom, XlLineStyle.xlContinuous, XlBorderWeight.xlThin)
            Next

            'エクセルの印刷項目
            'No.1 タイトル行
            .Range("A2:G2").Select()
            ' Only the heading row A2:G2 gets the solid fill, with colour index 34.
            With .Selection.Interior
                .ColorIndex = 34
                .Pattern = Excel.Constants.xlSolid
            End With

            'ページ数の初期設定
            Page_No = 1

            ' Headings go in row 2, columns B to G. Column A has no heading and later holds item
            ' numbers or the 別紙 mark.
            Call Font_making("品　　　名　　･　　規　　　格", "ＭＳ Ｐ明朝", 12, 2, 2, True, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Call Font_making("数  量", "ＭＳ Ｐ明朝", 12, 2, 3, True, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Call Font_making("単  位", "ＭＳ Ｐ明朝", 12, 2, 4, True, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Call Font_making("単      価", "ＭＳ Ｐ明朝", 12, 2, 5, True, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Call Font_making("金      額", "ＭＳ Ｐ明朝", 12, 2, 6, True, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Call Font_making("備 考", "ＭＳ Ｐ明朝", 12, 2, 7, True, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Call Font_making(jisha.Name1, "ＭＳ Ｐ明朝", 11, 24, 1, False, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            'ページ番号
            Call Font_making("No.(" & _KENMEIID & "-" & _EDA & "__" & Page_No & ")", "ＭＳ Ｐ明朝", 11, 1, 6, False, Excel.Constants.xlRight, Excel.XlUnderlineStyle.xlUnderlineStyleNone)

            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            'データがある場合の動作
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            If TANI_COUNT > 1 Then
                'ページ数が次のページＣＯＰＹ
                For i = 1 To TANI_COUNT - 1
                    ' The copy is made before any data is written, so each page carries only the
                    ' template. For i = 1, rows 1 to 26 are pasted at A27, for i = 2 at A53. The
                    ' copied page number "__1" is overwritten just after.
                    .Rows("1:26").Select()
                    .Selection.Copy()
                    TMP = "A" & (26 * i + 1)
                    .Range(TMP).Select()
                    .ActiveSheet.Paste()

                    ' After the loop, Page_No equals TANI_COUNT.
                    Page_No = Page_No + 1

                    'ページ番号
                    Call Font_making("No.(" & _KENMEIID & "-" & _EDA & "__" & Page_No & ")", "ＭＳ Ｐ明朝", 11, 1 + 26 * i, 6, False, Excel.Constants.xlRight, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
                Next
            End If

            '2002/02/08修正START *******************************
            '項目表題無しでも行を取らせるため22のままとする。
            Dim Cnt As Integer                  '比較値         '20050209
            ' Row 2 is the heading row. The first item adds one and lands on row 3, the first of
            ' the 20 grid rows.
            Cnt = 2
            '2002/02/08修正END *********************************

            Dim Rows_Cnt As Integer             '行カウント     '20050209
            ' On page 1, Rows_Cnt is Cnt - 1. It reaches 22 exactly when Cnt would pass the last
            ' grid row, 22.
            Rows_Cnt = 1

            '総合計
            Dim wTotal As Decimal
            wTotal = 0

            'コメント行をカウント
            Dim Comment_Cnt As Integer
            ' Running number for rows without OYAID across the whole sheet.
            Comment_Cnt = 0

            '項目のあるコメント行をカウント
            Dim Koumoku_Cnt As Integer
            ' Number for rows with OYAID. It is reset to 0 at every row without OYAID, so the rows
            ' that follow one are numbered from 1 again.
            Koumoku_Cnt = 0

            'グローバル変数をここでクリア
            NowPage = 1

            ' Rows are handled in table order, and that order alone decides which parent a row
            ' with OYAID is numbered under.
            For i = 0 To _dtKoujiKoumoku.Rows.Count - 1
                Dim IID As String               'データID     '20050209
                Dim OYAID As String             'グループID   '20050209
                Dim NAMAE As String             '名前         '20050209
                Dim KIKAKU As String            '規格         '20050209
                Dim TANI As String              '単位         '20050209
                Dim KINGAKU As String           '金額         '20050209
                Dim MODE As String              'モード       '20050209
                Dim AUTONO As String
                Dim kingakuTotal As Decimal

                IID = ""
                AUTONO = ""
                OYAID = ""
                NAMAE = ""
                KINGAKU = ""
                MODE = ""
                KIKAKU = ""
                TANI = ""
                Bikou = ""

                IID = _dtKoujiKoumoku.Rows(i)("IID").ToString                   'データID
                OYAID = _dtKoujiKoumoku.Rows(i)("OYAID").ToString             'グループID
                NAMAE = _dtKoujiKoumoku.Rows(i)("NAMAE").ToString               '名前
                KINGAKU = _dtKoujiKoumoku.Rows(i)("KINGAKU").ToString           '金額
                MODE = _dtKoujiKoumoku.Rows(i)("MODE").ToString                 'モード
                AUTONO = _dtKoujiKoumoku.Rows(i)("AUTONO").ToString

                '--------------------------------------------------------------------------- 
                '改行処理  項目の有無で判断する。
                If (OYAID <> "") Then
                    Cnt = Cnt + 1
                    Rows_Cnt = Rows_Cnt + 1
                Else
                    ' A row without OYAID leaves one blank line above it, except the very first
                    ' row, which goes straight under the heading.
                    If i = 0 Then
                        Cnt = Cnt + 1
                        Rows_Cnt = Rows_Cnt + 1
                    Else
                        Cnt = Cnt + 2
                        Rows_Cnt = Rows_Cnt + 2
                    End If
                End If
                ' When a page is full, writing moves to the next block. Leaving page 1 it lands on
                ' row 26 + StartRow, and Rows_Cnt starts again at 1.
                If Rows_Cnt >= 22 Then
                    Rows_Cnt = 1
                    Cnt = 26 * NowPage + StartRow
                    'グローバル変数で保持
                    NowPage = NowPage + 1
                End If
                '--------------------------------------------------------------------------- 
                If OYAID <> "" Then                 '"OYAID"に何かある場合は、項目ありとし、２行取る。
                    'コメント行数の設定を行わないこと。
                    Koumoku_Cnt = Koumoku_Cnt + 1
                    Call Font_making(" " & GetNo(Koumoku_Cnt, 2) & "．" & NAMAE, "ＭＳ Ｐ明朝", 12, Cnt, 2, False, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
                Else                                '項目無し
                    ' Whatever precedes it, Koumoku_Cnt is set back to 0 here.
                    Koumoku_Cnt = 0
                    'コメント行数の設定を行う。
                    Comment_Cnt = Comment_Cnt + 1
                    ' A "BETU" row shows 別紙 in column A instead of a number. Comment_Cnt has
                    ' already been counted, so the next numbered row skips one number.
                    If MODE = "BETU" Then
                        Call Font_making("別紙", "ＭＳ Ｐゴシック", 12, Cnt, 1, False, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
                    Else
                        ' The leading apostrophe makes Excel keep the number as text.
                        Call Font_making("'" & GetNo(Comment_Cnt, 1) & "．", "ＭＳ Ｐゴシック", 12, Cnt, 1, False, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
                    End If

                    Call Font_making(NAMAE, "ＭＳ Ｐ明朝", 12, Cnt, 2, False, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)

                End If
                '-------------------------------------------------------------------------------
                DRS = _ViewDT.Select("KID='" & IID & "' AND (DELMARK IS NULL OR DELMARK='')")
                ' FOR 文を使う時には変数を０Ｃｌｅａｒする。

                kingakuTotal = 0

                ' Each detail row of this item takes one sheet row, with the same page jump. These
                ' are the _ViewDT rows whose KID equals IID and whose DELMARK is null or empty.
                For J = 0 To DRS.Length - 1
                    '--------------------------------------------------------------------------- 
                    '改行処理
                    Cnt = Cnt + 1
                    Rows_Cnt = Rows_Cnt + 1
                    If Rows_Cnt >= 22 Then
                        Rows_Cnt = 1
                        Cnt = 26 * NowPage + StartRow
                        'グローバル変数で保持
                        NowPage = NowPage + 1
                    End If
                    '--------------------------------------------------------------------------- 
                    Dim TmpName As String = ""
                    Dim TmpKikaku As String = ""
                    Dim TmpTani As String = ""
                    Dim SURYO As String = ""        '数量
                    Dim TANKA As String = ""        '単価

                    Dim TmpSuryo As Decimal = 1
                    Dim TmpTanka As Decimal = 1

                    ' A stored "<>" stands for a line break. Column B is set to wrap just below,
                    ' so multi-line names and specs show in full.
                    Bikou = DRS(J)("BIKOU").ToString.Replace("<>", vbNewLine)
                    TmpName = DRS(J)("NAMAE").ToString.Replace("<>", vbNewLine)
                    TmpKikaku = DRS(J)("KIKAKU").ToString.Replace("<>", vbNewLine)
                    TmpTani = DRS(J)("TANI").ToString
                    SURYO = PTS.CKanmaDEC(DRS(J)("SURYO").ToString, TmpSuryo, _SURYOKETA, ValreRen.PTSClass.MARUME.DOWN)
                    TANKA = PTS.CKanmaDEC(DRS(J)("VIEWTANKA").ToString, TmpTanka, _TANKAKETA, ValreRen.PTSClass.MARUME.DOWN)

                    Call Font_making(TmpName & " " & TmpKikaku, "ＭＳ Ｐ明朝", 10, Cnt, 2, False, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
                    ' Cnt is an Integer passed to a String parameter, so row 7 becomes "7" and the
                    ' address "B7".
                    FormatWrapText(Cnt, "B")
                    Call Font_making(SURYO, "ＭＳ Ｐゴシック", 10, Cnt, 3, False, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)     '数量
                    Call Font_making(TmpTani, "ＭＳ Ｐ明朝", 10, Cnt, 4, False, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)          '単位
                    Call Font_making(TANKA, "ＭＳ Ｐゴシック", 10, Cnt, 5, False, Excel.Constants.xlRight, Excel.XlUnderlineStyle.xlUnderlineStyleNone)     '単価

                    ' An amount is written and added to the subtotal only when both the quantity
                    ' and price texts are numeric. Otherwise column F shows "-----" and the
                    ' subtotal is unchanged.
                    If IsNumeric(SURYO) And IsNumeric(TANKA) Then
                        Call Font_making(PTS.CKanmaDEC(SURYO, TANKA, ValreRen.PTSClass.MARUMEKETA.NORMAL, ValreRen.PTSClass.MARUME.DOWN), "ＭＳ Ｐゴシック", 10, Cnt, 6, False, Excel.Constants.xlRight, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
                        ' The running total passes through CInt, so each amount is rounded to a
                        ' whole number with banker's rounding. A value beyond the Integer range
                        ' raises OverflowException.
                        kingakuTotal = CInt(kingakuTotal) + CInt(PTS.CKanmaDEC(SURYO, TANKA, ValreRen.PTSClass.MARUMEKETA.NORMAL, ValreRen.PTSClass.MARUME.DOWN))     '金額(数量単価)
                    Else
                        Call Font_making("-----", "ＭＳ Ｐゴシック", 10, Cnt, 6, False, Excel.Constants.xlRight, Excel.XlUnderlineStyle.xlUnderlineStyleNone)     '金額(数量単価)
                    End If


                Next

                ' A row without OYAID whose details sum to 0 gets no subtotal line. A row with
                ' OYAID always gets one, even at 0.
                If (OYAID = "") And (kingakuTotal = 0) Then
                    '項目ありの場合は計算して出金に代入済みのため
                    '出金の項目ではないため計算はできない。
                Else
                    Rows_Cnt = Rows_Cnt + 1
                    Cnt = Cnt + 1
                    If Rows_Cnt >= 22 Then
                        Rows_Cnt = 1
                        Cnt = 26 * NowPage + StartRow
                        'グローバル変数で保持
                        NowPage = NowPage + 1
                    End If
                    '--------------------------------------------------------------------------- 

                    If MODE = "BETU" Then
                        ' A "BETU" subtotal is shown in parentheses and is not added to wTotal, so
                        ' the grand total leaves it out.
                        Call Font_making(NAMAE & "　" & " 合 計(別紙扱い)", "ＭＳ Ｐ明朝", 12, Cnt, 2, False, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
                        Call Font_making("'( " & PTS.CKanmaI(kingakuTotal) & " )", "ＭＳ Ｐゴシック", 12, Cnt, 6, True, Excel.Constants.xlRight, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
                    Else
                        Call Font_making(NAMAE & "　" & " 合 計", "ＭＳ Ｐ明朝", 12, Cnt, 2, False, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
                        Call Font_making(" " & PTS.CKanmaI(kingakuTotal), "ＭＳ Ｐゴシック", 12, Cnt, 6, True, Excel.Constants.xlRight, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
                        ' Every other subtotal, from rows with or without OYAID, is added to the
                        ' grand total.
                        wTotal = wTotal + CInt(kingakuTotal)
                    End If
                End If
            Next
            '---------------------------------------------------------------------------
            '2つ改行
            '------
            Cnt = Cnt + 2
            Rows_Cnt = Rows_Cnt + 2

            ' The grand total goes two rows below the last written row, leaving one blank line. If
            ' that passes row 22 of the page, it moves to the next page instead.
            If Rows_Cnt >= 22 Then
                Rows_Cnt = 1
                Cnt = 26 * NowPage + StartRow
                NowPage = NowPage + 1
            End If
            Call Font_making("総　　　　合    　 計", "ＭＳ Ｐ明朝", 12, Cnt, 2, True, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Call Font_making(" " & PTS.CKanmaI(wTotal), "ＭＳ Ｐゴシック", 12, Cnt, 6, True, Excel.Constants.xlRight, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            ' Leaves the sheet with A1 selected.
            .Cells(1, 1).Select()
        End With
    End Sub

    ''' <summary>
    ''' Turns on text wrapping for a single cell, given its row first and its column letter second.
    ''' </summary>
    Public Sub FormatWrapText(ByVal RY As String, ByVal CX As String)
        Dim RANGE As String
        With _ExcelApp
            RANGE = ""
            ' Column and row are joined as text, e.g. "B" and "12" give "B12".
            RANGE = CX & RY             '左上
            .Range(RANGE).Select()
            ' -- テキストの折り返し --
            With .Selection
                .WrapText = True
            End With
        End With
    End Sub

    ''' <summary>
    ''' Selects strRange and merges it into one cell with the given horizontal and vertical
    ''' alignment. Wrapping is turned off, text runs horizontally and shrink-to-fit is off. Callers
    ''' pass Excel.Constants alignment values.
    ''' </summary>
    Public Sub FormatRange(ByVal strRange As String, _
                           ByVal intHorizon As Integer, _
                           ByVal intVertical As Integer)

        With _ExcelApp                          'Excelオブジェクト
            ' -- 対象範囲 --
            .Range(strRange).Select()
            With .Selection
                ' -- テキストの配置 --
                .HorizontalAlignment = intHorizon
                .VerticalAlignment = intVertical
                ' -- 折り返し --
                .WrapText = False
                ' -- 方向 --
                .Orientation = 0
                .AddIndent = False
                ' -- 縮小 --
                .ShrinkToFit = False
                ' -- 結合 --
                .MergeCells = True
            End With
        End With
    End Sub

End Class
