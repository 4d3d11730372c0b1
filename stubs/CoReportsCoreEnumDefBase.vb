' Stand-in for the report component's core enumerations (CoReportsCore).
Namespace CoReportsCore
''' <summary>
''' corOrientHorizontal is 1 because it follows 0.
''' </summary>
Public Enum corOrientation
    corOrientVertical = 0
    corOrientHorizontal '=1
End Enum

''' <summary>
''' The members are numbered 0 to 2 in order.
''' </summary>
Public Enum corUnit
    corUnitMm = 0
    corUnitInch '=1
    corUnitTwip '=2
End Enum
End Namespace
