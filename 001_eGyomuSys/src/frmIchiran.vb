' Prints three landscape list reports: project (件名) submissions within a date range, customers,
' and employees. Each button handler copies the chosen rows into _viewDT in a fixed sort order and
' calls prtIchiran, which sets zero margins and landscape, asks for a printer and opens a print
' preview. Each preview pass raises BeginPrint, which resets the shared row cursor rowCnt and
' PageNo. It then raises PrintPage repeatedly, and each page redraws a layout read from a text
' file beside the executable before printing up to 28 detail rows from _viewDT, starting at
' rowCnt. The project report also joins each row to _dtKENMEI and to the table returned by
' pubModule.GetMainDT.
Imports System.IO
''' <summary>
''' ワークリストデータベースをもとに各レポートデータの印刷や作成アクションを実行するフォーム
''' </summary>
''' <remarks></remarks>
Public Class frmIchiran
    ''' <summary>
    ''' Layout files are found in the executable's folder, not the current directory.
    ''' </summary>
    Private AppPath As String = Application.StartupPath
    ''' <summary>
    ''' Each PrintPage handler reads its layout file again on every page.
    ''' </summary>
    Private File_KENMEI As String = AppPath & "\I_KENMEI.txt"
    Private File_TSAKI As String = AppPath & "\I_TSAKI.txt"
    Private File_SHAIN As String = AppPath & "\I_SHAIN.txt"
    ''' <summary>件名マスタデータ</summary>
    ''' <remarks></remarks>
    Private _dtKENMEI As New DataTable
    ''' <summary>印刷元テーブル</summary>
    ''' <remarks></remarks>
    Private _dtHYOSHI As New DataTable
    ''' <summary>一覧表印刷の対象表示用テーブル</summary>
    ''' <remarks></remarks>
    Private _viewDT As New DataTable
    ''' <summary>初期処理終了フラグ</summary>
    ''' <remarks></remarks>
    Private _init_End As Boolean = False

    ''' <summary>
    ''' Index of the next _viewDT row to print. All three PrintPage handlers share it, and every
    ''' BeginPrint resets it to 0, so each page continues where the previous page stopped.
    ''' </summary>
    Private rowCnt As Integer = 0
    Private ItemCnt As Integer = 0
    Private MaxItemCnt As Integer = 0
    Private isStart As Boolean = False
    ''' <summary>
    ''' Selects which PrintDocument prtIchiran configures and previews.
    ''' </summary>
    Private Enum prtMode
        KENMEI
        TSAKI
        SHAIN
    End Enum

    ''' <summary>画面表示用データテーブル選択中データ行</summary>
    ''' <remarks></remarks>
    Private _ViewDR() As DataRow
    ''' <summary>現在の印刷ページ数</summary>
    ''' <remarks></remarks>
    Private PageNo As Integer = 0

    ''' <summary>
    ''' Converting the text built from the pattern 'yyyy/MM/01 12:00:00' back to a Date sets the
    ''' start picker to the first day of the current month at noon.
    ''' </summary>
    Private Sub frmIchiran_Load(ByVal sender As Object, _
                                ByVal e As System.EventArgs) _
                                Handles MyBase.Load
        '初期起動時の日付は当月の１日に
        dtpSTART.Value = Now.ToString("yyyy/MM/01 12:00:00")

    End Sub
    ''' <summary>
    ''' Runs at the start of every preview or print pass. A second pass started from the preview
    ''' window therefore begins again at the first row and page 1, instead of going on from where
    ''' the last pass ended.
    ''' </summary>
    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, _
                                          ByVal e As System.Drawing.Printing.PrintEventArgs) _
                                          Handles PrintDocument1.BeginPrint
        Me.rowCnt = 0
        Me.ItemCnt = 0
        Me.MaxItemCnt = 0
        Me.isStart = True
        Me.PageNo = 1
    End Sub
    ''' <summary>
    ''' Shared by the three buttons. It configures the chosen document, shows the printer dialog
    ''' seeded with that document's settings and, only on OK, writes the chosen settings back and
    ''' opens the preview that drives printing.
    ''' </summary>
    Private Sub prtIchiran(ByVal prt As prtMode)
        ' An empty _viewDT ends here with a message, before any dialog is shown or any print pass
        ' starts.
        If Me._viewDT.Rows.Count = 0 Then
            pubModule.PTS.ShowMsg(ValreRen.PTSClass.MsgType.FreeError, "データがありません。", "印刷内容無し", "", "")
            Exit Sub
        End If
        Dim table As New DataTable
        Dim sql As String = ""

        '印刷プレビュー
        Select Case prt
            ' Zero margins and landscape are set on the document before the dialog opens, so the
            ' dialog starts from them.
            Case prtMode.KENMEI
                PrintDocument1.DefaultPageSettings.Margins.Bottom = 0
                PrintDocument1.DefaultPageSettings.Margins.Left = 0
                PrintDocument1.DefaultPageSettings.Margins.Right = 0
                PrintDocument1.DefaultPageSettings.Margins.Top = 0
                PrintDocument1.DefaultPageSettings.Landscape = True
                PrintDocument1.PrinterSettings.DefaultPageSettings.Landscape = True
                PrintDialog1.PrinterSettings = PrintDocument1.PrinterSettings
                If PrintDialog1.ShowDialog() = DialogResult.OK Then
                    '印刷処理
                    PrintDocument1.PrinterSettings = PrintDialog1.PrinterSettings
                    PrintPreviewDialog1.Document = PrintDocument1
                    PrintPreviewDialog1.ShowDialog()
                End If
            ' Same sequence as the project report, applied to the customer document.
            Case prtMode.TSAKI
                PrintDocument2.DefaultPageSettings.Margins.Bottom = 0
                PrintDocument2.DefaultPageSettings.Margins.Left = 0
                PrintDocument2.DefaultPageSettings.Margins.Right = 0
                PrintDocument2.DefaultPageSettings.Margins.Top = 0
                PrintDocument2.DefaultPageSettings.Landscape = True
                PrintDocument2.PrinterSettings.DefaultPageSettings.Landscape = True
                PrintDialog1.PrinterSettings = PrintDocument2.PrinterSettings
                If PrintDialog1.ShowDialog() = DialogResult.OK Then
                    '印刷処理
                    PrintDocument2.PrinterSettings = PrintDialog1.PrinterSettings
                    PrintPreviewDialog1.Document = PrintDocument2
                    PrintPreviewDialog1.ShowDialog()
                End If
            ' Same sequence for the employee document. Here landscape is also set again on the
            ' dialog's settings after they are assigned.
            Case prtMode.SHAIN
                PrintDocument3.DefaultPageSettings.Margins.Bottom = 0
                PrintDocument3.DefaultPageSettings.Margins.Left = 0
                PrintDocument3.DefaultPageSettings.Margins.Right = 0
                PrintDocument3.DefaultPageSettings.Margins.Top = 0
                PrintDocument3.DefaultPageSettings.Landscape = True
                PrintDocument3.PrinterSettings.DefaultPageSettings.Landscape = True
                PrintDialog1.PrinterSettings = PrintDocument3.PrinterSettings
                PrintDialog1.PrinterSettings.DefaultPageSettings.Landscape = True
                If PrintDialog1.ShowDialog() = DialogResult.OK Then
                    '印刷処理
                    PrintDocument3.PrinterSettings = PrintDialog1.PrinterSettings
                    PrintPreviewDialog1.Document = PrintDocument3
                    PrintPreviewDialog1.ShowDialog()
                End If
        End Select

    End Sub
    ''' <summary>
    ''' Resets the same shared cursor and page counter as the other BeginPrint handlers.
    ''' </summary>
    Private Sub PrintDocument3_BeginPrint(ByVal sender As Object, _
                                  ByVal e As System.Drawing.Printing.PrintEventArgs) _
                                  Handles PrintDocument3.BeginPrint
        Me.rowCnt = 0
        Me.ItemCnt = 0
        Me.MaxItemCnt = 0
        Me.isStart = True
        Me.PageNo = 1
    End Sub
    ''' <summary>
    ''' Draws one page of the employee list. It first draws the layout from I_SHAIN.txt, then up to
    ''' 28 employee rows from _viewDT, and advances rowCnt and PageNo so the next PrintPage call
    ''' continues the list.
    ''' </summary>
    Private Sub PrintDocument3_PrintPage(ByVal sender As Object, _
                                         ByVal e As System.Drawing.Printing.PrintPageEventArgs) _
                                   Handles PrintDocument3.PrintPage

        Dim yNo As Integer = 0  'yNo=明細縦位置
        ' The detail loop runs from 0 to this value inclusive, so a page holds up to 28 rows.
        Dim RoopCnt As Integer = 27
        '表の１ページ明細行数(固定)
        Dim FilePath As String = File_SHAIN
        ' Leaving here without setting HasMorePages keeps its default of False, so the job ends
        ' after this page.
        If Not System.IO.File.Exists(FilePath) Then
            pubModule.PTS.ShowMsg(ValreRen.PTSClass.MsgType.FreeError, "印刷用情報ファイル(社員情報一覧表分)が見つかりません。", "印刷エラー", "", "")
            Exit Sub
        End If
        '印刷レイアウトテーブルファイルを読み込み
        Dim DT As New DataTable
        DT = LoadFile(FilePath)
        ' A layout file with no rows also ends the job after this page, with a different message.
        If DT.Rows.Count = 0 Then
            pubModule.PTS.ShowMsg(ValreRen.PTSClass.MsgType.FreeError, "印刷用情報ファイル(社員情報一覧表分)がこわれています。", "印刷エラー", "", "")
            Exit Sub
        End If
        Dim colX As Integer
        Dim colY As Integer
        Dim colH As Integer
        Dim colW As Integer
        Dim FontSize As Integer
        Dim moji As String
        Dim PrintX As StringAlignment
        Dim PrintY As StringAlignment
        Dim FontType As FontStyle
        For RowNo As Integer = 0 To DT.Rows.Count - 1
            ' Prefixing '0' lets an empty cell convert to Integer as 0. For example, '' becomes
            ' '0' and '120' becomes '0120', which is 120; a non-numeric cell makes the conversion
            ' throw.
            colX = 0 & DT.Rows(RowNo).Item("colX").ToString
            colY = 0 & DT.Rows(RowNo).Item("colY").ToString
            moji = DT.Rows(RowNo).Item("colMOJI").ToString
            ' [PAGE] in a layout cell becomes 'page.' plus the current number, for example
            ' 'page.2' on the second page.
            moji = moji.Replace("[PAGE]", "page." & Me.PageNo) '現在のページ数

            ' PrintX and PrintY are declared outside the loop, so a row whose colPX or colPY is
            ' not Near, Far or Center reuses the previous row's alignment. FontType, by contrast,
            ' is reset to Regular for every row.
            Select Case DT.Rows(RowNo).Item("colPX").ToString
                Case "Near"
                    PrintX = StringAlignment.Near
                Case "Far"
                    PrintX = StringAlignment.Far
                Case "Center"
                    PrintX = StringAlignment.Center
            End Select
            Select Case DT.Rows(RowNo).Item("colPY").ToString
                Case "Near"
                    PrintY = StringAlignment.Near
                Case "Far"
                    PrintY = StringAlignment.Far
                Case "Center"
                    PrintY = StringAlignment.Center
            End Select
            colW = 0 & DT.Rows(RowNo).Item("colW").ToString
            colH = 0 & DT.Rows(RowNo).Item("colH").ToString
            FontSize = 0 & DT.Rows(RowNo).Item("colFontSize").ToString
            FontType = FontStyle.Regular
            Select Case DT.Rows(RowNo).Item("colType").ToString
                Case "通常"
                    FontType = FontStyle.Regular
                Case "斜体"
                    FontType = FontStyle.Italic
                Case "太字"
                    FontType = FontStyle.Bold
                Case "斜体＋太字"
                    FontType = FontStyle.Bold Or FontStyle.Italic
            End Select

            '明細印刷（罫線）
            Select Case moji
                ' For LINE rows, colW and colH are the end point of the line, not a size. For
                ' example, colX 20, colY 100, colW 1130, colH 100 draws from (20,100) to
                ' (1130,100).
                Case "LINE"
                    Using linePen As New Pen(Color.Black, 0.5F)
                        e.Graphics.DrawLine(linePen, colX, colY, colW, colH)
                    End Using
                ' For BACK rows, colW and colH are the width and height of the shaded rectangle.
                Case "BACK"
                    Dim myBrush As New SolidBrush(Color.WhiteSmoke)
                    e.Graphics.FillRectangle(myBrush, New Rectangle(colX, colY, colW, colH))
                    myBrush.Dispose()
                Case Else
                    ' A cell such as 'IMG/logo.png' draws the file named after the first slash
                    ' ('logo.png'), scaled into the cell box. The Length test keeps Substring(0,
                    ' 3) from throwing on text shorter than three characters.
                    If moji.Length > 2 AndAlso moji.Substring(0, 3) = "IMG" AndAlso moji.IndexOf("/"c) >= 0 Then
                        '画像印刷
                        Using img As Image = Image.FromFile(moji.Substring(moji.IndexOf("/"c) + 1))
                            e.Graphics.DrawImage(img, colX, colY, colW, colH)
                        End Using
                    Else
                        '文字列印刷、
                        pubModule.PrintString(e, moji, PrintY, PrintX, _
                                                colX, colY, colW, colH, FontSize, FontType, False, "ＭＳ Ｐ明朝")
                    End If
            End Select
        Next

        Dim checked As Boolean = False
        Dim row_Top As Integer = 0

        ' Set before the loop so that a page filled with 28 rows asks for another page. Only
        ' reaching the last row of _viewDT clears it.
        e.HasMorePages = True

        '明細表示
        For LoopNo As Integer = 0 To RoopCnt
            Dim colIID As String = Me._viewDT.Rows(Me.rowCnt).Item("IID").ToString
            Dim colNAMAE As String = Me._viewDT.Rows(Me.rowCnt).Item("NAMAE").ToString
            Dim colKANA As String = Me._viewDT.Rows(Me.rowCnt).Item("KANA").ToString
            Dim colYUBIN As String = Me._viewDT.Rows(Me.rowCnt).Item("YUBIN").ToString
            ' JUSHO and BIKOU store line breaks as '<>', which become CRLF before printing.
            Dim colJUSHO As String = Me._viewDT.Rows(Me.rowCnt).Item("JUSHO").ToString.Replace("<>", vbCrLf)
            Dim colTEL As String = Me._viewDT.Rows(Me.rowCnt).Item("TEL").ToString
            Dim colKEITAI As String = Me._viewDT.Rows(Me.rowCnt).Item("KEITAI").ToString
            Dim colEMAIL As String = Me._viewDT.Rows(Me.rowCnt).Item("EMAIL").ToString
            Dim colPASSWORD As String = Me._viewDT.Rows(Me.rowCnt).Item("PASSWORD").ToString
            Dim colMKENGEN As String = "なし"
            Dim colDKENGEN As String = "なし"
            ' Permission flags read あり only when stored as '1'; any other value, including empty,
            ' reads なし.
            If Me._viewDT.Rows(Me.rowCnt).Item("MKENGEN").ToString = "1" Then _
               colMKENGEN = "あり"
            If Me._viewDT.Rows(Me.rowCnt).Item("DKENGEN").ToString = "1" Then _
               colDKENGEN = "あり"
            Dim colBIKOU As String = Me._viewDT.Rows(Me.rowCnt).Item("BIKOU").ToString.Replace("<>", vbCrLf)
            Dim colROUMU As String = Me._viewDT.Rows(Me.rowCnt).Item("ROUMU").ToString
            Dim colSHIKAKUFILE As String = Me._viewDT.Rows(Me.rowCnt).Item("SHIKAKUFILE").ToString
            Dim colKINKYU As String = Me._viewDT.Rows(Me.rowCnt).Item("KINKYU").ToString
            Dim colKENKO As String = Me._viewDT.Rows(Me.rowCnt).Item("KENKO").ToString
            Dim colMENKYO As String = Me._viewDT.Rows(Me.rowCnt).Item("MENKYO").ToString
            Dim colBIRTH As String = Me._viewDT.Rows(Me.rowCnt).Item("BIRTH").ToString
            Dim colBUSHO As String = Me._viewDT.Rows(Me.rowCnt).Item("BUSHO").ToString


            ' PrintString takes the vertical alignment before the horizontal one, so Center, Near
            ' centres text vertically in its 24-unit cell and left-aligns it. Each row's cells
            ' start at y = 102 + row_Top.
            pubModule.PrintString(e, colIID, StringAlignment.Center, StringAlignment.Center, 20, 102 + row_Top, 60, 24, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
            pubModule.PrintString(e, colNAMAE, StringAlignment.Center, StringAlignment.Near, 80, 102 + row_Top, 110, 24, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
            pubModule.PrintString(e, colKANA, StringAlignment.Center, StringAlignment.Near, 190, 102 + row_Top, 100, 24, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
            pubModule.PrintString(e, colBUSHO, StringAlignment.Center, StringAlignment.Near, 290, 102 + row_Top, 70, 24, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
            pubModule.PrintString(e, colYUBIN & " " & colJUSHO, StringAlignment.Center, StringAlignment.Near, 360, 102 + row_Top, 190, 24, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
            pubModule.PrintString(e, colTEL, StringAlignment.Center, StringAlignment.Near, 550, 102 + row_Top, 90, 24, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
            pubModule.PrintString(e, colKEITAI, StringAlignment.Center, StringAlignment.Near, 640, 102 + row_Top, 90, 24, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
            pubModule.PrintString(e, colKINKYU, StringAlignment.Center, StringAlignment.Near, 730, 102 + row_Top, 110, 24, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
            pubModule.PrintString(e, colEMAIL, StringAlignment.Center, StringAlignment.Near, 840, 102 + row_Top, 130, 24, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
            pubModule.PrintString(e, colMENKYO, StringAlignment.Center, StringAlignment.Near, 970, 102 + row_Top, 160, 24, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝")

            ' Rows are 25 units apart, so row n sits at 102 + 25·n, and the 28th row (n = 27) sits
            ' at 777.
            row_Top += 25

            Me.rowCnt += 1
            ' Past the last row, the job ends. Otherwise the loop stops after 28 rows with
            ' HasMorePages still True, and the next page resumes at rowCnt.
            If Me.rowCnt > Me._viewDT.Rows.Count - 1 Then
                e.HasMorePages = False
                Exit For
            End If
        Next
        ' Advanced after each page so the next layout pass fills [PAGE] with the following number.
        Me.PageNo += 1
    End Sub
    Private Sub PrintDocument2_BeginPrint(ByVal sender As Object, _
                                          ByVal e As System.Drawing.Printing.PrintEventArgs) _
                                          Handles PrintDocument2.BeginPrint
        Me.rowCnt = 0
        Me.ItemCnt = 0
        Me.MaxItemCnt = 0
        Me.isStart = True
        Me.PageNo = 1
    End Sub
    ''' <summary>
    ''' Draws one page of the customer list in the same two stages as the employee page. It reads
    ''' its layout from I_TSAKI.txt and prints its own set of columns.
    ''' </summary>
    Private Sub PrintDocument2_PrintPage(ByVal sender As Object, _
                                         ByVal e As System.Drawing.Printing.PrintPageEventArgs) _
                                         Handles PrintDocument2.PrintPage
        Dim yNo As Integer = 0  'yNo=明細縦位置
        Dim RoopCnt As Integer = 27
        '表の１ページ明細行数(固定)
        Dim FilePath As String = File_TSAKI
        If Not System.IO.File.Exists(FilePath) Then
            pubModule.PTS.ShowMsg(ValreRen.PTSClass.MsgType.FreeError, "印刷用情報ファイル(得意先情報一覧表分)が見つかりません。", "印刷エラー", "", "")
            Exit Sub
        End If
        '印刷レイアウトテーブルファイルを読み込み
        Dim DT As New DataTable
        DT = LoadFile(FilePath)
        If DT.Rows.Count = 0 Then
            pubModule.PTS.ShowMsg(ValreRen.PTSClass.MsgType.FreeError, "印刷用情報ファイル(得意先情報一覧表分)がこわれています。", "印刷エラー", "", "")
            Exit Sub
        End If
        Dim colX As Integer
        Dim colY As Integer
        Dim colH As Integer
        Dim colW As Integer
        Dim FontSize As Integer
        Dim moji As String
        Dim PrintX As StringAlignment
        Dim PrintY As StringAlignment
        Dim FontType As FontStyle
        For RowNo As Integer = 0 To DT.Rows.Count - 1
            colX = 0 & DT.Rows(RowNo).Item("colX").ToString
            colY = 0 & DT.Rows(RowNo).Item("colY").ToString
            moji = DT.Rows(RowNo).Item("colMOJI").ToString
            moji = moji.Replace("[PAGE]", "page." & Me.PageNo) '現在のページ数

            Select Case DT.Rows(RowNo).Item("colPX").ToString
                Case "Near"
                    PrintX = StringAlignment.Near
                Case "Far"
                    PrintX = StringAlignment.Far
                Case "Center"
                    PrintX = StringAlignment.Center
            End Select
            Select Case DT.Rows(RowNo).Item("colPY").ToString
                Case "Near"
                    PrintY = StringAlignment.Near
                Case "Far"
                    PrintY = StringAlignment.Far
                Case "Center"
                    PrintY = StringAlignment.Center
            End Select
            colW = 0 & DT.Rows(RowNo).Item("colW").ToString
            colH = 0 & DT.Rows(RowNo).Item("colH").ToString
            FontSize = 0 & DT.Rows(RowNo).Item("colFontSize").ToString
            FontType = FontStyle.Regular
            Select Case DT.Rows(RowNo).Item("colType").ToString
                Case "通常"
                    FontType = FontStyle.Regular
                Case "斜体"
                    FontType = FontStyle.Italic
                Case "太字"
                    FontType = FontStyle.Bold
                Case "斜体＋太字"
                    FontType = FontStyle.Bold Or FontStyle.Italic
            End Select

            '明細印刷（罫線）
            Select Case moji
                Case "LINE"
                    Using linePen As New Pen(Color.Black, 0.5F)
                        e.Graphics.DrawLine(linePen, colX, colY, colW, colH)
                    End Using
                Case "BACK"
                    Dim myBrush As New SolidBrush(Color.WhiteSmoke)
                    e.Graphics.FillRectangle(myBrush, New Rectangle(colX, colY, colW, colH))
                    myBrush.Dispose()
                Case Else
                    If moji.Length > 2 AndAlso moji.Substring(0, 3) = "IMG" AndAlso moji.IndexOf("/"c) >= 0 Then
                        '画像印刷
                        Using img As Image = Image.FromFile(moji.Substring(moji.IndexOf("/"c) + 1))
                            e.Graphics.DrawImage(img, colX, colY, colW, colH)
                        End Using
                    Else
                        '文字列印刷、
                        pubModule.PrintString(e, moji, PrintY, PrintX, _
                                                colX, colY, colW, colH, FontSize, FontType, False, "ＭＳ Ｐ明朝")
                    End If
            End Select
        Next

        Dim checked As Boolean = False
        Dim row_Top As Integer = 0

        e.HasMorePages = True

        '明細表示
        For LoopNo As Integer = 0 To RoopCnt
            Dim colIID As String = Me._viewDT.Rows(Me.rowCnt).Item("IID").ToString
            Dim colNAMAE As String = Me._viewDT.Rows(Me.rowCnt).Item("NAMAE").ToString
            Dim colKANA As String = Me._viewDT.Rows(Me.rowCnt).Item("KANA").ToString
            Dim colYUBIN As String = Me._viewDT.Rows(Me.rowCnt).Item("YUBIN").ToString
            Dim colJUSHO As String = Me._viewDT.Rows(Me.rowCnt).Item("JUSHO").ToString.Replace("<>", vbCrLf)
            Dim colTEL As String = Me._viewDT.Rows(Me.rowCnt).Item("TEL").ToString
            Dim colFAX As String = Me._viewDT.Rows(Me.rowCnt).Item("FAX").ToString
            Dim colEMAIL As String = Me._viewDT.Rows(Me.rowCnt).Item("EMAIL").ToString
            Dim colBUSHO As String = Me._viewDT.Rows(Me.rowCnt).Item("BUSHO").ToString
            Dim colURL As String = Me._viewDT.Rows(Me.rowCnt).Item("URL").ToString
            Dim colTANTO As String = Me._viewDT.Rows(Me.rowCnt).Item("TANTO").ToString
            Dim colBIKOU As String = Me._viewDT.Rows(Me.rowCnt).Item("BIKOU").ToString.Replace("<>", vbCrLf)
            Dim colSHIIRE As String = ""
            Dim colGAICHU As String = ""
            ' Supplier and outsourcing flags print a circle only when stored as '1'; any other
            ' value leaves the cell blank.
            If Me._viewDT.Rows(Me.rowCnt).Item("SHIIRE").ToString = "1" Then _
               colSHIIRE = "○"
            If Me._viewDT.Rows(Me.rowCnt).Item("GAICHU").ToString = "1" Then _
               colGAICHU = "○"

            ' Thirteen cells run from x = 20 to 1130 on each row, each starting where the previous
            ' one ends (for example, 20 + 55 = 75).
            pubModule.PrintString(e, colIID, StringAlignment.Center, StringAlignment.Center, 20, 102 + row_Top, 55, 24, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
            pubModule.PrintString(e, colNAMAE, StringAlignment.Center, StringAlignment.Near, 75, 102 + row_Top, 155, 24, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
            pubModule.PrintString(e, colKANA, StringAlignment.Center, StringAlignment.Near, 230, 102 + row_Top, 90, 24, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
            pubModule.PrintString(e, colBUSHO, StringAlignment.Center, StringAlignment.Near, 320, 102 + row_Top, 75, 24, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
            pubModule.PrintString(e, colTANTO, StringAlignment.Center, StringAlignment.Near, 395, 102 + row_Top, 75, 24, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
            pubModule.PrintString(e, colYUBIN & " " & colJUSHO, StringAlignment.Center, StringAlignment.Near, 470, 102 + row_Top, 140, 24, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
            pubModule.PrintString(e, colTEL, StringAlignment.Center, StringAlignment.Near, 610, 102 + row_Top, 60, 24, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
            pubModule.PrintString(e, colFAX, StringAlignment.Center, StringAlignment.Near, 670, 102 + row_Top, 60, 24, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
            pubModule.PrintString(e, colEMAIL, StringAlignment.Center, StringAlignment.Near, 730, 102 + row_Top, 100, 24, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
            pubModule.PrintString(e, colURL, StringAlignment.Center, StringAlignment.Near, 830, 102 + row_Top, 100, 24, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
            pubModule.PrintString(e, colSHIIRE, StringAlignment.Center, StringAlignment.Center, 930, 102 + row_Top, 50, 24, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
            pubModule.PrintString(e, colGAICHU, StringAlignment.Center, StringAlignment.Center, 980, 102 + row_Top, 50, 24, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
            pubModule.PrintString(e, colBIKOU, StringAlignment.Center, StringAlignment.Near, 1030, 102 + row_Top, 100, 24, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝")

            row_Top += 25

            Me.rowCnt += 1
            If Me.rowCnt > Me._viewDT.Rows.Count - 1 Then
                e.HasMorePages = False
                Exit For
            End If
        Next
        Me.PageNo += 1
    End Sub
    ''' <summary>
    ''' Draws one page of the project list. The layout from I_KENMEI.txt is drawn with [YMD] and
    ''' [PAGE] filled in, then up to 28 submission rows follow. Each row is joined to _dtKENMEI by
    ''' ID and branch, and to pubModule.GetMainDT for a margin figure.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim yNo As Integer = 0  'yNo=明細縦位置
        Dim RoopCnt As Integer = 27
        '表の１ページ明細行数(固定)
        Dim FilePath As String = File_KENMEI
        If Not System.IO.File.Exists(FilePath) Then
            pubModule.PTS.ShowMsg(ValreRen.PTSClass.MsgType.FreeError, "印刷用情報ファイル(件名一覧表分)が見つかりません。", "印刷エラー", "", "")
            Exit Sub
        End If
        '印刷レイアウトテーブルファイルを読み込み
        Dim DT As New DataTable
        DT = LoadFile(FilePath)
        If DT.Rows.Count = 0 Then
            pubModule.PTS.ShowMsg(ValreRen.PTSClass.MsgType.FreeError, "印刷用情報ファイル(件名一覧表分)がこわれています。", "印刷エラー", "", "")
            Exit Sub
        End If
        Dim colX As Integer
        Dim colY As Integer
        Dim colH As Integer
        Dim colW As Integer
        Dim FontSize As Integer
        Dim moji As String
        Dim PrintX As StringAlignment
        Dim PrintY As StringAlignment
        Dim FontType As FontStyle
        For RowNo As Integer = 0 To DT.Rows.Count - 1
            colX = 0 & DT.Rows(RowNo).Item("colX").ToString
            colY = 0 & DT.Rows(RowNo).Item("colY").ToString
            moji = DT.Rows(RowNo).Item("colMOJI").ToString
            ' The date range text is rebuilt for every layout row. The yyyyMMdd output is cut into
            ' 4, 2 and 2 digits and joined with slashes, giving yyyy/MM/dd.
            Dim PrintFrom As String = Me.dtpSTART.Value.ToString("yyyyMMdd")
            Dim PrintTo As String = Me.dtpEND.Value.ToString("yyyyMMdd")
            PrintFrom = PrintFrom.Substring(0, 4) & "/" & _
                        PrintFrom.Substring(4, 2) & "/" & _
                        PrintFrom.Substring(6, 2)
            PrintTo = PrintTo.Substring(0, 4) & "/" & _
                      PrintTo.Substring(4, 2) & "/" & _
                      PrintTo.Substring(6, 2)
            ' [YMD] becomes '( start～end まで )' using the pickers' current values. Changing the
            ' pickers after the button has loaded the data therefore changes this heading but not
            ' the rows.
            moji = moji.Replace("[YMD]", String.Concat("( ", PrintFrom, "～", _
                                                       PrintTo, "まで )"))
            moji = moji.Replace("[PAGE]", "page." & Me.PageNo) '現在のページ数
            Select Case DT.Rows(RowNo).Item("colPX").ToString
                Case "Near"
                    PrintX = StringAlignment.Near
                Case "Far"
                    PrintX = StringAlignment.Far
                Case "Center"
                    PrintX = StringAlignment.Center
            End Select
            Select Case DT.Rows(RowNo).Item("colPY").ToString
                Case "Near"
                    PrintY = StringAlignment.Near
                Case "Far"
                    PrintY = StringAlignment.Far
                Case "Center"
                    PrintY = StringAlignment.Center
            End Select
            colW = 0 & DT.Rows(RowNo).Item("colW").ToString
            colH = 0 & DT.Rows(RowNo).Item("colH").ToString
            FontSize = 0 & DT.Rows(RowNo).Item("colFontSize").ToString
            FontType = FontStyle.Regular
            Select Case DT.Rows(RowNo).Item("colType").ToString
                Case "通常"
                    FontType = FontStyle.Regular
                Case "斜体"
                    FontType = FontStyle.Italic
                Case "太字"
                    FontType = FontStyle.Bold
                Case "斜体＋太字"
                    FontType = FontStyle.Bold Or FontStyle.Italic
            End Select

            '明細印刷（罫線）
            Select Case moji
                Case "LINE"
                    Using linePen As New Pen(Color.Black, 0.5F)
                        e.Graphics.DrawLine(linePen, colX, colY, colW, colH)
                    End Using
                Case "BACK"
                    Dim myBrush As New SolidBrush(Color.WhiteSmoke)
                    e.Graphics.FillRectangle(myBrush, New Rectangle(colX, colY, colW, colH))
                    myBrush.Dispose()
                Case Else
                    If moji.Length > 2 AndAlso moji.Substring(0, 3) = "IMG" AndAlso moji.IndexOf("/"c) >= 0 Then
                        '画像印刷
                        Using img As Image = Image.FromFile(moji.Substring(moji.IndexOf("/"c) + 1))
                            e.Graphics.DrawImage(img, colX, colY, colW, colH)
                        End Using
                    Else
                        '文字列印刷、
                        pubModule.PrintString(e, moji, PrintY, PrintX, _
                                                colX, colY, colW, colH, FontSize, FontType, False, "ＭＳ Ｐ明朝")
                    End If
            End Select
        Next
        Dim checked As Boolean = False
        Dim row_Top As Integer = 0
        e.HasMorePages = True

        '明細表示
        For LoopNo As Integer = 0 To RoopCnt
            ' rowCnt indexes _viewDT with no bounds test; the loop exits on the last row, and
            ' prtIchiran never starts a job with zero rows.
            Dim colIID As String = Me._viewDT.Rows(Me.rowCnt).Item("KENMEIID").ToString 'IID
            Dim colEDA As String = Me._viewDT.Rows(Me.rowCnt).Item("KENMEIEDA").ToString
            ' Looks up the name and amount in _dtKENMEI, which btnKenmei_Click reloaded for the
            ' same date range. With no match, both stay blank; colTANKA is set only to an empty
            ' string.
            Dim retRows() As DataRow = _dtKENMEI.Select(String.Concat("IID='", colIID, _
                                                           "' AND EDA='", colEDA, "'"))
            Dim colNAMAE As String = ""
            Dim colKINGAKU As String = ""
            Dim colTANKA As String = ""
            If retRows.Length > 0 Then
                colNAMAE = retRows(0).Item("NAMAE").ToString
                colKINGAKU = "\" & pubModule.PTS.CKanmaI(retRows(0).Item("KINGAKU").ToString)
                colTANKA = ""
            End If
            Dim colTSAKI As String = Me._viewDT.Rows(Me.rowCnt).Item("TSAKI").ToString
            Dim colDATE As String = Me._viewDT.Rows(Me.rowCnt).Item("MDATE").ToString
            Dim colTANTO As String = Me._viewDT.Rows(Me.rowCnt).Item("MTANTO").ToString
            Dim colNO As String = Me._viewDT.Rows(Me.rowCnt).Item("HYOUSHINO").ToString
            ' Only the text after the first colon is printed: 'A:B' gives 'B', and text without a
            ' colon prints unchanged.
            If colTANTO.Split(":"c).Length > 1 Then _
               colTANTO = colTANTO.Split(":"c).GetValue(1)

            Dim colARALIKA As String = ""
            colARALIKA = "登録無し"
            Dim colARARI As Decimal = 0

            Dim dtWork As New DataTable
            ' The rows GetMainDT returns for this project are filtered to KID 'HS' and a ZID equal
            ' to the submission number, and only the first match is used.
            dtWork = pubModule.GetMainDT(colIID, colEDA)
            Dim retMain() As DataRow = dtWork.Select("KID='HS' AND ZID='" & colNO & "'")
            If retMain.Length > 0 Then
                ' The margin is KINGAKU minus TANKA when both are numeric; for example, 100000 −
                ' 60000 = 40000. With a non-numeric TANKA it is KINGAKU alone. With a non-numeric
                ' KINGAKU or no matching row, the cell keeps 登録無し.
                If IsNumeric(retMain(0).Item("KINGAKU").ToString) Then
                    If IsNumeric(retMain(0).Item("TANKA").ToString) Then _
                        colARARI = CDec(retMain(0).Item("KINGAKU").ToString) - _
                                   CDec(retMain(0).Item("TANKA").ToString) _
                    Else colARARI = CDec(retMain(0).Item("KINGAKU").ToString)
                    colARALIKA = "\" & pubModule.PTS.CKanmaI(CStr(colARARI))
                End If
            End If

            ' Rows here are 20 units high at y = 105 + row_Top, still 25 apart, and the first cell
            ' prints the ID and branch as 'ID-branch'.
            pubModule.PrintString(e, colIID & "-" & colEDA, StringAlignment.Center, StringAlignment.Center, 20, 105 + row_Top, 90, 20, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
            pubModule.PrintString(e, colNO, StringAlignment.Center, StringAlignment.Center, 110, 105 + row_Top, 30, 20, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
            pubModule.PrintString(e, colNAMAE, StringAlignment.Center, StringAlignment.Center, 140, 105 + row_Top, 260, 20, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
            pubModule.PrintString(e, colDATE, StringAlignment.Center, StringAlignment.Center, 400, 105 + row_Top, 80, 20, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
            pubModule.PrintString(e, colTSAKI, StringAlignment.Center, StringAlignment.Center, 480, 105 + row_Top, 220, 20, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
            pubModule.PrintString(e, colARALIKA, StringAlignment.Center, StringAlignment.Far, 700, 105 + row_Top, 80, 20, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
            pubModule.PrintString(e, colTANTO, StringAlignment.Center, StringAlignment.Center, 780, 105 + row_Top, 80, 20, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
            pubModule.PrintString(e, colKINGAKU, StringAlignment.Center, StringAlignment.Far, 860, 105 + row_Top, 80, 20, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
            pubModule.PrintString(e, colTANKA, StringAlignment.Center, StringAlignment.Center, 940, 105 + row_Top, 190, 20, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝")

            row_Top += 25

            Me.rowCnt += 1
            ' Detail rows come from _viewDT in its sorted order (HYOUSHINO, MDATE, KENMEIID), so
            ' the page end is tested against _viewDT.
            If Me.rowCnt > Me._viewDT.Rows.Count - 1 Then
                e.HasMorePages = False
                Exit For
            End If
        Next
        Me.PageNo += 1
    End Sub
    '閉じる
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnTsaki_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTsaki.Click
        ' Clone copies only the schema, so _viewDT becomes a new table holding the customers in
        ' IID order, and rowCnt in the page handler walks that order.
        Me._viewDT = _dtTSAKIM.Clone
        For Each drow As DataRow In _dtTSAKIM.Select("", "IID")
            Me._viewDT.ImportRow(drow)
        Next
        prtIchiran(prtMode.TSAKI)
    End Sub

    Private Sub btnShain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShain.Click
        ' Same as the customer button, for employees sorted by IID.
        Me._viewDT = _dtSHAIN.Clone
        For Each drow As DataRow In _dtSHAIN.Select("", "IID")
            Me._viewDT.ImportRow(drow)
        Next
        prtIchiran(prtMode.SHAIN)
    End Sub


    ''' <summary>
    ''' Reloads the master and submission tables for the picker range, keeps the submissions whose
    ''' project exists undeleted in the master, and prints them.
    ''' </summary>
    Private Sub btnKenmei_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKenmei.Click
        Dim sql As String = ""
        Dim errMsg As String = ""

        Dim PrintFrom As String = Me.dtpSTART.Value.ToString("yyyyMMdd")
        Dim PrintTo As String = Me.dtpEND.Value.ToString("yyyyMMdd")
        '件名マスターのデータを再度取り込み
        sql = "SELECT KENMEIM WHERE YKIGEN >= '" & _
              PrintFrom & "' and YKIGEN <= '" & PrintTo & "'"
        ' This replaces the table that PrintDocument1_PrintPage reads. Loading it here, before
        ' prtIchiran, means the page handler sees data for the same range.
        _dtKENMEI = pubModule.QueryDTData(sql, errMsg)
        '表紙提出データを再度取り込み
        sql = "SELECT HYOUSHIM WHERE (MDATE >= '" & _
              PrintFrom & "' and MDATE <= '" & PrintTo & "') " & _
              "AND (DELMARK IS NULL OR DELMARK='')"
        ' With chkZero checked, submissions whose KINGAKU is not above zero are left out.
        If Me.chkZero.Checked Then
            sql &= " AND KINGAKU>0"
        End If
        sql &= " ORDER BY MDATE,KENMEIID"
        _dtHYOSHI = pubModule.QueryDTData(sql, errMsg)

        ' An empty query result stops here with its own message. If rows exist but none match the
        ' master, _viewDT ends up empty and prtIchiran shows its no-data message instead.
        If _dtHYOSHI.Rows.Count = 0 Then
            pubModule.PTS.ShowMsg(ValreRen.PTSClass.MsgType.FreeError, "指定の日付範囲には件名提出情報（表紙情報）がありません。", "表示データなし", "", "")
            Exit Sub
        End If

        Me._viewDT = _dtHYOSHI.Clone
        ' Rows are imported in this array's order, so this sort key, not the query's ORDER BY,
        ' decides the printed order.
        Dim retRows() As DataRow = _dtHYOSHI.Select("", "HYOUSHINO,MDATE,KENMEIID")
        For RowNo As Integer = 0 To retRows.Length - 1
            Dim IID As String = ""
            Dim EDA As String = ""
            IID = retRows(RowNo).Item("KENMEIID").ToString
            EDA = retRows(RowNo).Item("KENMEIEDA").ToString
            ' A submission is kept only when a master row with the same ID and branch is not
            ' deleted. That match also means the page handler's lookup in _dtKENMEI finds a name
            ' for every printed row.
            Dim retMain() As DataRow =
                _dtKENMEI.Select(String.Concat("IID='", IID, _
                                               "' AND EDA='", EDA, "' AND (DELMARK IS NULL OR DELMARK='')"))
            If retMain.Length > 0 Then
                Me._viewDT.ImportRow(retRows(RowNo))
            End If

        Next
        prtIchiran(prtMode.KENMEI)

    End Sub
End Class
