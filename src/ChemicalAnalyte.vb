''' <summary>
''' Ref_Analyte.AnalyteID values of the chemical analytes the generic soil model applies.
''' </summary>
Public Enum ChemicalAnalyte
    CALCIUM = 384
    MAGNESIUM = 386
End Enum
