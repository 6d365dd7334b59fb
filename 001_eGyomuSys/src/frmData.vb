Imports ValreRen
''' <summary>
''' データ処理：サーバーの表をファイルにバックアップし、そのファイルから復元する。
''' ファイルは追加データファイル（frmAdd_OYA.SetMasterData が読む形）と同じ：長さ付きの暗号化レコード、先頭は見出し BACKUP、
''' 各レコードは「表名[TAB]表名 (列,…) VALUES ('値',…)[TAB]AUTONO=番号」。復元はその行があれば更新、なければ追加する。
''' </summary>
Public Class frmData

    ''' <summary>
    ''' This is written as the first record of a backup, and the same text is passed to
    ''' SetMasterData on restore.
    ''' </summary>
    Friend Const BACKUP_HEAD As String = "BACKUP"

    Private Sub btnBACKUP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBACKUP.Click
        ' The default name embeds today's date as eight digits in yyyyMMdd order.
        SaveFileDialog1.FileName = "backup" & Now.ToString("yyyyMMdd") & ".pts"
        If SaveFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
        DataBackup(SaveFileDialog1.FileName)
    End Sub

    Private Sub btnRESTORE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRESTORE.Click
        If OpenFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
        If MessageBox.Show("「" & OpenFileDialog1.FileName & "」の内容でデータを復元します。よろしいですか？", "復元確認", _
                           MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then Exit Sub
        DataRestore(OpenFileDialog1.FileName)
    End Sub

    ''' <summary>
    ''' バックアップ：名前の決まった表、件名ごとの見積表（KENMEIM の MITU_件名ID-枝番）、
    ''' 月ごとの日報表（NIPPO_年月：いちばん古い登録日 INDATE の月から今月まで、無い月は ERR051 で飛ばす）
    ''' </summary>
    Friend Sub DataBackup(ByVal fileName As String)
        Dim ERRMsg As String = ""
        Dim tables As New List(Of String)(New String() {"SHAIN", "TSAKIM", "JISHAM", "KINMUTIME", _Master_DB, _Bunrui_DB, _Word_DB, _HOJO_DB, _
                                                        "KENMEIM", "HYOUSHIM", "KOUJIK", "GAICHU", "GNIPPO", "JK_KIJI", "TANKATBL"})
        For Each dr As DataRow In QueryDTData("SELECT KENMEIM WHERE AUTONO>0", ERRMsg).Rows
            ' There is one MITU_ table per KENMEIM row, named from IID and EDA, so IID 12 with EDA
            ' 1 gives MITU_12-1. A repeated name is added only once.
            If Not tables.Contains("MITU_" & dr("IID").ToString & "-" & dr("EDA").ToString) Then tables.Add("MITU_" & dr("IID").ToString & "-" & dr("EDA").ToString)
        Next

        Dim d1 As New Waitdialog
        d1.Show()
        ' FileMode.Create overwrites an existing file. The Finally block closes the stream and the
        ' wait dialog even when a query fails.
        Dim fs As New System.IO.FileStream(fileName, System.IO.FileMode.Create)
        Try
            TextBox1.Clear()
            WriteRecord(fs, BACKUP_HEAD)
            ' D starts at today and drops to the earliest INDATE that parses, in any table
            ' written. Rows without INDATE, or with a value that does not parse, are ignored.
            Dim D As Date = Today
            Dim wD As Date
            For Each t As String In tables
                For Each dr As DataRow In WriteTable(fs, t).Rows
                    If dr.Table.Columns.Contains("INDATE") AndAlso Date.TryParse(dr("INDATE").ToString, wD) AndAlso wD < D Then D = wD
                Next
            Next
            ' D is moved to the first of the month so that the loop covers whole months. An
            ' earliest INDATE three months ago gives four NIPPO tables, the current month
            ' included.
            D = New Date(D.Year, D.Month, 1)
            Do While D <= Today
                WriteTable(fs, "NIPPO_" & D.ToString("yyMM"))
                D = D.AddMonths(1)
            Loop
            TextBox1.AppendText("バックアップが終了しました。" & vbNewLine)
        Catch ex As Exception
            PTS.ShowMsg(PTSClass.MsgType.FreeError, "処理でエラーが発生しました！" + vbNewLine + ex.Message, "バックアップエラー", "", "")
            PTS.SaveLog("*バックアップ処理" + vbNewLine + ex.ToString)
        Finally
            fs.Close()
            d1.Close()
        End Try
    End Sub

    '表の全行をレコードにして書く（JISHAM の RANK は認証チェックで決まるので書かない）
    Private Function WriteTable(ByVal fs As System.IO.FileStream, ByVal table As String) As DataTable
        Dim ERRMsg As String = ""
        Dim dt As DataTable = QueryDTData("SELECT " & table & " WHERE AUTONO>0 ORDER BY AUTONO", ERRMsg)
        Dim cols As New List(Of String)
        For Each c As DataColumn In dt.Columns
            ' AUTONO is left out of the column list and written as the record's third field
            ' instead. SYSMES is dropped too.
            If c.ColumnName <> "AUTONO" And c.ColumnName <> "SYSMES" And Not (table = "JISHAM" And c.ColumnName = "RANK") Then cols.Add(c.ColumnName)
        Next
        For Each dr As DataRow In dt.Rows
            Dim vals As New List(Of String)
            For Each c As String In cols
                ' Every value is written as quoted text with its quotes doubled, and a NULL
                ' becomes an empty string.
                vals.Add("'" & dr(c).ToString.Replace("'", "''") & "'")
            Next
            WriteRecord(fs, table & vbTab & table & " (" & String.Join(",", cols) & ") VALUES (" & String.Join(",", vals) & ")" & vbTab & "AUTONO=" & dr("AUTONO").ToString)
        Next
        If dt.Rows.Count > 0 Then TextBox1.AppendText(table & "：" & dt.Rows.Count & "件" & vbNewLine)
        ' The table is returned so that DataBackup can scan INDATE without a second query.
        Return dt
    End Function

    '1 レコード：4 バイトの長さ＋暗号化した行
    Private Sub WriteRecord(ByVal fs As System.IO.FileStream, ByVal strLine As String)
        ' The 4-byte prefix is the size of the encrypted bytes, in BitConverter's byte order, so a
        ' reader knows how many bytes follow.
        Dim b() As Byte = PTS.MakeCrypt(strLine, False)
        fs.Write(BitConverter.GetBytes(b.Length), 0, 4)
        fs.Write(b, 0, b.Length)
    End Sub

    ''' <summary>
    ''' 復元：追加データ登録と同じ読込でレコードを更新・追加し、起動時に読んだ共有データを読み直す
    ''' </summary>
    Friend Sub DataRestore(ByVal fileName As String)
        Dim frm As New frmAdd_OYA
        ' The form is created only to run SetMasterData and is disposed without being shown.
        frm.SetMasterData(fileName, BACKUP_HEAD)
        frm.Dispose()

        Dim ERRMsg As String = ""
        ' After the restore, the shared tables are reloaded from the server.
        _dtSHAIN = QueryDTData("SELECT SHAIN WHERE AUTONO>0 ORDER BY IID", ERRMsg)
        _dtTSAKIM = QueryDTData("SELECT TSAKIM WHERE AUTONO>0 ORDER BY IID", ERRMsg)
        _dtRoumu = QueryDTData("SELECT " & _Master_DB & " WHERE ROOTNO='900' ORDER BY IID", ERRMsg)
        _dtBUNRUI = QueryDTData("SELECT " & _Bunrui_DB & " WHERE AUTONO>0", ERRMsg)
        ' _dtMASTER is replaced with an empty table instead of being queried here.
        _dtMASTER = New DataTable
        TextBox1.AppendText("復元が終了しました。" & vbNewLine)
    End Sub

    Private Sub btnCLOSE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCLOSE.Click
        Me.Close()
    End Sub

End Class
