Namespace RecomSowerModel

    ''' <summary>
    ''' Phosphorus availability part of the sower model; frmWizardEvaluationSoilMate keeps a field
    ''' of this type and calls none of its members.
    ''' </summary>
    Public Class PhosAvail
    End Class

    ''' <summary>
    ''' Mineral leaching part of the sower model; frmWizardEvaluationSoilMate keeps a field of
    ''' this type and calls none of its members.
    ''' </summary>
    Public Class MinLeach
    End Class

End Namespace
