Imports System.Drawing
Public Class TextBoxTest
    Inherits System.Windows.Forms.TextBox

    ''' <summary>
    ''' Neither override calls the base, so Enter and Leave handlers never run.
    ''' </summary>
    Protected Overrides Sub OnEnter(ByVal e As System.EventArgs)
        Me.BackColor = Color.LemonChiffon
        Me.Refresh()
    End Sub

    Protected Overrides Sub OnLeave(ByVal e As System.EventArgs)
        Me.BackColor = Color.White
        Me.Refresh()
    End Sub

End Class
