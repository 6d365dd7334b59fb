' Builds a fixed-layout quotation sheet on the active worksheet of _ExcelApp. The layout data
' comes first: _dtRC rows with MODE 'H2' give row heights and column widths. Page setup and sizing
' follow, then FormatRange alignment of the fixed cell blocks, then Font_making text from MITU and
' jisha. The amounts (subtotal, discount, optional 5% tax and total) are worked out next, and
' number formats, fills and Draw_line borders come last. MITU.SHOKEI and MITU.NEBIKI are shared
' state and may be overwritten with "0", so a later reader of MITU sees the cleaned values.
Option Strict Off
Option Explicit On
Imports Microsoft.Office.Interop
Partial Public Class frmPrtDialog
    Inherits Form

#Region "見積書（特殊）"
    '見積書（特殊書式）
    '作成：2007/08/14

    Private Sub hyoushi2()
        ' w_sabun collects row heights from the 'R' layout rows and w_syosun collects column
        ' widths from all other rows. Both are filled in the order the rows come back from
        ' _dtRC.Select. Each array has indices 0 to 100, so at most 101 entries of each kind fit.
        Dim w_sabun(100) As Integer
        Dim w_syosun(100) As Integer
        Dim W_link As String
        Dim i As Integer
        ' EXflg counts the 'R' entries, and W_ROW counts the width entries despite its name; each
        ' is the next free index in its own array.
        Dim EXflg As Integer
        Dim xlNewSheet As Excel.Worksheet
        Dim shoukei As String
        Dim zei As String

        Dim W_ROW As Integer

        'ページ設定

        '明細表示文言テーブルＲ作成
        Dim dr() As DataRow
        ' The filter is an ADO.NET expression string, so only rows whose MODE column is exactly
        ' 'H2' feed this layout.
        dr = _dtRC.Select("MODE='H2'")

        EXflg = 0
        W_ROW = 0
        ' CAL is converted with CInt, so a non-numeric CAL throws here, and a fractional value is
        ' rounded to an Integer.
        For i = 0 To (dr.Length) - 1
            If dr(i).Item("RC").ToString = "R" Then
                '行
                w_sabun(EXflg) = CInt(dr(i).Item("CAL").ToString())
                EXflg = EXflg + 1
            Else
                'サイズ
                w_syosun(W_ROW) = CInt(dr(i).Item("CAL").ToString())
                W_ROW = W_ROW + 1
            End If
        Next

        ' Inside this block, .Cells, .Range and .Selection are Application members, so they act on
        ' the active sheet, which is the same sheet as xlNewSheet.
        With _ExcelApp
            '  オリエンテーションの設定
            xlNewSheet = .ActiveSheet   'シートの再設定

            ' PageSetup margins are in points, so the left and top margins are 20 points and the
            ' others 1 point.
            With xlNewSheet.PageSetup
                .Orientation = 2        ' ページの向きを横に
                .PaperSize = 9          'A４を設定
                .LeftMargin = 20        '左
                .RightMargin = 1        '右
                .TopMargin = 20         '上
                .BottomMargin = 1       '下
                .HeaderMargin = 1
                .FooterMargin = 1
                .CenterHorizontally = True
            End With

            'イチイチですがセット
            i = 0
            ' Index i sets the height of row i+1 and, when positive, the width of column i+1. The
            ' loop stops at the first zero height, which in practice is the first unused slot. For
            ' example, 3 'R' rows and 5 width rows give rows 1–3 heights and columns 1–3 widths,
            ' and columns 4–5 keep their default width.
            Do
                If w_sabun(i) = 0 Then Exit Do
                xlNewSheet.Rows(i + 1).Rowheight = w_sabun(i)

                ' A zero or missing width leaves that column at its current width instead of
                ' collapsing it.
                If w_syosun(i) > 0 Then
                    xlNewSheet.Columns(i + 1).ColumnWidth = w_syosun(i)
                End If
                i = i + 1
            Loop Until i > 99

            '帳票の罫線発生
            '　見積書
            W_link = .Cells(1, 2).address & ":" & .Cells(2, 4).address
            ' Each W_link is an A1-style range address built from two corners; Cells(1, 2) to
            ' Cells(2, 4) gives "$B$1:$D$2". It is passed to FormatRange with a horizontal and a
            ' vertical alignment constant.
            FormatRange(W_link, Excel.Constants.xlLeft, Excel.Constants.xlBottom)

            W_link = .Cells(4, 3).address & ":" & .Cells(5, 4).address
            FormatRange(W_link, Excel.Constants.xlDistributed, Excel.Constants.xlBottom)

            W_link = .Cells(4, 5).address & ":" & .Cells(5, 6).address
            FormatRange(W_link, Excel.Constants.xlRight, Excel.Constants.xlBottom)

            W_link = .Cells(7, 5).address & ":" & .Cells(7, 6).address
            FormatRange(W_link, Excel.Constants.xlCenter, Excel.Constants.xlBottom)

            W_link = .Cells(9, 2).address & ":" & .Cells(10, 3).address
            FormatRange(W_link, Excel.Constants.xlCenter, Excel.Constants.xlBottom)

            W_link = .Cells(9, 4).address & ":" & .Cells(10, 6).address
            FormatRange(W_link, Excel.Constants.xlLeft, Excel.Constants.xlBottom)

            W_link = .Cells(11, 2).address & ":" & .Cells(12, 3).address
            FormatRange(W_link, Excel.Constants.xlCenter, Excel.Constants.xlBottom)

            W_link = .Cells(11, 4).address & ":" & .Cells(12, 6).address
            FormatRange(W_link, Excel.Constants.xlLeft, Excel.Constants.xlBottom)

            ' Rows 15 to 22 form the breakdown table. Row 15 gets centred headings, columns D–E
            ' get left-aligned labels and F–G get right-aligned values.
            W_link = .Cells(15, 2).address & ":" & .Cells(15, 5).address
            FormatRange(W_link, Excel.Constants.xlCenter, Excel.Constants.xlCenter)

            W_link = .Cells(16, 4).address & ":" & .Cells(16, 5).address
            FormatRange(W_link, Excel.Constants.xlLeft, Excel.Constants.xlCenter)

            W_link = .Cells(17, 4).address & ":" & .Cells(17, 5).address
            FormatRange(W_link, Excel.Constants.xlLeft, Excel.Constants.xlCenter)

            W_link = .Cells(18, 4).address & ":" & .Cells(18, 5).address
            FormatRange(W_link, Excel.Constants.xlLeft, Excel.Constants.xlCenter)

            W_link = .Cells(19, 4).address & ":" & .Cells(19, 5).address
            FormatRange(W_link, Excel.Constants.xlLeft, Excel.Constants.xlCenter)

            W_link = .Cells(20, 4).address & ":" & .Cells(20, 5).address
            FormatRange(W_link, Excel.Constants.xlLeft, Excel.Constants.xlCenter)

            W_link = .Cells(21, 4).address & ":" & .Cells(21, 5).address
            FormatRange(W_link, Excel.Constants.xlLeft, Excel.Constants.xlCenter)

            W_link = .Cells(22, 4).address & ":" & .Cells(22, 5).address
            FormatRange(W_link, Excel.Constants.xlLeft, Excel.Constants.xlCenter)

            W_link = .Cells(23, 3).address & ":" & .Cells(23, 6).address
            FormatRange(W_link, Excel.Constants.xlLeft, Excel.Constants.xlCenter)

            W_link = .Cells(15, 6).address & ":" & .Cells(15, 7).address
            FormatRange(W_link, Excel.Constants.xlRight, Excel.Constants.xlCenter)

            W_link = .Cells(16, 6).address & ":" & .Cells(16, 7).address
            FormatRange(W_link, Excel.Constants.xlRight, Excel.Constants.xlCenter)

            W_link = .Cells(17, 6).address & ":" & .Cells(17, 7).address
            FormatRange(W_link, Excel.Constants.xlRight, Excel.Constants.xlCenter)

            W_link = .Cells(18, 6).address & ":" & .Cells(18, 7).address
            FormatRange(W_link, Excel.Constants.xlRight, Excel.Constants.xlCenter)

            W_link = .Cells(19, 6).address & ":" & .Cells(19, 7).address
            FormatRange(W_link, Excel.Constants.xlRight, Excel.Constants.xlCenter)

            W_link = .Cells(20, 6).address & ":" & .Cells(20, 7).address
            FormatRange(W_link, Excel.Constants.xlRight, Excel.Constants.xlCenter)

            W_link = .Cells(21, 6).address & ":" & .Cells(21, 7).address
            FormatRange(W_link, Excel.Constants.xlRight, Excel.Constants.xlCenter)

            W_link = .Cells(22, 6).address & ":" & .Cells(22, 7).address
            FormatRange(W_link, Excel.Constants.xlRight, Excel.Constants.xlCenter)

            W_link = .Cells(1, 11).address & ":" & .Cells(1, 12).address
            FormatRange(W_link, Excel.Constants.xlRight, Excel.Constants.xlCenter)

            W_link = .Cells(7, 10).address & ":" & .Cells(7, 12).address
            FormatRange(W_link, Excel.Constants.xlDistributed, Excel.Constants.xlCenter)

            W_link = .Cells(8, 10).address & ":" & .Cells(8, 12).address
            FormatRange(W_link, Excel.Constants.xlCenter, Excel.Constants.xlCenter)

            W_link = .Cells(9, 10).address & ":" & .Cells(9, 12).address
            FormatRange(W_link, Excel.Constants.xlLeft, Excel.Constants.xlCenter)

            W_link = .Cells(10, 10).address & ":" & .Cells(10, 12).address
            FormatRange(W_link, Excel.Constants.xlLeft, Excel.Constants.xlCenter)

            W_link = .Cells(12, 10).address & ":" & .Cells(12, 12).address
            FormatRange(W_link, Excel.Constants.xlLeft, Excel.Constants.xlCenter)

            W_link = .Cells(13, 10).address & ":" & .Cells(13, 12).address
            FormatRange(W_link, Excel.Constants.xlLeft, Excel.Constants.xlCenter)

            W_link = .Cells(15, 9).address & ":" & .Cells(15, 10).address
            FormatRange(W_link, Excel.Constants.xlRight, Excel.Constants.xlCenter)

            W_link = .Cells(16, 9).address & ":" & .Cells(16, 10).address
            FormatRange(W_link, Excel.Constants.xlRight, Excel.Constants.xlCenter)

            W_link = .Cells(17, 9).address & ":" & .Cells(17, 10).address
            FormatRange(W_link, Excel.Constants.xlRight, Excel.Constants.xlCenter)

            W_link = .Cells(18, 9).address & ":" & .Cells(18, 10).address
            FormatRange(W_link, Excel.Constants.xlRight, Excel.Constants.xlCenter)

            W_link = .Cells(19, 9).address & ":" & .Cells(19, 10).address
            FormatRange(W_link, Excel.Constants.xlRight, Excel.Constants.xlCenter)

            W_link = .Cells(20, 9).address & ":" & .Cells(20, 10).address
            FormatRange(W_link, Excel.Constants.xlRight, Excel.Constants.xlCenter)

            W_link = .Cells(21, 9).address & ":" & .Cells(21, 10).address
            FormatRange(W_link, Excel.Constants.xlRight, Excel.Constants.xlCenter)

            W_link = .Cells(22, 9).address & ":" & .Cells(22, 10).address
            FormatRange(W_link, Excel.Constants.xlRight, Excel.Constants.xlCenter)

            'ヘッダー

            'メイン文字表示
            Font_making("御　見　積　書", "ＭＳ Ｐ明朝", 24, 1, 2, True, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Font_making("様", "ＭＳ Ｐ明朝", 18, 4, 5, False, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Font_making("金額", "ＭＳ Ｐ明朝", 14, 7, 3, True, Excel.Constants.xlDistributed, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Font_making("御照会の件、下記の通り御見積申し上げます。", "ＭＳ Ｐ明朝", 12, 8, 3, False, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)

            'メイン
            Font_making("工事名称", "ＭＳ Ｐ明朝", 12, 9, 2, True, Excel.Constants.xlDistributed, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Font_making("工事場所", "ＭＳ Ｐ明朝", 12, 11, 2, True, Excel.Constants.xlDistributed, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Font_making("　内　　　　訳　", "ＭＳ Ｐ明朝", 12, 14, 4, False, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            ' The underline for the heading at row 14, column 4 is set directly on the cell, after
            ' the Font_making call that passed no underline style.
            .Cells(14, 4).Font.Underline = Excel.Constants.xlSingle
            Font_making("名　　　　　　　　　　称", "ＭＳ Ｐ明朝", 14, 15, 2, True, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Font_making(MITU.KENMEI, "ＭＳ Ｐ明朝", 18, 15, 1, True, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)

            Dim gyo As Integer
            ' gyo is the next free row in the amount lines of the table. It starts at 16 and moves
            ' down only when a line is written, so the total sits directly under the last line
            ' shown.
            gyo = 16
            Font_making("別　紙　内　訳　書　通　り　", "ＭＳ Ｐ明朝", 12, gyo, 4, False, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            ' The subtotal is printed before the numeric check, so non-numeric text appears as is.
            ' Only afterwards is SHOKEI reset to "0" so that the CDec arithmetic below cannot
            ' fail.
            Font_making(" " & MITU.SHOKEI, "ＭＳ Ｐゴシック", 12, gyo, 9, False, Excel.Constants.xlRight, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            If IsNumeric(MITU.SHOKEI) = False Then MITU.SHOKEI = "0"
            gyo += 1
            ' AndAlso keeps CInt from running on a non-numeric discount. A discount line with the
            ' ▲ mark is written only for a value above zero, and every other case stores "0" so
            ' the subtraction below stays valid.
            If IsNumeric(MITU.NEBIKI) AndAlso CInt(MITU.NEBIKI) > 0 Then
                Font_making("出　精　値　引　き", "ＭＳ Ｐ明朝", 12, gyo, 4, False, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
                Font_making("▲" & MITU.NEBIKI, "ＭＳ Ｐゴシック", 12, gyo, 9, False, Excel.Constants.xlRight, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
                gyo += 1
            Else
                MITU.NEBIKI = "0"
            End If

            shoukei = ""
            zei = ""
            ' ZEIUSE is compared as the exact string "True", so any other text, including a
            ' different case, takes the tax-exclusive branch.
            If MITU.ZEIUSE = "True" Then
                Font_making("(税込み)", "ＭＳ Ｐ明朝", 14, 7, 5, False, Excel.Constants.xlRight, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
                Font_making("※上記金額は消費税込みの金額です", "ＭＳ Ｐ明朝", 12, 23, 3, False, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
                ' The tax is (SHOKEI − NEBIKI) × 0.05, passed through PTS.CKanmaI and kept as the
                ' string zei.
                Font_making("消費税　", "ＭＳ Ｐ明朝", 12, gyo, 4, False, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)

                '消費税計算
                zei = PTS.CKanmaI(CDbl(CDec(MITU.SHOKEI) - CDec(MITU.NEBIKI)) * 0.05)

                Font_making(" " & zei, "ＭＳ Ｐゴシック", 12, gyo, 9, False, Excel.Constants.xlRight, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
                ' zei is turned back into a number with CDec, so whatever PTS.CKanmaI returns has
                ' to stay convertible. For example, SHOKEI 100000 and NEBIKI 5000 give tax 95000 ×
                ' 0.05 = 4750 and a total of 100000 − 5000 + 4750 = 99750.
                shoukei = CStr(CDec(MITU.SHOKEI) - CDec(MITU.NEBIKI) + CDec(zei))    '消費税計算
                gyo += 1
            Else
                ' Without tax the total is just SHOKEI − NEBIKI. For example, 100000 − 5000 gives
                ' 95000, and gyo stays on the row after the discount.
                Font_making("(税別)", "ＭＳ Ｐ明朝", 14, 7, 5, False, Excel.Constants.xlRight, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
                Font_making("※上記金額には消費税は含まれておりません", "ＭＳ Ｐ明朝", 12, 23, 3, False, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)

                '消費税計算
                shoukei = CStr(CDec(MITU.SHOKEI) - CDec(MITU.NEBIKI))   '消費税計算
            End If

            ' The total goes on the current gyo row, which is at most row 19 when a discount and
            ' tax are both present.
            Font_making("合　　　　　計　", "ＭＳ Ｐ明朝", 12, gyo, 4, False, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Font_making(" " & PTS.CKanmaI(shoukei), "ＭＳ Ｐゴシック", 12, gyo, 9, True, Excel.Constants.xlRight, Excel.XlUnderlineStyle.xlUnderlineStyleNone)

            'ヘッダ関連
            '左ヘッダー
            Font_making("数　 量", "ＭＳ Ｐ明朝", 14, 15, 6, True, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Font_making("単　位", "ＭＳ Ｐ明朝", 14, 15, 8, True, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Font_making("金　　　　　　額", "ＭＳ Ｐ明朝", 14, 15, 9, True, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Font_making("No.", "ＭＳ Ｐ明朝", 12, 2, 11, False, Excel.Constants.xlRight, Excel.XlUnderlineStyle.xlUnderlineStyleNone)

            ' The client name and the client contact person are joined with a space on row 4 next
            ' to the "様" cell.
            Font_making(MITU.TSAKI & " " & MITU.TSAKITANTO, "ＭＳ Ｐ明朝", 14, 4, 3, True, Excel.Constants.xlDistributed, Excel.XlUnderlineStyle.xlUnderlineStyleNone)

            '見積り金額のセル
            Font_making(" " & PTS.CKanmaI(shoukei), "ＭＳ Ｐゴシック", 22, 7, 4, True, Excel.Constants.xlRight, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Font_making(MITU.KENMEI, "ＭＳ Ｐ明朝", 14, 9, 4, False, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)

            '個別毎に住所２行対応
            Font_making(MITU.KENMEIJUSHO, "ＭＳ Ｐ明朝", 14, 11, 4, False, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)

            '右ヘッダー
            Font_making(MITU.MITUDATE, "ＭＳ Ｐ明朝", 11, 1, 11, False, Excel.Constants.xlRight, Excel.XlUnderlineStyle.xlUnderlineStyleSingle)
            ' The date on row 1 and the quotation ID on row 2 sit in columns K–L, which were
            ' right-aligned above.
            Font_making(MITU.KENMEIID, "ＭＳ Ｐ明朝", 14, 2, 12, False, Excel.Constants.xlRight, Excel.XlUnderlineStyle.xlUnderlineStyleNone)

            'jisha
            Font_making(jisha.yuubin, "ＭＳ Ｐ明朝", 12, 4, 10, False, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Font_making(jisha.address, "ＭＳ Ｐ明朝", 14, 5, 10, False, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)

            Font_making(jisha.Name1, "ＭＳ Ｐ明朝", 20, 7, 10, True, Excel.Constants.xlDistributed, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Font_making(jisha.Daihyou, "ＭＳ Ｐ明朝", 14, 8, 10, False, Excel.Constants.xlCenter, Excel.XlUnderlineStyle.xlUnderlineStyleNone)

            ' The company details start again from row 9 in column J, using gyo as the running
            ' row. The contact line is optional, so a blank Tanto moves TEL and everything after
            ' it up one row.
            gyo = 9
            If jisha.Tanto <> "" Then
                Font_making("担当者 " & jisha.Tanto, "ＭＳ Ｐ明朝", 12, gyo, 10, False, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
                gyo += 1
            End If
            Font_making("TEL:" & jisha.tel, "ＭＳ Ｐ明朝", 12, gyo, 10, False, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            gyo += 1
            ' The empty-string concatenation turns a Nothing value of Sonota2 into an empty string
            ' before it is written.
            Font_making("" & jisha.Sonota2, "ＭＳ Ｐ明朝", 12, gyo, 10, False, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            gyo += 1
            '個別有効期限
            .Cells(gyo, 10).Value = "見積り有効期限　" & MITU.YUKOKIGEN & "　まで"

            ' The validity line is formatted directly on the cell with the same font, size,
            ' alignment and underline values that Font_making takes, since it is written without
            ' that helper.
            .Cells(gyo, 10).Font.Name = "ＭＳ Ｐ明朝"
            .Cells(gyo, 10).Font.Size = 12
            .Cells(gyo, 10).HorizontalAlignment = Excel.Constants.xlLeft
            .Cells(gyo, 10).Font.Underline = Excel.XlUnderlineStyle.xlUnderlineStyleSingle

            '個別備考を追加　20140420
            gyo += 1
            ' The per-case note comes one row below the validity line, at row 13 or row 12
            ' depending on whether a contact name was written.
            Font_making(MITU.KENMEIBIKOU, "ＭＳ Ｐ明朝", 12, gyo, 10, False, Excel.Constants.xlLeft, Excel.XlUnderlineStyle.xlUnderlineStyleNone)
            gyo += 1

            '数量
            .Range("D7").Select()
            ' Formats are applied by selecting the range and then using Selection, which only
            ' works while this sheet is the active one. D7 is the large quoted amount, and I16:I21
            ' covers the amount column of the table rows.
            .Selection.NumberFormatLocal = "#,##0"
            .Range("I16:I21").Select()
            .Selection.NumberFormatLocal = "#,##0"

            ' The amount row C7:F7 and the table header row B15:L15 get the same solid fill
            ' colour.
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

            '罫線表示

            W_link = .Cells(5, 3).address & ":" & .Cells(5, 6).address
            ' Each Draw_line call takes a range address, the edge to draw, a line style and a
            ' weight. These first ones underline the client, amount, project name and location
            ' blocks.
            Draw_line(W_link, Excel.Constants.xlBottom, XlLineStyle.xlContinuous, XlBorderWeight.xlThin)

            W_link = .Cells(7, 3).address & ":" & .Cells(7, 6).address
            Draw_line(W_link, Excel.Constants.xlBottom, XlLineStyle.xlContinuous, XlBorderWeight.xlThin)

            W_link = .Cells(10, 2).address & ":" & .Cells(10, 6).address
            Draw_line(W_link, Excel.Constants.xlBottom, XlLineStyle.xlContinuous, XlBorderWeight.xlThin)

            W_link = .Cells(12, 2).address & ":" & .Cells(12, 6).address
            Draw_line(W_link, Excel.Constants.xlBottom, XlLineStyle.xlContinuous, XlBorderWeight.xlThin)

            W_link = .Cells(14, 2).address & ":" & .Cells(14, 12).address
            ' The medium line under row 14 forms the top edge of the table that spans columns B to
            ' L.
            Draw_line(W_link, Excel.Constants.xlBottom, XlLineStyle.xlContinuous, XlBorderWeight.xlMedium)

            ' i runs from 1 to 7, so rows 15 to 21 each get a thin bottom line, and row 22 gets
            ' the medium closing line next.
            For i = 1 To 7
                W_link = .Cells(i + 14, 2).address & ":" & .Cells(i + 14, 12).address
                Draw_line(W_link, Excel.Constants.xlBottom, XlLineStyle.xlContinuous, XlBorderWeight.xlThin)
            Next

            W_link = .Cells(22, 2).address & ":" & .Cells(22, 12).address
            Draw_line(W_link, Excel.Constants.xlBottom, XlLineStyle.xlContinuous, XlBorderWeight.xlMedium)

            ' The right edge of column A is used as the table's left border, and the right edge of
            ' column L as its right border, both medium for rows 15–22.
            W_link = .Cells(15, 1).address & ":" & .Cells(22, 1).address
            Draw_line(W_link, Excel.Constants.xlRight, XlLineStyle.xlContinuous, XlBorderWeight.xlMedium)

            W_link = .Cells(15, 12).address & ":" & .Cells(22, 12).address
            Draw_line(W_link, Excel.Constants.xlRight, XlLineStyle.xlContinuous, XlBorderWeight.xlMedium)

            ' On the header row the divider after column B is a single cell. From row 16 down the
            ' label divider sits after column E, matching the merged-width label cells below the
            ' header.
            W_link = .Cells(15, 2).address
            Draw_line(W_link, Excel.Constants.xlRight, XlLineStyle.xlContinuous, XlBorderWeight.xlThin)

            W_link = .Cells(16, 5).address & ":" & .Cells(22, 5).address
            Draw_line(W_link, Excel.Constants.xlRight, XlLineStyle.xlContinuous, XlBorderWeight.xlThin)

            ' Thin dividers after columns G, H, J and K separate the quantity, unit and amount
            ' areas across all table rows.
            W_link = .Cells(15, 7).address & ":" & .Cells(22, 7).address
            Draw_line(W_link, Excel.Constants.xlRight, XlLineStyle.xlContinuous, XlBorderWeight.xlThin)

            W_link = .Cells(15, 8).address & ":" & .Cells(22, 8).address
            Draw_line(W_link, Excel.Constants.xlRight, XlLineStyle.xlContinuous, XlBorderWeight.xlThin)

            W_link = .Cells(15, 10).address & ":" & .Cells(22, 10).address
            Draw_line(W_link, Excel.Constants.xlRight, XlLineStyle.xlContinuous, XlBorderWeight.xlThin)

            W_link = .Cells(15, 11).address & ":" & .Cells(22, 11).address
            Draw_line(W_link, Excel.Constants.xlRight, XlLineStyle.xlContinuous, XlBorderWeight.xlThin)

            ' Selecting A1 at the end replaces the last range selection, so the sheet is left with
            ' the cursor at its top-left cell.
            .Cells(1, 1).Select()
        End With
    End Sub
#End Region 'OK

End Class
