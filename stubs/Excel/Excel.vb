' Stand-in for Excel's interop assembly: Excel, a host program, can't be had here. It has only the
' members Reportes calls and opens no window; ClosedXML keeps the cells and writes the .xlsx file.
Public Enum XlSheetVisibility
    xlSheetVisible = -1
End Enum

Public Class Application
    Public Property Visible As Boolean
    Public ReadOnly Property Workbooks As New Workbooks
End Class

Public Class Workbooks
    Public Function Add() As Workbook
        Return New Workbook
    End Function
End Class

''' <summary>
''' A new workbook holds one sheet, as Excel's does.
''' </summary>
Public Class Workbook
    Private ReadOnly book As New XLWorkbook

    Public Sub New()
        book.AddWorksheet("Hoja1")
    End Sub

    Public ReadOnly Property Worksheets As Sheets
        Get
            Return New Sheets(book)
        End Get
    End Property
End Class

Public Class Sheets
    Private ReadOnly book As XLWorkbook

    Public Sub New(ByVal book As XLWorkbook)
        Me.book = book
    End Sub

    ''' <summary>
    ''' Numbered from 1.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal index As Object) As Worksheet
        Get
            Return New Worksheet(book.Worksheet(CInt(index)))
        End Get
    End Property
End Class

Public Class Worksheet
    Private ReadOnly sheet As IXLWorksheet

    Public Sub New(ByVal sheet As IXLWorksheet)
        Me.sheet = sheet
    End Sub

    Public WriteOnly Property Visible As XlSheetVisibility
        Set(ByVal value As XlSheetVisibility)
            sheet.Visibility = If(value = XlSheetVisibility.xlSheetVisible, XLWorksheetVisibility.Visible, XLWorksheetVisibility.Hidden)
        End Set
    End Property

    Public Sub Activate()
        sheet.SetTabActive()
    End Sub

    Public ReadOnly Property Range(ByVal cell As Object) As Range
        Get
            Return New Range(sheet.Cell(CStr(cell)))
        End Get
    End Property

    Public Sub SaveAs(ByVal filename As String)
        sheet.Workbook.SaveAs(filename)
    End Sub
End Class

Public Class Range
    Private ReadOnly cell As IXLCell

    Public Sub New(ByVal cell As IXLCell)
        Me.cell = cell
    End Sub

    Public Property Value As Object
        Get
            Return cell.Value
        End Get
        Set(ByVal value As Object)
            cell.Value = value
        End Set
    End Property
End Class
