''' <summary>
''' Enrols workers through the Enrol form, with fingers placed on the reader folder. The first test
''' checks the saved row, both templates and both pictures. The second walks the refusals: an
''' enrolled id, a faint picture, a repeated finger and a missing name.
''' </summary>
Public Class EnrolTests
    Inherits FormsTest

    <Test>
    Public Sub EnrolSavesBothTemplatesAndPictures()
        EnrolWorker("20000001", 1, 2)

        Assert.AreEqual("Ana Perez", Sql("SELECT nombre FROM enrol WHERE id=@0 AND length(h1)>0 AND h1<>h2", "20000001"))
        Using right As New Bitmap("C:/Trabajadores/20000001D.jpg"), left As New Bitmap("C:/Trabajadores/20000001I.jpg")
            ' Finger 1's bar spans x 30 to 59 and finger 2's spans x 60 to 89, so each pixel
            ' checked lies in its finger's dark bar.
            Assert.Less(right.GetPixel(45, 80).R, 128)
            Assert.Less(left.GetPixel(75, 80).R, 128)
        End Using
        Assert.IsFalse(Application.OpenForms.OfType(Of Ingreso_F.Enrol)().Any())
    End Sub

    <Test>
    Public Sub EnrolRefusesAnEnrolledIdARepeatedOrFaintFingerAndAMissingName()
        Sql("INSERT INTO enrol (id,h1,h2,nombre,cargo) VALUES (@0,'a','b','Luis','Guarda')", "20000002")
        Dim enrol = App.Forms.Enrol
        enrol.Show()
        enrol.numid.Text = "20000002"
        Raise(enrol.numid, "OnLostFocus", EventArgs.Empty)
        Assert.AreEqual("El usuario ya esta Enrolado; para volver a enrolar debe eliminar y volver a crear!!", Messages.Last())
        Assert.AreEqual("", enrol.numid.Text)

        Click(enrol, "button2")
        Assert.AreEqual("Ponga Huella", Find(enrol, "button2").Text)
        ' Ink 200 on white gives a contrast of 55, which is under 96, so the picture is rated bad
        ' quality.
        Place(1, 200)
        WaitFor(Function() Messages.Count = 2)
        Assert.AreEqual("Vuelva a poner la huella, motivo: Mala Calidad", Messages.Last())
        Place(1)
        WaitFor(Function() CType(Find(enrol, "h1"), PictureBox).Image IsNot Nothing)
        Place(1)
        WaitFor(Function() Messages.Count = 3)
        Assert.AreEqual("El dedo ya ha sido capturado", Messages.Last())
        ' The same finger twice is refused, and h2 stays empty.
        Assert.IsNull(CType(Find(enrol, "h2"), PictureBox).Image)
        Place(2)
        WaitFor(Function() Messages.Count = 4)
        enrol.numid.Text = "20000003"
        Click(enrol, "Button1")
        Assert.AreEqual("Nombre obligatorio", Messages.Last())
        Assert.AreEqual(1L, Sql("SELECT count(*) FROM enrol"))
    End Sub
End Class
