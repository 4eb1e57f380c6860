''' <summary>
''' Downloads a reference-data package through WebUpdate.WebUpdateUtil and imports it into the local
''' database. It unpacks one schema XML and one data XML per table in a fixed list and imports each
''' table, updating a progress bar and status text as it goes. A click on cmdLiveUpdate runs
''' goUpdate, which calls doLiveUpdate under a wait cursor and closes the form afterwards; the flag
''' set by the second constructor is handed to the utility before anything is downloaded. After the
''' tables, the last-update time on the database version record is stamped, and failures go to a
''' dated log file. doLiveUpdateFull follows the same steps, but it opens the archive already at the
''' export path, skips the per-table presence check and always reports through a message box.
''' </summary>
Public Class frmLiveUpdate
    ''' <summary>
    ''' Read only in doLiveUpdate, where it is copied to WebUpdateUtil.FullUpdate; it stays False
    ''' unless the second constructor is used.
    ''' </summary>
    Private _bFullUpdate As Boolean = False
    Public Sub New()
        MyBase.New()

        InitializeComponent()

        Me.Icon = My.Resources.SoilMate

    End Sub
    ''' <summary>
    ''' Same setup as the parameterless constructor, plus it records whether doLiveUpdate should ask
    ''' the utility for a full update.
    ''' </summary>
    Public Sub New(ByVal FullUpdate As Boolean)
        MyBase.New()

        InitializeComponent()

        Me.Icon = My.Resources.SoilMate

        Me._bFullUpdate = FullUpdate

    End Sub
    ''' <summary>
    ''' When either LabMate licence flag is set, this retitles the window and swaps one product name
    ''' for another inside Label1's existing text. Both flag methods are evaluated because Or does
    ''' not short-circuit.
    ''' </summary>
    Private Sub changeAppTitles()
        'if running LabMate then change app titles 
        If g_currentUserLicenceDetail.ShowLabMate() = True Or _
            g_currentUserLicenceDetail.ShowLabMatePlus() = True Then
            Me.Text = "Live Reference Data Update"
            Me.Label1.Text = Replace(Me.Label1.Text, "SoilMate", "Fieldline Software")
        End If
    End Sub

#Region "General Form Functions"
    ''' <summary>
    ''' Runs the update under a wait cursor and always restores the cursor and closes the form, so
    ''' the form is meant for a single update run.
    ''' </summary>
    Private Sub goUpdate()
        Cursor.Current = Cursors.WaitCursor()

        Try
            Call doLiveUpdate()
        Finally
            Cursor.Current = Cursors.Default()
            ' Because this is in Finally, the form closes even when doLiveUpdate throws; the
            ' exception still propagates to the click handler.
            Me.Close()
        End Try

    End Sub
#End Region
    Private Sub cmdLiveUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLiveUpdate.Click
        Call goUpdate()

    End Sub
    ''' <summary>
    ''' Fills the caller's list with table names in the order they will be extracted and imported.
    ''' Each name becomes the archive entries "V3_&lt;name&gt;_Schema.xml" and
    ''' "V3_&lt;name&gt;_Data.xml", so a name must match the entry naming in the downloaded package
    ''' exactly. A name added twice would be imported twice.
    ''' </summary>
    Private Sub populateRefTableList(ByVal _refTableCollection As List(Of String))

        _refTableCollection.Add("Ref_ApplicationComment")
        _refTableCollection.Add("Ref_TimingComment")
        _refTableCollection.Add("Ref_AnalyteType")
        _refTableCollection.Add("Ref_Nutrient")
        _refTableCollection.Add("Ref_Analyte")
        _refTableCollection.Add("Ref_AnalyteRating")
        _refTableCollection.Add("Ref_AnalyteStatus")
        _refTableCollection.Add("Ref_CropType")
        _refTableCollection.Add("Ref_Component")
        _refTableCollection.Add("Ref_Crop")
        _refTableCollection.Add("Ref_EvalModel")
        _refTableCollection.Add("Ref_EvalModelIOMode")
        _refTableCollection.Add("Ref_EvalModelParameter")
        _refTableCollection.Add("Ref_EvalModelAnalyte")
        _refTableCollection.Add("Ref_GrowthStage")
        _refTableCollection.Add("Ref_Lab")
        _refTableCollection.Add("Ref_RecommendationStatus")
        _refTableCollection.Add("Ref_Region")
        _refTableCollection.Add("Ref_SampleType")
        _refTableCollection.Add("Ref_Season")
        _refTableCollection.Add("Ref_SoilType")
        _refTableCollection.Add("Ref_TestTypeType")
        _refTableCollection.Add("Ref_GraphType")
        _refTableCollection.Add("Ref_GraphRange")
        _refTableCollection.Add("Ref_RALTEVIABacreCrop")
        _refTableCollection.Add("Ref_RALTEVIABacreHortiType")
        _refTableCollection.Add("Ref_RALTEVIABacrePlantPart")
        _refTableCollection.Add("Ref_RALTEVIAHortiCrop")
        _refTableCollection.Add("Ref_RALTEVIAHortiPlantPart")
        _refTableCollection.Add("Ref_RALTEVIAPlantGrowthComparative")
        _refTableCollection.Add("Ref_RALTEVIAPlantGrowthStage")
        _refTableCollection.Add("Ref_RALTEVIAPlantSoilType")
        _refTableCollection.Add("Ref_RALTEVIASampleType")
        _refTableCollection.Add("Ref_RALTEVIASoilGrazing")
        _refTableCollection.Add("Ref_RALTEVIASoilLupinHI")
        _refTableCollection.Add("Ref_RALTEVIASoilTexture")
        _refTableCollection.Add("Ref_RALTEVIATestType")
        _refTableCollection.Add("Ref_RALTEVIAZone")
        _refTableCollection.Add("Ref_AnalyteGroup")
        _refTableCollection.Add("AnalyteGroupAnalyte")
        _refTableCollection.Add("Ref_ManureType")
        _refTableCollection.Add("Ref_ManureApplication")
        _refTableCollection.Add("Ref_PastPaddockCrop")
        _refTableCollection.Add("Ref_TemperatureMineralisation")

        _refTableCollection.Add("Location")
        _refTableCollection.Add("LocationClimate")
        _refTableCollection.Add("LocationSoil")
        _refTableCollection.Add("LocationPastPaddockCrop")

        _refTableCollection.Add("CropLocation")
        _refTableCollection.Add("CropLocationNEfficency")

        _refTableCollection.Add("Ref_SoilColour")
        _refTableCollection.Add("Ref_SoilTexture")

        _refTableCollection.Add("AnalyteSoilColourImport")
        _refTableCollection.Add("AnalyteSoilTextureImport")

        _refTableCollection.Add("Ref_CottonCompactionFactor")
        _refTableCollection.Add("Ref_CottonCropType")

        _refTableCollection.Add("Ref_LabCalc")
        _refTableCollection.Add("Ref_LabCalcAnalyte")

        _refTableCollection.Add("RALTEVIA_GrainGrade")
        _refTableCollection.Add("RALTEVIA_GrainGradeIncrement")

        _refTableCollection.Add("NAS_Analyte")
        _refTableCollection.Add("NAS_TestType")

        _refTableCollection.Add("Enterprise")
        _refTableCollection.Add("EnterpriseRegion")
        _refTableCollection.Add("EnterpriseAnalyte")

        _refTableCollection.Add("FPD_DisplayType")
        _refTableCollection.Add("FPD_Status")
        _refTableCollection.Add("FPD_ApplicationType")
        _refTableCollection.Add("FPD_Blend")
        _refTableCollection.Add("FPD_BlendApplicationType")
        _refTableCollection.Add("FPD_Ingredient")
        _refTableCollection.Add("FPD_BlendIngredient")
        _refTableCollection.Add("FPD_BlendRegion")
        _refTableCollection.Add("FPD_CompatibilityState")
        _refTableCollection.Add("FPD_Component")
        _refTableCollection.Add("FPD_ComponentAccuracy")
        _refTableCollection.Add("FPD_ComponentRounding")
        _refTableCollection.Add("FPD_Source")
        _refTableCollection.Add("FPD_ComponentSource")
        _refTableCollection.Add("FPD_IngredientApplicationType")
        _refTableCollection.Add("FPD_IngredientCompatibility")
        _refTableCollection.Add("FPD_IngredientComponent")
        _refTableCollection.Add("FPD_WorkSite")
        _refTableCollection.Add("FPD_WorkSiteIngredient")

        _refTableCollection.Add("AnalyteLabImport")

        _refTableCollection.Add("Evaluation")
        _refTableCollection.Add("EvaluationAnalyteEvalModel")
        _refTableCollection.Add("EvaluationAnalyteNonTested")
        _refTableCollection.Add("EvaluationAnalyteRange")
        _refTableCollection.Add("EvaluationEnterprise")
        _refTableCollection.Add("EvaluationEvalModel")
        _refTableCollection.Add("EvaluationRegion")
        _refTableCollection.Add("TestType")
        _refTableCollection.Add("TestTypeEnterprise")
        _refTableCollection.Add("Link_NutrientBalance")
        _refTableCollection.Add("Link_NutrientBalanceStraw")

        _refTableCollection.Add("Ref_Sugar_AdjustedNRate")
        _refTableCollection.Add("Ref_Sugar_CropClass")
        _refTableCollection.Add("Ref_Sugar_DryMass_Rate")
        _refTableCollection.Add("Ref_Sugar_LegumeCrop")
        _refTableCollection.Add("Ref_Sugar_LegumeCrop_Credit")
        _refTableCollection.Add("Ref_Sugar_MillByProduct")
        _refTableCollection.Add("Ref_Sugar_MillByProduct_Credit")
        _refTableCollection.Add("Ref_Sugar_NMineralisationIndex")
        _refTableCollection.Add("Ref_Sugar_Phosphorus_AppRate")
        _refTableCollection.Add("Ref_Sugar_PlantType")
        _refTableCollection.Add("Ref_Sugar_Potassium_AppRate")
        _refTableCollection.Add("Ref_Sugar_Sulphur_AppRate")
        _refTableCollection.Add("Ref_SugarDistrict")

        _refTableCollection.Add("Ref_Climate")

        _refTableCollection.Add("Ref_Cotton_GreenManure_Factor")
        _refTableCollection.Add("Ref_Cotton_Month_Factor")
        _refTableCollection.Add("Ref_Cotton_PreviousCrop_Factor")
        _refTableCollection.Add("Ref_Cotton_ProductionType")
        _refTableCollection.Add("Ref_Cotton_SoilStructure_Factor")
        _refTableCollection.Add("Ref_Cotton_SoilType_Factor")
        _refTableCollection.Add("Ref_Generic_Lookup")

        _refTableCollection.Add("FPD_Supplier")

        _refTableCollection.Add("Ref_WA_BAcre_PKS")
        _refTableCollection.Add("Ref_WA_Crop_Price")
        _refTableCollection.Add("Ref_WA_PastureComposition")
        _refTableCollection.Add("Ref_WA_PastureConstant")
        _refTableCollection.Add("Ref_WA_PBIStatus")
        _refTableCollection.Add("Ref_WA_RainfallZone")
        _refTableCollection.Add("Ref_WA_TextureKFactor")
    End Sub

    ''' <summary>
    ''' Same sequence as doLiveUpdate, but without setting FullUpdate, without saving or renaming
    ''' the archive, and with every listed table extracted unconditionally. Its result is reported
    ''' through message boxes instead of the log.
    ''' </summary>
    Private Sub doLiveUpdateFull()
        ' The archive at this path is what the loop below reads; the byte array from getTableData
        ' only decides whether the loop runs.
        Dim _zipFilePath As String = g_appPath + "SoilMateExport.zip"
        Dim _webUpdateUtil As New WebUpdate.WebUpdateUtil()
        Dim _tableName As String
        Dim _b As Byte()
        Dim _message As String
        Dim _refTableCollection As New List(Of String)()
        Dim dbVer As Data.DBVersion = Nothing
        Dim _refTableFileNameSchema As String
        Dim _refTableFileNameData As String
        Dim _d As DataSet
        Dim _refZipFile As C1.C1Zip.C1ZipFile
        Dim _filesInZip As Integer

        updateStatus(1, "Retrieving Reference data")
        populateRefTableList(_refTableCollection)
        Application.DoEvents()

        'process deleted rows sent to central db
        Call _webUpdateUtil.ProcessDeletedData()

        ' A Nothing result skips all table work, but the version stamp and the final message below
        ' still run.
        _b = _webUpdateUtil.getTableData()
        If _b IsNot Nothing Then

            _refTableFileNameSchema = ""
            _refTableFileNameData = ""

            _d = New DataSet()
            _refZipFile = New C1.C1Zip.C1ZipFile(_zipFilePath)

            _filesInZip = 0
            For Each _tableName In _refTableCollection

                ' The counter is incremented before the percentage is taken, so the first table
                ' already shows progress and the last shows exactly 100. For example, with 200
                ' names the 3rd gives CInt(1.5), which is 2 under banker's rounding.
                _filesInZip = _filesInZip + 1


                _refTableFileNameSchema = "V3_" + _tableName + "_Schema.xml"
                _refTableFileNameData = "V3_" + _tableName + "_Data.xml"

                'on screen messages
                updateStatus(CInt((_filesInZip / _refTableCollection.Count) * 100), "Updating " + _tableName + "...")
                Application.DoEvents()

                'delete these file if they already exist
                System.IO.File.Delete(g_appPath + _refTableFileNameSchema)
                System.IO.File.Delete(g_appPath + _refTableFileNameData)

                ' A new DataSet for each table keeps the previous table's schema and rows from
                ' mixing into this import.
                _d = New DataSet()

                _refZipFile.Entries.Extract(_refTableFileNameSchema, g_appPath + _refTableFileNameSchema)
                _refZipFile.Entries.Extract(_refTableFileNameData, g_appPath + _refTableFileNameData)

                ' The schema is loaded first so that ReadXml fills the declared tables and column
                ' types instead of inferring them from the data file.
                _d.ReadXmlSchema(g_appPath + _refTableFileNameSchema)
                _d.ReadXml(g_appPath + _refTableFileNameData)

                Try
                    ' An exception from one table's import is caught and dropped, so the remaining
                    ' tables are still processed.
                    _webUpdateUtil.importTableData(_d, True, False, Nothing)
                Catch ex As Exception
                End Try

                'delete these file if they already exist
                System.IO.File.Delete(g_appPath + _refTableFileNameSchema)
                ' The extracted copies are removed after each import, so only one table's files
                ' are on disk at a time.
                System.IO.File.Delete(g_appPath + _refTableFileNameData)
            Next

            'delete zip file to save on disk space
            Try
                ' A failure to delete the archive is ignored, so it cannot stop the version stamp
                ' and the report that follow.
                System.IO.File.Delete(_zipFilePath)
            Catch ex As Exception
            End Try

        End If

        'update download version infor for nerds
        dbVer = New Data.DBVersion()
        ' The version record is loaded in Edit mode so that updateDetail below saves the new
        ' LastUpdateReferenceData value over it.
        dbVer.loadDetail(Data.EditModes.Edit, 1)
        dbVer.LastUpdateReferenceData = Now

        If dbVer.updateDetail(Nothing) = False Then
            MsgBox("Error updating the last reference data date." + vbNewLine + _
                    "Error: " + dbVer.LastError())
        End If

        updateStatus(100, "Live Update Complete.")
        _message = ""

        ' Any non-empty LastError from the utility switches the final message to the error text.
        If _webUpdateUtil.LastError() <> "" Then
            _message = "Live update completed with errors" + vbNewLine + _
                _webUpdateUtil.LastError()

        Else
            _message = "Live update completed successfully."


        End If
        MsgBox(_message)

    End Sub

    ''' <summary>
    ''' Fetches a URL's body as a byte array and returns Nothing on any exception, including HTTP
    ''' error statuses, which GetResponse raises as WebException.
    ''' </summary>
    Private Function GetURLDataBin(ByVal URL As String, Optional ByRef UserName As String = "", Optional ByRef Password As String = "") As Byte()
        Dim Stream As IO.Stream = Nothing
        Dim ubuff() As Byte
        Dim Response As Net.HttpWebResponse = Nothing
        Dim Request As Net.HttpWebRequest
        Dim BytesRead As Integer
        Try

            Request = CType(Net.HttpWebRequest.Create(URL), Net.HttpWebRequest)
            ' Credentials are attached only when a user name is given, so anonymous requests send
            ' none.
            If Len(UserName) > 0 Then
                Request.Credentials = New Net.NetworkCredential(UserName, Password)
            End If
            Response = CType(Request.GetResponse(), Net.HttpWebResponse)
            Stream = Response.GetResponseStream()
            Dim buff(4096) As Byte
            Dim MS As New IO.MemoryStream

            Do
                ' Reads chunks until Read returns 0, which marks the end of the response stream;
                ' only the bytes actually read are copied into the MemoryStream.
                BytesRead = Stream.Read(buff, 0, 4096)
                If BytesRead > 0 Then
                    MS.Write(buff, 0, BytesRead)
                End If
            Loop Until BytesRead <= 0

            ubuff = MS.ToArray

            Return ubuff
        Catch ex As Exception
            Return Nothing
        Finally
            ' Closing in Finally releases the connection on both the success path and the Nothing
            ' path.
            If Stream IsNot Nothing Then Stream.Close()
            If Response IsNot Nothing Then Response.Close()
        End Try
    End Function

    Private Sub doLiveUpdate()
        Dim _zipFilePath As String
        Dim _webUpdateUtil As New WebUpdate.WebUpdateUtil()
        Dim _tableName As String
        Dim _b As Byte()
        Dim _message As String
        Dim _refTableCollection As New List(Of String)()
        Dim dbVer As Data.DBVersion = Nothing
        Dim _refTableFileNameSchema As String
        Dim _refTableFileNameData As String
        Dim _d As DataSet
        Dim _refZipFile As C1.C1Zip.C1ZipFile
        Dim _filesInZip As Integer

        ' Must be set before ProcessDeletedData and getTableData run, so that both calls see the
        ' requested update mode.
        _webUpdateUtil.FullUpdate = _bFullUpdate

        updateStatus(1, "Retrieving Reference data")
        populateRefTableList(_refTableCollection)
        Application.DoEvents()

        'process deleted rows sent to central db
        Call _webUpdateUtil.ProcessDeletedData()


        ' When nothing is returned, the archive and table steps are skipped, but the version stamp
        ' and logging below still run.
        _b = _webUpdateUtil.getTableData()
        If _b IsNot Nothing Then

            'save file

            _zipFilePath = g_appPath + "SoilMateExport.zip"
            If System.IO.File.Exists(_zipFilePath) Then
                ' An existing archive is kept by renaming it with a
                ' day-month-two-digit-year-hour-minute-second suffix, so the new download never
                ' overwrites it.
                System.IO.File.Move(_zipFilePath, g_appPath + "SoilMateExport_" + Format(Now, "ddMMyyHHmmss") + ".zip")
            End If

            Dim fs As System.IO.FileStream
            ' The whole download is written and the stream is closed before the archive is opened,
            ' so the zip reader sees the complete file.
            fs = System.IO.File.Create(_zipFilePath)

            fs.Write(_b, 0, _b.Length())
            fs.Close()

            _refTableFileNameSchema = ""
            _refTableFileNameData = ""

            _d = New DataSet()
            _refZipFile = New C1.C1Zip.C1ZipFile(_zipFilePath)

            _filesInZip = 0
            For Each _tableName In _refTableCollection

                _filesInZip = _filesInZip + 1


                _refTableFileNameSchema = "V3_" + _tableName + "_Schema.xml"
                _refTableFileNameData = "V3_" + _tableName + "_Data.xml"

                'on screen messages
                updateStatus(CInt((_filesInZip / _refTableCollection.Count) * 100), "Updating " + _tableName + "...")
                Application.DoEvents()

                'delete these file if they already exist
                System.IO.File.Delete(g_appPath + _refTableFileNameSchema)
                System.IO.File.Delete(g_appPath + _refTableFileNameData)

                _d = New DataSet()

                ' Only tables whose schema entry is in the archive are processed; any other listed
                ' table is skipped without an error.
                If _refZipFile.Entries.Contains(_refTableFileNameSchema) = True Then

                    _refZipFile.Entries.Extract(_refTableFileNameSchema, g_appPath + _refTableFileNameSchema)
                    _refZipFile.Entries.Extract(_refTableFileNameData, g_appPath + _refTableFileNameData)

                    _d.ReadXmlSchema(g_appPath + _refTableFileNameSchema)
                    _d.ReadXml(g_appPath + _refTableFileNameData)

                    Try
                        ' Import exceptions are swallowed per table so that one bad table does not
                        ' abort the rest.
                        _webUpdateUtil.importTableData(_d, True, False, Nothing)
                    Catch ex As Exception
                    End Try


                    'delete these file if they already exist
                    System.IO.File.Delete(g_appPath + _refTableFileNameSchema)
                    System.IO.File.Delete(g_appPath + _refTableFileNameData)

                End If
            Next

            'delete zip file to save on disk space
            System.IO.File.Delete(_zipFilePath)

            'update download version infor for nerds
        End If


        ' The last-update time is stamped whether or not any data was downloaded or imported.
        dbVer = New Data.DBVersion()
        dbVer.loadDetail(Data.EditModes.Edit, 1)
        dbVer.LastUpdateReferenceData = Now

        Dim logPath As String = ""
        Try
            ' The log goes to the user's Documents folder, with one file name per day; if that
            ' folder cannot be resolved, the application folder is used instead.
            logPath = My.Computer.FileSystem.SpecialDirectories.MyDocuments + "\RefDataLog_" + Format(Now(), "yyyyMMdd") + ".log"
        Catch ex As Exception
            logPath = g_appPath + "RefDataLog_" + Format(Now(), "yyyyMMdd") + ".log"
        End Try

        If dbVer.updateDetail(Nothing) = False Then
            ' A failed save of the version record is only logged, with no prompt to the user.
            Data.DataUtil.writeToLog(logPath, Format(Now, "yyyy-MM-dd HH:mm:ss") & " - " & dbVer.LastError() & vbNewLine)
        End If

        updateStatus(100, "Live Update Complete.")
        _message = ""

        ' Utility errors are logged without a message box; the user sees a box only when LastError
        ' is empty.
        If _webUpdateUtil.LastError() <> "" Then
            Data.DataUtil.writeToLog(logPath, Format(Now, "yyyy-MM-dd HH:mm:ss") & " - " + _webUpdateUtil.LastError() & vbNewLine)
        Else
            _message = "Live update completed successfully."
            MsgBox(_message)

        End If
    End Sub
    ''' <summary>
    ''' Shows progress synchronously, because the update runs on the UI thread between the DoEvents
    ''' calls.
    ''' </summary>
    Private Sub updateStatus(ByVal value As Integer, ByVal status As String)
        ' The value must lie within the progress bar's Minimum and Maximum, or WinForms throws
        ' ArgumentOutOfRangeException; callers pass 1 to 100.
        Me.pbrStatus.Value = value
        Me.sbrStatus.Text = status
        ' Update forces an immediate repaint, so the new text shows even while the import loop
        ' keeps the thread busy.
        Me.Update()
    End Sub


    ''' <summary>
    ''' The form does no work on load; updating starts only from the cmdLiveUpdate click.
    ''' </summary>
    Private Sub frmLiveUpdate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

End Class
