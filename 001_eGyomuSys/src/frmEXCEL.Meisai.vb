' Builds a landscape A4 detail statement on the active sheet of the shared Excel application.
' meisai first sizes rows and columns from the MS rows of _dtRC. It then draws one 26-row page
' template with title cells, a bordered grid, column captions, the company name and a page label,
' and pastes copies of it below for as many pages as the row estimate needs. Next it walks the
' work items, writing each item heading, its detail lines from the table built by GetShosaiDT, and
' a subtotal row, jumping to the next template's first detail row whenever a page fills, and ends
' with the grand total. FormatRange merges and aligns a range through the Excel selection, so it
' changes what is selected.
Imports excel = Microsoft.Office.Interop.Excel
Imports ValreRen

Partial Public Class frmEXCEL
    Inherits System.Windows.Forms.Form

    '内訳明細のtblを取得
    Private _KETA As PTSClass.MARUME '金額の端数処理

    ''' <summary>
    ''' First detail row inside each 26-row page block: row 1 holds the title and page label, row 2
    ''' the column captions, and rows 3 to 22 the grid.
    ''' </summary>
    Private StartRow As Integer = 3         '各ページの見出し行数
    ''' <summary>
    ''' 1-based page of the block being written; a page break moves writing to row 26 * NowPage +
    ''' StartRow and then increments it.
    ''' </summary>
    Private NowPage As Integer

