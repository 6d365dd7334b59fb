' Holds the Excel automation helpers and the CSV export of an estimate for this print dialog form.
' OpenExcel starts a hidden Excel instance with one new workbook and keeps the application,
' workbooks, book, sheets and active sheet in shared fields. GetRange, Font_making, Draw_line,
' Save and SaveAs all work through those fields, so OpenExcel must run before them. CloseExcel
' then releases the fields, child objects first, and quits Excel. To_CSV collects lines from MITU,
' jisha, _dtKoujiKoumoku and _ViewDT into up to three sections, each chosen by a checkbox, while
' it updates the status label and progress bar, and then writes all the lines to one file.
Imports ValreRen
Imports ValreRen.PTSClass
Imports excel = Microsoft.Office.Interop.Excel
Partial Public Class frmPrtDialog
    Inherits System.Windows.Forms.Form

#Region "自社情報等の構造体"
    ''' <summary>
    ''' Own-company details printed in the cover section of To_CSV; each of these fields that it
    ''' reads becomes one CSV line, and Tanto gets a line only when it is not empty.
    ''' </summary>
    Private Structure Jisha_joho
        Dim Name1 As String
        Dim tel As String
        Dim Daihyou As String
        Dim yuubin As String
        Dim address As String
        Dim Sonota1 As String
        Dim Sonota2 As String
        Dim ginkou As String
        Dim kouza As String
        '担当者名
        Dim Tanto As String
    End Structure
    '自社情報等の構造体
#End Region


#Region "見積書基本情報の構造体"
    ''' <summary>
    ''' Estimate header values, all held as strings; To_CSV turns a non-numeric NEBIKI or SHOKEI
    ''' into "0" and tests ZEIUSE against the literal text "True".
    ''' </summary>
    Private Structure Mitu_joho
        Dim KENMEIID As String                  '見積書ID（明細台帳のキー）
        Dim KENMEI As String                    '　　〃　　工事名称
        Dim KENMEIJUSHO As String               '　　〃　　工事場所
        Dim KENMEIBIKOU As String               '　　〃　　見積書備考
        Dim TSAKI As String                     '見積書ヘッダー　得意先名
        Dim TSAKITANTO As String                '　　　　〃　　　　　　　　得意先担当名
        Dim NEBIKI As String                    '　　　　〃　　　　　　　　値引き金額
        Dim SHOKEI As String                    '　　　　〃　　　　　　　　総額
        Dim MITUDATE As String                  '　　　　〃　　　　　　　　見積書出力日付
        Dim JISHATANTO As String                '　　　　〃　　　　　　　　自社担当者
        Dim YUKOKIGEN As String                 '　　　　〃　　　　　　　　見積有効期限（日付）
        Dim ZEIUSE As String                    '　　　　〃　　　　　　　　消費税込フラグ
    End Structure
#End Region

#Region "excel操作用API"

#Region "enum_listへの参照"

    ''' <summary>
    ''' These numbers are the same as Excel's own constants of the same names, so they can be passed
    ''' straight to Excel where it expects those values.
    ''' </summary>
    Enum XlDirection
        xlDown = -4121
        xlToLeft = -4159
        xlToRight = -4161
        xlUp = -4162
    End Enum
#Region "罫線のリスト"
    Public Enum XlBorderWeight
        xlHairline = 1
        xlMedium = -4138
        xlThick = 4
        xlThin = 2
    End Enum

    Public Enum XlBordersIndex
        xlDiagonalDown = 5
        xlDiagonalUp = 6
        xlEdgeBottom = 9
        xlEdgeLeft = 7
        xlEdgeRight = 10
        xlEdgeTop = 8
        xlInsideHorizontal = 12
        xlInsideVertical = 11
    End Enum

    Public Enum XlLineStyle
        xlContinuous = 1
        xlDash = -4115
        xlDashDot = 4
        xlDashDotDot = 5
        xlDot = -4118
        xlDouble = -4119
        xlLineStyleNone = -4142
        xlSlantDashDot = 13
    End Enum
