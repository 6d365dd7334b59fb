''' <summary>
''' Records outsourced work entries for one project in the GNIPPO table and lists the entries
''' already stored for that project. Loading copies the current project from shared variables, looks
''' up its name and category list, fills the outsourcer combo and shows the grid. The grid's SEL
''' button copies a row back into the input controls, and DEL removes the row. btnADD checks the
''' required inputs and passes control to CallExec, which builds either an INSERT or an UPDATE and
''' then reloads the list through GetNIPPODATA and SetDG_GAINIPPO. Combo items are held as
''' "code:name" text and split on the colon wherever a code or a name is needed, and lblAUTONO
''' together with chkUPDATE decides whether a save updates an existing row.
''' </summary>
Public Class frmGAICHU_NIPPO

    '所属部課の社員リストに使用するデータ
    Dim _dtKOUJIKOUMOKU As New DataTable       'ソート・絞り込みされた日報データ

    Dim _MITU As New DataTable
    Dim _dtNIPPO As New DataTable

    Dim _ColName() As String        '現在の表の列カラム名を保持
    Dim _KENMEIID As String = ""
    Dim _KENMEIEDA As String = ""
    ''' <summary>
    ''' True only while frm_Load runs Init and InitOriginal; it is set back to False once loading
    ''' ends.
    ''' </summary>
    Dim _IsOpen As Boolean          '読込中、はTrue
    ''' <summary>
    ''' Holds the selected work date as a six-digit yyyyMM integer, set once at the end of loading.
    ''' </summary>
    Dim _sagyoYM As Integer = 0     '作業年月
    Private isD As Boolean = False
    ''' <summary>
    ''' Reset to False at the start of each CallExec and set True only when the query reports "OK",
    ''' so btnADD shows the completion message only after a successful save.
    ''' </summary>
    Private _execOK As Boolean = False  '登録処理が正常終了した場合True

    Public Property dtKOUJIKOUMOKU() As DataTable
        Get
            Return _dtKOUJIKOUMOKU
        End Get
        Set(ByVal value As DataTable)
            _dtKOUJIKOUMOKU = value
        End Set
    End Property


#Region "初期処理"
    ''' <summary>
    ''' Copies the project name, ID and branch number from _SagyoKenmei, _SagyoKenmeiID and
    ''' _SagyoKenmeiEDA into the fields and text boxes. getKENMEI and the grid filter later read the
    ''' project from txtKenmeiID and txtKENMEIEDA.
    ''' </summary>
    Private Sub Init()
        Me.DoubleBuffered = True
        Me.WindowState = FormWindowState.Maximized
        pubNew(Me, Nothing)

        Me.txtKENMEI.Text = _SagyoKenmei
        _KENMEIID = _SagyoKenmeiID
        _KENMEIEDA = _SagyoKenmeiEDA
        Me.txtKenmeiID.Text = _KENMEIID
        Me.txtKENMEIEDA.Text = _KENMEIEDA

    End Sub
