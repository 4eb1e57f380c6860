' Stands in for Microsoft.Office.Interop.Excel and Microsoft.Office.Core (office.dll): the enumerations
' the program names, with Excel's own values.
Namespace Microsoft.Office.Interop.Excel
    ''' <summary>
    ''' Only some members of each of Excel's enumerations are declared here, so a member not listed
    ''' cannot be named against these types.
    ''' </summary>
    Public Enum Constants
        xlTop = -4160
        xlCenter = -4108
        xlNone = -4142
        xlContext = -5002
    End Enum
    Public Enum XlAxisGroup
        xlPrimary = 1
        xlSecondary = 2
    End Enum
    Public Enum XlAxisType
        xlCategory = 1
        xlValue = 2
    End Enum
    Public Enum XlBorderWeight
        xlThin = 2
        xlMedium = -4138
    End Enum
    Public Enum XlBordersIndex
        xlDiagonalDown = 5
        xlDiagonalUp = 6
        xlEdgeLeft = 7
        xlEdgeTop = 8
        xlEdgeBottom = 9
        xlEdgeRight = 10
        xlInsideVertical = 11
        xlInsideHorizontal = 12
    End Enum
    Public Enum XlChartType
        xlPie = 5
        xlBarClustered = 57
        xlLineMarkers = 65
        xlXYScatterSmooth = 72
        xlXYScatterLines = 74
        xlXYScatterLinesNoMarkers = 75
    End Enum
    Public Enum XlColorIndex
        xlColorIndexAutomatic = -4105
        xlColorIndexNone = -4142
    End Enum
    Public Enum XlHAlign
        xlHAlignGeneral = 1
        xlHAlignCenter = -4108
        xlHAlignRight = -4152
    End Enum
    Public Enum XlVAlign
        xlVAlignCenter = -4108
        xlVAlignTop = -4160
    End Enum
    Public Enum XlLineStyle
        xlContinuous = 1
        xlLineStyleNone = -4142
    End Enum
    Public Enum XlMarkerStyle
        xlMarkerStyleTriangle = 3
        xlMarkerStyleCircle = 8
        xlMarkerStyleNone = -4142
        xlMarkerStylePicture = -4147
    End Enum
    Public Enum XlPageOrientation
        xlPortrait = 1
        xlLandscape = 2
    End Enum
    Public Enum XlPaperSize
        xlPaperA4 = 9
    End Enum
    Public Enum XlRowCol
        xlRows = 1
        xlColumns = 2
    End Enum
    Public Enum XlSaveAsAccessMode
        xlNoChange = 1
    End Enum
    Public Enum XlSheetVisibility
        xlSheetVisible = -1
        xlSheetHidden = 0
        xlSheetVeryHidden = 2
    End Enum
    Public Enum XlTickMark
        xlTickMarkNone = -4142
    End Enum
    Public Enum XlTrendlineType
        xlPolynomial = 3
        xlLinear = -4132
    End Enum
End Namespace

Namespace Microsoft.Office.Core
    Public Enum MsoScaleFrom
        msoScaleFromTopLeft = 0
    End Enum
    Public Enum MsoTextOrientation
        msoTextOrientationHorizontal = 1
    End Enum
    Public Enum MsoTriState
        msoTrue = -1
        msoFalse = 0
        msoCTrue = 1
    End Enum
End Namespace
