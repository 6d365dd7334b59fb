Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.ControlChars
Imports Microsoft.Office.Interop
Imports ValreRen

Partial Public Class frmMITUMORI2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies each dgMITU cell edit into the matching _dtMain row, using the selected work item
    ''' (KID) and the edited row's ROWNO as the key, and flags both that row and the grid row as
    ''' changed.
    ''' </summary>
    Private Sub dgMITU_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgMITU.CellValueChanged
        ' isValueChg is cleared around the CHG cell write at the end of this handler. That write
        ' raises this event again, and with the flag off the nested call skips the DataRow update.
        If isValueChg = True Then
            Dim sFLD As String = ""
            Dim sROWNO As String = ""
            Dim sKID As String = ""
            If ComboBox1.SelectedIndex >= 0 Then
                ' ComboBox1 items read "IID:label", so only the part before the first colon is
                ' kept as the KID.
                sKID = ComboBox1.SelectedItem.ToString.Split(":").GetValue(0)
            End If
            ' With no work item selected, the edit is not copied to _dtMain, and the grid's CHG
            ' cell is not set either.
            If sKID = "" Then
                PTS.ShowMsg(PTSClass.MsgType.FreeError, "工事項目が選択されていません。", _
                            "登録エラーです", "", "")
                Exit Sub
            End If
            sFLD = dgMITU.Columns(e.ColumnIndex).Name
            ' ROWNO is part of the lookup key below, so an edit to that column is refused before
            ' anything is copied.
            If sFLD = "ROWNO" Then
                PTS.ShowMsg(PTSClass.MsgType.FreeError, "行番号は編集できません。", _
                            "編集エラー", "", "")
                Exit Sub
            End If
            sROWNO = dgMITU.Rows(e.RowIndex).Cells("ROWNO").Value
            ' The filter must match at least one _dtMain row, because drS(0) is used without a
            ' length check. Only the first match receives the value.
            Dim drS() As DataRow = _dtMain.Select("KID='" & sKID & "' AND ROWNO='" & sROWNO & "'")
            drS(0).BeginEdit()
            drS(0)(sFLD) = dgMITU.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
            ' CHG "1" marks the row as edited in _dtMain.
            drS(0)("CHG") = "1"
            drS(0).EndEdit()
        End If
        ' The same change mark is also shown in the grid's own CHG column.
        isValueChg = False
        Me.dgMITU.Rows(e.RowIndex).Cells("CHG").Value = "1"
        isValueChg = True
    End Sub
    ''' <summary>
    ''' Marks one line as deleted, both on the server and in _dtMain, and also marks every row whose
    ''' ZID equals that line's TMPNO. The grid and the totals are then redrawn. Nothing is removed
    ''' from _dtMain; rows only receive DELMARK "1".
    ''' </summary>
    Private Sub CallDelete(ByVal KGID As String, ByVal rowIDX As Integer)
        Dim sAUTONO As String = ""
        Dim sNMK As String = ""
        Dim sKIKK As String = ""
        Dim sTMPNO As String = ""

        ' Only a row that is not yet marked deleted (DELMARK null or empty) can be found, and at
        ' least one such row must exist for drS(0).
        Dim drS() As DataRow = _dtMain.Select("KID='" & KGID & "' AND ROWNO='" & rowIDX & "' AND (DELMARK IS NULL OR DELMARK='')")
        sAUTONO = drS(0)("AUTONO").ToString
        sNMK = drS(0)("NAMAE").ToString
        sKIKK = drS(0)("KIKAKU").ToString
        sTMPNO = drS(0)("TMPNO").ToString
        ' Nothing is sent or changed unless the user answers Yes. The prompt shows the line's
        ' AUTONO, its row number and its name plus spec.
        If MessageBox.Show("システムID：" & sAUTONO & "／行番号：" & rowIDX & _
                           "「" & sNMK & sKIKK & "」を削除します。よろしいですか？" & vbCrLf, _
                           "削除確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Dim sSQL As String = ""
            Dim sERRMsg As String = ""
            Dim DT As New DataTable
            sSQL = "UPDATE"
            sSQL &= " MITU_" & _KENMEIID & "-" & _KENMEIEDA & " ("
            sSQL &= "DELMARK,UDATE"
            sSQL &= ") VALUES ("
            sSQL &= "'1','" & Now.ToString & "')"
            sSQL &= " WHERE AUTONO=" & sAUTONO
            ' QueryDTData reports success by setting sERRMsg to "OK". Any other text is shown to
            ' the user, and the delete stops before _dtMain is touched.
            DT = QueryDTData(sSQL, sERRMsg)
            If sERRMsg <> "OK" Then
                PTS.ShowMsg(PTSClass.MsgType.FreeError, sERRMsg, Me.Text, "", "")
                Exit Sub
            End If
            drS(0).BeginEdit()
            drS(0)("DELMARK") = "1"

            ' Each _dtMain row whose ZID equals this line's TMPNO gets its own server UPDATE keyed
            ' by that ZID, and is then marked in memory. An error stops the loop at that point.
            For ii As Integer = 0 To _dtMain.Rows.Count - 1
                If sTMPNO = _dtMain.Rows(ii)("ZID").ToString Then
                    sSQL = "UPDATE"
                    sSQL &= " MITU_" & _KENMEIID & "-" & _KENMEIEDA & " ("
                    sSQL &= "DELMARK,UDATE"
                    sSQL &= ") VALUES ("
                    sSQL &= "'1','" & Now.ToString & "')"
                    sSQL &= " WHERE ZID='" & sTMPNO & "'"
                    DT = QueryDTData(sSQL, sERRMsg)
                    If sERRMsg <> "OK" Then
                        PTS.ShowMsg(PTSClass.MsgType.FreeError, sERRMsg, Me.Text, "", "")
                        Exit Sub
                    End If
                    _dtMain.Rows(ii)("DELMARK") = "1"
                End If
            Next

            drS(0).EndEdit()
            ' The grid is rebuilt from _dtMain for the same KID, so the rows now marked deleted
            ' are drawn again under the grid's own rules. CalTotal then recomputes the sums.
            SetDG_MITUMORI_0506(_KENMEIID, _KENMEIEDA, _dtMain, KGID, Me.dgMITU, Me.DGHLISTALL, Nothing, pubModule._sMode, _hMode, _SURYOKETA, _TANKAKETA, True, False)
            CalTotal()

        End If

    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged

    End Sub

    Private Sub cmbROUMU_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbROUMU.SelectedIndexChanged
        If cmbROUMU.SelectedIndex >= 0 Then
            ' cmbROUMU items take the form "name:price", so index 1 is the price written to
            ' txtROUMU. The recalculation runs only after loading has finished.
            txtROUMU.Text = cmbROUMU.SelectedItem.ToString.Split(":").GetValue(1)
            If _IsInit = True Then
                CalRoumuShori(-1)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns the labor amount from txtBUGAKARI, txtROUMU and the factor selected in
    ''' cmbBugakeHosei. Each input falls back to a default when it is missing: 0 for the two text
    ''' boxes and 1 for the factor.
    ''' </summary>
    Private Function CAL_ROUMU_LOCAL(ByVal CALMODES As CALMODE) As Decimal
        Dim cROUMU As Decimal = 0
        Dim IsBAIRITU As Boolean = False
        Dim cBugakari As Decimal = 0
        Dim cROUMUTANKA As Decimal = 0
        Dim cROUMUHOSEI As Decimal = 1

        ' Non-numeric or empty text leaves the value at 0, so the result then depends only on what
        ' PTS.CKanmaDEC returns for a zero input.
        If IsNumeric(txtBUGAKARI.Text) = True Then
            cBugakari = PTS.CKanmaDEC(txtBUGAKARI.Text, "", _TANKAKETA, PTSClass.MARUME.HALF)
        End If

        If IsNumeric(txtROUMU.Text) = True Then
            cROUMUTANKA = PTS.CKanmaDEC(txtROUMU.Text, "", _TANKAKETA, PTSClass.MARUME.HALF)
        End If

        ' The factor is the part of the selected item before the colon. With nothing selected, it
        ' stays 1.
        If cmbBugakeHosei.SelectedIndex >= 0 Then
            cROUMUHOSEI = CDec(cmbBugakeHosei.SelectedItem.ToString.Split(":").GetValue(0))
        End If


        ' CALMODE.ALL adds a second term, in which BUGAKARI and the price are combined first and
        ' the result is then combined with the factor. Every other mode returns only the first
        ' term.
        If CALMODES = CALMODE.ALL Then
            cROUMU += CDec(PTS.CKanmaDEC(cBugakari * cROUMUHOSEI, cROUMUTANKA, _TANKAKETA, PTSClass.MARUME.HALF)) + _
                      CDec(PTS.CKanmaDEC(PTS.CKanmaDEC(cBugakari, cROUMUTANKA, _TANKAKETA, PTSClass.MARUME.HALF), cROUMUHOSEI, _TANKAKETA, PTSClass.MARUME.HALF))
        Else
            cROUMU += CDec(PTS.CKanmaDEC(cBugakari * cROUMUHOSEI, cROUMUTANKA, _TANKAKETA, PTSClass.MARUME.HALF))
        End If
        Return cROUMU
    End Function

    ''' <summary>
    ''' Handles check and button clicks in the composite-price grid. CHK toggles a row's selection
    ''' in _dtFUKUGO, and SEL loads that row's quantity, price and surcharge into txtH1 to txtH3
    ''' before recalculating.
    ''' </summary>
    Private Sub dgFUKUGO_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgFUKUGO.CellContentClick
        If (TypeOf Me.dgFUKUGO.Columns(e.ColumnIndex) Is DataGridViewCheckBoxColumn _
                    Or TypeOf Me.dgFUKUGO.Columns(e.ColumnIndex) Is DataGridViewButtonColumn) AndAlso e.RowIndex <> -1 Then

            Dim sROWNO As String = ""
            sROWNO = dgFUKUGO.Rows(e.RowIndex).Cells("ROWNO").Value
            Dim sCHK As String = ""
            ' EditedFormattedValue gives the checkbox state the click has just produced, before
            ' the cell value is committed. It arrives as the text "True" or "False".
            sCHK = Me.dgFUKUGO.Rows(e.RowIndex).Cells("CHK").EditedFormattedValue
            Dim sFLD As String
            sFLD = Me.dgFUKUGO.Columns(e.ColumnIndex).Name
            If sFLD = "CHK" Then
                If sCHK = "True" Then
                    sCHK = "1"
                Else
                    sCHK = "0"
                End If

                ' The data table is updated first, and the grid is then rebound from it, so the
                ' grid shows what _dtFUKUGO holds.
                DT_CHK_Check(_dtFUKUGO, sROWNO, True, sCHK)
                SetDG_FUKUGO(dgFUKUGO, _dtFUKUGO, True, False, True)
                Dim ISCHK As Boolean = False
                ' After the change, the loop looks for any row still checked. Only when none is
                ' left is the user offered the chance to clear the three inputs.
                For ii As Integer = 0 To _dtFUKUGO.Rows.Count - 1
                    If _dtFUKUGO.Rows(ii)("CHK").ToString = "1" Then
                        ISCHK = True
                        Exit For
                    End If
                Next
                If ISCHK = False Then

                    Dim rMsgRet As System.Windows.Forms.DialogResult = MessageBox.Show("複合単価用の計算データをクリアしますか？", "クリア確認", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question)
                    If rMsgRet = Windows.Forms.DialogResult.Yes Then
                        Me.txtH1.Text = ""
                        Me.txtH2.Text = ""
                        Me.txtH3.Text = ""
                    End If
                End If

            ElseIf sFLD = "SEL" Then
                ' ROWNO is compared without quotes, so it must be numeric and must match a row,
                ' because dr(0) is used directly.
                Dim dr() As DataRow = Me._dtFUKUGO.Select("ROWNO=" & sROWNO)
                txtH1.Text = dr(0)("SURYO").ToString
                txtH2.Text = dr(0)("TANKA").ToString
                txtH3.Text = dr(0)("WARIMASI").ToString
                CalFukugoShori()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handles clicks in the labor grid. CHK flips the row's CHK in _dtROUMUHI, and SEL loads that
    ''' row's quantity and price into the labor inputs.
    ''' </summary>
    Private Sub dgROUMU_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgROUMU.CellContentClick
        If (TypeOf Me.dgROUMU.Columns(e.ColumnIndex) Is DataGridViewCheckBoxColumn _
                Or TypeOf Me.dgROUMU.Columns(e.ColumnIndex) Is DataGridViewButtonColumn) AndAlso e.RowIndex <> -1 Then
            Dim sROWNO As String = ""
            sROWNO = dgROUMU.Rows(e.RowIndex).Cells("ROWNO").Value
            Dim sFLD As String
            sFLD = Me.dgROUMU.Columns(e.ColumnIndex).Name

            If sFLD = "CHK" Then

                ' The new state comes from the value stored in _dtROUMUHI, not from the grid cell,
                ' and this grid is not rebound afterwards.
                Dim drS() As DataRow = _dtROUMUHI.Select("ROWNO=" & sROWNO)
                If drS.Length > 0 Then
                    If drS(0)("CHK").ToString = "1" Then
                        drS(0)("CHK") = "0"
                        ' The clear prompt appears only on uncheck, and only when no other row in
                        ' _dtROUMUHI is still checked.
                        Dim IsCHKON As Boolean = False
                        For ii As Integer = 0 To _dtROUMUHI.Rows.Count - 1
                            If _dtROUMUHI.Rows(ii)("CHK").ToString = "1" Then
                                IsCHKON = True
                                Exit For
                            End If
                        Next
                        If IsCHKON = False Then
                            Dim rMsgRet As System.Windows.Forms.DialogResult = MessageBox.Show("労務歩掛り用の計算データをクリアしますか？", "クリア確認", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question)
                            If rMsgRet = Windows.Forms.DialogResult.Yes Then
                                Me.txtROUMU.Text = ""
                                Me.txtBUGAKARI.Text = ""
                            End If
                        End If
                    Else
                        drS(0)("CHK") = "1"
                    End If
                End If

            ElseIf sFLD = "SEL" Then
                Dim sTANKA As String = "0"
                If Me._dtROUMUHI.Rows.Count > 0 Then
                    ' With no rows, or no row with this ROWNO, BUGAKARI becomes "0" and the price
                    ' keeps its default "0".
                    Dim dr As System.Data.DataRow() = Me._dtROUMUHI.Select("ROWNO=" & sROWNO)
                    If dr.Length > 0 Then
                        If IsNumeric(dr(0)("TANKA").ToString) Then
                            sTANKA = dr(0)("TANKA").ToString
                        End If
                        Me.txtBUGAKARI.Text = dr(0)("SURYO").ToString()

                    Else
                        Me.txtBUGAKARI.Text = "0"
                    End If
                Else
                    Me.txtBUGAKARI.Text = "0"
                End If

                ' A price of "0", whether stored or used as the default, is replaced by the price
                ' in the first cmbROUMU item. For example, a row with an empty TANKA and a first
                ' item "name:1500" gives txtROUMU "1500". cmbROUMU must hold at least one item
                ' here.
                If sTANKA = "0" And Me.cmbROUMU.Items(0).ToString.Split(":").Length > 1 Then
                    sTANKA = Me.cmbROUMU.Items(0).ToString.Split(":").GetValue(1)
                End If

                Me.txtROUMU.Text = sTANKA
                ' Each SEL resets the factor to the first item, which cmbBugakeHosei must
                ' therefore hold.
                Me.cmbBugakeHosei.SelectedIndex = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Pressing Enter in BUGAKARI, or in the price box below, recalculates labor, but only once the
    ''' form has finished loading.
    ''' </summary>
    Private Sub txtBUGAKARI_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBUGAKARI.KeyDown
        If e.KeyCode = Keys.Enter Then
            If _IsInit = True Then
                CalRoumuShori(-1)
            End If
        End If
    End Sub

    Private Sub txtROUMU_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtROUMU.KeyDown
        If e.KeyCode = Keys.Enter Then
            If _IsInit = True Then
                CalRoumuShori(-1)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Any edit to these inputs marks the current results as stale. CalAll_0502 sets _isCalOK back
    ''' to True. Text set in code, for example by the SEL handlers, also clears it.
    ''' </summary>
    Private Sub ctrl_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles txtKINGAKU.TextChanged, txtSURYO.TextChanged, txtH3.TextChanged, _
            txtH2.TextChanged, txtH1.TextChanged, txtROUMU.TextChanged, txtBUGAKARI.TextChanged
        Me._isCalOK = False
    End Sub

    Private Sub Button4_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Me.txtH1.Text = ""
        Me.txtH2.Text = ""
        Me.txtH3.Text = ""
    End Sub

    ''' <summary>
    ''' Index 0 needs cmbBugakeHosei to hold at least one item. After loading, this change also
    ''' triggers a labor recalculation through the factor's own handler.
    ''' </summary>
    Private Sub btnCLS2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCLS2.Click
        txtBUGAKARI.Text = ""
        cmbBugakeHosei.SelectedIndex = 0
        Me.txtROUMU.Text = ""
    End Sub

    ''' <summary>
    ''' Rebuilds the work-item list from the existing _dtKOUJIKOUMOKU without reloading it, so the
    ''' checkbox only changes whether parent entries are dropped. During loading InitOriginal sets
    ''' the box itself, and the _IsInit test keeps that from rebuilding the list twice.
    ''' </summary>
    Private Sub chkKKChg_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkKKChg.CheckedChanged
        If _IsInit = True Then
            Call SetKK(False)
        End If
    End Sub

    ''' <summary>
    ''' In the extra-cost grid, only the CHK column acts. Its new state is written to _dtTUIKA, the
    ''' grid is rebound and the extra costs are recalculated.
    ''' </summary>
    Private Sub dgTUIKA_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgTUIKA.CellContentClick
        If (TypeOf Me.dgTUIKA.Columns(e.ColumnIndex) Is DataGridViewCheckBoxColumn _
                Or TypeOf Me.dgTUIKA.Columns(e.ColumnIndex) Is DataGridViewButtonColumn) AndAlso e.RowIndex <> -1 Then
            Dim sROWNO As String = ""
            sROWNO = dgTUIKA.Rows(e.RowIndex).Cells("ROWNO").Value
            Dim sFLD As String
            sFLD = Me.dgTUIKA.Columns(e.ColumnIndex).Name

            If sFLD = "CHK" Then

                Dim drS() As DataRow = _dtTUIKA.Select("ROWNO=" & sROWNO)
                If drS.Length > 0 Then
                    ' EditedFormattedValue is the Boolean state produced by this click, before the
                    ' cell value is committed.
                    If dgTUIKA.Rows(e.RowIndex).Cells("CHK").EditedFormattedValue = False Then
                        drS(0)("CHK") = "0"
                    Else
                        drS(0)("CHK") = "1"
                    End If
                    SetDG_TUIKA(dgTUIKA, _dtTUIKA, False, False, True)
                    CalTuikaShori()

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens frmDG without blocking, on the same _dtMain object (a DataTable reference, not a
    ''' copy), with the selected KID, or "-" when none is selected.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        frmD = New frmDG
        frmD.frmMAIN = Me
        frmD.DT = Me._dtMain
        Dim sKID As String = "-"
        If ComboBox1.SelectedIndex >= 0 Then
            sKID = ComboBox1.SelectedItem.ToString.Split(":").GetValue(0)
        End If
        frmD.KID = sKID
        frmD.SURYOKETA = _SURYOKETA
        frmD.TANKAKETA = _TANKAKETA
        frmD.AllView = CheckBox3.Checked
        frmD.hMode = CInt(_hMode)
        frmD.sMode = CInt(pubModule._sMode)
        ' Show comes before CallRefresh, so the form is already displayed when it fills itself.
        frmD.Show()
        frmD.CallRefresh()
        frmD.Focus()
    End Sub
    ''' <summary>
    ''' Replaces _dtMain with the given table and redraws dgMITU for the selected KID, or "-" when
    ''' none is selected. The last grid argument is always False here, whatever CheckBox3 shows.
    ''' </summary>
    Public Sub GetDT(ByVal DT As DataTable)
        Me._dtMain = DT
        Dim sKID As String = "-"
        If ComboBox1.SelectedIndex >= 0 Then
            sKID = ComboBox1.SelectedItem.ToString.Split(":").GetValue(0)
        End If
        SetDG_MITUMORI_0506(_KENMEIID, _KENMEIEDA, Me._dtMain, sKID, Me.dgMITU, Me.DGHLISTALL, Nothing, pubModule._sMode, _hMode, _SURYOKETA, _TANKAKETA, True, False)
        CalTotal()
    End Sub


    Private Sub CheckBox3_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox3.CheckedChanged
        Dim skid As String = ""
        ' An error is raised only when the list has items but none is selected. An empty list
        ' redraws with an empty KID.
        If ComboBox1.Items.Count > 0 Then
            If ComboBox1.SelectedIndex < 0 Then
                PTS.ShowMsg(PTSClass.MsgType.FreeError, "工事項目を選択してください。", _
                            "データ取得エラー", "", "")
                Exit Sub
            Else
                skid = ComboBox1.SelectedItem.ToString.Split(":").GetValue(0)
            End If
        End If
        ' The final SetDG_MITUMORI_0506 argument follows CheckBox3. Everything else passed is the
        ' same in both branches.
        If CheckBox3.Checked = True Then
            SetDG_MITUMORI_0506(_KENMEIID, _KENMEIEDA, Me._dtMain, skid, Me.dgMITU, Me.DGHLISTALL, Nothing, pubModule._sMode, _hMode, _SURYOKETA, _TANKAKETA, True, True)
        Else
            SetDG_MITUMORI_0506(_KENMEIID, _KENMEIEDA, Me._dtMain, skid, Me.dgMITU, Me.DGHLISTALL, Nothing, pubModule._sMode, _hMode, _SURYOKETA, _TANKAKETA, True, False)
        End If
    End Sub

    ''' <summary>
    ''' CheckedChanged fires both for the button being cleared and for the one being set. The
    ''' Checked test lets only the newly set button change the mode, and chgMode is called with
    ''' False so that it does not set the radio buttons again.
    ''' </summary>
    Private Sub rbFUKUGO_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbFUKUGO.CheckedChanged
        If rbFUKUGO.Checked = True Then
            pubModule._sMode = sMode.FUKUGO
            Call chgMode(False)
        End If
    End Sub

    ''' <summary>
    ''' Shows the current mode and, after loading, stores its letter (A composite, B labor, C none)
    ''' in the MODE column of the _dtKOUJIKOUMOKU row whose IID equals _KGID.
    ''' </summary>
    Private Sub chgMode(ByVal ctrlChg As Boolean)
        Dim s As String = ""
        Dim sc As String = ""
        Select Case pubModule._sMode
            Case sMode.FUKUGO
                ' With ctrlChg True the matching radio button is checked, which runs that button's
                ' handler. That handler calls back here with False.
                If ctrlChg = True Then Me.rbFUKUGO.Checked = True
                s = "複合単価モード"
                sc = "A"
            Case sMode.ROUMU
                If ctrlChg = True Then Me.rbROUMU.Checked = True
                s = "労務費追加モード"
                sc = "B"
            Case sMode.NOTUSE
                If ctrlChg = True Then Me.rbNOT.Checked = True
                s = "追加無しモード"
                sc = "C"
        End Select
        ' During loading, no MODE value is written. After loading, nothing is written when no row
        ' has IID _KGID.
        If _IsInit = True Then
            Dim drs() As DataRow = _dtKOUJIKOUMOKU.Select("IID='" & _KGID & "'")
            If drs.Length > 0 Then
                drs(0)("MODE") = sc
            End If
        End If
        lblSMode.Text = s
    End Sub

    Private Sub rbROUMU_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbROUMU.CheckedChanged
        If rbROUMU.Checked = True Then
            pubModule._sMode = sMode.ROUMU
            Call chgMode(False)
        End If
    End Sub

    Private Sub rbNOT_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbNOT.CheckedChanged
        If rbNOT.Checked = True Then
            pubModule._sMode = sMode.NOTUSE
            Call chgMode(False)
        End If
    End Sub

    ''' <summary>
    ''' Recomputes every price shown for the line being edited. The base unit price comes from
    ''' txtKINGAKU, then labor, extra costs and the composite price are recalculated, and the totals
    ''' are multiplied out by the quantity.
    ''' </summary>
    Private Sub CalAll_0502()

        ' An empty amount becomes "0", so the labels below always start from a number.
        If txtKINGAKU.Text = "" Then txtKINGAKU.Text = "0"
        Me.lblTTANKA.Text = txtKINGAKU.Text

        ' The order is labor, extra, composite. The composite mode then takes lblFUKUGOT, which
        ' CalFukugoShori has just set, as the unit price.
        CalRoumuShori(-1)
        CalTuikaShori()
        CalFukugoShori()

        If pubModule._sMode = sMode.FUKUGO Then
            Me.lblTTANKA.Text = lblFUKUGOT.Text
        End If

        ' The three totals are recomputed only for a numeric quantity, at two decimal places with
        ' HALF rounding. Otherwise the earlier totals stay on screen.
        If IsNumeric(Me.txtSURYO.Text) Then
            lblRoumuTotal.Text = PTS.CKanmaDEC(lblROUMUT.Text, txtSURYO.Text, PTSClass.MARUMEKETA.S2, PTSClass.MARUME.HALF)
            lblTuikaTotal.Text = PTS.CKanmaDEC(lblTUIKAT.Text, txtSURYO.Text, PTSClass.MARUMEKETA.S2, PTSClass.MARUME.HALF)
            lblTGOUKEI.Text = PTS.CKanmaDEC(lblTTANKA.Text, txtSURYO.Text, PTSClass.MARUMEKETA.S2, PTSClass.MARUME.HALF)
        End If

        ' The result is marked as current even when the quantity was not numeric.
        _isCalOK = True

    End Sub

    ''' <summary>
    ''' clsCtrl also sets this index during loading, and the _IsInit test keeps that from starting a
    ''' calculation.
    ''' </summary>
    Private Sub cmbBugakeHosei_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbBugakeHosei.SelectedIndexChanged
        If _IsInit = True Then
            CalRoumuShori(-1)
        End If
    End Sub

    ''' <summary>
    ''' For each work item in ComboBox1, saves the display order as one text value. The AUTONO
    ''' values of its _dtMain rows, in VIEWNO order, are joined with commas and stored in the NAMAE
    ''' of that item's ROWNO "99999" row on the server.
    ''' </summary>
    Private Sub SetJUNJO()
        Dim sSQL As String = ""
        Dim sERRMsg As String = ""
        Dim dts As New DataTable
        Dim isUpdate As Boolean = False
        For ii As Integer = 0 To ComboBox1.Items.Count - 1
            Dim sKID As String = ""
            sKID = ComboBox1.Items(ii).ToString.Split(":").GetValue(0)
            Dim sPJ As String = ""

            ' Ordering runs only when _dtMain has more than five columns.
            If _dtMain.Columns.Count > 5 Then
                Dim drS() As DataRow = _dtMain.Select("KID='" & sKID & "'", "VIEWNO")

                For iii As Integer = 0 To drS.Length - 1
                    Dim sTEMPROW As String = drS(iii)("ROWNO").ToString
                    ' AUTONO is converted to Integer, so each row of this KID must hold a numeric
                    ' AUTONO.
                    Dim iTEMPROW As Integer = drS(iii)("AUTONO").ToString
                    ' Rows with an empty ROWNO, and the "99999" order row itself, are left out.
                    ' For example, AUTONO 12, 7 and 30 in VIEWNO order give "12,7,30".
                    If sTEMPROW = "" Or sTEMPROW = "99999" Then
                    Else
                        sPJ &= iTEMPROW
                        If iii < (drS.Length - 1) Then
                            sPJ &= ","
                        End If

                    End If
                Next

                ' Only an undeleted "99999" row counts when deciding between UPDATE and INSERT, so
                ' a deleted one leads to a new INSERT.
                If sPJ <> "" Then

                    sSQL = "SELECT"
                    sSQL &= " MITU_" & _KENMEIID & "-" & _KENMEIEDA
                    sSQL &= " WHERE KID='" & sKID & "' AND ROWNO='99999' AND (DELMARK IS NULL OR DELMARK='')"
                    dts = QueryDTData(sSQL, sERRMsg)
                    If sERRMsg <> "OK" Then
                        PTS.ShowMsg(PTSClass.MsgType.FreeError, sERRMsg, Me.Text, "", "")
                        Exit Sub
                    End If
                    isUpdate = False
                    If dts.Rows.Count > 0 Then
                        isUpdate = True
                    End If
                    If isUpdate = True Then
                        sSQL = "UPDATE"
                    Else
                        sSQL = "INSERT"
                    End If
                    sSQL &= " MITU_" & _KENMEIID & "-" & _KENMEIEDA
                    sSQL &= " (KID,ROWNO,NAMAE) VALUES ("
                    sSQL &= "'" & sKID & "',"
                    sSQL &= "'99999',"
                    sSQL &= "'" & sPJ & "'"
                    sSQL &= ")"
                    If isUpdate = True Then
                        sSQL &= " WHERE KID='" & sKID & "' AND ROWNO='99999' AND (DELMARK IS NULL OR DELMARK='')"
                    End If
                    ' A failed query stops the whole save, so work items later in the list keep
                    ' their previous order.
                    dts = QueryDTData(sSQL, sERRMsg)
                    If sERRMsg <> "OK" Then
                        PTS.ShowMsg(PTSClass.MsgType.FreeError, sERRMsg, Me.Text, "", "")
                        Exit Sub
                    End If

                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Opens the search dialog with the text in txtSearch and the category table. When it returns
    ''' rows, the first row fills the editor and the line is recalculated.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExpr.Click
        Dim sKCD As String = ""
        sKCD = txtSearch.Text
        Dim frm As New frmSS
        frm.strEXpr = sKCD
        frm.dtBUNRUI = _dtBUNRUI

        ' ShowDialog blocks until frmSS closes, and only then is dtRET read from it.
        frm.ShowDialog()

        Dim dtRET As New System.Data.DataTable
        dtRET = frm.dtRET


        If dtRET Is Nothing = False Then

            If dtRET.Rows.Count > 0 Then
                Dim sBCODE As String = dtRET.Rows(0)("ROOTNO").ToString
                Dim sBUNRUICD As String = dtRET.Rows(0)("BUNRUICD").ToString
                Dim sIID As String = dtRET.Rows(0)("IID").ToString
                ' Each combo is matched on the code before its first colon. When a combo has no
                ' matching code, its previous selection stays.
                For ii As Integer = 0 To Me.cmbBunrui1.Items.Count - 1
                    If Me.cmbBunrui1.Items(ii).ToString.Split(":").GetValue(0) = sBCODE Then
                        Me.cmbBunrui1.SelectedIndex = ii
                        Exit For
                    End If
                Next
                For ii As Integer = 0 To Me.cmbBUNRUI2.Items.Count - 1
                    If Me.cmbBUNRUI2.Items(ii).ToString.Split(":").GetValue(0) = sBUNRUICD Then
                        Me.cmbBUNRUI2.SelectedIndex = ii
                        Exit For
                    End If
                Next

                For ii As Integer = 0 To Me.cmbZMASTER.Items.Count - 1
                    If Me.cmbZMASTER.Items(ii).ToString.Split(":").GetValue(0) = sIID Then
                        Me.cmbZMASTER.SelectedIndex = ii
                        Exit For
                    End If
                Next
                Me.txtIID.Text = sIID
                Me.txtSAGYONAME.Text = dtRET.Rows(0)("NAMAE").ToString
                Me.txtKIKAKU.Text = dtRET.Rows(0)("KIKAKU").ToString
                Me.txtTANI.Text = dtRET.Rows(0)("TANI").ToString
                ' The found unit price goes both into the editable amount and into lblTANKA.
                Me.txtKINGAKU.Text = dtRET.Rows(0)("TANKA").ToString
                Me.lblROOTNO.Text = sBCODE
                Me.lblBUNRUICD.Text = sBUNRUICD
                Me.lblTANKA.Text = dtRET.Rows(0)("TANKA").ToString
                ' Prices are recalculated before CallBesshi is called with the ROOTNO code.
                Call CalAll_0502()
                CallBesshi(sBCODE)
            End If
        End If
        ' frmSS is disposed only after its result has been read, on both paths.
        frm.Dispose()
    End Sub

    Private Sub lblHTOTAL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblHTOTAL.Click

    End Sub


    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click

    End Sub
End Class
