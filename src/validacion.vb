' Identifies a worker by fingerprint and records a step of that worker's day in the movimientos
' table. Clicking the start button initializes the reader SDK. A plugged sensor starts capture,
' and each captured image is turned into a template. That template is compared against both stored
' prints of every enrol row. On the first match, the code finds that person's row for today, fills
' the next empty time column or inserts a new row, then shuts capture down. The capture button
' must be clicked again before the next scan.
Imports GriauleFingerprintLibrary
Imports GriauleFingerprintLibrary.DataTypes
Imports GriauleFingerprintLibrary.Events
Imports MySql.Data.MySqlClient

Imports System.Net.Mail
Imports System.Security.Cryptography

Public Class Validacion
    Dim message As New MailMessage()
    Dim smtp As New SmtpClient()
    Dim des As New TripleDESCryptoServiceProvider
    Dim hashmd5 As New MD5CryptoServiceProvider
    ''' <summary>
    ''' The day of the current scan, set at each matched scan as the yyyy-MM-dd text the fecha column
    ''' is compared against.
    ''' </summary>
    Dim fechaf As String
    Dim hora = DateTime.Now.ToString("HH:mm:ss")
    ''' <summary>
    ''' Shared by every handler. button2 initializes it and each finished identification finalizes
    ''' it, so every capture session serves exactly one scan.
    ''' </summary>
    Dim core As New FingerprintCore
    Dim imagenHuella As FingerprintRawImage
    Dim templateHuella As FingerprintTemplate
    Dim imagenHuella2 As FingerprintRawImage
    Dim templateHuella2 As FingerprintTemplate
    ''' <summary>
    ''' hue1 keeps the buffer of the last bad or good template. Nothing else in this class reads it.
    ''' </summary>
    Dim hue1, hue2 As Object
    ''' <summary>
    ''' fechah1 holds Date.Now converted implicitly to text in the current culture, so the stored
    ''' times carry both date and time.
    ''' </summary>
    Dim fechah1, fechah2 As String
    Dim fechafo As String
    Dim fechafir As String


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Form1.Show()
    End Sub

    ''' <summary>
    ''' Disabled until a scan finishes, so the core is not initialized twice while capture is
    ''' running.
    ''' </summary>
    Private Sub button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button2.Click
        core.Initialize()
        core.CaptureInitialize()
        button2.Enabled = False
        button2.Text = "Ponga Huella"
    End Sub

    ''' <summary>
    ''' The handlers are attached at load, before any click can initialize the core, so the first
    ''' SENSOR_PLUG status is not missed.
    ''' </summary>
    Private Sub Validacion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        AddHandler core.onStatus, AddressOf core_onStatus
        AddHandler core.onImage, AddressOf core_onImage
    End Sub

    ''' <summary>
    ''' Capture starts on whichever sensor reported being plugged in. Other status types are
    ''' ignored.
    ''' </summary>
    Private Sub core_onStatus(ByVal source As Object, ByVal se As StatusEventArgs)
        If se.StatusEventType = StatusEventType.SENSOR_PLUG Then
            core.StartCapture(source)
        End If
    End Sub


    Private Sub core_onImage(ByVal source As Object, ByVal ie As ImageEventArgs)

        ' The SDK may raise the event on its own thread; the handler then runs on the form's thread.
        If InvokeRequired Then
            Invoke(New Action(Of Object, ImageEventArgs)(AddressOf core_onImage), source, ie)
            Exit Sub
        End If

        Try
            imagenHuella = ie.RawImage
            ' Extract fills templateHuella from the raw image. Its quality then decides whether
            ' matching runs.
            core.Extract(imagenHuella, templateHuella)
            ' A fake template is discarded and a bad one is only displayed; only a good one goes on
            ' to identification.
            Select Case (templateHuella.Quality)
                Case FingerprintTemplateQuality.TEMPLATE_QUALITY_FAKE
                    Exit Sub
                Case FingerprintTemplateQuality.TEMPLATE_QUALITY_BAD
                    h1.Image = imagenHuella.Image
                    hue1 = templateHuella.Buffer
                    Exit Sub
                Case FingerprintTemplateQuality.TEMPLATE_QUALITY_GOOD
                    h1.Image = imagenHuella.Image
                    hue1 = templateHuella.Buffer
            End Select

            Dim texto1 As String
            Dim i As Integer
            texto1 = ""


            ' Sets this scan as the probe that each later Identify call compares against.
            core.IdentifyPrepare(templateHuella)
            ' The enrol reader keeps conexion busy until the loop ends. Because MySQL allows one
            ' open reader per connection, the lookups, updates and inserts each use their own
            ' connection.
            Dim conexion As New MySqlConnection(My.Settings.ConecctionString)
            Dim conexion2 As New MySqlConnection(My.Settings.ConecctionString)
            Dim conexme As New MySqlConnection(My.Settings.ConecctionString)
            Dim conexion3 As New MySqlConnection(My.Settings.ConecctionString)

            conexion.Open()

            Dim comando As New MySqlCommand("SELECT * FROM enrol", conexion)
            Dim registros As MySqlDataReader = comando.ExecuteReader
            Dim huella() As Byte
            Dim huella2() As Byte
            ' Every enrolled person has two stored prints, h1 and h2. Each blob is wrapped in a
            ' template whose Size is the blob length.
            While registros.Read
                huella = CType(registros("h1"), Byte())
                huella2 = CType(registros("h2"), Byte())

                Dim libhuella As New FingerprintTemplate
                libhuella.Buffer = huella
                libhuella.Size = huella.Length

                Dim libhuella2 As New FingerprintTemplate
                libhuella2.Buffer = huella2
                libhuella2.Size = huella2.Length

                ' A return of 1 from Identify is treated as a match. The second print is tried
                ' with Or, so either finger identifies the person.
                If (core.Identify(libhuella, i) = 1) Or (core.Identify(libhuella2, i) = 1) Then
                    Dim id As String
                    Dim nombre As String
                    id = registros.Item("id")
                    nombre = registros.Item("nombre")
                    fechaf = Date.Now.ToString("yyyy-MM-dd")
                    fechah1 = Date.Now

                    ' nn stays 1 until one stage acts. Checking it keeps a single scan to one
                    ' step. Without it, setting horasalal would let the next query match at once
                    ' and also record the lunch return.
                    Dim nn As Integer = 1

                    ' Stage one: entry is set and lunch out is empty, so this scan records the
                    ' lunch departure.
                    conexion2.Open()
                    Dim comando2su As New MySqlCommand("SELECT * FROM movimientos where fecha=@fecha and id=@id and horae!='' and horasalal='' and horaenal='' and horas=''", conexion2)
                    comando2su.Parameters.AddWithValue("@fecha", fechaf)
                    comando2su.Parameters.AddWithValue("@id", id)
                    Dim usuarios As MySqlDataReader = comando2su.ExecuteReader
                    If usuarios.Read Then
                        MsgBox("Hora Salida a Almuerzo : " + id + " " + nombre + " Su hora de salida almuerzo es " + fechah1, vbInformation, "Correcto")
                        conexme.Open()
                        Dim consulta1al As String
                        consulta1al = "update movimientos set horasalal=@hora where id=@id and fecha = @fecha"
                        Dim cmd1al As New MySqlCommand(consulta1al, conexme)
                        cmd1al.Parameters.AddWithValue("@hora", fechah1)
                        cmd1al.Parameters.AddWithValue("@id", id)
                        cmd1al.Parameters.AddWithValue("@fecha", fechaf)
                        cmd1al.ExecuteNonQuery()
                        conexme.Close()
                        nn = 2

                    End If
                    conexion2.Close()

                    ' Stage two: lunch out is set and lunch return is empty, so horaenal is
                    ' written.
                    If nn = 1 Then
                        conexion2.Open()
                        Dim comando2as As New MySqlCommand("SELECT * FROM movimientos where fecha=@fecha and id=@id and horae!='' and horasalal!='' and horaenal='' and horas=''", conexion2)
                        comando2as.Parameters.AddWithValue("@fecha", fechaf)
                        comando2as.Parameters.AddWithValue("@id", id)
                        Dim usuarioas As MySqlDataReader = comando2as.ExecuteReader
                        If usuarioas.Read Then
                            MsgBox("Hora Entrada a Almuerzo : " + id + " " + nombre + " Su hora de entrada almuerzo es " + fechah1, vbInformation, "Correcto")
                            conexme.Open()
                            Dim consulta2al As String
                            consulta2al = "update movimientos set horaenal=@hora where id=@id and fecha = @fecha"
                            Dim cmd2al As New MySqlCommand(consulta2al, conexme)
                            cmd2al.Parameters.AddWithValue("@hora", fechah1)
                            cmd2al.Parameters.AddWithValue("@id", id)
                            cmd2al.Parameters.AddWithValue("@fecha", fechaf)
                            cmd2al.ExecuteNonQuery()
                            conexme.Close()
                            nn = 2
                        End If
                        conexion2.Close()
                    End If

                    ' Stage three: the three earlier times are set and horas is empty, so this
                    ' scan is the final exit.
                    If nn = 1 Then
                        conexion2.Open()
                        Dim comando2al As New MySqlCommand("SELECT * FROM movimientos where fecha=@fecha and id=@id and horae!='' and horasalal!='' and horaenal!='' and horas=''", conexion2)
                        comando2al.Parameters.AddWithValue("@fecha", fechaf)
                        comando2al.Parameters.AddWithValue("@id", id)
                        Dim usuario2al As MySqlDataReader = comando2al.ExecuteReader
                        If usuario2al.Read Then
                            MsgBox("Hasta Pronto : " + id + " " + nombre + " Su hora de salida es " + fechah1, vbInformation, "Correcto")
                            conexme.Open()
                            Dim consulta3 As String
                            consulta3 = "update movimientos set horas=@hora where id=@id and fecha = @fecha"
                            Dim cmd3 As New MySqlCommand(consulta3, conexme)
                            cmd3.Parameters.AddWithValue("@hora", fechah1)
                            cmd3.Parameters.AddWithValue("@id", id)
                            cmd3.Parameters.AddWithValue("@fecha", fechaf)
                            cmd3.ExecuteNonQuery()
                            conexme.Close()
                            nn = 2
                        End If
                        conexion2.Close()
                    End If
                    ' All four times are filled, so the scan only shows a message and writes
                    ' nothing.
                    If nn = 1 Then
                        conexion2.Open()
                        Dim comando2 As New MySqlCommand("SELECT * FROM movimientos where fecha=@fecha and id=@id and horae!='' and horasalal!='' and horaenal!='' and horas!=''", conexion2)
                        comando2.Parameters.AddWithValue("@fecha", fechaf)
                        comando2.Parameters.AddWithValue("@id", id)
                        Dim usuario2 As MySqlDataReader = comando2.ExecuteReader
                        If usuario2.Read Then
                            MsgBox("Ya estan todos los registros de hoy : " + id + " " + nombre, vbInformation, "Correcto")
                            nn = 2
                        End If
                        conexion2.Close()
                    End If


                    ' Runs whatever nn is. When an earlier stage acted, today's row exists and
                    ' nothing happens. With no row for this id and date, the scan is the day's
                    ' first and a row is inserted with only horae. Example: four scans in one day
                    ' give insert, horasalal, horaenal, horas, and a fifth scan gives the all-done
                    ' message.
                    conexion2.Open()
                    Dim comando2s As New MySqlCommand("SELECT * FROM movimientos where fecha=@fecha and id=@id", conexion2)
                    comando2s.Parameters.AddWithValue("@fecha", fechaf)
                    comando2s.Parameters.AddWithValue("@id", id)
                    Dim usuarios2 As MySqlDataReader = comando2s.ExecuteReader
                    If usuarios2.Read Then
                    Else
                        MsgBox("Bienvenido(a) : " + id + " " + nombre + " Su hora de entrada es " + fechah1, vbInformation, "Correcto")
                        conexion3.Open()
                        Dim consulta1 As String
                        consulta1 = "insert into movimientos (cons,fecha,id,horae) values ('',@fecha,@id,@hora) "
                        Dim cmd As New MySqlCommand(consulta1, conexion3)
                        cmd.Parameters.AddWithValue("@fecha", fechaf)
                        cmd.Parameters.AddWithValue("@id", id)
                        cmd.Parameters.AddWithValue("@hora", fechah1)
                        cmd.ExecuteNonQuery()
                        conexion3.Close()
                    End If
                    conexion2.Close()

                    ' Matching ends after the first matching enrol row, and capture is released.
                    ' The form then returns to its idle state.
                    conexion.Close()
                    core.CaptureFinalize()
                    core.Finalizer()
                    h1.Image = Nothing
                    button2.Text = "Iniciar Captura"
                    button2.Enabled = True
                    Exit Sub
                Else
                    ' Set on every row that does not match. The loop only completes when no row
                    ' matched, so the flag means not found.
                    texto1 = "no"
                End If
            End While
            ' With an empty enrol table, texto1 stays empty. The method then closes the connection
            ' without a message and leaves capture running.
            If texto1 = "no" Then
                conexion.Close()
                MsgBox("No se Encontro Coincidencias!!!")
                core.CaptureFinalize()
                core.Finalizer()
                h1.Image = Nothing
                button2.Text = "Iniciar Captura"
                button2.Enabled = True
                Exit Sub
            End If

            conexion.Close()

        Catch ex As Exception
            Dim error1 As String
            error1 = ex.Message()
            ' Matches the SDK's message for calling it before initialization. In that case the
            ' user is asked to press the start button instead of seeing the raw text.
            If error1 = "GrFinger isn't initialized.(error -2)" Then
                MsgBox("Debe Hacer Click en el boton iniciar captura!!!", MsgBoxStyle.Critical, "Errorrrrr")
            Else
                MessageBox.Show(ex.Message)
            End If
        End Try

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        sin_huella.Show()
    End Sub

    ''' <summary>
    ''' Closing the default instance first means Show opens a fresh form rather than reusing the
    ''' earlier one.
    ''' </summary>
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        FrTomafoto.Close()
        FrTomafoto.Show()
    End Sub
End Class
