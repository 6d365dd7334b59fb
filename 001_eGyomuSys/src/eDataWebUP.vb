Imports ValreRen
''' <summary>
''' データ転送処理：社内サーバーの補助項目のうち自社登録分（WEBID なし）を選び、レジストリのユーザーで ｅデータWeb に送る。
''' 送ったデータは eDataWeb の検索で取得できる。
''' </summary>
Public Class eDataWebUP

    ''' <summary>
    ''' The URL is built once per form from SetteiURL, then ?pid= with _PGID. The upload appends
    ''' &amp;id= later, so the final query has pid first, then id.
    ''' </summary>
    Private _DataWebUpURL As String = SetteiURL("DATAWEBUP", "http://www.esys-data.example/esys/putdataesys.aspx") & "?pid=" & _PGID

    ''' <summary>
    ''' This holds the rows last shown in the grid. btnGet_Click reads ZNAME and ZKIKAKU from it,
    ''' because those two values are computed during the search and are not in _dtHOJO.
    ''' </summary>
    Private _mainDT As New DataTable()

    Private Sub eDataWebUP_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' A search runs as soon as the form appears, so the grid is filled before any input.
        btnSearch_Click(btnSearch, e)
    End Sub

    ''' <summary>
    ''' 閉じる
    ''' </summary>
    Private Sub btnCLOSE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCLOSE.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' 検索：自社登録の補助項目を読み直し、入力した条件（空欄は条件なし）で絞る
    ''' </summary>
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Me.lblCNT.Text = "(0/0)"

        ' Room is made for 100 entries, and the array is trimmed after setup. The order of the
        ' setProperty calls fixes the grid's column order.
        Dim col(99) As ColData
        Dim cnt As Integer
        Try
            col(cnt).setProperty("CHK", "ﾁｪｯｸ", 50, ColData.TYPES.str, False, True, False)
            cnt += 1
            col(cnt).setProperty("AUTONO", "No", 50, ColData.TYPES.str, False, True, False)
            cnt += 1
            col(cnt).setProperty("OYAID", "ﾏｽﾀｰID", 90, ColData.TYPES.str, False, True, False)
            cnt += 1
            col(cnt).setProperty("HANI", "有効範囲", 70, ColData.TYPES.str, False, True, False)
            cnt += 1
            col(cnt).setProperty("MODES", "ｶﾃｺﾞﾘ", 70, ColData.TYPES.str, False, True, False)
            cnt += 1
            col(cnt).setProperty("VIEWNAME", "表示名称", 100, ColData.TYPES.str, False, True, False)
            cnt += 1
            col(cnt).setProperty("TNAME", "名称", 100, ColData.TYPES.str, False, True, False)
            cnt += 1
            col(cnt).setProperty("ZNAME", "商品名称", 130, ColData.TYPES.str, False, True, False)
            cnt += 1
            col(cnt).setProperty("ZKIKAKU", "規格", 130, ColData.TYPES.str, False, True, False)
            cnt += 1
            col(cnt).setProperty("SURYO", "数量(歩掛)", 90, ColData.TYPES.strRight, False, True, False)
            cnt += 1
            col(cnt).setProperty("TANKA", "単価", 70, ColData.TYPES.strRight, False, True, False)
            cnt += 1
            col(cnt).setProperty("WARIMASI", "割増率", 70, ColData.TYPES.strRight, False, True, False)
            cnt += 1
            col(cnt).setProperty("SETU1", "説明文１", 150, ColData.TYPES.str, False, True, False)
            cnt += 1
            col(cnt).setProperty("SETU2", "説明文２", 150, ColData.TYPES.str, False, True, False)
            cnt += 1
            col(cnt).setProperty("ROOTNO", "大分類", 80, ColData.TYPES.str, False, True, False)
            cnt += 1
            col(cnt).setProperty("BUNRUICD", "小分類", 80, ColData.TYPES.str, False, True, False)
            cnt += 1
            col(cnt).setProperty("TANI", "単位", 70, ColData.TYPES.str, False, True, False)
            cnt += 1
            col(cnt).setProperty("CALID", "計算対象ﾏｽﾀｰ", 130, ColData.TYPES.str, False, True, False)
            cnt += 1

            ' cnt is 18 here, so col keeps indices 0 to 17.
            ReDim Preserve col(cnt - 1)

            Dim colView(col.Length - 1) As String
            Dim colName(col.Length - 1) As String
            Dim dtView As New DataTable
            For i As Integer = 0 To col.Length - 1
                colView(i) = col(i).GetColText
                colName(i) = col(i).COLNAME
                ' Every view column is plain text, so numeric fields are copied as strings.
                dtView.Columns.Add(col(i).COLNAME)
            Next

            '自社登録分（eデータWebから取り込んでいない行）
            HojoCheck("WEBID IS NULL OR WEBID=''")

            ' Rows come from _dtHOJO in AUTONO order. GetMasterDATA_ID is called for each row
            ' without a WEBID before the filters are applied.
            For Each dr As DataRow In _dtHOJO.Select("WEBID IS NULL OR WEBID=''", "AUTONO")
                '商品名称・規格はマスターから
                Dim dtM As DataTable = GetMasterDATA_ID(dr("OYAID").ToString)
                Dim zname As String = "", zkikaku As String = ""
                ' With no master row, the name and spec stay empty. Any non-empty name or spec
                ' filter then drops the row.
                If dtM.Rows.Count > 0 Then
                    zname = dtM.Rows(0).Item("NAMAE").ToString
                    zkikaku = dtM.Rows(0).Item("KIKAKU").ToString
                End If
                ' A box adds a condition only when it is filled. ID, 小分類 and 大分類 must match
                ' exactly, while name and spec are substring matches. The free word may appear in
                ' TNAME, VIEWNAME, SETU1, SETU2 or BIKOU. An empty name, spec or word box passes
                ' because Contains("") is True. Joining the fields with tabs stops a word from
                ' matching across two fields unless the word itself contains a tab.
                If (txtIID.Text <> "" And dr("OYAID").ToString <> txtIID.Text) OrElse (txtBUNRUI.Text <> "" And dr("BUNRUICD").ToString <> txtBUNRUI.Text) _
                    OrElse (txtZROOT.Text <> "" And dr("ROOTNO").ToString <> txtZROOT.Text) OrElse Not zname.Contains(txtNAME.Text) OrElse Not zkikaku.Contains(txtKIKAKU.Text) _
                    OrElse Not (dr("TNAME").ToString & vbTab & dr("VIEWNAME").ToString & vbTab & dr("SETU1").ToString & vbTab & dr("SETU2").ToString & vbTab & dr("BIKOU").ToString).Contains(txtWORD.Text) Then
                    Continue For
                End If

                Dim drV As DataRow = dtView.NewRow()
                For Each c As DataColumn In dtView.Columns
                    ' Only columns present in both tables are copied. CHK, ZNAME and ZKIKAKU are
                    ' set separately below.
                    If dr.Table.Columns.Contains(c.ColumnName) Then drV(c.ColumnName) = dr(c.ColumnName).ToString
                Next
                ' Every row starts unchecked.
                drV("CHK") = "0"
                drV("ZNAME") = zname
                drV("ZKIKAKU") = zkikaku
                dtView.Rows.Add(drV)
            Next
            PTS.GridBind(dtView, Me.DataGridView1, colView, False, True, colName, False, True, True)

            'テンポラリDT
            _mainDT = dtView.Copy()

            ' The counter shows checked/total, and a search always resets it to 0 checked, as in
            ' (0/12).
            lblCNT.Text = "(0/" & _mainDT.Rows.Count & ")"
            If dtView.Rows.Count = 0 Then
                Me.lblStatus.Text = "検索結果が0件です。"
            Else
                Me.lblStatus.Text = dtView.Rows.Count & "件ありました。"
            End If
        Catch ex As Exception
            ' Errors are logged but not shown. If the failure comes early, lblCNT stays at (0/0).
            PTS.SaveLog(ex.ToString)
            Debug.WriteLine("eWebUP:btnSearch:" & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' 転送：チェックした行を HOJOTBL の列（＋商品名称 ZNAME・規格 ZKIKAKU）の表にして、スキーマ付き XML で送る。返事は「x*OK*…」
    ''' </summary>
    Private Sub btnGet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGet.Click
        ' Clone copies only the schema, so the upload table has the HOJO columns and no rows. Its
        ' name HOJO is what appears in the XML.
        Dim up As DataTable = _dtHOJO.Clone()
        up.TableName = "HOJO"
        up.Columns.Add("ZNAME")
        up.Columns.Add("ZKIKAKU")
        For i = 0 To Me.DataGridView1.Rows.Count - 1
            ' A DBNull check cell counts as unchecked.
            If Not IsDBNull(Me.DataGridView1.Rows(i).Cells("CHK").Value) AndAlso CBool(Me.DataGridView1.Rows(i).Cells("CHK").Value) Then
                Dim no As String = Me.DataGridView1.Rows(i).Cells("AUTONO").Value.ToString
                ' AUTONO is compared as a number in _dtHOJO but as text in _mainDT, whose columns
                ' are all strings. For AUTONO 15 the filters are AUTONO=15 and AUTONO='15'.
                Dim drs As DataRow() = _dtHOJO.Select("AUTONO=" & no)
                Dim drV As DataRow() = _mainDT.Select("AUTONO='" & no & "'")
                ' A row is sent only when it is found in both tables.
                If drs.Length > 0 And drV.Length > 0 Then
                    up.ImportRow(drs(0))
                    up.Rows(up.Rows.Count - 1).Item("ZNAME") = drV(0).Item("ZNAME")
                    up.Rows(up.Rows.Count - 1).Item("ZKIKAKU") = drV(0).Item("ZKIKAKU")
                End If
            End If
        Next
        If up.Rows.Count = 0 Then
            PTS.ShowMsg(PTSClass.MsgType.FreeError, "転送するデータにチェックを付けてください。", "処理エラー", "", "")
            Exit Sub
        End If

        'レジストリのユーザー情報
        Dim regkey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\ixvemex\patchUpdate")
        Dim val As Byte() = Nothing
        ' If the key or the value is missing, val stays Nothing and the upload stops with a
        ' message.
        If regkey IsNot Nothing Then val = DirectCast(regkey.GetValue("UID" & _PGID), Byte()) : regkey.Close()
        If val Is Nothing Then
            PTS.ShowMsg(PTSClass.MsgType.FreeError, "ユーザー情報が登録されていません。", "処理エラー", "", "")
            Exit Sub
        End If
        Dim strUID As String = ""
        ' Each byte becomes uppercase hex without a leading zero, followed by an underscore. Bytes
        ' 0A and FF give A_FF_.
        For ii As Integer = 0 To val.Length - 1
            strUID += Hex(val(ii)).ToString() & "_"
        Next

        Dim ms As New System.IO.MemoryStream
        ' WriteSchema puts the column definitions into the XML so the receiver can rebuild the
        ' table.
        up.WriteXml(ms, XmlWriteMode.WriteSchema)

        Dim webClient1 As New System.Net.WebClient()
        Try
            lblStatus.Text = "転送中．．．"
            ' Refresh paints the status text before UploadData blocks the UI thread.
            Me.Refresh()
            ' The reply is decoded as UTF-8 and split on '*'. Only a second field equal to OK
            ' counts as success, so 1*OK*x succeeds, while NG or 1*ERR shows the authentication
            ' error.
            Dim res() As String = System.Text.Encoding.UTF8.GetString(webClient1.UploadData(_DataWebUpURL & "&id=" & strUID, "POST", ms.ToArray())).Split("*"c)
            If res.Length > 1 AndAlso res(1) = "OK" Then
                lblStatus.Text = up.Rows.Count & "件転送しました。"
                PTS.ShowMsg(PTSClass.MsgType.FreeInfomation, up.Rows.Count & "件のデータをｅデータWebに転送しました。", "eデータWeb転送処理", "", "")
            Else
                lblStatus.Text = "認証エラーです。転送できませんでした。"
                PTS.ShowMsg(PTSClass.MsgType.FreeError, "認証エラーです。転送できませんでした。", "eデータWeb転送処理", "", "")
            End If
        Catch ex As Exception
            lblStatus.Text = "転送エラーです。"
            PTS.ShowMsg(PTSClass.MsgType.FreeError, "転送エラーです！" & vbCrLf & ex.Message, "eデータWeb転送処理", "", "")
            PTS.SaveLog(ex.ToString)
        Finally
            webClient1.Dispose()
        End Try
    End Sub

    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        Dim cnt As Integer = 0
        For i = 0 To DataGridView1.Rows.Count - 1
            ' EditedFormattedValue includes a tick that was just clicked and not yet committed.
            ' The cell is read by index 0.
            If Not IsDBNull(DataGridView1.Rows(i).Cells(0).EditedFormattedValue) AndAlso DataGridView1.Rows(i).Cells(0).EditedFormattedValue = True Then
                cnt += 1
            End If
        Next
        lblCNT.Text = "(" & cnt & "/" & Me.DataGridView1.Rows.Count & ")"
    End Sub

    Private Sub btnCHEK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCHEK.Click
        For i = 0 To DataGridView1.Rows.Count - 1
            DataGridView1.Rows(i).Cells("CHK").Value = True
        Next
        ' Every row is now checked, so both numbers equal the row count, as in (12/12).
        lblCNT.Text = "(" & DataGridView1.Rows.Count & "/" & Me.DataGridView1.Rows.Count & ")"
    End Sub

    Private Sub btnCLS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCLS.Click
        For i = 0 To DataGridView1.Rows.Count - 1
            DataGridView1.Rows(i).Cells("CHK").Value = False
        Next
        Me.lblCNT.Text = "(0/" & Me.DataGridView1.Rows.Count & ")"
    End Sub

End Class
