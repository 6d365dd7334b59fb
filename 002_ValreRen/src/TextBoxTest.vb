Imports System.Drawing
Public Class TextBoxTest
    Inherits System.Windows.Forms.TextBox

    ''' <summary>
    ''' Runs the base handler first so Enter subscribers still fire, then highlights the box while
    ''' it has focus.
    ''' </summary>
    Protected Overrides Sub OnEnter(ByVal e As System.EventArgs)
        MyBase.OnEnter(e)
        Me.BackColor = Color.LemonChiffon
        Me.Refresh()
    End Sub

    Protected Overrides Sub OnLeave(ByVal e As System.EventArgs)
        MyBase.OnLeave(e)
        ' Leaving always resets to white, not to any BackColor set beforehand.
        Me.BackColor = Color.White
        Me.Refresh()
    End Sub

End Class
