' Exports the current work item's estimate to an Excel workbook through Excel interop. On load,
' Init fills the header boxes from values shared in pubModule and copies company details from row
' IID '001' into jisha. Clicking the execute button copies the cover row chosen by txtHNO into
' MITU, asks for a file name and, for xls, calls To_Excel. To_Excel opens Excel, saves a new
' workbook, adds a sheet for each checked output, removes leftover default sheets and closes
' Excel. Callers must assign the table properties and JUSHO before the form loads or the button is
' clicked.
Imports System.IO
Imports System.Text
Imports ExcelApp = Microsoft.Office.Interop.Excel

Partial Public Class frmEXCEL
    Inherits System.Windows.Forms.Form

    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents chkHYOSHI As System.Windows.Forms.CheckBox
    Friend WithEvents CHKKOUJI As System.Windows.Forms.CheckBox
    Friend WithEvents CHKSHOSAI As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtKJUSHO As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtEDA As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtNAME As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtID As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnEXEC As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtHNO As System.Windows.Forms.TextBox
    Friend WithEvents lblSTATUS As System.Windows.Forms.Label
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox

    Private ExcelRC_File As String
    Private _KENMEIID As String
    Private _KENMEIEDA As String
    Private _dtKOUJIKOUMOKU As DataTable
    ''' <summary>
    ''' Supplied by the caller; the form only stores the table and does not copy it.
    ''' </summary>
    Public Property dtKOUJIKOUMOKU() As DataTable
        Get
            Return _dtKOUJIKOUMOKU
        End Get
        Set(ByVal value As DataTable)
            _dtKOUJIKOUMOKU = value
        End Set
    End Property
    Private _dtSHOSAI As DataTable
    Public Property dtSHOSAI() As DataTable
        Get
            Return _dtSHOSAI
        End Get
        Set(ByVal value As DataTable)
            _dtSHOSAI = value
        End Set
    End Property
    Private _dtHYOSHI As DataTable
    Public Property dtHYOSHI() As DataTable
        Get
            Return _dtHYOSHI
        End Get
        Set(ByVal value As DataTable)
            _dtHYOSHI = value
        End Set
    End Property
    ''' <summary>
    ''' Init shows this address in txtKJUSHO, so it must be set before the form is shown.
    ''' </summary>
    Private _KENMEI_JUSHO As String
    Public Property JUSHO() As String
        Get
            Return _KENMEI_JUSHO
        End Get
        Set(ByVal value As String)
            _KENMEI_JUSHO = value
        End Set
    End Property
    'Excel RC Data
    Private _dtRC As DataTable
    'Excel オブジェクト作成用
    Private _ExcelApp As Microsoft.Office.Interop.Excel.Application
    ''' <summary>
    ''' '初期設定
    ''' </summary>
    ''' <remarks></remarks>

    Private Sub Init()
        ' Double buffering reduces flicker while the status label and progress bar are repainted
        ' during export.
        Me.DoubleBuffered = True
        Me.WindowState = FormWindowState.Normal

        pubModule.pubNew(Me, Nothing)
        '業務名
        txtNAME.Text = pubModule._SagyoKenmei
        ' Work name, ID and branch come from shared module state, so the form shows whichever work
        ' item was selected before it opened.
        txtKJUSHO.Text = _KENMEI_JUSHO
        _KENMEIID = pubModule._SagyoKenmeiID
        _KENMEIEDA = pubModule._SagyoKenmeiEDA
        txtID.Text = _KENMEIID
        txtEDA.Text = _KENMEIEDA
        'BindData
        BindData()
        'RCデータ
        _dtRC = LoadExcelRC(ExcelRC_File)
        Dim rows() As DataRow
        ' Only the company row with IID '001' is used; if it is missing, jisha keeps its default
        ' values.
        rows = pubModule._dtJISHA.Select("IID='001'")
        If rows.Length > 0 Then
            jisha.Sonota1 = rows(0).Item("BIKOU1").ToString
            jisha.Name1 = rows(0).Item("NAMAE").ToString
            jisha.Daihyou = rows(0).Item("DAIHYO").ToString
            jisha.yuubin = rows(0).Item("YUBIN").ToString
            jisha.address = rows(0).Item("JUSHO").ToString
            jisha.tel = rows(0).Item("TEL").ToString
            jisha.Sonota2 = rows(0).Item("BIKOU2").ToString
            jisha.ginkou = rows(0).Item("BIKOU2").ToString
        End If


    End Sub

    ''' <summary>
    ''' EXEC　Event
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnEXEC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEXEC.Click
        Dim buf As System.Windows.Forms.DialogResult

        'チェックデータ


        '明細選択ファイル
        If chkHYOSHI.Checked And txtHNO.Text = "" Then
            PTS.ShowMsg(5, "出力する表紙データを選択してください。", "エクスポートエラー", "", "")
            Exit Sub
        Else
            'map setup
            Dim hyoushirows() As DataRow = _dtHYOSHI.Select("HYOUSHINO='" & txtHNO.Text.Replace("'", "''") & "'")
            If hyoushirows.Length > 0 Then
                MITU.KENMEI = txtNAME.Text
                MITU.KENMEIJUSHO = txtKJUSHO.Text
                ' The displayed ID joins ID and branch with a hyphen, e.g. "123" and "02" give
                ' "123-02".
                MITU.KENMEIID = txtID.Text + "-" + txtEDA.Text
                MITU.KENMEI = txtNAME.Text
                MITU.KENMEIJUSHO = txtKJUSHO.Text
                MITU.KENMEIBIKOU = hyoushirows(0).Item("BIKOU").ToString
                ' The customer code on the cover row is resolved to a name through the customer
                ' table; if it is not found, MITU.TSAKI keeps its previous value.
                Dim kokyaku() As DataRow = pubModule._dtTSAKIM.Select("IID='" & hyoushirows(0).Item("TSAKI").ToString.Replace("'", "''") & "'")
                If kokyaku.Length > 0 Then
                    MITU.TSAKI = kokyaku(0).Item("NAMAE").ToString
                End If
                MITU.TSAKITANTO = hyoushirows(0).Item("TSAKITANTO").ToString
                MITU.NEBIKI = hyoushirows(0).Item("NEBIKI").ToString

                MITU.SHOKEI = hyoushirows(0).Item("KINGAKU").ToString
                MITU.MITUDATE = hyoushirows(0).Item("MDATE").ToString

                MITU.JISHATANTO = hyoushirows(0).Item("MTANTO").ToString
                MITU.YUKOKIGEN = hyoushirows(0).Item("YUKOKGN").ToString
                MITU.ZEIUSE = hyoushirows(0).Item("ZEIUSE").ToString()
            End If


        End If
        'エクスポート
        If Me.RadioButton2.Checked Then
            'ｘｌｓ
            Me.SaveFileDialog1.Filter = "xlsファイル|*.xls|すべてのファイル|*.*"
            ' The suggested file name is the work name plus the extension, e.g. "ABC" becomes
            ' "ABC.xls".
            Me.SaveFileDialog1.FileName = Me.txtNAME.Text & ".xls"
            buf = Me.SaveFileDialog1.ShowDialog()

            'Cancelの時は、何もしない
            If buf <> System.Windows.Forms.DialogResult.OK Then
                Exit Sub
            Else
                'To Excel処理
                To_Excel(SaveFileDialog1.FileName)
            End If
        Else
            'ｃｓｖ
            Me.SaveFileDialog1.Filter = "csvファイル|*.csv|すべてのファイル|*.*"
            Me.SaveFileDialog1.FileName = Me.txtNAME.Text & ".csv"
            buf = Me.SaveFileDialog1.ShowDialog()

            'Cancelの時は、何もしない
            If buf <> System.Windows.Forms.DialogResult.OK Then
                Exit Sub
            Else
                Dim w As New Waitdialog
                w.Show()
                w.Close()
                w.Dispose()
                PTS.ShowMsg(6, "出力完了です ！", "", "エクスポート処理", "")
            End If

        End If
    End Sub
    ''' <summary>
    ''' 起動HANDLER
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmEXCEL_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Init()
    End Sub

