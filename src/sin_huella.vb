' Records daily entry and exit times in movimientos when button2 is pressed, keyed by the id typed
' into nro. The id must exist in enrol and be one of two fixed values, or a message is shown and
' nothing is written. The exit check runs before the entry check, so a day's first press inserts
' an entry row and a later press sets the exit time.
Imports MySql.Data.MySqlClient
Public Class sin_huella
    ''' <summary>
    ''' The day of the current press, as the yyyy-MM-dd text the fecha column is queried and stored
    ''' with.
    ''' </summary>
    Dim fechaf

    Private Sub button2_Click(sender As Object, e As EventArgs) Handles button2.Click
        ' Separate connections let the lookup reader on co1 stay open while the other commands
        ' run.
        Dim co1, co2, co3, co4 As New MySqlConnection(My.Settings.ConecctionString)
        co1.Open()
        Dim cmd1 As New MySqlCommand("SELECT * FROM enrol where id=@id", co1)
        cmd1.Parameters.AddWithValue("@id", nro.Text)
        Dim lecs1 As MySqlDataReader = cmd1.ExecuteReader
        If lecs1.Read Then
            Dim id, Nom As String
            id = lecs1.Item("id")
            Nom = lecs1.Item("nombre")
            Dim horaact As Date = Date.Now
            fechaf = horaact.ToString("yyyy-MM-dd")
            If id = "10000001" Or id = "10000002" Then
                co2.Open()
                ' Matches today's row only while horae or horas is still an empty string, so a day
                ' with both times set yields no match.
                Dim cmd2 As New MySqlCommand("SELECT * FROM movimientos where fecha=@fecha and id=@id and (horae='' or horas='')", co2)
                cmd2.Parameters.AddWithValue("@fecha", fechaf)
                cmd2.Parameters.AddWithValue("@id", id)
                Dim lecs2 As MySqlDataReader = cmd2.ExecuteReader
                If lecs2.Read Then
                    MsgBox("Hasta Pronto : " + id + " " + Nom + " Su hora de salida es " + horaact, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Correcto")
                    co4.Open()
                    Dim sql As String
                    ' Sets the exit time on every row with this id and date, not only the row
                    ' matched above.
                    sql = "update movimientos" & " set horas=@horas where id=@id and fecha=@fecha"
                    Dim cmd4 As New MySqlCommand(sql, co4)
                    cmd4.Parameters.AddWithValue("@horas", CStr(horaact))
                    cmd4.Parameters.AddWithValue("@id", id)
                    cmd4.Parameters.AddWithValue("@fecha", fechaf)
                    cmd4.ExecuteNonQuery()
                    co4.Close()
                End If
                ' Closing co2 releases lecs2 before cmd3 reuses the connection, since a connection
                ' carries one open reader at a time.
                co2.Close()
                co2.Open()
                ' Runs after any update, so a row just given its exit time is found here and no
                ' second entry is inserted.
                Dim cmd3 As New MySqlCommand("SELECT * FROM movimientos where fecha=@fecha and id=@id", co2)
                cmd3.Parameters.AddWithValue("@fecha", fechaf)
                cmd3.Parameters.AddWithValue("@id", id)
                Dim lec3 As MySqlDataReader = cmd3.ExecuteReader
                If lec3.Read Then

                Else
                    MsgBox("Bienvenido(a) : " + id + " " + Nom + " Su hora de entrada es " + horaact, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Correcto")
                    co3.Open()
                    Dim sql2 As String
                    ' cons is sent as an empty string, and horas is not set by this insert.
                    sql2 = "insert into movimientos (cons,fecha,id,horae) values ('',@fecha,@id,@horae) "
                    Dim cmd5 As New MySqlCommand(sql2, co3)
                    cmd5.Parameters.AddWithValue("@fecha", fechaf)
                    cmd5.Parameters.AddWithValue("@id", id)
                    cmd5.Parameters.AddWithValue("@horae", CStr(horaact))
                    cmd5.ExecuteNonQuery()
                    co3.Close()
                End If
                co2.Close()
                Me.Close()
            Else
                MsgBox("No esta autorizado")
            End If
        Else
            MsgBox("No se encontro ID")
        End If
        ' Runs on every path, including after Me.Close, since that call does not leave the method.
        co1.Close()
    End Sub
End Class
