Namespace Data

    ''' <summary>
    ''' A paddock's recommendation input for one calendar year; frmWizardEvaluationSoilMate keeps
    ''' a field of this type and reads none of its members.
    ''' </summary>
    Public Class RecommendationPaddockCalendarYear
    End Class

End Namespace
