Namespace EvaluationModel

    ''' <summary>
    ''' Mill by-product application rate bands, by the upper bound the sugar forms store
    ''' (Combo_MillByProductRate IDs: "&lt; 100", "100 - 200", "200 - 300").
    ''' </summary>
    Public Enum SugarMillAppRate
        Low = 100
        Medium = 200
        High = 300
    End Enum

End Namespace
