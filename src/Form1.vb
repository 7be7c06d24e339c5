Imports System.IO
Public Class Form1

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Only a missing folder is created; an existing one is left untouched.
        If My.Computer.FileSystem.DirectoryExists("C://Trabajadores") Then

        Else
            My.Computer.FileSystem.CreateDirectory("C://Trabajadores")

        End If
    End Sub

    Private Sub EnrolarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnrolarToolStripMenuItem.Click
        ' Show uses the form's default instance, so repeated clicks bring up the same open window
        ' rather than new copies.
        Enrol.Show()

    End Sub

    Private Sub EliminarEnrolamientoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EliminarEnrolamientoToolStripMenuItem.Click
        EliminarEnrol.Show()

    End Sub

    Private Sub ReportesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReportesToolStripMenuItem.Click
        Reportes.Show()
    End Sub
End Class
