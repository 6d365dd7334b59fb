''' <summary>
''' メニュー（MDIMain）を開いたときに最初に出すお知らせ画面（読み取り専用）。
''' </summary>
Public Class frmInfomation

    Private Sub frmInfomation_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The first line shows the title and version from assembly info; the rest is fixed
        ' guidance text.
        txtInfo.Text = My.Application.Info.Title & "  Version " & My.Application.Info.Version.ToString & vbCrLf & vbCrLf & _
            "・件名データは各業務を行なうときに必要です。「物件管理業務」で件名を登録してください。" & vbCrLf & _
            "・見積り・日報などの業務は、件名を選択（ロック）してからおこないます。" & vbCrLf & _
            "・社員・得意先・材料・労務費は「マスター管理」で登録します。"
    End Sub

End Class