#End Region


    Private Sub frmNIPPO_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        '終了時イベント
    End Sub

    Private Sub frmNIPPO_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        '何も処理させない
    End Sub

    Private Sub frm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Me.DoubleBuffered = True
        Me.WindowState = FormWindowState.Maximized
        _IsOpen = True
        ' The wait dialog is shown and refreshed before the blocking load so that it paints while
        ' Init and InitOriginal run; it is closed once the form is enabled again.
        Dim dlg As New Waitdialog
        dlg.Show()
        dlg.Refresh()

        '自コントロール使用不可
        Me.Enabled = False
        Init()
        InitOriginal()
        Me.Enabled = True
        '閉じる
        dlg.Close()
        _IsOpen = False

        '作業年月のセット
        _sagyoYM = CInt(Me.dtimeSAGYO.Value.ToString("yyyyMM"))

    End Sub

    ''' <summary>
    ''' Handles only the SEL and DEL button columns; clicks on other columns and on the header row
    ''' (RowIndex -1) are ignored. Both buttons identify the record by the row's AUTONO cell.
    ''' </summary>
    Private Sub DataGridView1_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        Dim outID As String = ""    'システムID（自動採番）
        Dim kaisyaCD As String = ""
        Dim Shcd As String = ""
        Dim dt As New DataTable

        If TypeOf DataGridView1.Columns(e.ColumnIndex) Is DataGridViewButtonColumn _
            AndAlso e.RowIndex <> -1 Then     'ヘッダーセルではない


            outID = CStr(DataGridView1.Rows(e.RowIndex).Cells("AUTONO").Value)


            Select Case DataGridView1.Columns(e.ColumnIndex).Name

                Case "SEL"
                    lblAUTONO.Text = outID
                    If cmbGAICHU.Items.Count > 0 Then

                        ' Only the code part of the row's GCD cell is looked up. Setting
                        ' SelectedIndex fires cmbShain_SelectedIndexChanged, which fills
                        ' txtGAINAME from the combo's name part, so the stored GNAME is assigned
                        ' after this line so that it wins.
                        cmbGAICHU.SelectedIndex = GetComboINdex(cmbGAICHU, CStr(DataGridView1.Rows(e.RowIndex).Cells("GCD").Value.ToString.Split(CChar(":")).GetValue(0)))

                    End If

                    Dim ymd As String = CStr(DataGridView1.Rows(e.RowIndex).Cells("YMD").Value)
                    Dim ymdStr As String = ""
                    ' YMD is stored as eight characters yyyyMMdd. Characters 0–3, 4–5 and 6–7
                    ' become year, month and day in a slash-separated string that CDate parses,
                    ' and a shorter value makes Substring throw.
                    ymdStr = ymd.Substring(0, 4) & "/" & ymd.Substring(4, 2) & "/" & ymd.Substring(6, 2) & " 0:00:00"
                    Me.dtimeSAGYO.Value = CDate(ymdStr)

                    Me.txtGAINAME.Text = CStr(DataGridView1.Rows(e.RowIndex).Cells("GNAME").Value)

                    Me.txtNAME.Text = CStr(DataGridView1.Rows(e.RowIndex).Cells("NAMAE").Value)
                    Me.txtBIKOU.Text = CStr(DataGridView1.Rows(e.RowIndex).Cells("BIKOU").Value)

                    Me.txtKINGAKU.Text = CStr(DataGridView1.Rows(e.RowIndex).Cells("KINGAKU").Value)
                    ' Checking chkUPDATE together with the AUTONO placed in lblAUTONO makes the
                    ' next save in CallExec an UPDATE of this row instead of a new INSERT.
                    Me.chkUPDATE.Checked = True

                    Me.numTIME.Value = CDec(DataGridView1.Rows(e.RowIndex).Cells("TIME").Value)

                Case "DEL"
                    Dim str As String = ""
                    str = CStr(DataGridView1.Rows(e.RowIndex).Cells("NAMAE").Value)

                    ' Only a Yes answer deletes the row by its AUTONO and reloads the list; any
                    ' other answer leaves the data unchanged.
                    If PTS.ShowMsg(4, "", "", "システムID：" & outID, str) = Windows.Forms.DialogResult.Yes Then
                        '削除
                        QueryDTData("DELETE GNIPPO WHERE AUTONO='" & outID.Replace("'", "''") & "'", str)
                        Call GetNIPPODATA()
                    End If

            End Select

        End If


    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Each missing input (outsourcer, work description, amount) shows its own message and stops
    ''' before anything is saved. The amount is only checked for being non-empty here.
    ''' </summary>
    Private Sub btnADD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnADD.Click
        '登録（新規・更新）
        If Me.cmbGAICHU.SelectedIndex < 0 Then
            PTS.ShowMsg(5, "登録する外注コードを選択してください。", "登録処理エラー", "", "")
            Exit Sub
        End If

        If Me.txtNAME.Text = "" Then
            PTS.ShowMsg(5, "登録する作業内容を入力してください。", "登録処理エラー", "", "")
            Exit Sub
        End If

        If Me.txtKINGAKU.Text = "" Then
            PTS.ShowMsg(5, "作業金額を入力してください。", "登録処理エラー", "", "")
            Exit Sub
        End If

        CallExec()

        If _execOK Then
            PTS.ShowMsg(6, "データ登録完了です。", "外注実績登録", "", "")
        End If
    End Sub

