''' <summary>
''' Each test drives the real forms on the test thread. A timer of that thread reads the text of
''' every message box the code shows and closes it; the reader stand-in's folder takes pictures.
''' </summary>
Public MustInherit Class FormsTest
    Protected Shared ReadOnly Db As String = Environment.GetEnvironmentVariable("INGRESO_DB")
    Protected ReadOnly Messages As New List(Of String)
    Private WithEvents boxes As Timer

    <SetUp>
    Public Sub Begin()
        App.Settings.ConecctionString = Db
        Messages.Clear()
        Sql("DELETE FROM enrol")
        Sql("DELETE FROM movimientos")
        boxes = New Timer With {.Interval = 50}
        boxes.Start()
    End Sub

    <TearDown>
    Public Sub Finish()
        For Each open In Application.OpenForms.Cast(Of Form)().ToList()
            open.Close()
        Next
        boxes.Dispose()
    End Sub

    Private Sub boxes_Tick(sender As Object, e As EventArgs) Handles boxes.Tick
        For Each box In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
            Messages.Add(box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box))
            box.Close()
        Next
    End Sub

    ''' <summary>
    ''' Runs the form's messages until done() holds.
    ''' </summary>
    Protected Sub WaitFor(ByVal done As Func(Of Boolean))
        Dim limit = Date.Now.AddSeconds(20)
        While Not done()
            If Date.Now > limit Then Assert.Fail("Timed out; messages: " & String.Join(" | ", Messages))
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    Protected Function Find(ByVal form As Form, ByVal name As String) As Control
        Return form.Controls.Find(name, True).Single()
    End Function

    Protected Sub Click(ByVal form As Form, ByVal name As String)
        CType(Find(form, name), Button).PerformClick()
    End Sub

    ''' <summary>
    ''' Raises an event as the user's action would, through the control's protected On... method.
    ''' </summary>
    Protected Sub Raise(ByVal target As Control, ByVal method As String, ByVal args As EventArgs)
        target.GetType().GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(target, {args})
    End Sub

    ''' <summary>
    ''' Places a finger on the reader: each finger is a dark bar at its own place; a light ink is
    ''' a faint picture.
    ''' </summary>
    Protected Sub Place(ByVal finger As Integer, Optional ByVal ink As Integer = 0)
        Using picture As New Bitmap(160, 160), g = Graphics.FromImage(picture)
            g.Clear(Color.White)
            g.FillRectangle(New SolidBrush(Color.FromArgb(ink, ink, ink)), 30 * finger, 0, 30, 160)
            picture.Save("lector/finger.png", Imaging.ImageFormat.Png)
        End Using
    End Sub

    ''' <summary>
    ''' Sets the day a form keeps, as if it had stayed open since that day.
    ''' </summary>
    Protected Sub OpenedOn(ByVal form As Form, ByVal day As String)
        form.GetType().GetField("fechaf", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(form, day)
    End Sub

    Protected Function Sql(ByVal text As String, ParamArray values() As Object) As Object
        Using cn As New MySqlConnection(Db)
            cn.Open()
            Dim cmd As New MySqlCommand(text, cn)
            For i = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@" & i, values(i))
            Next
            Return cmd.ExecuteScalar()
        End Using
    End Function

    ''' <summary>
    ''' Enrols a worker from the admin screen, with two fingers placed on the reader.
    ''' </summary>
    Protected Sub EnrolWorker(ByVal id As String, ByVal fingerRight As Integer, ByVal fingerLeft As Integer)
        App.Forms.Form1.Show()
        App.Forms.Form1.EnrolarToolStripMenuItem.PerformClick()
        Dim enrol = App.Forms.Enrol
        enrol.numid.Text = id
        enrol.nombre.Text = "Ana Perez"
        enrol.cargo.Text = "Portera"
        Click(enrol, "button2")
        Place(fingerRight)
        WaitFor(Function() CType(Find(enrol, "h1"), PictureBox).Image IsNot Nothing)
        Place(fingerLeft)
        WaitFor(Function() Messages.Contains("Huellas tomadas correctamente"))
        Click(enrol, "Button1")
        Assert.AreEqual("Registro Guardado!!!", Messages.Last())
    End Sub
End Class
