' Handles the entry side of an estimate form: a material record is found either by typing its ID
' or by picking a major category, then a middle category, then an item, and its fields are copied
' into the entry controls. The lookup first searches the cached _dtMASTER table and only calls
' GetMasterDATA_ID on a miss. Picking an item also loads the labor, additional and composite
' tables through GetHojoData0525, binds them with setHojoDT_DG and recalculates with CalAll_0502.
' Combo items are "code:name..." strings, and every handler reads the part before the first colon.
' The _isCalOK flag and the _KENMEIID/_KENMEIEDA fields are shared between handlers.
Option Strict Off
Option Explicit On
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports ValreRen.PTSClass
Imports Microsoft.Office.Interop
Partial Public Class frmMITUMORI2
	Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' Adds up the numeric VIEWKINGAKU cells of dgMITU and the numeric KINGAKU cells of DGHLISTALL,
    ''' skipping cells that are not numbers; a grid with no bound table adds zero. For example,
    ''' estimate rows 100 and 250 plus another row of 30 give "380 ( 350/ 30)" before number
    ''' formatting.
    ''' </summary>
    Private Sub calTotal()
        Dim xDT As New DataTable
        Dim MyTotal As Decimal
        Dim i As Integer
        Dim HTOTAL As Decimal
        Dim HTOTAL_MITU As Decimal

        HTOTAL_MITU = CDec(0)
        MyTotal = CDec(0)

        xDT = CType(dgMITU.DataSource, DataTable)

        If xDT Is Nothing Then
        Else
            For i = 0 To xDT.Rows.Count - 1
                If IsNumeric(xDT.Rows(i)("VIEWKINGAKU").ToString) = True Then
                    HTOTAL_MITU = HTOTAL_MITU + CDbl(xDT.Rows(i)("VIEWKINGAKU").ToString)
                End If
            Next
        End If

        xDT = CType(DGHLISTALL.DataSource, DataTable)

        If xDT Is Nothing Then
        Else
            For i = 0 To xDT.Rows.Count - 1
                If IsNumeric(xDT.Rows(i)("KINGAKU").ToString) = True Then
                    MyTotal = MyTotal + CDbl(xDT.Rows(i)("KINGAKU").ToString)
                End If
            Next
        End If

        ' In FUKUGO mode the second grid's sum is left out, so the total and the estimate part are
        ' the same figure and the other part shows 0.
        If _sMode = sMode.FUKUGO Then
            lblHTOTAL.Text = PTS.CKanmaDEC(HTOTAL_MITU, "", _TANKAKETA) & " ( " & PTS.CKanmaDEC(HTOTAL_MITU, "", _TANKAKETA) & "/ 0 )"
        Else
            HTOTAL = HTOTAL_MITU + MyTotal
            lblHTOTAL.Text = PTS.CKanmaDEC(HTOTAL, "", _TANKAKETA) & " ( " & PTS.CKanmaDEC(HTOTAL_MITU, "", _TANKAKETA) & "/ " & PTS.CKanmaDEC(MyTotal, "", _TANKAKETA) & ")"
        End If

    End Sub

    ''' <summary>
    ''' Fills the entry controls from one of two sources: in MITUMORI mode from the given grid row
    ''' (lRows is required, and its MID cell replaces IID); in ZMASTER mode from the master row
    ''' matching IID. SURYO and BIKOU are only filled from a grid row and BUNRUICD only from the
    ''' master, so the others stay blank. Any exception shows a message and leaves the controls
    ''' unchanged.
    ''' </summary>
    Private Sub SetCtrl(ByVal IID As String, ByVal MODES As SetMode, Optional ByVal lRows As DataGridViewRow = Nothing)
        Dim xDT As New DataTable
        Dim Idx As Integer
        Dim DR() As DataRow

        Dim IKEY As String = ""
        Dim kenmei As String = ""
        Dim NAMAE As String = ""
        Dim KIKAKU As String = ""
        Dim TANI As String = ""
        Dim TANKA As String = ""
        Dim HINBAN As String = ""
        Dim BIKOU As String = ""
        Dim SURYO As String = ""
        Dim ROOTNO As String = ""
        Dim BUNRUICD As String = ""

        Try

            '項目毎に書き込み
            Select Case MODES
                Case SetMode.MITUMORI
                    IID = lRows.Cells("MID").Value
                    NAMAE = lRows.Cells("NAMAE").Value
                    KIKAKU = lRows.Cells("KIKAKU").Value
                    TANI = lRows.Cells("TANI").Value
                    TANKA = lRows.Cells("TANKA").Value
                    SURYO = lRows.Cells("SURYO").Value
                    BIKOU = lRows.Cells("BIKOU").Value
                    ROOTNO = lRows.Cells("ROOTNO").Value
                Case SetMode.ZMASTER
                    ' Filtering on IID needs that column to exist, so a cache with no columns
                    ' counts as no match rather than running Select.
                    If _dtMASTER.Columns.Count > 0 Then
                        DR = _dtMASTER.Select("IID='" & IID & "'", "MID")
                    Else
                        DR = Nothing
                    End If

                    If DR Is Nothing OrElse DR.Length = 0 Then
                        ' Only the row count of the fetched table is checked; the values are then
                        ' read again from _dtMASTER with the same filter.
                        xDT = GetMasterDATA_ID(IID)
                        If xDT.Rows.Count > 0 Then
                            DR = _dtMASTER.Select("IID='" & IID & "'", "MID")
                        Else
                            PTS.ShowMsg(5, "入力したIDに該当する材料データが存在しません。", "入力エラー")
                            Exit Sub
                        End If
                    End If

                    ' When several master rows share an IID, the first one in MID order is used.
                    NAMAE = DR(0).Item("NAMAE").ToString
                    KIKAKU = DR(0).Item("KIKAKU").ToString
                    TANI = DR(0).Item("TANI").ToString
                    TANKA = DR(0).Item("TANKA").ToString
                    ROOTNO = DR(0).Item("ROOTNO").ToString
                    BUNRUICD = DR(0).Item("BUNRUICD").ToString

            End Select

        Catch ex As Exception
            PTS.SaveLog(CStr(ex.ToString))
            PTS.ShowMsg(5, ex.Message, "データ選択エラー")
            Exit Sub
        End Try

        '参考書き込み
        txtIID.Text = IID
        txtSAGYONAME.Text = NAMAE
        txtKIKAKU.Text = KIKAKU
        txtKINGAKU.Text = TANKA

        txtSURYO.Text = SURYO
        txtBIKOU.Text = BIKOU

        lblROOTNO.Text = ROOTNO
        lblBUNRUICD.Text = BUNRUICD
        ' The unit defaults to the first item and moves to the first item whose text exactly
        ' equals TANI; an unknown unit keeps the first item. Changes of selection are copied into
        ' txtTANI by cmbTANI_SelectedIndexChanged.
        cmbTANI.SelectedIndex = 0

        '単位
		For Idx = 0 To cmbTANI.Items.Count - 1
			If TANI = cmbTANI.Items.Item(Idx).ToString Then
				cmbTANI.SelectedIndex = Idx
				Exit For
			End If
		Next 
        calTotal()
    End Sub

    '材料マスターID入力時のEnterキーイベント
    Private Sub txtIID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIID.KeyDown
        ' Other keys are ignored; on Enter the typed text is looked up in ZMASTER mode.
        If e.KeyCode <> Keys.Return Then Exit Sub
        SetCtrl(txtIID.Text, SetMode.ZMASTER)
    End Sub

    '品名検索時の中分類選択イベント
    Private Sub cmbBUNRUI2_SelectedIndexChanged_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbBUNRUI2.SelectedIndexChanged
        ' Clearing or resetting this combo gives index -1, which returns here at once. BUNRUIID
        ' takes the code of the major category and OYAID the code of the middle category, and both
        ' are passed to GetMasterDATA in that order. Each item in cmbZMASTER is
        ' "IID:NAMAE:KIKAKU:TANKA:TANI:MID", and its handler uses only the IID part.
        If Me.cmbBUNRUI2.SelectedIndex <= -1 Then Exit Sub
        Dim OYAID As String
        Dim BUNRUIID As String
        Dim xDT As DataTable
        Dim line As Integer

        BUNRUIID = cmbBunrui1.Items.Item(cmbBunrui1.SelectedIndex).ToString.Split(CType(":", Char())).GetValue(0)
        OYAID = Me.cmbBUNRUI2.Items.Item(cmbBUNRUI2.SelectedIndex).ToString.Split(CType(":", Char())).GetValue(0)

        xDT = New DataTable

        xDT = GetMasterDATA(OYAID, BUNRUIID, False)
        cmbZMASTER.Items.Clear()

        For line = 0 To xDT.Rows.Count - 1
            cmbZMASTER.Items.Add(xDT.Rows(line)("IID").ToString & ":" & xDT.Rows(line)("NAMAE").ToString & ":" & xDT.Rows(line)("KIKAKU").ToString & ":" & xDT.Rows(line)("TANKA").ToString & ":" & xDT.Rows(line)("TANI").ToString & ":" & xDT.Rows(line)("MID").ToString)
        Next
        ' With no item selected, the cmbZMASTER handler does nothing until the user picks one.
        ' lblBUNRUICD keeps the middle code for GetHojoData0525 to fall back on.
        cmbZMASTER.SelectedIndex = -1
        lblBUNRUICD.Text = OYAID
    End Sub

    '品名検索時の大分類選択イベント
    Private Sub cmbBunrui1_SelectedIndexChanged_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbBunrui1.SelectedIndexChanged
        ' Clears the entry, then lists the _dtBUNRUI rows whose OYAID equals the chosen major
        ' code, sorted by BUNRUICD, as "BUNRUICD:NAMAE". Items.Clear resets the middle combo's
        ' selection, and its handler exits on -1. lblROOTNO keeps the major code.
        Dim OYAID As String
        Dim DR() As DataRow
        If Me.cmbBunrui1.SelectedIndex <= -1 Then Exit Sub

        Call clsCtrl()

        Dim idx As Integer

        OYAID = Me.cmbBunrui1.Items.Item(cmbBunrui1.SelectedIndex).ToString.Split(CType(":", Char())).GetValue(0)
        DR = _dtBUNRUI.Select("OYAID='" & OYAID & "'", "BUNRUICD")

        cmbBUNRUI2.Items.Clear()

        For idx = 0 To DR.Length - 1
            cmbBUNRUI2.Items.Add(DR(idx)("BUNRUICD").ToString & ":" & DR(idx)("NAMAE").ToString)
        Next
        lblROOTNO.Text = OYAID
        cmbBUNRUI2.SelectedIndex = -1

    End Sub

    ''' <summary>
    ''' Finds the root and classification for the current ID. Combo selections come first and the
    ''' labels are the fallback. For example, major "12:..." and middle "305:..." give ROOT "12" and
    ''' BUNRUICD "305(12)"; a value taken from the label is used as it is, without the "(root)"
    ''' suffix. If either is still empty, a warning is shown and nothing is bound.
    ''' </summary>
    Private Function GetHojoData0525() As Boolean
        Try
            Dim KENMEI_ID As String = ""
            Dim ROOT As String = ""
            Dim BUNRUICD As String = ""

            KENMEI_ID = txtIID.Text
            If cmbBunrui1.SelectedIndex >= 0 Then
                ROOT = cmbBunrui1.SelectedItem.ToString.Split(CType(":", Char())).GetValue(0).ToString
            End If

            If cmbBUNRUI2.SelectedIndex >= 0 Then
                BUNRUICD = cmbBUNRUI2.SelectedItem.ToString.Split(CType(":", Char())).GetValue(0).ToString + "(" + ROOT + ")"
            End If

            If ROOT = "" Then
                ROOT = lblROOTNO.Text
            End If

            If BUNRUICD = "" Then
                BUNRUICD = lblBUNRUICD.Text
            End If

            If ROOT = "" Or BUNRUICD = "" Then
                PTS.ShowMsg(5, "登録マスターに無いIDの明細です。日報、集計などに反映されない可能性があります。", "明細情報取得エラー")
                Exit Function
            End If

            ' Receives the three shared auxiliary tables, which setHojoDT_DG then binds to their
            ' grids.
            Bind_HOJO_DT("", KENMEI_ID, BUNRUICD, ROOT, _dtROUMUHI, _dtTUIKA, _dtFUKUGO)

        Catch ex As Exception
            PTS.ShowMsg(5, ex.Message, "データ選択エラー")
            PTS.SaveLog(ex.ToString)
        End Try

    End Function

    ''' <summary>
    ''' Binds each shared auxiliary table to its own grid; only the first flag differs, False for
    ''' dgTUIKA.
    ''' </summary>
    Private Sub setHojoDT_DG()

        SetDG_FUKUGO(dgFUKUGO, _dtFUKUGO, True, False, True)

        SetDG_TUIKA(dgTUIKA, _dtTUIKA, False, False, True)

        SetDG_ROUMU(dgROUMU, _dtROUMUHI, True, False, True)

    End Sub

    '労務計算
    Private Sub CalRoumuShori(ByVal Idx As Integer)
        ' Idx -1 means "use the first row of _dtROUMUHI whose CHK is "1""; if no row is checked,
        ' Idx stays -1, no row matches and the man-hour box gets "0". The defaults are only filled
        ' when both txtROUMU and txtBUGAKARI are empty, so values the user typed are kept.
        Dim line As Integer
        Dim rTanka As Decimal
        Dim Reitanka As String
        Dim DR() As DataRow

        If Idx = -1 Then
            For line = 0 To _dtROUMUHI.Rows.Count - 1
                If _dtROUMUHI.Rows(line)("CHK").ToString = "1" Then
                    Idx = _dtROUMUHI.Rows(line)("ROWNO").ToString
                    Exit For
                End If
            Next
        End If

        If txtROUMU.Text = "" And txtBUGAKARI.Text = "" Then
            Reitanka = "0"
            If _dtROUMUHI.Rows.Count > 0 Then              '明細ゼロチェック
                DR = _dtROUMUHI.Select("ROWNO=" & Idx)
                If DR.Length > 0 Then                      '該当明細の有無チェック
                    If IsNumeric(DR(0)("TANKA").ToString) Then
                        Reitanka = DR(0)("TANKA").ToString
                    End If
                    txtBUGAKARI.Text = DR(0)("SURYO").ToString

                Else
                    txtBUGAKARI.Text = "0"
                End If
            Else
                txtBUGAKARI.Text = "0"
            End If


            ' The comparison is on text, so a row TANKA of "0.00" is not "0" and is kept.
            ' Otherwise the text after the first colon of the first cmbROUMU item is used; for
            ' example "A:5000" gives "5000".
            If Reitanka = "0" And cmbROUMU.Items.Item(0).ToString.Split(CType(":", Char())).Length > 1 Then
                Reitanka = cmbROUMU.Items.Item(0).ToString.Split(CType(":", Char())).GetValue(1)
            End If

            txtROUMU.Text = Reitanka
        Else
        End If

        rTanka = CDec(0)
        ' The same computed labor unit price is shown in three labels; CalFukugoShori reads
        ' lblROUMUTANKA.
        rTanka = CAL_ROUMU_LOCAL(CALMODE.ROUMU)         '労務単価取得
        lblROUMUTANKA.Text = PTS.CKanmaDEC(CStr(rTanka), "", _TANKAKETA)
        lblROUMU2.Text = PTS.CKanmaDEC(CStr(rTanka), "", _TANKAKETA)
        lblROUMUT.Text = PTS.CKanmaDEC(CStr(rTanka), "", _TANKAKETA)

    End Sub


    '追加計算
    Private Sub CalTuikaShori()
        '引数：なし
        '戻値：なし
        '追加
        Dim myTuika As Decimal

        ' lblTTANKA must hold text that CDec accepts; the result is rounded half-up at the NORMAL
        ' digit setting.
        myTuika = GetCalTuika(_dtTUIKA, CDec(lblTTANKA.Text), -1)

        lblTUIKAT.Text = PTS.CKanmaDEC(CStr(myTuika), "", MARUMEKETA.NORMAL, MARUME.HALF)

    End Sub

    '材料マスター検索時のリスト選択時イベント
    Private Sub cmbZMASTER_SelectedIndexChanged_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbZMASTER.SelectedIndexChanged
        ' Works like the ZMASTER path of SetCtrl, with these differences: quantity is reset to
        ' "0", the note is cleared, "<>" in KIKAKU becomes a line break, and root and
        ' classification come from the master row. After that it loads and binds the auxiliary
        ' tables and recalculates. Finally it focuses the quantity box with its text selected, so
        ' the user can type over it.
        Dim xDT As DataTable
        Dim Idx As Integer
        Dim DR() As DataRow

        Dim IKEY As String
        Dim NAMAE As String
        Dim KIKAKU As String
        Dim TANI As String
        Dim TANKA As String
        Dim ARRData() As String

        If Me.cmbZMASTER.SelectedIndex <= -1 Then Exit Sub

        ARRData = cmbZMASTER.Items.Item(cmbZMASTER.SelectedIndex).ToString.Split(CType(":", Char()))
        IKEY = ARRData(0)

        If _dtMASTER.Columns.Count > 0 Then
            DR = _dtMASTER.Select("IID='" & IKEY & "'", "MID")
        Else
            DR = Nothing
        End If

        If DR Is Nothing OrElse DR.Length = 0 Then
            xDT = New DataTable
            xDT = GetMasterDATA_ID(IKEY)
            If xDT.Rows.Count > 0 Then
                DR = _dtMASTER.Select("IID='" & IKEY & "'", "MID")
            Else
                PTS.ShowMsg(5, "入力したIDに該当する材料データが存在しません。", "入力エラー")
                Exit Sub
            End If
        End If

        NAMAE = DR(0).Item("NAMAE").ToString
        KIKAKU = DR(0).Item("KIKAKU").ToString
        TANI = DR(0).Item("TANI").ToString
        TANKA = DR(0).Item("TANKA").ToString


        '参考書き込み
        txtIID.Text = IKEY
        txtSAGYONAME.Text = NAMAE
        txtKIKAKU.Text = KIKAKU.Replace("<>", vbNewLine)
        txtKINGAKU.Text = TANKA
        txtSURYO.Text = "0"
        txtBIKOU.Text = ""
        lblROOTNO.Text = DR(0).Item("ROOTNO").ToString
        lblBUNRUICD.Text = DR(0).Item("BUNRUICD").ToString
        cmbTANI.SelectedIndex = 0

        '単位
        For Idx = 0 To cmbTANI.Items.Count - 1
            If TANI = cmbTANI.Items.Item(Idx).ToString Then
                cmbTANI.SelectedIndex = Idx
                Exit For
            End If
        Next
        '補助項目の読み込み
        GetHojoData0525()
        setHojoDT_DG()
        CalAll_0502()
        txtSURYO.Focus()
        txtSURYO.SelectAll()
    End Sub


    '補助項目　追加ボタン
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Needs a selected ID that is neither "" nor "---". The dialog gets the current master
        ' fields and shares _dtHOJO. The parent name is looked up by ROOTNO and the sub name by
        ' OYAID plus BUNRUICD; when no row matches, that property is not set.
        Dim fa As frmHOJOGenkaAdd
        Dim Drows() As DataRow

        If txtIID.Text = "---" Or txtIID.Text = "" Then
            PTS.ShowMsg(5, "補助項目を登録するマスターデータを選択後、「補助項目追加」をクリックしてください。", "補助項目追加エラー")
            Exit Sub
        End If


        fa = New frmHOJOGenkaAdd
        fa.ZMASTER_ID = txtIID.Text
        fa.ZMASTER_KIKAKU = txtKIKAKU.Text
        fa.ZMASTER_NAME = txtSAGYONAME.Text
        fa.BUNRUI_CD = lblBUNRUICD.Text
        fa.ROOT_NO = lblROOTNO.Text
        fa.ZMASTER_TANKA = txtKINGAKU.Text
        fa.ZMASTER_TANI = txtTANI.Text

        '追加
        Drows = _dtBUNRUI.Select("ROOTNO='" & lblROOTNO.Text & "'", "")
        If Drows.Length > 0 Then
            fa.ZMASTER_RNAME = Drows(0).Item("OYANAME").ToString
        End If

        Drows = _dtBUNRUI.Select("OYAID='" & lblROOTNO.Text & "' AND BUNRUICD='" & lblBUNRUICD.Text & "'", "")
        If Drows.Length > 0 Then
            fa.ZMASTER_BNAME = Drows(0).Item("NAMAE").ToString
        End If

        fa.HOJOTBL = _dtHOJO
        fa.ShowDialog()
        fa.Dispose()
    End Sub

    '件名追加ボタン
    Private Sub btnKenmei_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKenmei.Click
        ' Only an OK result changes anything. The chosen ID and branch go both to the labels and
        ' to _KENMEIID/_KENMEIEDA, which Button2 uses for print preview.
        Dim fs As New frmSelectKenmei
        If fs.ShowDialog() = Windows.Forms.DialogResult.OK Then
            lblKENMEIID.Text = fs.KENMEIID
            lblKENMEIEDA.Text = fs.KENMEIEDA
            txtKENMEI.Text = fs.KENMEINAME
            _KENMEIID = fs.KENMEIID
            _KENMEIEDA = fs.KENMEIEDA


            SetKK(True)
        End If
    End Sub

    ''' <summary>
    ''' The dialog's values are copied back after it closes, whatever result it returned.
    ''' </summary>
    Private Sub btnTanka_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTanka.Click
        Dim ts As frmTanka
        If txtIID.Text = "" Then
            PTS.ShowMsg(5, "材料マスターデータを選択してから実行してください。", "エラーです！")
            Exit Sub
        End If
        ts = New frmTanka
        ts.ZID = txtIID.Text
        ts.ZNAME = txtSAGYONAME.Text
        ts.ZKIKAKU = txtKIKAKU.Text
        ts.ZTANKA = txtKINGAKU.Text
        ts.ShowDialog()
        txtSAGYONAME.Text = ts.ZNAME
        txtKIKAKU.Text = ts.ZKIKAKU
        txtKINGAKU.Text = ts.ZTANKA

        ts.Dispose()
    End Sub

    ''' <summary>
    ''' Keeps txtTANI in step with the unit combo; Button3 passes txtTANI to its dialog.
    ''' </summary>
    Private Sub cmbTANI_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTANI.SelectedIndexChanged
        txtTANI.Text = CStr(cmbTANI.SelectedItem)
    End Sub

    ''' <summary>
    ''' Fills the same master fields and name lookups as Button3, but opens eDataWeb. Here single
    ''' quotes in lblROOTNO are doubled, which is how DataTable.Select escapes a quote inside a
    ''' string literal.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim fs As New eDataWeb
        Dim DR() As DataRow

        fs.ZMASTER_ID = txtIID.Text
        fs.ZMASTER_KIKAKU = txtKIKAKU.Text
        fs.ZMASTER_NAME = txtSAGYONAME.Text
        fs.BUNRUI_CD = lblBUNRUICD.Text
        fs.ROOT_NO = lblROOTNO.Text

        DR = _dtBUNRUI.Select("ROOTNO='" & lblROOTNO.Text & "'", "")
        If DR.Length > 0 Then
            fs.ZMASTER_RNAME = DR(0).Item("OYANAME").ToString
        End If

        DR = _dtBUNRUI.Select("OYAID='" & lblROOTNO.Text.Replace("'", "''") & "' AND BUNRUICD='" & lblBUNRUICD.Text & "'", "")
        If DR.Length > 0 Then
            fs.ZMASTER_BNAME = DR(0).Item("NAMAE").ToString
        End If
        fs.ShowDialog()
        fs.Dispose()
    End Sub

    ''' <summary>
    ''' Leave events on txtSURYO and txtKINGAKU share _isCalOK: the first one sets it and
    ''' recalculates, and later ones do nothing until the flag is False again.
    ''' </summary>
    Private Sub txtSURYO_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSURYO.Leave
        If _isCalOK = True Then Exit Sub
        _isCalOK = True
        CalAll_0502()
    End Sub

    ''' <summary>
    ''' _ViewDT is cleared even when the preview stops because _dtMain has no rows. The detail rows
    ''' are main data for the current ID and branch, filtered by GetMainData in MITUMORI mode. No
    ''' cover table is given, and view mode is "M".
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim DR() As DataRow = Nothing
        Dim SyukeiFilter As String = ""

        _ViewDT.Clear()

        If _dtMain.Rows.Count <= 0 Then
            PTS.ShowMsg(6, "見積り内容がありません！", "印刷プレビュー")
            Exit Sub
        End If

        Dim fa As New frmPrtDialog
        fa.TEISHUTUSAKI = ""

        fa.KENMEIID = _KENMEIID
        fa.EDA = _KENMEIEDA
        fa.KENMEINAME = txtKENMEI.Text

        Dim KoeiMainDt As New DataTable
        KoeiMainDt = GetMainDT(_KENMEIID, _KENMEIEDA)
        Dim KoeiFilterDt As New DataTable
        KoeiFilterDt = GetMainData(AddMode.MITUMORI, _KENMEIID, _KENMEIEDA, KoeiMainDt)

        fa.dtHYOUSHI = Nothing

        fa.dtKoujiKoumoku = _dtKOUJIKOUMOKU
        fa.dtShosai = KoeiFilterDt
        fa.VIEWMODE = "M"

        fa.ShowDialog()
        fa.Close()
        fa.Dispose()
    End Sub


    ''' <summary>
    ''' Handles btnDEL. It needs lblAUTONO filled, a selection in ComboBox1 and a whole number in
    ''' lblRowNo. The code before the first colon and the row number go to CallDelete. A missing
    ''' selection or a bad number raises an exception, which shows the message and is logged.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDEL.Click
        Dim myAUTONO As String
        Dim myRowNo As Integer

        Try
            If lblAUTONO.Text = "" Then
                PTS.ShowMsg(6, "データグリッドから取得後クリックしてください", "データ未選択です！")
                Exit Sub
            End If

            myRowNo = CInt(lblRowNo.Text)
            myAUTONO = ComboBox1.SelectedItem.ToString.Split(CType(":", Char())).GetValue(0)
            CallDelete(myAUTONO, CInt(lblRowNo.Text))
            clsCtrl()
            _isViewChg = True

        Catch ex As Exception
            PTS.ShowMsg(5, "データ取得エラーです。再度選択してください。", Me.Text)
            PTS.SaveLog(ex.ToString)
            Exit Sub
        End Try


    End Sub


    ''' <summary>
    ''' rTanka holds the labor unit price from lblROUMUTANKA and rKINGAKU holds the unit price from
    ''' txtKINGAKU; text that is not a number counts as 0. If H1 to H3 are all empty, they are first
    ''' filled with SURYO, TANKA and WARIMASI from the first checked row of _dtFUKUGO.
    ''' </summary>
    Private Sub CalFukugoShori()
        '変更

        Dim rH1, rH2, rH3 As Decimal
        Dim rTanka As Decimal      '単価
        Dim rSURYO As Decimal      '数量
        Dim rKINGAKU As Decimal      '金額
        Dim myH1, myH2, myH3 As Decimal

        Dim rROUMU As String
        Dim rTanka1 As String
        Dim rSURYO1 As String
        Dim rINTANKA As Decimal

        Dim idx As Integer

        rROUMU = CStr(lblROUMUTANKA.Text)
        rTanka1 = CStr(txtKINGAKU.Text)
        rSURYO1 = CStr(txtSURYO.Text)

        rTanka = CDec(0)
        rKINGAKU = CDec(0)
        rSURYO = CDec(0)

        If IsNumeric(rROUMU) = True Then
            rTanka = CDec(rROUMU)
        End If

        If IsNumeric(rTanka1) = True Then
            rKINGAKU = CDec(rTanka1)
        End If

        If IsNumeric(rSURYO1) = True Then
            rSURYO = CDec(rSURYO1)
        End If

        myH1 = CDec(0)
        myH2 = CDec(0)
        myH3 = CDec(0)
        rINTANKA = CDec(0)

        If txtH1.Text = "" And txtH2.Text = "" And txtH3.Text = "" Then
            For idx = 0 To _dtFUKUGO.Rows.Count - 1
                If _dtFUKUGO.Rows(idx)("CHK").ToString = "1" Then
                    txtH1.Text = _dtFUKUGO.Rows(idx)("SURYO").ToString
                    txtH2.Text = _dtFUKUGO.Rows(idx)("TANKA").ToString
                    txtH3.Text = _dtFUKUGO.Rows(idx)("WARIMASI").ToString
                    Exit For
                End If
            Next
        End If

        ' After that prefill, any H box that is still not a number counts as 1, so missing factors
        ' leave the result unchanged.
        If IsNumeric(txtH3.Text) = True Then
            myH3 = CDec(txtH3.Text)
        Else
            myH3 = CDec(1)
        End If
        '数量
        If IsNumeric(txtH1.Text) = True Then
            myH1 = CDec(txtH1.Text)
        Else
            myH1 = 1
        End If
        '単価（人工)
        If IsNumeric(txtH2.Text) = True Then
            rINTANKA = CDec(txtH2.Text)
        Else
            rINTANKA = CDec(1)
        End If


        ' Three stages: lbl1 uses the price and H1 only; lbl2 also applies H2; lbl3 also adds the
        ' labor unit price with H3. lbl3's formatted text is rounded again, half-up at S1, into
        ' lblFUKUGOT and copied to lblFUKUGO.
        lbl1.Text = PTS.CKanmaDEC(CStr(GetCalTanka2(rKINGAKU, 0, 1, myH1, 1)), "", _TANKAKETA)
        lbl2.Text = PTS.CKanmaDEC(CStr(GetCalTanka2(rKINGAKU, 0, 1, myH1, rINTANKA)), "", _TANKAKETA)
        lbl3.Text = PTS.CKanmaDEC(CStr(GetCalTanka2(rKINGAKU, rTanka, myH3, myH1, rINTANKA)), "", _TANKAKETA)
        lblFUKUGOT.Text = PTS.CKanmaDEC(lbl3.Text, "", MARUMEKETA.S1, MARUME.HALF)
        lblFUKUGO.Text = lblFUKUGOT.Text

    End Sub

    '金額
    Private Sub txtKINGAKU_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtKINGAKU.Leave
        ' Shares the _isCalOK guard with txtSURYO_Leave.
        If _isCalOK = True Then Exit Sub
        _isCalOK = True
        CalAll_0502()
    End Sub

    ''' <summary>
    ''' Runs on every change, so lblTANKA always shows the current raw text.
    ''' </summary>
    Private Sub txtKINGAKU_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtKINGAKU.TextChanged
        lblTANKA.Text = txtKINGAKU.Text
    End Sub

    ''' <summary>
    ''' Has no Handles clause. It copies lblROUMUT into lblROUMUTANKA, the label CalFukugoShori
    ''' reads as the labor unit price.
    ''' </summary>
    Private Sub lblROUMU_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        lblROUMUTANKA.Text = CStr(lblROUMUT.Text)
    End Sub


End Class
