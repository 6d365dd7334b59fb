Imports ValreRen

''' <summary>
''' 件名マスター（KENMEIM）の登録・修正・削除。削除は DELMARK='1'（件名選択などの一覧から外れる）。
''' 担当者（SHAIN）は社員ID、受注先（TSAKI）は得意先名、工期は yyyy/MM/dd、有効期限（YKIGEN）は yyyyMMdd で書く。
''' </summary>
Public Class frmKenmei
    ''' <summary>
    ''' This holds the rows shown in ListBox1 in the same order, so a list index is also a row index
    ''' here.
    ''' </summary>
    Private _dtKenmei As DataTable = New DataTable

    Private Sub frmKenmei_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim w As New Waitdialog

        w.Show()
        w.Refresh()

        pubNew(Me, Nothing)

        '担当者マスターの読み込み
        cmbSHAIN.Items.Clear()
        For i As Integer = 0 To _dtSHAIN.Rows.Count - 1
            ' Items are IID:NAMAE. btnADD_Click saves only the part before the colon as SHAIN.
            cmbSHAIN.Items.Add(_dtSHAIN.Rows(i).Item("IID").ToString & ":" & _dtSHAIN.Rows(i).Item("NAMAE").ToString)
        Next
        '得意先マスターの読み込み（受注先名）
        cmbTSAKI.Items.Clear()
        For i As Integer = 0 To _dtTSAKIM.Rows.Count - 1
            ' Only names are listed, with no code. Whatever text the combo holds is saved as
            ' TSAKI.
            cmbTSAKI.Items.Add(_dtTSAKIM.Rows(i).Item("NAMAE").ToString)
        Next

        ' The form starts in new-entry mode with the logged-in employee preselected, then the list
        ' is loaded.
        Call clsCtrl()
        Call BindKenmei()

        Me.Enabled = True
        w.Close()

    End Sub

    ''' <summary>
    ''' 件名一覧（件名選択と同じ条件・並び、「IID-EDA:名称」）を読み直す。
    ''' </summary>
    Private Sub BindKenmei()
        Dim errMSG As String = ""

        ' IID<>'' skips rows without an ID, and the list is ordered by IID from highest to lowest.
        _dtKenmei = QueryDTData("SELECT KENMEIM WHERE IID<>'' AND (DELMARK IS NULL OR DELMARK='') ORDER BY IID DESC", errMSG)
        Me.ListBox1.Items.Clear()
        ' The list was already cleared, so a failed read leaves it empty.
        If errMSG <> "OK" Then
            PTS.ShowMsg(PTSClass.MsgType.FreeError, "件名データを取得できません。" & errMSG, "件名データ取得エラー", "", "")
            Exit Sub
        End If
        For j As Integer = 0 To _dtKenmei.Rows.Count - 1
            Me.ListBox1.Items.Add(_dtKenmei.Rows(j).Item("IID").ToString & "-" & _dtKenmei.Rows(j).Item("EDA").ToString & ":" & _
                                  _dtKenmei.Rows(j).Item("NAMAE").ToString)
        Next
    End Sub

    '一覧で選んだ件名を入力欄に表示する
    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        If ListBox1.SelectedIndex < 0 Then Exit Sub

        ' The selected index maps straight to the table row, because BindKenmei adds rows in table
        ' order.
        With _dtKenmei.Rows(ListBox1.SelectedIndex)
            lblAUTONO.Text = .Item("AUTONO").ToString
            txtID.Text = .Item("IID").ToString
            txtEDA.Text = .Item("EDA").ToString
            txtName.Text = .Item("NAMAE").ToString
            txtFURIGANA.Text = .Item("FURIGANA").ToString
            cmbSHAIN.SelectedIndex = GetComboINdex(cmbSHAIN, .Item("SHAIN").ToString)
            cmbTSAKI.Text = .Item("TSAKI").ToString
            ' An empty or invalid date leaves its picker at the previous value.
            If IsDate(.Item("KOUKIS").ToString) Then dtpKOUKIS.Value = CDate(.Item("KOUKIS").ToString)
            If IsDate(.Item("KOUKIE").ToString) Then dtpKOUKIE.Value = CDate(.Item("KOUKIE").ToString)
            txtTKINGAKU.Text = .Item("TKINGAKU").ToString
            Dim dYKIGEN As Date
            If Date.TryParseExact(.Item("YKIGEN").ToString, "yyyyMMdd", Nothing, Globalization.DateTimeStyles.None, dYKIGEN) Then dtpYKIGEN.Value = dYKIGEN
        End With
        '件名ID・枝番は見積データ（MITU_ID-枝番）の名前なので、登録後は変えない
        txtID.ReadOnly = True
        txtEDA.ReadOnly = True
    End Sub

    Private Sub btnADD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnADD.Click

        '入力チェック
        If txtID.Text = "" OrElse txtEDA.Text = "" Then
            PTS.ShowMsg(PTSClass.MsgType.FreeError, "件名IDと枝番を入力してください。", "入力エラーです", "", "")
            txtID.Focus()
            Exit Sub
        End If
        If Not IsTableKey(txtID.Text) OrElse Not IsTableKey(txtEDA.Text) Then
            PTS.ShowMsg(PTSClass.MsgType.FreeError, "件名ID・枝番に使用できない文字が含まれています（文字・数字・_ のみ）。", "入力エラーです", "", "")
            txtID.Focus()
            Exit Sub
        End If
        If txtName.Text = "" Then
            PTS.ShowMsg(PTSClass.MsgType.FreeError, "件名を入力してください。", "入力エラーです", "", "")
            txtName.Focus()
            Exit Sub
        End If
        ' Commas are stripped and a blank becomes 0. For example, 1,200,000 is stored as 1200000.
        Dim strKINGAKU As String = txtTKINGAKU.Text.Replace(",", "")
        If strKINGAKU = "" Then strKINGAKU = "0"
        If Not IsNumeric(strKINGAKU) Then
            PTS.ShowMsg(PTSClass.MsgType.FreeError, "受注金額は数値で入力してください。", "入力エラーです", "", "")
            txtTKINGAKU.Focus()
            Exit Sub
        End If

        Dim strNO As String = lblAUTONO.Text
        Dim strMode As String = ""
        Dim strMsg As String = ""
        Dim dt As New DataTable

        Try
            ' A case chosen from the list leaves its AUTONO in lblAUTONO, which makes this an
            ' update; an empty label means a new case.
            If strNO <> "" Then
                If PTS.ShowMsg(PTSClass.MsgType.UPDATE確認, "", "", "システムID:" & strNO, txtName.Text).ToString <> "Yes" Then
                    Exit Sub
                End If
                strMode = "UPDATE"
            Else
                '件名ID・枝番の重複チェック（削除済みの件名も見積データが残るので使わない）
                dt = QueryDTData("SELECT KENMEIM WHERE IID='" & txtID.Text & "' AND EDA='" & txtEDA.Text & "'", strMsg)
                ' If the check query itself does not return OK, no duplicate is reported and the
                ' insert goes ahead.
                If strMsg = "OK" AndAlso dt.Rows.Count > 0 Then
                    PTS.ShowMsg(PTSClass.MsgType.FreeError, "件名ID「" & txtID.Text & "-" & txtEDA.Text & "」は登録済みです。", "入力エラーです", "", "")
                    txtID.Focus()
                    Exit Sub
                End If
                strMode = "INSERT"
            End If

            ' INSERT と UPDATE は同じ列リストを使う
            Dim strVals() As String = {txtID.Text, txtEDA.Text, txtName.Text, txtFURIGANA.Text, _
                                       If(cmbSHAIN.SelectedIndex >= 0, cmbSHAIN.Text.Split(":").GetValue(0), ""), cmbTSAKI.Text, _
                                       dtpKOUKIS.Value.ToString("yyyy/MM/dd"), dtpKOUKIE.Value.ToString("yyyy/MM/dd"), _
                                       strKINGAKU, dtpYKIGEN.Value.ToString("yyyyMMdd"), ""}
            ' The values in strVals must match these eleven columns in order. SHAIN is blank when
            ' no employee is chosen, and DELMARK is written empty.
            strMode &= " KENMEIM (IID,EDA,NAMAE,FURIGANA,SHAIN,TSAKI,KOUKIS,KOUKIE,TKINGAKU,YKIGEN,DELMARK) VALUES ("
            For i As Integer = 0 To strVals.Length - 1
                strMode &= "'" & strVals(i).Replace("'", "''") & "',"
            Next
            ' Each value adds a trailing comma; TrimEnd drops the last one before the parenthesis
            ' closes, giving ('A','1',...).
            strMode = strMode.TrimEnd(",") & ")"
            If strNO <> "" Then strMode &= " WHERE AUTONO=" & strNO

            dt = QueryDTData(strMode, strMsg)
            If strMsg = "OK" Then
                PTS.ShowMsg(PTSClass.MsgType.FreeInfomation, "データ登録完了です。", "件名データ登録", "", "")
                ' After success the form returns to new-entry mode. The list below is reloaded
                ' whether or not the write succeeded.
                Call clsCtrl()
            Else
                PTS.ShowMsg(PTSClass.MsgType.FreeError, strMsg, Me.Text, "", "")
            End If

        Catch ex As Exception
            PTS.ShowMsg(PTSClass.MsgType.FreeError, ex.ToString, Me.Text, "", "")
            PTS.SaveLog(ex.ToString)
        End Try

        Call BindKenmei()

    End Sub

    Private Sub btnDEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDEL.Click
        Dim strMsg As String = ""

        If lblAUTONO.Text = "" Then
            PTS.ShowMsg(PTSClass.MsgType.FreeError, "一覧から削除する件名を選択して下さい。", "件名を選択して下さい", "", "")
            Exit Sub
        End If
        If PTS.ShowMsg(PTSClass.MsgType.DELETE確認, "", "", "システムID：" & lblAUTONO.Text, txtName.Text) = Windows.Forms.DialogResult.Yes Then
            ' The row is only marked, so its ID and branch stay taken for the duplicate check in
            ' btnADD_Click.
            QueryDTData("UPDATE KENMEIM (DELMARK) VALUES ('1') WHERE AUTONO=" & lblAUTONO.Text, strMsg)
            If strMsg = "OK" Then
                PTS.ShowMsg(PTSClass.MsgType.FreeInfomation, "削除しました。", Application.ProductName, "", "")
                Call clsCtrl()
            Else
                PTS.ShowMsg(PTSClass.MsgType.FreeError, "エラーが発生しました！ " & strMsg, Application.ProductName, "", "")
            End If
            Call BindKenmei()
        End If
    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        Call clsCtrl()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    '-----------------------------------------------------
    ' フォームコントロール初期処理（担当者はログイン中の社員）
    '-----------------------------------------------------
    Private Sub clsCtrl()
        ' Clearing the selection raises the list handler, which exits at index -1 without touching
        ' the fields.
        ListBox1.SelectedIndex = -1
        lblAUTONO.Text = ""
        txtID.Text = ""
        txtID.ReadOnly = False
        ' A new case defaults to branch 1, and the ID and branch become editable again.
        txtEDA.Text = "1"
        txtEDA.ReadOnly = False
        txtName.Text = ""
        txtFURIGANA.Text = ""
        cmbSHAIN.SelectedIndex = GetComboINdex(cmbSHAIN, _TANTOCD)
        cmbTSAKI.Text = ""
        dtpKOUKIS.Value = Now
        dtpKOUKIE.Value = Now
        txtTKINGAKU.Text = "0"
        dtpYKIGEN.Value = Now
    End Sub

    'エンターキー制御
    Private Sub txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
        Handles txtID.KeyDown, txtEDA.KeyDown, txtName.KeyDown, txtFURIGANA.KeyDown, cmbSHAIN.KeyDown, cmbTSAKI.KeyDown, _
                dtpKOUKIS.KeyDown, dtpKOUKIE.KeyDown, txtTKINGAKU.KeyDown, dtpYKIGEN.KeyDown
        ' Enter passes focus to the next control through PTS.NextFocus.
        If e.KeyCode = Keys.Enter Then _
PTS.NextFocus(sender)
    End Sub

    ''' <summary>
    ''' Each committed reading is appended, so a name converted in several steps builds its furigana
    ''' in order. A cancelled conversion clears the furigana.
    ''' </summary>
    Private Sub txtName_KanaCommitted(ByVal e As KanaEventArgs) Handles txtName.KanaCommitted

        If e.Cancel Then
            Me.txtFURIGANA.Text = String.Empty
        Else
            Me.txtFURIGANA.Text &= e.Kana
        End If

    End Sub
End Class
