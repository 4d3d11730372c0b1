' Stand-in for Microsoft Excel, made by CreateObject("Excel.Application").
' Only the members the program calls, late-bound. The books are NPOI workbooks, so the .xlsx and
' .xls files it opens and saves are real; cell formatting (colour, alignment, borders, widths) is
' only held on the objects, not written.
Option Strict On
Option Explicit On
Imports System.IO
Imports NPOI.HSSF.UserModel
Imports NPOI.SS.UserModel
Imports NPOI.SS.Util
Imports NPOI.XSSF.UserModel

Namespace Excel

<System.Runtime.InteropServices.ProgId("Excel.Application")>
Public Class Application

    Public ReadOnly Property Workbooks As New WorkbookCollection
    Public Property DisplayAlerts As Boolean
    ''' <summary>
    ''' Only held; setting it to True shows no window, unlike Excel.
    ''' </summary>
    Public Property Visible As Boolean
    ' Read through Val(): 16 saves with SaveAs(Filename, FileFormat).
    Public ReadOnly Property Version As String = "16.0"

    Public Sub Quit()
        Workbooks.Books.Clear()
    End Sub

End Class

Public Class WorkbookCollection

    Friend ReadOnly Books As New List(Of Workbook)

    ' A new book has one sheet, Sheet1.
    Public Function Add() As Workbook
        Dim book As New XSSFWorkbook
        book.CreateSheet("Sheet1")
        Books.Add(New Workbook(Me, book))
        Return Books(Books.Count - 1)
    End Function

    ' Reads an .xlsx or .xls file; a missing file throws.
    Public Function Open(Filename As String) As Workbook
        Books.Add(New Workbook(Me, WorkbookFactory.Create(New MemoryStream(File.ReadAllBytes(Filename)))))
        Return Books(Books.Count - 1)
    End Function

    Public ReadOnly Property Count As Integer
        Get
            Return Books.Count
        End Get
    End Property

    Default Public ReadOnly Property Item(index As Integer) As Workbook
        Get
            Return Books(index - 1)
        End Get
    End Property

End Class

Public Class Workbook

    Private ReadOnly Owner As WorkbookCollection
    Friend Book As IWorkbook

    Friend Sub New(owner As WorkbookCollection, book As IWorkbook)
        Me.Owner = owner
        Me.Book = book
    End Sub

    Public ReadOnly Property Worksheets As WorksheetCollection
        Get
            Return New WorksheetCollection(Me)
        End Get
    End Property

    ' FileFormat 56 (xlExcel8) writes .xls; otherwise the file's extension decides.
    Public Sub SaveAs(Filename As String, Optional FileFormat As Integer = 0)
        Dim xls As Boolean = FileFormat = 56 OrElse Path.GetExtension(Filename).ToUpper = ".XLS"
        If xls <> (TypeOf Book Is HSSFWorkbook) Then
            Dim other As IWorkbook = If(xls, CType(New HSSFWorkbook, IWorkbook), New XSSFWorkbook)
            ' Only cell values are copied when switching between .xls and .xlsx. Formulas become
            ' their cached results, dates become text, and styles are lost, unlike Excel, which
            ' keeps all of them.
            For i As Integer = 0 To Book.NumberOfSheets - 1
                Dim from As ISheet = Book.GetSheetAt(i)
                Dim into As ISheet = other.CreateSheet(from.SheetName)
                For r As Integer = from.FirstRowNum To from.LastRowNum
                    If from.GetRow(r) Is Nothing Then Continue For
                    For Each c As ICell In from.GetRow(r).Cells
                        Range.Put(into, r, c.ColumnIndex, Range.Read(c))
                    Next
                Next
            Next
            Book = other
        End If
        Using fs As New FileStream(Filename, FileMode.Create)
            Book.Write(fs, False)
        End Using
    End Sub

    Public Sub Close()
        Owner.Books.Remove(Me)
    End Sub

End Class

Public Class WorksheetCollection

    Private ReadOnly Owner As Workbook

    Friend Sub New(owner As Workbook)
        Me.Owner = owner
    End Sub

    Public ReadOnly Property Count As Integer
        Get
            Return Owner.Book.NumberOfSheets
        End Get
    End Property

    Default Public ReadOnly Property Item(index As Integer) As Worksheet
        Get
            Return New Worksheet(Owner, index - 1)
        End Get
    End Property

End Class

Public Class Worksheet

    Private ReadOnly Owner As Workbook
    Private ReadOnly Index As Integer

    Friend Sub New(owner As Workbook, index As Integer)
        Me.Owner = owner
        Me.Index = index
    End Sub

    Friend ReadOnly Property Sheet As ISheet
        Get
            Return Owner.Book.GetSheetAt(Index)
        End Get
    End Property

    Public ReadOnly Property Cells(row As Integer, column As Integer) As Range
        Get
            Return New Range(Me, row, column, row, column)
        End Get
    End Property

    ' Range("A1:C11"), or the block between two cells.
    Public ReadOnly Property Range(cell1 As Object, Optional cell2 As Object = Nothing) As Range
        Get
            If TypeOf cell1 Is String Then
                Dim a As CellRangeAddress = CellRangeAddress.ValueOf(CStr(cell1))
                Return New Range(Me, a.FirstRow + 1, a.FirstColumn + 1, a.LastRow + 1, a.LastColumn + 1)
            End If
            Dim c1 As Range = DirectCast(cell1, Range)
            Dim c2 As Range = If(cell2 Is Nothing, c1, DirectCast(cell2, Range))
            Return New Range(Me, c1.Row1, c1.Col1, c2.Row2, c2.Col2)
        End Get
    End Property

    ''' <summary>
    ''' Empty, so no sheet is activated, unlike Excel's Select.
    ''' </summary>
    Public Sub [Select]()
    End Sub

    Public Sub SaveAs(Filename As String)
        Owner.SaveAs(Filename)
    End Sub

