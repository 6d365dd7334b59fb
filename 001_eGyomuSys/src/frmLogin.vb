Imports ValreRen

''' <summary>
''' 社員ID とパスワード（SHAIN の IID, PASSWORD）でログインし、メニュー（MDIMain）を開く。
''' 社員が一人も登録されていないときは、初期設定（frmIPdialog）で管理者（IID '000'）を登録する。
''' </summary>
Public Class frmLogin

    ''' <summary>
    ''' Load runs a query over SHAIN before the login can be used. A strMes value of "OK" means the
    ''' query succeeded, and any other text is shown as the connection error before the form closes.
    ''' </summary>
    Private Sub frmLogin_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strMes As String = ""
        Dim dt As DataTable = QueryDTData("SELECT SHAIN WHERE AUTONO>0", strMes)

        If strMes <> "OK" Then
            PTS.ShowMsg(PTSClass.MsgType.FreeError, "サーバーと接続できません。サーバープログラムを確認して再起動してください。" & vbCrLf & strMes, "接続エラー", "", "")
            Me.Close()
        ElseIf dt.Rows.Count = 0 Then
            ' When no rows exist, the setup dialog opens with OpenMenu set, and this form closes
            ' without showing the login.
            PTS.ShowMsg(PTSClass.MsgType.FreeInfomation, "管理者が登録されていません。管理者のパスワードを登録してください。", "初期設定", "", "")
            Dim dlg As New frmIPdialog
            dlg.OpenMenu = True
            dlg.Show()
            Me.Close()
        End If
    End Sub

    Private Sub btnLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogin.Click
        Dim strMes As String = ""

        If txtID.Text = "" Then
            PTS.ShowMsg(PTSClass.MsgType.FreeError, "社員IDを入力してください。", "入力エラーです", "", "")
            txtID.Focus()
            Exit Sub
        End If

        ' Single quotes in the ID are doubled before it goes into the query text, so a'b is sent
        ' as a''b.
        Dim dt As DataTable = QueryDTData("SELECT SHAIN WHERE IID='" & txtID.Text.Replace("'", "''") & "'", strMes)
        ' A failed query, an unknown ID and a wrong password all give the same message. Only the
        ' first matching row's PASSWORD is compared, as exact text.
        If strMes <> "OK" OrElse dt.Rows.Count = 0 OrElse dt.Rows(0)("PASSWORD").ToString <> txtPASS.Text Then
            PTS.ShowMsg(PTSClass.MsgType.FreeError, "社員IDまたはパスワードが違います。", "ログインエラー", "", "")
            txtPASS.Text = ""
            txtID.Focus()
            Exit Sub
        End If

        'ログインした社員
        _TANTOCD = dt.Rows(0)("IID").ToString
        _pub_MASTER_KENGEN = IsKengen(dt.Rows(0)("MKENGEN").ToString)
        _pub_DATA_KENGEN = IsKengen(dt.Rows(0)("DKENGEN").ToString)

        MDIMain.Show()
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    '権限の値（空か "0" なら権限なし）
    Private Function IsKengen(ByVal strKengen As String) As Boolean
        ' "1" gives True, while "" and "0" give False. Any other text, such as " 0", also counts
        ' as granted.
        Return strKengen <> "" AndAlso strKengen <> "0"
    End Function

End Class
