' Stand-in for Excel, a host program that is not on this machine: CreateObject("Excel.Application")
' makes this class. It keeps the cells that the code writes and writes a real workbook file
' (EPPlus) at SaveAs, or, when the workbook is made visible, to the user's documents folder.
Imports System.Runtime.InteropServices
Imports OfficeOpenXml

Namespace Microsoft.Office.Interop.Excel
    Public Enum XlFileFormat
        xlWorkbookNormal = -4143
        xlOpenXMLWorkbook = 51
    End Enum

    <ProgId("Excel.Application"), ComVisible(True)>
    Public Class Application
        Public ReadOnly Property Workbooks As New Workbooks(Me)
        Friend ActiveWorkbook As Workbook

        ''' <summary>
        ''' Cells reads and writes the cell's value itself here, while Excel's Cells returns a
        ''' Range. A DBNull written leaves the cell with no value.
        ''' </summary>
        Public Property Cells(row As Integer, column As Integer) As Object
            Get
                Return ActiveWorkbook.ActiveSheet.Sheet.Cells(row, column).Value
            End Get
            Set(value As Object)
                ActiveWorkbook.ActiveSheet.Sheet.Cells(row, column).Value = If(IsDBNull(value), Nothing, value)
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                ' Visible reads true once the active workbook has been saved, not when a window
                ' shows.
                Return ActiveWorkbook IsNot Nothing AndAlso ActiveWorkbook.SavedAs <> ""
            End Get
            Set(value As Boolean)
                If value AndAlso ActiveWorkbook IsNot Nothing Then
                    Dim folder = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
                    Dim path = IO.Path.Combine(folder, "Book" & Now.ToString("yyyyMMddHHmmss") & ".xlsx")
                    ActiveWorkbook.SaveAs(path, XlFileFormat.xlOpenXMLWorkbook)
                    MessageBox.Show("The workbook is saved as " & path, "Excel")
                End If
            End Set
        End Property

        ''' <summary>
        ''' Quit does nothing here, while Excel closes the application.
        ''' </summary>
        Public Sub Quit()
        End Sub
    End Class

    Public Class Workbooks
        Private ReadOnly Owner As Application

        Friend Sub New(owner As Application)
            Me.Owner = owner
        End Sub

        Public Function Add() As Workbook
            Owner.ActiveWorkbook = New Workbook
            Return Owner.ActiveWorkbook
        End Function
    End Class

    Public Class Workbook
        Friend ReadOnly Package As New ExcelPackage
        Public ReadOnly Property ActiveSheet As Worksheet
        Friend SavedAs As String = ""

        Public Sub New()
            ActiveSheet = New Worksheet(Package.Workbook.Worksheets.Add("Sheet1"))
        End Sub

        ''' <summary>
        ''' The format argument is ignored: the file is always written as Open XML, even for
        ''' xlWorkbookNormal.
        ''' </summary>
        Public Sub SaveAs(path As String, Optional format As XlFileFormat = XlFileFormat.xlOpenXMLWorkbook)
            Package.SaveAs(New IO.FileInfo(path))
            SavedAs = path
        End Sub
    End Class

    Public Class Worksheet
        Friend ReadOnly Sheet As ExcelWorksheet

        Friend Sub New(sheet As ExcelWorksheet)
            Me.Sheet = sheet
        End Sub

        Public ReadOnly Property Range(cell1 As String, cell2 As String) As Range
            Get
                Return New Range(Sheet.Cells(cell1 & ":" & cell2))
            End Get
        End Property

        Public ReadOnly Property Columns As Range
            Get
                Return New Range(Sheet.Cells(Sheet.Dimension.Address))
            End Get
        End Property
    End Class

    Public Class Range
        Private ReadOnly Cells As ExcelRange

        Friend Sub New(cells As ExcelRange)
            Me.Cells = cells
        End Sub

        Public ReadOnly Property Interior As Interior
            Get
                Return New Interior(Cells)
            End Get
        End Property

        Public ReadOnly Property Font As Font
            Get
                Return New Font(Cells)
            End Get
        End Property

        Public Sub AutoFit()
            Cells.AutoFitColumns()
        End Sub
    End Class

    Public Class Interior
        Private ReadOnly Cells As ExcelRange

        Friend Sub New(cells As ExcelRange)
            Me.Cells = cells
        End Sub

        Public WriteOnly Property Color As Object
            Set(value As Object)
                Cells.Style.Fill.PatternType = Style.ExcelFillStyle.Solid
                Cells.Style.Fill.BackgroundColor.SetColor(If(TypeOf value Is System.Drawing.Color, value, ColorTranslator.FromOle(CInt(value))))
            End Set
        End Property
    End Class

    Public Class Font
        Private ReadOnly Cells As ExcelRange

        Friend Sub New(cells As ExcelRange)
            Me.Cells = cells
        End Sub

        Public WriteOnly Property Bold As Boolean
            Set(value As Boolean)
                Cells.Style.Font.Bold = value
            End Set
        End Property
    End Class
End Namespace
