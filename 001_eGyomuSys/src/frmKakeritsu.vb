Imports ValreRen
Imports ValreRen.PTSClass

Public Class frmKakeritsu

    ''' <summary>
    ''' _dtView is the working table behind the grid, and every handler shares it. A row gets CHG
    ''' "1" when it is changed on the form. CallExec sends only those rows and clears the flag after
    ''' each successful write. The table is replaced whole by retViewDT after loading, adding,
    ''' recalculating and saving, so a reference kept from before one of those steps no longer
    ''' matches what the form shows.
    ''' </summary>
    Private _dtView As New DataTable
    ''' <summary>
    ''' Construction item table. It fills cmbKOJIKOUMOKU and is the second input to every retViewDT
    ''' call. btnBUNRUIADD_Click edits it in memory. CallExec later sends rows whose AUTONO starts
    ''' with "100" through SetMainData, and joins the IIDs of undeleted rows into one list.
    ''' </summary>
    Private _dtKOUJIKOUMOKU As New DataTable
    Private _ColName() As String
    ''' <summary>
    ''' _KENMEIID and _KENMEIEDA together form the table part of every update, insert, delete and
    ''' optimization command, as "MITU_" &amp; id &amp; "-" &amp; eda. For example, id "A1" and eda
    ''' "02" give "MITU_A1-02".
    ''' </summary>
    Private _KENMEIID As String = ""
    Private _KENMEIEDA As String = ""
    Private _IsOpen As Boolean
    Private isD As Boolean = False
    ''' <summary>
    ''' This flag is lowered only around the handler's own write to the CHG cell in
    ''' DataGridView1_CellValueChanged. The event that write raises then skips the copy into
    ''' _dtView.
    ''' </summary>
    Private _isValueChg As Boolean = True
    ''' <summary>
    ''' Exposes the same table instance the form works on. Assigning it replaces what the combo, the
    ''' recalculation and the save use, until InitOriginal or btnKenmei_Click assigns the field
    ''' again.
    ''' </summary>
    Public Property dtKOUJIKOUMOKU As DataTable
        Get
            Return _dtKOUJIKOUMOKU
        End Get
        Set(value As DataTable)
            _dtKOUJIKOUMOKU = value
        End Set
    End Property

    ''' <summary>
    ''' Sets double buffering and the maximized state, then passes the form to pubNew with Nothing.
    ''' frm_Load calls this before InitOriginal loads any data.
    ''' </summary>
    Private Sub Init()
        Me.DoubleBuffered = True
        Me.WindowState = FormWindowState.Maximized
        pubNew(Me, Nothing)
    End Sub

    ''' <summary>
    ''' The close is cancelled whenever chkDataChange returns True for the current _dtView. Both
    ''' btnClose_Click and the window's own close box go through this check.
    ''' </summary>
    Private Sub frmKakeritsu_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        e.Cancel = chkDataChange(_dtView, "")
    End Sub
    ''' <summary>
    ''' Startup order matters here. CheckBox1 is set first, then Init, then InitOriginal loads and
    ''' binds the data. The wait dialog is closed in Finally on every path. An exception is only
    ''' written with PTS.SaveLog and no message is shown, so a failed load leaves an empty or partly
    ''' filled form.
    ''' </summary>
    Private Sub frm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.DoubleBuffered = True
        Me.WindowState = FormWindowState.Maximized
        _IsOpen = True

        Dim wd As New Waitdialog
        Try
            wd.Show()
            wd.Refresh()

            ' Set before any data exists. If this raises CheckedChanged, KoujiFilterON finds
            ' _dtView with no rows and binds nothing. Once data is loaded, the checked state makes
            ' BindDataMITU show every row rather than only HOJOMODE "M" rows.
            CheckBox1.Checked = True

            Call Init()

            Call InitOriginal()

            _IsOpen = False

            txtKenmeiID.Focus()

        Catch ex As Exception
            PTS.SaveLog(ex.ToString)
            Return
        Finally

            wd.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Only clicks on button columns are handled, and RowIndex -1 (the header row) is ignored.
    ''' AUTONO is read from the clicked row before the column name decides the action.
    ''' </summary>
    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

        If TypeOf DataGridView1.Columns(e.ColumnIndex) Is DataGridViewButtonColumn AndAlso
            e.RowIndex <> -1 Then

            Dim AUTONO, ZID As String

            AUTONO = "" : ZID = ""

            Dim KIKAKU, SURYO, TANI, TANKA, KENMEI As String

            KIKAKU = "" : SURYO = "" : TANI = "" : TANKA = ""

            KENMEI = ""

            Dim SqlstrCommand, ErrMsg As String
            SqlstrCommand = "" : ErrMsg = ""

            Dim dt As New DataTable

            AUTONO = DataGridView1.Rows(e.RowIndex).Cells("AUTONO").Value

            Select Case DataGridView1.Columns(e.ColumnIndex).Name
                Case "SEL"

                    ZID = DataGridView1.Rows(e.RowIndex).Cells("SAGYOID").Value

                    KENMEI = DataGridView1.Rows(e.RowIndex).Cells("NAMAE").Value

                    KIKAKU = DataGridView1.Rows(e.RowIndex).Cells("KIKAKU").Value

                    TANI = DataGridView1.Rows(e.RowIndex).Cells("TANI").Value
                    TANKA = DataGridView1.Rows(e.RowIndex).Cells("TANKA").Value
                    SURYO = DataGridView1.Rows(e.RowIndex).Cells("SURYO").Value

                ' After the user confirms, a row whose AUTONO is "-1" is only removed from the
                ' grid and never sent. Any other row is deleted on the server by AUTONO. The grid
                ' row is removed only when ErrMsg comes back as "OK". The matching _dtView row is
                ' not changed here.
                Case "DEL"

                    KENMEI = DataGridView1.Rows(e.RowIndex).Cells(1).Value

                    If PTS.ShowMsg(PTSClass.MsgType.DELETE確認, "", "", "システムID：" & AUTONO, KENMEI) = _
                        System.Windows.Forms.DialogResult.Yes Then

                        If AUTONO = "-1" Then
                            DataGridView1.Rows.RemoveAt(e.RowIndex)
                            Return

                        End If

                        ' AUTONO is placed in the command without quotes, so it must be the
                        ' numeric system id held in the grid's AUTONO cell. The returned table is
                        ' not read; only ErrMsg decides the outcome.
                        SqlstrCommand = "DELETE MITU_" & _KENMEIID & "-" & _KENMEIEDA & " WHERE AUTONO=" & AUTONO
                        dt = QueryDTData(SqlstrCommand, ErrMsg)
                        If ErrMsg = "OK" Then
                            DataGridView1.Rows.RemoveAt(e.RowIndex)
                            PTS.ShowMsg(PTSClass.MsgType.FreeInfomation, "削除しました。", Application.ProductName, "", "")
                        Else
                            PTS.ShowMsg(PTSClass.MsgType.FreeError, "削除エラーが発生しました！ " & ErrMsg, Application.ProductName, "", "")
                        End If

                    End If

            End Select


        End If

    End Sub

    ''' <summary>
    ''' Close raises FormClosing, so this button also goes through the chkDataChange check.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click

        txtKenmeiID.Focus()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shows a notice, then runs CallExec while a Waitdialog is shown. It then asks whether to run
    ''' the "optimization" command on the same table. Answering No ends after the save. A result
    ''' other than "OK" shows no message.
    ''' </summary>
    Private Sub btnADD_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnADD.Click

        PTS.ShowMsg(PTSClass.MsgType.FreeInfomation, "掛率データをサーバーへ登録します。" & vbCrLf & _
                    "件数が多い場合は、処理が終わるまで時間がかかります。",
                    "掛け率登録処理", "", "")

        Dim wd As New Waitdialog
        wd.Show()
        wd.Refresh()

        Call CallExec()

        wd.Close()

        Dim msg As String = ""

        msg = "データ登録完了です。" & vbCrLf & "最適化処理を実行しますか？"
        msg &= vbCrLf & "※掛率の変更が多い場合や頻繁に更新した物件は、ファイルサイズが小さくなります。"


        If MessageBox.Show(msg, "掛け率登録処理",
                             MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Dim SqlstrCommand, ErrMsg As String
            SqlstrCommand = "" : ErrMsg = ""
            Dim dt As New DataTable

            ' The command text is "optimization MITU_" followed by id, "-" and eda, built from the
            ' same fields CallExec used for its writes.
            SqlstrCommand = "optimization " & "MITU_" & _KENMEIID & "-" & _KENMEIEDA
            dt = QueryDTData(SqlstrCommand, ErrMsg)

            If ErrMsg = "OK" Then
                PTS.ShowMsg(PTSClass.MsgType.FreeInfomation, "最適化終了です。", "最適化処理実行", "", "")
            End If

        End If

    End Sub

    ''' <summary>
    ''' Always takes the name, id and eda from pubModule's _Sagyo fields. It then builds three
    ''' things in order: the estimate rows (BindMitumori), the construction items from them
    ''' (BindKK), and the view from both (retViewDT with MOTONE and S3 rounding). Finally it refills
    ''' the combo and the grid. On an exception it shows the message and returns, so fields assigned
    ''' before the failure keep their new values.
    ''' </summary>
    Private Sub InitOriginal()

        Dim SqlstrCommand, ErrMsg As String
        SqlstrCommand = "" : ErrMsg = ""

        Me.Text = "～実行予算調整フォーム～"

        txtKENMEI.Text = pubModule._SagyoKenmei
        _KENMEIID = pubModule._SagyoKenmeiID
        _KENMEIEDA = pubModule._SagyoKenmeiEDA

        txtKenmeiID.Text = _KENMEIID
        txtKENMEIEDA.Text = _KENMEIEDA

        Dim dt As New DataTable

        SqlstrCommand = "" : ErrMsg = ""

        Try

            Dim _dtMITU As New DataTable
            ' BindKK and retViewDT both take this same _dtMITU, and retViewDT also takes the
            ' construction table just built. That is why these three calls must run in this order.
            _dtMITU = BindMitumori(_KENMEIID, _KENMEIEDA, Nothing, Nothing, Nothing, False)

            _dtKOUJIKOUMOKU = _
                        BindKK(_dtMITU, _KENMEIID, _KENMEIEDA, Nothing, Nothing, HOJOMODE.MOTONE, MARUMEKETA.NORMAL, MARUMEKETA.NORMAL)

            _dtView =
                retViewDT(_dtMITU, _dtKOUJIKOUMOKU, HOJOMODE.MOTONE, True, MARUMEKETA.S3, MARUMEKETA.S3, Nothing)

            Dim drMain() As DataRow
            ' An empty filter keeps every row. The sort "KID,VIEWNO" is the row order every full
            ' rebind in this form uses.
            drMain = _dtView.Select("", "KID,VIEWNO")

            ' BindKoujiKoumoku must run first because BindDataMITU appends combo names to each
            ' KID. Setting the combo's SelectedIndex to 0 also raises SelectedIndexChanged, so
            ' KoujiFilterON has already bound all rows through the "-" entry. The explicit call
            ' then binds the same full set again.
            Call BindKoujiKoumoku()
            Call BindDataMITU(drMain, True)

            ' The bulk-rate inputs are reset to 1 on every load. btnCHECK_Click copies them into
            ' URINER, GENKAR and SURYOR of the ticked rows.
            numGENKA.Value = 1
            numURINE.Value = 1
            numSURYO.Value = 1

            ' Index 0 makes btnReCal_Click round with MARUMEKETA.S2.
            cmbCals.SelectedIndex = 0

        Catch ex As Exception
            PTS.ShowMsg(PTSClass.MsgType.FreeError, ex.Message, "データ取得エラー", "", "")
            Return

        End Try

    End Sub

    ''' <summary>
    ''' Runs in three phases. First it writes each view row flagged with CHG "1". Then it sends
    ''' construction items and the joined IID list through SetMainData. Finally it rebuilds the view
    ''' and rebinds it. The existence checks use the text box values, while updates and inserts use
    ''' _KENMEIID and _KENMEIEDA; both pairs are set together by InitOriginal and btnKenmei_Click.
    ''' </summary>
    Private Sub CallExec()
        Dim KOUJIID, KOUJIEDA As String

        KOUJIID = "" : KOUJIEDA = ""

        Dim ROOTNO, ZID, NAMAE, KIKAKU, TANI, SURYO, TANKA, KINGAKU, MEMO, GENKA, URINE, GENKAR, URINER As String

        ROOTNO = "" : ZID = "" : NAMAE = ""
        KIKAKU = "" : SURYO = "" : TANI = "" : TANKA = ""
        KINGAKU = "" : MEMO = "" : GENKA = "" : URINE = ""
        Dim DELMARK, ROWSEQ, AUTONO As String
        Dim SHOP As String

        Dim BUNRUICD As String = ""
        Dim KID As String = ""
        Dim SAGYOID As String = ""

        Dim JSURYO, JTANKA As String
        JSURYO = "" : JTANKA = ""

        Dim SqlstrCommand, ErrMsg As String

        DELMARK = "" : SHOP = ""
        GENKAR = "" : URINER = ""
        SqlstrCommand = "" : ErrMsg = ""


        KOUJIID = txtKenmeiID.Text : KOUJIEDA = txtKENMEIEDA.Text

        ' Only rows with CHG "1" are processed. A failed write or an exception returns from the
        ' whole method, so every later row keeps its flag and the next save retries it.
        For i = 0 To _dtView.Rows.Count - 1

            Dim isExist = False

            If _dtView.Rows(i).Item("CHG").ToString = "1" Then
                AUTONO = _dtView.Rows(i).Item("AUTONO").ToString
                ROWSEQ = _dtView.Rows(i).Item("ROWNO").ToString
                Try

                    KID = _dtView.Rows(i).Item("KID").ToString
                    Dim dr As DataRow()
                    ' The KID's row with ROWNO '99999' holds a comma-separated list of AUTONO
                    ' values in NAMAE. If the KID has no such row, aryFilter stays Nothing and the
                    ' list upkeep further down is skipped.
                    dr = _dtView.Select("KID='" & KID & "' AND ROWNO='99999'")

                    Dim aryFilter() As String = Nothing
                    If dr.Length > 0 Then
                        aryFilter = dr(0).Item("NAMAE").ToString.Split(",")
                    End If

                    ZID = _dtView.Rows(i).Item("ZID").ToString
                    ROOTNO = _dtView.Rows(i).Item("ROOTNO").ToString
                    NAMAE = _dtView.Rows(i).Item("NAMAE").ToString
                    KIKAKU = _dtView.Rows(i).Item("KIKAKU").ToString
                    SURYO = _dtView.Rows(i).Item("SURYO").ToString
                    TANI = _dtView.Rows(i).Item("TANI").ToString
                    TANKA = _dtView.Rows(i).Item("TANKA").ToString
                    KINGAKU = _dtView.Rows(i).Item("KINGAKU").ToString
                    BUNRUICD = _dtView.Rows(i).Item("BUNRUICD").ToString
                    MEMO = _dtView.Rows(i).Item("BIKOU").ToString
                    GENKA = _dtView.Rows(i).Item("GENKA").ToString
                    GENKAR = _dtView.Rows(i).Item("GENKAR").ToString
                    URINE = _dtView.Rows(i).Item("URINE").ToString
                    URINER = _dtView.Rows(i).Item("URINER").ToString
                    JSURYO = _dtView.Rows(i).Item("SSURYO").ToString
                    ' JTANKA comes from the SURYOR column and JSURYO from SSURYO. JTANKA is the
                    ' value compared with, and stored into, SURYOR on the server.
                    JTANKA = _dtView.Rows(i).Item("SURYOR").ToString
                    DELMARK = _dtView.Rows(i).Item("DELMARK").ToString

                    ' A blank or non-numeric rate becomes "1" before it is compared or stored. For
                    ' example, GENKAR "" is saved as "1".
                    If GENKAR.Trim = "" Or Not IsNumeric(GENKAR) Then
                        GENKAR = "1"
                    End If

                    If URINER.Trim = "" Or Not IsNumeric(URINER) Then
                        URINER = "1"

                    End If

                    If JTANKA.Trim = "" Or Not IsNumeric(JTANKA) Then
                        JTANKA = "1"
                    End If

                    ' Example: SURYO "2" with a blank SSURYO and a blank SURYOR gives JTANKA "1",
                    ' so JSURYO = 2 × 1 = 2. A non-numeric SURYO makes CDec throw; the Catch
                    ' reports it and the save ends.
                    If Not IsNumeric(JSURYO) Then
                        JSURYO = CDec(SURYO) * CDec(JTANKA)
                    End If

                    ' Existence check by AUTONO. A row for which no stored record is returned
                    ' takes the insert branch.
                    SqlstrCommand = "SELECT MITU_" & KOUJIID & "-" & KOUJIEDA
                    SqlstrCommand &= " WHERE AUTONO=" & AUTONO

                    Dim dt As New DataTable

                    dt = QueryDTData(SqlstrCommand, ErrMsg)

                    If dt.Rows.Count > 0 Then
                        Dim JuchuTANKA As String
                        JuchuTANKA = ""
                        Dim JuchuKINGAKU As String
                        JuchuKINGAKU = ""
                        Dim JuchuGENKA As String
                        JuchuGENKA = ""
                        Dim JuchuURINE As String
                        JuchuURINE = ""

                        Dim JuchuSURYO As String
                        JuchuSURYO = ""
                        Dim JuchuGENKAR As String
                        JuchuGENKAR = ""
                        Dim JuchuURINER As String
                        JuchuURINER = ""
                        Dim JuchuDELMARK As String
                        JuchuDELMARK = ""

                        ' The stored row is compared field by field with the normalized view
                        ' values before anything is written.
                        isExist = True

                        JuchuSURYO = dt.Rows(0).Item("SURYOR").ToString
                        JuchuGENKAR = dt.Rows(0).Item("GENKAR").ToString
                        JuchuURINER = dt.Rows(0).Item("URINER").ToString

                        JuchuTANKA = dt.Rows(0).Item("TANKA").ToString
                        JuchuKINGAKU = dt.Rows(0).Item("KINGAKU").ToString
                        JuchuURINE = dt.Rows(0).Item("URINE").ToString
                        JuchuGENKA = dt.Rows(0).Item("GENKA").ToString
                        JuchuDELMARK = dt.Rows(0).Item("DELMARK").ToString

                        Dim isEqual As Boolean = False

                        '移行データの存在

                        '掛率単価を変更するものにする
                        If JuchuSURYO = JTANKA And
                            JuchuGENKAR = GENKAR And
                            JuchuURINER = URINER And
                            JuchuDELMARK = DELMARK And
                            JuchuTANKA = TANKA And
                            JuchuKINGAKU = KINGAKU And
                            JuchuURINE = URINE And
                            JuchuGENKA = GENKA Then

                            isEqual = True

                        End If
                        If isEqual Then
                            _dtView.Rows(i).Item("CHG") = ""
                            Continue For
                        End If
                    Else
                        isExist = False
                    End If

                    ' SAGYOID is the 1-based loop position and is used only as VIEWNO for inserted
                    ' rows. For example, the row at index 4 gets VIEWNO "5".
                    SAGYOID = CStr(i + 1)

                    If isExist Then
                        ' The update keeps INDATE from the view row and stamps UDATE with Now.
                        ' SURYOR receives the normalized JTANKA, ROWNO receives ROWSEQ, and
                        ' PLUSTANKA, YOBI1 and YOBI2 are written empty.
                        SHOP = _dtView.Rows(i).Item("INDATE").ToString

                        SqlstrCommand = "UPDATE"
                        SqlstrCommand &= " MITU_" & _KENMEIID & "-" & _KENMEIEDA & " ("
                        SqlstrCommand &= "TANKA,KINGAKU,VIEWTANKA,VIEWKINGAKU,GENKA,GENKAR,URINE,URINER,SURYO,SURYOR,"
                        SqlstrCommand &= "PLUSTANKA,SHAIN,DELMARK,ROWNO,YOBI1,YOBI2,INDATE,UDATE"
                        SqlstrCommand &= ") VALUES ("
                        SqlstrCommand &= "'" & TANKA & "','" & KINGAKU & "',"
                        SqlstrCommand &= "'" & TANKA & "','" & KINGAKU & "',"
                        SqlstrCommand &= "'" & GENKA & "','" & GENKAR & "','" & URINE & "','" & URINER & "','" & SURYO & "','" & JTANKA & "',"
                        SqlstrCommand &= "'','" & _TANTOCD & "','" & DELMARK & "','" & ROWSEQ & "','',''"
                        SqlstrCommand &= ",'" & SHOP & "','" & Now.ToString & "')"

                        '諸経費・項目は単価が変わらないもの以外見積り単価を更新しない
                        '諸経費・項目は見積り単価が変わる 法定福利など 見積り単価に掛け率を適用してよいもの
                        SqlstrCommand &= " WHERE AUTONO=" & AUTONO

                    Else

                        ' A new row already marked as deleted is never inserted. Clearing CHG only
                        ' drops it from later saves.
                        If _dtView.Rows(i).Item("DELMARK").ToString = "1" Then
                            _dtView.Rows(i).Item("CHG") = ""
                            Continue For
                        End If

                        ' The insert sets VIEWNO from SAGYOID, leaves DELMARK and UDATE blank, and
                        ' stamps INDATE with Now. HOJOMODE is 'M', the mode BindDataMITU shows
                        ' when CheckBox1 is unchecked. NAMAE, KIKAKU and BIKOU have single quotes
                        ' doubled, so O'Neil is sent as O''Neil.
                        SqlstrCommand = "INSERT"
                        SqlstrCommand &= " MITU_" & _KENMEIID & "-" & _KENMEIEDA & " ("
                        SqlstrCommand &= " KID,ROOTNO,BUNRUICD,ZID,NAMAE,KIKAKU,SURYO,TANI,TANKA,KINGAKU,VIEWTANKA,VIEWKINGAKU,VIEWNO,BIKOU"
                        SqlstrCommand &= ",GENKA,GENKAR,URINE,URINER,SSURYO,SURYOR,PLUSTANKA,SHAIN,DELMARK,ROWNO,YOBI1,YOBI2,INDATE,UDATE"
                        SqlstrCommand &= ",HOJOMODE) VALUES ("

                        SqlstrCommand &= "'" & KID & "',"
                        SqlstrCommand &= "'" & ROOTNO & "',"
                        SqlstrCommand &= "'" & BUNRUICD & "',"
                        SqlstrCommand &= "'" & ZID & "',"
                        SqlstrCommand &= "'" & NAMAE.Replace("'", "''") & "',"
                        SqlstrCommand &= "'" & KIKAKU.Replace("'", "''") & "',"
                        SqlstrCommand &= "'" & SURYO & "',"
                        SqlstrCommand &= "'" & TANI & "',"
                        SqlstrCommand &= "'" & TANKA & "',"
                        SqlstrCommand &= "'" & KINGAKU & "',"

                        SqlstrCommand &= "'" & TANKA & "','" & KINGAKU & "',"
                        SqlstrCommand &= "'" & SAGYOID & "',"
                        SqlstrCommand &= "'" & MEMO.Replace("'", "''") & "',"
                        SqlstrCommand &= "'" & GENKA & "','" & GENKAR & "','" & URINE & "','" & URINER & "','" & JSURYO & "','" & JTANKA & "',"
                        SqlstrCommand &= "'','" & _TANTOCD & "','','" & ROWSEQ & "','',''"
                        SqlstrCommand &= ",'" & Now.ToString & "','','M')"


                    End If

                    Dim dtmp As New DataTable
                    dtmp = QueryDTData(SqlstrCommand, ErrMsg)

                    ' A failed write stops the save at this row. On success CHG is cleared, so a
                    ' second save right away skips the row.
                    If ErrMsg <> "OK" Then
                        PTS.ShowMsg(PTSClass.MsgType.FreeError, ErrMsg, Me.Text, "", "")
                        Return
                    Else
                        _dtView.Rows(i).Item("CHG") = ""

                    End If

                    ' List upkeep runs only when the KID has a ROWNO '99999' list and this row was
                    ' just inserted or is marked as deleted. Updating an existing undeleted row
                    ' leaves the list alone.
                    If Not aryFilter Is Nothing AndAlso
                        (isExist = False Or _dtView.Rows(i).Item("DELMARK").ToString = "1") Then

                        ' Runs after the write, so a row inserted moments ago can be the first
                        ' undeleted match on KID, BUNRUICD and ZID. Its AUTONO is the value placed
                        ' into or removed from the list.
                        SqlstrCommand = "SELECT MITU_" & _KENMEIID & "-" & _KENMEIEDA
                        SqlstrCommand &= " WHERE KID='" & KID & "' AND BUNRUICD='" & BUNRUICD & "' AND ZID='" & ZID & "'"
                        SqlstrCommand &= " AND (DELMARK IS NULL OR DELMARK='')"

                        dtmp = QueryDTData(SqlstrCommand, ErrMsg)
                        If ErrMsg <> "OK" Then
                            PTS.ShowMsg(PTSClass.MsgType.FreeError, ErrMsg, Me.Text, "", "")
                            Return

                        Else
                            If dtmp.Rows.Count > 0 Then

                                Dim iAUTONO As String = dtmp.Rows(0).Item("AUTONO").ToString()

                                Dim SetDate As String = ""

                                Dim bHit As Boolean = True
                                ' The list is rebuilt without iAUTONO, which is then appended
                                ' again unless the row is deleted. For example, list "12,15,20"
                                ' with iAUTONO "15" becomes "12,20" and then "12,20,15". With
                                ' DELMARK "1" it stays "12,20".
                                For iA As Integer = 0 To aryFilter.Length - 1

                                    If Not iAUTONO = aryFilter(iA) Then
                                        SetDate &= aryFilter(iA)
                                        If iA < aryFilter.Length - 1 Then
                                            SetDate &= ","

                                        End If

                                    End If

                                Next

                                If _dtView.Rows(i).Item("DELMARK").ToString = "1" Then
                                    '1ならノーチェックなのでなにもしない
                                Else
                                    SetDate &= "," & iAUTONO
                                End If

                                ' Writes the rebuilt list into NAMAE of the KID's undeleted ROWNO
                                ' '99999' row.
                                SqlstrCommand = "UPDATE"
                                SqlstrCommand &= " MITU_" & _KENMEIID & "-" & _KENMEIEDA
                                SqlstrCommand &= " (NAMAE) VALUES ("
                                SqlstrCommand &= "'" & SetDate & "'"
                                SqlstrCommand &= ")"

                                SqlstrCommand &= " WHERE KID='" & KID & "' AND ROWNO='99999' AND (DELMARK IS NULL OR DELMARK='')"

                                dtmp = QueryDTData(SqlstrCommand, ErrMsg)

                            End If
                        End If


                    End If

                Catch ex As Exception
                    ' Any exception while handling a row shows the full exception text, logs it
                    ' and stops the save. Rows already written stay written and unflagged.
                    PTS.ShowMsg(PTSClass.MsgType.FreeError, "登録時にエラーが発生しました！" & vbCrLf & ex.ToString, Me.Text, "", "")

                    PTS.SaveLog(ex.ToString)
                    Return
                End Try
            End If

        Next i

        '諸経費・管理費等のマスタから存在したものすべて追加する
        Dim NEWKID, DTMPMODE As String
        ' NEWKID joins the IIDs of every construction item not marked as deleted, in table order,
        ' for example "1010,1020,9900".
        NEWKID = ""
        DTMPMODE = ""

        For j = 0 To _dtKOUJIKOUMOKU.Rows.Count - 1

            Dim JuchuFlg As Boolean = False

            Dim IID As String = _dtKOUJIKOUMOKU.Rows(j).Item("IID").ToString
            Dim KDELMARK As String = _dtKOUJIKOUMOKU.Rows(j).Item("DELMARK").ToString
            Dim KAUTONO As String = _dtKOUJIKOUMOKU.Rows(j).Item("AUTONO").ToString

            If KDELMARK <> "1" Then

                If NEWKID <> "" Then
                    NEWKID &= "," & IID
                Else
                    NEWKID = IID
                End If

            End If

            ' JuchuFlg stays False only for AUTONO values longer than three characters that start
            ' with "100". That is the form btnBUNRUIADD_Click gives rows it creates, such as
            ' "10006". Only those rows, and only when not deleted, reach SetMainData.
            If KAUTONO.Length > 3 AndAlso KAUTONO.Substring(0, 3) = "100" Then
            Else
                JuchuFlg = True
            End If

            ' Each item is mapped into a MainData with KID and HOJOMODE both "KK". TANKA takes
            ' HOJOKINGAKU, which btnBUNRUIADD_Click sets to the chosen rate, and TMPNO takes MODE.
            Dim _d As New MainData(AddMode.KOUJI, _KENMEIID, _KENMEIEDA)
            With _d
                .NAMAE = _dtKOUJIKOUMOKU.Rows(j).Item("NAMAE").ToString
                .ZID = _dtKOUJIKOUMOKU.Rows(j).Item("IID").ToString
                .KINGAKU = _dtKOUJIKOUMOKU.Rows(j).Item("KINGAKU").ToString
                .TANKA = _dtKOUJIKOUMOKU.Rows(j).Item("HOJOKINGAKU").ToString
                .ROOTNO = _dtKOUJIKOUMOKU.Rows(j).Item("OYAID").ToString
                .TMPNO = _dtKOUJIKOUMOKU.Rows(j).Item("MODE").ToString
                .SHAIN = _dtKOUJIKOUMOKU.Rows(j).Item("SHAIN").ToString
                .HOJOMODE = "KK"
                .KID = "KK"
            End With

            If JuchuFlg Then

            Else

                If KDELMARK = "1" Then
                Else
                    SetMainData(_d, "")
                End If

            End If

        Next

        ' Looks for an undeleted KK row with ZID '999' and positive AUTONO. Its AUTONO is passed
        ' to SetMainData as MODE, or an empty MODE when none is found, together with the NEWKID
        ' list in NAMAE.
        If NEWKID <> "" Then

            Dim dt As New DataTable

            Dim MODE As String
            MODE = ""

            SqlstrCommand = "SELECT MITU_" & _KENMEIID & "-" & _KENMEIEDA
            SqlstrCommand &= " WHERE AUTONO>0 AND (DELMARK IS NULL OR DELMARK='')"
            SqlstrCommand &= " AND KID='KK' AND ZID='999'"

            dt = QueryDTData(SqlstrCommand, ErrMsg)

            If dt.Rows.Count > 0 Then
                MODE = dt.Rows(0).Item("AUTONO").ToString

            End If

            Dim _d As New MainData(AddMode.KOUJI, _KENMEIID, _KENMEIEDA)
            With _d
                .NAMAE = NEWKID
                .ZID = "999"
            End With


            SetMainData(_d, MODE)

        End If

        '**掛率もろもろ再計算してやり直し
        _dtView =
                retViewDT(_dtView, _dtKOUJIKOUMOKU, HOJOMODE.MOTONE, True, MARUMEKETA.S3, MARUMEKETA.S3, Nothing)


        ' Same rebind order as InitOriginal: the combo is refilled before the grid so each KID can
        ' pick up its name.
        Dim drMain() As DataRow
        drMain = _dtView.Select("", "KID,VIEWNO")

        Call BindKoujiKoumoku()
        Call BindDataMITU(drMain, True)


    End Sub

    ''' <summary>
    ''' Builds a fresh grid table from the given rows, binds it, then builds the dgBUNRUI summary
    ''' and fills the classification combos. The totals labels count every passed row except those
    ''' with ROOTNO "800", whatever the CheckBox1 state. The summary counts only the rows actually
    ''' shown. isKouji must be True for the combos to be filled.
    ''' </summary>
    Private Sub BindDataMITU(ByVal drMain() As DataRow, ByVal isKouji As Boolean)

        Dim ColLen As Integer = 0
        ' Room for 100 specs. ReDim Preserve later trims the array to the 20 grid columns and 5
        ' summary columns actually filled.
        Dim ColumData(99) As ColData

        '#1.工事詳細項目

        ColumData(ColLen).setProperty("ZID", "ﾏｽﾀID", 50, ColData.TYPES.str, True, False, False)
        ColLen += 1
        ColumData(ColLen).setProperty("NAMAE", "名称", 220, ColData.TYPES.str, True, True, True)
        ColLen += 1
        ColumData(ColLen).setProperty("KIKAKU", "規格", 190, ColData.TYPES.str, True, True, True)
        ColLen += 1
        ColumData(ColLen).setProperty("SURYO", "数量", 60, ColData.TYPES.strRight, True, True, False)
        ColLen += 1
        ColumData(ColLen).setProperty("SURYOR", "数量割増", 40, ColData.TYPES.strRight, False, True, False)
        ColLen += 1
        ColumData(ColLen).setProperty("SSURYO", "見積数量", 60, ColData.TYPES.strRight, True, True, False)
        ColLen += 1
        ColumData(ColLen).setProperty("TANI", "単位", 40, ColData.TYPES.str, True, True, False)
        ColLen += 1
        ColumData(ColLen).setProperty("TANKA", "見積り単価", 60, ColData.TYPES.strRight, True, True, False)
        ColLen += 1
        ColumData(ColLen).setProperty("KINGAKU", "金額", 60, ColData.TYPES.strRight, True, True, False)
        ColLen += 1
        ColumData(ColLen).setProperty("URINER", "売値率", 60, ColData.TYPES.strRight, False, True, False)
        ColLen += 1
        ColumData(ColLen).setProperty("URINE", "売値単価", 60, ColData.TYPES.strRight, True, True, False)
        ColLen += 1
        ColumData(ColLen).setProperty("URINEKINGAKU", "売値金額", 60, ColData.TYPES.strRight, True, True, False)
        ColLen += 1
        ColumData(ColLen).setProperty("GENKAR", "原価率", 60, ColData.TYPES.strRight, False, True, False)
        ColLen += 1
        ColumData(ColLen).setProperty("GENKA", "原価単価", 60, ColData.TYPES.strRight, True, True, False)
        ColLen += 1
        ColumData(ColLen).setProperty("GENKAKINGAKU", "原価金額", 60, ColData.TYPES.strRight, True, True, False)
        ColLen += 1
        ColumData(ColLen).setProperty("KID", "工事項目名称", 120, ColData.TYPES.str, True, True, True)
        ColLen += 1
        ColumData(ColLen).setProperty("ROOTNO", "親ｺｰﾄﾞ", 0, ColData.TYPES.str, True, False, False)
        ColLen += 1
        ColumData(ColLen).setProperty("BUNRUICD", "分類ｺｰﾄﾞ", 0, ColData.TYPES.str, True, False, False)
        ColLen += 1
        ColumData(ColLen).setProperty("AUTONO", "ｼｽﾃﾑID", 0, ColData.TYPES.str, True, False, False)
        ColLen += 1
        ColumData(ColLen).setProperty("CHG", "CHG", 60, ColData.TYPES.str, True, False, False)
        ColLen += 1


        ' Summary spec for dgBUNRUI. dtT holds the per-parent sums. dt1 shares the columns but
        ' only records which BUNRUICD values have already been handled.
        Dim ColLen1 As Integer = 0
        Dim ColumData1(99) As ColData

        ColumData1(ColLen1).setProperty("BUNRUICD", "分類ｺｰﾄﾞ", 60, ColData.TYPES.str, False, True, False)
        ColLen1 += 1

        ColumData1(ColLen1).setProperty("NAMAE", "名称", 120, ColData.TYPES.str, False, True, False)
        ColLen1 += 1

        ColumData1(ColLen1).setProperty("KINGAKU", "見積り登録合計", 100, ColData.TYPES.strRight, False, True, False)
        ColLen1 += 1
        ColumData1(ColLen1).setProperty("URINEKINGAKU", "売り値合計", 100, ColData.TYPES.strRight, False, True, False)
        ColLen1 += 1
        ColumData1(ColLen1).setProperty("GENKAKINGAKU", "原価合計", 100, ColData.TYPES.strRight, False, True, False)
        ColLen1 += 1


        Dim ColText(), ColName() As String
        Dim ColText1(), ColName1() As String


        Dim dr As DataRow

        Dim dt As DataTable

        Dim dt1 As DataTable

        Dim KID, BUNRUICD As String
        Dim ROOTNO As String

        Dim S_SURYO As Decimal = 0S
        Dim S_KINGAKU As Decimal
        Dim S_GENKAKINGAKU As Decimal
        Dim S_URINEKINGAKU As Decimal

        Dim dtT As DataTable

        Dim colIDX As Integer
        Try

            dt = New DataTable()
            dtT = New DataTable
            dt1 = New DataTable()

            ReDim Preserve ColumData(ColLen - 1)
            ReDim Preserve ColumData1(ColLen1 - 1)


            'REDIMがあるので
            ReDim ColText(ColumData.Length - 1)
            ReDim ColName(ColumData.Length - 1)
            ReDim ColText1(ColumData1.Length - 1)
            ReDim ColName1(ColumData1.Length - 1)

            colIDX = 0
            ' Columns are added by name only, so they are String columns. Every computed value is
            ' stored as text and parsed again with IsNumeric and CDec later.
            For i = 0 To ColumData.Length - 1

                dt.Columns.Add(ColumData(i).COLNAME)
                ColText(colIDX) = ColumData(i).GetColText
                ColName(colIDX) = ColumData(i).COLNAME

                colIDX += 1

            Next

            colIDX = 0
            For i = 0 To ColumData1.Length - 1

                dt1.Columns.Add(ColumData1(i).COLNAME)
                dtT.Columns.Add(ColumData1(i).COLNAME)
                ColText1(colIDX) = ColumData1(i).GetColText
                ColName1(colIDX) = ColumData1(i).COLNAME

                colIDX += 1
            Next

            For i = 0 To drMain.Length - 1

                dr = dt.NewRow

                KID = drMain(i).Item("KID").ToString
                BUNRUICD = drMain(i).Item("BUNRUICD").ToString

                ROOTNO = drMain(i).Item("ROOTNO").ToString
                Dim isGokei As Boolean = False

                ' isGokei is True when both BUNRUICD and ROOTNO start with "90" or "99", for
                ' example BUNRUICD "9010" with ROOTNO "9900". Such rows keep TANKA as both URINE
                ' and GENKA. A code shorter than two characters makes Substring throw, and the
                ' Catch ends the bind.
                If (BUNRUICD.Substring(0, 2) = "90" Or BUNRUICD.Substring(0, 2) = "99") And
                    (ROOTNO.Substring(0, 2) = "90" Or ROOTNO.Substring(0, 2) = "99") Then
                    isGokei = True
                End If

                ' The combo name is appended to KID, so KID "1010" with the item "1010:name"
                ' becomes "1010:name". This is why the grid's KID must be split on ':' before it
                ' is used in a filter.
                For ib = 0 To cmbKOJIKOUMOKU.Items.Count - 1
                    If KID = cmbKOJIKOUMOKU.Items.Item(ib).ToString.Split(":").GetValue(0).ToString Then
                        KID &= ":" & cmbKOJIKOUMOKU.Items.Item(ib).ToString.Split(":").GetValue(1).ToString
                        Exit For

                    End If
                Next


                dr("CHG") = drMain(i).Item("CHG").ToString()

                dr("KID") = KID
                dr("ZID") = drMain(i).Item("ZID").ToString
                dr("NAMAE") = drMain(i).Item("NAMAE").ToString
                dr("KIKAKU") = drMain(i).Item("KIKAKU").ToString
                dr("SURYO") = drMain(i).Item("SURYO").ToString
                dr("TANI") = drMain(i).Item("TANI").ToString

                ' The grid's TANKA comes from VIEWTANKA. KINGAKU is recalculated from SURYO and
                ' that price with S3/HALF rounding when both are numeric; otherwise the stored
                ' KINGAKU is copied.
                dr("TANKA") = drMain(i).Item("VIEWTANKA").ToString

                If IsNumeric(dr("TANKA")) And IsNumeric(dr("SURYO")) Then
                    dr("KINGAKU") = PTS.CKanmaDEC(dr("SURYO"), dr("TANKA"), MARUMEKETA.S3, MARUME.HALF)

                Else
                    dr("KINGAKU") = drMain(i).Item("KINGAKU").ToString
                End If

                dr("BUNRUICD") = drMain(i).Item("BUNRUICD").ToString
                dr("ROOTNO") = drMain(i).Item("ROOTNO").ToString
                dr("AUTONO") = drMain(i).Item("AUTONO").ToString

                dr("URINER") = drMain(i).Item("URINER").ToString
                dr("GENKAR") = drMain(i).Item("GENKAR").ToString
                dr("SURYOR") = drMain(i).Item("SURYOR").ToString

                Dim currentSURYO As String = "0.0"

                ' SSURYO is SURYO × SURYOR, for example 3 × 1.1 = 3.3. If either value is not
                ' numeric, SSURYO takes the SURYO text as it is.
                If IsNumeric(dr("SURYO").ToString) And IsNumeric(dr("SURYOR").ToString) Then
                    currentSURYO = CDec(dr("SURYO").ToString) * CDec(dr("SURYOR").ToString)
                Else
                    currentSURYO = dr("SURYO").ToString

                End If
                dr("SSURYO") = currentSURYO


                Dim currentTANKA As String = dr("TANKA").ToString
                Dim sumTANKA As String = dr("TANKA").ToString
                Dim currentKINGAKU As String = dr("KINGAKU").ToString
                Dim sumKINGAKU As String = dr("KINGAKU").ToString

                Dim currentGENKA As String = "0"

                ' URINE is derived from TANKA and URINER through PTS.CKanmaDEC. A total row, or a
                ' missing rate, keeps TANKA unchanged.
                If IsNumeric(dr("URINER").ToString) And IsNumeric(dr("TANKA").ToString) And Not isGokei Then
                    currentTANKA = PTS.CKanmaDEC(dr("TANKA").ToString, dr("URINER").ToString, MARUMEKETA.S3, MARUME.HALF)
                End If
                dr("URINE") = currentTANKA


                ' URINEKINGAKU uses the adjusted SSURYO quantity. GENKAKINGAKU below uses plain
                ' SURYO.
                If IsNumeric(currentTANKA) And IsNumeric(currentSURYO) Then
                    currentKINGAKU = PTS.CKanmaDEC(currentTANKA, currentSURYO, MARUMEKETA.S3, MARUME.HALF)

                End If
                dr("URINEKINGAKU") = currentKINGAKU

                ' GENKA is derived from TANKA and GENKAR in the same way as URINE, with the same
                ' exceptions for total rows and non-numeric rates.
                If IsNumeric(dr("GENKAR").ToString) And IsNumeric(dr("TANKA").ToString) And Not isGokei Then
                    sumTANKA = PTS.CKanmaDEC(dr("TANKA").ToString, dr("GENKAR").ToString, MARUMEKETA.S3, MARUME.HALF)

                End If

                dr("GENKA") = sumTANKA


                If IsNumeric(sumTANKA) And IsNumeric(dr("SURYO").ToString) Then
                    sumKINGAKU = PTS.CKanmaDEC(sumTANKA, dr("SURYO").ToString, MARUMEKETA.S3, MARUME.HALF)
                End If
                dr("GENKAKINGAKU") = sumKINGAKU

                ' When checked, every row is shown. When unchecked, only rows whose HOJOMODE is
                ' "M" are shown. The totals below are still summed for hidden rows.
                If CheckBox1.Checked Then
                    dt.Rows.Add(dr)
                Else

                    If Not drMain(i).Item("HOJOMODE").ToString() = "M" Then
                    Else
                        dt.Rows.Add(dr)
                    End If

                End If

                '諸経費・項目は工事項目レベルでは掛け率の適用はない
                ' JUCHUは見積り合計には入れない
                If dr("ROOTNO").ToString = "800" Then
                    Continue For
                End If
                ' Sums are taken from the text values without rounding, and only numeric values
                ' are added.
                If IsNumeric(dr("KINGAKU").ToString) Then
                    S_KINGAKU += CDec(dr("KINGAKU").ToString)

                End If
                If IsNumeric(sumKINGAKU) Then
                    S_GENKAKINGAKU += CDec(sumKINGAKU)

                End If
                If IsNumeric(currentKINGAKU) Then
                    S_URINEKINGAKU += CDec(currentKINGAKU)
                End If
                If IsNumeric(currentGENKA) Then
                    S_SURYO += CDec(currentGENKA)
                End If

            Next i
            ' Formatted with separators and two decimals, so 1234567.5 shows as "1,234,567.50".
            lblMTOTAL.Text = S_KINGAKU.ToString("#,##0.00")
            lblUTOTAL.Text = S_URINEKINGAKU.ToString("#,##0.00")
            lblGTOTAL.Text = S_GENKAKINGAKU.ToString("#,##0.00")

            ' The summary loop below reads dt, which holds only the shown rows. So dgBUNRUI
            ' follows the checkbox and filters, while the labels above do not.
            Call PTS.GridBind(dt, DataGridView1, ColText, False, False, ColName, False, True, True)

            Dim oyaCD As String = ""
            Dim oyaNM As String = ""

            Dim drtmp As DataRow
            Dim drs() As DataRow

            For i = 0 To dt.Rows.Count - 1

                Dim S_KINGAKUTOUROKU As String = dt.Rows(i).Item("KINGAKU").ToString
                Dim S_KINGAKUURINE As String = dt.Rows(i).Item("URINEKINGAKU").ToString
                Dim S_KINGAKUGEN As String = dt.Rows(i).Item("GENKAKINGAKU").ToString

                Dim r_kingaku As Decimal = 0S
                Dim r_urine As Decimal = 0S
                Dim r_gen As Decimal = 0S

                ' Rows are grouped by ROOTNO. Rows with ROOTNO "800" are skipped here as they are
                ' in the totals.
                oyaCD = dt.Rows(i).Item("ROOTNO").ToString
                If oyaCD = "800" Then
                    Continue For
                End If
                Dim targetC As String = "ROOTNO"

                ' The group name comes from OYANAME in pubModule._dtBUNRUI for this ROOTNO. If
                ' there is none, the fixed names for total codes are used, and for any other code
                ' the code itself.
                drs = pubModule._dtBUNRUI.Select(targetC & "='" & oyaCD & "'")
                If drs.Length > 0 Then
                    oyaNM = drs(0).Item("OYANAME").ToString()
                Else

                    Select Case oyaCD                '合計行
                        Case "8000" : oyaNM = "労務費"
                        Case "9000" : oyaNM = "消耗品雑材料"
                        Case "9010" : oyaNM = "交通運搬費"
                        Case "9020" : oyaNM = "現場雑費"
                        Case "9030" : oyaNM = "一般管理費"
                        Case "9900" : oyaNM = "共通仮設費"
                        Case "9910" : oyaNM = "現場経費"
                        Case "9920" : oyaNM = "一般管理費(全体)"
                        Case "9930" : oyaNM = "諸経費"
                        Case Else : oyaNM = oyaCD
                    End Select

                End If
                ' Running sums: the group's current values are read back from dtT, this row's
                ' amount is added, and the result is rounded again with S1.
                drs = dtT.Select("BUNRUICD='" & oyaCD & "'")
                If drs.Length > 0 Then

                    drtmp = drs(0)
                    r_kingaku = CDec(drs(0).Item("KINGAKU").ToString)
                    r_gen = CDec(drs(0).Item("GENKAKINGAKU").ToString)
                    r_urine = CDec(drs(0).Item("URINEKINGAKU").ToString)

                Else
                    drtmp = dtT.NewRow
                End If
                drtmp.Item("BUNRUICD") = oyaCD
                drtmp.Item("NAMAE") = oyaNM

                If IsNumeric(S_KINGAKUTOUROKU) Then
                    drtmp.Item("KINGAKU") = PTS.CKanmaDEC(CStr(r_kingaku + CDec(S_KINGAKUTOUROKU)), "", MARUMEKETA.S1, MARUME.HALF)
                Else
                    drtmp.Item("KINGAKU") = PTS.CKanmaDEC(CStr(r_kingaku), "", MARUMEKETA.S1, MARUME.HALF)
                End If

                If IsNumeric(S_KINGAKUURINE) Then
                    drtmp.Item("URINEKINGAKU") = PTS.CKanmaDEC(CStr(r_urine + CDec(S_KINGAKUURINE)), "", MARUMEKETA.S1, MARUME.HALF)
                Else
                    drtmp.Item("URINEKINGAKU") = PTS.CKanmaDEC(CStr(r_urine), "", MARUMEKETA.S1, MARUME.HALF)
                End If

                If IsNumeric(S_KINGAKUGEN) Then
                    drtmp.Item("GENKAKINGAKU") = PTS.CKanmaDEC(CStr(r_gen + CDec(S_KINGAKUGEN)), "", MARUMEKETA.S1, MARUME.HALF)
                Else
                    drtmp.Item("GENKAKINGAKU") = PTS.CKanmaDEC(CStr(r_gen), "", MARUMEKETA.S1, MARUME.HALF)
                End If

                ' A new group is added to dtT once. For isKouji rows with a ZID it also goes into
                ' cmbBUNRUI as "code:name", after a single "-" entry. The isHit scan stops
                ' duplicates when BunruiFilterON rebinds without clearing the combo.
                If drs.Length > 0 Then
                Else
                    dtT.Rows.Add(drtmp)

                    If isKouji And dt.Rows(i).Item("ZID").ToString <> "" Then

                        If cmbBUNRUI.Items.Count = 0 Then cmbBUNRUI.Items.Add("-:絞り込み解除")

                        Dim isHit As Boolean = False
                        For iTmp = 0 To cmbBUNRUI.Items.Count - 1
                            If cmbBUNRUI.Items.Item(iTmp).ToString = oyaCD & ":" & oyaNM Then
                                isHit = True
                                Exit For
                            End If

                        Next

                        If Not isHit Then

                            '大分類コンボに追加してないときは追加する。
                            cmbBUNRUI.Items.Add(oyaCD & ":" & oyaNM)

                        End If

                    End If
                End If

                ' The second level groups by BUNRUICD and takes its name from _dtBUNRUI's NAMAE.
                ' dt1 records codes already handled in this bind, so each code reaches cmbSBUNRUI
                ' at most once.
                If isKouji Then

                    oyaCD = dt.Rows(i).Item("BUNRUICD").ToString
                    targetC = "BUNRUICD"

                    drs = pubModule._dtBUNRUI.Select(targetC & "='" & oyaCD & "'")
                    If drs.Length > 0 Then
                        oyaNM = drs(0).Item("NAMAE").ToString()
                    Else

                        Select Case oyaCD                '合計行
                            Case "8000" : oyaNM = "労務費"
                            Case "9000" : oyaNM = "消耗品雑材料"
                            Case "9010" : oyaNM = "交通運搬費"
                            Case "9020" : oyaNM = "現場雑費"
                            Case "9030" : oyaNM = "一般管理費"
                            Case "9900" : oyaNM = "共通仮設費"
                            Case "9910" : oyaNM = "現場経費"
                            Case "9920" : oyaNM = "一般管理費(全体)"
                            Case "9930" : oyaNM = "諸経費"
                            Case Else : oyaNM = oyaCD
                        End Select

                    End If
                    drs = dt1.Select("BUNRUICD='" & oyaCD & "'")
                    If drs.Length > 0 Then
                        'もうやってあるからなにもしない
                    Else

                        If dt.Rows(i).Item("ZID").ToString <> "" Then

                            If cmbSBUNRUI.Items.Count = 0 Then cmbSBUNRUI.Items.Add("-:絞り込み解除")

                            Dim isHit As Boolean = False
                            For iTmp = 0 To cmbSBUNRUI.Items.Count - 1
                                If cmbSBUNRUI.Items.Item(iTmp).ToString = oyaCD & ":" & oyaNM Then
                                    isHit = True
                                    Exit For
                                End If

                            Next

                            If Not isHit Then

                                '小分類コンボに追加してないときは追加する。
                                cmbSBUNRUI.Items.Add(oyaCD & ":" & oyaNM)

                            End If

                        End If


                        drtmp = dt1.NewRow

                        drtmp.Item("BUNRUICD") = oyaCD

                        dt1.Rows.Add(drtmp)
                    End If
                End If

            Next

            ' Binds the per-parent sums to dgBUNRUI without the options the main grid binding
            ' enables.
            Call PTS.GridBind(dtT, dgBUNRUI, ColText1, False, False, ColName1, False, False, True)

        Catch ex As Exception
            ' Any failure shows the message and logs it. The grid may already have been rebound
            ' before the failure.
            PTS.ShowMsg(PTSClass.MsgType.FreeError, ex.Message, "見積りデータ取得エラー", "", "")
            PTS.SaveLog(ex.ToString)
            Return
        End Try

    End Sub


    ''' <summary>
    ''' Lets the user pick a case in frmSelectKenmei. It loads that case's construction items with
    ''' MODE 'S' in IID order, fills the combo, then runs InitOriginal.
    ''' </summary>
    Private Sub btnKenmei_Click(sender As System.Object, e As System.EventArgs) Handles btnKenmei.Click
        Dim f As New frmSelectKenmei

        Dim SqlstrCommand, ErrMsg As String


        If f.ShowDialog() = Windows.Forms.DialogResult.OK Then

            Me.txtKenmeiID.Text = f.KENMEIID
            Me.txtKENMEIEDA.Text = f.KENMEIEDA
            Me.txtKENMEI.Text = f.KENMEINAME
            _KENMEIID = f.KENMEIID
            _KENMEIEDA = f.KENMEIEDA

            SqlstrCommand = "" : ErrMsg = ""
            ' The returned table replaces _dtKOUJIKOUMOKU only until InitOriginal rebuilds it with
            ' BindKK.
            SqlstrCommand = "SELECT KOUJIK WHERE KENMEIID='" & _KENMEIID & "' AND EDA='" & _KENMEIEDA & "' AND MODE='S' ORDER BY IID"
            _dtKOUJIKOUMOKU = QueryDTData(SqlstrCommand, ErrMsg)

            Dim dr() As DataRow


            cmbKOJIKOUMOKU.Items.Clear()

            ' A child item is listed as "IID:parent ／ name" only when its parent is in the table;
            ' a top-level item is listed as "IID:name". There is no "-" entry in this list, so
            ' index 0 filters on the first item.
            For i = 0 To _dtKOUJIKOUMOKU.Rows.Count - 1

                If _dtKOUJIKOUMOKU.Rows(i).Item("OYAID").ToString <> "" Then
                    dr = _dtKOUJIKOUMOKU.Select("IID='" & _dtKOUJIKOUMOKU.Rows(i).Item("OYAID").ToString & "'")

                    If dr.Length > 0 Then
                        cmbKOJIKOUMOKU.Items.Add(_dtKOUJIKOUMOKU.Rows(i).Item("IID").ToString & ":" &
                            dr(0).Item("NAMAE").ToString() & " ／ " & _dtKOUJIKOUMOKU.Rows(i).Item("NAMAE").ToString)

                    End If


                Else
                    cmbKOJIKOUMOKU.Items.Add(_dtKOUJIKOUMOKU.Rows(i).Item("IID").ToString & ":" & _dtKOUJIKOUMOKU.Rows(i).Item("NAMAE").ToString)

                End If

            Next
            ' Setting SelectedIndex raises SelectedIndexChanged, so KoujiFilterON runs at once
            ' against the view that is still loaded.
            If cmbKOJIKOUMOKU.Items.Count > 0 Then cmbKOJIKOUMOKU.SelectedIndex = 0

            ' InitOriginal reads pubModule's _Sagyo fields. It overwrites _KENMEIID, _KENMEIEDA
            ' and the text boxes just set from the dialog with those values.
            Call InitOriginal()
        End If

    End Sub
    ''' <summary>
    ''' Rebinds the grid for the construction item chosen in cmbKOJIKOUMOKU, or all rows for "-". It
    ''' first empties both classification combos so BindDataMITU refills them from the rows now
    ''' shown.
    ''' </summary>
    Private Sub KoujiFilterON()

        Dim KOJIKOUMOKU As String = ""

        If cmbKOJIKOUMOKU.Items.Count > 0 Then
            If cmbKOJIKOUMOKU.SelectedIndex < 0 Then
                PTS.ShowMsg(PTSClass.MsgType.FreeError, "工事項目を選択してください。", "データ取得エラー", "", "")
                Exit Sub
            End If
            ' Only the part before ':' is used. The "-" entry added by BindKoujiKoumoku selects
            ' all rows.
            KOJIKOUMOKU = cmbKOJIKOUMOKU.SelectedItem.ToString.Split(":").GetValue(0)

        End If


        cmbBUNRUI.Items.Clear()
        cmbSBUNRUI.Items.Clear()

        Dim SqlstrCommand As String = ""
        Dim ErrMsg As String = ""

        ' An empty combo leaves KOJIKOUMOKU as "", which is not "-", so the filtered path runs
        ' with KID=''.
        If KOJIKOUMOKU <> "-" Then

            If _dtView.Rows.Count > 0 Then

                Dim drMain() As DataRow
                drMain = _dtView.Select("KID='" & KOJIKOUMOKU & "'", "KID,VIEWNO")

                Call BindDataMITU(drMain, True)
            End If
        Else
            Dim drMain() As DataRow
            drMain = _dtView.Select("", "KID,VIEWNO")

            Call BindDataMITU(drMain, True)

        End If

    End Sub
    ''' <summary>
    ''' isBig picks the ROOTNO filter from cmbBUNRUI; otherwise the BUNRUICD filter from cmbSBUNRUI
    ''' is used. For example, the item "2000:name" gives "ROOTNO='2000'". A "-" choice or an empty
    ''' combo falls back to KoujiFilterON, which applies the construction item filter again and
    ''' rebuilds both combos.
    ''' </summary>
    Private Sub BunruiFilterON(ByVal isBig As Boolean)

        Dim SBUNRUI As String = "-"
        Dim BUNRUI As String = "-"

        Dim FilterString As String = ""

        If isBig Then

            If cmbBUNRUI.Items.Count > 0 Then
                If cmbBUNRUI.SelectedIndex < 0 Then
                    PTS.ShowMsg(PTSClass.MsgType.FreeError, "大分類項目を選択してください。", "データ取得エラー", "", "")
                    Exit Sub
                End If
                BUNRUI = cmbBUNRUI.SelectedItem.ToString.Split(":").GetValue(0)
            End If
            If BUNRUI = "-" Then
                FilterString = "-"
            Else
                FilterString = "ROOTNO='" & BUNRUI & "'"
            End If

        Else
            If cmbSBUNRUI.Items.Count > 0 Then
                If cmbSBUNRUI.SelectedIndex < 0 Then
                    PTS.ShowMsg(PTSClass.MsgType.FreeError, "小分類項目を選択してください。", "データ取得エラー", "", "")
                    Exit Sub
                End If
                SBUNRUI = cmbSBUNRUI.SelectedItem.ToString.Split(":").GetValue(0)
            End If
            If SBUNRUI = "-" Then
                FilterString = "-"
            Else
                FilterString = "BUNRUICD='" & SBUNRUI & "'"
            End If

        End If

        If FilterString <> "-" Then

            Dim drMain() As DataRow
            drMain = _dtView.Select(FilterString, "KID,VIEWNO")

            ' This filter ignores the construction item choice. The combos are not cleared first,
            ' so BindDataMITU's duplicate check keeps their entries unique.
            Call BindDataMITU(drMain, True)

        Else

            Call KoujiFilterON()

        End If

    End Sub

    ''' <summary>
    ''' Opens frmADD_Keihi with the view, the selling total and a period in months. It then applies
    ''' each returned row to _dtView and, for "99" codes, to _dtKOUJIKOUMOKU, flags the changed rows
    ''' with CHG "1" for CallExec, and rebuilds and rebinds the view. Codes starting with anything
    ''' other than "90" or "99" are ignored.
    ''' </summary>
    Private Sub btnBUNRUIADD_Click(sender As System.Object, e As System.EventArgs) Handles btnBUNRUIADD.Click

        '雑費等を追加する

        Dim dtMIT As DataTable
        Dim f As frmADD_Keihi


        Dim i As Integer = 0


        f = New frmADD_Keihi
        f.dtMain = _dtView
        ' KOUJIHI is parsed from lblUTOTAL, the selling total that BindDataMITU wrote last.
        f.KOUJIHI = CDec(lblUTOTAL.Text)

        Dim dtLast As New DataTable

        Dim SqlstrCommand As String = ""
        Dim ErrMsg As String = ""

        ' KIKAN stays at 3 months when no KENMEIM row exists for the case.
        Dim KIKAN As Integer = 3

        SqlstrCommand = "SELECT KENMEIM WHERE IID='" & _KENMEIID & "' AND EDA='" & _KENMEIEDA & "'"

        dtLast = QueryDTData(SqlstrCommand, ErrMsg)

        If dtLast.Rows.Count > 0 Then

            Dim sdate As String
            Dim edate As String
            Dim s_date As Date
            Dim e_date As Date

            sdate = dtLast.Rows(0).Item("KOUKIS").ToString
            edate = dtLast.Rows(0).Item("KOUKIE").ToString

            ' A date is used only if it starts with "20", is longer than five characters, and
            ' parses once 年, 月 and 日 are replaced by "/". Noon is appended to the time.
            If sdate <> "" AndAlso sdate.Length > 5 AndAlso sdate.Substring(0, 2) = "20" AndAlso IsDate(sdate.Replace("年", "/").Replace("月", "/").Replace("日", "/")) Then
                s_date = CDate(sdate.Replace("年", "/").Replace("月", "/").Replace("日", "/") & " 12:00:00")

            End If
            If edate <> "" AndAlso edate.Length > 5 AndAlso edate.Substring(0, 2) = "20" AndAlso IsDate(edate.Replace("年", "/").Replace("月", "/").Replace("日", "/")) Then
                e_date = CDate(edate.Replace("年", "/").Replace("月", "/").Replace("日", "/") & " 12:00:00")

            End If

            Dim dblDiff As TimeSpan
            dblDiff = e_date.Subtract(s_date)
            ' KIKAN is the number of days divided by 30, rounded by CInt (banker's rounding). 95
            ' days gives 3.17, so 3; 75 days gives 2.5, so 2. If neither date parses, both keep
            ' Date's default value, the difference is 0, and KIKAN is raised to 1.
            KIKAN = CInt(dblDiff.TotalDays / 30)

            If KIKAN <= 0 Then
                KIKAN = 1
            End If
        End If

        f.KOUKI = CDec(KIKAN)

        f.ShowDialog()

        dtMIT = New DataTable
        ' retDT is read after the modal dialog closes and before it is disposed.
        dtMIT = f.retDT
        f.Dispose()

        ' New local rows get negative AUTONO values counting up from -9000: the first is -9000,
        ' the next -8999. btnCHECK_Click finds negative rows by KID, BUNRUICD and ZID instead.
        Dim MAXXNO As Integer = -9000

        For i = 0 To dtMIT.Rows.Count - 1

            Dim BUNRUI As String = dtMIT.Rows(i).Item("BUNRUICD").ToString
            Dim CHK As String = dtMIT.Rows(i).Item("CHK").ToString
            Dim NAMAE As String = dtMIT.Rows(i).Item("NAMAE").ToString
            ' RITSU must be numeric, or CDec throws.
            Dim emRITSU As Decimal = CDec(dtMIT.Rows(i).Item("RITSU").ToString())

            Dim DELMARK As String = ""
            ' A ticked row is kept; an unticked one gets DELMARK "1", so CallExec updates it as
            ' deleted or skips inserting it.
            If CHK = "1" Then
                DELMARK = ""
            Else
                DELMARK = "1"
            End If

            ' For "90" codes, existing view rows with that BUNRUICD are reset: TANKA and KINGAKU
            ' become "0", both rates take the chosen value, and DELMARK and CHG are set.
            If BUNRUI.Substring(0, 2) = "90" Then

                '掛率管理項目
                Dim TARGET As String = "BUNRUICD='" & BUNRUI & "'"
                Dim drMain() As DataRow

                drMain = _dtView.Select(TARGET)

                If drMain.Length > 0 Then

                    For TKI = 0 To drMain.Length - 1
                        drMain(TKI).Item("SHAIN") = _TANTOCD
                        drMain(TKI).Item("TANKA") = "0"
                        drMain(TKI).Item("KINGAKU") = "0"
                        drMain(TKI).Item("URINER") = emRITSU
                        drMain(TKI).Item("GENKAR") = emRITSU
                        drMain(TKI).Item("DELMARK") = DELMARK
                        drMain(TKI).Item("CHG") = "1"

                    Next

                Else

                    '工事項目にないものは追加

                    For J = 0 To _dtKOUJIKOUMOKU.Rows.Count - 1

                        ' IID is compared with "9000" as a string, so "1500" qualifies. A row is
                        ' added only for construction items that have no undeleted view row at
                        ' all; items that already have rows get nothing.
                        Dim KOJIK As String = _dtKOUJIKOUMOKU.Rows(J).Item("IID").ToString

                        If KOJIK < "9000" Then
                            Dim TRGT As String = "KID='" & KOJIK & "' AND (DELMARK IS NULL OR DELMARK='')"

                            drMain = _dtView.Select(TRGT)
                            If drMain.Length > 0 Then
                            Else
                                Dim _dt As DataRow = _dtView.NewRow

                                _dt.Item("KID") = KOJIK
                                _dt.Item("ZID") = BUNRUI

                                _dt.Item("NAMAE") = NAMAE

                                _dt.Item("SURYO") = "1"
                                _dt.Item("TANI") = "式"
                                _dt.Item("TANKA") = "0"
                                _dt.Item("KINGAKU") = "0"

                                _dt.Item("SHAIN") = _TANTOCD

                                _dt.Item("URINER") = emRITSU
                                _dt.Item("GENKAR") = emRITSU
                                _dt.Item("SURYOR") = "1.0"
                                _dt.Item("BUNRUICD") = BUNRUI
                                _dt.Item("ROOTNO") = BUNRUI
                                ' For example, BUNRUI "9010" gives VIEWNO "99010". ROWNO is fixed
                                ' at "99998".
                                _dt.Item("AUTONO") = MAXXNO : MAXXNO += 1
                                _dt.Item("VIEWNO") = ("9" & BUNRUI)
                                _dt.Item("DELMARK") = DELMARK

                                _dt.Item("ROWNO") = "99998"

                                _dt.Item("CHG") = "1"

                                _dtView.Rows.Add(_dt)


                            End If
                        End If

                    Next
                End If


            Else

                '管理項目じゃないものは工事項目レベルは入ってないと思うけれど
                '工事項目レベルがないものは追加してあげる
                'IIDと小項目の搭載KIDは一致してるものとする。

                If BUNRUI.Substring(0, 2) = "99" Then '仮設費・現場経費・管理費などのIID

                    ' For "99" codes, the construction item with this IID gets the rate in
                    ' HOJOKINGAKU and the new DELMARK. If no such item exists, one is added.
                    Dim AddedDrs() As DataRow = _dtKOUJIKOUMOKU.Select("IID='" & BUNRUI & "'")

                    If AddedDrs.Length > 0 Then

                        AddedDrs(0).Item("HOJOKINGAKU") = emRITSU
                        AddedDrs(0).Item("DELMARK") = DELMARK

                    Else

                        Dim _dd As DataRow = _dtKOUJIKOUMOKU.NewRow

                        _dd.Item("NAMAE") = NAMAE
                        _dd.Item("IID") = BUNRUI
                        _dd.Item("HOJOKINGAKU") = emRITSU

                        _dd.Item("SHAIN") = _TANTOCD
                        _dd.Item("MODE") = "S"
                        _dd.Item("DELMARK") = DELMARK
                        ' The AUTONO is "100" followed by the new row count in two digits: with 5
                        ' rows already present it becomes "10006". With 100 rows or more the count
                        ' has three digits, for example "100100". CallExec picks these rows out by
                        ' the "100" prefix.
                        _dd.Item("AUTONO") = "100" & (_dtKOUJIKOUMOKU.Rows.Count + 1).ToString("00")

                        _dtKOUJIKOUMOKU.Rows.Add(_dd)

                    End If

                    Dim TARGET As String = "BUNRUICD='" & BUNRUI & "'"
                    Dim drMain() As DataRow

                    ' View rows are handled as for "90" codes. If none exist, a single row is
                    ' added whose KID, ZID, BUNRUICD and ROOTNO are all the code.
                    drMain = _dtView.Select(TARGET)

                    If drMain.Length > 0 Then

                        For TKI = 0 To drMain.Length - 1
                            drMain(TKI).Item("SHAIN") = _TANTOCD
                            drMain(TKI).Item("TANKA") = "0"
                            drMain(TKI).Item("KINGAKU") = "0"
                            drMain(TKI).Item("URINER") = emRITSU
                            drMain(TKI).Item("GENKAR") = emRITSU
                            drMain(TKI).Item("CHG") = "1"
                            drMain(TKI).Item("DELMARK") = DELMARK
                        Next

                    Else

                        Dim _dt As DataRow = _dtView.NewRow

                        _dt.Item("KID") = BUNRUI
                        _dt.Item("ZID") = BUNRUI
                        _dt.Item("NAMAE") = NAMAE

                        _dt.Item("SURYO") = "1"
                        _dt.Item("TANI") = "式"
                        _dt.Item("TANKA") = "0"
                        _dt.Item("KINGAKU") = "0"

                        _dt.Item("SHAIN") = _TANTOCD

                        _dt.Item("URINER") = emRITSU
                        _dt.Item("GENKAR") = emRITSU
                        _dt.Item("SURYOR") = "1.0"
                        _dt.Item("BUNRUICD") = BUNRUI
                        _dt.Item("ROOTNO") = BUNRUI
                        _dt.Item("AUTONO") = MAXXNO : MAXXNO += 1
                        _dt.Item("VIEWNO") = ("9" & BUNRUI)

                        _dt.Item("ROWNO") = "99998"
                        _dt.Item("Delmark") = DELMARK
                        _dt.Item("CHG") = "1"

                        _dtView.Rows.Add(_dt)
                    End If

                End If

            End If


        Next
        ' Recomputes the view from the edited rows and items, then rebinds it in the usual order.
        _dtView =
            retViewDT(_dtView, _dtKOUJIKOUMOKU, HOJOMODE.MOTONE, True, MARUMEKETA.S3, MARUMEKETA.S3, Nothing)


        Dim drView() As DataRow
        drView = _dtView.Select("", "KID,VIEWNO")

        Call BindKoujiKoumoku()
        Call BindDataMITU(drView, True)

    End Sub

    ''' <summary>
    ''' Copies the three bulk rates into every ticked grid row's _dtView row and flags it with CHG
    ''' "1". It then rebinds using the current combo selections.
    ''' </summary>
    Private Sub btnCHECK_Click(sender As System.Object, e As System.EventArgs) Handles btnCHECK.Click
        Dim Kouji As String = ""

        If cmbKOJIKOUMOKU.SelectedIndex >= 0 Then
            Kouji = cmbKOJIKOUMOKU.SelectedItem.ToString.Split(":").GetValue(0)
        End If

        Dim bunrui As String = ""
        If cmbBUNRUI.SelectedIndex >= 0 Then
            bunrui = cmbBUNRUI.SelectedItem.ToString.Split(":").GetValue(0)
        End If

        Dim sbunrui As String = ""
        If cmbSBUNRUI.SelectedIndex >= 0 Then
            sbunrui = cmbSBUNRUI.SelectedItem.ToString.Split(":").GetValue(0)
        End If

        Dim iAutono As String
        Dim i As Integer

        '掛け率を一律で変える
        For i = 0 To DataGridView1.Rows.Count - 1
            Dim dr As DataRow()
            ' Only grid rows whose first cell holds "1" are changed.
            If Not DataGridView1.Rows(i).Cells(0).Value.ToString = "1" Then
                Continue For
            End If
            iAutono = DataGridView1.Rows(i).Cells("AUTONO").Value

            ' Negative AUTONO values mark rows not yet saved; they are found by KID, BUNRUICD and
            ' ZID instead.
            If CDbl(iAutono) < 0 Then
                Dim strKid As String = DataGridView1.Rows(i).Cells("KID").Value
                Dim strBunruiCD As String = DataGridView1.Rows(i).Cells("BUNRUICD").Value
                Dim strZID As String = DataGridView1.Rows(i).Cells("ZID").Value

                dr = _dtView.Select("KID='" & strKid & "' AND BUNRUICD='" & strBunruiCD & "' AND ZID='" & strZID & "'")
            Else
                dr = _dtView.Select("AUTONO=" & iAutono)
            End If
            ' Only the first matching row takes the new rates.
            If dr.Length > 0 Then
                dr(0).Item("URINER") = numURINE.Value
                dr(0).Item("GENKAR") = numGENKA.Value
                dr(0).Item("SURYOR") = numSURYO.Value
                dr(0).Item("CHG") = "1"

            End If
        Next

        ' After the For loop, i equals the grid's row count, so i > 0 means the grid had at least
        ' one row.
        If i > 0 Then

            Dim dr() As DataRow
            Dim FilterString As String

            FilterString = ""

            ' Each later non-empty choice overwrites the filter. For example, construction item
            ' "1010" with a "-" first level and "2030" second level gives "BUNRUICD='2030'".
            If Kouji = "-" Or Kouji = "" Then
            Else
                FilterString = "KID='" & Kouji & "'"
            End If
            If bunrui = "-" Or bunrui = "" Then
            Else
                FilterString = "ROOTNO='" & bunrui & "'"
            End If


            If sbunrui = "-" Or sbunrui = "" Then
            Else
                FilterString = "BUNRUICD='" & sbunrui & "'"
            End If
            dr = _dtView.Select(FilterString, "KID,VIEWNO")

            Call BindDataMITU(dr, True)

        End If


    End Sub

    ''' <summary>
    ''' Runs three passes over the view to total each construction item's amounts by price mode. It
    ''' then sets the 9000–9030 item rows per construction item and the 9900–9930 rows overall,
    ''' flags them with CHG "1", and rebuilds and rebinds the view. Nothing is saved until
    ''' btnADD_Click runs CallExec.
    ''' </summary>
    Private Sub btnReCal_Click(sender As System.Object, e As System.EventArgs) Handles btnReCal.Click
        Dim dr, drSyukei(), drK As DataRow
        Dim wKeta As MARUMEKETA = MARUMEKETA.NORMAL

        ' Index 0 selects S2, index 1 D1 and index 2 D2 rounding. Any other index keeps NORMAL.
        Select Case cmbCals.SelectedIndex
            Case 0
                wKeta = MARUMEKETA.S2
            Case 1
                wKeta = MARUMEKETA.D1
            Case 2
                wKeta = MARUMEKETA.D2

        End Select

        Dim dt As New DataTable
        dt.Columns.Add("KID")
        dt.Columns.Add("TOTALKINGAKU")
        dt.Columns.Add("TOTALURINE")
        dt.Columns.Add("TOTALGENKA")

        ' Each pass rebuilds _dtView through retViewDT with a different HOJOMODE. It then adds
        ' VIEWTANKA × SURYO into one total column: MOTONE into TOTALKINGAKU, GENKA into
        ' TOTALGENKA, URINE into TOTALURINE.
        For j = 0 To 2
            Dim target As String = ""
            Select Case j
                Case 0
                    Me._dtView = pubModule.retViewDT(_dtView, _dtKOUJIKOUMOKU, HOJOMODE.MOTONE, True, MARUMEKETA.S3, MARUMEKETA.S3, Nothing)
                    target = "TOTALKINGAKU"
                Case 1
                    Me._dtView = pubModule.retViewDT(_dtView, _dtKOUJIKOUMOKU, HOJOMODE.GENKA, True, MARUMEKETA.S3, MARUMEKETA.S3, Nothing)
                    target = "TOTALGENKA"
                Case 2
                    Me._dtView = pubModule.retViewDT(_dtView, _dtKOUJIKOUMOKU, HOJOMODE.URINE, True, MARUMEKETA.S3, MARUMEKETA.S3, Nothing)
                    target = "TOTALURINE"
            End Select

            For i = 0 To _dtView.Rows.Count - 1
                Dim v_KINGAKU As Decimal = 0S
                Dim intKID As String
                Dim s_ZID, s_KID As String

                If IsNumeric(_dtView.Rows(i).Item("VIEWTANKA").ToString) Then
                    v_KINGAKU = PTS.CKanmaDEC(_dtView.Rows(i).Item("VIEWTANKA").ToString, _dtView.Rows(i).Item("SURYO").ToString, MARUMEKETA.S3, MARUME.HALF)

                End If

                Dim T_SURYO As String = _dtView.Rows(i).Item("NAMAE").ToString
                s_KID = _dtView.Rows(i).Item("KID").ToString

                intKID = s_KID.Split(":").GetValue(0)

                s_ZID = _dtView.Rows(i).Item("ZID").ToString()
                ' Only detail rows count: KID below "9000" by string comparison, and ZID not
                ' starting with "90" or "99", so item rows never feed their own base. A ZID
                ' shorter than two characters makes Substring throw.
                If intKID < "9000" And
                    s_ZID.Substring(0, 2) <> "90" And s_ZID.Substring(0, 2) <> "99" Then

                    Dim v_tanti As String = ""
                    v_tanti = "KID='" & intKID & "'"

                    drSyukei = dt.Select(v_tanti)
                    If drSyukei.Length > 0 Then
                        ' Totals are kept per KID. A new KID starts all three columns at "0" and
                        ' sets only this pass's column.
                        drSyukei(0).Item(target) = CDec(drSyukei(0).Item(target).ToString()) + CDec(v_KINGAKU)
                    Else
                        drK = dt.NewRow
                        drK.Item("KID") = intKID
                        drK.Item("TOTALKINGAKU") = "0"
                        drK.Item("TOTALGENKA") = "0"
                        drK.Item("TOTALURINE") = "0"

                        drK.Item(target) = CDec(v_KINGAKU)

                        dt.Rows.Add(drK)

                    End If
                End If

            Next


        Next
        Dim geninn, urinnekin, k_total As Decimal
        geninn = 0
        urinnekin = 0
        k_total = 0


        Dim k() As DataRow = _dtKOUJIKOUMOKU.Select("(DELMARK IS NULL OR DELMARK='')")
        For i = 0 To k.Length - 1
            Dim KOJIID As String = k(i).Item("IID").ToString
            ' IID is compared with the integer 9000, so it is converted to a number here.
            If KOJIID < 9000 Then
                Dim s_KINGAKU As Decimal = 0
                Dim s_URINE, s_GENKA As Decimal
                s_URINE = 0
                s_GENKA = 0
                Dim dr3() As DataRow
                dr3 = dt.Select("KID='" & KOJIID & "'")
                If dr3.Length > 0 Then

                    If IsNumeric(dr3(0).Item("TOTALURINE").ToString()) Then s_URINE = CDec(dr3(0).Item("TOTALURINE").ToString())
                    If IsNumeric(dr3(0).Item("TOTALGENKA").ToString()) Then s_GENKA = CDec(dr3(0).Item("TOTALGENKA").ToString())
                    If IsNumeric(dr3(0).Item("TOTALKINGAKU").ToString()) Then s_KINGAKU = CDec(dr3(0).Item("TOTALKINGAKU").ToString())

                    ' Each undeleted ZID 9000, 9010, 9020 and 9030 row of this item derives TANKA
                    ' and GENKA from the item totals with GENKAR, and URINE with URINER. KINGAKU
                    ' copies TANKA.
                    For iKoumoku = 9000 To 9030 Step 10
                        Dim drK1() As DataRow
                        drK1 = _dtView.Select("KID='" & KOJIID & "' AND ZID='" & CStr(iKoumoku) & "' AND (DELMARK IS NULL OR DELMARK='')")
                        If drK1.Length > 0 Then

                            drK1(0).Item("TANKA") = PTS.CKanmaDEC(s_KINGAKU, drK1(0).Item("GENKAR").ToString(), wKeta, MARUME.HALF)
                            drK1(0).Item("GENKA") = PTS.CKanmaDEC(s_GENKA, drK1(0).Item("GENKAR").ToString(), wKeta, MARUME.HALF)
                            drK1(0).Item("URINE") = PTS.CKanmaDEC(s_URINE, drK1(0).Item("URINER").ToString(), wKeta, MARUME.HALF)
                            drK1(0).Item("KINGAKU") = drK1(0).Item("TANKA").ToString
                            drK1(0).Item("CHG") = "1"

                        End If
                    Next
                End If

                ' geninn sums TOTALKINGAKU, urinnekin sums TOTALGENKA and k_total sums TOTALURINE
                ' over the items. The 9000–9030 amounts set above are not added.
                geninn = geninn + s_KINGAKU
                urinnekin = urinnekin + s_GENKA
                k_total = k_total + s_URINE

            End If
        Next

        ' Each 9900–9930 row is computed on the running totals and then adds its own result. So
        ' 9910 uses the base plus 9900's amount, and 9930 uses everything before it.
        For iKoumoku = 9900 To 9930 Step 10

            Dim drK1() As DataRow = _dtView.Select("ZID='" & CStr(iKoumoku) & "' AND (DELMARK IS NULL OR DELMARK='')")

            If drK1.Length > 0 Then

                drK1(0).Item("TANKA") = PTS.CKanmaDEC(geninn, drK1(0).Item("GENKAR").ToString(), wKeta, MARUME.HALF)
                drK1(0).Item("GENKA") = PTS.CKanmaDEC(urinnekin, drK1(0).Item("GENKAR").ToString(), wKeta, MARUME.HALF)
                drK1(0).Item("URINE") = PTS.CKanmaDEC(k_total, drK1(0).Item("URINER").ToString(), wKeta, MARUME.HALF)
                drK1(0).Item("KINGAKU") = drK1(0).Item("TANKA")

                geninn = geninn + CDec(drK1(0).Item("TANKA"))
                urinnekin = urinnekin + CDec(drK1(0).Item("GENKA"))
                k_total = k_total + CDec(drK1(0).Item("URINE"))

                drK1(0).Item("CHG") = "1"


            End If
        Next

        ' The last rebuild uses MOTONE, restoring the price mode the rest of the form expects.
        Me._dtView = pubModule.retViewDT(_dtView, _dtKOUJIKOUMOKU, HOJOMODE.MOTONE, True, MARUMEKETA.S3, MARUMEKETA.S3, Nothing)
        Dim drMain() As DataRow
        drMain = _dtView.Select("", "KID,VIEWNO")

        Call BindKoujiKoumoku()
        Call BindDataMITU(drMain, True)
        PTS.ShowMsg(PTSClass.MsgType.FreeInfomation, "計算処理が終了しました。", "再計算処理", "", "")
    End Sub
    ''' <summary>
    ''' Refills cmbKOJIKOUMOKU from _dtKOUJIKOUMOKU. The list starts with the "-" entry, skips
    ''' deleted items, and lists a child item only when its parent is present.
    ''' </summary>
    Private Sub BindKoujiKoumoku()

        cmbKOJIKOUMOKU.Items.Clear()

        cmbKOJIKOUMOKU.Items.Add("-:すべて選択")

        Dim dr() As DataRow

        '諸経費以外なら工事項目に存在しているかどうかチェックいる
        For i = 0 To _dtKOUJIKOUMOKU.Rows.Count - 1

            If _dtKOUJIKOUMOKU.Rows(i).Item("DELMARK").ToString = "1" Then
                Continue For
            End If

            If _dtKOUJIKOUMOKU.Rows(i).Item("OYAID").ToString <> "" Then
                dr = _dtKOUJIKOUMOKU.Select("IID='" & _dtKOUJIKOUMOKU.Rows(i).Item("OYAID").ToString & "'")

                If dr.Length > 0 Then
                    cmbKOJIKOUMOKU.Items.Add(_dtKOUJIKOUMOKU.Rows(i).Item("IID").ToString & ":" &
                        dr(0).Item("NAMAE").ToString() & " ／ " & _dtKOUJIKOUMOKU.Rows(i).Item("NAMAE").ToString)

                End If


            Else
                cmbKOJIKOUMOKU.Items.Add(_dtKOUJIKOUMOKU.Rows(i).Item("IID").ToString & ":" & _dtKOUJIKOUMOKU.Rows(i).Item("NAMAE").ToString)

            End If

        Next
        ' Moving to index 0 raises SelectedIndexChanged, so KoujiFilterON rebinds all rows
        ' immediately.
        If cmbKOJIKOUMOKU.Items.Count > 0 Then cmbKOJIKOUMOKU.SelectedIndex = 0


    End Sub

    Private Sub cmbKOJIKOUMOKU_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbKOJIKOUMOKU.SelectedIndexChanged

        ' Any change of construction item rebinds the grid and rebuilds both classification
        ' combos.
        Call KoujiFilterON()
    End Sub
    Private Sub cmbBUNRUI_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbBUNRUI.SelectedIndexChanged
        ' A first-level change filters by ROOTNO and leaves the construction item combo as it is.
        Call BunruiFilterON(True)

    End Sub
    ''' <summary>
    ''' Toggles the CHK cell of each row whose first cell is selected. A DBNull or False value
    ''' becomes True, and True becomes False.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        For i = 0 To DataGridView1.Rows.Count - 1

            If DataGridView1.Rows(i).Cells(0).Selected Then

                If IsDBNull(DataGridView1.Rows(i).Cells("CHK").Value) OrElse Not CBool(DataGridView1.Rows(i).Cells("CHK").Value) Then
                    DataGridView1.Rows(i).Cells("CHK").Value = True
                Else
                    DataGridView1.Rows(i).Cells("CHK").Value = False
                End If
            End If
        Next

    End Sub
    Private Sub cmbSBUNRUI_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSBUNRUI.SelectedIndexChanged
        ' A second-level change filters by BUNRUICD.
        Call BunruiFilterON(False)

    End Sub

    ''' <summary>
    ''' Opens FrmTsakiM through ShowNewForm with this form's parent form.
    ''' </summary>
    Private Sub btnJUCHUADD_Click(sender As System.Object, e As System.EventArgs)


        Dim f As System.Windows.Forms.Form = New FrmTsakiM
        ShowNewForm(Me.ParentForm, f)

    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As System.EventArgs) Handles CheckBox1.CheckedChanged
        ' Rebinds with the current construction item so rows are shown or hidden by HOJOMODE.
        Call KoujiFilterON()

    End Sub

    ''' <summary>
    ''' Copies a grid edit into the matching _dtView row under the same column name and flags it
    ''' with CHG "1". The grid column name must therefore exist in _dtView.
    ''' </summary>
    Private Sub DataGridView1_CellValueChanged(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellValueChanged

        If _isValueChg Then

            Dim strCol As String = ""

            Dim drZenbu() As DataRow

            Dim KID As String = ""
            Dim Autono As String = ""

            strCol = DataGridView1.Columns(e.ColumnIndex).Name

            ' Edits to ROWNO or AUTONO are not copied to _dtView, and the CHG cell is not set.
            If strCol = "ROWNO" Or strCol = "AUTONO" Then
                PTS.ShowMsg(PTSClass.MsgType.FreeError, "掛率以外は編集できません。", "編集エラー", "", "")
                Return
            End If

            If strCol = "CHK" Then
                Return
            End If

            ' The grid's KID carries ":name", so only the code before ':' can match _dtView.
            KID = DataGridView1.Rows(e.RowIndex).Cells("KID").Value.ToString.Split(":").GetValue(0)
            Autono = DataGridView1.Rows(e.RowIndex).Cells("AUTONO").Value

            If Autono = "" Then

            End If
            ' AUTONO is used without quotes, so it must be numeric text. Rows added by
            ' btnBUNRUIADD_Click carry their negative value.
            drZenbu = _dtView.Select("KID='" & KID & "' AND AUTONO=" & Autono)

            drZenbu(0).BeginEdit()

            drZenbu(0).Item(strCol) = DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
            drZenbu(0).Item("CHG") = "1"

            drZenbu(0).EndEdit()

        End If

        ' The flag is lowered so that the CellValueChanged raised by this write skips the copy
        ' block above.
        _isValueChg = False
        DataGridView1.Rows(e.RowIndex).Cells("CHG").Value = "1"
        _isValueChg = True
    End Sub

End Class
