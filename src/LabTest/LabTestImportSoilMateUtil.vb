' Lets a user pick a SoilMate .sml lab result file, deserialises it through LabTestImport, and
' opens frmReloadLabTestSoilMate on the result. It also turns one lab test's file analytes into
' LabTestAnalyte records checked against the Ref_Analyte table, and writes a collection of
' ImportRow items into LabTestGroup, LabTest, prelogged and analyte records inside a caller's SQL
' transaction. ReloadLabTest sets mImportFilename before it calls loadImportFile. loadImportFile
' then sets mImportFileTypes and mLabResultSoilMate, which ReloadLabTest reads to decide whether
' to show the form. doImport checks every row before it writes any of them.
Imports SoilMate.Data

Namespace LabTest
Public Class LabTestImportSoilMateUtil

    ''' <summary>
    ''' Import status of an analyte row. doImport writes only New and Match entries, so Deleted
    ''' entries are skipped. Not the same enum as SoilMate.Data.AnalyteTypes, which LoadAnalytes
    ''' uses to filter Ref_Analyte types.
    ''' </summary>
    Public Enum AnalyteTypes
        [New] = 0
        Match = 1
        Deleted = 2
    End Enum

    ''' <summary>
    ''' Reset to Invalid on each dialog pass and at the start of loadImportFile. Only a successful
    ''' SoilMate deserialisation sets it to SoilMateXML, and that is the only value that opens the
    ''' reload form.
    ''' </summary>
    Private mImportFileTypes As LabTestImport.ImportFileTypes = LabTestImport.ImportFileTypes.Invalid
    Private mImportFilename As String
    Private mLabResult As LabResult = Nothing
    ''' <summary>
    ''' Holds the last file that loaded successfully. It is Nothing after a failed load because
    ''' loadImportFile clears it first.
    ''' </summary>
    Private mLabResultSoilMate As LabResultSoilMate = Nothing
    ''' <summary>
    ''' Shared by LoadAnalytes and doImport. doImport reads its lastError after a failed call, so
    ''' the message reflects the most recent DataUtil call.
    ''' </summary>
    Private mDataUtil As New DataUtil

    ''' <summary>
    ''' One analyte result from the import file. LoadAnalytes fills only AnalyteID, ResultText and
    ''' ResultValue, and leaves AnalyteType at its New default. ResultValue may be a Double, the
    ''' original string, a rounded string or the 9999999.0 marker.
    ''' </summary>
    Public Class LabTestAnalyte
        Public AnalyteID As Long
        Public ResultText As String
        Public ResultValue As Object
        Public OldText As String
        Public OldValue As Object
        Public AnaltyeMatch As Boolean = False
        Public AnalyteType As AnalyteTypes = AnalyteTypes.New

        ''' <summary>
        ''' Looks up the display text for AnalyteID in Ref_Analyte, using a new DataUtil on every
        ''' call.
        ''' </summary>
        Public Function AnalyteText() As String
            Dim refUtil As New DataUtil

            AnalyteText = refUtil.getRefText("Ref_Analyte", Me.AnalyteID)

        End Function
    End Class

    ''' <summary>
    ''' One lab test to import. doImport reads LabTest and LabTestAnalyteCollection, which holds
    ''' LabTestAnalyte items. It also reads Prelogged and LabTestPreloggedID to find a prelogged
    ''' entry, and LabTestID, which must identify the existing test when reloading.
    ''' </summary>
    Public Class ImportRow
        Public LabTest As LabResultSoilMateLabTest
        Public LabTestAnalyteCollection As ArrayList
        Public Ignore As Boolean = False
        Public Prelogged As Boolean = False
        Public LabTestPreloggedID As Long = 0
        Public LabTestID As Long = 0
        Public RecommendationIDCollection As ArrayList
    End Class

    ''' <summary>
    ''' Repeats the file dialog until the user cancels or a file loads as SoilMateXML and the reload
    ''' form closes. A wrong extension or a failed load shows a message and opens the dialog again.
    ''' </summary>
    Public Sub ReloadLabTest(ByVal owner As System.Windows.Forms.IWin32Window)

        ' ****************************************************************
        ' Import a Result file
        ' ****************************************************************

        Dim openDialog As New OpenFileDialog

        ' set the open dialog properties
        With openDialog
            .Multiselect = False
            .AddExtension = True
            .CheckFileExists = True
            .CheckPathExists = True
            .DefaultExt = ".sml"
            .Filter = "SoilMate LDF (*.sml)|*.sml"
            .FilterIndex = 1
            ' Starts in the folder stored under LabImportPath, or in My Documents if none is
            ' stored. The folder of each chosen file is saved back so the next import opens there.
            .InitialDirectory = GetSetting(ApplicationTitle, "System", "LabImportPath", System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments))
            .RestoreDirectory = True
            .ShowReadOnly = False
            .ShowHelp = False
            .Title = "Lab Result Import File Selection"
        End With

        ' open import file dialog
        Do
            ' Cleared each pass so a file that loaded earlier in the loop cannot open the form for
            ' a file that failed later.
            mImportFileTypes = LabTestImport.ImportFileTypes.Invalid
            mLabResult = Nothing
            If openDialog.ShowDialog(owner) = Windows.Forms.DialogResult.OK Then

                ' call do events to remove it from the OpenFileDialog
                Application.DoEvents()

                ' set the cursor to the wait cursor
                Cursor.Current = Cursors.WaitCursor()

                ' set the import filename
                With openDialog
                    mImportFilename = .FileName
                    ' save off the users import file setting
                    SaveSetting(ApplicationTitle(), "System", "LabImportPath", System.IO.Path.GetDirectoryName(mImportFilename))
                End With

                ' determine the import file type and import
                Dim extension As String = IO.Path.GetExtension(mImportFilename)
                ' Lowercased, so ".SML" is accepted as well. The user can type any name past the
                ' dialog filter, which is why other extensions still need handling.
                Select Case extension.ToLower()
                    Case ".sml"

                        ' load import file
                        loadImportFile()
                        Exit Select

                    Case Else
                        MsgBox("Invalid file type to import (" & extension & ")")
                        ' A blank extension marks the pass as rejected, so the format check below
                        ' is skipped and the loop reopens the dialog.
                        extension = ""
                End Select

                Cursor.Current = Cursors.Default

                ' check the type of the loaded import file
                If extension <> "" Then

                    ' Still Invalid here when loadImportFile failed. loadImportFile has already
                    ' shown its error, so the user then sees this second message before the dialog
                    ' reopens.
                    Select Case mImportFileTypes

                        Case LabTestImport.ImportFileTypes.SoilMateXML

                            ' The form receives the deserialised result and is shown without an
                            ' owner. Leaving the loop after it closes ends the method, whatever
                            ' the form did.
                            Dim frm As New frmReloadLabTestSoilMate(mLabResultSoilMate)
                            frm.ShowDialog()
                            frm.Dispose()

                            ' get out exit the repeat loop
                            Exit Do

                        Case Else
                            MsgBox("Invalid Import File format", MsgBoxStyle.Information)
                    End Select

                End If

                ' close open file dialog
            Else
                Exit Do
            End If
        Loop

        openDialog.Dispose()

    End Sub

    ''' <summary>
    ''' Clears all earlier results first, so a failure leaves mLabResultSoilMate as Nothing and the
    ''' type as Invalid. A file is accepted only when the loader returns an object whose Orgin
    ''' equals "SoilMate". Any loader errors collected in errorList are joined one per line into the
    ''' message box.
    ''' </summary>
    Private Sub loadImportFile()

        Dim errorList As New ArrayList

        ' reset global lab result
        mLabResult = Nothing
        mLabResultSoilMate = Nothing

        mImportFileTypes = LabTestImport.ImportFileTypes.Invalid

        Dim labTestImporter As New LabTestImport

        ' load XML import file
        Dim labResultSM As LabResultSoilMate = CType(labTestImporter.loadImportFileXML(GetType(LabResultSoilMate), mImportFilename, errorList), LabResultSoilMate)

        If Not labResultSM Is Nothing AndAlso labResultSM.Orgin = "SoilMate" Then

            mLabResultSoilMate = labResultSM

            ' serialisation imported successfully
            mImportFileTypes = LabTestImport.ImportFileTypes.SoilMateXML

        Else
            ' When the file deserialises but Orgin is not "SoilMate", the list may be empty, and
            ' the message then shows only its header.
            Dim errors As String = String.Join(vbNewLine, CType(errorList.ToArray(GetType(String)), String()))

            ' XML file error
            MessageBox.Show("Error/s loading nominated Lab Result File """ & mImportFilename & """, the following errors we encountered" & vbNewLine & errors, ApplicationTitle(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        End If
    End Sub


    ''' <summary>
    ''' Loads the whole Ref_Analyte table once and looks up each file analyte by AnalyteID. It
    ''' returns Nothing and sets ErrorMessage for an unknown ID, a duplicate kept ID, or a test with
    ''' no kept analytes. Otherwise it returns the LabTestAnalyte list in file order.
    ''' </summary>
    Public Function LoadAnalytes(ByVal LabTest As LabResultSoilMateLabTest, ByRef ErrorMessage As String) As ArrayList

        ' ****************************************************************
        ' Load the Analytes and match to the ref_analytes
        ' ****************************************************************

        Dim laList As New ArrayList
        ' Used only as a set of IDs already kept; the stored values are never read.
        Dim laHash As New Hashtable

        ErrorMessage = Nothing

        Dim dtAnalytes As DataTable = mDataUtil.getData("Ref_Analyte", "")
        ' Setting a primary key is what lets Rows.Find search by AnalyteID below.
        dtAnalytes.PrimaryKey = New System.Data.DataColumn() {dtAnalytes.Columns("AnalyteID")}
        For Each lab_analyte As LabResultSoilMateLabTestAnalyte In LabTest.Analyte

            ' load in soilmate anaylte
            Dim rowAnalyte As DataRow = dtAnalytes.Rows.Find(lab_analyte.AnalyteID)

            If rowAnalyte Is Nothing Then
                ErrorMessage = "Analyte ID " & lab_analyte.AnalyteID & " not found ('" & "" & lab_analyte.AnalyteID & "')"
                Return Nothing
            End If

            ' create a structure with the minimum values required for SoilMate analyte
            Dim ta As New LabTestAnalyte
            ' Only Nutrient and Descriptive analytes are kept; any other type is skipped silently
            ' and is not checked for duplicates or counted.
            Select Case CType(rowAnalyte.Item("AnalyteTypeID"), SoilMate.Data.AnalyteTypes)
                Case SoilMate.Data.AnalyteTypes.Nutrient, SoilMate.Data.AnalyteTypes.Descriptive

                    ' load analyte
                    ta.AnalyteID = rowAnalyte.Item("AnalyteID")

                    ' if this is a descriptive break out the the text and value is numeric (such as soil type)
                    If CType(rowAnalyte.Item("AnalyteTypeID"), SoilMate.Data.AnalyteTypes) = SoilMate.Data.AnalyteTypes.Descriptive Then

                        ' the resulttext is the original value and the resultvalue is the import value when it is numeric
                        ta.ResultText = lab_analyte.Value
                        ' In the descriptive case ResultText always keeps the original text.
                        ' ResultValue is set only when the text is numeric and otherwise stays
                        ' Nothing, so doImport's colour and texture lookup then falls back to
                        ' ResultText.
                        If IsNumeric(lab_analyte.Value) Then
                            ' load the value 
                            ta.ResultValue = lab_analyte.Value
                        End If

                    Else

                        ' Trimmed and matched ignoring case, so " insufficient sample" also gets
                        ' the 9999999.0 value.
                        If String.Compare(lab_analyte.Value.Trim(), "Insufficient Sample", True) = 0 Then

                            ta.ResultText = lab_analyte.Value
                            ta.ResultValue = 9999999.0

                        Else

                            Dim digits As Double

                            ' see if result has a trailing * on the script (exceeds value)
                            If lab_analyte.Value.EndsWith("*") Then

                                ' strip off the * character and just like a numeric value
                                ta.ResultText = lab_analyte.Value
                                ' Example: "12.5*" keeps ResultText "12.5*" and gets ResultValue
                                ' 12.5, while "abc*" gets 9999999.0. With a Nothing provider,
                                ' parsing follows the current culture.
                                If Double.TryParse(lab_analyte.Value.Remove(lab_analyte.Value.Length - 1, 1), Globalization.NumberStyles.Number, Nothing, digits) Then
                                    ta.ResultValue = digits
                                Else
                                    ta.ResultValue = 9999999.0
                                End If


                            Else

                                ' see if the value is numeric
                                If Double.TryParse(lab_analyte.Value, Globalization.NumberStyles.Number, Nothing, digits) Then

                                    ' it is a numeric so just load the value
                                    ta.ResultValue = digits

                                Else

                                    ' it is a string so the resulttext is the original value and the resultvalue is the import value (the leading char is dropped)
                                    ta.ResultText = lab_analyte.Value
                                    ' A plain number leaves ResultText as Nothing. For other text
                                    ' the first character is dropped and the rest is parsed.
                                    ' Example: ">10" gives 10, and "<0.5" parses as 0.5. An empty
                                    ' value fails the length check and gets 9999999.0.
                                    If lab_analyte.Value.Length > 0 AndAlso Double.TryParse(lab_analyte.Value.Remove(0, 1), Globalization.NumberStyles.Number, Nothing, digits) Then

                                        ' when looking for the value remove anything that is not a number or a number divider
                                        ta.ResultValue = digits

                                        If ta.ResultText.Contains("<") Then

                                            Dim value As String = ta.ResultText
                                            value = value.Replace("<", "")
                                            ' Halves below-detection values. For "<0.5", Round(0.5
                                            ' / 2, 2) = 0.25, and it is stored as the string
                                            ' "0.25" rather than a Double.
                                            ta.ResultValue = Math.Round(Double.Parse(value) / 2, 2).ToString()

                                        End If

                                    Else
                                        ta.ResultValue = 9999999.0
                                    End If

                                End If

                            End If
                        End If

                    End If

                    ' check to see if the analyte is duplicated
                    If laHash.ContainsKey(ta.AnalyteID) Then

                        ' Checked only for kept Nutrient and Descriptive analytes. Returning here
                        ' discards the analytes collected so far.
                        ErrorMessage = "Analyte ID ('" & lab_analyte.AnalyteID & "') '" & rowAnalyte("Description") & " is duplicated "
                        Return Nothing

                    Else
                        laHash.Add(ta.AnalyteID, Nothing)
                    End If

                    laList.Add(ta)

            End Select
        Next

        ' did we find any analytes?
        If laList.Count = 0 Then
            ' Also reached when every analyte in the test had a type other than Nutrient or
            ' Descriptive.
            ErrorMessage = "No Analytes in Lab Test"
            Return Nothing
        Else
            Return laList
        End If

    End Function


    ''' <summary>
    ''' Runs in two passes. The first checks every row against the LabTest table and returns False
    ''' before any write if one row fails. The second writes each row in turn through trn, so if a
    ''' later row fails, the earlier rows' writes are left in the transaction for the caller to roll
    ''' back or commit. On Reload, an existing test is archived and rewritten; otherwise a new
    ''' LabTestGroup and LabTest are created.
    ''' </summary>
    Public Function doImport(ByVal Reload As Boolean, ByVal trn As SqlClient.SqlTransaction, ByVal ImportRowCollection As ArrayList, ByRef ErrorMessage As String) As Boolean

        ' ****************************************************************
        ' Import the Lab Tests
        ' ****************************************************************

        ErrorMessage = Nothing

        ' check to see if we should reload them
        For Each ih As ImportRow In ImportRowCollection

            ' build the where statement
            Dim where As String
            If Reload Then
                ' A reload matches on barcode only, even though the error message below also names
                ' the ReportRef.
                where = "Barcode = " & DataUtil.formatSQLString(ih.LabTest.SampleBarCode)
            Else
                ' A new import is blocked if either the report number or the barcode already
                ' exists. For example, a new barcode with a report number that is already on file
                ' is still rejected.
                where = "ReportRef = " & DataUtil.formatSQLString(ih.LabTest.LabReportNo) & " OR Barcode = " & DataUtil.formatSQLString(ih.LabTest.SampleBarCode)
            End If

            ' lookout for the label and barcode being identical
            Dim dt As DataTable = mDataUtil.getData("LabTest", where)
            ' getData returns Nothing on failure, and the reason is read from lastError. These
            ' checks do not pass trn.
            If dt Is Nothing Then
                ErrorMessage = "LabTest select error: " & mDataUtil.lastError
                Return False
            End If

            If Reload Then
                ' Both zero matches and more than one match are rejected. The ID of the matched
                ' row is not used; the archive and reload below use ih.LabTestID.
                If dt.Rows.Count <> 1 Then
                    ErrorMessage = "LabTest result does not exist for ReportRef '" & ih.LabTest.LabReportNo & "' or Barcode '" & ih.LabTest.SampleBarCode & "'"
                    Return False
                End If
            Else
                If dt.Rows.Count > 0 Then
                    ErrorMessage = "LabTest result already exists ReportRef '" & ih.LabTest.LabReportNo & "' or Barcode '" & ih.LabTest.SampleBarCode & "'"
                    Return False
                End If
            End If

        Next

        ' get prelogged object
        For Each ih As ImportRow In ImportRowCollection

            ' get the LabTest
            Dim oLabTestPrelogged As LabTestPrelogged = Nothing
            ' Loaded in Edit mode so that, on a new import, it can be pointed at the new LabTest.
            ' It also supplies PaddockSectionID and GPS values.
            If ih.Prelogged Then
                oLabTestPrelogged = New LabTestPrelogged(LabTestPrelogged.ListModes.Prelogged)
                If Not oLabTestPrelogged.loadDetail(EditModes.Edit, ih.LabTestPreloggedID) Then
                    ErrorMessage = "Error loading LabTestPrelogged - " & oLabTestPrelogged.LastError
                    Return False
                End If
            End If

            ' do we need to create new LabTest or over write existing one?
            Dim oLabTest As SoilMate.Data.LabTest
            If Reload Then

                ' therefore archive existing LabTest
                Dim sp_params(1) As SqlClient.SqlParameter
                sp_params(0) = New SqlClient.SqlParameter("@LabTestID", ih.LabTestID)
                ' The current record is archived inside trn before the same ID is reloaded, and
                ' its fields are overwritten below.
                If Not mDataUtil.executeSP("sp_LabTest_ToHistory", sp_params, trn) Then
                    ErrorMessage = "LabTest archive error: " & mDataUtil.lastError
                    Return False
                End If

                ' and create a new empty one
                oLabTest = New SoilMate.Data.LabTest(SoilMate.Data.LabTest.ResultSources.SoilMate)
                If Not oLabTest.loadDetail(EditModes.Edit, ih.LabTestID) Then
                    ErrorMessage = "LabTest load error: " & oLabTest.LastError
                    Return False
                End If

            Else

                ' now create a labTestGroup and LabTest object
                Dim oLabTestGroup As New LabTestGroup
                With oLabTestGroup
                    ' The group's ReportRef takes the sample barcode, while the LabTest's
                    ' ReportRef takes the lab report number. SampleMonth is the sampling date's
                    ' month, from 1 to 12.
                    .loadDetail(EditModes.Add, 0)
                    .ReportRef = ih.LabTest.SampleBarCode
                    .SampleMonth = ih.LabTest.SamplingDate.Month

                    If Not .updateDetail(trn) Then
                        ErrorMessage = "LabTestGroup update error: " & .LastError
                        Return False
                    End If
                End With

                ' lets add in a new LabTest object
                oLabTest = New SoilMate.Data.LabTest(SoilMate.Data.LabTest.ResultSources.SoilMate, SoilMate.Data.LabTest.KeyCols.LabTestGroupID, oLabTestGroup.ID)
                ' Constructed keyed on the new group's ID, which is then also assigned to
                ' LabTestGroupID.
                oLabTest.loadDetail(EditModes.Add, 0)
                oLabTest.LabTestGroupID = oLabTestGroup.ID

                ' do we have a paddock 
                If ih.Prelogged Then
                    ' The paddock comes only from the prelogged entry; a test that is not
                    ' prelogged has no paddock section.
                    oLabTest.PaddockSectionID = oLabTestPrelogged.PaddockSectionID
                Else
                    oLabTest.PaddockSectionID = Nothing
                End If
            End If

            ' Overwrites the same fields in both modes. Crop, growth stage, sequence and result
            ' source are set to fixed values whatever the file holds, and SampleBagRef also takes
            ' the lab report number.
            With oLabTest
                .Barcode = ih.LabTest.SampleBarCode
                .Sequence = 0
                .TestTypeID = ih.LabTest.TestTypeID
                .ReportRef = ih.LabTest.LabReportNo
                .SampleBagRef = ih.LabTest.LabReportNo
                .SampleDate = ih.LabTest.SamplingDate
                .AnalysisDate = ih.LabTest.AnalysisDate
                .ReceivedDate = ih.LabTest.ReceivedDate
                .CropID = 1
                .CropOther = ""
                .CropVariety = ""
                .GrowthStageID = 1
                .GrowthStageOther = ""
                .ResultSourceID = 2

                ' GPS is copied only from a prelogged entry; otherwise the loaded or default
                ' coordinates stay as they are.
                If Not oLabTestPrelogged Is Nothing Then
                    .LatitudeGPS = oLabTestPrelogged.LatitudeGPS
                    .LongitudeGPS = oLabTestPrelogged.LongitudeGPS
                End If

                If Not .updateDetail(trn) Then
                    ErrorMessage = "LabTest update error: " & .LastError
                    Return False
                End If
            End With

            ' link the prelogged entry to the new LabTest object
            If Not Reload Then

                ' Linking is done only for new imports, after updateDetail has given oLabTest its
                ' ID.
                If ih.Prelogged Then
                    oLabTestPrelogged.LabTestID = oLabTest.ID
                    If Not oLabTestPrelogged.updateDetail(trn) Then
                        ErrorMessage = "Error updating LabTestPrelogged - " & oLabTestPrelogged.LastError
                        Return False
                    End If
                End If

            End If

            ' create labanalyte object
            Dim oLabAnalyte As New SoilMate.Data.LabTestAnalyte(SoilMate.Data.LabTestAnalyte.KeyCols.LabTestID, oLabTest.ID)

            ' A single analyte object is reused; loadDetail in Add mode before each write starts a
            ' fresh record keyed on this LabTest.
            For Each lab_analyte As LabTestAnalyte In ih.LabTestAnalyteCollection

                Select Case lab_analyte.AnalyteType

                    ' add analyte
                    Case AnalyteTypes.Match, AnalyteTypes.[New]
                        oLabAnalyte.loadDetail(EditModes.Add, 0)
                        oLabAnalyte.analyteID = lab_analyte.AnalyteID
                        ' The IDs commented as soil colour or texture are mapped through the lab's
                        ' import aliases, using ResultValue or ResultText when ResultValue is
                        ' Nothing. If no alias matches, resultValue becomes Nothing while
                        ' resultText keeps the original text.
                        If oLabAnalyte.analyteID = 1 Or oLabAnalyte.analyteID = 169 Or oLabAnalyte.analyteID = 289 Then
                            ' soil colour
                            oLabAnalyte.resultValue = getSoilColourOrTextureValue(IIf(lab_analyte.ResultValue = Nothing, lab_analyte.ResultText, lab_analyte.ResultValue), ih.LabTest.TestTypeID, "colour")
                            oLabAnalyte.resultText = lab_analyte.ResultText
                        ElseIf oLabAnalyte.analyteID = 2 Or oLabAnalyte.analyteID = 168 Or oLabAnalyte.analyteID = 290 Then
                            ' soil texture
                            oLabAnalyte.resultValue = getSoilColourOrTextureValue(IIf(lab_analyte.ResultValue = Nothing, lab_analyte.ResultText, lab_analyte.ResultValue), ih.LabTest.TestTypeID, "texture")
                            oLabAnalyte.resultText = lab_analyte.ResultText
                        ElseIf oLabAnalyte.analyteID = 80 Then
                            ' soil slaking
                            oLabAnalyte.resultValue = getSoilColourOrTextureValue(lab_analyte.ResultValue, ih.LabTest.TestTypeID, "slaking")
                            oLabAnalyte.resultText = lab_analyte.ResultValue
                        Else
                            oLabAnalyte.resultText = lab_analyte.ResultText
                            oLabAnalyte.resultValue = lab_analyte.ResultValue
                        End If

                        ' The first analyte that fails to save stops the whole import, with the
                        ' earlier writes still in trn.
                        If Not oLabAnalyte.updateDetail(trn) Then
                            ErrorMessage = "Error updating import Analyte ID '" & lab_analyte.AnalyteID & "'" & vbNewLine & "Error: " & oLabAnalyte.LastError
                            Return False
                        End If

                End Select
            Next


        Next

        Return True

    End Function

    ''' <summary>
    ''' Finds the lab of the given test type, then matches pText against that lab's colour or
    ''' texture import aliases, ignoring case. For example, the text "RED" matches an alias "Red".
    ''' It returns the SoilColourID or SoilTextureID, or Nothing when no alias matches or pType is
    ''' any other value. It queries through its own LINQ data context on g_connectionString, not
    ''' through the caller's transaction.
    ''' </summary>
    Private Function getSoilColourOrTextureValue(ByVal pText As String, ByVal pTestTypeID As Integer, ByVal pType As String) As Integer?
        Dim _siteSurveyText As String = pText
        Dim _testTypeID As Integer = pTestTypeID

        Dim returnvalue As Integer? = Nothing

        ' look up the lab of the test type
        Dim db As New SoilMate.Linq.SoilMate_LinqDataContext(modMain.g_connectionString)
        ' FirstOrDefault yields Nothing when the test type ID has no TestType row.
        Dim tt As SoilMate.Linq.TestType = (From x As SoilMate.Linq.TestType In db.TestTypes Where x.TestTypeID = _testTypeID Select x).FirstOrDefault

        Select Case pType
            Case "colour"

                ' try and find the soil colour import alias
                Dim soilColourImport As SoilMate.Linq.AnalyteSoilColourImport = (From x As SoilMate.Linq.AnalyteSoilColourImport In db.AnalyteSoilColourImports Where x.ImportAlias.ToLower() = _siteSurveyText.ToLower() And x.LabID = tt.LabID Select x).FirstOrDefault()
                If Not soilColourImport Is Nothing Then
                    returnvalue = soilColourImport.SoilColourID
                End If

            Case "texture"

                ' try and find the soil texture import alias
                Dim soilTextureImport As SoilMate.Linq.AnalyteSoilTextureImport = (From x As SoilMate.Linq.AnalyteSoilTextureImport In db.AnalyteSoilTextureImports Where x.ImportAlias.ToLower() = _siteSurveyText.ToLower() And x.LabID = tt.LabID Select x).FirstOrDefault()
                If Not soilTextureImport Is Nothing Then
                    returnvalue = soilTextureImport.SoilTextureID
                End If

            Case Else

        End Select

        db = Nothing
        Return returnvalue

    End Function

End Class
End Namespace
