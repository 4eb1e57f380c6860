Namespace Data

    ''' <summary>
    ''' RecommendationEvaluationAnalyte.AnalyteID values holding the applied N, P, K and S amounts,
    ''' the analytes EvaluationModelCSBPBNSSoil.updateAnalyte writes its rates on (model outputs).
    ''' </summary>
    Public Enum Analytes
        NO3 = 7
        S = 9
        P = 13
        K = 388
    End Enum

End Namespace
