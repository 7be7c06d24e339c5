' Builds an Excel attendance report for a chosen date range from MySQL data and saves it under
' C:\Trabajadores\Reportes. Two month calendars, shown one at a time, write their picked day as
' dd/MM/yyyy text into f1 and f2. Button1 needs both texts and converts them to query bounds. It
' reads each movimientos row in the range and looks up that row's name in enrol over a second
' connection, writing one sheet row per movement from row 3 down. On success it saves the
' workbook, leaves Excel open and closes the form; on an exception it shows the message and keeps
' the form open.
Imports Excel = Microsoft.Office.Interop.Excel
Imports MySql.Data.MySqlClient
Imports System
Public Class Reportes


    Private Sub calf1_DateSelected(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles calf1.DateSelected
        calf1.Visible = False
        ' The quoted slashes stay literal whatever the culture's date separator, which the split
        ' on "/" in Button1_Click relies on.
        f1.Text = calf1.SelectionRange.Start.Date.ToString("dd'/'MM'/'yyyy")

    End Sub

    ''' <summary>
    ''' Showing one calendar hides the other, so at most one is open; Button3 does the reverse.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        calf1.Visible = True
        calf2.Visible = False
    End Sub

    ''' <summary>
    ''' Fires only for clicks on the form's own surface, not on its child controls, and then closes
    ''' both calendars.
    ''' </summary>
    Private Sub Reportes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Click
        calf1.Visible = False
        calf2.Visible = False
    End Sub

    Private Sub calf2_DateSelected(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles calf2.DateSelected
        calf2.Visible = False
        f2.Text = calf2.SelectionRange.Start.Date.ToString("dd'/'MM'/'yyyy")

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        calf2.Visible = True
        calf1.Visible = False
    End Sub
    ''' <summary>
    ''' Reassigned on every report run and never quit, because the Excel window is handed to the
    ''' user.
    ''' </summary>
    Dim WithEvents m_Excel As Microsoft.Office.Interop.Excel.Application

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Text with fewer than two slashes makes fecha(2) or fecha2(2) throw below, before the
        ' Try, so that error is not caught by its handler.
        If f1.Text = "" Or f2.Text = "" Then
            MsgBox("Las fechas son obligatorias!!!", MsgBoxStyle.Critical)
        Else
            ' Each level is checked and created separately, parent first.
            If My.Computer.FileSystem.DirectoryExists("C://Trabajadores") Then
            Else
                My.Computer.FileSystem.CreateDirectory("C://Trabajadores")
            End If

            If My.Computer.FileSystem.DirectoryExists("C://Trabajadores//Reportes") Then
            Else
                My.Computer.FileSystem.CreateDirectory("C://Trabajadores//Reportes")
            End If
            Dim hoy As String
            ' Today's dd/MM/yyyy is split into [dd, MM, yyyy] and joined back as yyyyMMdd, so arc
            ' is "Reporte" plus that text, and two runs on one day target the same file name.
            hoy = Date.Today.ToString("dd'/'MM'/'yyyy")
            Dim da() As String = hoy.Split("/")
            Dim da3 As String = da(2) + "" + da(1) + "" + da(0)
            Dim arc As String = "Reporte" + da3
            ' The text from the calendar is split on "/" and read as day/month/year. It is rebuilt
            ' as year-month-day for MySQL, so dd/MM/yyyy becomes yyyy-MM-dd.
            Dim fecha() As String = f1.Text.Split("/")
            Dim f3 As String = fecha(2) + "-" + fecha(1) + "-" + fecha(0)
            Dim fecha2() As String = f2.Text.Split("/")
            Dim f4 As String = fecha2(2) + "-" + fecha2(1) + "-" + fecha2(0)


            Try
                m_Excel = New Microsoft.Office.Interop.Excel.Application()
                m_Excel.Visible = True
                Dim doc As Microsoft.Office.Interop.Excel.Workbook
                doc = m_Excel.Workbooks.Add
                Dim ta As Microsoft.Office.Interop.Excel.Worksheet
                ta = doc.Worksheets.Item(1)
                ta.Visible = Excel.XlSheetVisibility.xlSheetVisible
                ta.Activate()
                Dim rango As Microsoft.Office.Interop.Excel.Range

                rango = ta.Range("A1")
                rango.Value = "Reporte generado el " + da3
                rango = ta.Range("A2")
                rango.Value = "Fecha"
                rango = ta.Range("B2")
                rango.Value = "ID"
                rango = ta.Range("C2")
                rango.Value = "Usuario"
                rango = ta.Range("D2")
                rango.Value = "Hora Entrada"
                rango = ta.Range("E2")
                rango.Value = "Hora Salida Alm"
                rango = ta.Range("F2")
                rango.Value = "Hora Entrada Alm"
                rango = ta.Range("G2")
                rango.Value = "Hora Salida"

                Dim sqlcon As New MySqlConnection(My.Settings.ConecctionString)
                Dim sqlcon2 As New MySqlConnection(My.Settings.ConecctionString)
                sqlcon.Open()

                ' Row counter; rows 1 and 2 hold the title and the headers.
                Dim con As Integer = 3
                Dim nom As String = ""
                Dim ID As String = ""

                Dim hora_e As String = ""
                Dim fech As String = ""
                Dim hora_s As String = ""
                Dim hora_salal As String = ""
                Dim hora_enal As String = ""
                Dim reader As IDataReader
                ' BETWEEN includes both bounds. Fields are later read by position, so movimientos'
                ' column order decides what lands in each sheet column.
                Dim sql As String = "Select * FROM movimientos WHERE fecha between @fini and @ffin"
                Dim cmm As New MySqlCommand(sql, sqlcon)
                cmm.Parameters.AddWithValue("@fini", f3)
                cmm.Parameters.AddWithValue("@ffin", f4)
                reader = cmm.ExecuteReader
                While reader.Read
                    ' Each value is converted to String on assignment; a NULL field fails that
                    ' conversion and ends the whole run in the Catch.
                    ID = reader.GetValue(2)
                    fech = reader.GetValue(1)
                    hora_e = reader.GetValue(3)
                    hora_s = reader.GetValue(6)
                    hora_salal = reader.GetValue(4)
                    hora_enal = reader.GetValue(5)
                    Dim comando1 As MySqlCommand
                    ' sqlcon2 is opened and closed once per movement row. Closing it also ends
                    ' reader1 before the next row.
                    sqlcon2.Open()
                    Dim sql1 As String
                    sql1 = "Select * FROM enrol WHERE id=@id"
                    comando1 = New MySqlCommand(sql1, sqlcon2)
                    comando1.Parameters.AddWithValue("@id", ID)
                    Dim reader1 As IDataReader = comando1.ExecuteReader()
                    ' Reset for each row, so an ID with no enrol match gets an empty name and not
                    ' the previous row's.
                    nom = ""
                    If reader1.Read Then

                        ' Only the first matching enrol row is used, and its field at position 2
                        ' is taken as the name.
                        nom = reader1.GetValue(2)
                    End If
                    sqlcon2.Close()
                    rango = ta.Range("A" + CStr(con))
                    rango.Value = fech
                    rango = ta.Range("B" + CStr(con))
                    rango.Value = ID
                    rango = ta.Range("C" + CStr(con))
                    rango.Value = nom
                    rango = ta.Range("D" + CStr(con))
                    rango.Value = hora_e
                    ' Column E takes field 4 (horasalal), F field 5 (horaenal) and G field 6 (horas).
                    rango = ta.Range("E" + CStr(con))
                    rango.Value = hora_salal
                    rango = ta.Range("F" + CStr(con))
                    rango.Value = hora_enal
                    rango = ta.Range("G" + CStr(con))
                    rango.Value = hora_s

                    con += 1

                End While
                sqlcon.Close()
                Dim dire As String = "C:\Trabajadores/Reportes/"
                ' The file is written as .xlsx, with a path that mixes backslash and forward
                ' slashes, which Windows accepts.
                ta.SaveAs(dire + arc + ".xlsx")

                ' Clears only the local references; the Excel process and its window stay open.
                ta = Nothing
                doc = Nothing
            Catch ex As Exception

                MessageBox.Show(ex.Message)
                ' Skips the success message and Me.Close, so the form stays open for another try.
                Exit Sub
            End Try
            MsgBox("Archivo generado")
            Me.Close()
        End If

    End Sub

    Private Sub reportes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
