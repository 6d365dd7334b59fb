Public Class frmSelectKenmei
    ''' <summary>
    ''' The selected case's ID, branch and name are set only in btnNext_Click when the user confirms
    ''' a row. After Cancel or a failed load they stay Nothing.
    ''' </summary>
    Private _KenmeiID As String
    Private _KenmeiEDA As String
    Private _KenmeiNAME As String
    ''' <summary>
    ''' _dtKenmei and _dtHyoshi are loaded once in Load. BindKenmei then filters them in memory on
    ''' every rebind, so changing a filter never queries the server again.
    ''' </summary>
    Private _dtKenmei As DataTable = New DataTable
    Private _dtHyoshi As DataTable = New DataTable
    Private _dtKK As DataTable = New DataTable
    ''' <summary>
    ''' Load sets SelectedIndex on both combos, which raises their SelectedIndexChanged handlers.
    ''' This flag stays False until the tables are loaded and the first bind is done, so those
    ''' handlers cannot run BindKenmei against empty tables.
    ''' </summary>
    Private _isInit As Boolean = False

    Public ReadOnly Property KENMEIID() As String
        Get
            Return _KenmeiID
        End Get
    End Property

    Public ReadOnly Property KENMEIEDA() As String
        Get
            Return _KenmeiEDA
        End Get
    End Property

    Public ReadOnly Property KENMEINAME() As String
        Get
            Return _KenmeiNAME
        End Get
    End Property

    Public ReadOnly Property dtKK() As DataTable
        Get
            Return (_dtKK)
        End Get
    End Property


    ''' <summary>
    ''' Load runs in this order: fill the combos, query KENMEIM, query HYOUSHIM, optionally
    ''' preselect the staff member, bind, and only then set _isInit. A failed query or an empty
    ''' KENMEIM closes the form before binding.
    ''' </summary>
    Private Sub frmSelectKenmei_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strSQL As String
        Dim errMSG As String

        '担当者マスターの読み込み
        cmbTANTO.Items.Clear()
        ' Combo items have the form "code:name", and BindKenmei takes the part before the first
        ' colon as the filter value. This first item yields "-", which BindKenmei treats as no
        ' filter.
        cmbTANTO.Items.Add("-:絞り込みなし")
        For i = 0 To _dtSHAIN.Rows.Count - 1
            Dim appCode As String = _dtSHAIN.Rows(i).Item("IID").ToString
            Dim cmbKENMEI_HIN As String = _dtSHAIN.Rows(i).Item("NAMAE").ToString
            cmbTANTO.Items.Add(appCode & ":" & cmbKENMEI_HIN)
        Next
        cmbTANTO.SelectedIndex = 0
        '提出先マスターの読み込み
        cmbTSAKI.Items.Clear()
        cmbTSAKI.Items.Add("-:絞り込みなし")
        For i = 0 To _dtTSAKIM.Rows.Count - 1
            Dim appCode As String = _dtTSAKIM.Rows(i).Item("IID").ToString
            Dim cmbKENMEI_HIN As String = _dtTSAKIM.Rows(i).Item("NAMAE").ToString
            cmbTSAKI.Items.Add(appCode & ":" & cmbKENMEI_HIN)
        Next
        cmbTSAKI.SelectedIndex = 0

        '件名マスターの読み込み
        strSQL = ""
        errMSG = ""

        ' Rows are ordered by IID descending. Because BindKenmei keeps that order and selects
        ' index 0, the highest matching IID is selected by default.
        strSQL = "SELECT KENMEIM WHERE IID<>'' AND (DELMARK IS NULL OR DELMARK='') ORDER BY IID DESC"
        _dtKenmei = QueryDTData(strSQL, errMSG)
        ' The text before the first colon of errMSG decides failure. For example, "NG:timeout"
        ' splits to "NG".
        If errMSG.Split(":").GetValue(0) = "NG" Then
            'KENMEIMデータ取得失敗
            PTS.ShowMsg(ValreRen.PTSClass.MsgType.FreeError, "サーバーと接続できません。" &
                    "サーバープログラムを確認して再起動してください。", "接続エラー", "", "")
            Close()
            Exit Sub
        ElseIf _dtKenmei.Rows.Count = 0 Then
            'KENMEIM未登録
            PTS.ShowMsg(ValreRen.PTSClass.MsgType.FreeError, "登録されている件名がありません。" &
                    "件名登録を行なってください。", "件名０件", "", "")
            btnNext.Enabled = False
            Close()
            Exit Sub
        Else
            strSQL = "SELECT HYOUSHIM WHERE AUTONO>0 AND (DELMARK IS NULL OR DELMARK='')"
            _dtHyoshi = QueryDTData(strSQL, errMSG)
            If errMSG.Split(":").GetValue(0) = "NG" Then
                PTS.ShowMsg(ValreRen.PTSClass.MsgType.FreeError, "サーバーと接続できません。" &
                        "サーバープログラムを確認して再起動してください。", "接続エラー", "", "")
                Close()
                Exit Sub
            End If
            ' The staff combo is preselected to the entry whose code equals _TANTOCD. _isInit is
            ' still False here, so the index change does not rebind; the single BindKenmei call
            ' below applies the choice.
            If chkTanto.Checked = True Then
                For j = 0 To cmbTANTO.Items.Count - 1
                    Dim Itanto As String = cmbTANTO.Items.Item(j).ToString.Split(":").GetValue(0)
                    If Itanto = _TANTOCD Then
                        cmbTANTO.SelectedIndex = j
                        Exit For
                    End If
                Next

            End If


            Call BindKenmei()
            _isInit = True
        End If

    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        ' Leaving with Back also clears the lock flag that CheckBox1_CheckedChanged sets.
        _Kenmei_lock = False
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Call Close()
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        If ListBox1.SelectedIndex >= 0 Then
            Dim cmbKENMEI As String = ListBox1.SelectedItem.ToString
            ' List items have the form "IID-EDA:NAME". The limit of 2 keeps any colons inside the
            ' name. For example, "1203-2:A:B" gives the name "A:B", then kEN "1203" and kENEDA
            ' "2". An item without a hyphen keeps the default branch "1".
            Dim kEN As String = Split(cmbKENMEI, ":", 2).GetValue(0)

            Dim KenName As String = Split(cmbKENMEI, ":", 2).GetValue(1)
            Dim kENEDA As String = "1"
            If kEN.Split("-").Length > 1 Then
                kENEDA = kEN.Split("-").GetValue(1)
                kEN = kEN.Split("-").GetValue(0)
            End If
            ' The choice is written both to the shared _Sagyo variables and to this form's
            ' properties, so callers can read it either way.
            _SagyoKenmei = KenName
            _SagyoKenmeiID = kEN
            _SagyoKenmeiEDA = kENEDA
            _KenmeiID = kEN
            _KenmeiEDA = kENEDA
            _KenmeiNAME = KenName
            DialogResult = System.Windows.Forms.DialogResult.OK
            Call Close()
        Else
            PTS.ShowMsg(ValreRen.PTSClass.MsgType.FreeError, "リストから件名を選択して下さい。", "件名を選択して下さい", "", "")
            Exit Sub
        End If
    End Sub

    Private Sub ListBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListBox1.KeyDown
        ' Enter only moves focus to btnNext. Confirming still needs the button itself.
        If e.KeyCode = Keys.Enter Then
            btnNext.Focus()

        End If
    End Sub

    ''' <summary>
    ''' While the lock is on, the main window title shows the selected list item. Turning it off
    ''' restores the plain title.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLock.CheckedChanged
        _Kenmei_lock = chkLock.Checked
        If _Kenmei_lock Then
            If ListBox1.SelectedIndex >= 0 Then
                MDIMain.Text = "e-システム.net[" & ListBox1.SelectedItem & "]"
            End If
        Else
            MDIMain.Text = "e-システム.net"
        End If
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        ' When the list is cleared with no selection, the title keeps its last text.
        If ListBox1.SelectedIndex >= 0 Then
            If _Kenmei_lock Then
                MDIMain.Text = "e-システム.net[" & ListBox1.SelectedItem & "]"
            Else
                MDIMain.Text = "e-システム.net"
            End If
        End If
    End Sub

    ''' <summary>
    ''' BindKenmei rebuilds ListBox1 from the cached tables. The supplier, staff and furigana
    ''' filters are combined with AND, and a row is listed only if none of them sets isOK to False.
    ''' </summary>
    Private Sub BindKenmei()
        Dim tanto As String = "-"
        Dim tsaki As String = "-"
        Dim furi As String = ""

        If cmbTANTO.SelectedIndex >= 0 Then
            Dim kToku As String = (cmbTANTO.SelectedItem.ToString)
            tanto = kToku.Split(":").GetValue(0)
        End If
        If cmbTSAKI.SelectedIndex >= 0 Then
            Dim kToku2 As String = (cmbTSAKI.SelectedItem.ToString)
            tsaki = kToku2.Split(":").GetValue(0)
        End If
        furi = txtFURIGANA.Text

        Me.ListBox1.Items.Clear()
        Dim dIDEDA As String
        Dim dID As String
        Dim dEDA As String
        Dim dNAME As String
        Dim hDr() As DataRow
        Dim isOK As Boolean
        For j = 0 To _dtKenmei.Rows.Count - 1
            dIDEDA = _dtKenmei.Rows(j).Item("IID").ToString & "-" & _dtKenmei.Rows(j).Item("EDA").ToString
            dID = _dtKenmei.Rows(j).Item("IID").ToString
            dEDA = _dtKenmei.Rows(j).Item("EDA").ToString
            dNAME = _dtKenmei.Rows(j).Item("NAMAE").ToString
            isOK = True
            '提出先・得意先選択時の検査処理
            If tsaki <> "-" Then
                ' When _dtHyoshi has no rows, the supplier filter cannot exclude anything, so
                ' every row passes it.
                If _dtHyoshi.Rows.Count > 0 Then
                    ' A row matches only when KENMEIID, KENMEIEDA and TSAKI are all equal. Values
                    ' are compared as strings built from the row's IID and EDA.
                    hDr = _dtHyoshi.Select("KENMEIID='" & dID &
                                       "' AND KENMEIEDA='" & dEDA &
                                       "' AND TSAKI='" & tsaki & "'")
                    If hDr.Length > 0 Then
                        '引き続き候補として検査する
                        isOK = True
                    Else
                        isOK = False
                        '該当無し
                    End If
                End If
            End If
            '見積担当者選択時の検査処理
            If tanto <> "-" Then
                ' The staff filter passes when either a HYOUSHIM row for this IID and EDA has
                ' MTANTO equal to the code, or the KENMEIM row's own SHAIN equals the code. With
                ' an empty _dtHyoshi, tantoOK stays True.
                Dim tantoOK As Boolean = True
                If _dtHyoshi.Rows.Count > 0 Then
                    hDr = _dtHyoshi.Select("KENMEIID='" & dID &
                                       "' AND KENMEIEDA='" & dEDA &
                                       "' AND MTANTO='" & tanto & "'")
                    If hDr.Length > 0 Then
                        '引き続き候補として検査する
                        tantoOK = True
                    Else
                        tantoOK = False
                        '該当無し
                    End If
                End If
                '上記表示（見積書）データで検査しても該当ならば、件名担当者にも該当はある
                If tanto = _dtKenmei.Rows(j).Item("SHAIN").ToString Then tantoOK = True
                If Not tantoOK Then isOK = False
            End If
            '物件名称ﾌﾘｶﾞﾅ入力選択時の検査処理
            If furi <> "" Then
                ' This is a prefix match using culture-sensitive StartsWith. For example, typing
                ' "ab" keeps "abc" but drops "xab".
                If _dtKenmei.Rows(j).Item("FURIGANA").ToString.StartsWith(furi) Then
                    '引き続き候補として検査する
                Else
                    isOK = False
                    '該当無し
                End If
            End If


            If isOK = True Then
                Me.ListBox1.Items.Add(dIDEDA & ":" & dNAME)
            End If

        Next
        ' Selecting index 0 raises ListBox1_SelectedIndexChanged, which refreshes the main window
        ' title when the lock is on.
        If Me.ListBox1.Items.Count > 0 Then
            Me.ListBox1.SelectedIndex = 0
        End If
    End Sub

    Private Sub cmbTSAKI_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTSAKI.SelectedIndexChanged
        ' Before _isInit is True these changes come from Load's own setup, so the rebind is
        ' skipped.
        If _isInit Then
            Call BindKenmei()
        End If
    End Sub

    Private Sub cmbTANTO_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTANTO.SelectedIndexChanged
        If _isInit Then
            Call BindKenmei()
        End If
    End Sub

    Private Sub txtFURIGANA_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFURIGANA.KeyDown
        ' Key code 13 is Enter, so the furigana filter applies only on Enter, or through Button3.
        If e.KeyCode = 13 Then
            Call BindKenmei()
        End If
    End Sub

 
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Clearing the text does not rebind by itself. The list keeps the old furigana filter
        ' until Enter or refresh.
        txtFURIGANA.Text = ""
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Call BindKenmei()
    End Sub

    Private Sub Button3_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.MouseEnter
        ' Hovering over Button3 swaps its image between the two refresh resources.
        Button3.Image = My.Resources.Resource1.refresh2
    End Sub

    Private Sub Button3_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.MouseLeave
        Button3.Image = My.Resources.Resource1.refresh1
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If cmbTSAKI.Items.Count > 0 Then
            ' Resetting to index 0 raises cmbTSAKI_SelectedIndexChanged, which rebinds without the
            ' supplier filter once _isInit is True.
            cmbTSAKI.SelectedIndex = 0

        End If
    End Sub

    Private Sub btnTANTO_Click(sender As System.Object, e As System.EventArgs) Handles btnTANTO.Click
        If cmbTANTO.Items.Count > 0 Then
            ' As with Button2, returning to the "-" entry triggers a rebind that drops the staff
            ' filter.
            cmbTANTO.SelectedIndex = 0

        End If
    End Sub

    ''' <summary>
    ''' chkTanto is read only in Load, where it decides whether the staff combo is preselected.
    ''' Changing it afterwards has no effect here.
    ''' </summary>
    Private Sub chkTanto_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkTanto.CheckedChanged

    End Sub
End Class
