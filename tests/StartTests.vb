''' <summary>
''' Starts the whole application and checks the settings form. Main runs the message loop and
''' returns only when the main form closes. A one-shot timer started before Main therefore does the
''' checking inside that loop, keeps any exception in failure, and closes Validacion to end Main.
''' The asserts run afterwards.
''' </summary>
Public Class StartTests
    Inherits FormsTest

    <Test>
    Public Sub StartShowsValidacionWhoseAdministradorOpensTheAdminScreen()
        Dim shown, opened As String()
        Dim failure As Exception = Nothing
        Dim once As New Timer With {.Interval = 100}
        AddHandler once.Tick, Sub()
                                  once.Dispose()
                                  Try
                                      shown = Application.OpenForms.Cast(Of Form)().Select(Function(f) f.Text).ToArray()
                                      Click(App.Forms.Validacion, "Button1")
                                      opened = Application.OpenForms.Cast(Of Form)().Select(Function(f) f.Text).ToArray()
                                  Catch ex As Exception
                                      failure = ex
                                  End Try
                                  Application.OpenForms(0).Close()
                              End Sub
        once.Start()
        ' Deleting the folder lets the last assert show that startup creates it.
        If Directory.Exists("C:/Trabajadores") Then Directory.Delete("C:/Trabajadores", True)
        App.MyApplication.Main(New String() {})

        Assert.IsNull(failure)
        Assert.AreEqual({"Validacion"}, shown)
        Assert.AreEqual({"Validacion", "Administrador"}, opened)
        Assert.IsTrue(Directory.Exists("C:/Trabajadores"))
    End Sub

    <Test>
    Public Sub MysqlButtonSavesTheConnectionStringTheNextJobUses()
        App.Settings.ConecctionString = "server=127.0.0.1;port=1;user id=nadie"
        App.Forms.Validacion.Show()
        Click(App.Forms.Validacion, "Button11")
        Dim cadena = Find(App.Forms.FrTomafoto, "cadena")
        Assert.AreEqual("server=127.0.0.1;port=1;user id=nadie", cadena.Text)
        cadena.Text = Db
        Click(App.Forms.FrTomafoto, "button2")

        Assert.AreEqual({"Cadena de conexion guardada"}, Messages)
        ' A new settings object reads the persisted value, so Save really stored it.
        Assert.AreEqual(Db, New App.MySettings().ConecctionString)
        App.Forms.sin_huella.Show()
        App.Forms.sin_huella.nro.Text = "123"
        Click(App.Forms.sin_huella, "button2")
        ' Reaching the database to report an unknown id shows that sin_huella connects with the
        ' saved string, not the unreachable one set first.
        Assert.AreEqual("No se encontro ID", Messages.Last())
    End Sub
End Class
