Imports ValreRen
''' <summary>
''' バージョンアップ：起動時（ss1）と同じ PTS.AutoUpdate でアップデートプログラムを動かし、その結果を表示する。
''' </summary>
Public Class frmDownload

    Private Sub btnUPDATE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUPDATE.Click
        Dim errMes As String = ""
        lblStatus.Text = "アップデートサーバーを確認しています．．．"
        ' Refresh shows the waiting text before AutoUpdate blocks the form.
        Me.Refresh()
        ' The running executable's file name is passed in. On failure, the errMes filled by
        ' AutoUpdate becomes the status text.
        If PTS.AutoUpdate(errMes, "esys", System.IO.Path.GetFileName(Application.ExecutablePath)) Then
            lblStatus.Text = "アップデートが終了しました。"
        Else
            lblStatus.Text = errMes
        End If
    End Sub

    Private Sub btnCLOSE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCLOSE.Click
        Me.Close()
    End Sub

End Class
