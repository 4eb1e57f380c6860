' Opens either the trend analysis export wizard or the cotton petiole export wizard as a modal
' dialog over the given owner, disposing the form once it closes.
Namespace TrendAnalysis
Public Class TrendAnalysisHelper
    Public Shared Sub loadTrendAnalysis(owner As IWin32Window)
        Dim oForm As New form_TrendAnalysisExportWizard()

        oForm.ShowDialog(owner)
        oForm.Dispose()
        oForm = Nothing
    End Sub

    Public Shared Sub loadCottonPetiole(owner As IWin32Window)
        Dim oForm As New form_CottonPetioleExportWizard()

        oForm.ShowDialog(owner)
        oForm.Dispose()
        oForm = Nothing
    End Sub
End Class
End Namespace
