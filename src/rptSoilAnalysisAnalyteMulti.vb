' Builds an ActiveReports sub-report that lists analyte results for up to six samples of one lab
' test side by side. When the report starts, a stored procedure returns one row per analyte. The
' start handler collects the depth, barcode, report reference and product code headings for each
' sample, rewrites soil texture and colour codes as descriptions, drops rows by analyte-specific
' rules, and wraps each kept row in a ReportAnalyteMulti. Non-calculated rows are queued first and
' calculated rows after them. FetchData then hands out one queued row per call, using
' m_analyteIndex as the cursor, until it signals end of data.
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports System.Data.SqlClient


Public Class rptSoilAnalysisAnalyteMulti

    Private m_labTestPrelogged As Data.LabTestPrelogged
    Private m_labID As Integer
    Private m_labTest As Data.LabTest
    ''' <summary>
    ''' Rows to print, in print order: filled by ReportStart (non-calculated first, then calculated)
    ''' and read by FetchData one item per call.
    ''' </summary>
    Private m_analyteCollection As New ArrayList
    ''' <summary>
    ''' Position of the next row FetchData will print; ReportStart resets it to 0.
    ''' </summary>
    Private m_analyteIndex As Integer
    ''' <summary>
    ''' Width handed in by the parent report; ReportStart applies it to this report and to both
    ''' divider lines so they match the parent layout.
    ''' </summary>
    Private m_printWidth As Single
    Dim m_dataUtil As New Data.DataUtil

    ''' <summary>
    ''' Heading values for the six sample columns. Slot 1 reads the unprefixed or A_ columns and
    ''' slots 2 to 6 read B_ to F_. Each keeps the first non-empty value found across all rows, so
    ''' later rows never overwrite it.
    ''' </summary>
    Dim m_depth1 As String = ""
    Dim m_depth2 As String = ""
    Dim m_depth3 As String = ""
    Dim m_depth4 As String = ""
    Dim m_depth5 As String = ""
    Dim m_depth6 As String = ""
    Dim m_barcode1 As String = ""
    Dim m_barcode2 As String = ""
    Dim m_barcode3 As String = ""
    Dim m_barcode4 As String = ""
    Dim m_barcode5 As String = ""
    Dim m_barcode6 As String = ""

    Dim m_reportRef1 As String = ""
    Dim m_reportRef2 As String = ""
    Dim m_reportRef3 As String = ""
    Dim m_reportRef4 As String = ""
    Dim m_reportRef5 As String = ""
    Dim m_reportRef6 As String = ""
    Dim m_product1 As String = ""
    Dim m_product2 As String = ""
    Dim m_product3 As String = ""
    Dim m_product4 As String = ""
    Dim m_product5 As String = ""
    Dim m_product6 As String = ""


    ''' <summary>
    ''' Only stores its arguments. All data loading waits until the ReportStart event.
    ''' </summary>
    Public Sub New(ByVal LabTestPrelogged As Data.LabTestPrelogged, ByVal LabTest As Data.LabTest, ByVal LabID As Integer, ByVal ParentPrintWidth As Single)
        MyBase.new()

        InitializeComponent()

        m_labTestPrelogged = LabTestPrelogged
        m_labTest = LabTest
        m_labID = LabID
        m_printWidth = ParentPrintWidth

    End Sub

   
    Private Sub rptSoilAnalysisAnalyteMulti_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart

        Me.Document.Printer.PrinterName = ""
        Me.Document.Printer.PaperKind = Drawing.Printing.PaperKind.A4

        ' The report body and the detail and footer lines are stretched to the parent's width, so
        ' the right edge lines up with the enclosing report.
        Me.PrintWidth = m_printWidth
        Me.line_Detail.X2 = m_printWidth
        Me.line_Footer.X2 = m_printWidth

        ' Restarts the FetchData cursor at the first queued row each time the report starts.
        m_analyteIndex = 0

        ' Analyte IDs that this lab uses for texture and colour on import and on export. They stay
        ' -1 when the lab or a lab field is missing, so in that case the special Select Case
        ' branches below match only a row whose AnalyteID is -1.
        Dim SoilTextureAnalyteIDImport As Integer = -1
        Dim SoilTextureAnalyteIDExport As Integer = -1
        Dim SoilColourAnalyteIDImport As Integer = -1
        Dim SoilColourAnalyteIDExport As Integer = -1
        ' One data context serves every texture and colour alias lookup and test-type query inside
        ' the row loop.
        Dim dc As New Linq.SoilMate_LinqDataContext(g_connectionString)
        Dim lab As Linq.Ref_Lab = m_labTest.getLabTestLab()
        If lab IsNot Nothing Then
            SoilTextureAnalyteIDImport = Data.DataUtil.getNullableInteger(lab.AnalyteID_SoilTextureIn, -1)
            SoilTextureAnalyteIDExport = Data.DataUtil.getNullableInteger(lab.AnalyteID_SoilTextureOut, -1)
            SoilColourAnalyteIDImport = Data.DataUtil.getNullableInteger(lab.AnalyteID_SoilColourIn, -1)
            SoilColourAnalyteIDExport = Data.DataUtil.getNullableInteger(lab.AnalyteID_SoilColourOut, -1)
        End If

        'Seperate out calculated and non-calculated
        Dim calculatedCollection As New ArrayList


        ' The procedure takes a single input parameter, the lab test ID. It returns one row per
        ' analyte, with result, depth, barcode, report-ref and code columns for each of the six
        ' samples.
        Dim pArray(0) As SqlParameter

        pArray(0) = New SqlParameter("@pLabTestID", SqlDbType.Int)
        pArray(0).Direction = ParameterDirection.Input
        pArray(0).Value = m_labTest.ID

        Dim myDT As DataTable = m_dataUtil.GetDataSP("SP_Setup_MultiDepth_Report_Data", pArray)

        For Each myDR As DataRow In myDT.Rows
          
            ' A depth is set only when both the from and to values are numeric. Each value is
            ' converted to Integer and shown with one decimal, so from 0 and to 10 give "0.0 -
            ' 10.0".
            If Me.m_depth1 = "" And Not Me.TrimNull(myDR("A_SDF")) = "" And IsNumeric(myDR("A_SDF")) And IsNumeric(myDR("A_SDT")) Then m_depth1 = CType(Me.TrimNull(myDR("A_SDF")), Integer).ToString("0.0") & " - " & CType(Me.TrimNull(myDR("A_SDT")), Integer).ToString("0.0")
            If Me.m_depth2 = "" And Not Me.TrimNull(myDR("B_SDF")) = "" And IsNumeric(myDR("B_SDF")) And IsNumeric(myDR("B_SDT")) Then m_depth2 = CType(Me.TrimNull(myDR("B_SDF")), Integer).ToString("0.0") & " - " & CType(Me.TrimNull(myDR("B_SDT")), Integer).ToString("0.0")
            If Me.m_depth3 = "" And Not Me.TrimNull(myDR("C_SDF")) = "" And IsNumeric(myDR("C_SDF")) And IsNumeric(myDR("C_SDT")) Then m_depth3 = CType(Me.TrimNull(myDR("C_SDF")), Integer).ToString("0.0") & " - " & CType(Me.TrimNull(myDR("C_SDT")), Integer).ToString("0.0")
            If Me.m_depth4 = "" And Not Me.TrimNull(myDR("D_SDF")) = "" And IsNumeric(myDR("D_SDF")) And IsNumeric(myDR("D_SDT")) Then m_depth4 = CType(Me.TrimNull(myDR("D_SDF")), Integer).ToString("0.0") & " - " & CType(Me.TrimNull(myDR("D_SDT")), Integer).ToString("0.0")
            If Me.m_depth5 = "" And Not Me.TrimNull(myDR("E_SDF")) = "" And IsNumeric(myDR("E_SDF")) And IsNumeric(myDR("E_SDT")) Then m_depth5 = CType(Me.TrimNull(myDR("E_SDF")), Integer).ToString("0.0") & " - " & CType(Me.TrimNull(myDR("E_SDT")), Integer).ToString("0.0")
            If Me.m_depth6 = "" And Not Me.TrimNull(myDR("F_SDF")) = "" And IsNumeric(myDR("F_SDF")) And IsNumeric(myDR("F_SDT")) Then m_depth6 = CType(Me.TrimNull(myDR("F_SDF")), Integer).ToString("0.0") & " - " & CType(Me.TrimNull(myDR("F_SDT")), Integer).ToString("0.0")

            ' The condition checks "barcode" but the value is read from "Barcode". DataRow
            ' resolves both names to the same column when the case is the only difference.
            If Me.m_barcode1 = "" And Not Me.TrimNull(myDR("barcode")) = "" Then m_barcode1 = Me.TrimNull(myDR("Barcode"))
            If Me.m_barcode2 = "" And Not Me.TrimNull(myDR("B_barcode")) = "" Then m_barcode2 = Me.TrimNull(myDR("B_Barcode"))
            If Me.m_barcode3 = "" And Not Me.TrimNull(myDR("C_barcode")) = "" Then m_barcode3 = Me.TrimNull(myDR("C_Barcode"))
            If Me.m_barcode4 = "" And Not Me.TrimNull(myDR("D_barcode")) = "" Then m_barcode4 = Me.TrimNull(myDR("D_Barcode"))
            If Me.m_barcode5 = "" And Not Me.TrimNull(myDR("E_barcode")) = "" Then m_barcode5 = Me.TrimNull(myDR("E_Barcode"))
            If Me.m_barcode6 = "" And Not Me.TrimNull(myDR("F_barcode")) = "" Then m_barcode6 = Me.TrimNull(myDR("F_Barcode"))

            ' The report reference for each sample is taken from the first row that has one.
            If Me.m_reportRef1 = "" And Not Me.TrimNull(myDR("ReportRef")) = "" Then m_reportRef1 = Me.TrimNull(myDR("ReportRef"))
            If Me.m_reportRef2 = "" And Not Me.TrimNull(myDR("B_ReportRef")) = "" Then m_reportRef2 = Me.TrimNull(myDR("B_ReportRef"))
            If Me.m_reportRef3 = "" And Not Me.TrimNull(myDR("C_ReportRef")) = "" Then m_reportRef3 = Me.TrimNull(myDR("C_ReportRef"))
            If Me.m_reportRef4 = "" And Not Me.TrimNull(myDR("D_ReportRef")) = "" Then m_reportRef4 = Me.TrimNull(myDR("D_ReportRef"))
            If Me.m_reportRef5 = "" And Not Me.TrimNull(myDR("E_ReportRef")) = "" Then m_reportRef5 = Me.TrimNull(myDR("E_ReportRef"))
            If Me.m_reportRef6 = "" And Not Me.TrimNull(myDR("F_ReportRef")) = "" Then m_reportRef6 = Me.TrimNull(myDR("F_ReportRef"))


            ' The product code for each sample comes from the Code columns and follows the same
            ' first-non-empty rule.
            If Me.m_product1 = "" And Not Me.TrimNull(myDR("Code")) = "" Then m_product1 = Me.TrimNull(myDR("Code"))
            If Me.m_product2 = "" And Not Me.TrimNull(myDR("B_Code")) = "" Then m_product2 = Me.TrimNull(myDR("B_Code"))
            If Me.m_product3 = "" And Not Me.TrimNull(myDR("C_Code")) = "" Then m_product3 = Me.TrimNull(myDR("C_Code"))
            If Me.m_product4 = "" And Not Me.TrimNull(myDR("D_Code")) = "" Then m_product4 = Me.TrimNull(myDR("D_Code"))
            If Me.m_product5 = "" And Not Me.TrimNull(myDR("E_Code")) = "" Then m_product5 = Me.TrimNull(myDR("E_Code"))
            If Me.m_product6 = "" And Not Me.TrimNull(myDR("F_Code")) = "" Then m_product6 = Me.TrimNull(myDR("F_Code"))

            ' AnalyteID and Analyte are converted directly to Integer and String, so a DBNull in
            ' either column would throw here.
            Dim myAnalyteID As Integer = myDR("AnalyteID")
            Dim myAnalyte As String = myDR("Analyte")
            Dim myResultText As Object = myDR("ResultText")
            Dim myResultValue As Object = myDR("ResultValue")
            Dim myBResultText As Object = myDR("B_ResultText")
            Dim myBResultValue As Object = myDR("B_ResultValue")
            Dim myCResultText As Object = myDR("C_ResultText")
            Dim myCResultValue As Object = myDR("C_ResultValue")
            Dim myDResultText As Object = myDR("D_ResultText")
            Dim myDResultValue As Object = myDR("D_ResultValue")
            Dim myEResultText As Object = myDR("E_ResultText")
            Dim myEResultValue As Object = myDR("E_ResultValue")
            Dim myFResultText As Object = myDR("F_ResultText")
            Dim myFResultValue As Object = myDR("F_ResultValue")

            'Special handling for Soil Texture and Scil Colour. Soil Field Texture...
            Dim textureColourID As Integer
            Dim importRAlias As String = ""
            ' Rows are shown by default. Only the Select Case branches below can clear this flag.
            Dim pDoReturn As Boolean = True
            ' The lab-specific IDs are checked before the fixed IDs 249, 243 and 247. If a lab's
            ' texture or colour ID equals one of those numbers, the texture or colour branch is
            ' the one that runs.
            Select Case myAnalyteID
                ' Texture codes are turned into descriptions for all six samples.
                Case SoilTextureAnalyteIDExport
                    ' Each sample's code is resolved the same way. A blank ResultText means
                    ' ResultValue is used as the ID, defaulting to 0. Otherwise ResultText is an
                    ' alias that is looked up in this lab's import table; FirstOrDefault gives 0
                    ' when there is no match, and a numeric alias is then used as the ID itself.
                    ' For example, an alias "3" with no table row gives ID 3.
                    myAnalyte = "Soil Texture"

                    If Data.DataUtil.isBlank(myDR("ResultText")) Then
                        textureColourID = Data.DataUtil.convLong(myDR("ResultValue"), 0)
                    Else
                        importRAlias = myDR("ResultText")
                        textureColourID =
                        (From x In dc.AnalyteSoilTextureImports
                        Where x.LabID = lab.LabID And x.ImportAlias = importRAlias
                        Select x.SoilTextureID).FirstOrDefault
                        If textureColourID = 0 Then
                            If IsNumeric(importRAlias) Then textureColourID = CInt(importRAlias)
                        End If
                    End If
                    ' The ID is replaced by its description. ResultValue is set to DBNull, so
                    ' Result() prints the text. Appending "" makes a Nothing lookup result an
                    ' empty string.
                    myResultText = m_dataUtil.GetDBField("Ref_SoilTexture", "SoilTextureID", "Description", textureColourID) & ""
                    myResultValue = DBNull.Value

                    If Data.DataUtil.isBlank(myDR("B_ResultText")) Then
                        textureColourID = Data.DataUtil.convLong(myDR("B_ResultValue"), 0)
                    Else
                        importRAlias = myDR("B_ResultText")
                        textureColourID =
                        (From x In dc.AnalyteSoilTextureImports
                        Where x.LabID = lab.LabID And x.ImportAlias = importRAlias
                        Select x.SoilTextureID).FirstOrDefault
                        If textureColourID = 0 Then
                            If IsNumeric(importRAlias) Then textureColourID = CInt(importRAlias)
                        End If
                    End If

                    ' Sample B uses the same texture rules, reading the B_ columns.
                    myBResultText = m_dataUtil.GetDBField("Ref_SoilTexture", "SoilTextureID", "Description", textureColourID) & ""
                    myBResultValue = DBNull.Value

                    If Data.DataUtil.isBlank(myDR("C_ResultText")) Then
                        textureColourID = Data.DataUtil.convLong(myDR("C_ResultValue"), 0)
                    Else
                        importRAlias = myDR("C_ResultText")
                        textureColourID =
                        (From x In dc.AnalyteSoilTextureImports
                        Where x.LabID = lab.LabID And x.ImportAlias = importRAlias
                        Select x.SoilTextureID).FirstOrDefault
                        If textureColourID = 0 Then
                            If IsNumeric(importRAlias) Then textureColourID = CInt(importRAlias)
                        End If
                    End If

                    ' Sample C uses the same texture rules, reading the C_ columns.
                    myCResultText = m_dataUtil.GetDBField("Ref_SoilTexture", "SoilTextureID", "Description", textureColourID) & ""
                    myCResultValue = DBNull.Value


                    If Data.DataUtil.isBlank(myDR("D_ResultText")) Then
                        textureColourID = Data.DataUtil.convLong(myDR("D_ResultValue"), 0)
                    Else
                        importRAlias = myDR("D_ResultText")
                        textureColourID =
                        (From x In dc.AnalyteSoilTextureImports
                        Where x.LabID = lab.LabID And x.ImportAlias = importRAlias
                        Select x.SoilTextureID).FirstOrDefault
                        If textureColourID = 0 Then
                            If IsNumeric(importRAlias) Then textureColourID = CInt(importRAlias)
                        End If
                    End If

                    ' Sample D uses the same texture rules, reading the D_ columns.
                    myDResultText = m_dataUtil.GetDBField("Ref_SoilTexture", "SoilTextureID", "Description", textureColourID) & ""
                    myDResultValue = DBNull.Value

                    If Data.DataUtil.isBlank(myDR("E_ResultText")) Then
                        textureColourID = Data.DataUtil.convLong(myDR("E_ResultValue"), 0)
                    Else
                        importRAlias = myDR("E_ResultText")
                        textureColourID =
                        (From x In dc.AnalyteSoilTextureImports
                        Where x.LabID = lab.LabID And x.ImportAlias = importRAlias
                        Select x.SoilTextureID).FirstOrDefault
                        If textureColourID = 0 Then
                            If IsNumeric(importRAlias) Then textureColourID = CInt(importRAlias)
                        End If
                    End If

                    ' Sample E uses the same texture rules, reading the E_ columns.
                    myEResultText = m_dataUtil.GetDBField("Ref_SoilTexture", "SoilTextureID", "Description", textureColourID) & ""
                    myEResultValue = DBNull.Value

                    If Data.DataUtil.isBlank(myDR("F_ResultText")) Then
                        textureColourID = Data.DataUtil.convLong(myDR("F_ResultValue"), 0)
                    Else
                        importRAlias = myDR("F_ResultText")
                        textureColourID =
                        (From x In dc.AnalyteSoilTextureImports
                        Where x.LabID = lab.LabID And x.ImportAlias = importRAlias
                        Select x.SoilTextureID).FirstOrDefault
                        If textureColourID = 0 Then
                            If IsNumeric(importRAlias) Then textureColourID = CInt(importRAlias)
                        End If
                    End If

                    ' Sample F uses the same texture rules, reading the F_ columns.
                    myFResultText = m_dataUtil.GetDBField("Ref_SoilTexture", "SoilTextureID", "Description", textureColourID) & ""
                    myFResultValue = DBNull.Value


                Case SoilColourAnalyteIDExport
                    myAnalyte = "Soil Colour"

                    ' Colour follows the same rules as texture, using the colour alias table and
                    ' Ref_SoilColour. Again all six samples are converted.
                    If Data.DataUtil.isBlank(myDR("ResultText")) Then
                        textureColourID = Data.DataUtil.convLong(myDR("ResultValue"), 0)
                    Else
                        importRAlias = myDR("ResultText")
                        textureColourID =
                        (From x In dc.AnalyteSoilColourImports
                        Where x.LabID = lab.LabID And x.ImportAlias = importRAlias
                        Select x.SoilColourID).FirstOrDefault
                        If textureColourID = 0 Then
                            If IsNumeric(importRAlias) Then textureColourID = CInt(importRAlias)
                        End If
                    End If

                    ' The looked-up colour description replaces the code, and the numeric value is
                    ' cleared so the text is what gets printed.
                    myResultText = m_dataUtil.GetDBField("Ref_SoilColour", "SoilColourID", "Description", textureColourID) & ""
                    myResultValue = DBNull.Value

                    If Data.DataUtil.isBlank(myDR("B_ResultText")) Then
                        textureColourID = Data.DataUtil.convLong(myDR("B_ResultValue"), 0)
                    Else
                        importRAlias = myDR("B_ResultText")
                        textureColourID =
                        (From x In dc.AnalyteSoilColourImports
                        Where x.LabID = lab.LabID And x.ImportAlias = importRAlias
                        Select x.SoilColourID).FirstOrDefault
                        If textureColourID = 0 Then
                            If IsNumeric(importRAlias) Then textureColourID = CInt(importRAlias)
                        End If
                    End If


                    ' Sample B colour is resolved through the B_ columns.
                    myBResultText = m_dataUtil.GetDBField("Ref_SoilColour", "SoilColourID", "Description", textureColourID) & ""
                    myBResultValue = DBNull.Value

                    If Data.DataUtil.isBlank(myDR("C_ResultText")) Then
                        textureColourID = Data.DataUtil.convLong(myDR("C_ResultValue"), 0)
                    Else
                        importRAlias = myDR("C_ResultText")
                        textureColourID =
                        (From x In dc.AnalyteSoilColourImports
                        Where x.LabID = lab.LabID And x.ImportAlias = importRAlias
                        Select x.SoilColourID).FirstOrDefault
                        If textureColourID = 0 Then
                            If IsNumeric(importRAlias) Then textureColourID = CInt(importRAlias)
                        End If
                    End If

                  
                    ' Sample C colour is resolved through the C_ columns.
                    myCResultText = m_dataUtil.GetDBField("Ref_SoilColour", "SoilColourID", "Description", textureColourID) & ""
                    myCResultValue = DBNull.Value

                    If Data.DataUtil.isBlank(myDR("D_ResultText")) Then
                        textureColourID = Data.DataUtil.convLong(myDR("D_ResultValue"), 0)
                    Else
                        importRAlias = myDR("D_ResultText")
                        textureColourID =
                        (From x In dc.AnalyteSoilColourImports
                        Where x.LabID = lab.LabID And x.ImportAlias = importRAlias
                        Select x.SoilColourID).FirstOrDefault
                        If textureColourID = 0 Then
                            If IsNumeric(importRAlias) Then textureColourID = CInt(importRAlias)
                        End If
                    End If

                    ' Sample D colour is resolved through the D_ columns.
                    myDResultText = m_dataUtil.GetDBField("Ref_SoilColour", "SoilColourID", "Description", textureColourID) & ""
                    myDResultValue = DBNull.Value

                    If Data.DataUtil.isBlank(myDR("E_ResultText")) Then
                        textureColourID = Data.DataUtil.convLong(myDR("E_ResultValue"), 0)
                    Else
                        importRAlias = myDR("E_ResultText")
                        textureColourID =
                        (From x In dc.AnalyteSoilColourImports
                        Where x.LabID = lab.LabID And x.ImportAlias = importRAlias
                        Select x.SoilColourID).FirstOrDefault
                        If textureColourID = 0 Then
                            If IsNumeric(importRAlias) Then textureColourID = CInt(importRAlias)
                        End If
                    End If

                    ' Sample E colour is resolved through the E_ columns.
                    myEResultText = m_dataUtil.GetDBField("Ref_SoilColour", "SoilColourID", "Description", textureColourID) & ""
                    myEResultValue = DBNull.Value

                    If Data.DataUtil.isBlank(myDR("F_ResultText")) Then
                        textureColourID = Data.DataUtil.convLong(myDR("F_ResultValue"), 0)
                    Else
                        importRAlias = myDR("F_ResultText")
                        textureColourID =
                        (From x In dc.AnalyteSoilColourImports
                        Where x.LabID = lab.LabID And x.ImportAlias = importRAlias
                        Select x.SoilColourID).FirstOrDefault
                        If textureColourID = 0 Then
                            If IsNumeric(importRAlias) Then textureColourID = CInt(importRAlias)
                        End If
                    End If

                    ' Sample F colour is resolved through the F_ columns.
                    myFResultText = m_dataUtil.GetDBField("Ref_SoilColour", "SoilColourID", "Description", textureColourID) & ""
                    myFResultValue = DBNull.Value

                ' Rows for the lab's import texture and colour analytes are never printed. Only
                ' the export IDs above produce texture and colour rows.
                Case SoilTextureAnalyteIDImport, SoilColourAnalyteIDImport
                    pDoReturn = False

                ' Analyte 249 is kept only when the test type's sample type is 1. It is then
                ' hidden if the prelogged record with the same barcode has an evaluation whose
                ' crop type ID is not 6. With no such record or evaluation, or if the lookup
                ' throws, the row stays visible.
                Case 249 ' is fert (non-prelog) only sample type = 1 continue, else don't show
                    'We need the information here.

                    If (From x In dc.TestTypes Where x.TestTypeID = m_labTest.TestTypeID Select x.SampleTypeID).FirstOrDefault = 1 Then

                        ' we have a result row, and we need to see if its fert(non-prelog(SampleType =1) done for a vegie(cropTypeID=6 ))
                        Try
                            Dim s = (From x In dc.LabTestPreloggeds Where x.Barcode = m_labTest.Barcode).FirstOrDefault
                            If s IsNot Nothing AndAlso s.Evaluation IsNot Nothing AndAlso s.Evaluation.Ref_Crop.Ref_CropType.CropTypeID <> 6 Then pDoReturn = False
                        Catch ex As Exception

                        End Try

                    Else
                        pDoReturn = False
                    End If

                ' Analyte 243 needs sample type 2 or 3. With an evaluation present, it is shown
                ' for crop type ID 6 or when fodderExists finds a matching analyte in this result
                ' set, and hidden otherwise. A missing evaluation, or an exception raised inside
                ' the Try, leaves the row visible.
                Case 243 ' is fert (non-prelog,pre-send)
                    ' The same test-type query is sent twice, once for each sample type compared.
                    If (From x In dc.TestTypes Where x.TestTypeID = m_labTest.TestTypeID Select x.SampleTypeID).FirstOrDefault = 2 OrElse
                       (From x In dc.TestTypes Where x.TestTypeID = m_labTest.TestTypeID Select x.SampleTypeID).FirstOrDefault = 3 Then

                        Try
                            Dim s = (From x In dc.LabTestPreloggeds Where x.Barcode = m_labTest.Barcode).FirstOrDefault
                            If s.Evaluation IsNot Nothing Then
                                If s.Evaluation.Ref_Crop.Ref_CropType.CropTypeID = 6 Or fodderExists(myDT) Then ' Vegis or Fodder
                                    pDoReturn = True
                                Else
                                    pDoReturn = False
                                End If
                            End If
                        Catch ex As Exception

                        End Try

                    Else
                        pDoReturn = False
                    End If


                ' Analyte 247 needs sample type 1. It is then shown only for evaluations with crop
                ' type ID 2, 8 or 10. A missing evaluation, or an exception raised inside the Try,
                ' leaves it visible.
                Case 247 'reg2 (prelogged samples) -- sometimes biosolids are done on fert mix sheets (non-prelog). -- If any biosolids then show results

                    If (From x In dc.TestTypes Where x.TestTypeID = m_labTest.TestTypeID Select x.SampleTypeID).FirstOrDefault = 1 Then

                        Try
                            Dim s = (From x In dc.LabTestPreloggeds Where x.Barcode = m_labTest.Barcode).FirstOrDefault
                            If s.Evaluation IsNot Nothing Then
                                Select Case s.Evaluation.Ref_Crop.Ref_CropType.CropTypeID
                                    Case 2, 8, 10 'ok add HERE.. 
                                        pDoReturn = True
                                    Case Else
                                        '' but if we had a grapes prelog, we add nothing (even if only biosolids)
                                        pDoReturn = False
                                End Select
                            End If
                        Catch ex As Exception

                        End Try

                    Else
                        pDoReturn = False
                    End If

            End Select

            ' The ReportDecimalPlaces column is converted to Integer when passed to the
            ' constructor, so it must not be DBNull for a row that is kept.
            If pDoReturn Then
                ' All results are shown now... Low and high may or not be in conjunction here. 
                Dim myAnaView As New ReportAnalyteMulti(myAnalyteID, myAnalyte, myDR("ReportDecimalPlaces"), myResultText, myResultValue, myBResultText, myBResultValue, myCResultText, myCResultValue, myDResultText, myDResultValue, myEResultText, myEResultValue, myFResultText, myFResultValue)
                ' Calculated rows are held back here and appended after the loop, so every
                ' laboratory result prints before any calculated result. FetchData relies on this
                ' order to switch header layouts once.
                If myAnaView.isCalculated() Then
                    calculatedCollection.Add(myAnaView)

                Else
                    m_analyteCollection.Add(myAnaView)

                End If
            End If

        Next
        'Add all calculated results below non-calculated.

        m_analyteCollection.AddRange(calculatedCollection)

    End Sub
    ''' <summary>
    ''' Returns True when any row in myDT has an analyteID that belongs to an analyte whose
    ''' description contains "fodder", compared without regard to case. An empty ID list or an empty
    ''' table gives False.
    ''' </summary>
    Private Function fodderExists(ByVal myDT As DataTable) As Boolean
        Dim hasText1 As Boolean = False

        Dim dc As New Linq.SoilMate_LinqDataContext(modMain.g_connectionString)
        ' Builds the list of matching IDs from Ref_Analytes with a fresh data context on the
        ' module connection string.
        Dim resultList As List(Of Integer) = (From x In dc.Ref_Analytes Where x.Description.ToLower.Contains("fodder") Select x.AnalyteID).ToList

        If resultList.Count > 0 Then
            For Each Item In resultList
                For Each row As DataRow In myDT.Rows
                    ' Stops scanning rows at the first hit; the flag then ends the outer loop too.
                    If resultList.Contains(row("analyteID")) Then
                        hasText1 = True
                        Exit For
                    End If
                Next
                If hasText1 Then Exit For
            Next

        End If
        dc = Nothing
        Return hasText1

    End Function

    ''' <summary>
    ''' One printed row: the analyte's ID, label, decimal places and a text/value pair for each of
    ''' the six samples. The unprefixed pair is sample A and B to F follow. Text, when present,
    ''' always wins over the number.
    ''' </summary>
    Private Class ReportAnalyteMulti
        Public AnaltyeID As Integer
        Public AnalyteDescription As String
        Public ReportDecimalPlaces As Integer
        Public ResultText As Object
        Public ResultValue As Object
        Public BResultText As Object
        Public BResultValue As Object
        Public CResultText As Object
        Public CResultValue As Object
        Public DResultText As Object
        Public DResultValue As Object
        Public EResultText As Object
        Public EResultValue As Object
        Public FResultText As Object
        Public FResultValue As Object

        'This is automated, we haven't specified a parent in the DB yet. 
        Private m_caulatedAnalyteID() As Integer = New Integer() {69, 240, 224, 103, 104, 102, 230, 62, 206, 66, 205, 68, 175, 208, 209, 214, 63,
         241, 243, 247, 248, 249, 250, 141, 142, 144, 145, 147,
         444, 445, 446, 447, 448, 449
        }


        Public Sub New(ByVal AnaltyeID As Integer, ByVal AnalyteDescription As String, ByVal ReportDecimalPlaces As Integer, _
                       ByVal ResultText As Object, ByVal ResultValue As Object, ByVal BResultText As Object, ByVal BResultValue As Object, _
                       ByVal CResultText As Object, ByVal CResultValue As Object, ByVal DResultText As Object, ByVal DResultValue As Object, ByVal EResultText As Object, ByVal EResultValue As Object,
                       ByVal FResultText As Object, ByVal FResultValue As Object)


            Me.AnaltyeID = AnaltyeID
            Me.AnalyteDescription = AnalyteDescription
            Me.ReportDecimalPlaces = ReportDecimalPlaces
            Me.ResultText = ResultText
            Me.ResultValue = ResultValue
            Me.BResultText = BResultText
            Me.BResultValue = BResultValue
            Me.CResultText = CResultText
            Me.CResultValue = CResultValue
            Me.DResultText = DResultText
            Me.DResultValue = DResultValue


            Me.EResultText = EResultText
            Me.EResultValue = EResultValue
            Me.FResultText = FResultText
            Me.FResultValue = FResultValue


        End Sub
        ''' <summary>
        ''' Formats any one sample's pair. Non-DBNull text is returned as is. Otherwise the value is
        ''' formatted with thousands separators and ReportDecimalPlaces decimals, so with 2 places
        ''' 1234.5 becomes "1,234.50". If both are DBNull the result is "-".
        ''' </summary>
        Public Function Result(ByVal myResultText As Object, ByVal myResultValue As Object) As Object
            If myResultText IsNot DBNull.Value Then Return myResultText

            Dim myFormat As String
            myFormat = "#,##0"

            ' Zero or negative decimal places leave the whole-number pattern "#,##0".
            If ReportDecimalPlaces > 0 Then
                myFormat = myFormat & "." & StrDup(ReportDecimalPlaces, "0")
            End If

            If myResultValue IsNot DBNull.Value Then
                Return Format(myResultValue, myFormat)

            Else
                Return "-"

            End If

        End Function

        ''' <summary>
        ''' Same rules as the overload above, applied to the unprefixed pair (sample A).
        ''' </summary>
        Public Function Result() As Object
            If ResultText IsNot DBNull.Value Then Return ResultText

            Dim myFormat As String
            myFormat = "#,##0"

            If ReportDecimalPlaces > 0 Then
                myFormat = myFormat & "." & StrDup(ReportDecimalPlaces, "0")
            End If

            If ResultValue IsNot DBNull.Value Then
                Return Format(ResultValue, myFormat)

            Else
                Return "-"

            End If

        End Function


        ''' <summary>
        ''' A linear search of m_caulatedAnalyteID. It is called from ReportStart for ordering and
        ''' again from ResultType and ResultHeader for each printed row.
        ''' </summary>
        Public Function isCalculated() As Boolean
            For Each myAnalyteID As Integer In m_caulatedAnalyteID
                If myAnalyteID = AnaltyeID Then Return True
            Next
            Return False
        End Function
        ''' <summary>
        ''' FetchData compares this string with "ANALYSIS" to choose the header layout, so the two
        ''' must stay identical.
        ''' </summary>
        Public Function ResultType() As String
            If isCalculated() Then Return "CALCULATED" Else Return "ANALYSIS"

        End Function
        Public Function ResultHeader() As String
            If isCalculated() Then Return "CALCULATED RESULT" Else Return "LABORATORY RESULT"

        End Function
    End Class
    ''' <summary>
    ''' ActiveReports raises this event once per detail record in unbound mode. Setting EOF to False
    ''' makes it print the values just set, and setting it to True ends the detail section.
    ''' </summary>
    Private Sub rptSoilAnalysisAnalyteMulti_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport3.FetchEventArgs) Handles Me.FetchData

        ' With nothing queued, EOF is set on the first call and no detail rows print.
        If m_analyteIndex >= m_analyteCollection.Count Then
            eArgs.EOF = True

        Else
            Dim myAnalyte As ReportAnalyteMulti
            ' The cursor is advanced right after reading, so each queued row prints exactly once.
            myAnalyte = m_analyteCollection(m_analyteIndex)
            m_analyteIndex += 1

            Me.Analyte.Value = myAnalyte.AnalyteDescription
            Me.Result.Value = myAnalyte.Result()
            Me.ResultB.Value = myAnalyte.Result(myAnalyte.BResultText, myAnalyte.BResultValue)
            Me.ResultC.Value = myAnalyte.Result(myAnalyte.CResultText, myAnalyte.CResultValue)
            Me.ResultD.Value = myAnalyte.Result(myAnalyte.DResultText, myAnalyte.DResultValue)

            Me.ResultE.Value = myAnalyte.Result(myAnalyte.EResultText, myAnalyte.EResultValue)
            Me.ResultF.Value = myAnalyte.Result(myAnalyte.FResultText, myAnalyte.FResultValue)


            ' Results that came back as "-" (both text and value DBNull) are shown blank. A result
            ' text that is literally "-" is blanked as well.
            If Me.Result.Value = "-" Then Me.Result.Value = ""
            If Me.ResultB.Value = "-" Then Me.ResultB.Value = ""
            If Me.ResultC.Value = "-" Then Me.ResultC.Value = ""
            If Me.ResultD.Value = "-" Then Me.ResultD.Value = ""

            If Me.ResultE.Value = "-" Then Me.ResultE.Value = ""
            If Me.ResultF.Value = "-" Then Me.ResultF.Value = ""

            Me.ResultType.Value = myAnalyte.ResultType()
            Me.ResultHeader.Value = myAnalyte.ResultHeader()

            ' Laboratory rows use a taller header that lists, for each sample column, depth,
            ' barcode, report number and product code on four CRLF-separated lines. These line up
            ' with the four lines of text_DepthHeader.
            If Me.ResultType.Value = "ANALYSIS" Then
                Me.GroupHeader1.Height = CType(0.9F, Single)

                Me.text_DepthHeader.Text = "Sample Depth (cm)" & Chr(13) & Chr(10) & "Sample Barcode" & Chr(13) & Chr(10) & "Laboratory Report No." & Chr(13) & Chr(10) & "Product Code"
                Me.text_Depth1.Text = m_depth1 & Chr(13) & Chr(10) & m_barcode1 & Chr(13) & Chr(10) & m_reportRef1 & Chr(13) & Chr(10) & m_product1
                Me.text_Depth2.Text = m_depth2 & Chr(13) & Chr(10) & m_barcode2 & Chr(13) & Chr(10) & m_reportRef2 & Chr(13) & Chr(10) & m_product2
                Me.text_Depth3.Text = m_depth3 & Chr(13) & Chr(10) & m_barcode3 & Chr(13) & Chr(10) & m_reportRef3 & Chr(13) & Chr(10) & m_product3
                Me.text_Depth4.Text = m_depth4 & Chr(13) & Chr(10) & m_barcode4 & Chr(13) & Chr(10) & m_reportRef4 & Chr(13) & Chr(10) & m_product4
                Me.text_Depth5.Text = m_depth5 & Chr(13) & Chr(10) & m_barcode5 & Chr(13) & Chr(10) & m_reportRef5 & Chr(13) & Chr(10) & m_product5
                Me.text_Depth6.Text = m_depth6 & Chr(13) & Chr(10) & m_barcode6 & Chr(13) & Chr(10) & m_reportRef6 & Chr(13) & Chr(10) & m_product6
            Else
                ' Calculated rows shrink the header and clear its labels, since the sample
                ' headings are not repeated for them.
                Me.GroupHeader1.Height = CType(0.15F, Single)
                Me.text_DepthHeader.Text = ""
                Me.text_BarcodeHeader.Text = ""
                Me.text_ReportRefHeader.Text = ""

                Me.text_Depth1.Text = ""
                Me.text_Depth2.Text = ""
                Me.text_Depth3.Text = ""
                Me.text_Depth4.Text = ""
                Me.text_Depth5.Text = ""
                Me.text_Depth6.Text = ""

            End If

            eArgs.EOF = False
        End If
    End Sub


    ''' <summary>
    ''' Converts a DBNull to "" and returns any other value's ToString without removing whitespace.
    ''' The heading logic in ReportStart uses the "" result to mean "no value yet".
    ''' </summary>
    Function TrimNull(ByVal myObj As Object) As String
        If myObj Is DBNull.Value Then
            Return ""
        Else
            Return myObj.ToString
        End If
    End Function

End Class