#Region "共通部分"

    Private Sub InitOriginal()
        'SQLを発行し，初期データをセット
        Me.lblAUTONO.Text = ""

        Me.Text = "～外注実績データ登録フォーム～"

        Dim autono As String = ""
        Dim sql As String = ""
        Call getKENMEI()
        Call BindGAICHU(Me.cmbGAICHU)
        ' Assumes BindGAICHU added at least one item, because setting index 0 on an empty combo
        ' throws. getKENMEI and BindGAICHU must fill both combos before clearCtrl resets them to
        ' index 0.
        Me.cmbGAICHU.SelectedIndex = 0
        Call GetNIPPODATA()

        'コントロールのクリア
        clearCtrl()

    End Sub
#End Region

#Region "登録処理(Gmessタイプテーブル)"
    ''' <summary>
    ''' Gathers the form values, makes sure the GNIPPO table exists, then builds one statement whose
    ''' column list and value list follow the same fixed order. After running it, the method clears
    ''' lblAUTONO and reloads the grid.
    ''' </summary>
    Private Sub CallExec()

        _execOK = False
        Dim dt As New DataTable
        Dim Errmsg As String = ""

        Dim sSql As String = ""
        Dim iid As String         '件名コード
        Dim eda As String         '件名コード
        Dim sTANTO As String = _TANTOCD

        '登録時の値をセット
        Dim ymd As String = ""
        Dim gcd As String = ""
        Dim KMEI As String = ""
        Dim TSU As String = ""
        Dim iMaker As String = ""
        Dim BIKO As String = ""
        Dim iKingaku As String = ""
        Dim itime As String = ""
        Dim bunruiCD As String = ""
        '必須入力項目
        Dim AUTONO As String
        Dim yobi1 As String = ""
        Dim yobi2 As String = ""
        Dim yobi3 As String = ""
        Dim yobi4 As String = ""


        '本来は登録情報のロックしチェックが必要

        ymd = Me.dtimeSAGYO.Value.ToString("yyyyMMdd")

        iid = Me.txtKenmeiID.Text
        eda = Me.txtKENMEIEDA.Text
        KMEI = Me.txtKENMEI.Text '※作業件名は物件の名前

        TSU = Me.txtNAME.Text       '持参作業の場合は作業名称に手入力
        ' Takes the code part of the selected "code:name" outsourcer item; btnADD has already
        ' ensured that an item is selected.
        gcd = CStr(Me.cmbGAICHU.SelectedItem.ToString.Split(CChar(":")).GetValue(0))
        iMaker = Me.txtGAINAME.Text        '外注先はマスタにコードが無い場合手入力
        BIKO = Me.txtBIKOU.Text
        iKingaku = Me.txtKINGAKU.Text
        itime = CStr(Me.numTIME.Value)       '作業時間

        ' The category is optional. With no selection ROOTNO is saved as an empty string, while
        ' the "-:選択無し" item saves "-".
        If Me.cmbBUNRUI.SelectedIndex >= 0 Then
            bunruiCD = CStr(Me.cmbBUNRUI.SelectedItem.ToString.Split(CChar(":")).GetValue(0))
        End If
        ' The unfiltered SELECT both probes for the table and supplies the rows that an UPDATE
        ' uses to keep the original INDATE. An error text containing ERR051 leads to creating the
        ' table with the column list used below.
        sSql = "SELECT GNIPPO"
        dt = QueryDTData(sSql, Errmsg)
        If Errmsg.IndexOf("ERR051") > -1 Then
            'ファイルが存在しない
            sSql = "CREATE GNIPPO"
            sSql &= " YMD,KENMEIID,KENMEIEDA,KENMEI,TANTO,ROOTNO,GCD,GNAME,NAMAE,KINGAKU,TIME,BIKOU,YOBI1,YOBI2,YOBI3,YOBI4,INDATE,UDATE"
            '日報の作成
            dt = QueryDTData(sSql, Errmsg)
        End If

        '更新かのフラグをセット
        Dim UPDATE As Boolean = False
        AUTONO = Me.lblAUTONO.Text
        ' Both conditions are needed: a row loaded through SEL but with chkUPDATE cleared is saved
        ' as a new record, and a checked box with no AUTONO also inserts.
        If AUTONO <> "" And Me.chkUPDATE.Checked = True Then
            UPDATE = True
            '更新処理
        End If

        Try


            If UPDATE Then
                '本当に更新しますか？
                Dim res As DialogResult = PTS.ShowMsg(2, "", "", "システムID:" & AUTONO, TSU)
                ' Declining returns before lblAUTONO is reset and the grid reloaded, so the loaded
                ' row stays ready for another attempt.
                If res <> Windows.Forms.DialogResult.Yes Then
                    Exit Sub
                End If

                sSql = "UPDATE"
            Else
                sSql = "INSERT" '新規挿入
            End If

            sSql &= " GNIPPO"
            ' The values below must stay in the order of this column list; INSERT and UPDATE share
            ' everything up to the last two values.
            sSql &= " (YMD,KENMEIID,KENMEIEDA,KENMEI,TANTO,ROOTNO,GCD,GNAME,NAMAE,KINGAKU,TIME,BIKOU,YOBI1,YOBI2,YOBI3,YOBI4,INDATE,UDATE) VALUES ("
            sSql &= "'" & ymd & "',"
            ' Free-text values double each single quote so the quoted literal stays closed, for
            ' example it's becomes it''s.
            sSql &= "'" & iid.Replace("'", "''") & "',"
            sSql &= "'" & eda.Replace("'", "''") & "',"
            sSql &= "'" & KMEI.Replace("'", "''") & "',"
            sSql &= "'" & sTANTO & "',"  '担当者
            sSql &= "'" & bunruiCD & "',"
            sSql &= "'" & gcd & "',"
            sSql &= "'" & iMaker.Replace("'", "''") & "',"
            sSql &= "'" & TSU.Replace("'", "''") & "',"
            sSql &= "'" & iKingaku.Replace("'", "''") & "',"
            sSql &= "'" & itime & "',"
            ' Line breaks in the note are stored as "<>" before the quotes are doubled, so the
            ' saved value stays on one line.
            sSql &= "'" & BIKO.Replace(vbCrLf, "<>").Replace("'", "''") & "',"
            sSql &= "'" & yobi1 & "',"
            sSql &= "'" & yobi2 & "',"
            sSql &= "'" & yobi3 & "',"
            sSql &= "'" & yobi4 & "',"

            If UPDATE Then
                ' Copies the existing row's INDATE so an update keeps its creation time and only
                ' UDATE gets the current time. If no row in dt matches AUTONO, dr(0) throws, and
                ' the Catch below logs and shows the exception.
                Dim dr() As DataRow = dt.Select("AUTONO=" & AUTONO)
                sSql &= "'" & dr(0)("INDATE").ToString & "',"
                sSql &= "'" & Now.ToString & "')"
                sSql &= " WHERE AUTONO=" & AUTONO
            Else
                ' A new row gets the current time as INDATE and an empty UDATE.
                sSql &= "'" & Now.ToString & "',"
                sSql &= "'')"
            End If
            'SQL実行
            dt = QueryDTData(sSql, Errmsg)
            ' Only the exact text "OK" counts as success; any other text is shown to the user and
            ' _execOK stays False.
            If Errmsg <> "OK" Then
                PTS.ShowMsg(5, Errmsg, Me.Text, "", "")
            Else
                _execOK = True
            End If

        Catch ex As Exception
            'キャッチした例外の詳細メッセージを表示
            PTS.SaveLog(ex.ToString)
            PTS.ShowMsg(5, ex.ToString, Me.Text, "", "")
        End Try

        ' Runs after success, failure or a caught exception, so the next save is an INSERT unless
        ' a row is chosen through SEL again.
        Me.lblAUTONO.Text = ""  '番号リセット

        Call GetNIPPODATA()
        calTotal()

    End Sub

#End Region

#Region "単価・数量の入力時計算"


    Private Sub txtSURYO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)  '数量

        'TABキーの入力処理
        If e.KeyCode = Keys.Enter Then
            ViewKingaku()
        End If
    End Sub

    Private Sub ViewKingaku()   '金額
    End Sub

    Private Sub calTotal()  '最下行の合計を計算
    End Sub

    Private Sub txtKINGAKU_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKINGAKU.KeyDown
        'TABキーの入力処理
        If e.KeyCode = Keys.Enter Then
            ViewKingaku()
            ' Pressing Enter in the amount box moves focus straight to the register button.
            Me.btnADD.Focus()

        End If
    End Sub

#End Region

    ''' <summary>
    ''' Pressing Enter reloads the project name and category list for the IDs currently typed.
    ''' </summary>
    Private Sub txtKenmeiID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKenmeiID.KeyDown

        If e.KeyCode = Keys.Enter Then
            '件名IDを使って、件名データを取得
            getKENMEI()

        End If

    End Sub
    ''' <summary>
    ''' Looks the project up in KENMEIM by IID and EDA and shows its name. It then passes the
    ''' estimate detail rows through BindMitumori, BindKK, retViewDT and pubGroupBunrui to obtain
    ''' the category table that refills cmbBUNRUI. When no project matches, a message is shown and
    ''' the name box and the combo keep their previous contents.
    ''' </summary>
    Private Sub getKENMEI()
        Dim Errmsg As String = ""
        Dim sSql As String = ""
        Dim iID As String = Me.txtKenmeiID.Text   '見積もりID
        Dim edano As String = Me.txtKENMEIEDA.Text  '見積もりID
        Dim dt As New DataTable
        sSql = "SELECT KENMEIM WHERE IID='" & iID.Replace("'", "''") & "' AND EDA='" & edano.Replace("'", "''") & "'"
        dt = QueryDTData(sSql, Errmsg)

        If dt.Rows.Count > 0 Then

            Me.txtKENMEI.Text = dt.Rows(0)("NAMAE").ToString

            Dim MeisaiDt As New DataTable
            Dim kukeiDt As New DataTable

            '見積明細データの読込み
            MeisaiDt = BindMitumori(iID, edano, Nothing, Nothing, Nothing, False)
            '空計情報のセット
            kukeiDt = BindKK(MeisaiDt, iID, edano, Nothing, Nothing, HOJOMODE.MOTONE, 1, 1)
            '空計されたものは削除
            MeisaiDt = retViewDT(MeisaiDt, kukeiDt, HOJOMODE.MOTONE, True, 1, 1, Nothing)

            '科目リストの中で空計以外の費目を取得
            Dim dr As DataRow() = MeisaiDt.Select("", "")

            Dim rootDT As New DataTable

            Dim kukeiNoDt As New DataTable
            Dim bunruiDt As New DataTable
            rootDT = pubGroupBunrui(dr, kukeiDt, Nothing, Nothing, Nothing, Nothing, kukeiNoDt, bunruiDt)

            Dim csID As String
            '分類ID(ROOTNO):名前で表示
            Me.cmbBUNRUI.Items.Clear()
            ' The first entry lets the user choose no category. The other entries are
            ' "ROOTNO:NAMAE", split on the colon by CallExec and cmbBUNRUI_SelectedIndexChanged.
            Me.cmbBUNRUI.Items.Add("-:選択無し")
            For i = 0 To bunruiDt.Rows.Count - 1
                csID = ""
                csID = bunruiDt.Rows(i)("ROOTNO").ToString & ":"
                csID &= bunruiDt.Rows(i)("NAMAE").ToString
                Me.cmbBUNRUI.Items.Add(csID)
            Next
        Else

            PTS.ShowMsg(5, "入力の件名IDに該当する件名がありません。 " & Errmsg, "件名データ取得エラー", "", "")
            Exit Sub

        End If
    End Sub

    Private Sub btnKenmei_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnKenmei.Click
        Dim frmS As New frmSelectKenmei
        ' Only an OK result from the selection dialog replaces the project IDs and reloads the
        ' project.
        If frmS.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Me.txtKenmeiID.Text = frmS.KENMEIID
            Me.txtKENMEIEDA.Text = frmS.KENMEIEDA
            Call getKENMEI()
        End If
    End Sub

