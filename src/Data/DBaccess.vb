Namespace Data

    ''' <summary>
    ''' Base of the reference-table classes such as Recommendation.clsREF_LabCalc.
    ''' </summary>
    Public Class DBaccess
    End Class

End Namespace
