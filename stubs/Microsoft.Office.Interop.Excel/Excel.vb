' Stand-in for the Microsoft Excel interop assembly: there is no Excel and no COM here. It holds
' only the members the Excel import calls, and reads the workbook for real through ExcelDataReader
' (.xls and .xlsx).
Imports System.IO
Imports ExcelDataReader

Namespace Microsoft.Office.Interop.Excel

    Public Class Application
        Public ReadOnly Property Workbooks As New Workbooks

        ' Nothing runs outside this process, so there is nothing to stop.
        Public Sub Quit()
        End Sub
    End Class

    Public Class ApplicationClass
        Inherits Application
    End Class

    Public Class Workbooks
        Public Function Open(ByVal Filename As String) As Workbook
            Return New Workbook(Filename)
        End Function
    End Class

    ''' <summary>
    ''' The whole file is read when it is opened; each sheet keeps its rows of cell values.
    ''' </summary>
    Public Class Workbook
        Public ReadOnly Property Worksheets As New Sheets

        Friend Sub New(ByVal filename As String)
            Using stream As FileStream = File.Open(filename, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                Using reader As IExcelDataReader = ExcelReaderFactory.CreateReader(stream)
                    Do
                        Dim rows As New List(Of Object())
                        While reader.Read()
                            Dim values(reader.FieldCount - 1) As Object
                            reader.GetValues(values)
                            rows.Add(values)
                        End While
                        Worksheets.List.Add(New Worksheet(reader.Name, rows))
                    Loop While reader.NextResult()
                End Using
            End Using
        End Sub

        ' The file was closed once it was read, and nothing is ever written to it.
        Public Sub Close(ByVal SaveChanges As Object, ByVal Filename As Object, ByVal RouteWorkbook As Object)
        End Sub
    End Class

    ''' <summary>
    ''' A sheet by its number, counted from 1, or by its name.
    ''' </summary>
    Public Class Sheets
        Friend ReadOnly List As New List(Of Worksheet)

        Default Public ReadOnly Property Item(ByVal Index As Object) As Worksheet
            Get
                If TypeOf Index Is String Then Return List.Find(Function(sheet) sheet.Name = CStr(Index))
                Return List(CInt(Index) - 1)
            End Get
        End Property
    End Class

    Public Class Worksheet
        Public ReadOnly Property Name As String
        ''' <summary>
        ''' The block from the first used row and column to the last used row; a column past a
        ''' row's end reads as empty.
        ''' </summary>
        Public ReadOnly Property UsedRange As Range

        Friend Sub New(ByVal sheetName As String, ByVal rows As List(Of Object()))
            Name = sheetName
            Dim firstRow As Integer = -1, lastRow As Integer = -1
            Dim firstColumn As Integer = Integer.MaxValue
            For row As Integer = 0 To rows.Count - 1
                For column As Integer = 0 To rows(row).Length - 1
                    If rows(row)(column) IsNot Nothing Then
                        If firstRow < 0 Then firstRow = row
                        lastRow = row
                        firstColumn = Math.Min(firstColumn, column)
                    End If
                Next
            Next
            If firstRow < 0 Then
                firstRow = 0
                firstColumn = 0
            End If
            UsedRange = New Range(rows, firstRow, firstColumn, lastRow - firstRow + 1)
        End Sub
    End Class

    ''' <summary>
    ''' A block of a sheet whose cells are numbered from 1 at its own top-left corner.
    ''' </summary>
    Public Class Range
        Private ReadOnly cellRows As List(Of Object())
        Private ReadOnly top As Integer
        Private ReadOnly left As Integer
        Private ReadOnly rowCount As Integer

        Friend Sub New(ByVal sheetRows As List(Of Object()), ByVal firstRow As Integer, ByVal firstColumn As Integer, ByVal numberOfRows As Integer)
            cellRows = sheetRows
            top = firstRow
            left = firstColumn
            rowCount = numberOfRows
        End Sub

        Public ReadOnly Property Rows As Range
            Get
                Return Me
            End Get
        End Property

        ''' <summary>
        ''' The number of rows: the import counts only Rows.
        ''' </summary>
        Public ReadOnly Property Count As Integer
            Get
                Return rowCount
            End Get
        End Property

        Public ReadOnly Property Cells As Range
            Get
                Return Me
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal RowIndex As Integer, ByVal ColumnIndex As Integer) As Range
            Get
                Return New Range(cellRows, top + RowIndex - 1, left + ColumnIndex - 1, 1)
            End Get
        End Property

        ''' <summary>
        ''' The value of the block's top-left cell; Nothing where the cell is empty.
        ''' </summary>
        Public ReadOnly Property Value As Object
            Get
                If top >= cellRows.Count OrElse left >= cellRows(top).Length Then Return Nothing
                Return cellRows(top)(left)
            End Get
        End Property
    End Class
End Namespace