#Region "登録済日報の一覧を表示"

    ''' <summary>
    ''' Loads every GNIPPO row with AUTONO above zero, ordered by YMD, into _dtNIPPO; filtering to
    ''' the current project happens later in SetDG_GAINIPPO. A Nothing result stops here and leaves
    ''' the grid as it was.
    ''' </summary>
    Private Sub GetNIPPODATA()

        Dim Errmsg As String = ""
        Dim sSql As String = ""
        Dim dt As New DataTable
        Dim fName As String = "GNIPPO"
        sSql = "SELECT " & fName & " WHERE AUTONO>0 ORDER BY YMD"

        _dtNIPPO = QueryDTData(sSql, Errmsg)

        If _dtNIPPO Is Nothing Then
            Exit Sub
        End If

        ' A result with fewer than three columns is given the expected columns, so that the
        ' KENMEIID and KENMEIEDA filter in SetDG_GAINIPPO has columns to refer to.
        If _dtNIPPO.Columns.Count < 3 Then
            _dtNIPPO.Columns.Add("YMD")
            _dtNIPPO.Columns.Add("KENMEIID")
            _dtNIPPO.Columns.Add("KENMEIEDA")
            _dtNIPPO.Columns.Add("KENMEI")
            _dtNIPPO.Columns.Add("TANTO")
            _dtNIPPO.Columns.Add("GCD")
            _dtNIPPO.Columns.Add("GNAME")
            _dtNIPPO.Columns.Add("KINGAKU")
            _dtNIPPO.Columns.Add("TIME")
            _dtNIPPO.Columns.Add("BIKOU")
            _dtNIPPO.Columns.Add("NAMAE")
            _dtNIPPO.Columns.Add("ROOTNO")
            _dtNIPPO.Columns.Add("AUTONO")
        End If


        SetDG_GAINIPPO()


    End Sub


#End Region

    ''' <summary>
    ''' Also fires when code sets SelectedIndex, as in the SEL handler, clearCtrl and
    ''' btnJUCHUADD_Click, so each of those refreshes txtGAINAME.
    ''' </summary>
    Private Sub cmbShain_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbGAICHU.SelectedIndexChanged
        If Me.cmbGAICHU.SelectedIndex >= 0 Then
            Me.txtGAINAME.Text = CStr(Me.cmbGAICHU.SelectedItem.ToString.Split(CChar(":")).GetValue(1))

        End If

    End Sub

    ''' <summary>
    ''' Resetting the combos to index 0 can fire their change handlers, which write into txtNAME and
    ''' txtGAINAME. txtGAINAME is cleared last so it ends empty, while txtNAME takes the first
    ''' category's name whenever the category selection actually changes.
    ''' </summary>
    Private Sub clearCtrl()
        '初期化
        Me.txtNAME.Text = ""
        Me.txtKINGAKU.Text = ""
        Me.txtBIKOU.Text = ""
        Me.chkUPDATE.Checked = False
        Me.lblAUTONO.Text = ""

        Me.numTIME.Value = 0
        If Me.cmbBUNRUI.Items.Count > 0 Then
            Me.cmbBUNRUI.SelectedIndex = 0
        End If
        If Me.cmbGAICHU.Items.Count > 0 Then
            Me.cmbGAICHU.SelectedIndex = 0
        End If

        Me.txtGAINAME.Text = ""

    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        'クリア
        clearCtrl()

    End Sub

    Private Sub btnJUCHUADD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJUCHUADD.Click
        '外注先の登録
        Dim f As New FrmTsakiM
        f.FormView = True
        f.ShowDialog()
        ' The combo is rebound after the master dialog closes so new outsourcers appear, and
        ' selecting index 0 refreshes txtGAINAME through the change handler.
        Call BindGAICHU(Me.cmbGAICHU)
        Me.cmbGAICHU.SelectedIndex = 0
    End Sub
