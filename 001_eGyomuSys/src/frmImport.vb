''' <summary>
''' (作成中) 呼び出し元が使うメンバーだけを持つフォーム。
''' </summary>
Public Class frmImport
    Inherits System.Windows.Forms.Form

    Public Property isBUNRUI As Boolean

End Class
