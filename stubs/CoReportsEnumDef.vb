' Stand-in for the report component's enumerations (CoReports).
Namespace CoReports
''' <summary>
''' Members left without a value count on from 0.
''' </summary>
Public Enum corOutput
    corOutputPrinter = 0
    corOutputDocument  '=1
    corOutputDC  '=2
End Enum

''' <summary>
''' 0 means success and every failure is negative, so a caller can test for a value below 0.
''' </summary>
Public Enum corError
    corNoError = 0
    corErrNotOpenDocument = CInt(-1)
    corErrAlreadyOpenDocument = CInt(-2)
    corErrOpenDocument = CInt(-3)
    corErrWriteDocument = CInt(-4)
    corErrReadDocument = CInt(-5)
    corErrNotOpenPrinter = CInt(-6)
    corErrAlreadyOpenPrinter = CInt(-7)
    corErrInvalidHdc = CInt(-8)
    corErrNoPrinter = CInt(-9)
    corErrPrinterNotExists = CInt(-10)
    corErrCreateDc = CInt(-11)
    corErrStartDoc = CInt(-12)
    corErrStartPage = CInt(-13)
    corErrEndPage = CInt(-14)
    corErrEndDoc = CInt(-15)
    corErrCreateDocument = CInt(-16)
    corErrOleDraw = CInt(-17)
    corErrPrinterControl = CInt(-18)
    corErrOutputNone = CInt(-19)
    corErrObjectDraw = CInt(-20)
    corErrPaperSize = CInt(-21)
    corErrAddFormDenied = CInt(-22)
End Enum
End Namespace
