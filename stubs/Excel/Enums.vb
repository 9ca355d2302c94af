' Stand-in for Microsoft Office Excel's interop, written for GalbeRen: the enumerations and the
' values that the program names, with Excel's own numbers.

Namespace Microsoft.Office.Interop.Excel

    Public Enum Constants
        xlCenter = -4108
        xlLeft = -4131
        xlRight = -4152
    End Enum

    Public Enum XlHAlign
        xlHAlignCenter = -4108
        xlHAlignLeft = -4131
        xlHAlignRight = -4152
    End Enum

    Public Enum XlVAlign
        xlVAlignCenter = -4108
        xlVAlignTop = -4160
    End Enum

    Public Enum XlBordersIndex
        xlDiagonalDown = 5
        xlDiagonalUp = 6
        xlEdgeTop = 8
        xlEdgeBottom = 9
        xlInsideHorizontal = 12
    End Enum

    Public Enum XlLineStyle
        xlContinuous = 1
        xlDot = -4118
        xlDouble = -4119
    End Enum

    Public Enum XlBorderWeight
        xlMedium = -4138
        xlThick = 4
    End Enum

    Public Enum XlMousePointer
        xlDefault = -4143
        xlWait = 2
    End Enum

    ''' <summary>
    ''' Unlike Excel's enumeration, this one has no xlNormal (-4143), so restoring a window to
    ''' normal size has no named value here.
    ''' </summary>
    Public Enum XlWindowState
        xlMaximized = -4137
        xlMinimized = -4140
    End Enum

    Public Enum XlPageOrientation
        xlPortrait = 1
        xlLandscape = 2
    End Enum

    Public Enum XlPaperSize
        xlPaperLetter = 1
    End Enum

    Public Enum XlPageBreak
        xlPageBreakManual = -4135
    End Enum

    Public Enum XlPasteType
        xlPasteAllUsingSourceTheme = 13
    End Enum

    Public Enum XlFixedFormatType
        xlTypePDF = 0
    End Enum

    Public Enum XlFixedFormatQuality
        xlQualityStandard = 0
    End Enum

    Public Enum XlFormatConditionType
        xlCellValue = 1
    End Enum

    Public Enum XlFormatConditionOperator
        xlEqual = 3
    End Enum

End Namespace

Namespace Microsoft.Office.Core

    Public Enum MsoTriState
        msoTrue = -1
        msoFalse = 0
        msoCTrue = 1
    End Enum

End Namespace