#Region "登録済作業リストの表示"
    ''' <summary>
    ''' Defines nine display columns, builds an empty table with only those names, and copies in the
    ''' current project's _dtNIPPO rows. ImportRow fills only the columns whose names match, so the
    ''' other GNIPPO columns are dropped before PTS.GridBind receives the table, the column texts
    ''' and the names.
    ''' </summary>
    Private Sub SetDG_GAINIPPO()

        Dim col() As ColData
        Dim iCnt As Integer = 0

        '表示用データセット
        ReDim col(99)
        col(iCnt).setProperty("YMD", "作業日", 70, ColData.TYPES.str, False, True, False)
        iCnt += 1
        col(iCnt).setProperty("ROOTNO", "登録先分類ｺｰﾄﾞ", 80, ColData.TYPES.str, True, True, True)
        iCnt += 1
        col(iCnt).setProperty("GCD", "外注ｺｰﾄﾞ", 110, ColData.TYPES.str, False, True, False)
        iCnt += 1
        col(iCnt).setProperty("GNAME", "外注先名称", 110, ColData.TYPES.str, True, True, True)
        iCnt += 1
        col(iCnt).setProperty("NAMAE", "作業内容名称", 200, ColData.TYPES.str, True, True, False)
        iCnt += 1
        col(iCnt).setProperty("KINGAKU", "作業金額", 80, ColData.TYPES.str, False, True, False)
        iCnt += 1
        col(iCnt).setProperty("TIME", "作業時間", 80, ColData.TYPES.str, False, True, False)
        iCnt += 1
        col(iCnt).setProperty("BIKOU", "備考", 200, ColData.TYPES.str, False, True, False)
        iCnt += 1
        col(iCnt).setProperty("AUTONO", "ｼｽﾃﾑID", 60, ColData.TYPES.str, True, False, False)
        iCnt += 1

        ReDim Preserve col(iCnt - 1)
        Dim dt As New DataTable

        Try
            dt = New DataTable

            Dim sr(col.Length - 1) As String
            Dim tit(col.Length - 1) As String
            For i = 0 To col.Length - 1
                dt.Columns.Add(col(i).COLNAME)
                sr(i) = col(i).GetColText
                tit(i) = col(i).COLNAME
            Next

            Dim sortStr As String = ""
            Dim searchStr As String = ""
            '_dtNIPPOから一覧表示したい内容を取り出し、表示。
            Dim dr() As DataRow = _dtNIPPO.Select("KENMEIID='" & Me.txtKenmeiID.Text & "' AND KENMEIEDA='" & Me.txtKENMEIEDA.Text & "'")
            For i = 0 To dr.Length - 1


                dt.ImportRow(dr(i))

            Next



            PTS.GridBind(dt, Me.DataGridView1, sr, True, True, tit, True, False, True)

        Catch ex As Exception

            PTS.ShowMsg(5, ex.ToString, "外注実績データ取得エラー", "", "")

            PTS.SaveLog(ex.ToString)

        End Try

    End Sub
#End Region

    Private Sub cmbBUNRUI_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbBUNRUI.SelectedIndexChanged
        ' Choosing a category copies its name part into the work description box and overwrites
        ' what was typed there; the "-:選択無し" entry writes 選択無し.
        If Me.cmbBUNRUI.SelectedIndex >= 0 Then
            Me.txtNAME.Text = CStr(Me.cmbBUNRUI.SelectedItem.ToString.Split(CChar(":")).GetValue(1))
        End If
    End Sub

End Class