#End Region

#End Region

#Region " フォント作成のためのAPI　 Font_making"
    ' 変数設定
    Sub Font_making(ByVal Moji As String, ByVal Font_name As String, ByVal F_size As Integer, ByVal RY As Integer, ByVal CX As Integer, ByVal Bfont As Boolean, ByVal intHorizon As Integer, Optional ByVal intLine As excel.XlUnderlineStyle = excel.XlUnderlineStyle.xlUnderlineStyleNone)
        ' Writes text and formatting into one cell through _ExcelApp.Cells, so it targets
        ' whichever sheet is active, not necessarily _Sheet. RY and CX are 1-based Excel row and
        ' column numbers. Only COMException is caught here; other exceptions reach the caller.
        Try
            With _ExcelApp
                ' 文字設定 ******************************************************************************************************
                .Cells(RY, CX).Value = Moji                             ' 対象の文字
                .Cells(RY, CX).Font.Name = Font_name                    ' フォント名
                .Cells(RY, CX).Font.Size = F_size                       ' フォント
                .Cells(RY, CX).Font.Bold = Bfont                        ' 太文字
                ' intHorizon is handed to Excel unchanged, so the caller must pass an Excel
                ' horizontal alignment value.
                .Cells(RY, CX).HorizontalAlignment = intHorizon         '水平位置
                .Cells(RY, CX).font.underline = intLine                 'アンダーライン
            End With
        Catch ex As System.Runtime.InteropServices.COMException
            ' The message text is the COM error code followed directly by the full exception text.
            PTS.ShowMsg(PTSClass.MsgType.FreeError, ex.ErrorCode & ex.ToString, "", "", "")
            Exit Sub
        End Try
    End Sub
#End Region

#Region " 罫線を作るためのAPI　Draw_line"
    ''' <summary>
    ''' Selects the A1-style range, then sets the weight and style of the one border edge given by
    ''' Cell_line on that selection. Select works only on the active sheet, and there is no error
    ''' handling, so COM errors go to the caller.
    ''' </summary>
    Sub Draw_line(ByVal Range_select As String, ByVal Cell_line As XlBordersIndex, ByVal Senshu As XlLineStyle, ByVal Futosa As XlBorderWeight)
        With _ExcelApp
            .Range(Range_select).Select()
            With .Selection.Borders(Cell_line)
                .Weight = Futosa
                .LineStyle = Senshu
            End With
        End With
    End Sub
#End Region

#Region " APIの宣言"

#Region "エクセルオープン用"

    'Excel操作用変数


#End Region

#End Region

#Region "エクセルオープン用APIサブルーチン群"

#Region "エクセルを開く"
    Public Overridable Sub OpenExcel()
        ' Each call starts a new Excel process and overwrites the fields, so CloseExcel should run
        ' before OpenExcel is called again. Hiding the window and turning alerts off keeps Excel
        ' from showing prompts during the later save and close steps.
        _ExcelApp = New excel.Application
        _ExcelApp.Visible = False
        _ExcelApp.DisplayAlerts = False
        _Books = _ExcelApp.Workbooks
        _Book = _Books.Add
        _Sheets = _Book.Sheets
        ' _Sheet is the active sheet of the new book, which is the sheet that Font_making and
        ' Draw_line also reach.
        _Sheet = DirectCast(_ExcelApp.ActiveSheet, excel.Worksheet)
    End Sub
#End Region

#Region "エクセルを閉じる"

    ''' <summary>
    ''' Releases objects in dependency order: ranges and sheets first, then the book, which is
    ''' closed without saving, then the Workbooks collection, then the application after Quit. A
    ''' failing Close or Quit is only logged, so the remaining releases still run.
    ''' </summary>
    Public Overridable Sub CloseExcel()
        ReleaseCom(_Range)
        ReleaseCom(_Range2)
        ReleaseCom(_Sheet)
        ReleaseCom(_Sheets)
        Try
            _Book.Close(False)
        Catch ex As Exception
            Debug.WriteLine(ex.ToString())
        End Try
        ReleaseCom(_Book)
        ReleaseCom(_Books)

        Try
            _ExcelApp.Quit()
        Catch ex As Exception
            Debug.WriteLine(ex.ToString())
        End Try
        ReleaseCom(_ExcelApp)
        ' The collect-and-wait pair lets wrappers still held elsewhere be finalized, so the Excel
        ' process can end.
        GC.Collect()
        GC.WaitForPendingFinalizers()
    End Sub
