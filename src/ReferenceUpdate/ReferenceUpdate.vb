' Reference update archives are read through C1Zip and change archives are written through
' System.IO.Compression, both holding DataSet XML per table. UpdateTable walks the fixed reference
' list in order, skips tables whose schema entry is absent, reads schema then data into a DataSet,
' and passes each row to saveRow, which picks the key through keyColumns and then updates or
' inserts. Failures are collected per row or per table instead of stopping the run, while the
' Table, Data and Row events report progress as percentages. GenerateDataForCentralDB reads each
' aggregation table through readTable and writes entries only for tables that have rows. It writes
' the manifest naming those tables last.
Imports System.Data
Imports System.Data.SqlClient
Imports System.IO
Imports System.IO.Compression
Imports C1.C1Zip

Namespace Global.ReferenceUpdate

    ''' <summary>
    ''' Moves table data in and out of the database as zip archives holding, per table, the
    ''' entries V3_&lt;table&gt;_Schema.xml and V3_&lt;table&gt;_Data.xml (DataSet XML) and a
    ''' ReferenceUpdate.Manifest entry listing the tables. UpdateTable loads a reference update
    ''' archive; GenerateDataForCentralDB makes the archive of the adviser's changed rows that
    ''' is pushed to CornerPost.
    ''' </summary>
    Public Class ReferenceUpdate

        ''' <summary>
        ''' GenerateDataForCentralDB writes this entry after every table entry, with one table name
        ''' per line.
        ''' </summary>
        Public Const ManifestName As String = "ReferenceUpdate.Manifest"

        ''' <summary>
        ''' TableStart and TableEnd give the share of the table list reached, so with 10 tables the
        ''' fourth starts at 30 and ends at 40.
        ''' </summary>
        Public Event TableStart(ByVal TableName As String, ByVal Percentage As Single)
        Public Event TableEnd(ByVal TableName As String, ByVal Percentage As Single)
        Public Event DataStart(ByVal TableName As String)
        Public Event DataEnd(ByVal TableName As String)
        ''' <summary>
        ''' RowStart and RowEnd give the share of the current table's rows, so with 4 rows the
        ''' second starts at 25 and ends at 50.
        ''' </summary>
        Public Event RowStart(ByVal Percentage As Single)
        Public Event RowEnd(ByVal Percentage As Single)

        ''' <summary>Reference tables in the order they are loaded (parents before children).</summary>
        Public Function getReferenceTablesList() As List(Of String)
            ' The list is split on commas into a new List on each call, so a caller may change the
            ' returned list freely. A table left off this list is never loaded, even if the
            ' archive holds it.
            Return New List(Of String)(Split("Ref_ApplicationComment,Ref_TimingComment,Ref_AnalyteType,Ref_Nutrient,Ref_Analyte,Ref_AnalyteRating,Ref_AnalyteStatus,Ref_CropType,Ref_Component,Ref_Crop,Ref_EvalModel,Ref_EvalModelIOMode,Ref_EvalModelParameter,Ref_EvalModelAnalyte,Ref_GrowthStage,Ref_Lab,Ref_RecommendationStatus,Ref_Region,Ref_SampleType,Ref_Season,Ref_SoilType,Ref_TestTypeType,Ref_GraphType,Ref_GraphRange," & _
                "Ref_RALTEVIABacreCrop,Ref_RALTEVIABacreHortiType,Ref_RALTEVIABacrePlantPart,Ref_RALTEVIAHortiCrop,Ref_RALTEVIAHortiPlantPart,Ref_RALTEVIAPlantGrowthComparative,Ref_RALTEVIAPlantGrowthStage,Ref_RALTEVIAPlantSoilType,Ref_RALTEVIASampleType,Ref_RALTEVIASoilGrazing,Ref_RALTEVIASoilLupinHI,Ref_RALTEVIASoilTexture,Ref_RALTEVIATestType,Ref_RALTEVIAZone," & _
                "Ref_AnalyteGroup,AnalyteGroupAnalyte,Ref_ManureType,Ref_ManureApplication,Ref_PastPaddockCrop,Ref_TemperatureMineralisation,Location,LocationClimate,LocationSoil,LocationPastPaddockCrop,CropLocation,CropLocationNEfficency,Ref_SoilColour,Ref_SoilTexture,AnalyteSoilColourImport,AnalyteSoilTextureImport,Ref_CottonCompactionFactor,Ref_CottonCropType,Ref_LabCalc,Ref_LabCalcAnalyte," & _
                "RALTEVIA_GrainGrade,RALTEVIA_GrainGradeIncrement,NAS_Analyte,NAS_TestType,Enterprise,EnterpriseRegion,EnterpriseAnalyte,FPD_DisplayType,FPD_Status,FPD_ApplicationType,FPD_Blend,FPD_BlendApplicationType,FPD_Ingredient,FPD_BlendIngredient,FPD_BlendRegion,FPD_CompatibilityState,FPD_Component,FPD_ComponentAccuracy,FPD_ComponentRounding,FPD_Source,FPD_ComponentSource,FPD_IngredientApplicationType,FPD_IngredientCompatibility,FPD_IngredientComponent,FPD_WorkSite,FPD_WorkSiteIngredient," & _
                "AnalyteLabImport,Evaluation,EvaluationAnalyteEvalModel,EvaluationAnalyteNonTested,EvaluationAnalyteRange,EvaluationEnterprise,EvaluationEvalModel,EvaluationRegion,TestType,TestTypeEnterprise,Link_NutrientBalance,Link_NutrientBalanceStraw," & _
                "Ref_Sugar_AdjustedNRate,Ref_Sugar_CropClass,Ref_Sugar_DryMass_Rate,Ref_Sugar_LegumeCrop,Ref_Sugar_LegumeCrop_Credit,Ref_Sugar_MillByProduct,Ref_Sugar_MillByProduct_Credit,Ref_Sugar_NMineralisationIndex,Ref_Sugar_Phosphorus_AppRate,Ref_Sugar_PlantType,Ref_Sugar_Potassium_AppRate,Ref_Sugar_Sulphur_AppRate,Ref_SugarDistrict,Ref_Climate," & _
                "Ref_Cotton_GreenManure_Factor,Ref_Cotton_Month_Factor,Ref_Cotton_PreviousCrop_Factor,Ref_Cotton_ProductionType,Ref_Cotton_SoilStructure_Factor,Ref_Cotton_SoilType_Factor,Ref_Generic_Lookup,FPD_Supplier,Ref_WA_BAcre_PKS,Ref_WA_Crop_Price,Ref_WA_PastureComposition,Ref_WA_PastureConstant,Ref_WA_PBIStatus,Ref_WA_RainfallZone,Ref_WA_TextureKFactor", ","))
        End Function

        ''' <summary>The adviser's own tables that are synchronised with CornerPost, parents first.</summary>
        Public Function getTableCollectionForAggregation() As List(Of String)
            ' GenerateDataForCentralDB writes the tables in this order, and the manifest lists
            ' them the same way.
            Return New List(Of String)(Split("Contact,Adviser,Organisation,OrganisationReference,Farm,Paddock,SeasonYear,GrowingSeasonComment,PaddockPlan,ManagementZone,PaddockSection," & _
                "LabTestGroup,LabTestGroupRALTEVIA,LabTest,LabTestAnalyte,LabTestRALTEVIA,LabTestRALTEVIAPlant,LabTestRALTEVIASoil,LabTestPrelogged,LabTestPreloggedPaddock,LabTestGP,Cot_DayDegree," & _
                "ApplicationComment,TimingComment,AdviserComment,AdviserApplicationComment,AdviserTimingComment,OtherBlend,OtherBlendNutrient,EvaluationModelParameter,AdviserEvaluation,AdviserEvaluationModelParameter,AdviserFPD_Blend,AdviserLocation," & _
                "RecommendationGroup,Recommendation,AdviserRecommendation,RecommendationRALTEVIA,RecommendationEvaluation,RecommendationEvaluationAnalyte,RecommendationEvaluationCSBPBNSSoil,RecommendationEvaluationRALTEVIALime,RecommendationEvaluationRyegrassNSLink," & _
                "RecommendationBlend,RecommendationBlendRate,RecommendationBlendActual,RecommendationBlendActualRate,RecommendationBlendGeneric,RecommendationSoilMate,RecommendationSoilMatePaddock,RecommendationWBAcreGrain,RecommendationWBAcrePasture", ","))
        End Function

        ''' <summary>
        ''' Loads every reference table the archive holds into the database, row by row: a row
        ''' whose key exists is updated, any other is inserted. Returns the ReferenceUpdateError
        ''' of each row or table that failed; an empty list means success.
        ''' </summary>
        Public Function UpdateTable(ByVal zipFile As C1ZipFile, ByVal connectionString As String) As ArrayList
            ' Holds only ReferenceUpdateError items.
            Dim errors As New ArrayList
            Dim tables As List(Of String) = getReferenceTablesList()

            ' One open connection serves every table and row. There is no transaction, so rows
            ' saved before a later failure stay saved.
            Using cnn As New SqlConnection(connectionString)
                cnn.Open()
                For tableIndex As Integer = 0 To tables.Count - 1
                    Dim tableName As String = tables(tableIndex)
                    Dim schemaName As String = "V3_" & tableName & "_Schema.xml"
                    Dim dataName As String = "V3_" & tableName & "_Data.xml"
                    ' A table the archive lacks raises neither TableStart nor TableEnd, so the
                    ' progress skips over it.
                    If Not zipFile.Entries.Contains(schemaName) Then Continue For

                    RaiseEvent TableStart(tableName, CSng(tableIndex / tables.Count * 100))
                    Try
                        RaiseEvent DataStart(tableName)
                        Dim ds As New DataSet
                        ' The schema is read first so that ReadXml fills typed columns and any
                        ' primary key the schema defines, which keyColumns then prefers.
                        Using schemaStream As Stream = zipFile.Entries(schemaName).OpenReader()
                            ds.ReadXmlSchema(schemaStream)
                        End Using
                        Using dataStream As Stream = zipFile.Entries(dataName).OpenReader()
                            ds.ReadXml(dataStream)
                        End Using
                        RaiseEvent DataEnd(tableName)

                        ' Only the first DataTable is loaded. The SQL uses the list's table name,
                        ' while keyColumns looks up the ID column by the DataTable's own name
                        ' taken from the XML.
                        Dim table As DataTable = ds.Tables(0)
                        For rowIndex As Integer = 0 To table.Rows.Count - 1
                            ' An empty table never enters this loop, so the division by Rows.Count
                            ' always has a count of at least one.
                            RaiseEvent RowStart(CSng(rowIndex / table.Rows.Count * 100))
                            ' A failing row is recorded with its key text, and the loop goes on
                            ' with the next row.
                            Try
                                saveRow(cnn, tableName, table, table.Rows(rowIndex))
                            Catch ex As Exception
                                errors.Add(New ReferenceUpdateError(tableName, keyText(table, table.Rows(rowIndex)), ex.Message))
                            End Try
                            RaiseEvent RowEnd(CSng((rowIndex + 1) / table.Rows.Count * 100))
                        Next
                    Catch ex As Exception
                        ' This catches failures outside the per-row handler, such as reading the
                        ' entries. It records one error for the whole table with an empty key, and
                        ' any rows not yet reached are not tried.
                        errors.Add(New ReferenceUpdateError(tableName, "", ex.Message))
                    End Try
                    RaiseEvent TableEnd(tableName, CSng((tableIndex + 1) / tables.Count * 100))
                Next
            End Using

            Return errors
        End Function

        ''' <summary>
        ''' Zips the rows of the adviser's tables changed since lastUpload (DateModified; a table
        ''' without that column is sent whole). Returns Nothing when no row has changed.
        ''' </summary>
        Public Function GenerateDataForCentralDB(ByVal connectionString As String, ByVal lastUpload As Date) As Byte()
            ' Only the filtered query sets this. If a table is read whole after its filtered query
            ' failed, it does not count as a change, so an archive holding only such tables
            ' returns Nothing.
            Dim changed As Boolean = False
            Dim manifest As New System.Text.StringBuilder
            Using output As New MemoryStream
                ' With leaveOpen True, output stays usable after the archive is disposed, and
                ' disposing it is what completes the zip. ToArray must therefore come after this
                ' Using block ends.
                Using archive As New ZipArchive(output, ZipArchiveMode.Create, True), cnn As New SqlConnection(connectionString)
                    cnn.Open()
                    For Each tableName As String In getTableCollectionForAggregation()
                        ' A fresh DataSet for each table makes each schema and data entry hold
                        ' just that one table.
                        Dim ds As New DataSet("SoilMate")
                        Dim table As DataTable = Nothing
                        Try
                            ' On a table without DateModified, this query raises a SqlException,
                            ' which sends control to the unfiltered read.
                            table = readTable(cnn, "SELECT * FROM [" & tableName & "] WHERE DateModified >= @lastUpload", lastUpload)
                            changed = changed OrElse table.Rows.Count > 0
                        Catch ex As SqlException
                            Try
                                table = readTable(cnn, "SELECT * FROM [" & tableName & "]", Nothing)
                            Catch ex2 As SqlException
                                ' A table that cannot be read even unfiltered is left out of both
                                ' the archive and the manifest.
                                Continue For
                            End Try
                        End Try
                        ' An empty table gets no entries and no manifest line.
                        If table.Rows.Count = 0 Then Continue For
                        table.TableName = tableName
                        ds.Tables.Add(table)
                        manifest.AppendLine(tableName)
                        Using entry As Stream = archive.CreateEntry("V3_" & tableName & "_Schema.xml").Open()
                            ds.WriteXmlSchema(entry)
                        End Using
                        Using entry As Stream = archive.CreateEntry("V3_" & tableName & "_Data.xml").Open()
                            ds.WriteXml(entry)
                        End Using
                    Next
                    ' The manifest is written even when nothing changed; in that case the whole
                    ' archive is thrown away below.
                    Using writer As New StreamWriter(archive.CreateEntry(ManifestName).Open())
                        writer.Write(manifest.ToString)
                    End Using
                End Using
                ' For example, if every filtered query returned zero rows, the caller gets Nothing
                ' rather than an archive.
                If Not changed Then Return Nothing
                Return output.ToArray()
            End Using
        End Function

        ''' <summary>
        ''' Passing Nothing adds no parameter, which the unfiltered query needs because it names
        ''' none.
        ''' </summary>
        Private Function readTable(ByVal cnn As SqlConnection, ByVal sql As String, ByVal lastUpload As Object) As DataTable
            Dim table As New DataTable
            Using cmd As New SqlCommand(sql, cnn), adapter As New SqlDataAdapter(cmd)
                If lastUpload IsNot Nothing Then cmd.Parameters.AddWithValue("@lastUpload", lastUpload)
                adapter.Fill(table)
            End Using
            Return table
        End Function

        ''' <summary>
        ''' The key the archive's schema gives, else the program's ID column for the table
        ''' (DataUtil.getIDColumn, e.g. Ref_Lab: LabID), else the first column.
        ''' </summary>
        Private Function keyColumns(ByVal table As DataTable) As DataColumn()
            ' Both saveRow and keyText call this for each row, so the DataUtil lookup repeats once
            ' per row when the schema gives no key.
            If table.PrimaryKey.Length > 0 Then Return table.PrimaryKey
            Dim idColumn As String = New SoilMate.Data.DataUtil().getIDColumn(table.TableName)
            If table.Columns.Contains(idColumn) Then Return New DataColumn() {table.Columns(idColumn)}
            Return New DataColumn() {table.Columns(0)}
        End Function

        Private Function keyText(ByVal table As DataTable, ByVal row As DataRow) As String
            ' Key values are joined with commas, and a null value shows as empty text, so keys 5
            ' and null give "5,".
            Return String.Join(",", (From c In keyColumns(table) Select CStr(If(IsDBNull(row(c)), "", row(c)))).ToArray)
        End Function

        ''' <summary>Updates the row with the same key, or inserts it (with its own key).</summary>
        Private Sub saveRow(ByVal cnn As SqlConnection, ByVal tableName As String, ByVal table As DataTable, ByVal row As DataRow)
            Dim keys As DataColumn() = keyColumns(table)
            ' The rowversion column is set by the server.
            Dim columns As List(Of DataColumn) = (From c As DataColumn In table.Columns Where c.ColumnName <> "UpdateVer").ToList
            ' The key columns compare against the same parameters that carry the values, so a key
            ' at ordinal 0 named LabID gives [LabID] = @p0.
            Dim whereText As String = String.Join(" AND ", (From c In keys Select "[" & c.ColumnName & "] = @" & paramName(c)).ToArray)

            Using cmd As New SqlCommand("", cnn)
                ' Every column except UpdateVer gets a parameter named by its ordinal. This stays
                ' valid whatever characters the column name holds, and the count, update and
                ' insert share these parameters.
                For Each c In columns
                    cmd.Parameters.AddWithValue("@" & paramName(c), row(c))
                Next

                cmd.CommandText = "SELECT COUNT(*) FROM [" & tableName & "] WHERE " & whereText
                ' Existence is tested on the key alone. If several rows share the key, the count
                ' is above zero and the update changes all of them.
                If CInt(cmd.ExecuteScalar()) > 0 Then
                    Dim setColumns = (From c In columns Where Not keys.Contains(c) Select "[" & c.ColumnName & "] = @" & paramName(c)).ToArray
                    ' A table whose columns are all keys has nothing to set, so an existing row
                    ' counts as saved.
                    If setColumns.Length = 0 Then Exit Sub
                    cmd.CommandText = "UPDATE [" & tableName & "] SET " & String.Join(", ", setColumns) & " WHERE " & whereText
                    cmd.ExecuteNonQuery()
                Else
                    Dim insertText As String = "INSERT INTO [" & tableName & "] (" & String.Join(", ", (From c In columns Select "[" & c.ColumnName & "]").ToArray) & _
                        ") VALUES (" & String.Join(", ", (From c In columns Select "@" & paramName(c)).ToArray) & ")"
                    ' Any SqlException from the plain insert leads to the retry with
                    ' IDENTITY_INSERT, not only an identity error. If the retry also fails, that
                    ' exception reaches UpdateTable's row handler and is recorded there.
                    Try
                        cmd.CommandText = insertText
                        cmd.ExecuteNonQuery()
                    Catch ex As SqlException
                        ' The key is an IDENTITY column: keep the key the row came with.
                        cmd.CommandText = "SET IDENTITY_INSERT [" & tableName & "] ON; " & insertText & "; SET IDENTITY_INSERT [" & tableName & "] OFF"
                        cmd.ExecuteNonQuery()
                    End Try
                End If
            End Using
        End Sub

        ''' <summary>
        ''' The name is "p" followed by the column's ordinal, so the third column gives p2.
        ''' </summary>
        Private Function paramName(ByVal column As DataColumn) As String
            Return "p" & column.Ordinal
        End Function

    End Class

End Namespace
