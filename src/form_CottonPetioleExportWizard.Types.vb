' Declares the wizard's private enums: how output is grouped, and each exported column's position,
' listed twice in the same order.
Imports SoilMate.Linq
Imports C1.C1Excel

Partial Public Class form_CottonPetioleExportWizard
    Inherits System.Windows.Forms.Form

    Private Enum OutputModes
        byOrganisation = 0
        byFarm = 1
        byPaddock = 2
    End Enum
    ''' <summary>
    ''' Column positions here start at 1.
    ''' </summary>
    Private Enum OutputCols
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
    ''' Same columns as OutputCols, each value one lower, so positions start at 0.
    ''' </summary>
    Private Enum OutputColsC1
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

End Class
