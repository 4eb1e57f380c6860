' Reads a tab-delimited lab results text file, turns its marked lines into a LabResult object
' tree, writes that tree as XML next to the input file and returns it. loadOldImportFile reads and
' trims the lines into _oldImportLines, then calls buildOldXML. buildOldXML splits the stored
' lines into groups by SampleRef order and fills each group's fields from the group's first line.
' buildOldXMLAddLabTest turns every line of a group into a LabTest with fixed soil and plant
' values and a variable list of analytes. Field positions come from the order of the oldMapping
' members, and _labResult carries the result between the methods.
Imports System.IO
Imports System.Xml.Serialization

Namespace LabTest

    Public Class LabTestImportText

        ''' <summary>
        ''' Each member's position is the zero-based field index in a tab-split line, so Origin is
        ''' 0, SampleRef 17 and WorkStationStamp 57. Inserting or reordering members shifts every
        ''' read, and the analyte triples are read from index 58, just past the last member.
        ''' </summary>
        Private Enum oldMapping
            Origin
            AnalysisDate
            AdviserEmail
            AdviserEmail2
            GrowerAccount
            LabNo
            AdviserName
            ShireName
            GrowerName
            TownName
            ShireCode
            PaddockName
            SampleType
            LabEmailStatus
            BatchYear
            BatchSubsystem
            BatchName
            SampleRef
            Barcode
            BatchSeq
            PU0BacreCrop
            ReceivedDate
            SamplingDate
            SampleMonth
            SampleDepthCode
            AreaManager
            GridReference
            SampleGroupCount
            PaddockArea
            Zone
            PUm1BacreCrop
            PUm2BacreCrop
            PU0PastureGrazingUse
            xxClover
            LatitudeGPS
            LongitudeGPS
            Altitude
            SoilTexture
            GravelPercent
            SoilColour
            PU0BacreCropOther
            PlantingDate
            IrrigationUsed
            EmergenceDate
            EmergenceDaySince
            PU0PastureTargetYield
            BacrePlantPart
            BacrePlantPartOther
            PlantCount
            PlantWeight
            GrowthStage
            GrowthComparative
            SoilType
            UserName
            ProgramID
            EmailDate
            EmailTime
            WorkStationStamp
        End Enum

        ''' <summary>
        ''' The first field of each accepted line must equal this value, compared after lower-casing
        ''' both sides, so "csbptst" also matches.
        ''' </summary>
        Private Const cImportCSBPTEST As String = "CSBPTST"

        ''' <summary>
        ''' Stays Nothing until buildOldXML runs, which is how loadOldImportFile comes to return
        ''' Nothing when no marked lines were read.
        ''' </summary>
        Private _labResult As LabResult = Nothing
        ''' <summary>
        ''' Each element is the String array of trimmed fields for one accepted line. It is never
        ''' cleared, so lines from every call on the same instance accumulate here.
        ''' </summary>
        Private _oldImportLines As ArrayList = New ArrayList()

        Public Function loadOldImportFile(ByVal importFilename As String) As LabResult
            '
            ' read all lines of importfile
            ' break into tab delimited fields and trim
            ' arraylist each line to _importLines to be processed later
            '
            Dim importFile As Integer = FreeFile()
            ' Uses VB file-number I/O: FreeFile supplies an unused number, and FileClose below
            ' releases it.
            FileOpen(importFile, importFilename, OpenMode.Input)
            While Not EOF(importFile)
                Dim importLine As String = LineInput(importFile)
                ' A blank line splits into a single empty field, so it fails the marker test and
                ' ends the read.
                Dim importFields() As String = Split(importLine, vbTab)
                For ix As Integer = 0 To importFields.Length - 1
                    importFields(ix) = Trim(importFields(ix))
                Next
                ' Only lines whose first field is the RALTEVIA test marker, in any letter case, are
                ' taken. The first line without it ends the read, and any lines after it are
                ' ignored even if they carry the marker.
                If Trim(importFields(0).ToLower) <> cImportCSBPTEST.ToLower Then
                    Exit While
                End If
                _oldImportLines.Add(importFields)
            End While
            FileClose(importFile)
            '
            ' trap invalid file here
            '
            If _oldImportLines.Count = 0 Then
                MsgBox("Invalid Import File - No test results found" & vbNewLine _
                        & "Import Aborted", MsgBoxStyle.Critical, "Test Data Import")
            Else
                '
                ' build XML in memory
                '
                buildOldXML(importFilename)
            End If
            ' Errors from the date and number conversions in the build methods are not caught here
            ' and pass to the caller.
            Return _labResult
        End Function

        Private Sub buildOldXML(ByVal importFilename As String)

            ' The output goes beside the input with its extension replaced, so "results.txt"
            ' produces "results.xml", overwriting any existing file.
            Dim exportFilename As String = IO.Path.ChangeExtension(importFilename, ".xml")

            Dim labResultSerializer As XmlSerializer = _
                    New XmlSerializer(GetType(LabResult))

            ' The writer is opened before any line is converted, so a conversion error still
            ' leaves an empty output file, which the Finally block closes.
            Dim objStreamWriter As New StreamWriter(exportFilename)
            Try

            _labResult = New LabResult

            '
            ' first line in file holds the Origin and version
            '
            _labResult.Orgin = "RALTEVIA"
            _labResult.Version = 1

            ' Grown by one slot per group with ReDim Preserve, then attached to the result once
            ' every group is built.
            Dim groups() As LabResultLabTestGroup = Nothing
            Dim groupCount As Integer = 0
            Dim zCount As Integer = 0

            ' At the top of each pass zCount points at the first line of the next unprocessed
            ' group.
            Do While zCount <= _oldImportLines.Count - 1

                Dim importFields() As String = _oldImportLines.Item(zCount)

                Dim zFrom As Integer = zCount
                Dim zTo As Integer
                Dim sampleRef As String
                '
                ' build one labtestgroup
                '
                Do While True
                    sampleRef = importFields(oldMapping.SampleRef)
                    zTo = zCount
                    zCount += 1
                    If zCount > _oldImportLines.Count - 1 Then
                        Exit Do
                    End If
                    importFields = _oldImportLines.Item(zCount)
                    ' Equal refs also end the group, so two lines sharing a SampleRef always land
                    ' in separate groups.
                    If Not sampleRef < importFields(oldMapping.SampleRef) Then
                        Exit Do
                    End If
                Loop
                '
                ' build LabResultLabTestGroup
                '
                Dim importLine() As String = _oldImportLines.Item(zFrom)

                Dim labTestGroup As LabResultLabTestGroup = _
                        New LabResultLabTestGroup
                Dim labTestGroupRALTEVIA As LabResultLabTestGroupLabTestGroupRALTEVIA = _
                        New LabResultLabTestGroupLabTestGroupRALTEVIA

                ' Group-level values come only from the group's first line, so differing values on
                ' later lines of the same group are ignored.
                With labTestGroup
                    .GrowerName = importLine.GetValue(oldMapping.GrowerName)
                    .TownName = importLine.GetValue(oldMapping.TownName)
                    .FarmName = " "
                    .SampleGroupCount = importLine.GetValue(oldMapping.SampleGroupCount)
                    .SampleMonth = importLine.GetValue(oldMapping.SampleMonth)
                    ' Fixed values, not read from the file.
                    .CropYear = 2002
                    .CropSeason = 3
                    .LabTestGroupRALTEVIA = labTestGroupRALTEVIA
                End With

                ' The yes/no flags and fertiliser and vegetation texts are fixed literals. Only
                ' the fields below come from the import line.
                With labTestGroupRALTEVIA
                    .GPSUsed = "N"
                    .VRTCompound = "N"
                    .PatchOutTDFertilizers = "N"
                    .PatchOutTDAmendments = "N"
                    .VRTTDFertilizers = "N"
                    .VRTTDAmendments = "N"
                    .PastFertilizerUse = "Urea"
                    .OriginalVegetation = "Clover"
                    .FoliarSpray3Month = "N"
                    .FertilizerAmendment3Month = "N"
                    .GrowthProblemsObserved = "N"
                    .AddFert = "N"
                    .AddFertVRT = "N"
                    .Foliar = "N"
                    .FoliarPatchOut = "N"
                    .FertAmendThisSeason = "None"
                    .FertHerbInLastMonth = "None"
                    .AdviserName = importLine.GetValue(oldMapping.AdviserName)
                    .AdviserEmail = importLine.GetValue(oldMapping.AdviserEmail)
                    .AdviserEmail2 = importLine.GetValue(oldMapping.AdviserEmail2)
                    .GrowerAccount = importLine.GetValue(oldMapping.GrowerAccount)
                    .ShireName = importLine.GetValue(oldMapping.ShireName)
                    .ShireCode = importLine.GetValue(oldMapping.ShireCode)
                    .AreaManager = importLine.GetValue(oldMapping.AreaManager)
                    .LabEmailStatus = importLine.GetValue(oldMapping.LabEmailStatus)
                    .BatchSubSystem = importLine.GetValue(oldMapping.BatchSubsystem)
                    .IrrigationUsed = importLine.GetValue(oldMapping.IrrigationUsed)
                    .UserName = importLine.GetValue(oldMapping.UserName)
                    .ProgramID = importLine.GetValue(oldMapping.ProgramID)
                    ' CDate parses with the current culture and throws if the text is not a date,
                    ' which aborts the whole import.
                    .EmailDate = CDate(importLine.GetValue(oldMapping.EmailDate))
                    .EmailTime = CDate(importLine.GetValue(oldMapping.EmailTime))
                    .WorkStationStamp = importLine.GetValue(oldMapping.WorkStationStamp)
                End With

                '
                ' build LabResultLabTestGroupLabTest items
                '
                buildOldXMLAddLabTest(zFrom, zTo, labTestGroup)

                ' Built after its LabTests are attached, so each group is complete before it
                ' enters the array.
                ReDim Preserve groups(groupCount)
                groups(groupCount) = labTestGroup
                groupCount += 1
            Loop
            _labResult.LabTestGroup = groups


            ' Serialization runs only after every group converted without error, so the file holds
            ' either the full result or nothing.
            labResultSerializer.Serialize(objStreamWriter, _labResult)
            Finally
            objStreamWriter.Close()
            End Try

        End Sub

        ''' <summary>
        ''' Converts lines groupFrom through groupTo, both inclusive, into one LabTest each and
        ''' assigns the array to the group.
        ''' </summary>
        Private Sub buildOldXMLAddLabTest(ByVal groupFrom As Integer, ByVal groupTo As Integer, ByVal labTestGroup As LabResultLabTestGroup)

            Dim labTests(groupTo - groupFrom) As LabResultLabTestGroupLabTest

            For zCount As Integer = groupFrom To groupTo

                Dim importLine() As String = _oldImportLines.Item(zCount)
                Dim labTest As LabResultLabTestGroupLabTest = New LabResultLabTestGroupLabTest
                Dim labTestRALTEVIA As LabResultLabTestGroupLabTestLabTestRALTEVIA = New LabResultLabTestGroupLabTestLabTestRALTEVIA

                With labTest

                    ' XmlSerializer writes an optional value-type member only when its matching
                    ' Specified flag is True, which is why each flag is set alongside its value.
                    .PaddockSectionAreaSpecified = True
                    .PaddockSectionArea = importLine.GetValue(oldMapping.PaddockArea)
                    .PaddockSectionAreaPercentSpecified = True
                    .PaddockSectionAreaPercent = 100
                    .LabNo = importLine.GetValue(oldMapping.LabNo)
                    .SamplingDate = CDate(importLine.GetValue(oldMapping.SamplingDate))
                    .GridReference = importLine.GetValue(oldMapping.GridReference)
                    .PaddockName = importLine.GetValue(oldMapping.PaddockName)
                    .PaddockArea = importLine.GetValue(oldMapping.PaddockArea)
                    .PaddockAreaSpecified = True
                    .SampleRef = importLine.GetValue(oldMapping.SampleRef)
                    .LatitudeGPS = importLine.GetValue(oldMapping.LatitudeGPS)
                    .LongitudeGPS = importLine.GetValue(oldMapping.LongitudeGPS)
                    .Altitude = importLine.GetValue(oldMapping.Altitude)

                    ' The section name reuses the SampleRef just read, so it must come after that
                    ' assignment inside the With block.
                    .PaddockSectionName = .SampleRef

                    .LabTestRALTEVIA = labTestRALTEVIA

                End With

                With labTestRALTEVIA
                    ' These members get fixed literals; the file supplies none of them.
                    .SampleTypeOther = "xxx"
                    .BacreHortiTypeOther = "xxx"
                    .PU0HortiCrop = 0
                    .PU0HortiCropOther = "xxx"
                    .PU1BacreCrop = 0
                    .PU1BacreCropOther = "xxx"
                    .PU1HortiCrop = 0
                    .PU1HortiCropOther = "xxx"
                    .PU0CropVariety = "xxx"
                    .PU0CropTargetYieldSpecified = True
                    .PU0CropTargetYield = 0
                    .PU0CropTargetQuality = "xxx"

                    ' Both dates use CDate, so unparseable text throws and stops the import.
                    .AnalysisDate = CDate(importLine.GetValue(oldMapping.AnalysisDate))
                    .ReceivedDate = CDate(importLine.GetValue(oldMapping.ReceivedDate))
                    .BatchYear = importLine.GetValue(oldMapping.BatchYear)
                    .BatchName = importLine.GetValue(oldMapping.BatchName)
                    .BatchSeq = importLine.GetValue(oldMapping.BatchSeq)
                    .SampleType = importLine.GetValue(oldMapping.SampleType)
                    .Zone = importLine.GetValue(oldMapping.Zone)
                    .Barcode = importLine.GetValue(oldMapping.Barcode)
                    .PU0BacreCrop = importLine.GetValue(oldMapping.PU0BacreCrop)
                    .PU0BacreCropOther = importLine.GetValue(oldMapping.PU0BacreCropOther)
                    ' Always "B" for imported tests.
                    .BacreHortiType = "B"

                End With
                '
                ' add soil tests
                '
                Dim labTestRALTEVIASoil As LabResultLabTestGroupLabTestLabTestRALTEVIASoil = New LabResultLabTestGroupLabTestLabTestRALTEVIASoil

                With labTestRALTEVIASoil
                    .PU0PastureGrazingUseOther = "xxx"
                    .PU0PastureTargetDSE = 0
                    .PU0PastureTargetDSESpecified = True
                    .PU0PastureLegumePercent = 0

                    .PUm1LupinYield = 0
                    .PUm1LupinYieldSpecified = True
                    .PUm1LupinHI = 0

                    .PUm1PastureProduction = 0
                    .PUm1PastureProductionSpecified = True

                    .PUm1PastureDSE = 0
                    .PUm1PastureDSESpecified = True

                    .PUm1PastureLegumePercent = 0

                    .PUm2LupinYield = 0
                    .PUm2LupinYieldSpecified = True
                    .PUm2LupinHI = 0

                    .PUm2PastureProduction = 0
                    .PUm2PastureProductionSpecified = True

                    .PUm2PastureDSE = 0
                    .PUm2PastureDSESpecified = True

                    .PUm2PastureLegumePercent = 0

                    ' Defaults of 0 to 10 stay in force for any depth code not matched below.
                    .SampleDepthFrom = 0
                    .SampleDepthFromSpecified = True
                    .SampleDepthTo = 10
                    .SampleDepthToSpecified = True

                    ' The enum members only supply the numbers here: Origin is 0, ShireCode 10 and
                    ' PU0BacreCrop 20. So code 10 gives 10 to 20 and code 20 gives 20 to 30.
                    ' Non-numeric text reads as 0 through Val and keeps 0 to 10.
                    Select Case CInt(Val(importLine.GetValue(oldMapping.SampleDepthCode)))
                        Case oldMapping.Origin
                            .SampleDepthFrom = 0
                            .SampleDepthTo = 10
                        Case oldMapping.ShireCode
                            .SampleDepthFrom = 10
                            .SampleDepthTo = 20
                        Case oldMapping.PU0BacreCrop
                            .SampleDepthFrom = 20
                            .SampleDepthTo = 30
                    End Select

                    .PU0PastureGrazingUse = importLine.GetValue(oldMapping.PU0PastureGrazingUse)
                    ' CSng throws on non-numeric text, so empty target yield or texture fields
                    ' abort the import.
                    .PU0PastureTargetYield = CSng(importLine.GetValue(oldMapping.PU0PastureTargetYield))
                    .PU0PastureTargetYieldSpecified = True
                    .PUm1BacreCrop = importLine.GetValue(oldMapping.PUm1BacreCrop)
                    .PUm2BacreCrop = importLine.GetValue(oldMapping.PUm2BacreCrop)
                    .GravelPercent = importLine.GetValue(oldMapping.GravelPercent)
                    .SoilTexture = CSng(importLine.GetValue(oldMapping.SoilTexture))
                    .SoilTextureSpecified = True
                    .SoilColour = importLine.GetValue(oldMapping.SoilColour)

                End With
                labTest.LabTestRALTEVIASoil = labTestRALTEVIASoil
                '
                ' add plant test
                '
                Dim labTestCSBPplant As LabResultLabTestGroupLabTestLabTestRALTEVIAPlant = New LabResultLabTestGroupLabTestLabTestRALTEVIAPlant
                With labTestCSBPplant
                    .PlantWeight = 0
                    .PlantWeightSpecified = True
                    .PlantCount = 0
                    ' Both plant dates are the date of the import run, not values from the file.
                    .PlantingDate = Today
                    .PlantingDateSpecified = True
                    .EmergenceDate = Today
                    .EmergenceDateSpecified = True
                    .EmergenceDay = 0
                    .EmergenceDaySince = 0
                    .BacrePlantPart = 0
                    .BacrePlantPartOther = "xxx"
                    .HortiPlantPart = 0
                    .HortiPlantPartOther = "xxx"
                    .GrowthStage = 0
                    .GrowthStageOther = "xxx"
                    .GrowthComparative = 0
                    .SoilType = 0
                    .GravelPresent = "xxx"

                End With
                labTest.LabTestRALTEVIAPlant = labTestCSBPplant

                ' Counts analyte triples starting at field 58 and stops at the first triple whose
                ' test name is blank. For a line of 64 fields, tCount takes 58 and 61, so aCount
                ' ends at 1 and two analytes are read from fields 58 to 60 and 61 to 63.
                Dim aCount As Integer = -1
                Dim tCount As Integer
                For tCount = 58 To importLine.Length - 1 Step 3
                    If importLine.GetValue(tCount) = "" Then
                        Exit For
                    End If
                    aCount += 1
                Next
                ' When no triple was found aCount is -1 and this declares a zero-length array, so
                ' the LabTest gets an empty analyte list.
                Dim analytes(aCount) As LabResultLabTestGroupLabTestAnalyte
                For tCount = 0 To aCount
                    Dim ix As Integer = (tCount * 3) + 58
                    Dim analyte As LabResultLabTestGroupLabTestAnalyte = New LabResultLabTestGroupLabTestAnalyte()
                    With analyte
                        .Test = importLine.GetValue(ix)
                        .Method = importLine.GetValue(ix + 1)
                        .Value = importLine.GetValue(ix + 2)
                    End With
                    analytes(tCount) = analyte
                Next
                labTest.Analyte = analytes
                ' zCount - groupFrom maps the file line index to the zero-based slot in labTests.
                labTests(zCount - groupFrom) = labTest
            Next


            labTestGroup.LabTest = labTests

        End Sub

    End Class

End Namespace
