' Exports data from the form to a new Excel workbook, driving a hidden Excel instance with alerts
' off through COM interop. To_Excel starts Excel with OpenExcel, then saves a second, fresh
' workbook under the requested file name. It adds the named sheet, calls meisai, deletes the
' default sheets and saves the book on close; once inside the Try, its Finally calls CloseExcel on
' every exit path. The formatting helpers act on the currently active sheet through _ExcelApp, so
' OpenExcel must run first. GetRange, Save and SaveAs use the book and sheet fields set in
' OpenExcel, not the workbook To_Excel saves.
Option Strict Off
Option Explicit On

Imports ValreRen.PTSClass
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Partial Public Class frmGENKA_JIKKO
    Inherits System.Windows.Forms.Form
    '共通======================================================================
#Region "  変数定義  End"
#End Region
#Region "  関   数  Start"
    '-------------------------------------------------------------------------------
    '機能     : EXCEL起動関数
    '引数     : fileName As String：ファイル名
    '戻り値   : なし 2005/10/11追加
    '-------------------------------------------------------------------------------
    Public Sub To_Excel(ByVal fileName As String)

        '変数定義
        Dim ROW_Cnt As Integer
        Dim COL() As Integer
        Dim ROW() As Long
        Dim x As Integer
        Dim wk_column_char() As String  'EXCELのカラム位置

        Me.Cursor = Cursors.WaitCursor
        Dim wd As New Waitdialog
        wd.Show()
        wd.Refresh()
        ReDim COL(10)
        ReDim ROW(99)
        ReDim wk_column_char(99)
        Try
            OpenExcel()
            ROW_Cnt = x - 1
            With _ExcelApp
                Try
                    'エクセルファイルを生成し、データを書き込む
                    .Workbooks.Add().SaveAs(fileName)
                Catch ex As Exception
                    ' The SaveAs failure is reported as Excel possibly left running, and Excel is
                    ' shut down before leaving.
                    PTS.ShowMsg(MsgType.FreeError, "EXCELが正常に終了していない可能性があります。" & vbNewLine &
                        "タスクマネージャーで残っているEXCELのプロセスを終了してください。", "EXCEL出力エラー", "", "")
                    Try
                        CloseExcel()
                    Catch ex2 As Exception
                    End Try
                    ' Exit Sub inside a Try still runs the outer Finally, so the wait dialog,
                    ' which is not cleared on this path, is closed there and CloseExcel is called
                    ' a second time.
                    Exit Sub
                End Try
                ''シートを追加してシート"実行予算書・完成工事原価計算書"を作成する
                .ActiveWorkbook.Worksheets.Add.Name = "実行予算書・完成工事原価計算書"
                ' Workbooks.Add made the new book active, so ActiveWorkbook here is the file saved
                ' above, not the _Book created in OpenExcel.
                .Worksheets("実行予算書・完成工事原価計算書").Select()
                wd.Refresh()

                '各帳票表示----------------------------------------
                'ライン（明細）出力
                '不要なシートを削除する


                Call meisai()
                ' Turned off so deleting sheets raises no confirmation prompt.
                .Application.DisplayAlerts = False
                ' This relies on the new book's default sheet names. Only those that exist are
                ' deleted.
                For i As Integer = .Worksheets.Count To 1 Step -1
                    ' Counting down keeps each deletion from shifting the indexes still to be
                    ' visited; the pattern matches only Sheet1, Sheet2 or Sheet3, so the named
                    ' sheet is kept.
                    If .Worksheets(i).Name Like "Sheet[123]" Then .Worksheets(i).Delete()
                Next
                .Application.DisplayAlerts = True

                wd.Refresh()
                ' Closing with True saves the changes to the file named at SaveAs; the OpenExcel
                ' book stays open until CloseExcel closes it without saving.
                .ActiveWorkbook.Close(True)
            End With

            wd.Close()
            wd = Nothing
            PTS.ShowMsg(MsgType.FreeInfomation, "出力完了です ！", "", "エクスポート処理", "")

        Catch ex As Exception
            wd.Close()
            ' Clearing wd here keeps the Finally block from closing the dialog twice.
            wd = Nothing
            PTS.ShowMsg(MsgType.FreeError, "エラーが発生しました。" & vbNewLine & ex.Message, "エクスポート処理", "", "")
        Finally
            If wd Is Nothing Then
            Else
                wd.Close() '待機メッセージクローズ
            End If
            CloseExcel()

            Me.Cursor = Cursors.Default

        End Try
        Exit Sub
    End Sub
    ''' <summary>
    ''' Builds an A1 address from the column letters and the row, for example CX "B" and RY "5" give
    ''' "B5", then turns on wrapping for that cell.
    ''' </summary>
    Public Sub FormatWrapText(ByVal RY As String, ByVal CX As String)
        Dim oExcel As Excel.Application = _ExcelApp
        Dim Range As String

        Range = ""
        Range = CX & RY
        oExcel.Range(Range).Select()
        oExcel.Selection.WrapText = True

        oExcel = Nothing
    End Sub
    ''' <summary>
    ''' Selects the range, sets both alignments from the passed values and merges all its cells into
    ''' one.
    ''' </summary>
    Public Sub FormatRange(ByVal strRange As String,
                           ByVal intHorizon As Integer, ByVal intVertical As Integer)
        Dim oExcel As Excel.Application = _ExcelApp
        oExcel.Range(strRange).Select()
        'アクティブセルに対する設定
        With oExcel.Selection
            '水平位置
            .HorizontalAlignment = intHorizon
            '垂直位置
            .VerticalAlignment = intVertical
            '折り返し
            .WrapText = False
            '方向
            .Orientation = 0
            .AddIndent = False
            .ShrinkToFit = False
            'セルを結合する
            .MergeCells = True
        End With

        oExcel = Nothing
    End Sub
    ''' <summary>
    ''' Writes the text to one cell by numeric row and column on the active sheet and styles its
    ''' font. Only COMException is caught and shown with its error code; other exceptions reach the
    ''' caller.
    ''' </summary>
    Public Sub Font_making(ByVal Moji As String, ByVal Font_name As String, ByVal F_size As Integer, ByVal RY As Integer, ByVal CX As Integer, ByVal Bfont As Boolean, ByVal intHorizon As Integer,
    Optional ByVal intLine As Excel.XlUnderlineStyle = Excel.XlUnderlineStyle.xlUnderlineStyleNone)
        Try
            'フォントを設定
            With _ExcelApp
                .Cells(RY, CX).Value = Moji
                .Cells(RY, CX).Font.Name = Font_name                    'フォント名
                .Cells(RY, CX).Font.Size = F_size                       'フォントサイズ
                .Cells(RY, CX).Font.Bold = Bfont
                .Cells(RY, CX).HorizontalAlignment = intHorizon
                .Cells(RY, CX).font.underline = intLine 'アンダーライン
            End With
        Catch ex As System.Runtime.InteropServices.COMException
            PTS.ShowMsg(MsgType.FreeError, ex.ErrorCode & ex.Message, "", "", "")
        End Try
    End Sub
    ''' <summary>
    ''' Selects the range and sets a single border edge, chosen by Cell_line, to the given weight
    ''' and line style.
    ''' </summary>
    Public Sub Draw_line(ByVal Range_select As String, ByVal Cell_line As XlBordersIndex,
                         ByVal Senshu As XlLineStyle, ByVal Futosa As XlBorderWeight)
        Dim Excel As Excel.Application = _ExcelApp
        Excel.Range(Range_select).Select()
        Dim Cell As Object
        With Excel
            Cell = .Selection.Borders(Cell_line)
        End With
        With Cell
            .Weight = Futosa
            .LineStyle = Senshu
        End With
        Excel = Nothing
    End Sub
#End Region
    Public Overridable Sub OpenExcel()
        ' The workbook and sheet fields are set from the book added here; its active sheet becomes
        ' _Sheet.
        _ExcelApp = New ApplicationClass()
        _ExcelApp.Visible = False
        _ExcelApp.DisplayAlerts = False

        _Books = _ExcelApp.Workbooks()
        _Book = _Books.Add()
        _Sheets = _Book.Sheets()
        _Sheet = _ExcelApp.ActiveSheet()
    End Sub
    ''' <summary>
    ''' Releases the range, sheet and book wrappers before quitting Excel. Close and Quit failures
    ''' are only written to debug output, so cleanup continues.
    ''' </summary>
    Public Overridable Sub CloseExcel()
        ReleaseCom(_Range)
        ReleaseCom(_Range2)
        ReleaseCom(_Sheet)
        ReleaseCom(_Sheets)
        Try
            _Book.Close(False)
        Catch ex As Exception
            Debug.WriteLine(ex.ToString)
        End Try
        ReleaseCom(_Book)
        ReleaseCom(_Books)
        Try
            _ExcelApp.Quit()
        Catch ex As Exception
            Debug.WriteLine(ex.ToString)
        End Try
        ReleaseCom(_ExcelApp)
        ' Collecting and waiting for finalizers lets any COM wrappers still held be released.
        GC.Collect()
        GC.WaitForPendingFinalizers()
    End Sub
    Private Sub ReleaseCom(ByVal o As Object)
        If o Is Nothing Then
            Return
        End If

        Dim result As Integer

        ' ReleaseComObject returns the remaining reference count, so the loop repeats until it
        ' reaches zero or a call throws.
        Do
            Try
                result = System.Runtime.InteropServices.Marshal.ReleaseComObject(o)
            Catch ex As Exception
                Debug.WriteLine(ex.ToString)
                Exit Do
            Finally
            End Try
        Loop While result > 0

        ' Only the local parameter is cleared; the caller's field keeps its reference.
        o = Nothing
    End Sub
    Public Overridable Function GetRange(ByVal row As Integer, ByVal column As Integer) As Excel.Range
        ' Both corners are the same cell, so this returns a single-cell range on _Sheet.
        Return _Sheet.Range(_Sheet.Cells(row, column), _Sheet.Cells(row, column))
    End Function
    Public Overridable Function GetRange(ByVal row As Integer, ByVal column As Integer, ByVal row2 As Integer, ByVal column2 As Integer) As Excel.Range
        Return _Sheet.Range(_Sheet.Cells(row, column), _Sheet.Cells(row2, column2))
    End Function
    Public Overridable Sub Save()

        _Book.Save()
    End Sub
    Public Overridable Sub SaveAs(ByVal filePath As String)
        _Book.SaveAs(filePath)
    End Sub
End Class
