' Loads daily work reports from per-month tables into one table, aggregates them into detail and
' total grids, and prints a monthly attendance sheet per employee. Changing either date picker
' reloads the months spanned, unless neither year-month key has changed. The aggregate button
' filters the loaded rows by date and by whichever of four radio modes is checked, merges rows
' that share day, staff and project, and sums cost and hours per key. The print button reads
' standard hours; BeginPrint then loads a text layout file, and PrintPage draws that layout plus
' five employee columns per page, carrying the next employee index in TantoCnt. The _IsOpen flag,
' set during load, keeps control events from reloading data or switching modes while the form
' initialises.
Imports Microsoft.Office.Interop
Imports ValreRen

Public Class frmSHUKIN
    ''' <summary>
    ''' Report rows for every month the pickers span, merged from the per-month tables by
    ''' GetNIPPODATA; both the aggregation and the printout read from it, so neither sees months
    ''' outside the last load.
    ''' </summary>
    Private _dtNIPPO As New DataTable
    Private _dtKENMEI As New DataTable

    ''' <summary>
    ''' True only while the load routine runs; the picker and combo handlers check it, so setting
    ''' their values during initialisation neither reloads reports nor switches the radio mode.
    ''' </summary>
    Private _IsOpen As Boolean
    Private isD As Boolean = False

    ''' <summary>
    ''' Year-month keys ("yyMM") of the start and end pickers, set by their ValueChanged handlers.
    ''' </summary>
    Private _SYM As String = ""
    Private _EYM As String = ""
    ''' <summary>
    ''' Keys of the range last loaded; when both match the current keys GetNIPPODATA returns at
    ''' once, so changing only the day within the same months costs no reload.
    ''' </summary>
    Private _bkSYM As String = ""
    Private _bkEYM As String = ""

    ''' <summary>
    ''' Standard start and end hours and break length, filled by the print button from the KINMUTIME
    ''' record or from defaults; PrintPage measures early starts against STIME and late finishes
    ''' against ETIME.
    ''' </summary>
    Private STIME As String = ""
    Private ETIME As String = ""
    Private KYUKEI As String = ""

    ''' <summary>
    ''' Index into _dtSHAIN of the first employee for the next page; BeginPrint resets it, and
    ''' PrintPage advances it by up to five per page.
    ''' </summary>
    Private TantoCnt As Integer = 0 '印刷用（印刷中の最後の担当者）
    ''' <summary>
    ''' Layout rows read from SHUKKIN.txt in BeginPrint; each row gives a position, a size,
    ''' alignment, a font and the text, line or image drawn on every page.
    ''' </summary>
    Private dtFILE As New DataTable

    Private Sub Init()
        Me.DoubleBuffered = True
        Me.WindowState = FormWindowState.Maximized
        pubNew(Me, Nothing)

    End Sub

    ''' <summary>
    ''' Maximises and double-buffers the form, then initialises behind a wait dialog; any exception
    ''' is only logged, so the form still opens with whatever got filled.
    ''' </summary>
    Private Sub frm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.DoubleBuffered = True
        Me.WindowState = FormWindowState.Maximized

        ' Set before InitOriginal sets the pickers and combos, whose change handlers would
        ' otherwise fetch data or check radio buttons mid-initialisation.
        _IsOpen = True

        Dim Wd As New Waitdialog
        Wd.Show()
        Wd.Refresh()
        Try
            Init()
            InitOriginal()
        Catch ex As Exception
            PTS.SaveLog(ex.ToString)
        End Try
        ' Outside the Try, so the wait dialog closes and the flag clears even after a failure.
        Wd.Close()
        _IsOpen = False
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fills the staff and supplier combos, sets the default range from the start of the current
    ''' month to now, loads that range's reports and selects the per-day mode.
    ''' </summary>
    Private Sub InitOriginal()
        Me.Text = "～日報情報確認～"

        Dim SQLCMD As String = ""
        Dim ECODE As String = ""

        SQLCMD = "SELECT KENMEIM WHERE IID<>'' ORDER BY IID"
        _dtKENMEI = QueryDTData(SQLCMD, ECODE)

        Dim dtWK As New DataTable

        Dim i As Integer

        Dim drsWK() As DataRow

        Dim w_ID, w_NAME As String

        ' Each item is "ID:name", the same form as the TANTO field in report rows, which lets the
        ' staff filter and the printout match rows by that text; index 0 means no filter.
        With cmbShain
            .Items.Clear()

            .Items.Add("-:指定無し")
            For i = 0 To _dtSHAIN.Rows.Count - 1
                Dim iSW As Integer = 0
                w_ID = "" : w_NAME = ""

                w_ID = _dtSHAIN.Rows(i).Item("IID").ToString
                w_NAME = _dtSHAIN.Rows(i).Item("NAMAE").ToString

                .Items.Add(w_ID & ":" & w_NAME)
            Next
            .SelectedIndex = 0

        End With

        With cmbSHIIRE
            .Items.Clear()

            .Items.Add("-:指定無し")
            ' Only partners flagged as suppliers (SHIIRE='1') are listed, ordered by ID; index 0
            ' again means no filter.
            drsWK = _dtTSAKIM.Select("SHIIRE='1'", "IID")

            For i = 0 To drsWK.Length - 1
                Dim iSW As Integer = 0
                w_ID = "" : w_NAME = ""

                w_ID = drsWK(i).Item("IID").ToString
                w_NAME = drsWK(i).Item("NAMAE").ToString

                .Items.Add(w_ID & ":" & w_NAME)
            Next

            .SelectedIndex = 0

        End With

        ' The string converts to noon on the 1st of the current month; this fires
        ' dtpSTART_ValueChanged, which only records the key because _IsOpen is still set.
        dtpSTART.Value = Now.ToString("yyyy/MM") & "/01 12:00:00"

        dtpEND.Value = Now

        ' The single explicit load at start-up, since the picker handlers skipped theirs.
        Call GetNIPPODATA()
        rbDay.Checked = True


    End Sub
    ''' <summary>
    ''' Loads the report rows for every month from the start picker's month through the end picker's
    ''' into _dtNIPPO, then shows them sorted in DataGridView1.
    ''' </summary>
    Private Sub GetNIPPODATA()
        ' Skips when neither month key changed since the last load; the keys are stored before
        ' querying, so the same range is not queried again until a key changes.
        If _SYM = _bkSYM And _EYM = _bkEYM Then Exit Sub

        _bkSYM = _SYM
        _bkEYM = _EYM

        ' Starting on the 1st makes sure the end month is reached: a start on the 20th and an end
        ' on the 5th two months later reads three tables, and the loop stops once D passes the end
        ' value.
        Dim D As Date = New Date(dtpSTART.Value.Year, dtpSTART.Value.Month, 1)

        ' Rows and columns are both dropped so the first non-empty month's table can supply the
        ' schema by copy.
        _dtNIPPO.Clear()
        _dtNIPPO.Columns.Clear()
        While D <= dtpEND.Value

            Dim SQLCMD As String = ""
            Dim dtWORK As New DataTable
            Dim ECODE As String = ""
            Dim eTABLE As String = "NIPPO_" & D.ToString("yyMM")
            SQLCMD = "SELECT " & eTABLE & " WHERE AUTONO>0 ORDER BY YMD"
            dtWORK = QueryDTData(SQLCMD, ECODE)

            ' Once rows exist, each later month is merged in; while none have come yet, each
            ' month's result replaces the table outright, so empty earlier months leave nothing
            ' behind.
            If _dtNIPPO.Rows.Count > 0 Then
                _dtNIPPO.Merge(dtWORK)
            Else
                _dtNIPPO = dtWORK.Copy
            End If
            D = D.AddMonths(1)
        End While
        If _dtNIPPO Is Nothing Then Exit Sub

        ' When no month returned columns, a string-only schema is added so the sort on YMD and
        ' TANTO below and the later filters still find their columns.
        If _dtNIPPO.Columns.Count() < 3 Then
            _dtNIPPO.Columns.Add("YMD")
            _dtNIPPO.Columns.Add("MODE")
            _dtNIPPO.Columns.Add("KENMEIID")
            _dtNIPPO.Columns.Add("KENMEIEDA")
            _dtNIPPO.Columns.Add("KENMEI")
            _dtNIPPO.Columns.Add("TANTO")
            _dtNIPPO.Columns.Add("ZID")
            _dtNIPPO.Columns.Add("NAMAE")
            _dtNIPPO.Columns.Add("KIKAKU")
            _dtNIPPO.Columns.Add("SURYO")
            _dtNIPPO.Columns.Add("TANI")
            _dtNIPPO.Columns.Add("TANKA")
            _dtNIPPO.Columns.Add("SAGYOS")
            _dtNIPPO.Columns.Add("SAGYOE")
            _dtNIPPO.Columns.Add("SAGYOT")
            _dtNIPPO.Columns.Add("SHIIRE")
            _dtNIPPO.Columns.Add("AUTONO")
        End If

        ' An empty filter takes every row; they are ordered by day, then staff, for the grid.
        Dim sdrs() As DataRow = _dtNIPPO.Select("", "YMD,TANTO")

        SetDG_NIPPO(sdrs, DataGridView1, False, False)


    End Sub

    ''' <summary>
    ''' Filters the loaded rows to the picked date range, folds them into detail rows and per-key
    ''' totals according to the checked radio button, and hands both tables to SetDG.
    ''' </summary>
    Private Sub btnSTART_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSTART.Click

        ' Compares the days alone; the time of day is ignored.
        If dtpSTART.Value.Date > dtpEND.Value.Date Then
            PTS.ShowMsg(PTSClass.MsgType.FreeError, "日付の範囲を確認してください。", "集計エラー", "", "")
            Exit Sub
        End If

        '取得した日報データ　相手先毎に集計処理
        Dim ssTMP As New DataTable
        ' Totals table: one row per KEY, whose meaning depends on the mode (date, project label,
        ' supplier or staff).
        Dim ssSHUKEI As New DataTable

        Dim drTMP As DataRow

        ssTMP.Columns.Add("YMD")
        ssTMP.Columns.Add("SHAIN")
        ssTMP.Columns.Add("KENMEI")
        ssTMP.Columns.Add("SAGYO")
        ssTMP.Columns.Add("SHIIRE")
        ssTMP.Columns.Add("TANKA")
        ssTMP.Columns.Add("TIME")

        ssSHUKEI.Columns.Add("KEY")
        ssSHUKEI.Columns.Add("TOTAL")
        ssSHUKEI.Columns.Add("TOTALTIME")

        Dim drSHUKEI As DataRow
        Dim drsEXIST() As DataRow
        Dim drsSHUKEI() As DataRow

        Dim s_WHERE As String
        Dim s_KEY As String
        Dim w_YMD, w_SHAIN, w_KENMEI, w_KENMEINAME, w_SAGYO, w_SHIIRE As String
        Dim w_TANKA, w_TIME As String
        Dim w_TANKA_EXIST, w_TIME_EXIST As Decimal
        Dim w_ID, w_EDA As String

        ' YMD is compared as text; with fixed-width yyyyMMdd values, text order matches date
        ' order. Rows come in AUTONO order, so work items are joined in the order they were
        ' entered.
        Dim drsNIPPO() As DataRow = _dtNIPPO.Select("YMD>='" & dtpSTART.Value.ToString("yyyyMMdd") & _
                                       "' AND YMD<='" & dtpEND.Value.ToString("yyyyMMdd") & "'", "AUTONO")

        For ln As Integer = 0 To drsNIPPO.Length - 1

            drTMP = ssTMP.NewRow

            ' The existing totals are reset per row so a value read for an earlier row never
            ' carries into this one.
            s_WHERE = "" : w_TANKA_EXIST = 0 : w_TIME_EXIST = 0

            w_YMD = drsNIPPO(ln).Item("YMD").ToString
            w_SHAIN = drsNIPPO(ln).Item("TANTO").ToString
            w_KENMEINAME = drsNIPPO(ln).Item("KENMEI").ToString

            w_ID = drsNIPPO(ln).Item("KENMEIID").ToString
            w_EDA = drsNIPPO(ln).Item("KENMEIEDA").ToString

            w_KENMEI = ""
            ' Project label "(ID-branch)name": ID 105, branch 2 and name X give "(105-2)X". It is
            ' a grouping column and, in project mode, the totals key.
            w_KENMEI = "(" & w_ID & "-" & w_EDA & ")" & w_KENMEINAME

            w_SHIIRE = drsNIPPO(ln).Item("SHIIRE").ToString

            w_SAGYO = drsNIPPO(ln).Item("NAMAE").ToString & " " & drsNIPPO(ln).Item("KIKAKU").ToString

            w_TANKA = drsNIPPO(ln).Item("TANKA").ToString
            w_TIME = drsNIPPO(ln).Item("SAGYOT").ToString

            s_KEY = ""

            ' The four branches share the same merge: a report row joins an existing detail row
            ' with the same day, staff and project (and, in supplier mode, the same supplier), or
            ' else a new row is added. They differ only in the optional filter and the totals key.
            If rbDay.Checked = True Then
                ' Single quotes are doubled so names containing them don't break the DataTable
                ' filter syntax.
                s_WHERE = "YMD='" & w_YMD & "' AND SHAIN='" & w_SHAIN.Replace("'", "''") & "' AND KENMEI='" & w_KENMEI.Replace("'", "''") & "'"
                drsEXIST = ssTMP.Select(s_WHERE)
                If drsEXIST.Length > 0 Then
                    ' Merge example: "Paint A" at cost 1000 and 2 h plus "Paint B" at 500 and 3.5
                    ' h on one day, for one person and one project, become one row "Paint A,Paint
                    ' B", 1500, 5.5. Non-numeric values count as 0.
                    w_SAGYO = drsEXIST(0).Item("SAGYO").ToString & "," & w_SAGYO
                    If IsNumeric(drsEXIST(0).Item("TANKA").ToString) Then
                        w_TANKA_EXIST = drsEXIST(0).Item("TANKA").ToString
                    End If
                    If IsNumeric(drsEXIST(0).Item("TIME").ToString) Then
                        w_TIME_EXIST = drsEXIST(0).Item("TIME").ToString
                    End If
                    If IsNumeric(w_TANKA) = False Then
                        w_TANKA = 0
                    End If
                    If IsNumeric(w_TIME) = False Then
                        w_TIME = 0
                    End If
                    drsEXIST(0).Item("SAGYO") = w_SAGYO
                    drsEXIST(0).Item("TANKA") = CDbl(w_TANKA) + CDbl(w_TANKA_EXIST)
                    drsEXIST(0).Item("TIME") = CDbl(w_TIME) + CDbl(w_TIME_EXIST)

                Else
                    ' A new detail row keeps the raw text of cost and hours, numeric or not; it is
                    ' only coerced when a later row merges into it.
                    drTMP("YMD") = w_YMD
                    drTMP("SHAIN") = w_SHAIN
                    drTMP("KENMEI") = w_KENMEI
                    drTMP("SHIIRE") = w_SHIIRE

                    drTMP("SAGYO") = w_SAGYO
                    drTMP("TANKA") = w_TANKA
                    drTMP("TIME") = w_TIME
                    ssTMP.Rows.Add(drTMP)

                End If
                ' Day mode totals by the YMD string.
                s_KEY = w_YMD

            ElseIf rbKENMEI.Checked = True Then
                ' When a project ID is entered, rows whose label doesn't contain that text
                ' anywhere are skipped, totals included; the branch box plays no part in this
                ' test.
                If txtKENMEIID.Text <> "" Then
                    If w_KENMEI.IndexOf(txtKENMEIID.Text) < 0 Then
                        GoTo NEXTLINE
                    End If
                End If

                s_WHERE = "YMD='" & w_YMD & "' AND SHAIN='" & w_SHAIN.Replace("'", "''") & "' AND KENMEI='" & w_KENMEI.Replace("'", "''") & "'"
                drsEXIST = ssTMP.Select(s_WHERE)
                If drsEXIST.Length > 0 Then
                    w_SAGYO = drsEXIST(0).Item("SAGYO").ToString & "," & w_SAGYO
                    If IsNumeric(drsEXIST(0).Item("TANKA").ToString) Then
                        w_TANKA_EXIST = drsEXIST(0).Item("TANKA").ToString
                    End If
                    If IsNumeric(drsEXIST(0).Item("TIME").ToString) Then
                        w_TIME_EXIST = drsEXIST(0).Item("TIME").ToString
                    End If
                    If IsNumeric(w_TANKA) = False Then
                        w_TANKA = 0
                    End If
                    If IsNumeric(w_TIME) = False Then
                        w_TIME = 0
                    End If
                    drsEXIST(0).Item("SAGYO") = w_SAGYO
                    drsEXIST(0).Item("TANKA") = CDbl(w_TANKA) + CDbl(w_TANKA_EXIST)
                    drsEXIST(0).Item("TIME") = CDbl(w_TIME) + CDbl(w_TIME_EXIST)

                Else
                    drTMP("YMD") = w_YMD
                    drTMP("SHAIN") = w_SHAIN
                    drTMP("KENMEI") = w_KENMEI
                    drTMP("SHIIRE") = w_SHIIRE

                    drTMP("SAGYO") = w_SAGYO
                    drTMP("TANKA") = w_TANKA
                    drTMP("TIME") = w_TIME
                    ssTMP.Rows.Add(drTMP)

                End If
                ' Project mode totals by the full "(ID-branch)name" label.
                s_KEY = w_KENMEI

            ElseIf rbSHIIRE.Checked = True Then
                ' A supplier chosen in the combo keeps only rows whose SHIIRE text contains the
                ' whole "ID:name" item; index 0 keeps every row.
                If cmbSHIIRE.SelectedIndex > 0 Then
                    If w_SHIIRE.IndexOf(cmbSHIIRE.SelectedItem) >= 0 Then
                        '一致している
                    Else
                        GoTo NEXTLINE
                    End If
                End If

                ' Here the supplier is part of the merge key, so the same work under two suppliers
                ' stays on two rows.
                s_WHERE = "SHIIRE='" & w_SHIIRE.Replace("'", "''") & "' AND YMD='" & w_YMD & "' AND SHAIN='" & w_SHAIN.Replace("'", "''") & "' AND KENMEI='" & w_KENMEI.Replace("'", "''") & "'"
                drsEXIST = ssTMP.Select(s_WHERE)
                If drsEXIST.Length > 0 Then
                    w_SAGYO = drsEXIST(0).Item("SAGYO").ToString & "," & w_SAGYO
                    If IsNumeric(drsEXIST(0).Item("TANKA").ToString) Then
                        w_TANKA_EXIST = drsEXIST(0).Item("TANKA").ToString
                    End If
                    If IsNumeric(drsEXIST(0).Item("TIME").ToString) Then
                        w_TIME_EXIST = drsEXIST(0).Item("TIME").ToString
                    End If
                    If IsNumeric(w_TANKA) = False Then
                        w_TANKA = 0
                    End If
                    If IsNumeric(w_TIME) = False Then
                        w_TIME = 0
                    End If
                    drsEXIST(0).Item("SAGYO") = w_SAGYO
                    drsEXIST(0).Item("TANKA") = CDbl(w_TANKA) + CDbl(w_TANKA_EXIST)
                    drsEXIST(0).Item("TIME") = CDbl(w_TIME) + CDbl(w_TIME_EXIST)

                Else
                    drTMP("YMD") = w_YMD
                    drTMP("SHAIN") = w_SHAIN
                    drTMP("KENMEI") = w_KENMEI
                    drTMP("SHIIRE") = w_SHIIRE

                    drTMP("SAGYO") = w_SAGYO
                    drTMP("TANKA") = w_TANKA
                    drTMP("TIME") = w_TIME
                    ssTMP.Rows.Add(drTMP)

                End If
                ' Supplier mode totals by the SHIIRE text.
                s_KEY = w_SHIIRE

            ElseIf rbSHAIN.Checked = True Then
                ' The same containment test, this time of the "ID:name" staff item against TANTO,
                ' which holds that same form.
                If cmbShain.SelectedIndex > 0 Then
                    If w_SHAIN.IndexOf(cmbShain.SelectedItem) >= 0 Then
                        '一致している
                    Else
                        GoTo NEXTLINE
                    End If
                End If

                s_WHERE = "YMD='" & w_YMD & "' AND SHAIN='" & w_SHAIN.Replace("'", "''") & "' AND KENMEI='" & w_KENMEI.Replace("'", "''") & "'"
                drsEXIST = ssTMP.Select(s_WHERE)
                If drsEXIST.Length > 0 Then
                    w_SAGYO = drsEXIST(0).Item("SAGYO").ToString & "," & w_SAGYO
                    If IsNumeric(drsEXIST(0).Item("TANKA").ToString) Then
                        w_TANKA_EXIST = drsEXIST(0).Item("TANKA").ToString
                    End If
                    If IsNumeric(drsEXIST(0).Item("TIME").ToString) Then
                        w_TIME_EXIST = drsEXIST(0).Item("TIME").ToString
                    End If
                    If IsNumeric(w_TANKA) = False Then
                        w_TANKA = 0
                    End If
                    If IsNumeric(w_TIME) = False Then
                        w_TIME = 0
                    End If
                    drsEXIST(0).Item("SAGYO") = w_SAGYO
                    drsEXIST(0).Item("TANKA") = CDbl(w_TANKA) + CDbl(w_TANKA_EXIST)
                    drsEXIST(0).Item("TIME") = CDbl(w_TIME) + CDbl(w_TIME_EXIST)

                Else
                    drTMP("YMD") = w_YMD
                    drTMP("SHAIN") = w_SHAIN
                    drTMP("KENMEI") = w_KENMEI
                    drTMP("SHIIRE") = w_SHIIRE

                    drTMP("SAGYO") = w_SAGYO
                    drTMP("TANKA") = w_TANKA
                    drTMP("TIME") = w_TIME
                    ssTMP.Rows.Add(drTMP)

                End If

                ' Staff mode totals by the TANTO text.
                s_KEY = w_SHAIN
            End If


            '社員毎に合計

            drSHUKEI = ssSHUKEI.NewRow
            ' Running totals per key: a first occurrence stores the row's raw cost and hours, and
            ' later ones add to them, with non-numeric parts counted as 0.
            drsSHUKEI = ssSHUKEI.Select("KEY='" & s_KEY.Replace("'", "''") & "'")
            If drsSHUKEI.Length > 0 Then
                If IsNumeric(drsSHUKEI(0).Item("TOTAL").ToString) Then
                    w_TANKA_EXIST = drsSHUKEI(0).Item("TOTAL").ToString
                Else
                    w_TANKA_EXIST = 0
                End If
                If IsNumeric(drsSHUKEI(0).Item("TOTALTIME").ToString) Then
                    w_TIME_EXIST = drsSHUKEI(0).Item("TOTALTIME").ToString
                Else
                    w_TIME_EXIST = 0
                End If
                If IsNumeric(w_TANKA) = False Then
                    w_TANKA = 0
                End If
                If IsNumeric(w_TIME) = False Then
                    w_TIME = 0
                End If
                drsSHUKEI(0).Item("TOTAL") = CDbl(w_TANKA) + CDbl(w_TANKA_EXIST)
                drsSHUKEI(0).Item("TOTALTIME") = CDbl(w_TIME) + CDbl(w_TIME_EXIST)
            Else
                drSHUKEI("KEY") = s_KEY
                drSHUKEI("TOTAL") = w_TANKA
                drSHUKEI("TOTALTIME") = w_TIME
                ssSHUKEI.Rows.Add(drSHUKEI)
            End If

' Rows that fail a mode filter jump here, skipping both the detail merge and the totals update.
NEXTLINE:
        Next

        ' Both tables are built anew on each click, so the grids show only this run's result.
        SetDG(ssTMP, ssSHUKEI)

    End Sub

    ''' <summary>
    ''' Opens the project picker; on OK the ID, branch and name fill the text boxes and project mode
    ''' is checked, so the next aggregation filters by that ID.
    ''' </summary>
    Private Sub btnKENMEI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKENMEI.Click

        Dim dlg As New frmSelectKenmei

        If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtKENMEIID.Text = dlg.KENMEIID
            txtEDA.Text = dlg.KENMEIEDA
            txtKENMEI.Text = dlg.KENMEINAME

            rbKENMEI.Checked = True
        End If

    End Sub

#Region "パラメータ生成、および設定条件による画面クリア"

    ''' <summary>
    ''' Records the year-month key every time but reloads only after load; GetNIPPODATA itself skips
    ''' when the key pair is unchanged.
    ''' </summary>
    Private Sub dtpSTART_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpSTART.ValueChanged

        _SYM = Me.dtpSTART.Value.ToString("yyMM")
        If _IsOpen Then Exit Sub
        Call GetNIPPODATA()

    End Sub

    Private Sub dtpEND_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpEND.ValueChanged
        _EYM = Me.dtpEND.Value.ToString("yyMM")
        If _IsOpen Then Exit Sub
        Call GetNIPPODATA()
    End Sub
    ''' <summary>
    ''' Picking a supplier switches to supplier mode so the pick takes effect on the next
    ''' aggregation; this is suppressed during load, when the combo is set to index 0.
    ''' </summary>
    Private Sub cmbSHIIRE_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSHIIRE.SelectedIndexChanged
        If _IsOpen Then Exit Sub

        rbSHIIRE.Checked = True
    End Sub
    ''' <summary>
    ''' As for suppliers: picking a staff entry switches to staff mode.
    ''' </summary>
    Private Sub cmbShain_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbShain.SelectedIndexChanged
        If _IsOpen Then Exit Sub

        rbSHAIN.Checked = True
    End Sub

