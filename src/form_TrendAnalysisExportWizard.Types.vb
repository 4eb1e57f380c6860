' Declares the fixed column positions of the export output, the three output grouping modes, and a
' paddock ID/name pair for the trend analysis export wizard form.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Input
Imports SoilMate.Linq
Imports Microsoft.Office.Interop

Partial Public Class form_TrendAnalysisExportWizard
    Inherits Form

    ''' <summary>
    ''' Column positions counted from 1, with Analyte last at 10.
    ''' </summary>
    Private Enum OutputCols As Integer
        TradingName = 1
        Farm = 2
        Paddock = 3
        LabTest = 4
        SampleBarcode = 5
        Year = 6
        Season = 7
        SampleDate = 8
        Depth = 9
        Analyte = 10
    End Enum

    ''' <summary>
    ''' Same column order as OutputCols, with every value one lower; for example, Analyte is 9 here
    ''' against 10 there.
    ''' </summary>
    Private Enum OutputColsC1 As Integer
        TradingName = 0
        Farm = 1
        Paddock = 2
        LabTest = 3
        SampleBarcode = 4
        Year = 5
        Season = 6
        SampleDate = 7
        Depth = 8
        Analyte = 9
    End Enum

    Private Enum OutputModes As Integer
        byOrganisation = 0
        byFarm = 1
        byPaddock = 2
    End Enum

    Private Structure SelectedPaddocks
        Public PaddockID As Integer
        Public PaddockName As String
    End Structure
End Class
