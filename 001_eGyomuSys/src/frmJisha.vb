''' <summary>
''' Edits the company's own details and its working-hours settings, both stored under the fixed key
''' IID='001'. On load, the form pulls the JISHAM row into text boxes and check boxes, reads the
''' KINMUTIME row into three numeric fields (using default values when there is no row), and
''' previews the two image paths. btnADD_Click runs in the opposite direction. For each table it
''' picks UPDATE or INSERT depending on whether the '001' row already exists, sends the command
''' through pubModule.QueryDTData, and treats a message of "OK" as success. Enter in each text box
''' moves focus to the next field, and the image buttons only fill in the path boxes.
''' </summary>
Public Class frmJisha
    Private _ColName() As String    '結合する列のカラム名
    Private _UseColmnCnt As Integer = 2     '使用する列の数
    Private tbJisha As New DataTable

    Private Sub Init()
        Dim i As Integer = 0


        Me.Text = "自社情報登録･修正フォーム"
        Me.lblTITLE.Text = Me.Text

    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Focus moves to txtSHAMEI before the form closes, so whichever control was being edited
        ' gives up focus first.
        txtSHAMEI.Focus()

        Me.Close()

    End Sub

    Private Sub txtSHAMEI_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSHAMEI.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtDAIHYOU.Focus()
        End If
    End Sub

    Private Sub txtDAIHYOU_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDAIHYOU.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtYUBIN.Focus()
        End If
    End Sub

    Private Sub txtJUSHO_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtJUSHO.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtTEL.Focus()
        End If
    End Sub

    Private Sub txtTEL_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTEL.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtFAX.Focus()
        End If
    End Sub

    Private Sub txtFAX_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFAX.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtEMAIL.Focus()
        End If
    End Sub

    Private Sub txtEMAIL_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEMAIL.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtBIKOU1.Focus()
        End If
    End Sub

    Private Sub txtBANK_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            txtBIKOU2.Focus()
        End If
    End Sub

    Private Sub txtKOUZA_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            btnADD.Focus()
        End If
    End Sub

    Private Sub txtYUBIN_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtYUBIN.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtJUSHO.Focus()
        End If
    End Sub

    Private Sub frmJisha_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ''フォームのダブルバッファリングを有効にする      ''チラつき防止
        Me.DoubleBuffered = True
        Me.WindowState = FormWindowState.Maximized
        Dim dt As DataTable
        Dim ErrMsg As String
        Dim sql As String = ""
        ' The table only ever has the single row with IID '001', and btnADD_Click saves to that
        ' same row.
        sql = "SELECT JISHAM WHERE IID='001'"
        dt = New DataTable
        ErrMsg = ""
        Dim wTSource As String = ""
        dt = pubModule.QueryDTData(sql, ErrMsg)

        ' When no row exists, every control keeps its designer value, so a first run shows an
        ' empty form.
        If dt.Rows.Count > 0 Then
            txtSHAMEI.Text = dt.Rows(0)("NAMAE").ToString
            txtDAIHYOU.Text = dt.Rows(0)("DAIHYO").ToString
            txtYUBIN.Text = dt.Rows(0)("YUBIN").ToString
            txtJUSHO.Text = dt.Rows(0)("JUSHO").ToString
            txtTEL.Text = dt.Rows(0)("TEL").ToString
            txtFAX.Text = dt.Rows(0)("FAX").ToString
            txtEMAIL.Text = dt.Rows(0)("EMAIL").ToString
            txtURL.Text = dt.Rows(0)("HP").ToString
            txtImgPath1.Text = dt.Rows(0)("IMG1").ToString
            txtImgPath2.Text = dt.Rows(0)("IMG2").ToString
            txtBIKOU1.Text = dt.Rows(0)("BIKOU1").ToString
            txtBIKOU2.Text = dt.Rows(0)("BIKOU2").ToString
            ' Each CHKn column becomes a check box state through GetChk, which mirrors the
            ' GetChkStr calls that write it in btnADD_Click; CHK1..CHK10 follow the same order as
            ' the text fields.
            chkShamei.Checked = pubModule.GetChk(dt.Rows(0)("CHK1").ToString)
            chkDAIHYO.Checked = pubModule.GetChk(dt.Rows(0)("CHK2").ToString)
            chkYUBIN.Checked = pubModule.GetChk(dt.Rows(0)("CHK3").ToString)
            chkJUSHO.Checked = pubModule.GetChk(dt.Rows(0)("CHK4").ToString)
            chkTEL.Checked = pubModule.GetChk(dt.Rows(0)("CHK5").ToString)
            chkFAX.Checked = pubModule.GetChk(dt.Rows(0)("CHK6").ToString)
            chkMAIL.Checked = pubModule.GetChk(dt.Rows(0)("CHK7").ToString)
            chkHP.Checked = pubModule.GetChk(dt.Rows(0)("CHK8").ToString)
            chkBIKOU1.Checked = pubModule.GetChk(dt.Rows(0)("CHK9").ToString)
            chkBIKOU2.Checked = pubModule.GetChk(dt.Rows(0)("CHK10").ToString)
        End If
        sql = "SELECT KINMUTIME WHERE IID='001'"
        dt = pubModule.QueryDTData(sql, ErrMsg)
        ' When the KINMUTIME read reports ERR051, a CREATE command with the same column list used
        ' by btnADD_Click is sent; dt still holds the result of the read that failed.
        If ErrMsg.IndexOf("ERR051") > -1 Then
            Dim tdt As New DataTable
            sql = "CREATE KINMUTIME"
            sql = sql & " IID,TIMES,TIMEE,TIMEK,BIKOU"
            sql = sql & ",DELMARK,YOBI1,YOBI2,CHG,INDATE,UDATE"
            tdt = pubModule.QueryDTData(sql, ErrMsg)
        End If
        '勤務設定時間の設定
        If dt.Rows.Count > 0 Then
            numUDSH.Value = CDec(dt.Rows(0)("TIMES").ToString)
            numUDEH.Value = CDec(dt.Rows(0)("TIMEE").ToString)
            numMinus.Value = CDec(dt.Rows(0)("TIMEK").ToString)

        Else
            ' These defaults are used when no saved row exists: 8 for TIMES, 17 for TIMEE and 2
            ' for TIMEK.
            numUDSH.Value = 8
            numUDEH.Value = 17
            numMinus.Value = 2

        End If
        ' File.Exists returns False for an empty or missing path, so a blank path box simply
        ' leaves the picture empty.
        If System.IO.File.Exists(txtImgPath1.Text) Then
            Using img As Image = Image.FromFile(txtImgPath1.Text)
                ' The image is copied into a new Bitmap before the Using block disposes the
                ' original, because Image.FromFile keeps the file locked until disposal; this way
                ' the file can still be replaced while the form is open.
                PictureBox1.Image = New Bitmap(img)
            End Using
        End If
        If System.IO.File.Exists(txtImgPath2.Text) Then
            Using img As Image = Image.FromFile(txtImgPath2.Text)
                PictureBox2.Image = New Bitmap(img)
            End Using
        End If

        Me.Refresh()

    End Sub

    Private Sub btnADD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnADD.Click
        Dim BIKOU1, BIKOU2 As String
        Dim CHK1, CHK2, CHK3, CHK4, CHK5 As String
        Dim CHK6, CHK7, CHK8, CHK9, CHK10 As String
        ' The key is fixed, so saving always targets the same single row that the Load handler
        ' reads.
        Dim IID As String = "001"
        Dim IMG1, IMG2 As String
        Dim NAMAE, DAIHYO, YUBIN, JUSHO As String
        Dim TEL, FAX, EMAIL, HP, INDATE As String
        NAMAE = Me.txtSHAMEI.Text
        DAIHYO = Me.txtDAIHYOU.Text
        YUBIN = Me.txtYUBIN.Text
        JUSHO = Me.txtJUSHO.Text
        TEL = Me.txtTEL.Text
        FAX = Me.txtFAX.Text
        EMAIL = Me.txtEMAIL.Text
        BIKOU1 = Me.txtBIKOU1.Text
        BIKOU2 = Me.txtBIKOU2.Text
        HP = Me.txtURL.Text
        INDATE = Now.ToString("yyyy/MM/dd HH:mm:ss")
        IMG1 = Me.txtImgPath1.Text
        IMG2 = Me.txtImgPath2.Text
        ' Each check box is turned into its stored string form, the reverse of GetChk in the Load
        ' handler.
        CHK1 = pubModule.GetChkStr(Me.chkShamei.Checked, "")
        CHK2 = pubModule.GetChkStr(Me.chkDAIHYO.Checked, "")
        CHK3 = pubModule.GetChkStr(Me.chkYUBIN.Checked, "")
        CHK4 = pubModule.GetChkStr(Me.chkJUSHO.Checked, "")
        CHK5 = pubModule.GetChkStr(Me.chkTEL.Checked, "")
        CHK6 = pubModule.GetChkStr(Me.chkFAX.Checked, "")
        CHK7 = pubModule.GetChkStr(Me.chkMAIL.Checked, "")
        CHK8 = pubModule.GetChkStr(Me.chkHP.Checked, "")
        CHK9 = pubModule.GetChkStr(Me.chkBIKOU1.Checked, "")
        CHK10 = pubModule.GetChkStr(Me.chkBIKOU2.Checked, "")

        Dim sSqlCmd As String
        sSqlCmd = ""

        sSqlCmd = "SELECT JISHAM WHERE IID='" & IID & "'"
        Dim dt As New DataTable
        Dim sMsg As String = ""
        Dim SQL_W As String = ""
        ' This lookup decides the verb: if the row is found, the command becomes UPDATE with a
        ' WHERE on IID, and otherwise it becomes INSERT.
        dt = pubModule.QueryDTData(sSqlCmd, sMsg)

            If dt.Rows.Count > 0 Then
                sSqlCmd = "UPDATE "
                SQL_W = "IID='001'"
            Else
                sSqlCmd = "INSERT "

            End If
            ' The UPDATE and INSERT paths build the same "(columns) VALUES (...)" text, and only
            ' the verb and the trailing WHERE differ, e.g. "UPDATE JISHAM (IID,...) VALUES
            ' ('001',...) WHERE IID='001'".
            sSqlCmd = sSqlCmd & "JISHAM (IID,NAMAE,DAIHYO,YUBIN,JUSHO,TEL,FAX,EMAIL,HP,BIKOU1,BIKOU2,IMG1,IMG2"
            sSqlCmd = sSqlCmd & ",CHK1,CHK2,CHK3,CHK4,CHK5,CHK6,CHK7,CHK8,CHK9,CHK10"
            sSqlCmd = sSqlCmd & ") VALUES ("
            sSqlCmd = sSqlCmd & "'" & IID & "',"
            ' Doubling single quotes keeps user text inside its literal, e.g. O'Hara is sent as
            ' 'O''Hara'; the CHK values are not escaped because they come from GetChkStr.
            sSqlCmd = sSqlCmd & "'" & NAMAE.Replace("'", "''") & "',"
            sSqlCmd = sSqlCmd & "'" & DAIHYO.Replace("'", "''") & "',"
            sSqlCmd = sSqlCmd & "'" & YUBIN.Replace("'", "''") & "',"
            sSqlCmd = sSqlCmd & "'" & JUSHO.Replace("'", "''") & "',"
            sSqlCmd = sSqlCmd & "'" & TEL.Replace("'", "''") & "',"
            sSqlCmd = sSqlCmd & "'" & FAX.Replace("'", "''") & "',"
            sSqlCmd = sSqlCmd & "'" & EMAIL.Replace("'", "''") & "',"
            sSqlCmd = sSqlCmd & "'" & HP.Replace("'", "''") & "',"
            sSqlCmd = sSqlCmd & "'" & BIKOU1.Replace("'", "''") & "',"
            sSqlCmd = sSqlCmd & "'" & BIKOU2.Replace("'", "''") & "',"
            sSqlCmd = sSqlCmd & "'" & IMG1.Replace("'", "''") & "',"
            sSqlCmd = sSqlCmd & "'" & IMG2.Replace("'", "''") & "',"
            sSqlCmd = sSqlCmd & "'" & CHK1 & "',"
            sSqlCmd = sSqlCmd & "'" & CHK2 & "',"
            sSqlCmd = sSqlCmd & "'" & CHK3 & "',"
            sSqlCmd = sSqlCmd & "'" & CHK4 & "',"
            sSqlCmd = sSqlCmd & "'" & CHK5 & "',"
            sSqlCmd = sSqlCmd & "'" & CHK6 & "',"
            sSqlCmd = sSqlCmd & "'" & CHK7 & "',"
            sSqlCmd = sSqlCmd & "'" & CHK8 & "',"

            sSqlCmd = sSqlCmd & "'" & CHK9 & "',"
            sSqlCmd = sSqlCmd & "'" & CHK10 & "'"

        sSqlCmd = sSqlCmd & ")"
        If SQL_W <> "" Then
            sSqlCmd = sSqlCmd & " WHERE " & SQL_W
        End If

        dt = pubModule.QueryDTData(sSqlCmd, sMsg)

        ' Any message other than "OK" is shown, and the handler stops there, so KINMUTIME and the
        ' shared _dtJISHA stay unchanged.
        If sMsg <> "OK" Then
            pubModule.PTS.ShowMsg(0, sMsg, "", "", "")
            Exit Sub
        End If

        sSqlCmd = "SELECT KINMUTIME WHERE IID='001'"
        ' SQL_W still holds the JISHAM condition, so it is cleared here; otherwise a KINMUTIME
        ' INSERT would wrongly get a WHERE clause.
        SQL_W = ""
        dt = pubModule.QueryDTData(sSqlCmd, sMsg)

            If dt.Rows.Count > 0 Then
                sSqlCmd = "UPDATE "
                SQL_W = "IID='001'"
                ' On update, the stored INDATE replaces the timestamp taken at the top of the
                ' handler, so the creation time is never overwritten.
                INDATE = dt.Rows(0)("INDATE").ToString
            Else
                sSqlCmd = "INSERT "

            End If
            sSqlCmd = sSqlCmd & "KINMUTIME ("
            sSqlCmd = sSqlCmd & " IID,TIMES,TIMEE,TIMEK,BIKOU"
        sSqlCmd = sSqlCmd & ",DELMARK,YOBI1,YOBI2,CHG,INDATE,UDATE"
        sSqlCmd = sSqlCmd & ") VALUES ("
        sSqlCmd = sSqlCmd & "'001',"
        ' The numeric values are quoted like text, in the same form they are read back with CDec
        ' in the Load handler.
        sSqlCmd = sSqlCmd & "'" & numUDSH.Value & "',"
        sSqlCmd = sSqlCmd & "'" & numUDEH.Value & "',"
        sSqlCmd = sSqlCmd & "'" & numMinus.Value & "',"
        ' These five empty strings fill BIKOU, DELMARK, YOBI1, YOBI2 and CHG, in column order.
        sSqlCmd = sSqlCmd & "'','','','','',"
        ' On update, the kept INDATE and the current time as UDATE are written, followed by the
        ' WHERE. On insert, the current time goes into INDATE and UDATE is left empty.
        If SQL_W <> "" Then
            sSqlCmd = sSqlCmd & "'" & INDATE & "',"
            sSqlCmd = sSqlCmd & "'" & Now.ToString & "'"

            sSqlCmd = sSqlCmd & ")"

            sSqlCmd = sSqlCmd & " WHERE " & SQL_W
        Else
            sSqlCmd = sSqlCmd & "'" & Now.ToString & "',"
            sSqlCmd = sSqlCmd & "''"

            sSqlCmd = sSqlCmd & ")"
        End If

        dt = pubModule.QueryDTData(sSqlCmd, sMsg)

        If sMsg <> "OK" Then
            pubModule.PTS.ShowMsg(0, sMsg, "", "", "")
        Else
            ' The completion message appears only when the KINMUTIME save succeeds, which can only
            ' be reached after the JISHAM save also succeeded.
            pubModule.PTS.ShowMsg(6, "データ登録完了です。", "", "", "")
        End If

        sSqlCmd = "SELECT JISHAM WHERE IID='001'"
        ' Re-reading the row refreshes the shared pubModule._dtJISHA with the values just saved.
        pubModule._dtJISHA = pubModule.QueryDTData(sSqlCmd, sMsg)

    End Sub

    Private Sub btnImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImage1.Click
        'OpenFileDialogボックスを開く
        If Me.OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            'OKボタンがクリックされたとき、
            'ファイル名をtxtImgPath1に表示する
            Dim sGetFiles As String = Me.OpenFileDialog1.FileName
            ' Only the path text changes; PictureBox1 is loaded from this path only in the Load
            ' handler, and the path is stored when btnADD is clicked.
            Me.txtImgPath1.Text = sGetFiles
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImage2.Click
        'OpenFileDialogボックスを開く
        If Me.OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            'OKボタンがクリックされたとき、
            'ファイル名をtxtImgPath2に表示する
            Dim sGetFiles As String = Me.OpenFileDialog1.FileName
            ' Shares OpenFileDialog1 with btnImage1, so the dialog opens at the last file chosen
            ' by either button; PictureBox2 is updated only when the form loads.
            Me.txtImgPath2.Text = sGetFiles
        End If
    End Sub
End Class