#End Region

    ''' <summary>
    ''' Asks for confirmation, loads standard hours, sets a landscape zero-margin page on the stored
    ''' printer, then shows the print dialog and the preview, which drives BeginPrint and PrintPage.
    ''' </summary>
    Private Sub btnPRT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPRT.Click
        Dim msg As String = ""

        ' The month named is the start picker's; PrintPage prints that month only.
        msg = Me.dtpSTART.Value.Month.ToString & "月分の全社員の出勤リストを発行します。よろしいですか？"

        If MessageBox.Show(msg, "印刷確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) _
            <> Windows.Forms.DialogResult.Yes Then Exit Sub

        Dim SQLCMD As String = ""
        Dim ECODE As String = ""

        Dim dtKINMU As New DataTable

        '稼働時間の取得
        SQLCMD = "SELECT KINMUTIME WHERE IID='001'"
        dtKINMU = QueryDTData(SQLCMD, ECODE)
        ' ERR051 in the error code leads to a create command for KINMUTIME; dtKINMU is not read
        ' again afterwards, so this print uses the defaults below whenever it holds no row.
        If ECODE.IndexOf("ERR051") > -1 Then
            '未登録なので追加
            Dim dtTMP As New DataTable

            SQLCMD = "CREATE KINMUTIME"
            SQLCMD &= " IID,TIMES,TIMEE,TIMEK,BIKOU"
            SQLCMD &= ",DELMARK,YOBI1,YOBI2,CHG,INDATE,UDATE"
            dtTMP = QueryDTData(SQLCMD, ECODE)

        End If
        If dtKINMU.Rows.Count > 0 Then
            STIME = dtKINMU.Rows(0).Item("TIMES").ToString
            ETIME = dtKINMU.Rows(0).Item("TIMEE").ToString
            KYUKEI = dtKINMU.Rows(0).Item("TIMEK").ToString
        Else
            ' Defaults when no '001' record is returned: 8 to 17, with 2 for the break.
            STIME = "8"
            ETIME = "17"
            KYUKEI = "2"

        End If


        '印刷処理
        PrintDocument1.DefaultPageSettings.Margins.Bottom = 0 : PrintDocument1.DefaultPageSettings.Margins.Left = 0
        PrintDocument1.DefaultPageSettings.Margins.Right = 0 : PrintDocument1.DefaultPageSettings.Margins.Top = 0
        PrintDocument1.DefaultPageSettings.Landscape = True '横向き
        PrintDocument1.PrinterSettings.DefaultPageSettings.Landscape = True '横向き

        ' With no printer stored for this list, the printer stored for the cover sheet is used.
        If PrinterName_SHUKKIN = "" Then PrinterName_SHUKKIN = PrinterName_HYOUSHI

        PrintDocument1.PrinterSettings.PrinterName = PrinterName_SHUKKIN
        PrintDialog1.PrinterSettings = PrintDocument1.PrinterSettings

        ' The preview opens only when the printer dialog is confirmed; printing from the preview
        ' runs BeginPrint again, which is why TantoCnt is reset there.
        If PrintDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            PrintDocument1.PrinterSettings = PrintDialog1.PrinterSettings
            PrintPreviewDialog1.Document = PrintDocument1
            PrintPreviewDialog1.ShowDialog()
        End If

        ' The name is stored even when the dialog is cancelled, so whatever PrinterSettings holds
        ' becomes the next default.
        PTS.SetPARAM("PRINTER", "SHUKKIN", PrintDocument1.PrinterSettings.PrinterName, "")

    End Sub
    ''' <summary>
    ''' Runs before each print or preview pass: resets the page cursor and reloads the layout file.
    ''' </summary>
    Private Sub PrintDocument1_BeginPrint(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint

        TantoCnt = 0 '⇒印刷中の最後の担当者

        Dim FILENAME As String = "SHUKKIN.txt"
        If IO.File.Exists(FILENAME) = False Then
            PTS.ShowMsg(PTSClass.MsgType.FreeError, "出勤リスト印刷用情報ファイルが見つかりません。", "印刷エラー", "", "")
            Exit Sub
        End If

        dtFILE.Clear()
        ' The layout comes from a relative path, so the current directory decides which file is
        ' found; zero rows are reported as a damaged file.
        dtFILE = LoadFile(FILENAME)
        If dtFILE.Rows.Count = 0 Then
            PTS.ShowMsg(PTSClass.MsgType.FreeError, "出勤リスト印刷用情報ファイルががこわれています。", "印刷エラー", "", "")
            Exit Sub
        End If

    End Sub
    ''' <summary>
    ''' Draws one page: the fixed layout from dtFILE, then up to five employee columns for the start
    ''' picker's month, each with one row per day and totals at the bottom.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage


        ' Day rows per column: 28 to 31, depending on the month.
        Dim lDAYS As Integer = Date.DaysInMonth(dtpSTART.Value.Year, dtpSTART.Value.Month)

        Dim lpos As Integer

        Dim tXPOS, tYPOS As Integer '座標
        Dim tTitle, tPX, tPY As String
        Dim tSIZE As Integer '文字サイズ
        Dim ChrFont As Drawing.FontStyle '文字スタイル
        Dim tW, tH As Integer '幅、高さ
        Dim TmpStr As String
        Dim myhAlign As StringAlignment
        Dim myvAlign As StringAlignment
        '初期表示
        For ln As Integer = 0 To dtFILE.Rows.Count - 1 'リポート割付
            ' Prefixing "0" turns an empty field into "0" and leaves digits intact ("120" becomes
            ' "0120", read as 120) before the implicit conversion to Integer.
            tXPOS = "0" & dtFILE.Rows(ln).Item("colX").ToString
            tYPOS = "0" & dtFILE.Rows(ln).Item("colY").ToString
            tTitle = dtFILE.Rows(ln).Item("colMOJI").ToString
            tTitle = tTitle.Replace("[KENMEIID]", "(  )")

            tPX = dtFILE.Rows(ln).Item("colPX").ToString
            ' An unrecognised value keeps the alignment of the previous layout row, since the
            ' variables live outside the loop; the first row defaults to Near.
            Select Case tPX
                Case "Near" : myhAlign = StringAlignment.Near
                Case "Far" : myhAlign = StringAlignment.Far
                Case "Center" : myhAlign = StringAlignment.Center
            End Select
            tPY = dtFILE.Rows(ln).Item("colPY").ToString
            Select Case tPY
                Case "Near" : myvAlign = StringAlignment.Near
                Case "Far" : myvAlign = StringAlignment.Far
                Case "Center" : myvAlign = StringAlignment.Center
            End Select

            tW = "0" & dtFILE.Rows(ln).Item("colW").ToString
            tH = "0" & dtFILE.Rows(ln).Item("colH").ToString
            tSIZE = "0" & dtFILE.Rows(ln).Item("colFontSize").ToString
            ChrFont = Drawing.FontStyle.Regular
            TmpStr = dtFILE.Rows(ln).Item("colType").ToString

            ' Style names map to regular, italic, bold and bold italic; anything else stays
            ' regular.
            Select Case TmpStr
                Case "通常" : ChrFont = Drawing.FontStyle.Regular
                Case "斜体" : ChrFont = Drawing.FontStyle.Italic
                Case "太字" : ChrFont = Drawing.FontStyle.Bold
                Case "斜体＋太字" : ChrFont = Drawing.FontStyle.Bold Or Drawing.FontStyle.Italic
            End Select

            Select Case tTitle
                ' For LINE rows the W and H fields give the end point, not a size: the line runs
                ' from (X,Y) to (W,H).
                Case "LINE"
                    Using linePen As New Pen(Drawing.Color.Black, 0.5)
                        e.Graphics.DrawLine(linePen, tXPOS, tYPOS, tW, tH)
                    End Using
                Case Else
                    ' The length check guards Substring(0, 3). An image row holds "IMG/" followed
                    ' by the file path; the path is the part after the first slash.
                    If tTitle.Length > 2 Then
                        If tTitle.Substring(0, 3) = "IMG" AndAlso tTitle.IndexOf("/"c) >= 0 Then
                            Using img As System.Drawing.Image = System.Drawing.Image.FromFile(tTitle.Substring(tTitle.IndexOf("/"c) + 1))
                                e.Graphics.DrawImage(img, tXPOS, tYPOS, tW, tH)
                            End Using
                        Else
                            ' Plain text, drawn in a fixed font at the size the layout row sets.
                            PrintString(e, tTitle, myvAlign, myhAlign, tXPOS, tYPOS, tW, tH, tSIZE, ChrFont, False, "ＭＳ Ｐ明朝")
                        End If
                    Else
                        PrintString(e, tTitle, myvAlign, myhAlign, tXPOS, tYPOS, tW, tH, tSIZE, ChrFont, False, "ＭＳ Ｐ明朝")
                    End If
            End Select
        Next

        Dim xpos As Integer
        Dim j As Integer

        lpos = 0

        ' Assume more pages; this is cleared at the end only once every employee has been drawn.
        e.HasMorePages = True

        Dim k As Integer = 0

        lpos = 105 : j = 0 : xpos = 0

        Dim w_Total As Decimal

        ' "yyyyMM" prefix; appending the two-digit day gives the 8-character YMD used in the
        ' report rows.
        Dim w_HDAY As String = dtpSTART.Value.ToString("yyyy") & dtpSTART.Value.ToString("MM")

        Dim T As Integer
        ' Resumes at TantoCnt; column k starts at x = 10 + k*230, so the five columns start at 10,
        ' 240, 470, 700 and 930.
        For T = TantoCnt To _dtSHAIN.Rows.Count - 1
            xpos = 10 + (k * 230)
            PrintString(e, _dtSHAIN.Rows(T).Item("NAMAE").ToString, StringAlignment.Center, StringAlignment.Center, xpos, 10, 230, 35, 11, FontStyle.Regular, False, "ＭＳ Ｐ明朝")

            w_Total = 0
            ' Built in the "ID:name" form that TANTO holds, so the day filter can match it
            ' exactly.
            Dim w_Tantou As String = _dtSHAIN.Rows(T).Item("IID").ToString & ":" & _dtSHAIN.Rows(T).Item("NAMAE").ToString
            Dim w_Kadou As Single = 0.0 '勤務日数
            Dim w_STtime As Decimal = 0.0 '勤務開始時間（累計）
            Dim w_ETtime As Decimal = 0.0 '勤務終了時間（累計）

            For d As Integer = 0 To lDAYS - 1
                ' Day rows are 22 units apart starting at 70, so day 1 is at 70 and day 31 at 730.
                ' The day's figures print on the same row as its day number.
                j = 70 + (d * 22)

                Dim w_STime As Decimal = 0
                Dim w_ETime As Decimal = 0

                Dim w_Kenmei As String = ""
                Dim w_SumJikan As Decimal = 0
                Dim s_WHERE As String = ""


                ' One day's rows for this employee; when there are none, the figures are skipped
                ' but the day number still prints at NX.
                s_WHERE = "YMD='" & w_HDAY & (d + 1).ToString("00") & "' AND TANTO='" & w_Tantou.Replace("'", "''") & "'"
                Dim res() As DataRow = _dtNIPPO.Select(s_WHERE)
                If res.Length = 0 Then
                    GoTo NX
                End If


                ' The day's rows may cover several projects: the earliest start, the latest end and
                ' the sum of the hours are read. "H:MM" is padded to 5 so that text order is time
                ' order. Material rows hold no times.
                Dim ts As String = "", te As String = "", tt As String = ""
                For Each r As DataRow In res
                    If r.Item("SAGYOS").ToString <> "" AndAlso (ts = "" OrElse r.Item("SAGYOS").ToString.PadLeft(5) < ts.PadLeft(5)) Then ts = r.Item("SAGYOS").ToString
                    If r.Item("SAGYOE").ToString.PadLeft(5) > te.PadLeft(5) Then te = r.Item("SAGYOE").ToString
                    If IsNumeric(r.Item("SAGYOT").ToString) Then tt = CStr(If(tt = "", 0D, CDec(tt)) + CDec(r.Item("SAGYOT").ToString))
                Next


                ' Only the first matched row's project name is printed, even when the day spans
                ' several projects.
                w_Kenmei = res(0).Item("KENMEI").ToString

                ' Quarter-hour conversion: "8:15" becomes 8.25 and "17:30" becomes 17.5; any other
                ' minutes leave the text as it is, which then fails IsNumeric, so that difference
                ' stays 0 for the day.
                If ts <> "" Then
                    Dim ss() As String = ts.Split(":") '分を*.25に
                    If ss.Length > 1 Then
                        Select Case ss(1)
                            Case "00" : ts = ss(0)
                            Case "15" : ts = CInt(ss(0)) + 0.25
                            Case "30" : ts = CInt(ss(0)) + 0.5
                            Case "45" : ts = CInt(ss(0)) + 0.75
                        End Select
                    End If

                End If
                If te <> "" Then
                    Dim es() As String = te.Split(":") '分を*.25に
                    If es.Length > 1 Then
                        Select Case es(1)
                            Case "00" : te = es(0)
                            Case "15" : te = CInt(es(0)) + 0.25
                            Case "30" : te = CInt(es(0)) + 0.5
                            Case "45" : te = CInt(es(0)) + 0.75
                        End Select
                    End If

                End If


                ' Start and end differences accumulate for every day that has rows, even one whose
                ' hours sum to zero and so prints no figures.
                If IsNumeric(ts) = True Then
                    ' Positive means an earlier start than standard: with STIME 8 and a 7:30
                    ' start, 8 - 7.5 = 0.5.
                    w_STime = CInt(STIME) - CDbl(ts)
                    w_STtime += w_STime
                End If
                If IsNumeric(te) = True Then
                    ' Positive means a later finish: with ETIME 17 and an 18:15 end, 18.25 - 17 =
                    ' 1.25.
                    w_ETime = CDbl(te) - CInt(ETIME)
                    w_ETtime += w_ETime
                End If

                If IsNumeric(tt) = True Then
                    w_SumJikan = CDec(tt)
                End If

                ' Days with no hours show only the day number.
                If w_SumJikan > 0 Then

                    ' A day of 7 hours or more counts as one attendance and any shorter positive
                    ' total as half, so 6.5 h counts 0.5.
                    If w_SumJikan >= 7 Then
                        w_Kadou += 1
                    Else
                        w_Kadou += 0.5
                    End If

                    ' The project name sits 1 unit above the numbers on the same row.
                    PrintString(e, w_Kenmei, StringAlignment.Center, StringAlignment.Center, xpos + 30, j - 1, 120, 22, 9, _
                                   FontStyle.Regular, False, "ＭＳ Ｐ明朝")

                    PrintString(e, w_STime.ToString("0.0"), StringAlignment.Center, StringAlignment.Center, xpos + 140, j, 30, 22, 9, _
                                   FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                    PrintString(e, w_ETime.ToString("0.0"), StringAlignment.Center, StringAlignment.Center, xpos + 170, j, 30, 22, 9, _
                                   FontStyle.Regular, False, "ＭＳ Ｐ明朝")

                    PrintString(e, w_SumJikan, StringAlignment.Center, StringAlignment.Center, xpos + 200, j, 30, 22, 9, _
                                              FontStyle.Regular, False, "ＭＳ Ｐ明朝")

                End If
NX:
                ' Reached for every day, through the label when the day had no rows.
                PrintString(e, CStr(d + 1), StringAlignment.Center, StringAlignment.Center, xpos, j, 30, 22, 9, _
                                   FontStyle.Regular, False, "ＭＳ Ｐ明朝")

                w_Total = w_Total + w_SumJikan

            Next

            ' Column footer at y 780, below day 31's row at 730: the attendance count, then the
            ' summed start and end differences.
            PrintString(e, "総出勤回数：" & w_Kadou.ToString("0.0"), StringAlignment.Far, StringAlignment.Near, xpos + 33, 780, 120, 22, 9, _
                           FontStyle.Regular, False, "ＭＳ Ｐ明朝")

            PrintString(e, w_STtime.ToString("0.0"), StringAlignment.Far, StringAlignment.Far, xpos + 138, 780, 30, 22, 10, _
                            FontStyle.Regular, False, "ＭＳ Ｐ明朝")

            PrintString(e, w_ETtime.ToString("0.0"), StringAlignment.Far, StringAlignment.Far, xpos + 168, 780, 30, 22, 10, _
                            FontStyle.Regular, False, "ＭＳ Ｐ明朝")

            k = k + 1
            ' After five employees the page is full; T is bumped by hand because Exit For skips
            ' the loop's own increment, so T then names the next employee.
            If k >= 5 Then 'ﾘﾎﾟｰﾄ数
                T = T + 1
                Exit For
            End If

        Next

        ' If the For loop ran out, T equals the row count and printing stops: 12 employees print
        ' 0–4, 5–9 and 10–11 on three pages.
        If T >= _dtSHAIN.Rows.Count Then
            e.HasMorePages = False
        Else
            TantoCnt = T
        End If

    End Sub

    ''' <summary>
    ''' Binds the detail table to dgSHUKEI and the totals to dgSHUKEI2, with columns chosen by the
    ''' checked mode.
    ''' </summary>
    Private Sub SetDG(ByVal dtS As DataTable, ByVal dtSS As DataTable)

        Dim c As Integer = 0
        ' Up to 100 column definitions, trimmed to the number used by the ReDim Preserve below.
        Dim ColData(99) As ColData

        '閲覧用データグリッドセット
        If rbDay.Checked = True Then

            ' In each mode the grouping column comes first; where a filter already sets its value
            ' (a project ID, a staff pick or a supplier pick), that column is left out.
            ColData(c).setProperty("YMD", "作業日", 70, pubModule.ColData.TYPES.str, False, True, False) : c += 1
            ColData(c).setProperty("KENMEI", "物件名称", 200, pubModule.ColData.TYPES.str, False, True, False) : c += 1
            ColData(c).setProperty("SHAIN", "作業担当者", 140, pubModule.ColData.TYPES.str, False, True, False) : c += 1
            ColData(c).setProperty("SHIIRE", "支払・仕入先", 130, pubModule.ColData.TYPES.str, False, True, False) : c += 1
        ElseIf rbKENMEI.Checked = True Then
            If (txtKENMEIID.Text = "") Then
                ColData(c).setProperty("KENMEI", "物件名称", 200, pubModule.ColData.TYPES.str, False, True, False) : c += 1
            End If
            ColData(c).setProperty("YMD", "作業日", 70, pubModule.ColData.TYPES.str, False, True, False) : c += 1
            ColData(c).setProperty("SHAIN", "作業担当者", 140, pubModule.ColData.TYPES.str, False, True, False) : c += 1
            ColData(c).setProperty("SHIIRE", "支払・仕入先", 100, pubModule.ColData.TYPES.str, False, True, False) : c += 1

        ElseIf rbSHAIN.Checked = True Then
            If (cmbShain.SelectedIndex <= 0) Then
                ColData(c).setProperty("SHAIN", "作業担当者", 140, pubModule.ColData.TYPES.str, False, True, False) : c += 1
            End If
            ColData(c).setProperty("YMD", "作業日", 70, pubModule.ColData.TYPES.str, False, True, False) : c += 1
            ColData(c).setProperty("KENMEI", "物件名称", 150, pubModule.ColData.TYPES.str, False, True, False) : c += 1
            ColData(c).setProperty("SHIIRE", "支払・仕入先", 100, pubModule.ColData.TYPES.str, False, True, False) : c += 1
        ElseIf rbSHIIRE.Checked = True Then
            If (cmbSHIIRE.SelectedIndex <= 0) Then
                ColData(c).setProperty("SHIIRE", "支払・仕入先", 100, pubModule.ColData.TYPES.str, False, True, False) : c += 1
            End If
            ColData(c).setProperty("YMD", "作業日", 70, pubModule.ColData.TYPES.str, False, True, False) : c += 1
            ColData(c).setProperty("KENMEI", "物件名称", 150, pubModule.ColData.TYPES.str, False, True, False) : c += 1
            ColData(c).setProperty("SHAIN", "作業担当者", 140, pubModule.ColData.TYPES.str, False, True, False) : c += 1
        End If

        ' These three columns follow in every mode.
        ColData(c).setProperty("SAGYO", "作業内容", 200, pubModule.ColData.TYPES.str, False, True, False) : c += 1
        ColData(c).setProperty("TANKA", "作業費用", 100, pubModule.ColData.TYPES.str, False, True, False) : c += 1
        ColData(c).setProperty("TIME", "作業時間", 100, pubModule.ColData.TYPES.str, False, True, False) : c += 1


        ReDim Preserve ColData(c - 1)

        Dim dtVIEW As New DataTable

        Try
            Dim dt As New DataTable

            Dim DispColName(ColData.Length - 1) As String
            Dim vDispColName(ColData.Length - 1) As String

            For int1 As Integer = 0 To ColData.Length - 1
                dt.Columns.Add(ColData(int1).COLNAME)

                DispColName(int1) = ColData(int1).GetColText()
                vDispColName(int1) = ColData(int1).COLNAME
            Next

            ' ImportRow copies values by column name, so detail columns outside the chosen set
            ' don't appear in the view.
            For i As Integer = 0 To dtS.Rows.Count - 1
                dt.ImportRow(dtS.Rows(i))
            Next

            PTS.GridBind(dt, dgSHUKEI, DispColName, False, True, vDispColName, False, False, True)


            Dim ColDataT(99) As ColData
            c = 0

            '閲覧用データグリッドセット

            Dim fwidth As Integer = 150
            ' A date key needs less width than project, staff or supplier text.
            If rbDay.Checked = True Then
                fwidth = 100
            End If
            ColDataT(c).setProperty("KEY", "集計項目", fwidth, pubModule.ColData.TYPES.str, False, True, False) : c += 1
            ColDataT(c).setProperty("TOTAL", "総作業費用", 100, pubModule.ColData.TYPES.str, False, True, False) : c += 1
            ColDataT(c).setProperty("TOTALTIME", "総作業時間", 100, pubModule.ColData.TYPES.str, False, True, False) : c += 1

            ReDim Preserve ColDataT(c - 1)

            Dim dtSSVIEW As New DataTable

            Dim DispColNameT(ColDataT.Length - 1) As String
            Dim vDispColNameT(ColDataT.Length - 1) As String

            For int1 As Integer = 0 To ColDataT.Length - 1
                dtSSVIEW.Columns.Add(ColDataT(int1).COLNAME)

                DispColNameT(int1) = ColDataT(int1).GetColText()
                vDispColNameT(int1) = ColDataT(int1).COLNAME
            Next

            For i As Integer = 0 To dtSS.Rows.Count - 1
                dtSSVIEW.ImportRow(dtSS.Rows(i))
            Next

            PTS.GridBind(dtSSVIEW, dgSHUKEI2, DispColNameT, False, True, vDispColNameT, False, False, True)


        Catch ex As Exception
            ' Errors are both shown and logged; a failure after the first GridBind leaves the
            ' detail grid bound and the totals grid unchanged.
            PTS.ShowMsg(PTSClass.MsgType.FreeError, ex.ToString, "日報データ取得エラー", "", "")
            PTS.SaveLog(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Clears the project filter and resets the branch box to "1"; the radio mode is left as it is,
    ''' so project mode with an empty ID then keeps every project.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        txtKENMEIID.Text = ""
        txtKENMEI.Text = ""
        txtEDA.Text = "1"

    End Sub

    Private Sub GroupBox1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox1.Enter

    End Sub
End Class