#End Region

#Region "エクセルを解放する"
    ''' <summary>
    ''' Calls ReleaseComObject until it returns 0, which drops every reference this process holds on
    ''' the wrapper. Nothing is ignored, and if ReleaseComObject throws, for example for an object
    ''' that is not a COM object, the error is logged and the loop stops.
    ''' </summary>
    Private Sub ReleaseCom(ByVal o As Object)
        If o Is Nothing Then Return
        Dim i As Integer
        Do
            Try
                i = System.Runtime.InteropServices.Marshal.ReleaseComObject(o)
            Catch ex As Exception
                Debug.WriteLine(ex.ToString())
                Exit Do
            Finally
            End Try
        Loop While i > 0
        o = Nothing
    End Sub
#End Region

#Region "範囲取得関数(1セル)"

    ''' <summary>
    ''' A one-cell range whose two corners are the same cell; for example, GetRange(3, 2) is B3 of
    ''' _Sheet.
    ''' </summary>
    Public Overridable Function GetRange(ByVal row As Integer, _
                       ByVal column As Integer) As excel.Range
        Return _Sheet.Range(_Sheet.Cells(row, column), _
                            _Sheet.Cells(row, column))
    End Function
#End Region

#Region "範囲取得関数(複数のセルの場合)"
    ''' <summary>
    ''' A rectangle whose corners are (row, column) and (row2, column2); for example, GetRange(1, 1,
    ''' 2, 3) is A1:C2.
    ''' </summary>
    Public Overridable Function GetRange(ByVal row As Integer, _
                       ByVal column As Integer, _
                       ByVal row2 As Integer, _
                       ByVal column2 As Integer) As excel.Range
        Return _Sheet.Range(_Sheet.Cells(row, column), _
                            _Sheet.Cells(row2, column2))
    End Function
#End Region

#Region "エクセル上書き保存"
    ''' <summary>
    ''' Both save methods act on the book created by OpenExcel; with alerts off, Excel shows no
    ''' confirmation prompts for them.
    ''' </summary>
    Public Overridable Sub Save()
        _Book.Save()
    End Sub
#End Region

#Region "エクセルに名前をつけて保存"
    Public Overridable Sub SaveAs(ByVal filePath As String)
        _Book.SaveAs(filePath)
    End Sub
#End Region


#End Region

#End Region

#Region " CSVファイル出力処理 "
    '''-------------------------------------------------------------------------
    ''' <summary>
    '''     CSV処理</summary>
    ''' <remarks></remarks>
    '''-------------------------------------------------------------------------
    Public Sub To_CSV(ByVal fileName As String)
        ' Every line of the file is first added to out_a, and nothing is written until all the
        ' chosen sections are built.
        Me.Cursor = Cursors.WaitCursor
        Dim KojiKoumokuCT As Integer
        Dim MeisaiCT As Integer
        Dim index As Integer
        Dim out_a As New ArrayList()

        '表紙
        lblSTATUS.Text = "CSV出力処理開始..."

        ' Cover section: header, amount with or without tax, validity, company block and a short
        ' breakdown.
        If chkHYOSHI.Checked Then
            lblSTATUS.Text = "表紙データ出力中..."
            ProgressBar1.Value = 25
            Me.Refresh()
            '********** 出力データを蓄積 **********
            out_a.Add("御見積書,No." & MITU.KENMEIID)
            out_a.Add(MITU.MITUDATE)
            out_a.Add(MITU.TSAKI & " " & MITU.TSAKITANTO & "様")
            out_a.Add("御照会の件、下記の通り御見積申し上げます。")
            out_a.Add("工事名称," & MITU.KENMEI)
            out_a.Add("工事場所," & MITU.KENMEIJUSHO)
            out_a.Add("備考など," & MITU.KENMEIBIKOU)

            Dim avec As String = ""
            Dim Vkin As String = "0"

            ' A non-numeric discount or total becomes "0" so the CDec calls below can run.
            If IsNumeric(MITU.NEBIKI) = False Then
                MITU.NEBIKI = "0"
            End If
            If IsNumeric(MITU.SHOKEI) = False Then
                MITU.SHOKEI = "0"
            End If
            ' After the two checks above this test always passes. Tax is 5% of the total minus the
            ' discount; for example, SHOKEI 100000 and NEBIKI 2000 give 98000 * 0.05 = 4900 before
            ' CKanmaI formats it.
            If IsNumeric(MITU.SHOKEI) And IsNumeric(MITU.NEBIKI) Then
                Vkin = PTS.CKanmaI(CStr(CDbl(CDec(MITU.SHOKEI) - CDec(MITU.NEBIKI)) * 0.05))
            End If

            ' With tax, the amount is 98000 + 4900 = 102900 marked 税込み; without tax, it is 98000
            ' marked 税別.
            If MITU.ZEIUSE = "True" Then
                avec = PTS.CKanmaI(CDec(MITU.SHOKEI) - CDec(MITU.NEBIKI) + CDec(Vkin)) & "(税込み)"
            Else
                avec = PTS.CKanmaI(CDec(MITU.SHOKEI) - CDec(MITU.NEBIKI)) & "(税別)"
            End If
            ' Quoting the amount keeps it one CSV field even if the formatted number has commas.
            out_a.Add("金額,""" & avec & """")

            If MITU.ZEIUSE = "True" Then
                out_a.Add("※上記金額は消費税込みの金額です")
                out_a.Add("消費税,""" & PTS.CKanmaI(Vkin) & """")
            Else
                out_a.Add("※上記金額には消費税は含まれておりません")
            End If

            out_a.Add("見積り有効期限," & MITU.YUKOKIGEN & "まで")


            '自社情報
            out_a.Add(jisha.yuubin)
            out_a.Add(jisha.address)
            out_a.Add(jisha.Name1)
            out_a.Add(jisha.Daihyou)
            If jisha.Tanto <> "" Then
                out_a.Add("担当者," & jisha.Tanto)
            End If
            out_a.Add("TEL:" & jisha.tel)
            out_a.Add(jisha.Sonota2)

            '項目見出し
            out_a.Add("内訳")
            out_a.Add("名称,数量,単位,金額,")

            out_a.Add("別紙内訳書通り,,,""" & MITU.SHOKEI & """")
            ' A discount of "0" leaves the amount column of the discount line empty.
            If MITU.NEBIKI <> "0" Then
                out_a.Add("出精値引き,,,""" & "▲" & MITU.NEBIKI & """")
            Else
                out_a.Add("出精値引き,,,")
            End If
            out_a.Add("合計,,,""" & avec & """")
            out_a.Add("")

        End If

        ' Item breakdown section, numbered by parent and child items, with one overall total.
        If CHKKOUJI.Checked Then
            Dim nagasaCT As Integer
            Dim OyaCT As Integer
            Dim KOUJIZENTAIHIYOU As Decimal
            lblSTATUS.Text = "工事項目データ出力中..."
            ProgressBar1.Value = 60
            Me.Refresh()
            KOUJIZENTAIHIYOU = 0
            out_a.Add("工事項目内訳書,No.(" & MITU.KENMEIID & ")")
            out_a.Add("工事項目名,数量,単位,単価,金額,備考")
            ' Rows whose MODE is "BETU" are left out of both the output and the total. KINGAKU is
            ' formatted first and then read back with CDbl for the sum.
            For index = 0 To _dtKoujiKoumoku.Rows.Count - 1
                Dim SPID As String = ""
                Dim IID As String = ""
                Dim ONAMAE As String = ""
                Dim NAMAE As String = ""
                Dim KKAKU As String
                Dim KINGAKU As String = ""
                Dim HINMOKUMODE As String = ""
                Dim BIKOU As String = ""
                Dim AUTONO As String = ""

                IID = _dtKoujiKoumoku.Rows(index).Item("IID").ToString
                ONAMAE = _dtKoujiKoumoku.Rows(index).Item("OYAID").ToString      '親ID入れてる
                NAMAE = _dtKoujiKoumoku.Rows(index).Item("NAMAE").ToString
                KINGAKU = PTS.CKanmaI(_dtKoujiKoumoku.Rows(index).Item("KINGAKU").ToString)
                HINMOKUMODE = _dtKoujiKoumoku.Rows(index).Item("MODE").ToString
                AUTONO = _dtKoujiKoumoku.Rows(index).Item("AUTONO").ToString
                KKAKU = ""
                Select Case HINMOKUMODE
                    Case "BETU"
                    Case Else
                        KOUJIZENTAIHIYOU = KOUJIZENTAIHIYOU + CDbl(KINGAKU)
                        ' A row with an OYAID is a child and is numbered by nagasaCT one column to
                        ' the right. A row without one starts a new parent, adds one to OyaCT and
                        ' restarts the child count. For example, parent, child, child, parent
                        ' gives parent numbers 1 and 2, with children 1 and 2 under the first.
                        If ONAMAE <> "" Then
                            nagasaCT = nagasaCT + 1
                            out_a.Add("," & GetNo(nagasaCT, 2) & "．," & NAMAE & KKAKU & ",1," & "式" & ",""" & KINGAKU & """")
                        Else
                            nagasaCT = 0
                            OyaCT += 1
                            out_a.Add(GetNo(OyaCT, 1) & "．," & NAMAE & KKAKU & ",," & "1" & "," & "式" & ",""" & KINGAKU & """")
                        End If
                End Select
                '大項目
                If index >= _dtKoujiKoumoku.Rows.Count - 1 Then
                    out_a.Add("合計,,1,式,""" & PTS.CKanmaI(CStr(KOUJIZENTAIHIYOU)) & """")
                End If
            Next
            out_a.Add("")
        End If

        ' Detail section: each item, its detail rows, a subtotal per item and a grand total.
        If CHKSHOSAI.Checked Then
            Dim DAIKEI As Decimal
            lblSTATUS.Text = "詳細データ出力中..."
            ProgressBar1.Value = 80
            Me.Refresh()
            DAIKEI = 0
            KojiKoumokuCT = 0
            MeisaiCT = 0
            out_a.Add("見積り明細,No.(" & MITU.KENMEIID & ")")
            out_a.Add("品名･規格,数量,単位,単価,金額,備考")
            For index = 0 To _dtKoujiKoumoku.Rows.Count - 1
                Dim SPID As String = ""
                Dim IID As String = ""
                Dim ONAMAE As String = ""
                Dim NAMAE As String = ""
                Dim KKAKU As String = ""
                Dim KINGAKU As String = ""
                Dim HINMOKUMODE As String = ""
                Dim BIKOU As String = ""
                Dim TANI As String = ""
                Dim AUTONO As String = ""

                IID = _dtKoujiKoumoku.Rows(index).Item("IID").ToString
                ONAMAE = _dtKoujiKoumoku.Rows(index).Item("OYAID").ToString      '親ID入れてる
                NAMAE = _dtKoujiKoumoku.Rows(index).Item("NAMAE").ToString
                KINGAKU = _dtKoujiKoumoku.Rows(index).Item("KINGAKU").ToString
                HINMOKUMODE = _dtKoujiKoumoku.Rows(index).Item("MODE").ToString
                AUTONO = _dtKoujiKoumoku.Rows(index).Item("AUTONO").ToString
                ' The numbering is the same as above, except that a top-level "BETU" item is
                ' labelled （別紙） and does not move KojiKoumokuCT.
                If ONAMAE <> "" Then
                    MeisaiCT = MeisaiCT + 1
                    out_a.Add("," & GetNo(MeisaiCT, 2) & "．," & NAMAE & ",1," & "式" & ",""" & KINGAKU & """")
                Else
                    MeisaiCT = 0
                    Select Case HINMOKUMODE
                        Case "BETU"
                            out_a.Add("（別紙）．," & NAMAE & ",," & "1," & "式" & ",""" & KINGAKU & """")
                        Case Else
                            KojiKoumokuCT += 1
                            out_a.Add(GetNo(KojiKoumokuCT, 1) & "．," & NAMAE & ",," & "1," & "式" & ",""" & KINGAKU & """")
                    End Select
                End If

                ' Selects the detail rows that belong to this item and have no delete mark;
                ' doubling apostrophes keeps an IID that contains one a valid filter literal.
                Dim dra() As DataRow = _ViewDT.Select("KID='" & IID.Replace("'", "''") & "' AND (DELMARK IS NULL OR DELMARK='')")

                Dim shokei As Decimal = 0
                For i As Integer = 0 To dra.Length - 1
                    Dim NAMAE2 As String = ""
                    Dim KIKAKU As String = ""

                    Dim suryo As String = ""
                    Dim TANI2 As String = ""

                    Dim utikin As String = ""

                    Dim VIEWSURYO2 As Decimal = 1
                    Dim VIEWTANKA2 As Decimal = 1

                    ' "<>" in stored text marks a line break; after the swap to CRLF, CsvText puts
                    ' these fields in quotes.
                    BIKOU = dra(i).Item("BIKOU").ToString.Replace("<>", vbCrLf)
                    NAMAE2 = dra(i).Item("NAMAE").ToString.Replace("<>", vbCrLf)
                    KIKAKU = dra(i).Item("KIKAKU").ToString.Replace("<>", vbCrLf)
                    TANI2 = dra(i).Item("TANI").ToString
                    suryo = PTS.CKanmaDEC(dra(i).Item("SURYO").ToString, VIEWSURYO2, _SURYOKETA, PTSClass.MARUME.DOWN)
                    utikin = PTS.CKanmaDEC(dra(i).Item("VIEWTANKA").ToString, VIEWTANKA2, _TANKAKETA, PTSClass.MARUME.DOWN)

                    ' A line amount is computed only when both formatted values are numeric;
                    ' otherwise the amount column shows "-----" and the subtotal does not change.
                    ' CInt rounds each amount to a whole number, with .5 going to the even number,
                    ' before adding it.
                    If IsNumeric(suryo) And IsNumeric(utikin) Then
                        out_a.Add(CsvText(NAMAE2) & "," & CsvText(KIKAKU) & ",""" & suryo & """,""" & utikin & """,""" & PTS.CKanmaDEC(suryo, utikin, PTSClass.MARUMEKETA.NORMAL, PTSClass.MARUME.DOWN) & """," & CsvText(BIKOU))
                        shokei = CInt(shokei) + CInt(PTS.CKanmaDEC(suryo, utikin, PTSClass.MARUMEKETA.NORMAL, PTSClass.MARUME.DOWN))
                    Else
                        out_a.Add(CsvText(NAMAE2) & "," & CsvText(KIKAKU) & ",""" & suryo & """,""" & utikin & """,-----," & CsvText(BIKOU))
                    End If
                Next
                ' A top-level item with a zero subtotal gets no subtotal line, but a child item
                ' always gets one. "BETU" subtotals are shown in parentheses and left out of
                ' DAIKEI.
                If ONAMAE = "" And shokei = 0 Then
                    '小計が0の場合出力なし
                Else
                    '小計
                    If HINMOKUMODE = "BETU" Then
                        out_a.Add(NAMAE & ",合 計(別紙扱い),""( " & PTS.CKanmaI(CStr(shokei)) & " )""")
                    Else
                        out_a.Add(NAMAE & ",合 計,""" & PTS.CKanmaI(CStr(shokei)) & """")
                        DAIKEI = DAIKEI + CInt(shokei)
                    End If

                End If
            Next
            '総計
            out_a.Add("総合計,""" & PTS.CKanmaI(CStr(DAIKEI)) & """")
        End If

        Me.Refresh()

        lblSTATUS.Text = "ファイル出力中です"

        ProgressBar1.Value = 95
        Me.Refresh()

        ' The file is written only when some section added lines. It replaces any existing file
        ' and uses the system's default ANSI encoding.
        If out_a.Count > 0 Then
            Dim fs As System.IO.StreamWriter = Nothing
            Try
                fs = New System.IO.StreamWriter(fileName, False, System.Text.Encoding.Default)
                For index = 0 To out_a.Count - 1
                    fs.WriteLine(out_a(index))
                Next index
            Catch ex As Exception
                ' After a write error the message appears, but the completion message below is
                ' still shown.
                Call PTS.ShowMsg(PTSClass.MsgType.FreeError, "ファイル処理エラーです。" & ex.ToString, "エラー", "", "")
            Finally
                If fs Is Nothing Then
                Else
                    fs.Close()
                End If
            End Try

        End If

        lblSTATUS.Text = "出力終了しました！"
        ProgressBar1.Value = 100

        Call PTS.ShowMsg(PTSClass.MsgType.FreeInfomation, "出力完了です ！", "", "エクスポート処理", "")
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' A text field of the CSV. One with a comma, quote or line break goes in quotes, its own quotes
    ''' doubled, so that it stays one field.
    ''' </summary>
    Private Function CsvText(ByVal s As String) As String
        ' Plain text is returned unchanged. For example, a,b becomes "a,b", and say "x" becomes
        ' "say ""x""".
        If s.IndexOfAny({","c, """"c, ControlChars.Cr, ControlChars.Lf}) < 0 Then Return s
        Return """" & s.Replace("""", """""") & """"
    End Function
#End Region

    '印刷モード(旧)
    Private Enum PrtMode
        ''' <summary>
        ''' With no explicit values, the members are numbered 0 to 5 in the order they are declared.
        ''' </summary>
        DATA                '行罫線なしでデータを出力
        FOOTER              '１行一括罫線ありでデータを出力
        SPACE               'EXCELの行のみをコピー
        HEADER              '行頭に見出しをコピー
        FINISH              'ブック閉じる
        START               'テンプレートファイルをコピーして削除
    End Enum

    '集計方法/詳細追加
    Private Enum SHUKEIVIEW
        ''' <summary>
        ''' The values are 0 to 4 in declaration order, matching the numbers in the comments;
        ''' reordering the members changes the values the notes say other code depends on.
        ''' </summary>
        NotView                 '              ＝ 0 
        ShosaiAdd               '詳細データ集計   ＝ 1   ' frmKensakuVisible Propertyの値に依存（注意！！）
        ShosaiEndAdd            '小計             ＝ 2   ' 　　　〃　　 Peraent or Child =true の最後の子供
        ShukeiView              '項目の小計        ＝ 3   '　　　〃　　 Peraent is Nothing
        KoujiLastAdd            '工事項目内訳のみでの最後の小計       ＝ 4
    End Enum

End Class
