''' <summary>
''' Checks fingerprint matching on Validacion after enrolling one worker with fingers 1 and 2. Scan
''' starts a capture, places a finger and returns the next message.
''' </summary>
Public Class ValidacionTests
    Inherits FormsTest

    Private Function Scan(ByVal finger As Integer) As String
        Dim count = Messages.Count
        Click(App.Forms.Validacion, "button2")
        Assert.AreEqual("Ponga Huella", Find(App.Forms.Validacion, "button2").Text)
        Place(finger)
        WaitFor(Function() Messages.Count > count)
        Return Messages.Last()
    End Function

    <Test>
    Public Sub EachScanFillsTheNextStepOfTodaysRow()
        EnrolWorker("20000001", 1, 2)
        App.Forms.Validacion.Show()
        OpenedOn(App.Forms.Validacion, "2026-01-01")

        ' Either enrolled finger matches the worker. Each scan fills the next of entry, lunch
        ' exit, lunch entry and exit, and a fifth scan is refused.
        StringAssert.StartsWith("Bienvenido(a) : 20000001 Ana Perez", Scan(1))
        StringAssert.StartsWith("Hora Salida a Almuerzo : 20000001", Scan(2))
        StringAssert.StartsWith("Hora Entrada a Almuerzo : 20000001", Scan(1))
        StringAssert.StartsWith("Hasta Pronto : 20000001", Scan(1))
        StringAssert.StartsWith("Ya estan todos los registros de hoy : 20000001", Scan(2))
        Assert.AreEqual(1L, Sql("SELECT count(*) FROM movimientos WHERE id='20000001' AND fecha=curdate() AND horae<>'' AND horasalal<>'' AND horaenal<>'' AND horas<>''"))
    End Sub

    <Test, SetCulture("de-DE")>
    Public Sub AFingerOfNobodyEnrolledIsNotMatched()
        EnrolWorker("20000001", 1, 2)
        App.Forms.Validacion.Show()

        ' Finger 3's bar at x 90 to 119 matches neither enrolled finger. The button returns to its
        ' idle text and no row is written.
        Assert.AreEqual("No se Encontro Coincidencias!!!", Scan(3))
        Assert.AreEqual("Iniciar Captura", Find(App.Forms.Validacion, "button2").Text)
        Assert.AreEqual(0L, Sql("SELECT count(*) FROM movimientos"))
    End Sub
End Class
