' Provides entry points that open report setup forms or preview the fertilizer summary report,
' plus a helper that picks the header image for reports. The fertilizer path either asks for farm
' and season through a dialog or uses the IDs passed in, then hands a new report to printPreview.
' The image helper chooses between a logo file beside the executable and images embedded in the
' assembly, based on the user's licence details.
Imports System.Reflection


''' <summary>
''' This is a plain holder for the values that make up one line of a graphical report; it has no
''' behaviour.
''' </summary>
Public Class GraphicalReportLine
    Public enterpriseAnalyte As Recommendation.EnterpriseAnalyte
    Public PaddockSection As String ' can be null indicates a Farm Grouping for sample results (otherwise PaddockSection name)
    Public localRecommendationEvaluationAnalyte As Recommendation.localRecommendationEvaluationAnalyte
    Public localRecommendationEvaluationAnalyteAssociated As Recommendation.localRecommendationEvaluationAnalyte ' used for example to specify the top and bottom samples for a set. Analyte can be different

End Class

Module modReportUtils

    ''' <summary>
    ''' The form is shown modally and disposed after it closes; a Nothing value for either ID is
    ''' passed straight through to it.
    ''' </summary>
    Public Sub ReportAnalyteSummary(FarmID As System.Nullable(Of Integer), SeasonYearID As System.Nullable(Of Integer))
        Dim form As New frmAnalyteSummary(FarmID, SeasonYearID)
        form.ShowDialog()
        form.Dispose()
    End Sub

    Public Sub ReportFertilizerSummary(Optional FarmID As Long = -1, Optional SeasonYearID As Long = -1)

        Dim result As DialogResult = Windows.Forms.DialogResult.None
        ' A value of -1 in either argument means it was not given, so the dialog opens starting
        ' from the values passed in, and only an OK result replaces both IDs; e.g. FarmID 12 with
        ' SeasonYearID -1 still opens the dialog.
        If FarmID = -1 Or SeasonYearID = -1 Then
            'choose the Farm and Season
            Dim form As New frmFertilizerSummary(FarmID, SeasonYearID)
            result = form.ShowDialog()
            If result = Windows.Forms.DialogResult.OK Then
                FarmID = form.FarmID
                SeasonYearID = form.SeasonYearID
            End If
            form.Dispose()
        Else
            result = Windows.Forms.DialogResult.OK
        End If
        If result = Windows.Forms.DialogResult.OK Then

            Dim report As rptFertilizerSummary
            ' Errors from building or previewing the report are shown in a message box, not
            ' thrown.
            Try
                report = New rptFertilizerSummary(FarmID, SeasonYearID)
                printPreview(report, True, True, True)
            Catch ex As Exception
                MsgBox("Error in launch Report: " & ex.Message, , "Project Error")
            End Try
            report = Nothing
        End If


    End Sub

    Public Sub ReportPaddockPlan(Optional FarmID As Long = -1)
        Dim form As New frmPaddockPlanning(FarmID)
        form.ShowDialog()
        form.Dispose()
    End Sub

    ''' <summary>
    ''' Returns Nothing when no image applies, such as enterprise 13 or 14 without a logo file, or
    ''' an unlisted enterprise with NoDefault set; otherwise the returned bitmap is the caller's to
    ''' dispose.
    ''' </summary>
    Public Function GetReportImage(Optional LicenceDetail As SoilMateWeb.LicenceDetail = Nothing, Optional NoDefault As Boolean = False) As Image
        'Returns and image to display in the report header region
        'Depends on the licence details for the given user
        If LicenceDetail Is Nothing Then
            LicenceDetail = g_currentUserLicenceDetail
        End If

        Dim assy As Assembly = Assembly.GetExecutingAssembly()
        Dim img As Bitmap = Nothing
        Dim imageFile As String = Application.StartupPath & "\splash.bmp"
        ' A logo file beside the executable wins outright when g_lastLoginLabMate is set;
        ' otherwise the enterprise ID picks an embedded resource. Bitmap.FromFile keeps the file
        ' open until the image is disposed.
        If System.IO.File.Exists(imageFile) AndAlso g_lastLoginLabMate Then
            'must be a customer logo
            img = Drawing.Bitmap.FromFile(imageFile)
        Else
            Select Case LicenceDetail.licenceAdviser.primaryEnterpriseID
                Case 1
                    img = New Bitmap(assy.GetManifestResourceStream("SoilMate.NU logic.jpg"))
                Case 4
                    img = New Bitmap(assy.GetManifestResourceStream("SoilMate.ELF2.bmp"))
                Case 5
                    img = New Bitmap(assy.GetManifestResourceStream("SoilMate.Ixvevan logo.gif"))
                Case 6
                    img = New Bitmap(assy.GetManifestResourceStream("SoilMate.dual logo.jpg"))
                Case 7
                    img = New Bitmap(assy.GetManifestResourceStream("SoilMate.Impact RenneLor-Logo.gif"))
                Case 11
                    img = New Bitmap(assy.GetManifestResourceStream("SoilMate.SOILMATE1.jpg"))
                Case 13, 14
                    'customer logo if available
                    If IO.File.Exists(imageFile) Then
                        img = Drawing.Bitmap.FromFile(imageFile)
                    End If

                Case Else
                    If Not NoDefault Then img = New Bitmap(assy.GetManifestResourceStream("SoilMate.jalrania small colour.jpg"))
            End Select
            ' This check runs after the Select, so for these licences an existing logo file
            ' replaces whatever image was chosen, and the earlier bitmap is disposed first to
            ' release it.
            If LicenceDetail.ShowLabMate Or LicenceDetail.ShowLabMatePlus Then
                'must have a customer logo
                If IO.File.Exists(imageFile) Then
                    If img IsNot Nothing Then img.Dispose()
                    img = Drawing.Bitmap.FromFile(imageFile)
                End If
            End If
        End If

        Return img
    End Function

End Module
