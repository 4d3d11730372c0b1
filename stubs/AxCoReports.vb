' Stand-in for the report component's ActiveX draw control (AxCoReports); printing stops at the trial message before it is reached.
Option Strict On
Option Explicit On
Namespace AxCoReports

Public Class AxCrDraw
    Inherits System.Windows.Forms.Control

    Public Property Unit() As CoReportsCore.corUnit
    Public Property CrPrinters As New CrPrinterCollection

    Public Function Initialize() As Integer
        Return 0
    End Function

    ''' <summary>
    ''' Returns -1 whatever the arguments, unlike Initialize and the End calls, which return 0.
    ''' </summary>
    Public Function StartPrinter(printerName As String, spoolName As String) As Integer
        Return -1
    End Function

    Public Function StartDocument(fileName As String, docName As String) As Integer
        Return -1
    End Function

    Public Function EndPrinter() As Integer
        Return 0
    End Function

    Public Function EndDocument() As Integer
        Return 0
    End Function

    Public Function SetOutputDC(hdc As Integer) As Integer
        Return 0
    End Function

    Public Sub AbortPrinter()
    End Sub

    Public Sub AbortDocument()
    End Sub

    Public Property DocumentFileName As String
    Public Property Printer As New CrPrinter

    ''' <summary>
    ''' Ignores formPath and returns a new CrForm each call, so two calls never share fields.
    ''' </summary>
    Public Function OpenForm(formPath As String) As CoReports.CrForm
        Return New CoReports.CrForm
    End Function

    ''' <summary>
    ''' Ignores frm and always returns -1.
    ''' </summary>
    Public Function PrintOut(frm As CoReports.CrForm) As Integer
        Return -1
    End Function

End Class

Public Class CrPrinter

    Property Copies As Integer
    Property Orientation As Integer
    Property PaperSize As Integer
    Property PrintScale As Integer

End Class

Public Class CrPrinterCollection

    ''' <summary>
    ''' Always 0, so a loop from 0 to Count - 1 never runs.
    ''' </summary>
    Public ReadOnly Property Count As Integer
        Get
            Return 0
        End Get
    End Property

End Class

End Namespace