End Class

' A cell or a block of cells, numbered from 1 as in Excel.
Public Class Range

    Private ReadOnly Owner As Worksheet
    Friend ReadOnly Row1, Col1, Row2, Col2 As Integer

    Friend Sub New(owner As Worksheet, row1 As Integer, col1 As Integer, row2 As Integer, col2 As Integer)
        Me.Owner = owner
        Me.Row1 = row1 : Me.Col1 = col1 : Me.Row2 = row2 : Me.Col2 = col2
    End Sub

    Private ReadOnly Property Cell As ICell
        Get
            Dim r As IRow = Owner.Sheet.GetRow(Row1 - 1)
            Return If(r Is Nothing, Nothing, r.GetCell(Col1 - 1))
        End Get
    End Property

    ' The first cell's value (Nothing when empty); set to a scalar for every cell of the block,
    ' or to a 2-D array laid over the block.
    Public Property Value As Object
        Get
            ' Gives only the first cell's value even for a block, unlike Excel, which returns a
            ' 2-D array for a multi-cell range.
            Return Read(Cell)
        End Get
        Set(v As Object)
            Dim a As Array = TryCast(v, Array)
            For r As Integer = Row1 To Row2
                For c As Integer = Col1 To Col2
                    If a Is Nothing Then
                        Put(Owner.Sheet, r - 1, c - 1, v)
                    Else
                        Put(Owner.Sheet, r - 1, c - 1, a.GetValue(r - Row1 + a.GetLowerBound(0), c - Col1 + a.GetLowerBound(1)))
                    End If
                Next
            Next
        End Set
    End Property

    ' The first cell as shown; "" when empty.
    Public ReadOnly Property Text As String
        Get
            If Cell Is Nothing Then Return ""
            Return New DataFormatter().FormatCellValue(Cell, Owner.Sheet.Workbook.GetCreationHelper().CreateFormulaEvaluator())
        End Get
    End Property

    Public ReadOnly Property Interior As New Interior
    Public ReadOnly Property Borders As New Border
    Public Property HorizontalAlignment As Integer

    Public ReadOnly Property EntireColumn As Range
        Get
            Return New Range(Owner, 1, Col1, 1048576, Col2)
        End Get
    End Property

    ''' <summary>
    ''' Empty, so column widths never change, unlike Excel, which fits them to their contents.
    ''' </summary>
    Public Sub AutoFit()
    End Sub

    Friend Shared Function Read(c As ICell) As Object
        If c Is Nothing Then Return Nothing
        Select Case If(c.CellType = CellType.Formula, c.CachedFormulaResultType, c.CellType)
            Case CellType.Numeric
                If DateUtil.IsCellDateFormatted(c) Then Return c.DateCellValue
                Return c.NumericCellValue
            Case CellType.String
                Return c.StringCellValue
            Case CellType.Boolean
                Return c.BooleanCellValue
        End Select
        Return Nothing
    End Function

    ' Row and column from 0. Strings stay strings; numbers and Booleans keep their type.
    Friend Shared Sub Put(s As ISheet, r As Integer, col As Integer, v As Object)
        Dim row As IRow = If(s.GetRow(r), s.CreateRow(r))
        Dim c As ICell = row.GetCell(col)
        If v Is Nothing Then
            If c IsNot Nothing Then row.RemoveCell(c)
            Return
        End If
        If c Is Nothing Then c = row.CreateCell(col)
        If TypeOf v Is Boolean Then
            c.SetCellValue(CBool(v))
        ElseIf TypeOf v IsNot String AndAlso IsNumeric(v) Then
            c.SetCellValue(CDbl(v))
        Else
            c.SetCellValue(v.ToString())
        End If
    End Sub

End Class

Public Class Interior
    Public Property ColorIndex As Integer
End Class

' Borders, and each edge of them: Borders(7), Borders(9), Borders(10).
Public Class Border

    Private ReadOnly Edges As New Dictionary(Of Integer, Border)
    Public Property LineStyle As Integer

    Default Public ReadOnly Property Item(index As Integer) As Border
        Get
            If Not Edges.ContainsKey(index) Then Edges(index) = New Border
            Return Edges(index)
        End Get
    End Property

End Class

End Namespace
