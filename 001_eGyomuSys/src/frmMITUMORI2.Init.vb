' Loads, resets and drives the estimate entry form. On load, a wait dialog is shown and the three
' group boxes are disabled while Init and then InitOriginal run. Init calls pubNew and resets the
' editors. InitOriginal fills the unit, category and labour combos, loads the estimate table
' _dtMain through bindMitumori, and lists work items from _dtKOUJIKOUMOKU. A button click in the
' dgMITU grid finds the matching _dtMain row and either copies it into the editors or deletes it.
' Saving goes through CallExec, and closing runs SetJUNJO when _isViewChg is set.
Imports ValreRen
Partial Public Class frmMITUMORI2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Wraps the same _dtKOUJIKOUMOKU field that SetKK reads, so a table assigned here is what
    ''' SetKK(False) lists.
    ''' </summary>
    Public Property dtKOUJIKOUMOKU As DataTable
        Get
            Return _dtKOUJIKOUMOKU
        End Get
        Set(ByVal value As DataTable)
            _dtKOUJIKOUMOKU = value
        End Set
    End Property

    Private Sub Init()
        Me.DoubleBuffered = True
        Me.WindowState = FormWindowState.Maximized
        Call pubNew(Me, Nothing)
        '初期設定 コントロール初期設定()
        Call clsCtrl()
    End Sub
    ''' <summary>
    ''' SetJUNJO runs only when _isViewChg is True, and it finishes before the form closes, with the
    ''' wait dialog open around it.
    ''' </summary>
    Private Sub frmMITUMORI_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If _isViewChg Then
            Dim w As New Waitdialog
            w.Show()
            w.Refresh()
            SetJUNJO()
            w.Close()
        End If
    End Sub
    ''' <summary>
    ''' _IsOpen is True only while loading runs, and _IsInit becomes True once it is done. The group
    ''' boxes stay disabled in between so no input reaches half-initialised controls.
    ''' </summary>
    Private Sub frm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        _IsOpen = True
        Dim w As New Waitdialog
        w.Show()
        w.Refresh()
        GroupBox1.Enabled = False
        GroupBox2.Enabled = False
        GroupBox3.Enabled = False
        Call Init()
        Call InitOriginal()
        GroupBox1.Enabled = True
        GroupBox2.Enabled = True
        GroupBox3.Enabled = True
        w.Close()
        _IsInit = True
        _IsOpen = False
    End Sub
    ''' <summary>
    ''' Clears every editing field, label and helper grid for a fresh entry. The total labels and
    ''' lblROUMUT end as "0" rather than empty, cmbTANI and cmbBugakeHosei go back to their first
    ''' item, and cmbBesshi is left with no selection.
    ''' </summary>
    Private Sub clsCtrl()
        txtIID.Text = ""
        txtKIKAKU.Text = ""
        txtSURYO.Text = ""
        txtSAGYONAME.Text = ""
        txtKINGAKU.Text = ""
        lblRowNo.Text = ""
        lblViewNo.Text = ""
        lblGENKAR.Text = ""
        lblURINER.Text = ""
        lblBUNRUICD.Text = ""
        lblGENKA.Text = ""
        lblFUKUGO.Text = ""
        lbl1.Text = ""
        lbl2.Text = ""
        lbl3.Text = ""
        lblROOTNO.Text = ""
        lblROUMUT.Text = ""
        lblROUMUT.Text = "0"
        lblROUMU2.Text = ""
        lblROUMUTANKA.Text = ""
        lblRowNo.Text = ""
        lblURINER.Text = ""
        lblURINE.Text = ""
        lblSSURYO.Text = ""
        lblSURYOR.Text = ""
        lblTANKA.Text = ""
        lblTMPNO.Text = ""
        cmbTANI.SelectedIndex = 0
        Dim d As New DataTable
        txtBIKOU.Text = ""
        txtBUGAKARI.Text = ""
        txtH1.Text = ""
        txtH2.Text = ""
        txtH3.Text = ""
        txtROUMU.Text = ""
        cmbBugakeHosei.SelectedIndex = 0
        txtSURYO.Text = ""
        txtTANI.Text = ""
        lblAUTONO.Text = ""
        ' Each grid is unbound only when a source is present, so calling this on an empty form
        ' changes nothing there.
        If dgFUKUGO.DataSource IsNot Nothing Then dgFUKUGO.DataSource = Nothing
        If dgROUMU.DataSource IsNot Nothing Then dgROUMU.DataSource = Nothing
        If dgTUIKA.DataSource IsNot Nothing Then dgTUIKA.DataSource = Nothing
        lblFUKUGOT.Text = "0"
        lblTUIKAT.Text = "0"
        lblTTANKA.Text = "0"
        lblTGOUKEI.Text = "0"
        lblRoumuTotal.Text = "0"
        lblTuikaTotal.Text = "0"
        Me.cmbBesshi.SelectedIndex = -1
    End Sub

    Private Sub btnClear_Click(sender As System.Object, e As System.EventArgs) Handles btnClear.Click
        Call clsCtrl()
    End Sub
    ''' <summary>
    ''' cIDX is 1 only for a button column on a data row, so header clicks and ordinary cells fall
    ''' through; the Integer is read as a Boolean by the If below.
    ''' </summary>
    Private Sub dgMITU_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgMITU.CellContentClick
        Dim cIDX As Integer = If(TypeOf dgMITU.Columns(e.ColumnIndex) Is DataGridViewButtonColumn AndAlso e.RowIndex <> -1, 1, 0)
        Dim iZID As String
        Dim iBUNRUI2 As String
        Dim iBUNRUI1 As String
        Dim dr() As DataRow
        Dim w As DataTable
        Dim rno As String
        Dim autono As String
        Dim RID, dID, fID, TanI, F, Kazu, iNo As String
        Dim HojoTbl As String
        Dim mHosei As String
        Dim FJouken As String
        Dim cidx2 As Boolean
        Dim i As Integer

        If cIDX Then

            autono = ""
            iZID = ""
            dID = ""
            TanI = ""
            fID = ""
            F = ""
            Kazu = ""
            iNo = ""
            RID = ""

            w = New DataTable
            iBUNRUI2 = ""
            iBUNRUI1 = ""
            autono = dgMITU.Rows(e.RowIndex).Cells("AUTONO").Value
            lblRowNo.Text = dgMITU.Rows(e.RowIndex).Cells("rowno").Value
            rno = dgMITU.Rows(e.RowIndex).Cells("KID").Value
            FJouken = ""
            ' AUTONO is compared as a number. A negative value switches the lookup to KID plus
            ' ROWNO, so AUTONO "-1", KID "K1" and row "3" give the filter KID='K1' AND ROWNO='3'.
            ' Otherwise AUTONO itself is matched.
            If autono < 0 Then
                FJouken = "KID='" & rno & "' AND ROWNO='" & lblRowNo.Text & "'"
            Else
                FJouken = "KID='" & rno & "' AND AUTONO=" & autono
            End If
            ' The first matching row is used as-is, so the grid row and _dtMain must agree on
            ' these keys.
            dr = _dtMain.Select(FJouken)
            ' Only rows whose HOJOMODE is "M" can be opened or deleted here; any other value shows
            ' a message and stops.
            If Not (dr(0).Item("HOJOMODE").ToString = "M") Then
                PTS.ShowMsg(PTSClass.MsgType.FreeInfomation, "追加された補助項目は編集できません。" & vbNewLine & "削除する場合は、明細を選択後チェックを外してください。", "補助項目は選択できません", "", "")
                Exit Sub
            End If
            ' The clicked column's name picks the action: "SEL" loads the row into the editors,
            ' and "DEL" passes KID and the row number to CallDelete.
            HojoTbl = dgMITU.Columns(e.ColumnIndex).Name
            If HojoTbl = "SEL" Then
                DoubleBuffered = True
                cmbBunrui1.SelectedIndex = -1
                cmbBUNRUI2.SelectedIndex = -1
                Dim rtno, bncd As String
                rtno = dr(0).Item("ROOTNO").ToString
                bncd = dr(0).Item("BUNRUICD").ToString
                ' The YOBI1 match below runs only after callBesshi is given the row's ROOTNO. An
                ' empty YOBI1 disables cmbBesshi, while a value with no matching item leaves the
                ' combo as it was.
                callBesshi(rtno)
                Dim bs As String = dr(0).Item("YOBI1").ToString
                If bs <> "" Then
                    For i = 0 To Me.cmbBesshi.Items.Count - 1
                        If bs = Me.cmbBesshi.Items(i).ToString Then
                            cmbBesshi.Enabled = True
                            cmbBesshi.SelectedIndex = i
                            Exit For
                        End If
                    Next
                Else
                    cmbBesshi.SelectedIndex = -1
                    cmbBesshi.Enabled = False
                End If
                lblROOTNO.Text = rtno
                lblBUNRUICD.Text = bncd
                lblRowNo.Text = dr(0).Item("ROWNO").ToString
                lblViewNo.Text = dr(0).Item("ViewNO").ToString
                txtIID.Text = dgMITU.Rows(e.RowIndex).Cells("ZID").Value
                txtSAGYONAME.Text = dgMITU.Rows(e.RowIndex).Cells("NAMAE").Value
                txtKIKAKU.Text = dgMITU.Rows(e.RowIndex).Cells("KIKAKU").Value
                txtBIKOU.Text = dgMITU.Rows(e.RowIndex).Cells("BIKOU").Value
                txtKINGAKU.Text = dgMITU.Rows(e.RowIndex).Cells("TANKA").Value
                txtSURYO.Text = dgMITU.Rows(e.RowIndex).Cells("SURYO").Value
                lblGENKA.Text = dr(0).Item("GENKA").ToString
                lblGENKAR.Text = dr(0).Item("GENKAR").ToString
                lblURINE.Text = dr(0).Item("URINE").ToString
                lblURINER.Text = dr(0).Item("URINER").ToString
                lblSSURYO.Text = dr(0).Item("SSURYO").ToString
                lblSURYOR.Text = dr(0).Item("SURYOR").ToString
                mHosei = dr(0).Item("TMPNO").ToString
                lblTMPNO.Text = mHosei
                cidx2 = False
                ' A unit found in cmbTANI is selected there. A unit that is not listed goes into
                ' txtTANI, and the combo is left unselected.
                TanI = dgMITU.Rows(e.RowIndex).Cells("TANI").Value
                cmbTANI.SelectedIndex = -1
                For i = 0 To Me.cmbTANI.Items.Count - 1
                    If Me.cmbTANI.Items(i).ToString = TanI Then
                        cmbTANI.SelectedIndex = i
                        cidx2 = True
                        Exit For
                    End If
                Next
                If Not cidx2 Then
                    txtTANI.Text = TanI
                    cmbTANI.SelectedIndex = -1
                End If
                ' The three helper tables are emptied first, so GetHojoData0525 and
                ' Get_HOJOfromMITUMORI, keyed by the row's TMPNO, do not add to old lines before
                ' setHojoDT_DG shows them.
                _dtFUKUGO.Rows.Clear()
                _dtROUMUHI.Rows.Clear()
                _dtTUIKA.Rows.Clear()
                Call GetHojoData0525()
                Call Get_HOJOfromMITUMORI(_dtMain, mHosei, _dtROUMUHI, _dtTUIKA, _dtFUKUGO)
                Call setHojoDT_DG()
                txtROUMU.Text = dr(0).Item("RO").ToString
                txtBUGAKARI.Text = dr(0).Item("BU").ToString
                txtH1.Text = dr(0).Item("H1").ToString
                txtH2.Text = dr(0).Item("H2").ToString
                txtH3.Text = dr(0).Item("H3").ToString
                ' Items read "code:label", and only the part before the first colon is compared
                ' with HO, so HO "2" selects an item such as "2:...".
                For i = 0 To Me.cmbBugakeHosei.Items.Count - 1
                    If Me.cmbBugakeHosei.Items(i).ToString.Split(CChar(":")).GetValue(0) = dr(0).Item("HO").ToString Then
                        cmbBugakeHosei.SelectedIndex = i
                        Exit For
                    End If
                Next
                ' Totals are recalculated only after every field and helper grid has been filled
                ' from the row.
                Call CalAll_0502()
                txtSURYO.Focus()
                txtSURYO.SelectAll()
                lblAUTONO.Text = autono
                Refresh()
            ElseIf HojoTbl = "DEL" Then
                Call CallDelete(rno, lblRowNo.Text)
            End If
        End If
    End Sub

    Private Sub btnClose_Click(sender As System.Object, e As System.EventArgs) Handles btnClose.Click
        If Not frmD Is Nothing Then
            frmD.Close()
            frmD.Dispose()
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' Data is sent only after a Yes answer. _DataUpdate is set only when CallExec returns True,
    ''' and the wait dialog is closed on either result.
    ''' </summary>
    Private Sub btnADD_Click(sender As System.Object, e As System.EventArgs) Handles btnADD.Click
        Dim rc As DialogResult
        rc = MessageBox.Show("修正、追加したデータをリストの表示順でサーバーへ登録します。" & vbCrLf & _
                             "よろしいですか？", _
                             "データ登録確認", _
                             MessageBoxButtons.YesNo, _
                             MessageBoxIcon.Question)
        If rc = Windows.Forms.DialogResult.Yes Then
            Dim w As New Waitdialog
            w.Show()
            w.Refresh()
            If CallExec() Then
                w.Close()
                w.Dispose()
                PTS.ShowMsg(PTSClass.MsgType.FreeInfomation, "データ登録完了です。", "見積り登録", "", "")
                _DataUpdate = True
            Else
                w.Close()
                w.Dispose()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Lists work items in ComboBox1 and BETU items in cmbBesshi. Reload True rebuilds
    ''' _dtKOUJIKOUMOKU from _dtMain through bindKK first; False uses the table already held.
    ''' </summary>
    Private Sub SetKK(ByVal Reload As Boolean)
        Dim MODE, Sensaku As String
        ''サブ工事リスト作成
        Dim dr() As DataRow
        MODE = ""
        Sensaku = ""
        If Reload Then
            _dtKOUJIKOUMOKU = bindKK(_dtMain, _KENMEIID, _KENMEIEDA, Nothing, Nothing, _hMode, _SURYOKETA, _TANKAKETA)
        End If
        ComboBox1.Items.Clear()
        cmbBesshi.Items.Clear()
        For i As Integer = 0 To _dtKOUJIKOUMOKU.Rows.Count - 1
            ' A child row is listed as "IID:parent name ／ child name" only if its OYAID is found
            ' as an IID. Without a parent match, the child is left out.
            If Not _dtKOUJIKOUMOKU.Rows(i).Item("OYAID").ToString = "" Then
                dr = _dtKOUJIKOUMOKU.Select("IID='" & _dtKOUJIKOUMOKU.Rows(i).Item("OYAID").ToString & "'")
                If dr.Length > 0 Then
                    ComboBox1.Items.Add(_dtKOUJIKOUMOKU.Rows(i).Item("IID").ToString & ":" & dr(0).Item("NAMAE").ToString & " ／ " & _dtKOUJIKOUMOKU.Rows(i).Item("NAMAE").ToString)
                    ' With chkKKChg checked, the parent's own "IID:name" entry is removed, but
                    ' only when it was added earlier. A parent listed after its child stays in the
                    ' list.
                    If chkKKChg.Checked Then
                        ComboBox1.Items.Remove(_dtKOUJIKOUMOKU.Rows(i).Item("OYAID").ToString & ":" & dr(0).Item("NAMAE").ToString)
                    End If
                End If
            Else
                ComboBox1.Items.Add(_dtKOUJIKOUMOKU.Rows(i).Item("IID").ToString & ":" & _dtKOUJIKOUMOKU.Rows(i).Item("NAMAE").ToString)
            End If
            ' The MODE "BETU" test is made for every row, whether or not it was added to
            ' ComboBox1.
            If _dtKOUJIKOUMOKU.Rows(i).Item("MODE").ToString = "BETU" Then
                Me.cmbBesshi.Items.Add(_dtKOUJIKOUMOKU.Rows(i).Item("IID").ToString & ":" & _dtKOUJIKOUMOKU.Rows(i).Item("NAMAE").ToString)
            End If
        Next

        ' The first entry is selected only when at least one item was added.
        If ComboBox1.Items.Count > 0 Then
            ComboBox1.SelectedIndex = 0
        End If

    End Sub
    ''' <summary>
    ''' Copies the shared case name and IDs into the form and fills the lookup combos from _dtBUNRUI
    ''' and _dtRoumu. It then loads _dtMain and lists work items.
    ''' </summary>
    Private Sub InitOriginal()
        Me.Text = "見積り業務～登録･修正フォーム"
        Me.txtKENMEI.Text = _SagyoKenmei
        _KENMEIID = _SagyoKenmeiID
        _KENMEIEDA = _SagyoKenmeiEDA
        lblKENMEIID.Text = _KENMEIID
        lblKENMEIEDA.Text = _KENMEIEDA
        Dim rno, vno As String
        Dim i As Integer
        Dim dr() As DataRow
        rno = ""
        vno = ""
        Try
            Tanni_Bind(Me.cmbTANI, False)
            cmbBunrui1.Items.Clear()
            ' Only categories whose ROOTNO is not '0', not empty and not null are listed, sorted
            ' by ROOTNO, as "ROOTNO:OYANAME".
            dr = _dtBUNRUI.Select("ROOTNO<>'0' AND NOT ROOTNO IS NULL AND ROOTNO<>''", "ROOTNO")
            For i = 0 To dr.Length - 1
                cmbBunrui1.Items.Add(dr(i).Item("ROOTNO").ToString & ":" & dr(i).Item("OYANAME").ToString)
            Next

            cmbROUMU.Items.Clear()
            Dim r As String
            Dim t As String
            For i = 0 To _dtRoumu.Rows.Count - 1
                r = _dtRoumu.Rows(i).Item("NAMAE").ToString
                t = _dtRoumu.Rows(i).Item("TANKA").ToString
                ' Labour entries read "NAMAE:TANKA", joining each name with its unit price.
                cmbROUMU.Items.Add(r & ":" & t)
            Next
            ''新追加
            chkKKChg.Checked = True
            _dtMain = bindMitumori(_KENMEIID, _KENMEIEDA, Nothing, Nothing, Nothing, _isViewChg)
            ' chkKKChg is checked before this call, so parent entries are pruned. Because Reload
            ' is False, _dtKOUJIKOUMOKU must already hold a table here, for example set through
            ' the dtKOUJIKOUMOKU property.
            SetKK(False)
        Catch ex As Exception
            ' Errors are shown and logged but not rethrown, so loading goes on with whatever was
            ' filled before the failure.
            PTS.ShowMsg(PTSClass.MsgType.FreeError, ex.ToString, Me.Text, "", "")
            PTS.SaveLog(ex.ToString)

        End Try
    End Sub
End Class
