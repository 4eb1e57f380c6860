Imports System.Xml
Imports System.Xml.Serialization
Imports System.Data
Imports System.Data.SqlClient
Imports SoilMate.Data
Imports SoilMate.Data.DataUtil
Imports C1.C1Excel
Imports SoilMate.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq
Imports System.Linq.Expressions
Imports System.Data.Linq
Imports System.Windows.Forms
Imports C1.Win.C1FlexGrid
Namespace WebUpdate
Partial Public Class WebUpdateUtil
    Implements IDisposable

#Region "Update from Central DB"

    ''' <summary>
    ''' Brings one downloaded table into the local database row by row, matching rows on the table's
    ''' ID column. Rows whose ID is not found locally are inserted with hand-built SQL that keeps
    ''' the server's ID under IDENTITY_INSERT. Rows already present are overwritten through a data
    ''' adapter, for most tables only when the server's DateModified is newer. Errors go to the
    ''' corner post log instead of being raised, so one bad row does not stop the rest. myForm, when
    ''' given, only receives progress text.
    ''' </summary>
    Private Sub webImportUpdateTableCornerPost(ByVal dtImport As DataTable, ByVal cnn As SqlClient.SqlConnection, ByVal InsertIdentity As Boolean, Optional ByRef myForm As frmDownloadFromCentralDB = Nothing)
        Dim InsertStatement As String = ""
        Dim cSQL As String
        Dim drImport As DataRow

        ' The DataTable name must equal the local table name, because it is concatenated into
        ' every statement and also chooses the insert branch below.
        Dim myTableName As String = dtImport.TableName
        ' A table that does not exist locally is skipped, with nothing imported and nothing
        ' logged.
        If Not m_dataUtil.TableExists(myTableName) Then Return



        Dim mykeyName As String = ""
        ' This key column drives the whole method: it is the primary key for Find, the first
        ' column of each INSERT and the key shown in warnings.
        mykeyName = m_dataUtil.getIDColumn(myTableName)
        ' The whole local table is loaded once, before the loop, and is held in memory for the
        ' rest of the method.
        Dim strSQL As String = "SELECT * FROM " & myTableName
        Dim sdaPost As New SqlClient.SqlDataAdapter(strSQL, cnn)
        Dim daCB As New SqlClient.SqlCommandBuilder(sdaPost)
        Dim dsPost As New DataSet
        sdaPost.Fill(dsPost)
        ' The single SELECT fills exactly one table, so index 0 is the local table.
        Dim dtPost As DataTable = dsPost.Tables(0)
        Dim drPost As DataRow
        Dim myKeyValue(0) As Object
        ' Setting the primary key is what lets Rows.Find below locate a local row by its ID.
        dtPost.PrimaryKey = New DataColumn() {dtPost.Columns(mykeyName)}
        ' The command builder derives the UPDATE and INSERT from the SELECT. They are fetched here
        ' so their timeouts can be set.
        sdaPost.UpdateCommand = daCB.GetUpdateCommand
        sdaPost.InsertCommand = daCB.GetInsertCommand
        ' A CommandTimeout of 0 lets these commands run without a time limit.
        sdaPost.UpdateCommand.CommandTimeout = 0
        sdaPost.InsertCommand.CommandTimeout = 0
        sdaPost.SelectCommand.CommandTimeout = 0
        Dim cmd As String = ""
        Dim s As String = ""
        ' This LINQ context is used only by the duplicate checks in the generic branch.
        Dim oDC As New SoilMate.Linq.SoilMate_LinqDataContext(g_connectionString)
        Dim oIM As New IntegrityManager
        Dim oSync As New Synchroniser
        ' Every failure in this method is appended to this one log file.
        Dim logFile As String = oSync.getCornerPostLog
        ' i counts rows for the progress label only, starting at 1 for the first row.
        Dim i As Integer = 0
        Dim bInsert As Boolean
        For Each drImport In dtImport.Rows
            ' Each row has its own Try, so a failure is logged by the catch at the end and the
            ' loop moves on to the next row.
            Try
                i += 1
                If myForm IsNot Nothing Then
                    ' DoEvents lets the form repaint the label while this runs on the UI thread.
                    ' For example, the third of ten Farm rows shows "Processing Farm, record 3 of
                    ' 10...".
                    Application.DoEvents()
                    myForm.Label3.Text = "Processing " + myTableName + ", record " & i.ToString & " of " & dtImport.Rows.Count.ToString & "..."
                End If
                ' Both values are reset for each row. Insert is assumed until a duplicate check
                ' below says otherwise, and every insert statement starts by allowing explicit
                ' identity values so the server's ID is kept.
                bInsert = True
                cmd = "SET IDENTITY_INSERT " + myTableName + " ON " + vbCrLf
                ' The key is wrapped in a one-element array because Find takes the values of the
                ' primary key columns.
                myKeyValue(0) = drImport(mykeyName)
                ' Find only sees rows that were in the table when it was loaded. Rows inserted
                ' through SQL earlier in this loop are not added to dtPost.
                drPost = dtPost.Rows.Find(myKeyValue)

                ' When no local row has this ID, an INSERT is built and run. Otherwise the update
                ' path in the Else branch below runs.
                If drPost Is Nothing Then
                    ' These named tables get fixed column lists. Any other table falls through to
                    ' the generic builder in Case Else, which reads its column list from the local
                    ' table.
                    Select Case myTableName.ToUpper
                        Case "DBVERSION"
                            ' This branch assigns cmd instead of appending to it. Its statement
                            ' therefore has neither the IDENTITY_INSERT ON prefix nor an OFF
                            ' suffix, unlike the other branches.
                            cmd = "INSERT INTO " & "DBVersion" & " (DBVersionID,Version,LastUpdateScript,DateCreated,DateModified,LastUpdateReferenceData) "
                            cmd = cmd & " values (" & formatSQLString(drImport("DBVersionID")) & ","
                            cmd = cmd & formatSQLString(drImport("Version"))
                            cmd = cmd & "," & sqlDateValue(drImport("LastUpdateScript"))
                            cmd = cmd & "," & sqlDateValue(drImport("DateCreated"))
                            cmd = cmd & "," & sqlDateValue(drImport("DateModified"))
                            cmd = cmd & "," & sqlDateValue(drImport("LastUpdateReferenceData"))
                            cmd = cmd & ")" & vbCrLf
                        Case "CONTACT"
                            ' Each fixed branch lists columns and values in the same order, so a
                            ' new column must be added in both places. UniqueRefLocal is converted
                            ' to text first, and date columns go through sqlDateValue.
                            cmd += " INSERT INTO Contact(ContactID,Surname,FirstName,Company,Address,City,State,Postcode,Country,Phonework,PhoneHome,PhoneMobile,Fax,Email,"
                            cmd += "UniqueRefLocal,DateCreated,DateModified,Branch) values (" & formatSQLString(drImport(mykeyName))
                            cmd += "," & formatSQLString(drImport("Surname"))
                            cmd += "," & formatSQLString(drImport("Firstname"))
                            cmd += "," & formatSQLString(drImport("Company"))
                            cmd += "," & formatSQLString(drImport("Address"))
                            cmd += "," & formatSQLString(drImport("City"))
                            cmd += "," & formatSQLString(drImport("State"))
                            cmd += "," & formatSQLString(drImport("Postcode"))
                            cmd += "," & formatSQLString(drImport("Country"))
                            cmd += "," & formatSQLString(drImport("PhoneWork"))
                            cmd += "," & formatSQLString(drImport("PhoneHome"))
                            cmd += "," & formatSQLString(drImport("PhoneMobile"))
                            cmd += "," & formatSQLString(drImport("Fax"))
                            cmd += "," & formatSQLString(drImport("Email"))
                            cmd += "," & formatSQLString(drImport("UniqueRefLocal").ToString())
                            cmd += "," & sqlDateValue(drImport("DateCreated"))
                            cmd += "," & sqlDateValue(drImport("DateModified"))
                            cmd += "," & formatSQLString(drImport("Branch"))
                            ' Turning IDENTITY_INSERT off inside the same batch keeps it on for
                            ' this one insert only.
                            cmd += ") " & vbCrLf & "SET IDENTITY_INSERT " + myTableName + " OFF "
                        Case "ORGANISATION"
                            cmd += " INSERT INTO ORGANISATION(OrganisationID,OrganisationName,UniqueRefLocal,DateCreated,DateModified) values (" & formatSQLString(drImport(mykeyName))
                            cmd += "," & formatSQLString(drImport("OrganisationName"))
                            cmd += "," & formatSQLString(drImport("UniqueRefLocal").ToString())
                            cmd += "," & sqlDateValue(drImport("DateCreated"))
                            cmd += "," & sqlDateValue(drImport("DateModified")) & ") " & _
                                   vbCrLf & "SET IDENTITY_INSERT " & myTableName & " OFF "
                        Case "FARM"
                            cmd += " INSERT INTO FARM(FarmID,OrganisationID,ContactID,FarmName,GeneralNotes,FertilizerNotes,"
                            cmd += " UniqueRefLocal,DateCreated,DateModified,GPSDatumID,GPSGridID,GPSFormatID) "
                            cmd += " Values (" & formatSQLString(drImport(mykeyName))
                            cmd += "," & formatSQLString(drImport("OrganisationID"))
                            cmd += "," & formatSQLString(drImport("ContactID"))
                            cmd += "," & formatSQLString(drImport("FarmName"))
                            cmd += "," & formatSQLString(drImport("GeneralNotes"))
                            cmd += "," & formatSQLString(drImport("FertilizerNotes"))
                            cmd += "," & formatSQLString(drImport("UniqueRefLocal").ToString())
                            cmd += "," & sqlDateValue(drImport("DateCreated"))
                            cmd += "," & sqlDateValue(drImport("DateModified"))
                            cmd += "," & formatSQLString(drImport("GPSDatumID"))
                            cmd += "," & formatSQLString(drImport("GPSGridID"))
                            cmd += "," & formatSQLString(drImport("GPSFormatID"))
                            cmd += ") " & vbCrLf & "SET IDENTITY_INSERT " + myTableName + " OFF "
                        Case "PADDOCK"
                            cmd += " INSERT INTO PADDOCK(PaddockID,FarmID,PaddockName,GeneralNotes,FertilizerNotes,Area,"
                            cmd += " UniqueRefLocal,DateCreated,DateModified,OrderID) Values (" & formatSQLString(drImport(mykeyName))
                            cmd += "," & formatSQLString(drImport("FarmID"))
                            cmd += "," & formatSQLString(drImport("PaddockName"))
                            cmd += "," & formatSQLString(drImport("GeneralNotes"))
                            cmd += "," & formatSQLString(drImport("FertilizerNotes"))
                            cmd += "," & formatSQLString(drImport("Area"))
                            cmd += "," & formatSQLString(drImport("UniqueRefLocal").ToString())
                            cmd += "," & sqlDateValue(drImport("DateCreated"))
                            cmd += "," & sqlDateValue(drImport("DateModified"))
                            cmd += "," & formatSQLString(drImport("OrderID"))
                            cmd += ") " & vbCrLf & "SET IDENTITY_INSERT " + myTableName + " OFF "
                        Case "PADDOCKSECTION"
                            cmd += " INSERT INTO PADDOCKSECTION(PaddockSectionID,ManagementZoneID,PaddockSectionName,CropID,CropOther,CropVariety,LatitudeGPS,"
                            cmd += " LongitudeGPS,Altitude,GridReference,Area,AreaPercent,UniqueRefLocal,DateCreated,DateModified,SoilTextureID) Values (" & formatSQLString(drImport(mykeyName))
                            cmd += "," & formatSQLString(drImport("ManagementZoneID"))
                            cmd += "," & formatSQLString(drImport("PaddockSectionName"))
                            ' A null CropID, or one whose text is 0, is written as the literal 1
                            ' instead of the server value.
                            If Not IsDBNull(drImport("CropID")) AndAlso drImport("CropID").ToString <> "0" Then
                                cmd += "," & formatSQLString(drImport("CropID"))
                            Else
                                cmd += ",1"
                            End If
                            cmd += "," & formatSQLString(drImport("CropOther"))
                            cmd += "," & formatSQLString(drImport("CropVariety"))
                            cmd += "," & formatSQLString(drImport("LatitudeGPS"))
                            cmd += "," & formatSQLString(drImport("LongitudeGPS"))
                            cmd += "," & formatSQLString(drImport("Altitude"))
                            cmd += "," & formatSQLString(drImport("GridReference"))
                            cmd += "," & formatSQLString(drImport("Area"))
                            cmd += "," & formatSQLString(drImport("AreaPercent"))
                            cmd += "," & formatSQLString(drImport("UniqueRefLocal").ToString())
                            cmd += "," & sqlDateValue(drImport("DateCreated"))
                            cmd += "," & sqlDateValue(drImport("DateModified"))
                            cmd += "," & formatSQLString(drImport("SoilTextureID"))
                            cmd += ") " & vbCrLf & "SET IDENTITY_INSERT " + myTableName + " OFF "
                        Case "MANAGEMENTZONE"
                            cmd += " INSERT INTO MANAGEMENTZONE(ManagementZoneID,PaddockID,SeasonYearID,ManagementZoneName,GeneralNotes,FertilizerNotes,"
                            cmd += " Area,UniqueRefLocal,DateCreated,DateModified) Values (" & formatSQLString(drImport(mykeyName))
                            cmd += "," & formatSQLString(drImport("PaddockID"))
                            cmd += "," & formatSQLString(drImport("SeasonYearID"))
                            cmd += "," & formatSQLString(drImport("ManagementZoneName"))
                            cmd += "," & formatSQLString(drImport("GeneralNotes"))
                            cmd += "," & formatSQLString(drImport("FertilizerNotes"))
                            cmd += "," & formatSQLString(drImport("Area"))
                            cmd += "," & formatSQLString(drImport("UniqueRefLocal").ToString())
                            cmd += "," & sqlDateValue(drImport("DateCreated"))
                            cmd += "," & sqlDateValue(drImport("DateModified"))
                            cmd += ") " & vbCrLf & "SET IDENTITY_INSERT " + myTableName + " OFF "
                        Case "LABTESTPRELOGGED"
                            ' The column list and the Values part below are long and must stay in
                            ' the same order. A column added to one list but not the other makes
                            ' the statement fail, and that failure is then logged through
                            ' lastError.
                            cmd += " INSERT INTO LABTESTPRELOGGED(LabTestPreloggedID,ParentLabTestPreloggedID,Sequence,Description,Barcode,LabTestID,"
                            cmd += " PaddockSectionID,EvaluationID,LocationID,LocationSoilID,SampleDate,PlantingDate,HarvestDate,"
                            cmd += " SampleDepthFrom,SampleDepthTo,BulkDensity,TargetYield,TargetProtein,"
                            cmd += " PUm1PastPaddockCropID,PUm2PastPaddockCropID,PUm3PastPaddockCropID,PUm1ManureTypeID,PUm2ManureTypeID,PUm3ManureTypeID,PUm4ManureTypeID,"
                            cmd += " PUm1ManureApplicationID,PUm2ManureApplicationID,PUm3ManureApplicationID,PUm4ManureApplicationID,"
                            cmd += " PUm1ManureRate,PUm2ManureRate,PUm3ManureRate,PUm4ManureRate,"
                            cmd += " UniqueRefLocal,DateCreated,DateModified,CottonCropTypeID,CottonCompactionFactorID,CottonNAppliedPrePlant,"
                            cmd += " LabID,TestTypeID,PurchaseOrderNo,DistrictID,DistrictYieldPotential,AvgBlockYield,AdjustedYieldPotential,NonTestedNitricK,"
                            cmd += " Sugar_CropClassID,Sugar_PlantTypeID,Sugar_LegumeCropID,LegumeCropHarvested,Sugar_DryMass_RateID,Irrigation,IrrigationVolume,"
                            cmd += " N_Concentration,N_Estimate,S_Concentration,S_Estimate,K_Concentration,K_Estimate,Sugar_MillByProductID,Sugar_MillByProduct_AppRate,"
                            cmd += " LatitudeGPS,LongitudeGPS,TargetYieldLow,TargetYieldHigh,TargetProteinLow,TargetProteinHigh,HarvestIndexAvg,OverrideNTransferEfficiency,"
                            cmd += " InCropN,ZaddocksDays,CropInfo,Cotton_PreviousCrop_FactorID,Cotton_ProductionTypeID,Cotton_SoilStructure_FactorID,Cotton_SoilType_FactorID,"
                            cmd += " Cotton_GreenManure_FactorID,Cotton_BuildUp_Period_P,Cotton_BuildUp_Period_K,ClimateID,SodiumBaseSatPct,ExchHPct,GenericParamD01,"
                            cmd += " GenericParamD02,GenericParamD03,GenericParamD04,GenericParamD05,GenericParamI01,GenericParamI02,GenericParamI03,PreLogTypeID,LabTestPreloggedIDBatch) "
                            cmd += " Values (" & formatSQLString(drImport(mykeyName))
                            ' A parent ID that formats to '0' is written as NULL. Any other value,
                            ' including DBNull, is passed to formatSQLString as it is.
                            If formatSQLString(drImport("ParentLabTestPreloggedID")) = "'0'" Then
                                cmd += ",NULL"
                            Else
                                cmd += "," & formatSQLString(drImport("ParentLabTestPreloggedID"))
                            End If
                            cmd += "," & formatSQLString(drImport("Sequence"))
                            cmd += "," & formatSQLString(drImport("Description"))
                            cmd += "," & formatSQLString(drImport("Barcode"))
                            cmd += "," & formatSQLString(drImport("LabTestID"))
                            cmd += "," & formatSQLString(drImport("PaddockSectionID"))
                            cmd += "," & formatSQLString(drImport("EvaluationID"))
                            cmd += "," & formatSQLString(drImport("LocationID"))
                            cmd += "," & formatSQLString(drImport("LocationSoilID"))
                            cmd += "," & sqlDateValue(drImport("SampleDate"))
                            cmd += "," & sqlDateValue(drImport("PlantingDate"))
                            cmd += "," & sqlDateValue(drImport("HarvestDate"))
                            cmd += "," & formatSQLString(drImport("SampleDepthFrom"))
                            cmd += "," & formatSQLString(drImport("SampleDepthTo"))
                            cmd += "," & formatSQLString(drImport("BulkDensity"))
                            cmd += "," & formatSQLString(drImport("TargetYield"))
                            cmd += "," & formatSQLString(drImport("TargetProtein"))
                            cmd += "," & formatSQLString(drImport("PUm1PastPaddockCropID"))
                            cmd += "," & formatSQLString(drImport("PUm2PastPaddockCropID"))
                            cmd += "," & formatSQLString(drImport("PUm3PastPaddockCropID"))
                            cmd += "," & formatSQLString(drImport("PUm1ManureTypeID"))
                            cmd += "," & formatSQLString(drImport("PUm2ManureTypeID"))
                            cmd += "," & formatSQLString(drImport("PUm3ManureTypeID"))
                            cmd += "," & formatSQLString(drImport("PUm4ManureTypeID"))
                            cmd += "," & formatSQLString(drImport("PUm1ManureApplicationID"))
                            cmd += "," & formatSQLString(drImport("PUm2ManureApplicationID"))
                            cmd += "," & formatSQLString(drImport("PUm3ManureApplicationID"))
                            cmd += "," & formatSQLString(drImport("PUm4ManureApplicationID"))
                            cmd += "," & formatSQLString(drImport("PUm1ManureRate"))
                            cmd += "," & formatSQLString(drImport("PUm2ManureRate"))
                            cmd += "," & formatSQLString(drImport("PUm3ManureRate"))
                            cmd += "," & formatSQLString(drImport("PUm4ManureRate"))
                            cmd += "," & formatSQLString(drImport("UniqueRefLocal").ToString())
                            cmd += "," & sqlDateValue(drImport("DateCreated"))
                            cmd += "," & sqlDateValue(drImport("DateModified"))
                            cmd += "," & formatSQLString(drImport("CottonCropTypeID"))
                            cmd += "," & formatSQLString(drImport("CottonCompactionFactorID"))
                            cmd += "," & formatSQLString(drImport("CottonNAppliedPrePlant"))
                            cmd += "," & formatSQLString(drImport("LabID"))
                            cmd += "," & formatSQLString(drImport("TestTypeID"))
                            cmd += "," & formatSQLString(drImport("PurchaseOrderNo"))
                            cmd += "," & formatSQLString(drImport("DistrictID"))
                            cmd += "," & formatSQLString(drImport("DistrictYieldPotential"))
                            cmd += "," & formatSQLString(drImport("AvgBlockYield"))
                            cmd += "," & formatSQLString(drImport("AdjustedYieldPotential"))
                            cmd += "," & formatSQLString(drImport("NonTestedNitricK"))
                            cmd += "," & formatSQLString(drImport("Sugar_CropClassID"))
                            cmd += "," & formatSQLString(drImport("Sugar_PlantTypeID"))
                            cmd += "," & formatSQLString(drImport("Sugar_LegumeCropID"))
                            cmd += "," & formatSQLString(drImport("LegumeCropHarvested"))
                            cmd += "," & formatSQLString(drImport("Sugar_DryMass_RateID"))
                            cmd += "," & formatSQLString(drImport("Irrigation"))
                            cmd += "," & formatSQLString(drImport("IrrigationVolume"))
                            cmd += "," & formatSQLString(drImport("N_Concentration"))
                            cmd += "," & formatSQLString(drImport("N_Estimate"))
                            cmd += "," & formatSQLString(drImport("S_Concentration"))
                            cmd += "," & formatSQLString(drImport("S_Estimate"))
                            cmd += "," & formatSQLString(drImport("K_Concentration"))
                            cmd += "," & formatSQLString(drImport("K_Estimate"))
                            cmd += "," & formatSQLString(drImport("Sugar_MillByProductID"))
                            cmd += "," & formatSQLString(drImport("Sugar_MillByProduct_AppRate"))
                            cmd += "," & formatSQLString(drImport("LatitudeGPS"))
                            cmd += "," & formatSQLString(drImport("LongitudeGPS"))
                            cmd += "," & formatSQLString(drImport("TargetYieldLow"))
                            cmd += "," & formatSQLString(drImport("TargetYieldHigh"))
                            cmd += "," & formatSQLString(drImport("TargetProteinLow"))
                            cmd += "," & formatSQLString(drImport("TargetProteinHigh"))
                            cmd += "," & formatSQLString(drImport("HarvestIndexAvg"))
                            cmd += "," & formatSQLString(drImport("OverrideNTransferEfficiency"))
                            cmd += "," & formatSQLString(drImport("InCropN"))
                            cmd += "," & formatSQLString(drImport("ZaddocksDays"))
                            cmd += "," & formatSQLString(drImport("CropInfo"))
                            cmd += "," & formatSQLString(drImport("Cotton_PreviousCrop_FactorID"))
                            cmd += "," & formatSQLString(drImport("Cotton_ProductionTypeID"))
                            cmd += "," & formatSQLString(drImport("Cotton_SoilStructure_FactorID"))
                            cmd += "," & formatSQLString(drImport("Cotton_SoilType_FactorID"))
                            cmd += "," & formatSQLString(drImport("Cotton_GreenManure_FactorID"))
                            cmd += "," & formatSQLString(drImport("Cotton_BuildUp_Period_P"))
                            cmd += "," & formatSQLString(drImport("Cotton_BuildUp_Period_K"))
                            cmd += "," & formatSQLString(drImport("ClimateID"))
                            cmd += "," & formatSQLString(drImport("SodiumBaseSatPct"))
                            cmd += "," & formatSQLString(drImport("ExchHPct"))
                            cmd += "," & formatSQLString(drImport("GenericParamD01"))
                            cmd += "," & formatSQLString(drImport("GenericParamD02"))
                            cmd += "," & formatSQLString(drImport("GenericParamD03"))
                            cmd += "," & formatSQLString(drImport("GenericParamD04"))
                            cmd += "," & formatSQLString(drImport("GenericParamD05"))
                            cmd += "," & formatSQLString(drImport("GenericParamI01"))
                            cmd += "," & formatSQLString(drImport("GenericParamI02"))
                            cmd += "," & formatSQLString(drImport("GenericParamI03"))
                            cmd += "," & formatSQLString(drImport("PreLogTypeID"))
                            cmd += "," & formatSQLString(drImport("LabTestPreloggedIDBatch"))
                            cmd += ") " & vbCrLf & "SET IDENTITY_INSERT " + myTableName + " OFF "
                        Case Else
                            ' For the remaining tables, a row with a new ID may still match a
                            ' local row on other columns. Each case below looks for such a match
                            ' through LINQ and clears bInsert if one exists, so the row is
                            ' skipped. Tables with no case here are always inserted.
                            Select Case myTableName.ToLower
                                Case "adviserevaluation"
                                    ' A row counts as present when both AdviserID and EvaluationID
                                    ' match, whatever its own ID. CInt on a DBNull throws here,
                                    ' which sends this row to the outer catch.
                                    Dim d = (From x In oDC.AdviserEvaluations Where x.AdviserID = CInt(drImport("AdviserID")) And x.EvaluationID = CInt(drImport("EvaluationID")) Select x).FirstOrDefault
                                    If Not d Is Nothing Then
                                        bInsert = False
                                    End If
                                Case "adviserevaluationmodelparameter".ToLower
                                    Dim d = (From x In oDC.AdviserEvaluationModelParameters Where x.AdviserID = CInt(drImport("AdviserID")) And x.EvaluationModelParameterID = CInt(drImport("EvaluationModelParameterID")) Select x).FirstOrDefault
                                    If Not d Is Nothing Then
                                        bInsert = False
                                    End If
                                Case "AdviserFPD_Blend".ToLower
                                    Dim d = (From x In oDC.AdviserFPD_Blends Where x.AdviserID = CInt(drImport("AdviserID")) And x.AdviserFPD_BlendID = CInt(drImport("AdviserFPD_BlendID")) Select x).FirstOrDefault
                                    If Not d Is Nothing Then
                                        bInsert = False
                                    End If
                                Case "AdviserLocation".ToLower
                                    Dim d = (From x In oDC.AdviserLocations Where x.AdviserID = CInt(drImport("AdviserID")) And x.AdviserLocationID = CInt(drImport("AdviserLocationID")) Select x).FirstOrDefault
                                    If Not d Is Nothing Then
                                        bInsert = False
                                    End If
                                Case "AdviserRecommendation".ToLower
                                    Dim d = (From x In oDC.AdviserRecommendations Where x.AdviserID = CInt(drImport("AdviserID")) And x.RecommendationID = CInt(drImport("RecommendationID")) Select x).FirstOrDefault
                                    If Not d Is Nothing Then
                                        bInsert = False
                                    End If
                                Case "LabTestPreloggedPaddocks".ToLower
                                    ' Example: an imported row with ID 50 that links
                                    ' LabTestPreloggedID 12 to PaddockID 3 is skipped when a local
                                    ' row already links 12 to 3 under another ID.
                                    Dim d = (From x In oDC.LabTestPreloggedPaddocks Where x.LabTestPreloggedID = CInt(drImport("LabTestPreloggedID")) And x.PaddockID = CInt(drImport("PaddockID")) Select x).FirstOrDefault
                                    If Not d Is Nothing Then
                                        bInsert = False
                                    End If
                                Case "OtherBlendNutrient".ToLower
                                    Dim d = (From x In oDC.OtherBlendNutrients Where x.OtherBlendID = CInt(drImport("OtherBlendID")) And x.NutrientID = CInt(drImport("NutrientID")) Select x).FirstOrDefault
                                    If Not d Is Nothing Then
                                        bInsert = False
                                    End If
                                Case "PaddockPlan".ToLower
                                    Dim d = (From x In oDC.PaddockPlans Where x.PaddockID = CInt(drImport("PaddockID")) And x.SeasonYearID = CInt(drImport("SeasonYearID")) Select x).FirstOrDefault
                                    If Not d Is Nothing Then
                                        bInsert = False
                                    End If
                                Case "PaddockSection".ToLower
                                    Dim d = (From x In oDC.PaddockSections Where x.ManagementZoneID = CInt(drImport("ManagementZoneID")) Select x).FirstOrDefault
                                    If Not d Is Nothing Then
                                        bInsert = False
                                    End If
                                Case "RecommendationBlend".ToLower
                                    ' RecommendationBlend is matched on four foreign keys plus its
                                    ' own ID. RecommendationBlendActual below uses the same four
                                    ' keys without an ID, so any local row with those four values
                                    ' blocks the insert.
                                    Dim d = (From x In oDC.RecommendationBlends Where x.RecommendationID = CInt(drImport("RecommendationID")) And x.ApplicationCommentID = CInt(drImport("ApplicationCommentID")) And x.TimingCommentID = CInt(drImport("TimingCommentID")) And x.FPDApplicationTypeID = CInt(drImport("FPDApplicationTypeID")) And x.RecommendationBlendID = CInt(drImport("RecommendationBlendID")) Select x).FirstOrDefault

                                    If Not d Is Nothing Then
                                        bInsert = False
                                    End If
                                Case "RecommendationBlendActual".ToLower
                                    Dim d = (From x In oDC.RecommendationBlendActuals Where x.RecommendationID = CInt(drImport("RecommendationID")) And x.ApplicationCommentID = CInt(drImport("ApplicationCommentID")) And x.TimingCommentID = CInt(drImport("TimingCommentID")) And x.FPDApplicationTypeID = CInt(drImport("FPDApplicationTypeID")) Select x).FirstOrDefault
                                    If Not d Is Nothing Then
                                        bInsert = False
                                    End If
                                Case "RecommendationBlendActualRate".ToLower
                                    Dim d = (From x In oDC.RecommendationBlendActualRates Where x.RecommendationBlendActualID = CInt(drImport("RecommendationBlendActualID")) And x.RecommendationEvaluationID = CInt(drImport("RecommendationEvaluationID")) Select x).FirstOrDefault
                                    If Not d Is Nothing Then
                                        bInsert = False
                                    End If
                                Case "RecommendationBlendGeneric".ToLower
                                    ' Generic blends are matched on FPDBlendID together with the
                                    ' timing, application type and application comment keys.
                                    Dim d = (From x In oDC.RecommendationBlendGenerics Where x.FPDBlendID = CInt(drImport("FPDBlendID")) And x.TimingCommentID = CInt(drImport("TimingCommentID")) And x.FPDApplicationTypeID = CInt(drImport("FPDApplicationTypeID")) And x.ApplicationCommentID = CInt(drImport("ApplicationCommentID")) Select x).FirstOrDefault
                                    If Not d Is Nothing Then
                                        bInsert = False
                                    End If
                                Case "RecommendationBlendRate".ToLower
                                    Dim d = (From x In oDC.RecommendationBlendRates Where x.RecommendationBlendID = CInt(drImport("RecommendationBlendID")) And x.RecommendationEvaluationID = CInt(drImport("RecommendationEvaluationID")) Select x).FirstOrDefault
                                    If Not d Is Nothing Then
                                        bInsert = False
                                    End If
                                Case "RecommendationEvaluation".ToLower
                                    ' A null EvaluationID cannot go through CInt, so that case
                                    ' matches on RecommendationID and RecommendationEvaluationID
                                    ' only.
                                    If Not drImport("EvaluationID") Is DBNull.Value Then
                                        Dim d = (From x In oDC.RecommendationEvaluations Where x.RecommendationID = CInt(drImport("RecommendationID")) And x.EvaluationID = CInt(drImport("EvaluationID")) And x.RecommendationEvaluationID = CInt(drImport("RecommendationEvaluationID")) Select x).FirstOrDefault

                                        If Not d Is Nothing Then
                                            bInsert = False
                                        End If
                                    Else
                                        Dim d = (From x In oDC.RecommendationEvaluations Where x.RecommendationID = CInt(drImport("RecommendationID")) And x.RecommendationEvaluationID = CInt(drImport("RecommendationEvaluationID")) Select x).FirstOrDefault
                                        If Not d Is Nothing Then
                                            bInsert = False
                                        End If
                                    End If
                                Case "RecommendationEvaluationAnalyte".ToLower
                                    Dim d = (From x In oDC.RecommendationEvaluationAnalytes Where x.RecommendationEvaluationID = CInt(drImport("RecommendationEvaluationID")) And x.AnalyteID = CInt(drImport("AnalyteID")) Select x).FirstOrDefault
                                    If Not d Is Nothing Then
                                        bInsert = False
                                    End If
                                Case "RecommendationSoilMatePaddocks".ToLower
                                    Dim d = (From x In oDC.RecommendationSoilMatePaddocks Where x.RecommendationSoilMateID = CInt(drImport("RecommendationSoilMateID")) And x.PaddockID = CInt(drImport("PaddockID")) Select x).FirstOrDefault
                                    If Not d Is Nothing Then
                                        bInsert = False
                                    End If
                                Case "SeasonYear".ToLower
                                    ' SeasonYear is matched on its SeasonID and GrowingYear pair,
                                    ' so a season year already created locally under another ID is
                                    ' not inserted twice.
                                    Dim d = (From x In oDC.SeasonYears Where x.SeasonID = CInt(drImport("SeasonID")) And x.GrowingYear = CInt(drImport("GrowingYear")) Select x).FirstOrDefault
                                    If Not d Is Nothing Then
                                        bInsert = False
                                    End If

                            End Select
                            ' The generic insert walks the local table's columns, not the imported
                            ' ones. Every local column must also exist in the import row, or the
                            ' lookup throws and the row is logged as not added. Names go into cmd
                            ' and values into strVal in the same order, and the two are joined at
                            ' the end.
                            If bInsert Then
                                Dim strVal As String = ""
                                ' Example: for a local table T with key XID and columns Name
                                ' (text), Active (boolean) and Note (null in the import), the
                                ' result is INSERT INTO T(XID,Name,Active,Note) VALUES
                                ' (key,formatted Name,1,NULL), followed by the OFF statement.
                                cmd += " INSERT INTO " & myTableName & "(" & mykeyName
                                ' The key value always comes first, so the server's ID is kept.
                                ' This is why cmd starts with the IDENTITY_INSERT ON line.
                                strVal += " VALUES (" & formatSQLString(drImport(mykeyName))
                                drPost = dtPost.NewRow()
                                For Each dc As DataColumn In dtPost.Columns
                                    If dc.ColumnName <> mykeyName Then
                                        ' Password and Licence on the Adviser table are read as
                                        ' bytes, turned into Base64 text and wrapped in a convert
                                        ' to varbinary(max). A DBNull in either column fails the
                                        ' Base64 call, and the row is logged as not added.
                                        If (dc.ColumnName.ToUpper = "PASSWORD" Or dc.ColumnName.ToUpper = "LICENCE") And drImport.Table.TableName.ToUpper = "ADVISER" Then
                                            cmd += "," & dc.ColumnName
                                            strVal += ",convert(varbinary(max)," & formatSQLString(Convert.ToBase64String(drImport(dc.ColumnName))) & ")"
                                        Else
                                            If Not drImport(dc.ColumnName) Is DBNull.Value Then
                                                ' GetDatatype maps the column's .NET type to a type
                                                ' name, and the branches below pick how the value is
                                                ' written.
                                                Select Case GetDatatype(dc.DataType.ToString).ToLower
                                                    ' Columns of this type are left out of both lists,
                                                    ' so the database fills them with its default or
                                                    ' NULL.
                                                    Case "bin.hex"
                                                    Case "string"
                                                        cmd += "," & dc.ColumnName
                                                        strVal += "," & formatSQLString(drImport(dc.ColumnName))
                                                    Case "datetime.iso8601tz"
                                                        If Not drImport(dc.ColumnName) Is DBNull.Value Then
                                                            cmd += "," & dc.ColumnName
                                                            strVal += "," & sqlDateValue(drImport(dc.ColumnName))
                                                        End If
                                                    Case "guid"
                                                        cmd += "," & dc.ColumnName
                                                        strVal += "," & formatSQLString(drImport(dc.ColumnName).ToString)
                                                    ' A value whose text is "true", in any letter case,
                                                    ' is written as 1. Every other non-null value is
                                                    ' written as 0.
                                                    Case "boolean"
                                                        cmd += "," & dc.ColumnName
                                                        If drImport(dc.ColumnName).ToString.ToLower = "true" Then
                                                            strVal += ",1"
                                                        Else
                                                            strVal += ",0"
                                                        End If
                                                    ' Numbers and any other types pass through
                                                    ' formatSQLString the same way strings do.
                                                    Case Else
                                                        cmd += "," & dc.ColumnName
                                                        strVal += "," & formatSQLString(drImport(dc.ColumnName))
                                                End Select
                                            Else
                                                ' A null import value is written as an explicit NULL
                                                ' for every type, including the bin.hex type skipped
                                                ' above.
                                                cmd += "," & dc.ColumnName
                                                strVal += ",NULL"
                                            End If
                                        End If
                                    End If
                                Next
                                cmd += ")"
                                strVal += ") " & vbCrLf & "SET IDENTITY_INSERT " + myTableName + " OFF "
                                cmd += strVal
                            Else
                                ' When a duplicate was found, the statement is replaced by the OFF
                                ' statement alone. No row is written, and the earlier ON prefix is
                                ' dropped with it.
                                cmd = "SET IDENTITY_INSERT " + myTableName + " OFF "
                            End If
                    End Select
                    ' Errors from this call come back through lastError rather than as an
                    ' exception. A failed insert is logged here, and the loop still moves on to
                    ' the next row.
                    m_dataUtil.ExecuteNonQuery(cmd, Nothing)
                    If m_dataUtil.lastError <> "" Then
                        ' The timestamp uses a 12-hour clock with AM or PM.
                        Synchroniser.writeToLog(logFile, Format(Now(), "yyyy-MM-dd hh:mm:ss tt") + "Table " + myTableName + " - " + m_dataUtil.lastError + vbCrLf)
                    End If
                Else
                    ' On the update path the local row gets the imported values in memory, and the
                    ' adapter writes them below.
                    Try
                        ' SeasonYear rows are always overwritten, column by column, whatever their
                        ' DateModified. Each column has its own Try, so one bad column is logged
                        ' and the rest are still copied.
                        If myTableName.ToLower = "seasonyear" Then
                            ' Candidate for update, only if update
                            For Each dc As DataColumn In dtPost.Columns
                                Try
                                    drPost(dc.ColumnName) = drImport(dc.ColumnName)
                                Catch ex As Exception
                                    Synchroniser.writeToLog(logFile, Format(Now(), "yyyy-MM-dd hh:mm:ss tt") + (" Table " + myTableName + " - " + ex.Message + vbCrLf))
                                End Try
                            Next

                        Else
                            ' A local row with no DateModified is always overwritten with the
                            ' imported values.
                            If drPost("DateModified") Is DBNull.Value Then
                                For Each dc As DataColumn In dtPost.Columns
                                    drPost(dc.ColumnName) = drImport(dc.ColumnName)
                                Next
                            Else
                                ' Otherwise the import wins only when its DateModified is later
                                ' than the local one. Equal or older timestamps leave the local
                                ' row unchanged. A missing or null import DateModified makes this
                                ' comparison fail into the catch below.
                                If drImport("DateModified") > drPost("DateModified") Then
                                    ' Every local column is copied, the key included. A column
                                    ' missing from the import throws part way through, leaving the
                                    ' columns before it already changed.
                                    For Each dc As DataColumn In dtPost.Columns
                                        drPost(dc.ColumnName) = drImport(dc.ColumnName)
                                    Next
                                End If
                            End If
                        End If  ' encapsulated this into a specific test of SeasonYear to avoid any possible conflict with updates.
                    Catch ex As Exception
                        ' A failure while copying values is logged here. The adapter update below
                        ' still runs for whatever was copied.
                        Synchroniser.writeToLog(logFile, Format(Now(), "yyyy-MM-dd hh:mm:ss tt") + " Table " + myTableName + " - " + ex.Message + vbCrLf)
                    End Try
                    Try
                        If dtImport.Rows.Count > 0 Then
                            ' Update sends only rows whose state has changed, so an unchanged row
                            ' costs no database call. It runs once per imported row and writes at
                            ' most the row just changed.
                            sdaPost.Update(dtPost)
                            ' AcceptChanges clears the changed state, so the next Update call does
                            ' not send this row again.
                            dtPost.AcceptChanges()
                        End If
                    Catch ex As Exception
                        Synchroniser.writeToLog(logFile, Format(Now(), "yyyy-MM-dd hh:mm:ss tt") + " Table " + myTableName + " - " + ex.Message + vbCrLf)
                    End Try
                End If
            Catch ex As Exception
                ' The warning names the table, the key column and the key value of the row that
                ' failed, along with the exception message.
                Synchroniser.writeToLog(logFile, Format(Now(), "yyyy-MM-dd hh:mm:ss tt") + " " + "WARNING Table " + myTableName + "." + mykeyName + "  " & drImport(mykeyName).ToString & " could not be added: " & ex.Message & vbCrLf)
            End Try
        Next

    End Sub

    ''' <summary>
    ''' Turns a date value into SQL text for the insert statements. Nothing or DBNull becomes the
    ''' bare keyword NULL. Anything else is turned into text by string concatenation, so its format
    ''' follows the current culture. That text is wrapped in convert with style 103, which SQL
    ''' Server reads as day, then month, then year.
    ''' </summary>
    Private Shared Function sqlDateValue(ByVal value As Object) As String
        If value Is Nothing OrElse value Is DBNull.Value Then Return "NULL"
        Dim text As String = "" & value
        ' Doubling each single quote keeps the text inside one SQL literal, so a value holding a'b
        ' is written as 'a''b'.
        Return "convert(datetime,'" & text.Replace("'", "''") & "',103)"
    End Function

#End Region

End Class
End Namespace
