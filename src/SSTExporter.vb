' Builds a zip of soil-sample XML documents from lab tests, one document per run of consecutive
' tests that share a paddock. ExportTests drives the work: it loads the analyte mapping file, then
' for each test appends a header (makeEventHeaderString) when a new run starts and a Sample
' (makeEventString) for every test. Each finished event string is checked against the schema by
' ValidateXML before it is added as a zip entry. makeEventString relies on getLabResult for mapped
' lab results and on getNutrientRec for recommendation amounts, so loadAnalyteMapping must have
' filled m_analyteMap before either runs. Any failure deletes the zip file and returns False.
Imports System.Xml
Imports SoilMate.Linq
Imports System.ComponentModel
Imports SoilMate.ComboParameter

Public Class SSTExporter
    ''' <summary>
    ''' Tests to export, in the order ExportTests walks them; paddock grouping depends on this
    ''' order.
    ''' </summary>
    Dim m_labTestList As New List(Of Linq.LabTest)
    Dim m_exportXML As New XmlDocument
    ''' <summary>
    ''' Mapping loaded from SSTAnalyteMapping.xml; only Tables(0) is read, using the columns
    ''' SSTCode, AnalyteID, MethodID and SamplingUnitID.
    ''' </summary>
    Dim m_analyteMap As DataSet
    ''' <summary>
    ''' Per-test export details (sample ID and recommendation evaluation). It stays an empty list
    ''' when the LabTest-list constructor is used, so samples then get counter IDs and no
    ''' recommendations.
    ''' </summary>
    Dim m_SSTSampleID As New List(Of SSTSampleID)
    ''' <summary>
    ''' Values are analyte IDs passed to getNutrientRec and matched against
    ''' RecommendationEvaluationAnalytes.AnalyteID.
    ''' </summary>
    Private Enum NutrientRecs
        CALCIUM = 27
        GYPSUM = 196
        LIME = 197
        NITROGEN = 8
        COBALT = 200
        SELENIUM = 81
        PHOSPHORUS = 19
        POTASSIUM = 24
        MAGNESIUM = 30
        SULFUR = 11
        IRON = 45
        MANGANESE = 42
        ZINC = 40
        COPPER = 38
        BORON = 47
        MOLYBDENUM = 48
        SILICON = 83
    End Enum
    ''' <summary>
    ''' Values count up from Bradford = 1, so Mehlich_I is 9; getMethodName turns a mapping MethodID
    ''' into a display name with these.
    ''' </summary>
    Private Enum ExtractionMethods
        Bradford = 1
        Bray_1
        Bray_2
        Mehlich_II
        Mehlich_III
        Morgan
        Olsen
        Colwell
        Mehlich_I
    End Enum


    ''' <summary>
    ''' Loads from the database every LabTest whose ID appears in the given list. The resulting
    ''' order is whatever the query returns, not the order of mySSTSampleIDs.
    ''' </summary>
    Sub New(ByVal mySSTSampleIDs As List(Of SSTSampleID))
        Me.m_SSTSampleID = mySSTSampleIDs
        Dim ids As New List(Of Integer)
        For Each id As SSTSampleID In m_SSTSampleID
            ids.Add(id.LabTestID)
        Next
        Dim DC As New SoilMate_LinqDataContext(g_connectionString)
        Me.m_labTestList = (From t In DC.LabTests
        Where ids.Contains(t.LabTestID)
        Select t).ToList


    End Sub

    ''' <summary>
    ''' Uses the given tests as they are; m_SSTSampleID keeps its empty initial list.
    ''' </summary>
    Sub New(ByVal LabTests As List(Of Linq.LabTest))
        Me.m_labTestList = LabTests
    End Sub
    Private archive As New Hashtable
    Private validationErrors As String = ""

    ''' <summary>
    ''' The text is written as UTF-8, the encoding the header declares.
    ''' </summary>
    Private Function textToStream(ByVal myText As String) As IO.MemoryStream
        Dim myMS As New IO.MemoryStream
        Dim myByteArray() As Byte = Text.Encoding.UTF8.GetBytes(myText)
        myMS = New IO.MemoryStream(myByteArray)
        Return myMS
    End Function

    ''' <summary>
    ''' Copies the stream into the zip writer in chunks of up to 32769 bytes (&amp;H8000 is the
    ''' upper bound, not the length) until Read returns 0. The Using block disposes myMS. An
    ''' exception during the copy returns False.
    ''' </summary>
    Private Function addStreamToArchive(ByVal zipStream As C1.C1Zip.C1ZStreamWriter, ByVal myMS As IO.MemoryStream) As Boolean
        Dim myWriteArray(&H8000) As Byte
        Dim myByteCount As Integer = 0
        Dim myOK As Boolean = True
        Using myMS
            Try
                Do
                    myByteCount = myMS.Read(myWriteArray, 0, myWriteArray.Length)
                    If myByteCount = 0 Then
                        Exit Do
                    End If
                    zipStream.Write(myWriteArray, 0, myByteCount)
                Loop
            Catch ex As Exception
                Return False
            End Try
        End Using

    End Function

    ''' <summary>
    ''' Scans every entry, so the last entry matching the test wins. A sample ID of 0 counts as not
    ''' found. Example: a test with no entry and myCtr = 3 gets SampleID 3.
    ''' </summary>
    Private Function getSampleID(ByVal myLabTestID As Integer, ByVal myCtr As Integer) As Integer
        Dim mySampleID As Integer = 0
        For Each sampleid As SSTSampleID In m_SSTSampleID
            If sampleid.LabTestID = myLabTestID Then
                mySampleID = sampleid.SampleID
            End If
        Next
        If mySampleID = 0 Then
            mySampleID = myCtr
        End If

        Return mySampleID
    End Function

    ''' <summary>
    ''' A run of tests with the same PaddockID becomes one Event document. A paddock that appears
    ''' again after a different one starts a new event. Every failure path, including exceptions,
    ''' shows a message, deletes the zip at myZip.FileName and returns False.
    ''' </summary>
    Public Function ExportTests(ByVal myZip As C1.C1Zip.C1ZipFile) As Boolean
        Dim myStringWriter As New IO.StringWriter
        Dim iEventID As Integer?
        Dim myMSw As New IO.MemoryStream
        Dim iEventCtr As Integer = 1
        Dim iSampleCtr As Integer = 1
        Try

            ' The mapping is reloaded on each call, so changes to the file take effect on the next
            ' export.
            If loadAnalyteMapping() = False Then
                IO.File.Delete(myZip.FileName)
                Return False
            End If
            Dim myEventStr As String = ""
            Dim mySampleBarcode As String = ""
            For Each labtest As Linq.LabTest In m_labTestList

                ' The first test opens the first event; later tests compare their paddock with the
                ' previous test's paddock.
                If Not iEventID.HasValue Then
                    iEventID = labtest.PaddockSection.ManagementZone.PaddockID
                    myEventStr &= makeEventHeaderString(labtest, iEventCtr)
                Else
                    ' When the paddock changes, the pending event is closed, validated and stored
                    ' before the new header is started.
                    If labtest.PaddockSection.ManagementZone.PaddockID <> iEventID Then
                        myEventStr &= "</s:Event>"
                        If ValidateXML(myEventStr) = False Then
                            MsgBox("XML is not in the correct format. Barcode : " & mySampleBarcode)
                            IO.File.Delete(myZip.FileName)
                            Return False
                        End If
                        Dim myMS = textToStream(myEventStr)
                        ' mySampleBarcode still holds the barcode of the last test in the event
                        ' being closed, so the entry is named after that test.
                        Dim EventName As String = mySampleBarcode
                        myZip.Entries.Add(myMS, EventName & ".xml")
                        myMS.Close()
                        myMS = Nothing
                        myEventStr = ""
                        myEventStr &= makeEventHeaderString(labtest, iEventCtr)
                        iEventCtr += 1
                    End If
                    iEventID = labtest.PaddockSection.ManagementZone.PaddockID
                End If

                ' A Sample element is opened for every test, because makeEventString closes one
                ' for every test.
                myEventStr &= "<s:Sample>"
                ' iSampleCtr runs across all events, so fallback sample IDs stay unique within one
                ' export.
                myEventStr &= "<s:SampleID>" & getSampleID(labtest.LabTestID, iSampleCtr) & "</s:SampleID>"
                ' mySampleBarcode is updated here after each test, and the entry-naming steps
                ' above read it.
                If mySampleBarcode <> labtest.Barcode Then
                    Dim prelogged = (From x In labtest.LabTestPreloggeds Select x).FirstOrDefault
                    If prelogged IsNot Nothing Then
                    End If

                    mySampleBarcode = labtest.Barcode
                End If
                myEventStr &= makeEventString(labtest, iSampleCtr)
                iSampleCtr += 1
            Next

            ' The last event is closed after the loop. With an empty test list only this closing
            ' tag exists; it fails to parse in ValidateXML, and the catch below handles it.
            myEventStr &= "</s:Event>"

            If ValidateXML(myEventStr) = True Then
                Dim myMS = textToStream(myEventStr)
                ' The final entry is named after the barcode of the last test in the list.
                Dim filename = m_labTestList(m_labTestList.Count - 1).Barcode
                myZip.Entries.Add(myMS, filename & ".xml")
                myMS.Close()
                myMS = Nothing
                Return True
            Else
                MsgBox("XML is not in the correct format. Barcode : " & m_labTestList(m_labTestList.Count - 1).Barcode)
                IO.File.Delete(myZip.FileName)
                Return False
            End If
        Catch ex As System.Exception
            MsgBox("Error creating export file: " & ex.Message)
            IO.File.Delete(myZip.FileName)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Holds one lab result matched to a mapping row. AnalyteID stays 0 when no mapped analyte was
    ''' found, and MethodID stays empty when the row has no method.
    ''' </summary>
    Private Class SSTAnalyte
        Public SSTCode As String
        Public AnalyteID As Integer
        Public MethodID As Integer?
        Public SamplingUnitID As String
        Public Result As String
    End Class

    ''' <summary>
    ''' Writes the body of one Sample and its closing tag. It emits an element for each mapped
    ''' result, then a Recommendation block if any nutrient amount exists. An error on one mapping
    ''' row is reported and that row is skipped. An error outside the row loop returns "", which
    ''' leaves the caller's Sample open, so that event then fails validation.
    ''' </summary>
    Private Function makeEventString(ByVal LabTest As Linq.LabTest, ByVal myID As Integer) As String
        Try
            Dim myReturnString As String = ""

            Dim currentSSTAnalyteCode As String = ""
            ' Rows for one SSTCode are expected to be adjacent. Only the first row of each run
            ' triggers a lookup, because getLabResult scans every row with that code itself. A
            ' code that reappears after another code is looked up and written again.
            For Each r As DataRow In Me.m_analyteMap.Tables(0).Rows
                Try
                    If currentSSTAnalyteCode = "" Or currentSSTAnalyteCode <> r("SSTCode") Then
                        currentSSTAnalyteCode = r("SSTCode")
                        Dim mySSTAnalyte = getLabResult(r("SSTCode"), LabTest)
                        If mySSTAnalyte IsNot Nothing Then
                            ' getLabResult never returns Nothing; an AnalyteID of 0 means no
                            ' mapped analyte exists in this test, and nothing is written for that
                            ' code.
                            If mySSTAnalyte.AnalyteID <> Nothing Then
                                If r("SSTCode").ToString.ToLower = "soiltexture" Then
                                    Dim StextureID As String = ""
                                    Dim DC As New SoilMate_LinqDataContext(g_connectionString)

                                    ' Converts the test's text result to a soil texture through
                                    ' the import alias table; only the first match is used.
                                    Dim match = From a In LabTest.LabTestAnalytes
                                               Join i In DC.AnalyteSoilTextureImports
                                               On a.ResultText Equals i.ImportAlias
                                               Join txt In DC.Ref_SoilTextures
                                               On i.SoilTextureID Equals txt.SoilTextureID
                                               Where a.AnalyteID = mySSTAnalyte.AnalyteID
                                               Select txt.SoilTextureID, txt.Description

                                    Dim m = match.FirstOrDefault

                                    Dim sand As Integer = 0
                                    Dim clay As Integer = 0
                                    Dim silt As Integer = 0
                                    Dim texture As String = ""
                                    If m IsNot Nothing Then

                                        ' Each recognised texture gets a fixed ValueID and fixed
                                        ' sand/silt/clay percentages that add up to 100. For
                                        ' example, texture 8 gives ValueID 2, with 65 sand, 25
                                        ' silt and 10 clay. An unlisted texture leaves StextureID
                                        ' empty, so no element is written.
                                        Select Case m.SoilTextureID
                                            Case 4  'loam
                                                StextureID = "1"
                                                clay = 15
                                                silt = 45
                                                sand = 40
                                                texture = "Loam"
                                            Case 8   'sandyloam
                                                StextureID = "2"
                                                clay = 10
                                                silt = 25
                                                sand = 65
                                                texture = "Sandy Loam"
                                            Case 9   'siltloam
                                                StextureID = "3"
                                                clay = 15
                                                silt = 65
                                                sand = 20
                                                texture = "Silt Loam"
                                            Case 5   'clayloam
                                                StextureID = "4"
                                                clay = 35
                                                silt = 35
                                                sand = 30
                                                texture = "Clay Loam"
                                            Case 3   'loamysand
                                                StextureID = "5"
                                                clay = 5
                                                silt = 10
                                                sand = 85
                                                texture = "Loamy Sand"
                                            Case 2   'sand
                                                StextureID = "6"
                                                clay = 3
                                                silt = 2
                                                sand = 95
                                                texture = "Sand"
                                            Case 7    'clay
                                                StextureID = "7"
                                                clay = 70
                                                silt = 20
                                                sand = 10
                                                texture = "Clay"
                                            Case 18  'siltclayloam
                                                StextureID = "8"
                                                clay = 35
                                                silt = 55
                                                sand = 10
                                                texture = "Silty Clay Loam"
                                            Case 10  'sandyclayloam
                                                StextureID = "9"
                                                clay = 25
                                                silt = 15
                                                sand = 60
                                                texture = "Sandy Clay Loam"
                                            Case 20  'siltyclay
                                                StextureID = "10"
                                                clay = 45
                                                silt = 45
                                                sand = 10
                                                texture = "Silty Clay"
                                            Case 11   'sandyclay
                                                StextureID = "21"
                                                clay = 45
                                                silt = 10
                                                sand = 45
                                                texture = "Sandy Clay"
                                        End Select
                                    End If


                                    DC = Nothing
                                    If StextureID <> "" Then
                                        myReturnString &= "<s:" & r("SSTCode").ToString & ">"
                                        myReturnString &= "<s:Texture>"
                                        myReturnString &= "<s:ValueID>" & StextureID & "</s:ValueID><s:ValueText>" & texture & "</s:ValueText>"
                                        myReturnString &= "</s:Texture><s:pct_Sand>" & sand.ToString & "</s:pct_Sand><s:pct_Clay>" & clay.ToString & "</s:pct_Clay><s:pct_Silt>" & silt.ToString & "</s:pct_Silt>"
                                        myReturnString &= "</s:" & r("SSTCode").ToString & ">"
                                    End If

                                Else
                                    myReturnString &= "<s:" & r("SSTCode").ToString & ">"
                                    If mySSTAnalyte.SamplingUnitID IsNot Nothing Then
                                        ' "pct" results are written as Percent; "val", numeric
                                        ' unit IDs and any other text are written as Value.
                                        ' Results are escaped so that characters such as & or <
                                        ' keep the document well formed.
                                        Select Case mySSTAnalyte.SamplingUnitID.ToLower
                                            Case "val"
                                                myReturnString &= "<s:Value>" & System.Security.SecurityElement.Escape(mySSTAnalyte.Result) & "</s:Value>"
                                            Case "pct"
                                                myReturnString &= "<s:Percent>" & System.Security.SecurityElement.Escape(mySSTAnalyte.Result) & "</s:Percent>"
                                            Case Else
                                                myReturnString &= "<s:Value>" & System.Security.SecurityElement.Escape(mySSTAnalyte.Result) & "</s:Value>"
                                        End Select

                                        ' An empty nullable prints as "", so the ExtractionMethod
                                        ' block is written only when the mapping row supplied a
                                        ' MethodID.
                                        If mySSTAnalyte.MethodID.ToString <> "" Then
                                            myReturnString &= "<s:ExtractionMethod><s:MethodID>" & mySSTAnalyte.MethodID.ToString & "</s:MethodID>"
                                            myReturnString &= "<s:MethodName>" & getMethodName(mySSTAnalyte.MethodID.ToString) & "</s:MethodName></s:ExtractionMethod>"
                                        End If

                                        ' The SamplingUnit block is written only for numeric unit
                                        ' IDs. 6 is labelled kg/Ha, while 323 and any other number
                                        ' are labelled mg/kg.
                                        If mySSTAnalyte.SamplingUnitID.ToString <> "" And IsNumeric(mySSTAnalyte.SamplingUnitID.ToString) Then
                                            myReturnString &= "<s:SamplingUnit>"
                                            myReturnString &= "<s:ValueID>" & mySSTAnalyte.SamplingUnitID.ToString & "</s:ValueID>"
                                            Select Case mySSTAnalyte.SamplingUnitID.ToString.ToLower
                                                Case "323"
                                                    myReturnString &= "<s:ValueText>mg/kg</s:ValueText>"
                                                Case "6"
                                                    myReturnString &= "<s:ValueText>kg/Ha</s:ValueText>"
                                                Case Else
                                                    myReturnString &= "<s:ValueText>mg/kg</s:ValueText>"
                                            End Select

                                            myReturnString &= "</s:SamplingUnit>"
                                        End If
                                    Else
                                        ' Without a unit ID the result is written as a plain
                                        ' Value, and no method or unit block follows.
                                        myReturnString &= "<s:Value>" & System.Security.SecurityElement.Escape(mySSTAnalyte.Result) & "</s:Value>"
                                    End If


                                    myReturnString &= "</s:" & r("SSTCode").ToString & ">"
                                End If


                            Else
                                ''analyte code not mapped
                            End If
                        End If

                    End If
                Catch ex As Exception
                    MsgBox("Error processing " & r("SSTCode") & " : " & ex.Message, MsgBoxStyle.Critical)
                End Try

            Next

            Dim DC1 As New SoilMate_LinqDataContext(g_connectionString)
            Dim myRecEval As RecommendationEvaluation = Nothing
            Dim myRecStr As String = ""
            ' Only the first entry for this test is used (Exit For). Recommendations are written
            ' only when its evaluation exists in the database.
            For Each sampleid As SSTSampleID In m_SSTSampleID
                If sampleid.LabTestID = LabTest.LabTestID Then
                    myRecEval = (From r In DC1.RecommendationEvaluations
                                    Where r.RecommendationEvaluationID = sampleid.RecommendationEvaluationID
                                    Select r).FirstOrDefault
                    If myRecEval IsNot Nothing Then
                        Dim myIntVal As Double? = Nothing

                        ' Each nutrient is added only when an adjusted apply amount exists. CInt
                        ' rounds half to even, so 12.5 becomes 12 and 13.5 becomes 14.
                        myIntVal = getNutrientRec(sampleid.RecommendationEvaluationID, NutrientRecs.NITROGEN)
                        If myIntVal.HasValue Then
                            myRecStr &= "<s:N_Rec>" & CInt(myIntVal.Value).ToString & "</s:N_Rec>"

                        End If

                        myIntVal = getNutrientRec(sampleid.RecommendationEvaluationID, NutrientRecs.PHOSPHORUS)
                        If myIntVal.HasValue Then
                            myRecStr &= "<s:P_Rec>" & CInt(myIntVal.Value).ToString & "</s:P_Rec>"

                        End If

                        myIntVal = getNutrientRec(sampleid.RecommendationEvaluationID, NutrientRecs.POTASSIUM)
                        If myIntVal.HasValue Then
                            myRecStr &= "<s:K_Rec>" & CInt(myIntVal.Value).ToString & "</s:K_Rec>"

                        End If

                        myIntVal = getNutrientRec(sampleid.RecommendationEvaluationID, NutrientRecs.CALCIUM)
                        If myIntVal.HasValue Then
                            myRecStr &= "<s:Ca_Rec>" & CInt(myIntVal.Value).ToString & "</s:Ca_Rec>"

                        End If

                        myIntVal = getNutrientRec(sampleid.RecommendationEvaluationID, NutrientRecs.MAGNESIUM)
                        If myIntVal.HasValue Then
                            myRecStr &= "<s:Mg_Rec>" & CInt(myIntVal.Value).ToString & "</s:Mg_Rec>"
                        End If

                        myIntVal = getNutrientRec(sampleid.RecommendationEvaluationID, NutrientRecs.SULFUR)
                        If myIntVal.HasValue Then
                            myRecStr &= "<s:S_Rec>" & CInt(myIntVal.Value).ToString & "</s:S_Rec>"
                        End If

                        myIntVal = getNutrientRec(sampleid.RecommendationEvaluationID, NutrientRecs.IRON)
                        If myIntVal.HasValue Then
                            myRecStr &= "<s:Fe_Rec>" & CInt(myIntVal.Value).ToString & "</s:Fe_Rec>"
                        End If

                        myIntVal = getNutrientRec(sampleid.RecommendationEvaluationID, NutrientRecs.MANGANESE)
                        If myIntVal.HasValue Then
                            myRecStr &= "<s:Mn_Rec>" & CInt(myIntVal.Value).ToString & "</s:Mn_Rec>"
                        End If

                        myIntVal = getNutrientRec(sampleid.RecommendationEvaluationID, NutrientRecs.ZINC)
                        If myIntVal.HasValue Then
                            myRecStr &= "<s:Zn_Rec>" & CInt(myIntVal.Value).ToString & "</s:Zn_Rec>"
                        End If

                        myIntVal = getNutrientRec(sampleid.RecommendationEvaluationID, NutrientRecs.COPPER)
                        If myIntVal.HasValue Then
                            myRecStr &= "<s:Cu_Rec>" & CInt(myIntVal.Value).ToString & "</s:Cu_Rec>"
                        End If

                        myIntVal = getNutrientRec(sampleid.RecommendationEvaluationID, NutrientRecs.BORON)
                        If myIntVal.HasValue Then
                            myRecStr &= "<s:B_Rec>" & CInt(myIntVal.Value).ToString & "</s:B_Rec>"
                        End If

                        myIntVal = getNutrientRec(sampleid.RecommendationEvaluationID, NutrientRecs.MOLYBDENUM)
                        If myIntVal.HasValue Then
                            myRecStr &= "<s:Mo_Rec>" & CInt(myIntVal.Value).ToString & "</s:Mo_Rec>"
                        End If

                    End If
                    Exit For
                End If
            Next
            DC1 = Nothing
            If myRecStr <> "" Then
                ' All amounts share one fixed kg/ha unit (ValueID 6) and an elemental nutrient
                ' profile, and the block is omitted when no amount was found.
                myReturnString &= "<s:Recommendation><s:RecUnit><s:ValueID>6</s:ValueID><s:ValueText>kg/ha</s:ValueText></s:RecUnit><s:NutrientAnalysis><s:NutrientProfile>Elemental</s:NutrientProfile></s:NutrientAnalysis>" & myRecStr & "</s:Recommendation>"
            End If


            ' Closes the Sample that ExportTests opened before calling this method.
            myReturnString &= "</s:Sample>"

            Return myReturnString

        Catch ex As Exception
            MsgBox("Failed to process labtest " & LabTest.Barcode & " : " & ex.Message)
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Returns the AdjustedApplyAmount of the first matching evaluation analyte, or Nothing when
    ''' there is no row or no amount. Callers treat Nothing as "omit this nutrient".
    ''' </summary>
    Private Function getNutrientRec(ByVal myRecEvalID As Integer, ByVal myAnalyteID As Integer) As Double?
        Dim DC As New SoilMate_LinqDataContext(g_connectionString)

        Dim myAnalyte = (From r In DC.RecommendationEvaluationAnalytes
                            Where r.RecommendationEvaluationID = myRecEvalID And r.AnalyteID = myAnalyteID
                            Select r).FirstOrDefault
        Dim rstdbl As Double? = Nothing
        If myAnalyte IsNot Nothing Then
            If myAnalyte.AdjustedApplyAmount.HasValue Then
                rstdbl = myAnalyte.AdjustedApplyAmount
            End If
        End If
        DC = Nothing

        Return rstdbl
    End Function

    ''' <summary>
    ''' CInt throws on non-numeric text. A number outside 1 to 9 gives an empty name.
    ''' </summary>
    Private Function getMethodName(ByVal methodStr As String) As String
        Dim methodName As String = ""
        Select Case CInt(methodStr)
            Case ExtractionMethods.Bradford
                methodName = "Bradford"
            Case ExtractionMethods.Bray_1
                methodName = "Bray 1"
            Case ExtractionMethods.Bray_2
                methodName = "Bray 2"
            Case ExtractionMethods.Mehlich_II
                methodName = "Mehlich II"
            Case ExtractionMethods.Mehlich_III
                methodName = "Mehlich III"
            Case ExtractionMethods.Morgan
                methodName = "Morgan"
            Case ExtractionMethods.Olsen
                methodName = "Olsen"
            Case ExtractionMethods.Colwell
                methodName = "Colwell"
            Case ExtractionMethods.Mehlich_I
                methodName = "Mehlich I"
        End Select
        Return methodName
    End Function

    ''' <summary>
    ''' Parses strXML and validates it against SSTSoilSample_1_3.xsd from the application folder
    ''' under the SoilSampling namespace. Malformed XML throws from LoadXml instead of returning
    ''' False. The result depends on validationErrors, which collects messages for the life of the
    ''' instance and is not cleared anywhere in this class.
    ''' </summary>
    Public Function ValidateXML(ByVal strXML As String) As Boolean
        Dim XMLSchemaLocation As String = ApplicationPath() & "SSTSoilSample_1_3.xsd"
        Dim myDoc As New System.Xml.XmlDocument()
        Using mySource As XmlReader = XmlReader.Create(XMLSchemaLocation)
            myDoc.LoadXml(strXML)
            myDoc.Schemas.Add("http://www.sstsoftware.com/SoilSampling.xsd", mySource)
        End Using
        myDoc.Validate(AddressOf ValidationEventHandler)
        If Me.validationErrors = "" Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Validate calls this for each schema error or warning, and each message is appended on its
    ''' own line.
    ''' </summary>
    Private Sub ValidationEventHandler(ByVal sender As Object, ByVal e As System.Xml.Schema.ValidationEventArgs)

        validationErrors &= e.Message & vbCrLf

    End Sub

    ''' <summary>
    ''' Starts an Event document with the XML declaration and the s namespace prefix that every
    ''' later element uses. Farm, paddock, adviser and lab names are escaped because they go inside
    ''' single-quoted attributes, where an apostrophe would otherwise end the value.
    ''' </summary>
    Private Function makeEventHeaderString(ByVal LabTest As Linq.LabTest, ByVal myID As Integer) As String
        Dim myReturnStr As String = ""
        Dim FarmGUID As Guid = Nothing

        Dim EventGUID As Guid = Nothing
        Dim EventPaddockGUID As Guid = Nothing

        myReturnStr &= "<?xml version='1.0' encoding='utf-8'?>"
        myReturnStr &= "<s:Event xmlns:s='http://www.sstsoftware.com/SoilSampling.xsd' ID='{00000000-0000-0000-0000-000000000000}' FarmID='{00000000-0000-0000-0000-000000000000}'" & _
                " FieldID='{00000000-0000-0000-0000-000000000000}' FarmName='" & System.Security.SecurityElement.Escape(LabTest.PaddockSection.ManagementZone.Paddock.Farm.FarmName) & "' FieldName='" & System.Security.SecurityElement.Escape(LabTest.PaddockSection.ManagementZone.Paddock.PaddockName) & "'" & _
                " ClientName='" & System.Security.SecurityElement.Escape(g_currentUserAdviserName) & "' LabName='" & System.Security.SecurityElement.Escape(LabTest.TestType.Ref_Lab.Code) & "' SchemaVersion='1.3.0'>"

        Return myReturnStr
    End Function

    Private Sub finalizeEvent(ByVal myStr As String)
        myStr &= "</s:event>"

    End Sub

    ''' <summary>
    ''' Tries the mapping rows for the code in file order and takes the first row whose AnalyteID is
    ''' present among this test's analytes. The method, unit and result come from that row and that
    ''' analyte. A numeric ResultValue is preferred over ResultText and is stored as text. With no
    ''' match, the returned object keeps its defaults.
    ''' </summary>
    Private Function getLabResult(ByVal SSTAnalyteCode As String, ByVal LabTest As Linq.LabTest) As SSTAnalyte
        Dim mySSTAnalyte As New SSTAnalyte
        Dim f() As DataRow = Nothing

        f = Me.m_analyteMap.Tables(0).Select("SSTCode = '" & SSTAnalyteCode & "'")
        For Each r As DataRow In f

            If r("AnalyteID").ToString <> "" Then

                Dim analyte = (From l In LabTest.LabTestAnalytes
                                   Where l.AnalyteID = r("AnalyteID")
                                   Select l).FirstOrDefault

                If analyte IsNot Nothing Then

                    With mySSTAnalyte
                        .AnalyteID = r("AnalyteID")
                        ' Empty MethodID or SamplingUnitID cells leave the matching field unset,
                        ' which makeEventString reads as "no method" or "no unit".
                        If r("MethodID") <> "" Then
                            .MethodID = CInt(r("MethodID"))
                        End If
                        If r("SamplingUnitID") <> "" Then
                            .SamplingUnitID = r("SamplingUnitID")
                        End If
                        If analyte.ResultValue.HasValue Then
                            .Result = analyte.ResultValue.Value
                        Else
                            .Result = analyte.ResultText
                        End If
                    End With
                    Exit For
                End If

            End If
        Next

        Return mySSTAnalyte
    End Function

    ''' <summary>
    ''' Reads the mapping file from the application folder into a new DataSet. Any failure is
    ''' reported, and the export stops before any XML is built.
    ''' </summary>
    Private Function loadAnalyteMapping() As Boolean
        Try
            Dim myMapping As String = ApplicationPath() & "SSTAnalyteMapping.xml"
            Using cinFile As New IO.FileStream(myMapping, IO.FileMode.Open)
                Me.m_analyteMap = New DataSet
                Me.m_analyteMap.ReadXml(cinFile)
            End Using

            Return True
        Catch ex As Exception
            MsgBox("Error loading analyte mapping: " & ex.Message)
            Return False
        End Try
    End Function
End Class
