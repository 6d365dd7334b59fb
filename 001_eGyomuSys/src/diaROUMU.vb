''' <summary>
''' (作成中) 呼び出し元が使うメンバーだけを持つフォーム。
''' </summary>
Public Class diaROUMU
    Inherits System.Windows.Forms.Form

End Class
