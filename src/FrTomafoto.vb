''' <summary>
''' Edits the connection string: load copies the saved setting into cadena, and button2 stores and
''' saves the edited text at once, so later connections use it.
''' </summary>
Public Class FrTomafoto

    Private Sub FrTomafoto_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cadena.Text = My.Settings.ConecctionString
    End Sub

    Private Sub button2_Click(sender As Object, e As EventArgs) Handles button2.Click
        My.Settings.ConecctionString = cadena.Text
        My.Settings.Save()
        MsgBox("Cadena de conexion guardada", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Correcto")
        Me.Close()
    End Sub
End Class
