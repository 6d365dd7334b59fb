' Handles editing of the estimate lines that the form keeps in _dtMain and shows in dgMITU. Adding
' a line reads the input controls and validates them, then picks or reuses a TMPNO key. It submits
' the main row through SubmitMitumori, plus one extra row for each checked "T" entry of _dtTUIKA.
' CallExec then writes every row flagged CHG = "1" through SetMainData, and the grid is rebuilt
' with BindMitumori, SetDG_MITUMORI_0506 and calTotal. The up/down buttons and the ComboBox1
' handler use the same rebuild path, after changing the row order (JUNJO) or the selected item
' (_KGID, _sMode).
Option Strict Off
Option Explicit On
Imports ValreRen.PTSClass
Partial Public Class frmMITUMORI2
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves each row of _dtMain whose CHG is "1" by building one MainData per row and passing it
    ''' to SetMainData with the row's AUTONO. A reply other than "OK" is shown and the loop goes on,
    ''' and True is still returned. Only an exception returns False. It stops at that row, and rows
    ''' written before it stay written.
    ''' </summary>
    Private Function CallExec() As Boolean
        Dim isEDIT As Boolean = False
        Dim strSQL As String = ""
		Dim iRet As String = ""
		Dim dt As New DataTable
        Dim dRow As DataRow
        Dim KID As String = ""
        Dim ZID As String = ""
        Dim ROOTNO As String = ""
        Dim NAMAE As String = ""
        Dim KIKAKU As String = ""
        Dim SURYO As String = ""
        Dim TANI As String = ""
        Dim TANKA As String = ""
        Dim KINGAKU As String = ""
        Dim BUNRUICD As String = ""
        Dim BIKOU As String = ""

        Dim GENKA As String = ""
        Dim GENKAR As String = ""
        Dim URINE As String = ""
        Dim URINER As String = ""
        Dim SSURYO As String = ""
        Dim SURYOR As String = ""
        Dim RO As String = ""
        Dim BU As String = ""
        Dim H1 As String = ""
        Dim H2 As String = ""
        Dim H3 As String = ""
        Dim HO As String = ""
        Dim HOJOMODE As String = ""
        Dim ROWNO As String = ""
        Dim VIEWNO As String = ""
        Dim TMPNO As String = ""
        Dim DELMARK As String = ""
        Dim RITSU As String = ""
        Dim VIEWTANKA As String = ""
        Dim VIEWKINGAKU As String = ""
        Dim YOBI1 As String = ""

        ' The empty filter keeps all rows, sorted by KID then ROWNO. VIEWNO comes from the
        ' position in this sorted array, counting unchanged rows too. For example, a changed row
        ' that sorts third gets "00003" even when the first two rows are unchanged.
        Dim dts() As DataRow = _dtMain.Select("", "KID,ROWNO")
        Dim preIID As String = ""

        ' INDATE takes one timestamp for the whole save, while UDATE is read again for each row.
        Dim NOW_DATE As String = Now.ToString
        Dim INDATE As String = ""
        For ii As Integer = 0 To dts.Length - 1
            If dts(ii).Item("CHG").ToString = "1" Then
                Dim prevAUTONO As String = dts(ii).Item("AUTONO").ToString
                Dim isEDIT_REC As Boolean = False
                If CDbl(prevAUTONO) > 0 Then
                    isEDIT_REC = True
                End If
                VIEWNO = (ii + 1).ToString("00000")

                Try
                    DELMARK = dts(ii).Item("DELMARK").ToString
                    TMPNO = dts(ii).Item("TMPNO").ToString
                    RITSU = dts(ii).Item("RITSU").ToString
                    VIEWTANKA = dts(ii).Item("VIEWTANKA").ToString
                    VIEWKINGAKU = dts(ii).Item("VIEWKINGAKU").ToString

                    KID = dts(ii).Item("KID").ToString
                    ZID = dts(ii).Item("ZID").ToString

                    ROOTNO = dts(ii).Item("ROOTNO").ToString
                    NAMAE = dts(ii).Item("NAMAE").ToString
                    KIKAKU = dts(ii).Item("KIKAKU").ToString
                    SURYO = dts(ii).Item("SURYO").ToString
                    TANI = dts(ii).Item("TANI").ToString
                    TANKA = dts(ii).Item("TANKA").ToString
                    KINGAKU = dts(ii).Item("KINGAKU").ToString
                    BUNRUICD = dts(ii).Item("BUNRUICD").ToString
                    BIKOU = dts(ii).Item("BIKOU").ToString
                    GENKA = dts(ii).Item("GENKA").ToString
                    GENKAR = dts(ii).Item("GENKAR").ToString
                    URINE = dts(ii).Item("URINE").ToString
                    URINER = dts(ii).Item("URINER").ToString
                    SSURYO = dts(ii).Item("SSURYO").ToString
                    SURYOR = dts(ii).Item("SURYOR").ToString
                    ' A blank or non-numeric ratio becomes "1", so it acts as a neutral factor in
                    ' the quantity product below and is stored that way.
                    If GENKAR.Trim = "" Or Not IsNumeric(GENKAR) Then GENKAR = "1"
                    If URINER.Trim = "" Or Not IsNumeric(URINER) Then URINER = "1"
                    If SURYOR.Trim = "" Or Not IsNumeric(SURYOR) Then SURYOR = "1"

                    RO = dts(ii).Item("RO").ToString
                    BU = dts(ii).Item("BU").ToString
                    H1 = dts(ii).Item("H1").ToString
                    H2 = dts(ii).Item("H2").ToString
                    H3 = dts(ii).Item("H3").ToString
                    HO = dts(ii).Item("HO").ToString
                    HOJOMODE = dts(ii).Item("HOJOMODE").ToString
                    ROWNO = dts(ii).Item("ROWNO").ToString
                    YOBI1 = dts(ii).Item("YOBI1").ToString

                    ' The MainData is created in MITUMORI mode for the current _KENMEIID /
                    ' _KENMEIEDA pair, so every saved row belongs to that pair.
                    Dim md As MainData = New MainData(AddMode.MITUMORI, _KENMEIID, _KENMEIEDA)
                    md.KID = KID
                    md.ROOTNO = ROOTNO
                    md.BUNRUICD = BUNRUICD
                    md.ZID = ZID
                    md.NAMAE = NAMAE
                    md.KIKAKU = KIKAKU
                    md.SURYO = SURYO
                    md.TANI = TANI
                    md.TANKA = TANKA
                    md.KINGAKU = KINGAKU
                    md.VIEWNO = VIEWNO
                    md.BIKOU = BIKOU
                    md.HOJOMODE = HOJOMODE
                    md.TMPNO = TMPNO
                    md.RITSU = RITSU
                    md.VIEWTANKA = VIEWTANKA
                    md.VIEWKINGAKU = VIEWKINGAKU

                    ' SSURYO is recomputed as quantity times ratio when both are numeric, for
                    ' example SURYO "2.5" and SURYOR "4" give 10. Otherwise the SSURYO read from
                    ' the row is kept. With Option Strict Off, the Decimal result is turned back
                    ' into a String on assignment.
                    If IsNumeric(SURYO) And IsNumeric(SURYOR) Then
                        SSURYO = CDec(SURYO) * CDec(SURYOR)
                    End If

                    md.GENKAR = GENKAR
                    md.URINER = URINER
                    md.SSURYO = SSURYO
                    md.SURYOR = SURYOR

                    ' PLUSTANKA is always written as "0.0", and SHAIN is taken from _TANTOCD
                    ' rather than from the row.
                    md.PLUSTANKA = "0.0"
                    md.SHAIN = _TANTOCD
                    md.DELMARK = DELMARK
                    md.YOBI1 = YOBI1

                    md.RO = RO
                    md.BU = BU
                    md.HO = HO
                    md.H1 = H1
                    md.H2 = H2
                    md.H3 = H3
                    md.ROWNO = ROWNO
                    md.INDATE = NOW_DATE
                    md.UDATE = Now.ToString

                    ' SetMainData reports success with the exact string "OK". Any other text is
                    ' shown to the user as the error message.
                    iRet = SetMainData(md, prevAUTONO)
                    If Not iRet = "OK" Then
                        PTS.ShowMsg(MsgType.FreeError, iRet, Me.Text)
                    End If
                Catch ex As Exception
                    ' The full exception text is both shown and logged before the method returns
                    ' False, and rows after this one are not written.
                    PTS.ShowMsg(MsgType.FreeError, "登録時にエラーが発生しました！" & vbCrLf & ex.ToString, Me.Text)
                    PTS.SaveLog(ex.ToString)
                    Return False
                End Try
            End If
        Next
        Return True
    End Function


	''' <summary>
	''' Enter moves to the amount box and selects its text, so typing replaces the old value instead
	''' of adding to it.
	''' </summary>
	Private Sub txtSURYO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSURYO.KeyDown
		If e.KeyCode = Keys.Enter Then
			txtKINGAKU.Focus()
			txtKINGAKU.SelectAll()
		End If
	End Sub

	''' <summary>
	''' Items are "ID:label" strings, and the part before the first colon becomes _KGID. With an
	''' empty list, _KGID keeps its earlier value and the reload below uses it.
	''' </summary>
	Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        If ComboBox1.Items.Count > 0 Then
            If ComboBox1.SelectedIndex < 0 Then
                PTS.ShowMsg(MsgType.FreeError, "工事項目を選択してください。", "データ取得エラー")
                Exit Sub
            End If
            _KGID = ComboBox1.SelectedItem.ToString().Split(":"c).GetValue(0)
        End If
		Dim mode_MODE As String = ""
		' Finds the row for _KGID in _dtKOUJIKOUMOKU and reads MODE from the first match.
		Dim drs() As DataRow = _dtKOUJIKOUMOKU.Select("IID='" & _KGID & "'")
		mode_MODE = drs(0).Item("MODE").ToString
		' MODE "A" selects FUKUGO and "B" selects ROUMU. Every other value, including "C" and
		' "BETU", selects NOTUSE.
		Select Case mode_MODE
			Case "A"
				_sMode = sMode.FUKUGO
			Case "B"
				_sMode = sMode.ROUMU
			Case "C"
				_sMode = sMode.NOTUSE
			Case "BETU"
				_sMode = sMode.NOTUSE
			Case Else
				_sMode = sMode.NOTUSE
		End Select
		' chgMode runs before the reload, so the grid below is built with the new _sMode.
		chgMode(True)

        ' Passing Nothing for the order list and the table makes BindMitumori return a fresh table
        ' for the new work item. The grid and totals are then rebuilt from it.
        _dtMain = BindMitumori(_KENMEIID, _KENMEIEDA, _KGID, Nothing, Nothing)
        SetDG_MITUMORI_0506(_KENMEIID, _KENMEIEDA, _dtMain, _KGID, Me.dgMITU, DGHLISTALL, Nothing, _sMode, _hMode, _SURYOKETA, _TANKAKETA, True, CheckBox3.Checked)
        calTotal()
    End Sub

    ''' <summary>
    ''' Enter moves focus to the add button, so the next Enter presses it.
    ''' </summary>
    Private Sub txtKINGAKU_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKINGAKU.KeyDown
        If e.KeyCode = Keys.Enter Then
            btnListAdd.Focus()
        End If
    End Sub

    Private Sub btnUP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUP.Click
        Call UpDownExec(True)
    End Sub

    Private Sub btnDN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDN.Click
        Call UpDownExec(False)
    End Sub

    ''' <summary>
    ''' Moves the selected row one place by rebuilding JUNJO as the list of AUTONO values in grid
    ''' order. The selected value is removed and inserted again at the new index. Example: AUTONO
    ''' 10, 20, 30 with the second row selected and isUP True gives 10, 30 after removal, then 20,
    ''' 10, 30 after inserting at index 0.
    ''' </summary>
    Private Sub UpDownExec(ByVal isUP As Boolean)
        If dgMITU.SelectedRows Is Nothing OrElse dgMITU.SelectedRows.Count = 0 Then Exit Sub

        Dim oMAX As Integer = 0
        Dim nMAX As Integer = 0
        Dim ctr As Integer = 0
        Dim dgr As DataGridViewRow
        Dim kid As String = ""
        Dim prePOSNO As String = ""
        Dim preAUTONO As String = "nil"
        Dim strAUTONO As String = ""
        Dim organizeFlg As Boolean = False
        Dim selIDX As Integer = 0
        Dim newSELIDX As Integer = 0
        Dim i As Integer = 0
        Dim strZAISHITU As String = ""
        dgr = dgMITU.SelectedRows(0)
        strAUTONO = ""
        prePOSNO = ""
        preAUTONO = "nil"

        strAUTONO = dgMITU.SelectedRows(0).Cells("AUTONO").Value.ToString
        Dim vIDX As Integer = dgMITU.SelectedRows(0).Index
        newSELIDX = 0

        If isUP = True Then
            ' The first row cannot move up and the last row cannot move down; both cases leave the
            ' grid as it is.
            If vIDX = 0 Then
                Exit Sub
            End If
            newSELIDX = vIDX - 1
        Else
            If vIDX = dgMITU.Rows.Count - 1 Then
                Exit Sub
            End If
            newSELIDX = vIDX + 1
        End If

        selIDX = 0
        organizeFlg = False
        JUNJO.Clear()
        For i = 0 To dgMITU.Rows.Count - 1
            strZAISHITU = dgMITU.Rows(i).Cells("AUTONO").Value.ToString
            JUNJO.Add(strZAISHITU)
        Next
        JUNJO.RemoveAt(vIDX)
        ' When the condition is false, the AUTONO goes back in at newSELIDX, which is what
        ' produces the swap with the neighbouring row.
        If dgMITU.SelectedRows(0).Index = dgMITU.Rows.Count Then
            JUNJO.Add(strAUTONO)
        Else
            JUNJO.Insert(newSELIDX, strAUTONO)
        End If
        ' The reordered JUNJO and the current _dtMain are passed to BindMitumori, and the same
        ' JUNJO drives the grid build. The return value is not assigned here.
        BindMitumori(_KENMEIID, _KENMEIEDA, _KGID, JUNJO, _dtMain)
        SetDG_MITUMORI_0506(_KENMEIID, _KENMEIEDA, _dtMain, _KGID, Me.dgMITU, DGHLISTALL, JUNJO, _sMode, _hMode, _SURYOKETA, _TANKAKETA, True, CheckBox3.Checked)
        calTotal()
        ' Reselecting the row at its new index lets repeated clicks keep moving the same line.
        ' _isViewChg records that the order changed.
        dgMITU.Rows(newSELIDX).Selected = True
        _isViewChg = True
    End Sub

    ''' <summary>
    ''' Enter in any of the three factor boxes runs CalFukugoShori and raises _isFUKUGO_CAL, so the
    ''' Leave that follows does not run it a second time.
    ''' </summary>
    Private Sub txtH123_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtH1.KeyDown, txtH2.KeyDown, txtH3.KeyDown
        If e.KeyCode = Keys.Enter Then
            _isFUKUGO_CAL = True
            Call CalFukugoShori()
        End If
    End Sub

    ''' <summary>
    ''' Leave runs the calculation only when no Enter came just before it; either way the flag ends
    ''' up False.
    ''' </summary>
    Private Sub txtH123_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtH1.Leave, txtH2.Leave, txtH3.Leave
        If _isFUKUGO_CAL Then
            _isFUKUGO_CAL = False
        Else
            Call CalFukugoShori()
        End If
    End Sub

    ''' <summary>
    ''' This local _KGID hides the form field of the same name. "-" is passed to the selection
    ''' dialog when no work item is chosen, and the field itself is not changed.
    ''' </summary>
    Private Sub btnGetMaster_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetMaster.Click
        Dim _KGID As String = "-"
        If ComboBox1.SelectedIndex >= 0 Then
            _KGID = ComboBox1.SelectedItem.ToString().Split(":"c).GetValue(0)
        End If

        Dim fzs As New frmZairyoSelect
        fzs.KoujiKoumokuID = _KGID
        fzs.isNIPPO = False
        ' The dialog is modal, so dtRET is read only after it closes. Only its first row is used,
        ' and a null or empty result changes nothing.
        fzs.ShowDialog()

        Dim dt As New DataTable
        dt = fzs.dtRET
        If Not dt Is Nothing Then
            If dt.Rows.Count > 0 Then
                Dim rootno As String = dt.Rows(0).Item("ROOTNO").ToString
                Dim bunruicd As String = dt.Rows(0).Item("BUNRUICD").ToString
                Dim iid As String = dt.Rows(0).Item("IID").ToString

                ' Each combo is set to the item whose ID part before the colon matches. If no item
                ' matches, that combo keeps its current selection.
                For ii As Integer = 0 To cmbBunrui1.Items.Count - 1
                    If cmbBunrui1.Items(ii).ToString.Split(":"c).GetValue(0) = rootno Then
                        cmbBunrui1.SelectedIndex = ii
                        Exit For
                    End If
                Next
                For ii As Integer = 0 To cmbBUNRUI2.Items.Count - 1
                    If cmbBUNRUI2.Items(ii).ToString.Split(":"c).GetValue(0) = bunruicd Then
                        cmbBUNRUI2.SelectedIndex = ii
                        Exit For
                    End If
                Next
                For ii As Integer = 0 To cmbZMASTER.Items.Count - 1
                    If cmbZMASTER.Items(ii).ToString.Split(":"c).GetValue(0) = iid Then
                        cmbZMASTER.SelectedIndex = ii
                        Exit For
                    End If
                Next

                txtIID.Text = iid
                txtSAGYONAME.Text = dt.Rows(0).Item("NAMAE").ToString
                txtKIKAKU.Text = dt.Rows(0).Item("KIKAKU").ToString
                txtTANI.Text = dt.Rows(0).Item("TANI").ToString
                txtSURYO.Text = dt.Rows(0).Item("SURYO").ToString
                ' The master TANKA fills both txtKINGAKU and lblTANKA. CalAll_0502 then recomputes
                ' the figures, and callBesshi sets the separate-sheet choice from ROOTNO.
                txtKINGAKU.Text = dt.Rows(0).Item("TANKA").ToString
                txtBIKOU.Text = dt.Rows(0).Item("BIKOU").ToString

                lblROOTNO.Text = rootno
                lblBUNRUICD.Text = bunruicd
                lblTANKA.Text = dt.Rows(0).Item("TANKA").ToString
                Call CalAll_0502()

                Call callBesshi(rootno)

            End If
        End If

        ' The dialog is disposed only after dtRET has been copied out.
        fzs.Dispose()

    End Sub

    ''' <summary>
    ''' For ROOTNO "800", the first cmbBesshi item is selected and the combo is enabled, but only
    ''' when the list has items. Any other ROOTNO clears the selection and leaves the Enabled state
    ''' unchanged.
    ''' </summary>
    Private Sub callBesshi(ByVal ROOTNO As String)
        If ROOTNO = "800" Then
            If cmbBesshi.Items.Count > 0 Then
                cmbBesshi.SelectedIndex = 0
                cmbBesshi.Enabled = True
            End If
        Else
            cmbBesshi.SelectedIndex = -1
        End If

    End Sub

    Private Sub btnListAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnListAdd.Click
        ' With nothing selected the ID stays empty, so the empty check below stops the add, as it
        ' does for an item whose ID part is blank.
        Dim taniKojiKoumokuID As String = ""
        If ComboBox1.SelectedIndex >= 0 Then
            taniKojiKoumokuID = ComboBox1.SelectedItem.ToString().Split(":"c).GetValue(0)
        End If

        If taniKojiKoumokuID = "" Then
            PTS.ShowMsg(MsgType.FreeError, "工事項目が選択されていません。", "登録エラーです")
            Exit Sub
        End If
        If txtSAGYONAME.Text = "" Then
            PTS.ShowMsg(MsgType.FreeError, "詳細名称が入力されていません。", "登録エラーです")
            Exit Sub
        End If
        If txtIID.Text = "" Then
            PTS.ShowMsg(MsgType.FreeError, "詳細登録用のデータIDが入力されていません。", "登録エラーです")
            Exit Sub
        End If

        ' A non-numeric quantity is offered as a comment line. Answering No cancels the add.
        ' Answering Yes sets isCommentLine, which is passed to SubmitMitumori and later skips the
        ' extra "T" rows.
        Dim iActReturn As DialogResult
        Dim isCommentLine As Boolean = False
        If Not IsNumeric(txtSURYO.Text) Then
            iActReturn = MessageBox.Show("数量の入力がありません。行区切り明細（コメント行）として登録しますか？", "データ登録確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If iActReturn <> DialogResult.Yes Then
                PTS.ShowMsg(MsgType.FreeError, "登録をキャンセルします。数量を入力後、再度「追加」を実行してください。", Me.Text)
                Exit Sub
            End If
            If iActReturn = DialogResult.Yes Then
                isCommentLine = True
            End If

        End If

        Dim blnRET As Boolean = False
        Dim SURYOKETA As Decimal = 0
        Dim ROUMU As Decimal = 0
        Dim BUGAKARI As Decimal = 0
        Dim hRITSU1 As Decimal = 0
        Dim hRITSU2 As Decimal = 0
        Dim hRITSU3 As Decimal = 0
        Dim H1_FUKUGO As Boolean = False
        Dim H2_FUKUGO As Boolean = False
        Dim H3_FUKUGO As Boolean = False

        If IsNumeric(txtH1.Text) Then
            hRITSU1 = CDec(txtH1.Text)
            H1_FUKUGO = True
        Else
            hRITSU1 = 1
        End If
        If IsNumeric(txtH2.Text) Then
            hRITSU2 = CDec(txtH2.Text)
            H2_FUKUGO = True
        Else
            hRITSU2 = 1
        End If
        If IsNumeric(txtH3.Text) Then
            hRITSU3 = CDec(txtH3.Text)
            H3_FUKUGO = True
        Else
            hRITSU3 = 1
        End If

        If IsNumeric(txtROUMU.Text) Then
            ROUMU = CDec(txtROUMU.Text)
        Else
            ROUMU = 0
        End If

        If IsNumeric(txtBUGAKARI.Text) Then
            BUGAKARI = CDec(txtBUGAKARI.Text)
        Else
            BUGAKARI = 0
        End If

        Dim TMPNO As String = ""
        ' An empty lblTMPNO means a new line. Its key is the work item ID, then the IID, then a
        ' yyMMddHHmmss timestamp, then HashMake(8). A non-empty label reuses the key of the row
        ' that was picked from the grid.
        If lblTMPNO.Text = "" Then
            TMPNO = taniKojiKoumokuID & txtIID.Text & Now.ToString("yyMMddHHmmss") & HashMake(8)
        Else
            TMPNO = lblTMPNO.Text
        End If

        Dim dr As DataRow
        ' A row already holding this TMPNO means an edit. Yes overwrites it: rows whose ZID equals
        ' TMPNO are removed from _dtMain and deleted from the MITU_<KENMEIID>-<KENMEIEDA> table,
        ' with single quotes doubled in the key. No offers to append the line as a new one
        ' instead, with lblAUTONO cleared and a fresh TMPNO; declining that too cancels the add.
        Dim drRETs() As DataRow = _dtMain.Select("TMPNO='" & TMPNO & "'")
        If drRETs.Length = 0 Then
        Else
            iActReturn = MessageBox.Show("データ選択後の修正データです。データの上書きになります。" & vbCrLf & "よろしいですか？", "データ上書き確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If iActReturn = DialogResult.Yes Then
                dr = drRETs(0)
                Dim drs() As DataRow = _dtMain.Select("ZID='" & TMPNO & "'")
                For ii As Integer = 0 To drs.Length - 1
                    _dtMain.Rows.Remove(drs(ii))
                Next

                Dim strSQL As String = ""
                Dim NOTSELECT As String = ""
                Dim Result As New DataTable
                strSQL = "DELETE MITU_" & _KENMEIID & "-" & _KENMEIEDA & " WHERE ZID='" & TMPNO.Replace("'", "''") & "'"
                Result = QueryDTData(strSQL, NOTSELECT)
            Else
                iActReturn = MessageBox.Show("修正データを新規データとして、最終行に追加しますか？", "データ登録確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If iActReturn = DialogResult.Yes Then
                    lblAUTONO.Text = ""
                    TMPNO = taniKojiKoumokuID & txtIID.Text & Now.ToString("yyMMddHHmmss") & HashMake(8)
                Else
                    PTS.ShowMsg(MsgType.FreeInfomation, "登録をキャンセルします。", "データ登録確認")
                    Exit Sub
                End If
            End If
        End If

        Dim sjkh As String = ""
        Dim bik As String = ""
        Dim HOSEI As String = "1.0"
        Dim H1 As String = ""
        Dim H2 As String = ""
        Dim H3 As String = ""
        sjkh = txtROUMU.Text         '入力されていなければ0
        bik = txtBUGAKARI.Text    '入力されていなければ1

        ' These string defaults, "0" for labour and "1" for the other factor, are the values
        ' passed to SubmitMitumori. They are not the Decimal values parsed earlier.
        If Not IsNumeric(sjkh) Then sjkh = "0"
        If Not IsNumeric(bik) Then bik = "1"

        ' HOSEI stays "1.0" unless a correction item is chosen, in which case its ID part before
        ' the colon is used.
        If cmbBugakeHosei.SelectedIndex >= 0 Then
            HOSEI = cmbBugakeHosei.SelectedItem.ToString().Split(":"c).GetValue(0)
        End If
        H1 = txtH1.Text
        H2 = txtH2.Text
        H3 = txtH3.Text
        If Not IsNumeric(H1) Then H1 = "1"
        If Not IsNumeric(H2) Then H2 = "1"
        If Not IsNumeric(H3) Then H3 = "1"

        Dim strBESSHI As String = ""
        '800番台は必ず別紙選択
        If txtIID.Text.Length > 3 AndAlso txtIID.Text.Substring(0, 3) = "800" Then
            ' strBESSHI stays empty unless the IID starts with "800", is longer than three
            ' characters and a separate sheet is selected.
            If cmbBesshi.SelectedIndex >= 0 Then
                strBESSHI = cmbBesshi.SelectedItem.ToString().Split(":"c).GetValue(0)
            End If
        End If

        ' The main row is submitted with type "M" and the TMPNO resolved above. The ratio, view
        ' and row numbers come from the hidden labels filled when a row was picked.
        blnRET = SubmitMitumori(_dtMain, lblAUTONO.Text, lblROOTNO.Text, taniKojiKoumokuID, _
                    txtIID.Text, lblBUNRUICD.Text, txtSAGYONAME.Text, txtKIKAKU.Text, _
                   txtSURYO.Text, txtTANI.Text, txtKINGAKU.Text, txtBIKOU.Text, "M", TMPNO, _
                   lblTTANKA.Text, lblGENKA.Text, lblGENKAR.Text, lblURINE.Text, lblURINER.Text, _
                   lblSSURYO.Text, lblSURYOR.Text, lblViewNo.Text, lblRowNo.Text, isCommentLine, _
                   H1, H2, H3, sjkh, bik, HOSEI, strBESSHI)

        ' Extra rows are added only when the main submit succeeded and the line is not a comment
        ' line.
        If Not blnRET Or isCommentLine Then
        Else
            Dim isKANSAN As Boolean = False
            '歩掛とする項目数については行管理とはしない
            Dim dt_TUIKA As New DataTable
            Dim POSNO As Integer = 0
            dt_TUIKA = _dtTUIKA
            Dim FLG As String = "0"
            Dim TANNAME As String = ""
            Dim TANSURYO As Decimal = 0.0
            Dim TANTANKA As Decimal = 0.0
            Dim TANKINGAKU As Decimal = 0.0

            Dim CALID As String = ""
            Dim STANI As String = ""
            Dim SKIKAKU As String = ""
            Dim SVIEWNAME As String = ""
            Dim WARIMASI As String = "1"
            Dim dsNAMAE As String = ""
            Dim MSYUBETU As String = ""
            Dim HENKOURITSU As String = "1"


            ' Only _dtTUIKA rows with CHK "1" and MODES "T" produce an extra row. Each one passes
            ' TMPNO in the slot where the main row passed txtIID.Text, with quantity "1", unit
            ' "式", lblTTANKA as the rate, the row's CALID and WARIMASI, and all factor arguments
            ' set to 1.
            For ii As Integer = 0 To dt_TUIKA.Rows.Count - 1
                FLG = "0"
                FLG = dt_TUIKA.Rows(ii).Item("CHK").ToString
                '追加されていない場合は次へ
                If FLG <> "1" Then
                    Continue For
                End If
                MSYUBETU = dt_TUIKA.Rows(ii).Item("MODES").ToString

                '計算機の場合
                TANSURYO = 0 : TANTANKA = 0
                CALID = "" : WARIMASI = "1"
                HENKOURITSU = "0"
                SVIEWNAME = "" : SKIKAKU = ""
                dsNAMAE = "1" : STANI = "式"

                If MSYUBETU = "T" Then
                    SVIEWNAME = dt_TUIKA.Rows(ii).Item("VIEWNAME").ToString
                    SKIKAKU = dt_TUIKA.Rows(ii).Item("KIKAKU").ToString
                    STANI = "式"
                    dsNAMAE = "1"
                    WARIMASI = dt_TUIKA.Rows(ii).Item("WARIMASI").ToString
                    HENKOURITSU = lblTTANKA.Text
                    CALID = dt_TUIKA.Rows(ii).Item("CALID").ToString
                    ' blnRET is overwritten by each extra submit, so the refresh below depends on
                    ' the last submit made.
                    blnRET = SubmitMitumori(_dtMain, "", lblROOTNO.Text, taniKojiKoumokuID, _
                        TMPNO, lblBUNRUICD.Text, SVIEWNAME, SKIKAKU, _
                                     dsNAMAE, STANI, HENKOURITSU, CALID, MSYUBETU, "H", WARIMASI, _
                                    lblGENKA.Text, lblGENKAR.Text, lblURINE.Text, lblURINER.Text, _
                                lblSSURYO.Text, lblSURYOR.Text, lblViewNo.Text, lblRowNo.Text, isCommentLine, _
                                1, 1, 1, 1, 1, 1, "")
                End If
            Next
        End If

        ' Changed rows are saved whether or not the submits succeeded, and the Boolean result of
        ' CallExec is not checked.
        Call CallExec()

        ' After a successful add, the table and grid are reloaded from scratch and the inputs are
        ' cleared. frmD is refreshed when open, the grid scrolls to its last row, and the view is
        ' marked as changed.
        If blnRET Then
            _dtMain = BindMitumori(_KENMEIID, _KENMEIEDA, _KGID, Nothing, Nothing)
            SetDG_MITUMORI_0506(_KENMEIID, _KENMEIEDA, _dtMain, _KGID, Me.dgMITU, DGHLISTALL, Nothing, _sMode, _hMode, _SURYOKETA, _TANKAKETA, True, CheckBox3.Checked)
            calTotal()
            clsCtrl()
            If Not frmD Is Nothing AndAlso frmD.isOPEN Then
                frmD.CallRefresh()
            End If
            If dgMITU.Rows.Count > 0 Then
                Me.dgMITU.FirstDisplayedScrollingRowIndex = Me.dgMITU.Rows.Count - 1
            End If

            _isViewChg = True
        End If


    End Sub

End Class
