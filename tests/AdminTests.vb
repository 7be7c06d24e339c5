''' <summary>
''' Drives the administration screens from Form1's menu. One test deletes an enrolment, first with
''' an unknown id and then with an enrolled one. The other builds the report for a date range and
''' reads the written workbook back. Each MsgBox blocks inside the click until the FormsTest timer
''' records and closes it, so Messages.Last() is already set when Click returns.
''' </summary>
Public Class AdminTests
    Inherits FormsTest

    <Test>
    Public Sub EliminarEnrolDeletesOnlyAnEnrolledId()
        Sql("INSERT INTO enrol (id,h1,h2,nombre,cargo) VALUES ('20000001','a','b','Ana','Portera')")
        App.Forms.Form1.Show()
        App.Forms.Form1.EliminarEnrolamientoToolStripMenuItem.PerformClick()
        Dim eliminar = App.Forms.EliminarEnrol
        Find(eliminar, "nro").Text = "30000001"
        Click(eliminar, "button2")
        Assert.AreEqual("No se encontro ID", Messages.Last())
        Assert.AreEqual(1L, Sql("SELECT count(*) FROM enrol"))

        Find(eliminar, "nro").Text = "20000001"
        Click(eliminar, "button2")
        Assert.AreEqual("Enrolamiento eliminado : 20000001", Messages.Last())
        Assert.AreEqual(0L, Sql("SELECT count(*) FROM enrol"))
        ' A closed non-modal form is disposed, which shows that the success branch closed it.
        Assert.IsTrue(eliminar.IsDisposed)
    End Sub

    Private Sub Pick(ByVal calendar As MonthCalendar, ByVal day As Date)
        calendar.SetDate(day)
        ' SetDate alone does not raise DateSelected, so the selection event is raised as a user's
        ' pick would raise it.
        Raise(calendar, "OnDateSelected", New DateRangeEventArgs(day, day))
    End Sub

    <Test, SetCulture("de-DE")>
    Public Sub DetalladoWritesTheRowsBetweenTheTwoDates()
        Sql("INSERT INTO enrol (id,h1,h2,nombre,cargo) VALUES ('20000001','a','b','Ana Perez','Portera')")
        For Each day In {"2026-01-09", "2026-01-10", "2026-01-20", "2026-01-21"}
            Sql("INSERT INTO movimientos VALUES ('',@0,'20000001','e' ,'sa','ea','s')", day)
        Next
        Sql("INSERT INTO movimientos VALUES ('','2026-01-15','20000009','e' ,'','','')")
        App.Forms.Form1.Show()
        App.Forms.Form1.ReportesToolStripMenuItem.PerformClick()
        Dim reportes = App.Forms.Reportes
        Click(reportes, "Button1")
        Assert.AreEqual("Las fechas son obligatorias!!!", Messages.Last())

        Click(reportes, "Button2")
        Pick(reportes.calf1, New Date(2026, 1, 10))
        Click(reportes, "Button3")
        Pick(reportes.calf2, New Date(2026, 1, 20))
        ' Port 1 gives no connection, so the report cannot be built and the form must stay open.
        App.Settings.ConecctionString = "server=127.0.0.1;port=1"
        Click(reportes, "Button1")
        Assert.AreNotEqual("Archivo generado", Messages.Last())
        Assert.IsFalse(reportes.IsDisposed)

        App.Settings.ConecctionString = Db
        Click(reportes, "Button1")
        Assert.AreEqual("Archivo generado", Messages.Last())

        Using book As New ClosedXML.Excel.XLWorkbook("C:/Trabajadores/Reportes/Reporte" & Date.Today.ToString("yyyyMMdd") & ".xlsx")
            Dim sheet = book.Worksheet(1)
            Assert.AreEqual("Reporte generado el " & Date.Today.ToString("yyyyMMdd"), sheet.Cell("A1").GetString())
            Assert.AreEqual("Hora Salida", sheet.Cell("G2").GetString())
            Dim rows = sheet.RowsUsed().Skip(2).Select(Function(r) r.Cell(1).GetDateTime().ToString("yyyy-MM-dd,") & String.Join(",", r.Cells(2, 7).Select(Function(c) c.GetString()))).ToArray()
            ' The range is inclusive: the 9th and 21st fall out and the 10th and 20th stay. The
            ' 15th row of 20000009, who has no enrol row, is kept with an empty name.
            Assert.AreEqual({"2026-01-10,20000001,Ana Perez,e,sa,ea,s", "2026-01-20,20000001,Ana Perez,e,sa,ea,s", "2026-01-15,20000009,,e,,,"}, rows)
        End Using
    End Sub
End Class
