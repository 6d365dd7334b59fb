Imports ValreRen

''' <summary>
''' 労務費マスター：材料マスター（ZMASTER）の ROOTNO='900' の行（労務ID・名称・単価）を編集し、共通の _dtRoumu を読み直す。
''' </summary>
Public Class diaROUMU

    ''' <summary>
    ''' This ROOTNO marks labour rows in the shared master table. Every SELECT, UPDATE, INSERT and
    ''' DELETE here filters on it or sets it.
    ''' </summary>
    Private Const ROUMU_ROOTNO As String = "900"

    Private Sub diaROUMU_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' setRoumuData is called again after each save and delete, so the list follows the server.
        setRoumuData(lvROUMU, True)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub lvROUMU_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvROUMU.SelectedIndexChanged
        ' SelectedIndexChanged also fires when an item is deselected. With no selection, the text
        ' boxes keep their last values.
        If lvROUMU.SelectedItems.Count > 0 Then
            setCtrl(lvROUMU.SelectedItems(0).Text)
        End If
    End Sub

    Private Sub setCtrl(ByVal IID As String)
        Dim RSLT As DataRow()
        '　ここで該当行を取得
        RSLT = _dtRoumu.Select("IID='" & IID.Replace("'", "''") & "'")
        ' The IID is looked up in the cached _dtRoumu, with quotes doubled, not on the server.
        ' Only the first match is shown, and an unknown IID leaves the boxes unchanged.
        If RSLT.Length > 0 Then
            txtIID.Text = RSLT(0).Item("IID").ToString
            txtNAMAE.Text = RSLT(0).Item("NAMAE").ToString
            txtTANKA.Text = RSLT(0).Item("TANKA").ToString
        End If
    End Sub

    '入力チェック（登録・削除共通）
    Private Function ChkInput() As Boolean
        ' Only an empty box fails the check. Whitespace alone passes.
        If txtIID.Text = "" Then
            PTS.ShowMsg(PTSClass.MsgType.FreeError, "労務IDを入力してください。重複の場合は上書きします。", "入力エラー", "", "")
            txtIID.Focus()
            Return False
        End If
        If txtNAMAE.Text = "" Then
            PTS.ShowMsg(PTSClass.MsgType.FreeError, "労務費の名称を入力してください。", "入力エラー", "", "")
            txtNAMAE.Focus()
            Return False
        End If
        Return True
    End Function

    Private Sub btnSADD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSADD.Click

        If Not ChkInput() Then Exit Sub
        ' TANKA must be numeric to save but not to delete, which is why this check is outside
        ' ChkInput.
        If Not IsNumeric(txtTANKA.Text) Then
            PTS.ShowMsg(PTSClass.MsgType.FreeError, "単価を数値で入力してください。", "入力エラー", "", "")
            txtTANKA.Focus()
            Exit Sub
        End If

        Dim ERRMsg As String = ""
        Dim sSQL As String = ""
        Dim dt As New DataTable
        ' All three values have their single quotes doubled before they go into the SQL text, so
        ' a'b becomes a''b.
        Dim KEYS As String = txtIID.Text.Replace("'", "''")
        Dim KEYNAME As String = txtNAMAE.Text.Replace("'", "''")
        Dim TANKA As String = txtTANKA.Text.Replace("'", "''")

        '重複データチェック
        sSQL = "SELECT " & _Master_DB & " WHERE IID='" & KEYS & "' AND ROOTNO='" & ROUMU_ROOTNO & "'"
        dt = QueryDTData(sSQL, ERRMsg)
        ' The row count of this lookup decides between overwriting (UPDATE) and adding (INSERT).
        If dt.Rows.Count > 0 Then
            If MessageBox.Show("登録済みデータの「" & txtIID.Text & " " & dt.Rows.Item(0).Item("NAMAE").ToString() _
                                & "」を「" & txtNAMAE.Text & "」で上書きします。よろしいですか？", "データ更新確認", _
                                 MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then Exit Sub
            ' An overwrite changes only NAMAE, TANKA and UDATE. UDATE is set to the current time,
            ' and IID, ROOTNO and INDATE stay as they were.
            sSQL = "UPDATE " & _Master_DB & " (NAMAE,TANKA,UDATE) VALUES ('" & KEYNAME & "','" & TANKA & "','" & Now.ToString & "')" & _
                   " WHERE IID='" & KEYS & "' AND ROOTNO='" & ROUMU_ROOTNO & "'"
        Else
            If MessageBox.Show("データ「" & txtNAMAE.Text & "」を新規追加します。よろしいですか？", "データ更新確認", _
                                MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then Exit Sub
            ' New rows get the fixed parent name 労務費, an INDATE of now and an empty UDATE.
            sSQL = "INSERT " & _Master_DB & " (ROOTNO,OYANAME,IID,NAMAE,TANKA,INDATE,UDATE) VALUES ('" & ROUMU_ROOTNO & "','労務費','" & _
                   KEYS & "','" & KEYNAME & "','" & TANKA & "','" & Now.ToString & "','')"
        End If
        dt = QueryDTData(sSQL, ERRMsg)
        ' Any ERRMsg other than the literal OK is shown. The list is reloaded either way.
        If ERRMsg <> "OK" Then
            PTS.ShowMsg(PTSClass.MsgType.FreeError, ERRMsg, "", "", "")
        End If

        '労務費リストと _dtRoumu を更新
        setRoumuData(lvROUMU, True)

    End Sub

    Private Sub btnDEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDEL.Click

        If Not ChkInput() Then Exit Sub

        Dim ERRMsg As String = ""
        Dim res As DialogResult
        ' The delete is keyed on the IID alone, so the name in the box does not have to match the
        ' stored one.
        res = MessageBox.Show("ID:" & txtIID.Text & "のデータ「" & txtNAMAE.Text & "」を削除します。よろしいですか？", "削除確認", _
                                                          MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If res = Windows.Forms.DialogResult.Yes Then

            QueryDTData("DELETE " & _Master_DB & " WHERE IID='" & txtIID.Text.Replace("'", "''") & "' AND ROOTNO='" & ROUMU_ROOTNO & "'", ERRMsg)
            If ERRMsg <> "OK" Then
                PTS.ShowMsg(PTSClass.MsgType.FreeError, ERRMsg, "", "", "")
            End If

            '労務費リストと _dtRoumu を更新
            setRoumuData(lvROUMU, True)

        End If

    End Sub

End Class
