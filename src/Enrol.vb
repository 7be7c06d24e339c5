' Enrols a worker by capturing two fingerprints through the Griaule SDK, checking that they
' differ, and saving them with identification fields to a MySQL table. Pressing button2
' initializes the core and capture. The sensor-plug status event then starts capture, and each
' image event extracts a template and stores it in slot one or two depending on chh1. Once both
' slots hold images, Button1 is enabled; it validates the text fields, writes both images to disk
' and inserts the template buffers. Leaving the id box queries the table and resets the form when
' that id already exists.
Imports System
Imports GriauleFingerprintLibrary
Imports GriauleFingerprintLibrary.Events
Imports GriauleFingerprintLibrary.DataTypes
Imports MySql.Data.MySqlClient
Public Class Enrol
    ''' <summary>
    ''' Built once when the form is created: the date is formatted with slashes, split, and rejoined
    ''' with dashes, so a yyyy/MM/dd value becomes yyyy-MM-dd.
    ''' </summary>
    Dim fechaori = Date.Now.ToString("yyyy'/'MM'/'dd")
    Dim fechasp = fechaori.split("/")
    Dim fano = fechasp(0)
    Dim fmes = fechasp(1)
    Dim fdia = fechasp(2)
    Dim fechaf = fano + "-" + fmes + "-" + fdia
    ''' <summary>
    ''' Like the date, this time is fixed at form construction, not at save time.
    ''' </summary>
    Dim hora = Date.Now.ToString("HH:mm:ss")
    Private core As New FingerprintCore
    Private imagenHuella As FingerprintRawImage
    ''' <summary>
    ''' templateHuella is reused for every capture, so a finger's data outlives the next capture
    ''' only through hue1 or hue2.
    ''' </summary>
    Private templateHuella As FingerprintTemplate
    Private imagenHuella2 As FingerprintRawImage
    Private templateHuella2 As FingerprintTemplate
    ''' <summary>
    ''' hue1 and hue2 hold the template byte buffers of the first and second finger; these are what
    ''' Button1_Click inserts.
    ''' </summary>
    Dim hue1, hue2
    Dim fechah1, fechah2 As String
    Dim fechafo, fechafir As String

    Private Sub Enrol_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Handlers are attached on load, before button2 initializes the core, so no status or
        ' image event raised after initialization is missed.
        AddHandler core.onStatus, AddressOf core_onStatus
        AddHandler core.onImage, AddressOf core_onImage
        ' Saving stays disabled until core_onImage sees both image slots filled.
        Button1.Enabled = False
    End Sub

    Private Sub core_onStatus(ByVal source As Object, ByVal se As StatusEventArgs)
        If se.StatusEventType = StatusEventType.SENSOR_PLUG Then
            ' Capture starts on the sensor that reported being plugged in, identified by source.
            core.StartCapture(source)

        End If
    End Sub

    Private Sub core_onImage(source As Object, ie As ImageEventArgs)
        ' The library may raise the event on its own thread; the handler then runs on the form's.
        If InvokeRequired Then
            Invoke(New Action(Of Object, ImageEventArgs)(AddressOf core_onImage), source, ie)
            Return
        End If

        Try
            imagenHuella = ie.RawImage
            ' Extraction fills templateHuella, whose Quality chooses the branch below.
            core.Extract(imagenHuella, templateHuella)
            ' When chh1 is checked the capture goes to the first slot; otherwise it goes to the
            ' second.
            If chh1.Checked = True Then
                Select Case templateHuella.Quality
                    ' A fake reading is dropped with no message and nothing stored.
                    Case FingerprintTemplateQuality.TEMPLATE_QUALITY_FAKE
                        Return
                    Case FingerprintTemplateQuality.TEMPLATE_QUALITY_BAD
                        MsgBox("Vuelva a poner la huella, motivo: Mala Calidad", MsgBoxStyle.Critical)
                        Return 
                    Case FingerprintTemplateQuality.TEMPLATE_QUALITY_GOOD
                        h1.Image = imagenHuella.Image
                        chh2.Checked = True
                        hue1 = templateHuella.Buffer
                        fechah1 = Date.Now
                        ' The new finger is compared only when the other slot already holds an
                        ' image.
                        If h2.Image IsNot Nothing Then
                            Dim iResult As Integer

                            ' Prepara el template a ser identificado
                            core.IdentifyPrepare(templateHuella)

                            Dim src As Byte()
                            src = hue1
                            Dim src2 As Byte()
                            src2 = hue2
                            ' Inicializa el template 

                            Dim templateVerificar As New FingerprintTemplate
                            templateVerificar.Buffer = src
                            templateVerificar.Size = src.Length
                            Dim templateVerificados As New FingerprintTemplate
                            templateVerificados.Buffer = src2
                            templateVerificados.Size = src2.Length
                            ' The current template, prepared above, is identified against the
                            ' second finger's buffer; a result of 1 counts as the same finger, so
                            ' slot one is cleared and chh1 stays checked to recapture it.
                            If core.Identify(templateVerificados, iResult) = 1 Then
                                MessageBox.Show("El dedo ya ha sido capturado")
                                h1.Image = Nothing
                                chh1.Checked = True
                            End If


                        End If
                End Select
            Else

                Select Case templateHuella.Quality
                    Case FingerprintTemplateQuality.TEMPLATE_QUALITY_FAKE
                        Return
                    Case FingerprintTemplateQuality.TEMPLATE_QUALITY_BAD
                        MsgBox("Vuelva a poner la huella, motivo: Mala Calidad", MsgBoxStyle.Critical)
                        Return
                    Case FingerprintTemplateQuality.TEMPLATE_QUALITY_GOOD
                        h2.Image = imagenHuella.Image
                        hue2 = templateHuella.Buffer
                        fechah2 = Date.Now
                        If h1.Image IsNot Nothing Then
                            Dim iResult As Integer

                            ' Prepara el template a ser identificado
                            core.IdentifyPrepare(templateHuella)

                            Dim src As Byte()
                            src = hue1
                            Dim src2 As Byte()
                            src2 = hue2
                            ' Inicializa el template 

                            Dim templateVerificar As New FingerprintTemplate
                            templateVerificar.Buffer = src
                            templateVerificar.Size = src.Length
                            Dim templateVerificados As New FingerprintTemplate
                            templateVerificados.Buffer = src2
                            templateVerificados.Size = src2.Length
                            ' Mirror of the first branch: the current template is identified
                            ' against the first finger's buffer, and on a match slot two is
                            ' cleared.
                            If core.Identify(templateVerificar, iResult) = 1 Then
                                MessageBox.Show("El dedo ya ha sido capturado")
                                h2.Image = Nothing
                                chh2.Checked = True
                            End If
                        End If
                End Select
            End If


        Catch ex As Exception
            ' Extraction or identification errors are shown, and execution continues to the
            ' completeness check below.
            MessageBox.Show(ex.Message)
        End Try

        ' Reached after the good-quality path or an exception; the fake and bad cases return
        ' before this point.
        If h1.Image IsNot Nothing AndAlso h2.Image IsNot Nothing Then
            MessageBox.Show("Huellas tomadas correctamente")
            Button1.Enabled = True

        End If

    End Sub

    Private Sub button2_Click(sender As System.Object, e As System.EventArgs) Handles button2.Click

        ' Initialize must precede CaptureInitialize. Disabling button2 afterwards records that
        ' capture was started, which FormClosing reads.
        core.Initialize()
        core.CaptureInitialize()

        button2.Enabled = False
        button2.Text = "Ponga Huella"

    End Sub

    Private Sub Enrol_FormClosing(ByVal sender As Object, _
    ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Capture is finalized once it was started.
        If button2.Enabled Then
            Exit Sub
        End If
        ' Shutdown runs in reverse of button2's order: capture first, then the core.
        core.CaptureFinalize()
        core.Finalizer()
    End Sub
    ''' <summary>
    ''' Runs sql with exactly two named parameters and returns the affected row count. Each call
    ''' uses a new connection, closed in Finally even if the command throws; if Open throws, the Try
    ''' is never entered.
    ''' </summary>
    Public Function InsertarRegistroParametrizado(ByVal sql As String,
         ByVal nombreParametro As String,
         ByVal parametro As Object,
                                                  ByVal para2 As String,
         ByVal obpara2 As Object) As Integer
        Dim cmd As MySqlCommand
        Dim cn As New MySqlConnection(My.Settings.ConecctionString)
        cmd = New MySqlCommand(sql, cn)
        cmd.Parameters.Add(New MySqlParameter(nombreParametro, parametro))
        cmd.Parameters.Add(New MySqlParameter(para2, obpara2))
        cn.Open()
        Try
            Dim afectadas As Integer = cmd.ExecuteNonQuery
            Return afectadas
        Finally
            cn.Close()
        End Try
    End Function
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        ' The three required fields are checked in order, and the first empty one stops the save.
        If numid.Text = "" Then
            MsgBox("Nro Identificacion obligatorio", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        If nombre.Text = "" Then
            MsgBox("Nombre obligatorio", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        If cargo.Text = "" Then
            MsgBox("Cargo obligatorio", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        If h1.Image IsNot Nothing And h2.Image IsNot Nothing Then
            Dim hu1 = "C://Trabajadores/" & numid.Text & "D.jpg"
            h1.Image.Save(hu1)
            Dim hu = "C://Trabajadores/" & numid.Text & "I.jpg"
            h2.Image.Save(hu)


            ' The text fields are escaped and concatenated into the SQL, while the template
            ' buffers are bound as @h1 and @h2 so their bytes go in unchanged. The returned row
            ' count is not checked.
            InsertarRegistroParametrizado("INSERT INTO enrol (id,h1,h2,nombre,cargo) VALUES('" & MySqlHelper.EscapeString(numid.Text) & "',@h1,@h2,'" & MySqlHelper.EscapeString(nombre.Text) & "','" & MySqlHelper.EscapeString(cargo.Text) & "')", "@h1", hue1, "@h2", hue2)
            MsgBox("Registro Guardado!!!", MsgBoxStyle.Information)
            ' Closing after the save raises FormClosing, which finalizes capture.
            Close()
        End If


    End Sub

    ''' <summary>
    ''' Any existing row with the same id counts as already enrolled.
    ''' </summary>
    Private Sub numid_LostFocus(sender As Object, e As EventArgs) Handles numid.LostFocus
        Dim cn As New MySqlConnection(My.Settings.ConecctionString)
        Dim sqlt As String
        cn.Open()
        sqlt = "SELECT * FROM enrol where id = @id"
        Dim cms As New MySqlCommand(sqlt, cn)
        cms.Parameters.AddWithValue("@id", numid.Text)
        Dim indr As IDataReader
        indr = cms.ExecuteReader()

        If indr.Read Then

            MsgBox("El usuario ya esta Enrolado; para volver a enrolar debe eliminar y volver a crear!!", MsgBoxStyle.Critical)
            ' The id, both images and the save button are reset, and focus returns to the id box
            ' for a new entry.
            Button1.Enabled = False
            numid.Text = ""
            numid.Focus()
            h1.Image = Nothing
            h2.Image = Nothing

        End If
        ' The connection is closed whether or not a row was found.
        cn.Close()
    End Sub
End Class
