''' <summary>
''' Records entries and exits by typed id on sin_huella. Validate sets the form's kept day to a past
''' day, types the id, clicks and returns the last message. Connections clears the pools first, so
''' only connections still held open are counted.
''' </summary>
Public Class SinHuellaTests
    Inherits FormsTest

    Private Function Validate(ByVal id As String) As String
        App.Forms.sin_huella.Show()
        OpenedOn(App.Forms.sin_huella, "2026-01-01")
        App.Forms.sin_huella.nro.Text = id
        Click(App.Forms.sin_huella, "button2")
        Return Messages.Last()
    End Function

    Private Function Connections() As Long
        MySqlConnection.ClearAllPools()
        Return Sql("SELECT count(*) FROM information_schema.PROCESSLIST WHERE user='ingreso'")
    End Function

    <Test, SetCulture("de-DE")>
    Public Sub AnAuthorizedIdEntersThenLeavesOthersAreRefused()
        Dim before = Connections()
        Sql("INSERT INTO enrol (id,h1,h2,nombre,cargo) VALUES ('10000001','a','b','Luis','Guarda'), ('20000001','a','b','Ana','Portera')")

        StringAssert.StartsWith("Bienvenido(a) : 10000001 Luis", Validate("10000001"))
        ' The first validation of the day leaves horas empty; the second fills it on the same row.
        Assert.AreEqual("", Sql("SELECT horas FROM movimientos WHERE id='10000001' AND fecha=curdate() AND horae<>''"))
        StringAssert.StartsWith("Hasta Pronto : 10000001 Luis", Validate("10000001"))
        Assert.AreNotEqual("", Sql("SELECT horas FROM movimientos WHERE id='10000001'"))
        Assert.AreEqual("No esta autorizado", Validate("20000001"))
        Assert.AreEqual("No se encontro ID", Validate("30000001"))
        ' Entry and exit share one row; the refused and unknown ids add none.
        Assert.AreEqual(1L, Sql("SELECT count(*) FROM movimientos"))
        WaitFor(Function() Connections() = before)
    End Sub
End Class
