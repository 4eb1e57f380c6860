Namespace Common.Enums

    ''' <summary>
    ''' Ref_EvalModel.EvalModelID values.
    ''' </summary>
    Public Enum EvaluationModelIDs
        CSBPBNSSoilModel = 1
    End Enum

End Namespace
