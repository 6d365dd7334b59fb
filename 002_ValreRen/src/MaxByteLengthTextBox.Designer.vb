Partial Class MaxByteLengthTextBox
    Inherits System.Windows.Forms.TextBox

End Class
