' Stand-in for the report component's form objects (CoReports); printing stops at the trial message before they are reached.
Option Strict On
Option Explicit On
Namespace CoReports

Public Class CrForm

    Public Property Orientation() As Zaiko10.CoReportsCore.corOrientation
    Public Property PaperLength As Integer
    Public Property PaperWidth As Integer
    Public Property CrObjects As New CrObjectCollection

    Public Sub ClearAllFields()

    End Sub

    ''' <summary>
    ''' Always returns -1 and prints nothing.
    ''' </summary>
    Public Function PrintOut() As Integer
        Return -1
    End Function

End Class


Public Class CrObjectCollection

    Default Public Property Item(name As String) As CrObject
        Get
            ' Each read returns a new CrObject, and the setter drops its value. Text or values set
            ' through Item(name) are gone on the next read, even for the same name.
            Return New CrObject
        End Get
        Set(value As CrObject)

        End Set
    End Property

End Class

Public Class CrObject

    Public Property Text As String
    Public Property FieldText As String
    Public Property Value As Object
    Public Property CrQR As New CrQRCode
    Public Property ListText As New CrListText

End Class

Public Class CrListText

    Default Public Property Item(col As Integer, row As Integer) As String
        Get
            ' Reads always give an empty string; writes are dropped.
            Return ""
        End Get
        Set(value As String)

        End Set
    End Property

End Class


Public Class CrQRCode

    Public Property Text As String
    Public Property FieldText As String
    Public Property Value As Object
    Public Property Data As String

End Class

End Namespace
