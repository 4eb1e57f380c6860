' Exports a soil recommendation evaluation to an Excel workbook through Excel Interop. The shared
' Instance returns one object, so the evaluation, model and Excel fields keep their values from
' one report to the next. GenerateReport stores the evaluation and its generic soil model, starts
' Excel and checks its major version. It then adds a workbook and runs CreateSheets,
' BuildDataSheet, BuildGraphSheet and BuildRecommendationSheet in that order. Afterwards it hides
' the second sheet, asks the user for a file name, saves the workbook and closes Excel. The
' integer constants are analyte, nutrient and status identifiers.
Imports SoilMate.Recommendation
Imports SoilMate.Common
Imports SoilMate.EvaluationModel
Imports C1.C1Excel
Imports Microsoft
Imports Microsoft.Office.Interop
Imports excel = Microsoft.Office.Interop.Excel
Partial Public Class xlsReport_Generic_MISARA

#Region " Properties "
  ''' <summary>
  ''' Backing field for Instance. It is created on first access and never reset.
  ''' </summary>
  Private Shared m_xlsReport_Generic_MISARA As xlsReport_Generic_MISARA
  Private _C1XLBook As New C1XLBook
  ''' <summary>
  ''' Set by GenerateReport before any sheet is built, so the build methods can read this evaluation
  ''' and the model below it.
  ''' </summary>
  Private m_localRecommendationEvaluation As Recommendation.localRecommendationEvaluation
  Private m_localRecommendationEvaluationScenario As Recommendation.localRecommendationEvaluationScenario
  Private m_evaluationModelSMGeneric As EvaluationModelSMSoilGeneric

  Private m_BaseSat_Ca_D As Double
  Private m_BaseSat_Mg_D As Double
  Private m_BaseSat_K_D As Double
  Private m_BaseSat_Na_D As Double
  Private m_BaseSat_H_D As Double
  Private m_BaseSat_Oth_D As Double
#End Region

#Region " Analyte constants "
  ''' <summary>
  ''' Identifiers for measured analytes. Only the numbers are shared, so a name does not have to
  ''' match its number's order or range.
  ''' </summary>
  Public Const TOTAL_EXCH_CAPACITY As Integer = 380
  Public Const COLLOIDAL_ORGANIC_MATTER As Integer = 400

  Public Const PH_WATER As Integer = 3
  Public Const NO3 As Integer = 7
  Public Const NH3 As Integer = 423
  Public Const NITROGEN As Integer = 401 ' %Total nitrogen
  Public Const SULPHATES As Integer = 9 ' S-ppm
  'Phosphorus
  'Sulphur
  Public Const POLSEN As Integer = 14
  Public Const P_BRAY2 As Integer = 406
  Public Const P_DESIRED As Integer = 382
  Public Const P_FOUND As Integer = 383
  Public Const P_RECOVERY As Integer = 402
  'Calcium
  Public Const CALCIUM As Integer = 384
  Public Const CA_DESIRED As Integer = 415
  Public Const CA_FOUND As Integer = 416
  'Magnesium
  Public Const MAGNESIUM As Integer = 386
  Public Const MG_DESIRED As Integer = 417
  Public Const MG_FOUND As Integer = 418
  'Potassium
  Public Const POTASSIUM As Integer = 388
  Public Const K_DESIRED As Integer = 419
  Public Const K_FOUND As Integer = 420
  'Sodium
  Public Const SODIUM As Integer = 403
  'Chloride
  Public Const CHLORIDES As Integer = 35 ' Chloride (Cl), mg/kg 
  'Salinity
  Public Const SALINITY As Integer = 36 ' EC1:05 - dS/m
  'Cobalt
  Public Const COBALT As Integer = 398 ' Co-ppm
  'Boron
  Public Const BORON As Integer = 46 ' B-ppm
  'Iron
  Public Const IRON As Integer = 410
  'Manganese
  Public Const MANGANESE As Integer = 411
  'Copper
  Public Const COPPER As Integer = 412
  'Zinc
  Public Const ZINC As Integer = 413
  'Molybdenum
  Public Const MOLYBDENUM As Integer = 399
  'Aluminium
  Public Const ALUMINIUM As Integer = 414

  'calculated values, not constants
  Public Const CA_MG_RATIO As Integer = 63 ' (Ca/Mg)
  ''' <summary>
  ''' Identifiers for values derived from other analytes rather than measured directly.
  ''' </summary>
  Public Const CA_BASE_SAT As Integer = 302 ' %
  Public Const MG_BASE_SAT As Integer = 303 ' %
  Public Const K_BASE_SAT As Integer = 304 ' %
  Public Const NA_BASE_SAT As Integer = 305 ' %
  Public Const OTH_BASE_SAT As Integer = 394 ' %
  Public Const EXCH_H As Integer = 395 ' %
  Public Const CA_6070 As Integer = 390 ' %
  Public Const K_25 As Integer = 392 '  %
  Public Const MG_1020 As Integer = 391 '  %
  Public Const NA_0530 As Integer = 393 ' %Na 0.5 - 3%
  Public Const PBSES_ANALYTEID As Integer = 12 ' P method 102
  Public Const PCOLWELL_ANALYTEID As Integer = 13 ' P method 102

  Public Const B_ANALYTEID As Integer = 46 ' B - ppm
  Public Const PHOSPHORUS As Integer = 19

  Public Const NUTRIENT_CA As Integer = 27
  Public Const NUTRIENT_MG As Integer = 30

  'Status strings
  Public Const STATUS_OPTIMUM As Integer = 5
  Public Const STATUS_LOW As Integer = 9
  Public Const STATUS_HIGH As Integer = 14


#End Region

#Region " C1XL Book constants"
  Public Const COMMENT_COLUMN As Integer = 5