#Region "EXCEL操作"

    ''' <summary>
    ''' Form-level records filled by Init and the click handler, so the values persist into the
    ''' export routines.
    ''' </summary>
    Dim jisha As Jisha_joho
    Dim MITU As Mitu_joho

    ''' <summary>
    ''' EXCEL出力
    ''' </summary>
    ''' <param name="fileName"></param>
    ''' <remarks></remarks>
    Public Sub To_Excel(ByVal fileName As String)
        Dim rowIndex As Integer
        Me.Cursor = Cursors.WaitCursor  'マウス　カーソル　砂時計

        Dim c As Integer

        Dim RC_Cb(10) As Integer
        Dim RC_Cb_Bt(99) As Long
        Dim RC_Kt(99) As String

        Try

        Catch ex As Exception

        Finally
            Me.Cursor = Cursors.Default
        End Try

        lblSTATUS.Text = "Excelオブジェクト作成開始..."
        ' The progress bar moves through fixed checkpoints (5, 10, 25, 40, 60, 80, 95, 100) that
        ' mark each phase, whichever sheets are chosen.
        ProgressBar1.Value = 5
        ' OpenExcel must run before the With block, because every step inside it goes through
        ' _ExcelApp.
        OpenExcel()
        Me.Refresh()
        lblSTATUS.Text = "Excelオブジェクト作成終了..."
        ProgressBar1.Value = 10

        c = rowIndex - 1

        With _ExcelApp
            Try
                'エクセルファイル作成
                .Workbooks.Add().SaveAs(fileName)
            Catch ex As Exception
                ' A failed SaveAs is reported as a likely leftover Excel process; Excel is
                ' released and the export stops before any sheet is written.
                PTS.ShowMsg(5, "EXCELが正常に終了していない可能性があります。" & vbCrLf & "タスクマネージャーで残っているEXCELのプロセスを終了してください。", "EXCEL出力エラー", "", "")
                Try
                    CloseExcel()
                Catch ex2 As Exception

                End Try
                Exit Sub
            End Try

            '表紙かがみデータの出力
            If chkHYOSHI.Checked = True Then
                lblSTATUS.Text = "表紙データ出力中..."
                ProgressBar1.Value = 25
                Me.Refresh()

                '表紙用ワークシート追加
                .ActiveWorkbook.Worksheets.Add().Name = "表紙2"
                '表紙用ワークシート追加
                .ActiveWorkbook.Worksheets.Add().Name = "表紙"
                ' Each sheet is selected so it is the active sheet when its fill routine is
                ' called.
                .Worksheets("表紙2").Select()
                Call hyoushi2()
                lblSTATUS.Text = "表紙かがみデータ出力中..."
                ProgressBar1.Value = 40
                Me.Refresh()
                .Worksheets("表紙").Select()
                Call hyoushi()
            End If

            '工事項目内訳データの出力
            If CHKKOUJI.Checked = True Then
                lblSTATUS.Text = "工事項目データ出力中..."
                ProgressBar1.Value = 60
                Me.Refresh()
                '工事項目内訳用ワークシート追加
                .ActiveWorkbook.Worksheets.Add().Name = "工事項目内訳"
                .Worksheets("工事項目内訳").Select()
                Call Koumoku()


            End If
            '詳細データの出力
            If CHKSHOSAI.Checked = True Then
                lblSTATUS.Text = "詳細データ出力中..."
                ProgressBar1.Value = 80
                Me.Refresh()
                '詳細明細用ワークシート追加
                .ActiveWorkbook.Worksheets.Add().Name = "明細"
                .Worksheets("明細").Select()
                Call meisai()

            End If
            'ENDワークブック作成


            '不要シート削除
            .Application.DisplayAlerts = False
            '最初の3枚を削除
            ' Only the new workbook's default sheets that exist are deleted. At least one output
            ' checkbox must be checked, because a workbook cannot lose its last sheet.
            For i As Integer = .Worksheets.Count To 1 Step -1
                If .Worksheets(i).Name Like "Sheet[123]" Then .Worksheets(i).Delete()
            Next
            .Application.DisplayAlerts = True
            'SAVE & CLOSE()
            'Workbookを閉じる
            .ActiveWorkbook.Close(True)
            Me.Refresh()
        End With

        lblSTATUS.Text = "Excelオブジェクト解放中です..."
        ProgressBar1.Value = 95
        Me.Refresh()
        ' Excel is released only after the workbook is closed, so the file is written before the
        ' application goes away.
        CloseExcel()
        '終了処理

        lblSTATUS.Text = "出力終了しました！"
        ProgressBar1.Value = 100
        PTS.ShowMsg(6, "出力完了です ！", "", "エクスポート処理", "")
        ' The wait cursor set at the start of To_Excel is restored here once the export completes.
        Me.Cursor = Cursors.Default     'マウス　カーソル　調節

    End Sub

#End Region


End Class
