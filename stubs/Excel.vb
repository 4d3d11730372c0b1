' Stand-in for Microsoft Excel, made by CreateObject("Excel.Application").
Option Strict On
Option Explicit On
Namespace Excel

Public Class Range

    Public Property Value As Object

End Class


Public Class Application

    Public Property Workbooks As New WorkbookCollection
    Public Property DisplayAlerts As Boolean
    Public Property Visible As Boolean
    Public Sub Quit()

    End Sub

End Class

Public Class WorkbookCollection

    ''' <summary>
    ''' The path is not checked, so a missing file raises no error.
    ''' </summary>
    Public Function Open(path As String) As Workbook
        Return New Workbook
    End Function

End Class

Public Class Workbook

    Public Property Worksheets As New WorksheetCollection

    Public Sub Close(Optional saveChanges As Boolean = False)

    End Sub

End Class

Public Class WorksheetCollection

    Default Public Property Item(index As Object) As Worksheet
        Get
            ' Any index, name or number, gives a new Worksheet, and nothing set on it is kept.
            Return New Worksheet
        End Get
        Set(value As Worksheet)

        End Set
    End Property

End Class

Public Class Worksheet

    Default Public Property Cells(row As Integer, col As Integer) As Range
        Get
            ' Each read returns a new Range, so a Value written through Cells(r, c) is lost on the
            ' next read.
            Return New Range
        End Get
        Set(value As Range)

        End Set
    End Property

    Public Sub PrintOut()

    End Sub

End Class

End Namespace
