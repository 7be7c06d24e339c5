Imports MySql.Data.MySqlClient
Public Class EliminarEnrol

    Private Sub button2_Click(sender As Object, e As EventArgs) Handles button2.Click
        Dim cn As New MySqlConnection(My.Settings.ConecctionString)
        cn.Open()
        Dim cmd As New MySqlCommand("DELETE FROM enrol where id=@id", cn)
        cmd.Parameters.AddWithValue("@id", nro.Text)
        ' ExecuteNonQuery gives the count of deleted rows, so an id that is absent from enrol
        ' yields 0.
        Dim borrados As Integer = cmd.ExecuteNonQuery
        cn.Close()
        ' On zero the form stays open so another id can be typed; only a real deletion closes it.
        If borrados = 0 Then
            MsgBox("No se encontro ID")
        Else
            MsgBox("Enrolamiento eliminado : " + nro.Text, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Correcto")
            Me.Close()
        End If
    End Sub
End Class