#End Region

#Region " Excel Interop objects "
  ''' <summary>
  ''' Excel objects shared by the build steps for the duration of one GenerateReport call. They are
  ''' set back to Nothing once the workbook is saved or the save is cancelled.
  ''' </summary>
  Private _oExcelApp As excel.Application = Nothing
  Private _oWorkbook As excel.Workbook = Nothing
  Private _oWorksheet As excel.Worksheet = Nothing
  ''' <summary>
  ''' Major Excel version, taken from the application's version text. It stays 0 until
  ''' GenerateReport runs.
  ''' </summary>
  Private m_nExcelVersion As Integer = 0

  Declare Function PostMessage Lib "user32" Alias "PostMessageA" (ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer

#End Region

#Region " Instance "
  Public Shared ReadOnly Property Instance() As xlsReport_Generic_MISARA
    Get
      If m_xlsReport_Generic_MISARA Is Nothing Then m_xlsReport_Generic_MISARA = New xlsReport_Generic_MISARA
      Return m_xlsReport_Generic_MISARA
    End Get
  End Property
#End Region

#Region " Report generation "
  Public Sub GenerateReport(ByVal localRecommendationEvaluation As Recommendation.localRecommendationEvaluation, ByVal OldFormat As Boolean)
    m_localRecommendationEvaluation = localRecommendationEvaluation
    m_evaluationModelSMGeneric = m_localRecommendationEvaluation.Extra.EvaluationModelSMSoilGeneric
    _oExcelApp = New excel.ApplicationClass
    ' Keeps the text before the first dot. For example, "12.0" has its dot at index 2, so
    ' Substring(0, 2) gives "12", which parses to 12.
    m_nExcelVersion = Integer.Parse(_oExcelApp.Version.Substring(0, _oExcelApp.Version.IndexOf("."c)))
    ' Any version below 11 ends the report here. Excel is quit and no workbook is built.
    If _oExcelApp IsNot Nothing AndAlso m_nExcelVersion < 11 Then
      MessageBox.Show("No Excel 2003 or later version installation is detected on the local machine." & vbCrLf & "Trend Analysis chart option is disabled.")
      If _oExcelApp IsNot Nothing Then _oExcelApp.Quit()
      _oExcelApp = Nothing
    Else
      _oWorkbook = _oExcelApp.Workbooks.Add()
      CreateSheets()
      BuildDataSheet()
      BuildGraphSheet()
      BuildRecommendationSheet()
      ' The second sheet is hidden only after all build steps have run, so those steps can still
      ' use it.
      Dim oHiddenSheet As excel.Worksheet = CType(_oWorkbook.Sheets(2), excel.Worksheet)
      oHiddenSheet.Visible = excel.XlSheetVisibility.xlSheetHidden

      Dim saveDialog As New SaveFileDialog
      Dim dlgResult As DialogResult
      Dim fileName As String
      With saveDialog
        .AddExtension = True
        .CheckFileExists = False
        .OverwritePrompt = True
        .CheckPathExists = True
        .DefaultExt = ".xls"
        .Filter = "Microsoft Excel Workbook|*.xls"
        .FilterIndex = 1
        ' Opens in the last report folder saved in the application's settings, or in the user's
        ' Personal folder if none has been saved.
        .InitialDirectory = GetSetting(modMain.ApplicationTitle(), "System", "ReportPath", Environment.GetFolderPath(Environment.SpecialFolder.Personal))
        .RestoreDirectory = True
        .ShowHelp = False
        .Title = "SoilMate Export To Excel file selection"
        dlgResult = .ShowDialog()
        fileName = .FileName
        .Dispose()
      End With

      If dlgResult = DialogResult.OK Then
        ' Remembers the chosen folder for the next report. This happens before the save is
        ' attempted, so the folder is kept even if saving fails.
        SaveSetting(modMain.ApplicationTitle(), "System", "ReportPath", System.IO.Path.GetDirectoryName(fileName))
        Try
          ' Version 12 and later are given the format explicitly. Older versions save in their
          ' default format.
          If m_nExcelVersion >= 12 Then
            ' 56 is the Excel 97-2003 workbook format, matching the .xls extension.
            _oWorkbook.SaveAs(fileName, 56, , , , , excel.XlSaveAsAccessMode.xlNoChange)
          Else
            _oWorkbook.SaveAs(fileName, , , , , , excel.XlSaveAsAccessMode.xlNoChange)
          End If
          MessageBox.Show("Report generation Successful.", modMain.ApplicationTitle(), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        Catch ex As Exception
          MessageBox.Show("Error generating report to Excel file - " & ex.Message, modMain.ApplicationTitle(), MessageBoxButtons.OK, MessageBoxIcon.Hand)
        Finally
          ' The Finally block runs on success and on failure. It closes the workbook with changes
          ' discarded, since the file has already been saved or the save has failed.
          If _oWorkbook IsNot Nothing Then _oWorkbook.Close(TriState.False)
          If _oExcelApp.Workbooks IsNot Nothing Then _oExcelApp.Workbooks.Close()
          If _oExcelApp IsNot Nothing Then _oExcelApp.Quit()
          PostMessage(_oExcelApp.Hwnd, 18, 0, 0)
          _oWorksheet = Nothing
          _oWorkbook = Nothing
          _oExcelApp = Nothing
        End Try
      Else
        ' A cancelled dialog also closes the workbook without saving and quits Excel, so nothing
        ' is written to disk.
        If _oWorkbook IsNot Nothing Then _oWorkbook.Close(TriState.False)
        If _oExcelApp IsNot Nothing Then _oExcelApp.Quit()
        _oWorksheet = Nothing
        _oWorkbook = Nothing
        _oExcelApp = Nothing
      End If
    End If
  End Sub
#End Region
End Class
