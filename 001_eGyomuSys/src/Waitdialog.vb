''' <summary>
''' 時間のかかる処理の前に Show し、終わったら Close する「しばらくお待ちください」の表示。
''' </summary>
Public Class Waitdialog

End Class
