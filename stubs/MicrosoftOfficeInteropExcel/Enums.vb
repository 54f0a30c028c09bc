' Stand-in for the Excel interop enumerations that 006 names (the values are Excel's).
Public Enum XlBordersIndex
    xlEdgeLeft = 7
    xlEdgeTop = 8
    xlEdgeBottom = 9
    xlEdgeRight = 10
    xlInsideVertical = 11
    xlInsideHorizontal = 12
End Enum

Public Enum XlLineStyle
    xlContinuous = 1
    xlDouble = -4119
End Enum

Public Enum XlBorderWeight
    xlThin = 2
End Enum

Public Enum XlFileFormat
    xlWorkbookNormal = -4143
End Enum
