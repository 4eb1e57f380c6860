' Hub form whose buttons open the import and export tools. On load it shows the DorviRen export
' only when some lab test uses one of lab 9's test types, and the SST export only for primary
' enterprise 6. The trend analysis and cotton petiole buttons first check for Excel and let the
' user stop if it is missing. The dialog helpers show their dialog only when its load method
' returns True, then dispose it.
Imports SoilMate.Linq
Imports SoilMate.TrendAnalysis

Public Class frmImportExport

    Private Sub btnXClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnXClose.Click
        Me.Close()
    End Sub

    Private Sub btnExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExcel.Click
        ' Excel counts as absent when no type is registered under its ProgID. The default button
        ' is No, so pressing Enter cancels and nothing is generated.
        If GetTypeFromProgID("Excel.Application") Is Nothing Then
            If MessageBox.Show("Microsoft Excel is not detected on this computer. It is required to plot the trend analysis charts." & vbCrLf & vbCrLf & _
                                                                             "Continue to generate the spreadsheet without the charts?", ApplicationTitle, _
                                                                            MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = DialogResult.No Then

                Exit Sub
            End If
        End If
        ' Reached when Excel is present or the user chose Yes; the helper receives this form.
        TrendAnalysisHelper.loadTrendAnalysis(Me)

    End Sub

    Private Sub btnCottonPetiole_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCottonPetiole.Click
        ' Same Excel check as the trend analysis button, run before loadCottonPetiole.
        If GetTypeFromProgID("Excel.Application") Is Nothing Then
            If MessageBox.Show("Microsoft Excel is not detected on this computer. It is required to plot the trend analysis charts." & vbCrLf & vbCrLf & _
                                                                             "Continue to generate the spreadsheet without the charts?", ApplicationTitle, _
                                                                            MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = DialogResult.No Then

                Exit Sub
            End If
        End If
        TrendAnalysisHelper.loadCottonPetiole(Me)
    End Sub

    Private Sub frmImportExport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Hidden first, so the button stays hidden unless both queries below find rows.
        btnDorviRen.Visible = False

        Dim db As New SoilMate_LinqDataContext(g_connectionString)

        ' Collects the test type IDs that belong to lab 9; an empty list skips the lab test query.
        Dim testTypeIDs = (From x In db.TestTypes
             Where x.LabID = 9 Or False
             Select x.TestTypeID).ToList

        If testTypeIDs.Count > 0 Then
            ' Only whether any lab test uses one of those types matters, and a single match shows
            ' the button.
            Dim labTests = (From x In db.LabTests
                                     Where testTypeIDs.Contains(x.TestTypeID)
                                     Select x).ToList

            If labTests.Count > 0 Then
                btnDorviRen.Visible = True
            End If
        End If

        'Only users of primary enterprise 6 may use the SST export
        If g_currentUserLicenceDetail.licenceAdviser.primaryEnterpriseID = 6 Then
            btnSST.Visible = True
        Else
            btnSST.Visible = False
        End If
    End Sub

    Private Sub btnDorviRen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDorviRen.Click
        Dim frm As New form_DorvirenExportWizard
        ' The wizard is modal, so this handler waits until it closes before disposing it.
        frm.ShowDialog(Me.Owner)
        frm.Dispose()
        frm = Nothing
    End Sub

    Private Sub btnImportOth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImportOth.Click
        OtherBlendExportImport(frmOtherBlendExportImport.ExportImportTypes.Import)
    End Sub
    Private Sub btnExportOth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportOth.Click
        OtherBlendExportImport(frmOtherBlendExportImport.ExportImportTypes.Export)
    End Sub
    ''' <summary>
    ''' Shared by the import and export buttons, which pass the direction to the dialog's
    ''' constructor. The dialog is shown only when LoadExportImport returns True, but it is disposed
    ''' in either case.
    ''' </summary>
    Private Sub OtherBlendExportImport(ByVal ExportImportType As frmOtherBlendExportImport.ExportImportTypes)
        Dim ExpImp As New frmOtherBlendExportImport(ExportImportType)
        If ExpImp.LoadExportImport() = True Then
            ExpImp.ShowDialog()
        End If
        ExpImp.Dispose()
    End Sub
    Private Sub btnImportNotes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImportNotes.Click
        AdviserCommentExportImport(frmAdviserCommentExportImport.ExportImportTypes.Import)
    End Sub

    Private Sub btnExportNotes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportNotes.Click
        AdviserCommentExportImport(frmAdviserCommentExportImport.ExportImportTypes.Export)
    End Sub

    ''' <summary>
    ''' Same pattern as OtherBlendExportImport, applied to adviser comments.
    ''' </summary>
    Private Sub AdviserCommentExportImport(ByVal ExportImportType As frmAdviserCommentExportImport.ExportImportTypes)
        Dim frm As New frmAdviserCommentExportImport(ExportImportType)
        If frm.LoadExportImport() = True Then
            frm.ShowDialog()

        End If
        frm.Dispose()
    End Sub

    Private Sub ButtonX2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonX2.Click
        ' Unlike the trend analysis helpers, this call is given no reference to the form.
        NASImport.NASImportHelper.loadNASExport()
    End Sub

    Private Sub btnImportTN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImportTN.Click
        TradingnameImport()
    End Sub

    ''' <summary>
    ''' The import dialog is shown only when loadImport returns True and is disposed either way.
    ''' </summary>
    Private Sub TradingnameImport()
        Dim frm As New frmTradingNameImport
        If frm.loadImport = True Then
            frm.ShowDialog()
        End If
        frm.Dispose()
    End Sub

    Private Sub btnSST_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSST.Click
        Dim frm As New form_SSTExportWizard
        ' Modal to this form's owner, like the DorviRen wizard.
        frm.ShowDialog(Me.Owner)
        frm.Dispose()
        frm = Nothing
    End Sub
End Class
