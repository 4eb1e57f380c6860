Namespace Data

    ''' <summary>
    ''' RecommendationEvaluationAnalyte.AnalyteID values holding the applied N, P, K and S amounts,
    ''' the same IDs EvaluationModelCSBPBNSSoil.updateAnalyte reads.
    ''' </summary>
    Public Enum Analytes
        NO3 = 8
        S = 11
        P = 19
        K = 24
    End Enum

End Namespace
