''' <summary>
''' (作成中) 呼び出し元が使うメンバーだけを持つフォーム。
''' </summary>
Public Class frmHOJOGenkaAdd
    Inherits System.Windows.Forms.Form

    Public Property ZMASTER_ID As String
    Public Property ZMASTER_KIKAKU As String
    Public Property ZMASTER_NAME As String
    Public Property ZMASTER_TANKA As String
    Public Property ZMASTER_TANI As String
    Public Property ZMASTER_RNAME As String
    Public Property ZMASTER_BNAME As String
    Public Property BUNRUI_CD As String
    Public Property ROOT_NO As String
    Public Property HOJOTBL As DataTable

End Class
