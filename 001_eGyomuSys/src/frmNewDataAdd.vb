''' <summary>
''' Windows form that wires its own Load event and Button1's Click event to handlers with empty
''' bodies.
''' </summary>
Public Class frmNewDataAdd

    Private Sub frmNewDataAdd_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click


    End Sub
End Class