#Region " 明 細 "
    '***********************************************
    '明細書
    '***********************************************
    Private Sub meisai()
        Dim sWorkSheet1 As String       'シート１
        Dim dtShosaiWork As DataTable
        Dim dtKoujiKOUMOKUOyaKariWork As DataTable       '工事項目（親）抜き

        Dim i, wCnt, wC As Integer

        Dim wKOUMOKU_HEIGHT(), wKOUMOKU_WIDTH() As Integer

        ' wCNTKAISU ends as the number of page blocks to lay out; wCNTAMARI is the row count left
        ' over after full 20-row pages.
        Dim wCNTAMARI As Integer
        Dim wCNTKAISU As Integer


        '大きさ定義配列へのセット
        wCNTKAISU = 1

        ' Estimates the rows to print: every detail row plus two per work item, one for its
        ' heading and one for its subtotal.
        wCnt = _dtSHOSAI.Rows.Count + dtKOUJIKOUMOKU.Rows.Count * 2
        ' The k-th row lands on page k \ 20 + 1, and the grand total, two rows below the last
        ' one, goes to the next page when the remainder is 18 or more. For example, 45 rows
        ' leaves a remainder of 5, giving 2 full pages plus 1, so 3 pages; 38 rows give 3.
        wCNTAMARI = wCnt Mod 20
        ' wCnt minus the remainder is an exact multiple of 20, so the division yields a whole page
        ' count with no rounding.
        wCNTKAISU = (wCnt - wCNTAMARI) / 20

        If wCNTKAISU < 0 Then wCNTKAISU = 0
        wCNTKAISU = wCNTKAISU + 1
        If wCNTAMARI >= 18 Then wCNTKAISU = wCNTKAISU + 1

        '用紙フォーマットパターン
        ReDim wKOUMOKU_HEIGHT(100)
        ' Both arrays hold 101 entries, indexes 0 to 100, and the loop below reads only 0 to 99;
        ' unset entries stay 0. More than 101 R rows, or more than 101 other rows, in _dtRC would
        ' run past the array.
        ReDim wKOUMOKU_WIDTH(100)

        '縦高さの定義

        Dim Rows() As DataRow = _dtRC.Select("MODE='MS'")      '縦幅定義

        Dim rowCnt As Integer = 0
        Dim ColCnt As Integer = 0
        ' Rows with RC = "R" fill heights and all others fill widths, each in the order Select
        ' returns them, so the n-th R row sizes sheet row n and the n-th other row sizes column n.
        ' CAL text is converted to Integer on assignment.
        For wC = 0 To Rows.Length - 1
            If Rows(wC)("RC").ToString = "R" Then
                wKOUMOKU_HEIGHT(rowCnt) = Rows(wC)("CAL").ToString
                rowCnt += 1
            Else
                wKOUMOKU_WIDTH(ColCnt) = Rows(wC)("CAL").ToString
                ColCnt += 1
            End If
        Next

        '■■■用紙セットアップ
        Dim oWorkSheet As excel.Worksheet
        Dim objPageSetup As excel.PageSetup

        With _ExcelApp
            ' Every Cells, Range and Selection call below goes through _ExcelApp and so acts on
            ' this active sheet, not through oWorkSheet.
            oWorkSheet = .ActiveSheet

            '用紙設定
            objPageSetup = oWorkSheet.PageSetup

            With objPageSetup
                .Orientation = excel.XlPageOrientation.xlLandscape  '印刷方向は横となる
                .PaperSize = excel.XlPaperSize.xlPaperA4            '用紙をA4とする
                ' Margins are in points.
                .LeftMargin = 20                                   '左
                .RightMargin = 1                                   '右
                .TopMargin = 20                                    '上
                .BottomMargin = 1                                  '下
                .HeaderMargin = 1                                  'ヘッダー
                .FooterMargin = 1                                  'フッター

                .CenterHorizontally = True
            End With

            '■■■行高さ・幅セット
            For i = 0 To 99
                ' Excel rows and columns are 1-based, so index i maps to row or column i+1.
                ' A zero height leaves the row unchanged.
                If wKOUMOKU_HEIGHT(i) > 0 Then oWorkSheet.Rows(i + 1).Rowheight = wKOUMOKU_HEIGHT(i)

                '幅がゼロ以上ならばセット
                If wKOUMOKU_WIDTH(i) > 0 Then
                    oWorkSheet.Columns(i + 1).ColumnWidth = wKOUMOKU_WIDTH(i)
                End If
            Next i

            '■■■罫線作成：上辺
            sWorkSheet1 = .Cells(1, 2).address & ":" & .Cells(1, 5).address
            ' -4108 and -4152 are Excel's xlCenter and xlRight values. B1:E1 is merged and
            ' centred, F1:G1 merged and right-aligned for the page label written into column 6,
            ' and A24:G24 merged and centred for the company name.
            FormatRange(sWorkSheet1, -4108, -4108)

            '■■■罫線作成：下辺
            sWorkSheet1 = .Cells(1, 6).address & ":" & .Cells(1, 7).address
            FormatRange(sWorkSheet1, -4152, -4108)

            '■■■罫線作成：下辺
            sWorkSheet1 = .Cells(24, 1).address & ":" & .Cells(24, 7).address
            FormatRange(sWorkSheet1, -4108, -4108)

            '罫線作成：項目左内部
            sWorkSheet1 = .Cells(1, 1).address & ":" & .Cells(1, 7).address
            ' The medium lines frame the grid of rows 2 to 22 and columns A to G: the bottom of
            ' row 1 forms its top edge, then its left, bottom and right edges follow.
            Draw_line(sWorkSheet1, excel.Constants.xlBottom, XlLineStyle.xlContinuous, _
                      XlBorderWeight.xlMedium)

            '罫線作成：項目ラインへ
            sWorkSheet1 = .Cells(2, 1).address & ":" & .Cells(22, 1).address
            Draw_line(sWorkSheet1, excel.Constants.xlLeft, XlLineStyle.xlContinuous, _
                         XlBorderWeight.xlMedium)

            '罫線作成：項目下辺へ
            sWorkSheet1 = .Cells(22, 1).address & ":" & .Cells(22, 7).address
            Draw_line(sWorkSheet1, excel.Constants.xlBottom, XlLineStyle.xlContinuous, _
                         XlBorderWeight.xlMedium)

            '罫線作成：項目右内部へ
            sWorkSheet1 = .Cells(2, 7).address & ":" & .Cells(22, 7).address
            Draw_line(sWorkSheet1, excel.Constants.xlRight, XlLineStyle.xlContinuous, _
                         XlBorderWeight.xlMedium)

            '■■■罫線作成
            For i = 1 To 6
                ' Thin right borders on columns A to F over rows 2 to 22 separate the seven
                ' columns; column G keeps its medium right edge.
                sWorkSheet1 = .Cells(2, i).address & ":" & .Cells(22, i).address

                Draw_line(sWorkSheet1, excel.Constants.xlRight, XlLineStyle.xlContinuous, _
                         XlBorderWeight.xlThin)
            Next i

            '■■■■■　行　■■■■■
            For i = 1 To 20
                '罫線作成
                sWorkSheet1 = .Cells(i + 1, 1).address & ":" & .Cells(i + 1, 7).address

                ' Thin bottom borders under rows 2 to 21 separate the caption row and the detail
                ' rows; row 22 keeps the medium bottom drawn earlier.
                Draw_line(sWorkSheet1, excel.Constants.xlBottom, XlLineStyle.xlContinuous, _
                         XlBorderWeight.xlThin)
            Next i


            '■■■項目名塗分け
            .Range("A2:G2").Select()

            ' Fills the caption row A2:G2 with colour index 34 in a solid pattern, acting on the
            ' selection just made.
            With .Selection.Interior
                .ColorIndex = 34
                .Pattern = excel.Constants.xlSolid
            End With


            ' Page_No numbers the page labels; the first page is 1 and each pasted copy adds one.
            Page_No = 1

            '■■■■■項目の表示
            Call Font_making("品　　　名　　･　　規　　　格", "ＭＳ Ｐ明朝", 14, 2, 2, True, -4108, excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Call Font_making("数  量", "ＭＳ Ｐ明朝", 14, 2, 3, True, -4108, excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Call Font_making("単  位", "ＭＳ Ｐ明朝", 14, 2, 4, True, -4108, excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Call Font_making("単      価", "ＭＳ Ｐ明朝", 14, 2, 5, True, -4108, excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Call Font_making("金      額", "ＭＳ Ｐ明朝", 14, 2, 6, True, -4108, excel.XlUnderlineStyle.xlUnderlineStyleNone)
            Call Font_making("備 考", "ＭＳ Ｐ明朝", 14, 2, 7, True, -4108, excel.XlUnderlineStyle.xlUnderlineStyleNone)

            '■■■■■社名等
            Call Font_making(jisha.Name1, "ＭＳ Ｐ明朝", 11, 24, 1, False, -4108, excel.XlUnderlineStyle.xlUnderlineStyleNone)
            '頁数表示
            Call Font_making("No.(" & _KENMEIID & "-" & _KENMEIEDA & "__" & Page_No & ")", _
                             "ＭＳ Ｐ明朝", 11, 1, 6, False, -4152, excel.XlUnderlineStyle.xlUnderlineStyleNone)

            '■■■ページのコピー
            '最終行までコピーしている
            If wCNTKAISU > 1 Then
                ' Each pass copies rows 1 to 26, which by now hold the borders, fill, captions and
                ' company name, and pastes them at row 26 * wC + 1, so with wC = 1 the second page
                ' starts at row 27 and with wC = 2 the third at row 53. Only the page label in
                ' column F of that first row is rewritten. The copies are made before any data is
                ' written, so they carry no detail lines.
                For wC = 1 To wCNTKAISU - 1
                    .Rows("1:26").Select()
                    .Selection.Copy()
                    sWorkSheet1 = "A" & ((26 * wC) + 1)
                    .Range(sWorkSheet1).Select()
                    .ActiveSheet.Paste()
                    Page_No += 1
                    Call Font_making("No.(" & txtID.Text & "-" & txtEDA.Text & "__" & Page_No & ")", _
                                     "ＭＳ Ｐ明朝", 11, ((26 * wC) + 1), 6, False, -4152, excel.XlUnderlineStyle.xlUnderlineStyleNone)
                Next wC
            End If

            '■■■項目行数指定ワークテーブル定義
            dtShosaiWork = New DataTable
            dtKoujiKOUMOKUOyaKariWork = New DataTable
            '表示設定
            '内訳集計のID指定による集計後の内訳明細+項目工事項目(親)なしテーブル作成
            If My.Forms.frmPrtDialog.rbBETSU.Checked Then
                ' The option button checked on frmPrtDialog picks the aggregation mode GetShosaiDT
                ' uses to build the detail table read below; if none is checked, dtShosaiWork
                ' stays the empty table created above.
                dtShosaiWork = GetShosaiDT(_dtSHOSAI, _ShuKeiMode.BETU, dtKoujiKOUMOKUOyaKariWork)
            ElseIf My.Forms.frmPrtDialog.rbLastKadd.Checked Then
                dtShosaiWork = GetShosaiDT(_dtSHOSAI, _ShuKeiMode.LAST, dtKoujiKOUMOKUOyaKariWork)
            ElseIf My.Forms.frmPrtDialog.rbMEISAI.Checked Then
                dtShosaiWork = GetShosaiDT(_dtSHOSAI, _ShuKeiMode.MEISAI, dtKoujiKOUMOKUOyaKariWork)
            ElseIf My.Forms.frmPrtDialog.rbNo.Checked Then
                dtShosaiWork = GetShosaiDT(_dtSHOSAI, _ShuKeiMode.NO, dtKoujiKOUMOKUOyaKariWork)
            End If

            ' Starts on the caption row so the first increment writes on row 3.
            Dim currentRowShosai_S As Integer = 2          '現在の行数
            ' Counts the rows used on the current page; reaching 21 forces a page break.
            Dim rcc As Integer = 1      'rowcount on page
            ' Sum of the subtotals that get written.
            Dim CoujitotalA As Decimal = 0    '総合計
            ' cnt1 numbers top-level items (no OYAID); cnt2 numbers child items under the current
            ' top-level item and restarts at 0 with each new top-level item.
            Dim cnt1 As Integer = 0     '概要項数
            Dim cnt2 As Integer = 0     '詳細項数
            NowPage = 1
            '2004.11.02 工事項目のDataTable変更 START

            For i = 0 To _dtKOUJIKOUMOKU.Rows.Count - 1

                Dim oyaid As String = ""
                Dim iid As String = ""
                Dim namae As String = ""
                Dim kingaku As String = ""
                Dim mode As String = ""
                Dim viewNo As String = ""
                Dim autoNo As String = ""
                Dim prenext As String = ""
                Dim nen As String = ""
                Dim getuTmp As String
                Dim pre As String = ""

                iid = _dtKOUJIKOUMOKU.Rows(i)("IID").ToString          'I_ID
                oyaid = _dtKOUJIKOUMOKU.Rows(i)("OYAID").ToString      '親ID
                namae = _dtKOUJIKOUMOKU.Rows(i)("NAMAE").ToString      '名前
                kingaku = _dtKOUJIKOUMOKU.Rows(i)("KINGAKU").ToString  '金額
                mode = _dtKOUJIKOUMOKU.Rows(i)("MODE").ToString        '表示モード
                viewNo = _dtKOUJIKOUMOKU.Rows(i)("VIEWNO").ToString
                autoNo = _dtKOUJIKOUMOKU.Rows(i)("AUTONO").ToString
                prenext = _dtKOUJIKOUMOKU.Rows(i)("PRE").ToString
                nen = _dtKOUJIKOUMOKU.Rows(i)("NEXT").ToString

                ' Both branches advance one row, so every item heading takes exactly one row
                ' whether or not it has a parent.
                If oyaid <> "" Then
                    currentRowShosai_S += 1
                    rcc += 1

                Else
                    currentRowShosai_S += 1
                    rcc += 1

                End If

                ' Page break: on page 1 rcc runs 2 to 20 over rows 3 to 21, and when it would
                ' reach 21 writing jumps to 26 * 1 + 3 = 29, the first detail row of the second
                ' block, with rcc back at 1. Later pages thus hold 20 rows, 29 to 48 for the
                ' second.
                If rcc >= 21 Then
                    rcc = 1
                    currentRowShosai_S = 26 * NowPage + StartRow
                    NowPage = NowPage + 1
                End If


                If mode = "BETU" Then                                       'モードが別紙ならば
                    pre = "別紙扱い"
                End If

                getuTmp = ""

                Dim dr() As DataRow

                '項目行のフォント定義

                If oyaid <> "" Then
                    '項目の場合
                    '項目のカウント。…項数

                    cnt2 = cnt2 + 1

                    ' Child items go in column B, left-aligned (-4131 is Excel's xlLeft), with a
                    ' leading space and their number within the parent.
                    Call Font_making(" " & GetNo(cnt2, 2) & "．" & namae & getuTmp, "ＭＳ Ｐ明朝", 14, currentRowShosai_S, 2, False, -4131, excel.XlUnderlineStyle.xlUnderlineStyleNone)

                Else
                    cnt2 = 0
                    cnt1 = cnt1 + 1
                    ' Top-level items get their number in column A and name in column B; the
                    ' leading apostrophe makes Excel keep the number label as text.
                    Call Font_making("'" & GetNo(cnt1, 1) & "．", "ＭＳ Ｐゴシック", 14, currentRowShosai_S, 1, False, -4108, excel.XlUnderlineStyle.xlUnderlineStyleNone)
                    Call Font_making(namae & getuTmp, "ＭＳ Ｐ明朝", 14, currentRowShosai_S, 2, False, -4131, excel.XlUnderlineStyle.xlUnderlineStyleNone)
                End If

                ' Detail lines of this item are those whose KID equals its IID and whose DELMARK
                ' is null or empty.
                dr = dtShosaiWork.Select("KID='" & iid & "' AND (DELMARK IS NULL OR DELMARK='')")

                Dim sumKingaku As Decimal = 0
                For currentRowShosai As Integer = 0 To dr.Length - 1
                    currentRowShosai_S += 1
                    rcc += 1

                    ' Same page-break rule as for the heading row, applied before each detail line
                    ' is written.
                    If rcc >= 21 Then
                        rcc = 1
                        currentRowShosai_S = 26 * NowPage + StartRow
                        NowPage = NowPage + 1
                    End If

                    Dim kanmei As String = ""
                    Dim naiyou As String = ""
                    Dim tani As String = ""
                    Dim suryos As String = ""
                    Dim tanka As String = ""

                    ' Both factors default to 1 and are replaced by SURYOR and URINER only when
                    ' those are numeric; they are passed, with SURYO and VIEWTANKA, into the
                    ' CKanmaDEC calls that produce the displayed quantity and unit price.
                    Dim wSuryo As Decimal = 1
                    Dim wTanka As Decimal = 1
                    ' Any "<>" in the name or specification becomes a line break inside the cell;
                    ' the two are joined into column B.
                    kanmei = dr(currentRowShosai).Item("NAMAE").ToString.Replace("<>", vbCrLf)       '内訳明細書の件名
                    naiyou = dr(currentRowShosai).Item("KIKAKU").ToString.Replace("<>", vbCrLf)      '内容
                    tani = dr(currentRowShosai).Item("TANI").ToString                       '単位
                    If IsNumeric(dr(currentRowShosai).Item("SURYOR").ToString) Then
                        wSuryo = PTS.CKanmaDEC(dr(currentRowShosai).Item("SURYOR").ToString, "", PTSClass.MARUMEKETA.S3, PTSClass.MARUME.UP)
                    End If
                    If IsNumeric(dr(currentRowShosai).Item("URINER").ToString) Then
                        wTanka = PTS.CKanmaDEC(dr(currentRowShosai).Item("URINER").ToString, "", PTSClass.MARUMEKETA.S3, PTSClass.MARUME.UP)
                    End If

                    ' Quantity uses MARUMEKETA.S1 while unit price uses the precision held in
                    ' _KETA, both rounding with MARUME.UP.
                    suryos = PTS.CKanmaDEC(dr(currentRowShosai).Item("SURYO").ToString,
                                       wSuryo, PTSClass.MARUMEKETA.S1, PTSClass.MARUME.UP)                         '数量
                    tanka = PTS.CKanmaDEC(dr(currentRowShosai).Item("VIEWTANKA").ToString,
                                       wTanka, _KETA, PTSClass.MARUME.UP)              '単価

                    Call Font_making(kanmei & naiyou, "ＭＳ Ｐ明朝", 14, currentRowShosai_S, 2, False, -4131, excel.XlUnderlineStyle.xlUnderlineStyleNone)
                    Call Font_making(suryos, "ＭＳ Ｐゴシック", 14, currentRowShosai_S, 3, False, -4108, excel.XlUnderlineStyle.xlUnderlineStyleNone)
                    Call Font_making(tani, "ＭＳ Ｐ明朝", 14, currentRowShosai_S, 4, False, -4108, excel.XlUnderlineStyle.xlUnderlineStyleNone)
                    Call Font_making(tanka, "ＭＳ Ｐゴシック", 14, currentRowShosai_S, 5, False, -4152, excel.XlUnderlineStyle.xlUnderlineStyleNone)

                    ' The amount is shown and added to the subtotal only when both displayed
                    ' strings are numeric; otherwise column F shows dashes and the line adds
                    ' nothing.
                    If IsNumeric(suryos) And IsNumeric(tanka) Then
                        Call Font_making(PTS.CKanmaDEC(suryos, tanka, PTSClass.MARUMEKETA.NORMAL, PTSClass.MARUME.UP),
                                        "ＭＳ Ｐゴシック", 14, currentRowShosai_S, 6, False, -4152, excel.XlUnderlineStyle.xlUnderlineStyleNone)

                        ' CLng rounds each amount to a whole number before adding it. 1234.5
                        ' becomes 1234 and 1235.5 becomes 1236.
                        sumKingaku = CLng(sumKingaku) + CLng(PTS.CKanmaDEC(suryos, tanka, PTSClass.MARUMEKETA.NORMAL, PTSClass.MARUME.UP))
                    Else
                        Call Font_making("-----", "ＭＳ Ｐゴシック", 14, currentRowShosai_S, 6, False, -4152, excel.XlUnderlineStyle.xlUnderlineStyleNone)
                    End If
                Next

                ' A top-level item whose detail lines sum to 0 gets no subtotal row; a child item
                ' always gets one, even at 0.
                If oyaid = "" And sumKingaku = 0 Then
                    '項目の場合かつ、合計が0ならば
                    '1行無駄になるので加算しない
                Else
                    ' The subtotal row takes one more row and may itself trigger a page break.
                    rcc = rcc + 1
                    currentRowShosai_S = currentRowShosai_S + 1

                    If rcc >= 21 Then
                        rcc = 1
                        currentRowShosai_S = 26 * NowPage + StartRow
                        NowPage = NowPage + 1
                    End If
                    Call Font_making(namae & getuTmp & "　 合 計", "ＭＳ Ｐ明朝", 14, currentRowShosai_S, 2, False, -4131, excel.XlUnderlineStyle.xlUnderlineStyleNone)
                    ' Subtotal goes bold and right-aligned in column F.
                    Call Font_making(" " & PTS.CKanmaI(sumKingaku), "ＭＳ Ｐゴシック", 14, currentRowShosai_S, 6, True, -4152, excel.XlUnderlineStyle.xlUnderlineStyleNone)

                    ' Only subtotals that were printed reach the grand total, so the printed
                    ' subtotals add up to it.
                    CoujitotalA = CoujitotalA + CLng(sumKingaku)
                End If
            Next

            ' Leaves one blank row before the grand total; the two-row step can push rcc to 21 or
            ' 22, and either starts a new page at its first detail row.
            currentRowShosai_S = currentRowShosai_S + 2
            rcc = rcc + 2

            If rcc >= 21 Then
                rcc = 1
                currentRowShosai_S = 26 * NowPage + StartRow
                NowPage = NowPage + 1
            End If

            '2004.11.02 工事項目のDataTable変更 END

            Call Font_making("総　　　　合    　 計", "ＭＳ Ｐ明朝", 14, currentRowShosai_S, 2, True, -4108, excel.XlUnderlineStyle.xlUnderlineStyleNone)
            ' Grand total, bold and right-aligned in column F beside its centred label in column
            ' B.
            Call Font_making(" " & PTS.CKanmaI(CoujitotalA), "ＭＳ Ｐゴシック", 14, currentRowShosai_S, 6, True, -4152, excel.XlUnderlineStyle.xlUnderlineStyleNone)

            ' Selecting A1 leaves the selection at the top after the copy and formatting steps
            ' moved it.
            .Cells(1, 1).Select()
        End With

    End Sub

#End Region

#Region "値*****Formatting a Range*****"
    ''' <summary>
    ''' Selects strRange on the active sheet, applies the given horizontal and vertical alignment,
    ''' turns off wrapping, rotation, indent and shrink-to-fit, and merges the cells; the selection
    ''' stays on that range afterwards.
    ''' </summary>
    Public Sub FormatRange(ByVal strRange As String, _
                           ByVal intHorizon As Integer, _
                           ByVal intVertical As Integer)
        '**********************************
        '値*****Formatting a Range*****に追加
        'Given a cell address range (example: "A1:C14"),
        'this procedure does some fancy formatting 指定されたセル範囲にする
        '**********************************

        With _ExcelApp
            .Range(strRange).Select()

            ' Do some fancy formatting:
            With .Selection

                .HorizontalAlignment = intHorizon
                .VerticalAlignment = intVertical
                .WrapText = False
                .Orientation = 0
                .AddIndent = False
                .ShrinkToFit = False
                ' Merging makes the whole range one cell, so a value written to its top-left cell
                ' spans it.
                .MergeCells = True
            End With
        End With

    End Sub
#End Region

End Class
