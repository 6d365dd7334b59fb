Imports Microsoft.Office.Interop
Imports ValreRen

Partial Public Class frmGENKA_JIKKO
    Inherits System.Windows.Forms.Form


    '表示データビュー
    '基準(科目＋下位科目に存在するML)
    '分類(科目＋下位科目)
    '小計表示制御
    '印刷制御用
    ''↓↓ここから下は 2008-06-02


    Private Sub setData_ctrl()
        ' The two check lists are rebuilt from dtL and dtS in row order, so item i of chkDAIBUNRUI
        ' matches row i of dtL and item i of chkSHOBUNRUI matches row i of dtS. Clearing first
        ' keeps repeated calls from adding the same names twice.
        chkDAIBUNRUI.Items.Clear()
        chkSHOBUNRUI.Items.Clear()
        Dim i As Integer
        Dim WK_str As String
        Dim WK_strS As String

        For i = 0 To dtL.Rows.Count - 1
            WK_str = ""
            ' NAMAE is shown as stored. Categories marked while reading daily reports show with
            ' their trailing "*", for example "材料費*".
            WK_str = dtL.Rows(i).Item("NAMAE").ToString
            chkDAIBUNRUI.Items.Add(WK_str)
        Next
        For i = 0 To dtS.Rows.Count - 1
            WK_strS = ""
            WK_strS = dtS.Rows(i).Item("NAMAE").ToString
            chkSHOBUNRUI.Items.Add(WK_strS)
        Next
    End Sub

    ''' <summary>
    ''' Fills _dtNIPPO with the current project's daily-report rows, one monthly table per month
    ''' from dtpSTART to dtpEND inclusive.
    ''' </summary>
    Private Sub GEtNIPPO()

        Dim wk_sql As String = ""
        Dim wk_Err As String = ""

        Dim Wresult As DataTable = New DataTable

        ' Months are kept as yyMM strings. The same format is used below for the loop test and the
        ' monthly table name.
        _SYM = Me.dtpSTART.Value.ToString("yyMM")
        _EYM = Me.dtpEND.Value.ToString("yyMM")

        ' When both months match the last fetched pair, the query is skipped and _dtNIPPO keeps
        ' its earlier rows.
        If _SYM = _bkSYM And _EYM = _bkEYM Then
        Else
            _bkSYM = _SYM
            _bkEYM = _EYM
            Dim WK_STM As Date = dtpSTART.Value
            Me._dtNIPPO.Clear()
            ' Clearing the columns as well as the rows lets the first month's result set the
            ' schema again.
            Me._dtNIPPO.Columns.Clear()
            ' The loop only ends through the Exit Sub below, once the month counter passes the end
            ' month. For example, 2404 to 2406 queries NIPPO_2404, NIPPO_2405 and NIPPO_2406, then
            ' stops at 2407.
            While (1)
                If WK_STM.ToString("yyMM") > dtpEND.Value.ToString("yyMM") Then
                    Exit Sub
                End If
                Dim WK_KIJI As New DataTable
                Dim WK_TNAME As String = "NIPPO_" & WK_STM.ToString("yyMM")
                wk_sql = "SELECT " & WK_TNAME & ""
                ' Doubling single quotes keeps a quote typed in the project ID or branch inside
                ' the string literal.
                wk_sql &= " WHERE KENMEIID='" & txtKenmeiID.Text.Replace("'", "''") & "' AND KENMEIEDA='" & txtKENMEIEDA.Text.Replace("'", "''") & "'"
                wk_sql &= " ORDER BY YMD"

                WK_KIJI = QueryDTData(wk_sql, wk_Err)
                ' The first month with rows replaces _dtNIPPO with a copy. Later months are merged
                ' into it.
                If _dtNIPPO.Rows.Count > 0 Then
                    _dtNIPPO.Merge(WK_KIJI)
                Else
                    _dtNIPPO = WK_KIJI.Copy
                End If
                WK_STM = WK_STM.AddMonths(1)
            End While
        End If
    End Sub

    ''' <summary>
    ''' Adds rows of one source kind to _dtMain, tagged CATE "M", "N" or "G". It also registers
    ''' their category names in dtL, dtS and dtM, which setData_ctrl later turns into the filter
    ''' lists.
    ''' </summary>
    Private Sub GetMituAndNippoData(ByVal MODEs As GETMODES)

        Dim currentRowB As DataRow
        Dim TR() As DataRow = Nothing
        Dim wk_sql As String = ""
        Dim wk_Err As String = ""
        Dim Wresult As DataTable = New DataTable
        Dim kmBUNRUI As String = "0"
        Dim dmBUNRUI As String = "0"
        Dim WK_ROOTNO As String
        Dim WK_BUNRUICD As String
        Dim i As Integer
        Dim ral As DataTable
        Dim rao As DataTable

        Select Case MODEs
            Case GETMODES.MITU
                ral = New DataTable
                rao = New DataTable
                Dim RAR() As DataRow
                RAR = _dtMITU.Select("", "")
                ' The estimate rows are grouped by pubGroupBunrui against dtKK. The loop then
                ' reads parent names from rao by ROOTNO and child names from ral by BUNRUICD,
                ' taking the first match each time.
                Wresult = pubGroupBunrui(RAR, dtKK, Nothing, dmBUNRUI, kmBUNRUI, Nothing, ral, rao)
                For i = 0 To Wresult.Rows.Count - 1
                    Dim WK_AUTONO As String = Wresult.Rows(i).Item("AUTONO").ToString
                    Dim WK_TR() As DataRow
                    ' AUTONO is compared unquoted, as a number. A row already in _dtMain with CATE
                    ' "M" is skipped, so calling this again adds no duplicates.
                    WK_TR = _dtMain.Select("CATE='M' AND AUTONO=" & WK_AUTONO)
                    If WK_TR.Length > 0 Then
                        Continue For
                    End If
                    currentRowB = _dtMain.NewRow
                    currentRowB.Item("CATE") = "M"
                    currentRowB.Item("AUTONO") = WK_AUTONO

                    WK_ROOTNO = Wresult.Rows(i).Item("ROOTNO").ToString
                    WK_BUNRUICD = Wresult.Rows(i).Item("BUNRUICD").ToString
                    currentRowB.Item("ROOTNO") = WK_ROOTNO
                    currentRowB.Item("BUNRUICD") = WK_BUNRUICD
                    Dim RD() As DataRow
                    RD = rao.Select("ROOTNO='" & Wresult.Rows(i).Item("ROOTNO").ToString & "'")
                    ' This takes RD(0) with no length check, so a ROOTNO or BUNRUICD that is
                    ' missing from rao or ral raises an exception here.
                    currentRowB.Item("OYANAME") = RD(0).Item("NAMAE").ToString
                    RD = ral.Select("BUNRUICD='" & Wresult.Rows(i).Item("BUNRUICD").ToString & "'")
                    currentRowB.Item("KONAME") = RD(0).Item("NAMAE").ToString
                    currentRowB.Item("KID") = Wresult.Rows(i).Item("KID").ToString
                    currentRowB.Item("NAMAE") = Wresult.Rows(i).Item("NAMAE").ToString
                    currentRowB.Item("KIKAKU") = Wresult.Rows(i).Item("KIKAKU").ToString
                    currentRowB.Item("TANI") = Wresult.Rows(i).Item("TANI").ToString
                    currentRowB.Item("SURYO") = Wresult.Rows(i).Item("SURYO").ToString
                    ' In this branch VIEWTANKA takes the sales amount and TANKA the cost amount,
                    ' both stored without the decimal formatting used for daily-report and
                    ' subcontract rows.
                    currentRowB.Item("VIEWTANKA") = Wresult.Rows(i).Item("URINEKINGAKU").ToString
                    currentRowB.Item("TANKA") = Wresult.Rows(i).Item("GENKAKINGAKU").ToString
                    _dtMain.Rows.Add(currentRowB)
                    Dim WN As String = currentRowB.Item("NAMAE").ToString
                    Dim RX() As DataRow = dtM.Select("NAMAE='" & WN.Replace("'", "''") & "'")
                    ' A name already in dtM is left unchanged here. An unseen name gets a new dtM
                    ' row.
                    If RX.Length > 0 Then
                        If MODEs = GETMODES.NIPPO Then
                            RX(0).Item("NAMAE") = WN & "*"
                        End If
                    Else
                        currentRowB = dtM.NewRow
                        currentRowB.Item("NAMAE") = WN
                        dtM.Rows.Add(currentRowB)
                    End If
                Next

                Dim WK_ROOTNO1 As String = ""
                Dim WK_BUNRUINAME As String = ""
                ' Each ROOTNO is added to dtL only once. The name comes from the first rao row
                ' with that code.
                For i = 0 To rao.Rows.Count - 1
                    WK_ROOTNO1 = ""
                    WK_BUNRUINAME = ""
                    WK_ROOTNO1 = rao.Rows(i).Item("ROOTNO").ToString
                    WK_BUNRUINAME = rao.Rows(i).Item("NAMAE").ToString
                    Dim WK_TR() As DataRow
                    WK_TR = dtL.Select("ROOTNO='" & WK_ROOTNO1 & "'")
                    If WK_TR.Length > 0 Then
                        Continue For
                    End If
                    currentRowB = dtL.NewRow
                    currentRowB.Item("ROOTNO") = WK_ROOTNO1
                    currentRowB.Item("NAMAE") = WK_BUNRUINAME
                    dtL.Rows.Add(currentRowB)
                Next
                Dim WK_OYAID As String = ""
                Dim WK_KONAME As String = ""
                Dim WK_CD As String = ""
                Dim WK_CATE As String = ""
                Dim WK_NAMAE As String = ""
                For i = 0 To ral.Rows.Count - 1
                    WK_OYAID = ""
                    WK_CD = ""
                    WK_CATE = ""
                    WK_KONAME = ""
                    WK_NAMAE = ""
                    WK_OYAID = ral.Rows(i).Item("ROOTNO").ToString
                    WK_NAMAE = ral.Rows(i).Item("NAMAE").ToString
                    WK_CD = ral.Rows(i).Item("BUNRUICD").ToString
                    Dim WK_TR() As DataRow
                    ' A small category is unique by its parent code and code together. The same
                    ' BUNRUICD under two parents gives two dtS rows.
                    WK_TR = dtS.Select("OYAID='" & WK_OYAID & "' AND BUNRUICD='" & WK_CD & "'")
                    If WK_TR.Length > 0 Then
                        Continue For
                    End If
                    currentRowB = dtS.NewRow
                    currentRowB.Item("OYAID") = WK_OYAID
                    currentRowB.Item("BUNRUICD") = WK_CD
                    currentRowB.Item("NAMAE") = WK_NAMAE
                    dtS.Rows.Add(currentRowB)
                Next


                ' Estimate rows leave here, so the loop below only handles daily-report and
                ' subcontract rows.
                Exit Sub
            Case GETMODES.NIPPO

                GEtNIPPO()
                ' The copy means changes made during this pass do not reach the cached _dtNIPPO.
                Wresult = _dtNIPPO.Copy
            Case GETMODES.GAICHU

                wk_sql = "SELECT GAICHU"
                ' Subcontract rows are kept only if ROOTNO is not '0' and DELMARK is null or
                ' empty. The branch column here is EDA, not KENMEIEDA.
                wk_sql &= " WHERE ROOTNO<>'0' AND KENMEIID='" & txtKenmeiID.Text.Replace("'", "''") & "' AND EDA='" & txtKENMEIEDA.Text.Replace("'", "''") & "' AND (DELMARK IS NULL OR DELMARK='')"
                Wresult = QueryDTData(wk_sql, wk_Err)
                ' When there are no subcontract rows, nothing is added anywhere.
                If Wresult.Rows.Count = 0 Then
                    Exit Sub
                End If
        End Select

        '一般データ
        For i = 0 To Wresult.Rows.Count - 1
            Dim WK_NAMAE As String
            Dim WK_OYA As String
            Dim WK_LO1 As String
            Dim WK_LO2 As String = ""
            Dim WK_SM2 As String = ""
            WK_OYA = Wresult.Rows(i).Item("ROOTNO").ToString '大分類CODE
            WK_LO2 = Wresult.Rows(i).Item("BUNRUICD").ToString '解析のCODE
            WK_NAMAE = Wresult.Rows(i).Item("NAMAE").ToString '種別名
            '種別名にコードがない場合
            If WK_OYA = "" Or WK_LO2 = "" Then
                If WK_NAMAE = "作業時間" Or WK_NAMAE = "T:作業時間" Then
                    WK_OYA = "8000"
                    WK_LO2 = "8000"
                    WK_LO1 = "労務費"
                    WK_SM2 = WK_LO1
                Else
                    WK_OYA = "NOID"
                    WK_LO2 = "NOID"
                    WK_LO1 = "未分類データ"
                    WK_SM2 = WK_LO1
                End If
            Else
                If WK_NAMAE = "作業時間" Or WK_NAMAE = "T:作業時間" Then
                    WK_OYA = "8000"
                    WK_LO2 = "8000"
                    WK_LO1 = "労務費"
                    WK_SM2 = WK_LO1
                Else
                    ' The large-category name prefers OYANAME from the first _dtBUNRUI row with
                    ' this ROOTNO, then that row's NAMAE, and finally the row's own NAMAE.
                    Dim RA() As DataRow = _dtBUNRUI.Select("ROOTNO='" & WK_OYA & "'")
                    If RA.Length > 0 Then
                        WK_LO1 = RA(0).Item("OYANAME").ToString
                        If WK_LO1 = "" Then
                            WK_LO1 = RA(0).Item("NAMAE").ToString
                        End If
                    Else
                        WK_LO1 = WK_NAMAE
                    End If
                    ' The small-category name is looked up by the parent and code pair. When there
                    ' is no match it falls back to the row's NAMAE.
                    Dim RA2() As DataRow = _dtBUNRUI.Select("OYAID='" & WK_OYA & "' AND BUNRUICD='" & WK_LO2 & "'")
                    If RA2.Length > 0 Then
                        WK_SM2 = RA2(0).Item("NAMAE").ToString
                    Else
                        WK_SM2 = WK_NAMAE
                    End If
                End If

            End If
            Dim WK_KID As String = ""
            Dim WK_KNAME As String = ""
            ' Only daily-report rows resolve KID and update the filter tables. Subcontract rows
            ' keep KID and KNAME empty.
            If MODEs = GETMODES.NIPPO Then

                WK_KID = Wresult.Rows(i).Item("KID").ToString
                ' Codes starting with "90" or "99", and NOID, are kept out of the filter tables
                ' but still reach _dtMain below. The check takes the first two characters, so
                ' ROOTNO must be at least two characters long here.
                If WK_OYA.Substring(0, 2) = "90" Or WK_OYA.Substring(0, 2) = "99" Or WK_OYA = "NOID" Then
                    ''除外コード
                Else
                    Dim R() As DataRow
                    ' dtKK holds only this project's work items and has no KENMEIID/EDA columns.
                    R = dtKK.Select("IID='" & WK_KID & "'")
                    If R.Length > 0 Then
                        WK_KNAME = R(0).Item("NAMAE").ToString
                    End If
                    Dim RA As DataRow
                    Dim WK_RA() As DataRow
                    WK_RA = dtL.Select("ROOTNO='" & WK_OYA & "'")
                    ' An existing entry is renamed from WK_LO1 and not from its current text.
                    ' Repeat hits therefore leave "材料費*" as "材料費*", not "材料費**".
                    If WK_RA.Length > 0 Then
                        If MODEs = GETMODES.NIPPO Then
                            WK_RA(0).Item("NAMAE") = WK_LO1 & "*"
                        End If
                    Else
                        RA = dtL.NewRow
                        RA.Item("ROOTNO") = WK_OYA
                        RA.Item("NAMAE") = WK_LO1
                        dtL.Rows.Add(RA)
                    End If
                    Dim R1() As DataRow
                    Dim R2() As DataRow
                    R1 = dtS.Select("OYAID='" & WK_OYA & "' AND BUNRUICD='" & WK_LO2 & "'")
                    If R1.Length > 0 Then
                        If MODEs = GETMODES.NIPPO Then
                            R1(0).Item("NAMAE") = WK_SM2 & "*"
                        End If
                    Else
                        RA = dtS.NewRow
                        RA.Item("OYAID") = WK_OYA
                        RA.Item("BUNRUICD") = WK_LO2
                        RA.Item("NAMAE") = WK_SM2
                        dtS.Rows.Add(RA)
                    End If
                    ' The match accepts the plain or the starred form, so a name already marked is
                    ' found again and gets no second row.
                    R2 = dtM.Select("NAMAE='" & WK_NAMAE.Replace("'", "''") & "' OR NAMAE='" & WK_NAMAE.Replace("'", "''") & "*'")
                    If R2.Length > 0 Then
                        If MODEs = GETMODES.NIPPO Then
                            R2(0).Item("NAMAE") = WK_NAMAE & "*"
                        End If
                    Else
                        RA = dtM.NewRow
                        RA.Item("NAMAE") = WK_NAMAE
                        dtM.Rows.Add(RA)
                    End If
                End If
            End If

            Dim WK_AUTONO As String
            WK_AUTONO = Wresult.Rows(i).Item("AUTONO").ToString
            Dim WK_CATE As String = ""
            Select Case MODEs
                Case GETMODES.NIPPO
                    ' Each source is deduplicated by its own CATE and AUTONO, so daily-report and
                    ' subcontract rows with the same AUTONO can both exist.
                    TR = _dtMain.Select("CATE='N' AND AUTONO=" & WK_AUTONO)
                    WK_CATE = "N"
                Case GETMODES.GAICHU
                    TR = _dtMain.Select("CATE='G' AND AUTONO=" & WK_AUTONO)
                    WK_CATE = "G"

            End Select
            If TR.Length > 0 Then
                Continue For
            End If
            currentRowB = _dtMain.NewRow
            currentRowB.Item("CATE") = WK_CATE
            currentRowB.Item("AUTONO") = WK_AUTONO
            currentRowB.Item("ROOTNO") = WK_OYA
            currentRowB.Item("BUNRUICD") = WK_LO2
            currentRowB.Item("OYANAME") = WK_LO1
            currentRowB.Item("KONAME") = WK_SM2
            currentRowB.Item("KID") = WK_KID
            currentRowB.Item("KNAME") = WK_KNAME
            currentRowB.Item("NAMAE") = WK_NAMAE
            If MODEs = GETMODES.GAICHU Then
                ' Subcontract rows store code and name joined by a colon, for example "A1" and "X"
                ' give "A1:X". KIKAKU and TANI stay empty for them.
                currentRowB.Item("GAICHU") = Wresult.Rows(i).Item("GAICHUCD").ToString & ":" & Wresult.Rows(i).Item("GAICHU").ToString
            Else
                currentRowB.Item("KIKAKU") = Wresult.Rows(i).Item("KIKAKU").ToString
                currentRowB.Item("TANI") = Wresult.Rows(i).Item("TANI").ToString
            End If
            ' SURYO and VIEWSURYO get the same formatted quantity. VIEWTANKA and TANKA both come
            ' from TANKA, unlike estimate rows, which keep separate sales and cost amounts.
            currentRowB.Item("SURYO") = PTS.CKanmaDEC(Wresult.Rows(i).Item("SURYO").ToString, "", PTSClass.MARUMEKETA.S1, PTSClass.MARUME.HALF)
            currentRowB.Item("VIEWSURYO") = PTS.CKanmaDEC(Wresult.Rows(i).Item("SURYO").ToString, "", PTSClass.MARUMEKETA.S1, PTSClass.MARUME.HALF)
            currentRowB.Item("VIEWTANKA") = PTS.CKanmaDEC(Wresult.Rows(i).Item("TANKA").ToString, "", PTSClass.MARUMEKETA.S1, PTSClass.MARUME.HALF)
            currentRowB.Item("TANKA") = PTS.CKanmaDEC(Wresult.Rows(i).Item("TANKA").ToString, "", PTSClass.MARUMEKETA.S1, PTSClass.MARUME.HALF)
            _dtMain.Rows.Add(currentRowB)
        Next


    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' Fills the project header boxes from the first KENMEIM row for _KENMEIID and _KENMEIEDA, then
    ''' loads that project's JK_KIJI rows into _dtKIJI.
    ''' </summary>
    Private Sub GetKenmeiData()
        Dim wk_sql As String = ""
        Dim wk_Err As String = ""

        Dim Wresult As DataTable = New DataTable
        wk_sql = "SELECT KENMEIM WHERE IID='" & Me._KENMEIID.Replace("'", "''") & "' AND EDA='" & Me._KENMEIEDA.Replace("'", "''") & "' ORDER BY IID"
        Wresult = QueryDTData(wk_sql, wk_Err)
        ' If no row is found, the boxes keep their earlier text. Only the ones that are empty get
        ' the placeholder below.
        If Wresult.Rows.Count > 0 Then
            Me.txtKOUKIS.Text = Wresult.Rows(0).Item("KOUKIS").ToString
            Me.txtKOUKIE.Text = Wresult.Rows(0).Item("KOUKIE").ToString
            Me.txtJSAKI.Text = Wresult.Rows(0).Item("TSAKI").ToString
            Me.txtJKINGAKU.Text = Wresult.Rows(0).Item("TKINGAKU").ToString
            Me.txtTANTO.Text = Wresult.Rows(0).Item("SHAIN").ToString
        End If
        Dim WK_MITOURO As String = "登録無し"


        If Me.txtKOUKIS.Text = "" Then
            Me.txtKOUKIS.Text = WK_MITOURO
        End If
        If Me.txtKOUKIE.Text = "" Then
            Me.txtKOUKIE.Text = WK_MITOURO
        End If
        If Me.txtTANTO.Text = "" Then
            Me.txtTANTO.Text = WK_MITOURO
        End If
        If Me.txtJSAKI.Text = "" Then
            Me.txtJSAKI.Text = WK_MITOURO
        End If
        If Me.txtJKINGAKU.Text = "" Then
            Me.txtJKINGAKU.Text = WK_MITOURO
        End If
        ' The total labels go back to "0" each time a project's header is loaded.
        lblGTOTAL.Text = "0"
        lblMTOTAL.Text = "0"
        lblUTOTAL.Text = "0"
        lblSA_TOTAL.Text = "0"
        lblGAICHUTOTAL.Text = "0"

        '基本の原価基本マスター
        wk_sql = "SELECT JK_KIJI WHERE KENMEIID='" & Me._KENMEIID.Replace("'", "''") & "' AND KENMEIEDA='" & Me._KENMEIEDA.Replace("'", "''") & "'"
        Me._dtKIJI = QueryDTData(wk_sql, wk_Err)
        ' When the error text contains ERR051, the table is created with the listed columns and
        ' read again. Right after creation it holds no rows.
        If wk_Err.IndexOf("ERR051") > -1 Then
            Dim dtTMP As New DataTable

            wk_sql = "CREATE JK_KIJI"
            wk_sql = wk_sql & " KENMEIID,KENMEIEDA,ROOTNO,BUNRUICD,NAMAE,KIJI,JIKKO1,JIKKO2,ZOGEN"
            wk_sql = wk_sql & ",DELMARK,YOBI1,YOBI2,CHG,INDATE,UDATE"
            dtTMP = QueryDTData(wk_sql, wk_Err)
            wk_sql = "SELECT JK_KIJI"
            Me._dtKIJI = QueryDTData(wk_sql, wk_Err)
        End If

    End Sub

    Private Sub btnKenmei_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnKenmei.Click
        '工事名を選択
        Dim F As New frmSelectKenmei
        ' Only OK copies the chosen project to the text boxes and to the fields GetKenmeiData
        ' reads. Cancel leaves everything as it was.
        If F.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtKenmeiID.Text = F.KENMEIID
            txtKENMEIEDA.Text = F.KENMEIEDA
            txtKENMEI.Text = F.KENMEINAME
            Me._KENMEIID = F.KENMEIID
            Me._KENMEIEDA = F.KENMEIEDA
            InitOriginal()
        End If


    End Sub


    Private Sub btnNIPPO_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNIPPO.Click
        Call InitOriginal()
    End Sub

    ''' <summary>
    ''' Unchecks and deselects every entry in both lists. It resets cmbBUNRUI2 to its first item
    ''' only if the combo has items, then clears txtKIJI.
    ''' </summary>
    Private Sub btnCLEAR_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCLEAR.Click
        Dim i As Integer

        For i = 0 To chkDAIBUNRUI.Items.Count - 1
            chkDAIBUNRUI.SetItemChecked(i, False)
        Next
        For i = 0 To chkSHOBUNRUI.Items.Count - 1
            chkSHOBUNRUI.SetItemChecked(i, False)
        Next
        chkDAIBUNRUI.ClearSelected()
        chkSHOBUNRUI.ClearSelected()
        If cmbBUNRUI2.Items.Count > 0 Then
            cmbBUNRUI2.SelectedIndex = 0
        End If
        txtKIJI.Text = ""
    End Sub


    Private Sub chkDAIBUNRUI_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkDAIBUNRUI.SelectedIndexChanged

    End Sub

    Private Sub chkSHOBUNRUI_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkSHOBUNRUI.SelectedIndexChanged

    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        Dim currentRowA() As DataRow
        currentRowA = Nothing
        Dim WK_SQL As String = ""
        If _ViewDT IsNot Nothing Then
            _ViewDT = New DataTable
            _ViewDT.Clear()

        End If
        ' The printed data is whatever table the grid is bound to. With no binding or no rows, an
        ' error is shown and no printer dialog opens.
        _ViewDT = Me.DataGridView1.DataSource
        If _ViewDT Is Nothing Then
            PTS.ShowMsg(PTSClass.MsgType.FreeError, "集計データを取得後実行してください。", "印刷プレビュー処理エラー", "", "")
            Exit Sub
        Else
            If _ViewDT.Rows.Count > 0 Then
            Else
                PTS.ShowMsg(PTSClass.MsgType.FreeError, "集計内容がありません。", "印刷プレビュー処理エラー", "", "")
                Exit Sub
            End If
        End If

        ' With no detail printer saved, the cover printer is used.
        If PrinterName_SHOSAI = "" Then
            PrinterName_SHOSAI = PrinterName_HYOUSHI
        End If
        Me.PrintDocument1.PrinterSettings.PrinterName = PrinterName_SHOSAI
        ' Margins are zeroed and portrait is set on the document, its printer settings and the
        ' dialog before it opens. Any choice made in the dialog is applied afterwards.
        Me.PrintDocument1.DefaultPageSettings.Margins.Bottom = 0
        Me.PrintDocument1.DefaultPageSettings.Margins.Left = 0
        Me.PrintDocument1.DefaultPageSettings.Margins.Right = 0
        Me.PrintDocument1.DefaultPageSettings.Margins.Top = 0
        Me.PrintDocument1.DefaultPageSettings.Landscape = False '印刷レイアウト初期化ＯＮＯＦＦを追加
        Me.PrintDocument1.PrinterSettings.DefaultPageSettings.Landscape = False '印刷レイアウト初期化ＯＮＯＦＦを追加
        Me.PrintDialog1.PrinterSettings = Me.PrintDocument1.PrinterSettings
        PrintDialog1.PrinterSettings.DefaultPageSettings.Landscape = False '印刷レイアウト初期化ＯＮＯＦＦを追加
        ' The preview opens only on OK. The document then takes the dialog's settings.
        If Me.PrintDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Me.PrintDocument1.PrinterSettings = Me.PrintDialog1.PrinterSettings

            Me.PrintPreviewDialog1.Document = Me.PrintDocument1
            Me.PrintPreviewDialog1.ShowDialog()

        End If

        ' The printer name is saved whether the dialog was confirmed or cancelled. After a cancel
        ' it is the name set above.
        PTS.SetPARAM("PRINTER", "SHOSAI", PrintDocument1.PrinterSettings.PrinterName, "")


    End Sub

    ''' <summary>
    ''' BeginPrint fires for each run, both the preview and a print started from it. Resetting every
    ''' counter and total here starts each run from the first row.
    ''' </summary>
    Private Sub PrintDocument_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint

        rowCnt = 0
        ItemCnt = 0
        MaxItemCnt = 0
        isStart = True
        _KID = 0
        _TotalTanka = 0
        _HTotalTanka = 0
        _ALLTotalTanka = 0
        _KGID = ""
        _KGID_Back = ""
        _IsShukei = False
        _IsKEnd = True ''最初はフラグを立てておく
        _IsHEnd = True ''最初はフラグを立てておく
        _intK = 0
        _intH = 0
        KN1 = 0
        KN2 = 0

        ' An empty filter selects every row of _ViewDT, and page output starts in DATA mode.
        _ViewDR = _ViewDT.Select("")
        _prtMode = PrtMode.DATA

    End Sub

End Class
