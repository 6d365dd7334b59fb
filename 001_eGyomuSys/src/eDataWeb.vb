Imports ValreRen

''' <summary>
''' Dialog that searches a web service for auxiliary items and lists them in a grid. The caller
''' presets the search fields through write-only properties. The user ticks rows, and the ticked
''' rows are submitted through SubmitHojoTBL. The caller can then read them from RetDT.
''' </summary>
Public Class eDataWeb

    ''' <summary>
    ''' Initial search values pushed in by the caller; eDataWeb_Load copies them into the text
    ''' boxes, so they must be set before the form is shown.
    ''' </summary>
    Private Z_IID As String
    Private Z_NAMAE As String
    Private Z_KIKAKU As String
    Private Z_BUNRUICD As String
    Private Z_ROOTNO As String
    Private Z_BUNRUICDNAME As String
    Private Z_ROOTNONAME As String

    ''' <summary>
    ''' All setters only store into the Z_ fields, so setting them after the form has loaded does
    ''' not change the visible text boxes.
    ''' </summary>
    Public WriteOnly Property ZMASTER_BNAME() As String
        Set(ByVal value As String)
            Z_BUNRUICDNAME = value
        End Set
    End Property
    Public WriteOnly Property ZMASTER_RNAME() As String
        Set(ByVal value As String)
            Z_ROOTNONAME = value
        End Set
    End Property
    Public WriteOnly Property BUNRUI_CD() As String
        Set(ByVal value As String)
            Z_BUNRUICD = value
        End Set
    End Property
    Public WriteOnly Property ROOT_NO() As String
        Set(ByVal value As String)
            Z_ROOTNO = value
        End Set
    End Property
    Public WriteOnly Property ZMASTER_ID() As String
        Set(ByVal value As String)
            Z_IID = value
        End Set
    End Property
    Public WriteOnly Property ZMASTER_NAME() As String
        Set(ByVal value As String)
            Z_NAMAE = value
        End Set
    End Property
    Public WriteOnly Property ZMASTER_KIKAKU() As String
        Set(ByVal value As String)
            Z_KIKAKU = value
        End Set
    End Property

    Private _isInit As Boolean = False

    ''' <summary>
    ''' Holds the checked rows after btnGet_Click and is exposed through RetDT; it is replaced by a
    ''' fresh Clone on every submit.
    ''' </summary>
    Private _retDT As New DataTable()
    ''' <summary>
    ''' Copy of the grid's table plus an extra "UD" column; built in Button1_Click and used by
    ''' btnGet_Click to look rows up by WEBID.
    ''' </summary>
    Private _mainDT As New DataTable()

    ''' <summary>
    ''' Base query URL: the "DATAWEB" setting (with a built-in default) plus the program id;
    ''' checkUser2 appends the search parameters to it.
    ''' </summary>
    Private _DataWebCheckURL As String = SetteiURL("DATAWEB", "http://www.esys-data.example/esys/getdataesys.aspx") & "?pid=" & _PGID
    Private _CNt As Integer = 0

    Private _isDataChg As Boolean = False

    ''' <summary>
    ''' Filled only by btnGet_Click, so it is empty unless the user submitted before the form
    ''' closed.
    ''' </summary>
    Public ReadOnly Property RetDT As DataTable
        Get
            Return _retDT
        End Get
    End Property

    ''' <summary>
    ''' Fills the search boxes from the caller's values, then starts the timer so the automatic
    ''' search runs after the form is displayed rather than inside Load.
    ''' </summary>
    Private Sub eDataWeb_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.txtNAME.Text = Z_NAMAE
        Me.txtKIKAKU.Text = Z_KIKAKU
        Me.txtIID.Text = Z_IID
        Me.txtZROOT.Text = Z_ROOTNO
        Me.txtBUNRUI.Text = Z_BUNRUICD

        ' A 1 ms interval makes the first tick fire as soon as the message loop is idle after
        ' Load.
        Me.Timer1.Interval = 1
        Me.Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' 表示後に一度だけ、呼び出し元から渡された条件で検索する（条件が無ければ入力を待つ）
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Disabled first so the search runs only once, even though the timer would otherwise keep
        ' ticking while the search blocks.
        Me.Timer1.Enabled = False
        If txtIID.Text & txtBUNRUI.Text & txtZROOT.Text & txtNAME.Text & txtKIKAKU.Text <> "" Then Button1_Click(btnSearch, e)
    End Sub

    ''' <summary>
    ''' 閉じる
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCLOSE.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Builds the user id from a registry value, queries the web service with the three codes and
    ''' three free-text terms, and reads the XML reply into a DataTable. It returns an empty table
    ''' if the registry key or value is missing. If the request fails, the error is logged and the
    ''' table is returned with whatever was read.
    ''' </summary>
    Private Function checkUser2(ByVal ZID As String, _
                                ByVal BUNRUICD As String, _
                                ByVal ROOTNO As String, _
                                ByVal strData1 As String, _
                                ByVal strData2 As String, _
                                ByVal strData3 As String _
                                ) As DataTable
        Dim uid As String = ""
        Dim sCOde As String = ""
        Dim dt As New DataTable()

        '更新情報を取得する WEBへアクセス
        Dim regkey As Microsoft.Win32.RegistryKey
        regkey = Microsoft.Win32.Registry.LocalMachine

        'レジストリキーを開く
        regkey = regkey.OpenSubKey("SOFTWARE\ixvemex\patchUpdate")
        ' The key is absent: return the empty table so the caller shows zero results.
        If regkey Is Nothing Then Return dt

        Dim val As Byte()
        'レジストリの名前を取得する
        val = DirectCast(regkey.GetValue("UID" & _PGID), Byte())
        regkey.Close()
        If val Is Nothing Then Return dt

        Dim sr As System.IO.Stream = Nothing

        Dim strUID As String = ""

        lblStatus.Text = "ユーザー情報読み込み．．．"
        Me.Refresh()

        ' Each byte becomes uppercase hex without padding, followed by "_". For example, bytes
        ' {10, 255, 5} give "A_FF_5_".
        For ii As Integer = 0 To val.Length - 1
            strUID += Hex(val(ii)).ToString() & "_"
        Next

        Dim punyu As Boolean = False

        Dim webClient1 As New System.Net.WebClient()
        Try

            lblStatus.Text = "認証中．．．"
            Me.Refresh()

            ' Only the three free-text terms are percent-encoded with Uri.EscapeDataString; the id
            ' and code values are inserted as they stand.
            sr = webClient1.OpenRead(_DataWebCheckURL & "&id=" & strUID & "&dl=T&Z=" & ZID & "&B=" & BUNRUICD & "&R=" & ROOTNO & "&PG=esys&w1=" & Uri.EscapeDataString(strData1) & "&w2=" & Uri.EscapeDataString(strData2) & "&w3=" & Uri.EscapeDataString(strData3) & "&tmp=213")

            ' ReadXml infers the columns from the reply; Button1_Click later reads fixed column
            ' names from this table.
            dt.ReadXml(sr)
            lblStatus.Text = dt.Rows.Count & "件取得．．．"
            Me.Refresh()

        Catch ex As Exception
            ' Errors are only logged here; the caller sees a short or empty table and no
            ' exception.
            PTS.SaveLog(ex.ToString)
        Finally
            If Not sr Is Nothing Then sr.Close()
            webClient1.Dispose()
        End Try

        Return dt

    End Function

    ''' <summary>
    ''' checkUser2に変更(2008/10/6)
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        ' The label shows "(checked/total)" and is reset before each search.
        Me.lblCNT.Text = "(0/0)"
        Dim IID As String = txtIID.Text
        Dim BUNRUICD As String = txtBUNRUI.Text
        Dim ROOTNO As String = txtZROOT.Text
        Dim sNAME As String = txtNAME.Text
        Dim KIKAKU As String = txtKIKAKU.Text
        Dim WORD As String = txtWORD.Text

        ' Requires at least one non-empty field, including the free word, which the automatic
        ' search on start-up does not check.
        If IID = "" And BUNRUICD = "" And ROOTNO = "" And sNAME = "" And KIKAKU = "" And WORD = "" Then
            PTS.ShowMsg(PTSClass.MsgType.FreeError, "最低１つは検索条件が必要です。検索する内容をいずれかに入力してください。", "処理エラー", "", "")
            Exit Sub
        End If

        PTS.ShowMsg(PTSClass.MsgType.FreeInfomation, "eデータWebから補助項目を取得します。" & vbCrLf & "※50件以上のデータは取得できません。" & vbCrLf & "件数が50件を超える場合は、検索条件をさらに追加してください。", "eデータWeb取得処理", "", "")


        Dim dt As New DataTable()
        ' Argument order maps name, spec and free word to strData1, strData2 and strData3
        ' respectively.
        dt = checkUser2(IID, BUNRUICD, ROOTNO, sNAME, KIKAKU, WORD)


        ' The wait dialog appears only after the web request has finished; it covers building and
        ' binding the grid.
        Dim d1 As Waitdialog = New Waitdialog
        d1.Show()


        ' Oversized array that is filled in order and trimmed afterwards; cnt starts at 0 and is
        ' advanced after each column.
        Dim col(99) As ColData
        Dim cnt As Integer
        Try
            ' CHK must stay the first column: CellContentClick counts ticks on cell 0, and the
            ' search colours cell 0.
            col(cnt).setProperty("CHK", "ﾁｪｯｸ", 50, ColData.TYPES.str, False, True, False)
            cnt += 1
            col(cnt).setProperty("WEBID", "ID", 50, ColData.TYPES.str, False, True, False)
            cnt += 1
            col(cnt).setProperty("OYAID", "ﾏｽﾀｰID", 90, ColData.TYPES.str, False, True, False)
            cnt += 1
            col(cnt).setProperty("HANI", "有効範囲", 90, ColData.TYPES.str, False, True, False)
            cnt += 1
            col(cnt).setProperty("MODES", "ｶﾃｺﾞﾘ", 70, ColData.TYPES.str, False, True, False)
            cnt += 1

            col(cnt).setProperty("VIEWNAME", "表示名称", 100, ColData.TYPES.str, False, True, False)
            cnt += 1

            col(cnt).setProperty("TNAME", "名称", 100, ColData.TYPES.str, False, True, False)
            cnt += 1
            col(cnt).setProperty("ZNAME", "商品名称", 130, ColData.TYPES.str, False, True, False)
            cnt += 1
            col(cnt).setProperty("KIKAKU", "規格", 130, ColData.TYPES.str, False, True, False)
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

            ' With the 18 columns above, cnt is 18, so the array is trimmed to indexes 0 through
            ' 17.
            ReDim Preserve col(cnt - 1)

            Dim colView(col.Length - 1) As String
            Dim colName(col.Length - 1) As String
            Dim colViewCount As Integer = 0

            Dim Blink = False

            Dim dtView As New DataTable

            ' Creates one string column in dtView per ColData, in the same order as the headers
            ' passed to GridBind.
            For i As Integer = 0 To col.Length - 1
                colView(colViewCount) = col(i).GetColText
                colName(colViewCount) = col(i).COLNAME

                colViewCount += 1

                dtView.Columns.Add(col(i).COLNAME)
            Next

            'マスター変換


            For i = 0 To dt.Rows.Count - 1

                ' These names must exist in the service's XML reply; a missing column throws and
                ' ends the whole loop through the Catch below.
                Dim uID = dt.Rows(i).Item("IID").ToString
                Dim hani As String = dt.Rows(i).Item("HANI").ToString

                Dim zname = dt.Rows(i).Item("ZNAME").ToString
                Dim zkIKAKU = dt.Rows(i).Item("ZKIKAKU").ToString

                Dim tname = dt.Rows(i).Item("TNAME").ToString

                Dim oYAID = dt.Rows(i).Item("OYAID").ToString

                Dim mode = dt.Rows(i).Item("MODES").ToString
                Dim SETU1 = dt.Rows(i).Item("SETU1").ToString
                Dim SETU2 = dt.Rows(i).Item("SETU2").ToString

                Dim SURYO = dt.Rows(i).Item("SURYO").ToString
                Dim WARIMASI = dt.Rows(i).Item("WARIMASI").ToString

                Dim TANKA = dt.Rows(i).Item("TANKA").ToString
                Dim CALID = dt.Rows(i).Item("CALID").ToString

                Dim TANI = dt.Rows(i).Item("TANI").ToString
                Dim viewNAME = dt.Rows(i).Item("VIEWNAME").ToString
                Dim biKOU = dt.Rows(i).Item("BIKOU").ToString
                Dim dr As DataRow = dtView.NewRow()

                'hANIの説明文をつける 3
                Dim haniSETUmei = ""

                ' The scope code gets a label appended, e.g. "2" becomes "2:小分類単位". Any other
                ' value, such as "5", becomes "5:" with no label.
                If hani = "3" Then
                    haniSETUmei = "ﾏｽﾀｰID単位"
                ElseIf hani = "2" Then
                    haniSETUmei = "小分類単位"
                ElseIf hani = "1" Then
                    haniSETUmei = "大分類単位"
                ElseIf hani = "0" Then
                    haniSETUmei = "全て"
                End If

                ' New rows start unticked; the value is stored as the string "0" because every
                ' dtView column is a string.
                dr("CHK") = "0"
                dr("WEBID") = uID

                dr("HANI") = hani & ":" & haniSETUmei
                dr("ROOTNO") = dt.Rows(i).Item("ROOTNO").ToString

                dr("BUNRUICD") = dt.Rows(i).Item("BUNRUICD").ToString
                dr("OYAID") = oYAID

                dr("MODES") = mode
                dr("VIEWNAME") = viewNAME

                dr("TNAME") = tname

                dr("ZNAME") = zname
                dr("KIKAKU") = zkIKAKU

                dr("SETU1") = SETU1
                dr("SETU2") = SETU2

                dr("SURYO") = SURYO
                dr("TANKA") = TANKA
                dr("WARIMASI") = WARIMASI
                dr("TANI") = TANI
                dr("CALID") = CALID

                dtView.Rows.Add(dr)


                ' Stops after index 49, so at most 50 rows are shown unless CheckBox1 is ticked.
                ' For example, 73 rows returned gives 50 rows shown.
                If i >= 49 And Not CheckBox1.Checked Then
                    Exit For
                End If

            Next
            ' GridBind receives the header texts and column names built from the col array.
            PTS.GridBind(dtView, Me.DataGridView1, colView, False, True, colName, False, True, True)

            'テンポラリDT
            _mainDT = dtView.Copy()
            ' UD receives the AUTONO of a matching row from _dtHOJO in the loop below; rows
            ' without a match keep it empty.
            _mainDT.Columns.Add("UD")

            lblCNT.Text = "(0/" & _mainDT.Rows.Count & ")"

            ' Zero rows covers both a failed authentication or request and a genuine empty result,
            ' since checkUser2 returns an empty table in both cases.
            If dtView.Rows.Count = 0 Then
                Me.lblStatus.Text = "認証エラーまたは、検索結果が0件です。"
                Me.Refresh()
            End If


            'データ内容を取得してオートNOを取得
            HojoCheck("AUTONO>0")

            ' HojoCheck("AUTONO>0") is called just before this loop. Grid row i is matched to
            ' _mainDT row i by position, so this relies on the grid still being in the order it
            ' was bound.
            For i = 0 To Me.DataGridView1.Rows.Count - 1
                Dim strCondition As String = ""
                Dim drs As DataRow()
                Dim pAUTONO As String = ""
                Dim webID As String

                webID = Me.DataGridView1.Rows(i).Cells("WEBID").Value()
                strCondition = "WEBID='" & webID & "'"
                If _dtHOJO.Rows.Count > 0 Then
                    drs = _dtHOJO.Select(strCondition)
                    If drs.Length > 0 Then

                        ' The first matching row's AUTONO is stored in UD, which btnGet_Click
                        ' carries into _retDT.
                        _mainDT.Rows(i).Item("UD") = drs(0).Item("AUTONO").ToString

                        ' A light-blue check cell marks items that already have a match in
                        ' _dtHOJO.
                        Me.DataGridView1.Rows(i).Cells(0).Style.BackColor = Color.LightSkyBlue

                    End If
                End If

            Next
        Catch ex As Exception
            ' Any failure while building or binding only logs; the wait dialog is still closed in
            ' Finally.
            PTS.SaveLog(ex.ToString)
            Debug.WriteLine("eWeb:btnSearch:" & ex.ToString)
        Finally
            d1.Close()
        End Try
    End Sub

    Private Sub btnGet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGet.Click
        ' Clone copies only the structure, including the UD column, so _retDT starts empty with
        ' _mainDT's columns.
        _retDT.Clear()
        _retDT = _mainDT.Clone()


        For i = 0 To Me.DataGridView1.Rows.Count - 1
            ' A DBNull or false check cell is skipped; CBool accepts both the bound "0" string and
            ' the Boolean set by the check buttons.
            If Not IsDBNull(Me.DataGridView1.Rows(i).Cells("CHK").Value) AndAlso CBool(Me.DataGridView1.Rows(i).Cells("CHK").Value) Then

                Dim webID As String = Me.DataGridView1.Rows(i).Cells("WEBID").Value()

                ' Each checked row is looked up by WEBID, and only the first match is imported, so
                ' duplicate WEBIDs add a single row.
                Dim drs As DataRow() = _mainDT.Select("WEBID='" & webID & "'")
                If drs.Length > 0 Then
                    _retDT.ImportRow(drs(0))
                End If

            End If
        Next

        Dim d1 As New Waitdialog
        d1.Show()

        'サーバー更新
        Dim rtn As Boolean = False

        'マスタ更新
        rtn = SubmitHojoTBL(_retDT)
        ' The form closes below whether or not the submit succeeded; failure is reported only by
        ' this message.
        If rtn = False Then
            PTS.ShowMsg(PTSClass.MsgType.FreeError, "登録エラーです！" & vbCrLf, "エラー発生", "", "")
        End If

        d1.Close()


        Me.Close()

    End Sub

    ''' <summary>
    ''' Marks that a grid cell has been validated; the flag is only set here.
    ''' </summary>
    Private Sub DataGridView1_CellValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellValidated
        _isDataChg = True

    End Sub
    ''' <summary>
    ''' Recounts ticked rows on every click in the grid so the "(checked/total)" label stays
    ''' current.
    ''' </summary>
    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

        Dim cnt As Integer = 0


        For i = 0 To DataGridView1.Rows.Count - 1
            ' EditedFormattedValue includes the tick the user has just clicked but not yet
            ' committed, so the count reflects the new state.
            If IsDBNull(DataGridView1.Rows(i).Cells(0).EditedFormattedValue) Then

            Else
                If DataGridView1.Rows(i).Cells(0).EditedFormattedValue = True Then
                    cnt += 1
                End If
            End If
        Next

        ' For example, 3 ticked out of 50 rows shows "(3/50)".
        lblCNT.Text = "(" & cnt & "/" & Me.DataGridView1.Rows.Count & ")"

    End Sub


    Private Sub GroupBox1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox1.Enter

    End Sub

    ''' <summary>
    ''' Ticks every row and sets the label directly, because setting Value in code does not raise
    ''' CellContentClick.
    ''' </summary>
    Private Sub btnCHEK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCHEK.Click
        For i = 0 To DataGridView1.Rows.Count - 1
            DataGridView1.Rows(i).Cells("CHK").Value = True
        Next

        lblCNT.Text = "(" & DataGridView1.Rows.Count & "/" & Me.DataGridView1.Rows.Count & ")"
    End Sub

    ''' <summary>
    ''' Clears every tick, resetting the label to zero checked out of the current row count.
    ''' </summary>
    Private Sub btnCLS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCLS.Click
        For i = 0 To DataGridView1.Rows.Count - 1
            DataGridView1.Rows(i).Cells("CHK").Value = False
        Next

        Me.lblCNT.Text = "(0/" & Me.DataGridView1.Rows.Count & ")"

    End Sub
End Class
