' Gathers what a recommendation report needs for one lab test and paddock section: the lab test,
' its group and section, its analyte results, and the evaluation, all loaded when the matching ID
' properties are set. Analyte lookups resolve an eval model and parameter to a
' Ref_EvalModelAnalyte, then to an analyte ID, which is widened through the analyte group, and
' finally to the first matching LabTestAnalyte row. Apply amounts and status text come from the
' Extra scenario. The crop cycle held in m_CropCycle picks the field; the overloads that take a
' cycle set it, and later calls keep using it. Descriptive report text (farm, paddock, season,
' dates, depths, soil colour and texture) comes from the lab test, its RALTEVIA records, or the
' SoilMate part of localRecommendation, with the management zone and season year cached on first
' use. localRecommendation must be set before most members are used, because many of them read it
' without checking for Nothing.
Option Strict Off
Imports System.Linq
Imports System.Collections.Generic
Imports SoilMate.Linq
Imports SoilMate.Data
Imports SoilMate.Data.DataUtil

Namespace Recommendation
Public Class localRecommendationEvaluation
    ''' <summary>
    ''' Owning recommendation. Its EvalModelAnalyteCollection, AnalyteGroup, dtAnalytes, blend
    ''' collection, Evaluations and SoilMate part are read through this field, so it must be
    ''' assigned before EvaluationID is set or any analyte, amount or depth method is called.
    ''' </summary>
    Public localRecommendation As localRecommendation
    ''' <summary>
    ''' Collection that holds this evaluation. getActualAmount uses this evaluation's position in it
    ''' as the index into each blend's Rate, so the evaluation must be a member.
    ''' </summary>
    Public localRecommendationEvaluationCollection As localRecommendationEvaluationCollection
    Public EvaluationModelParameter As SoilMate.Data.EvaluationModelParameter
    Public GrainGrade As SoilMate.Data.RALTEVIA_GrainGrade
    Public otherNonTested As Boolean = False
    Public blendSelectionRequired As Boolean

    ''' <summary>
    ''' Builds one scenario for each of slots 1 to 3 and gives each a reference back to this
    ''' evaluation. Slot 0 of the array is never filled.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        ' Slots 1 to 3 match the range that the Scenario indexer accepts and the slot that Extra
        ' reads.
        For A = 1 To 3
            m_localRecommendationEvaluationScenario(A) = New localRecommendationEvaluationScenario(Me)
        Next

    End Sub

    ''' <summary>
    ''' Shared helper for the GetDBField, getRefText and getData lookups used by the report text
    ''' methods.
    ''' </summary>
    Private m_dataUtil As New DataUtil
    ''' <summary>
    ''' Starts at 1 and selects which numbered adjusted or actual apply amount field is read and
    ''' which blends count in getActualAmount. Only the overloads that take a crop cycle change it,
    ''' and the new value stays for every later call that has no cycle argument.
    ''' </summary>
    Private m_CropCycle As Integer = 1
    ''' <summary>
    ''' An upper bound of 3 gives four slots, 0 to 3; the code uses only 1 to 3.
    ''' </summary>
    Private m_localRecommendationEvaluationScenario(3) As localRecommendationEvaluationScenario
    Private m_recommendationEvaluationID As Long
    ''' <summary>
    ''' The -1 start matters because the setter returns early when the value is unchanged. Assigning
    ''' -1 to a new object therefore loads nothing.
    ''' </summary>
    Private m_labTestID As Long = -1
    Private m_labTest As SoilMate.Data.LabTest = Nothing
    Private m_labTestGroup As SoilMate.Data.LabTestGroup = Nothing
    Private m_evaluationID As Long = -1
    Private m_evaluation As Evaluation = Nothing
    Private m_paddockSectionID As Long = -1
    Private m_paddockSection As SoilMate.Data.PaddockSection = Nothing


    ''' <summary>
    ''' Created by getGrowsingSeason on first use and then kept for every later call.
    ''' </summary>
    Private m_seasonYear As SoilMate.Data.SeasonYear = Nothing
    ''' <summary>
    ''' Result rows for the current lab test. Nothing when loading failed or when any analyte ID
    ''' appears more than once.
    ''' </summary>
    Private m_labTestAnalyteCollection As List(Of Linq.LabTestAnalyte)
    Private m_localBlendRequiredRateCollection As localBlendRequiredRateCollection

    ''' <summary>
    ''' Reads the name from m_paddockSection, so a section must have been loaded through LabTestID
    ''' or PaddockSectionID, or built with CreatePaddockSection.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return m_paddockSection.PaddockSectionName
    End Function

    ''' <summary>
    ''' Builds a new paddock section in Add mode with ID 0 and sets only its name.
    ''' m_paddockSectionID is left unchanged.
    ''' </summary>
    Public Sub CreatePaddockSection(ByVal Name As String)
        m_paddockSection = New SoilMate.Data.PaddockSection(SoilMate.Data.PaddockSection.KeyCols.ManagementZoneID, 0)
        m_paddockSection.loadDetail(EditModes.Add, 0)
        m_paddockSection.PaddockSectionName = Name
    End Sub

    Public Property RecommendationEvaluationID() As Long

        Get
            Return m_recommendationEvaluationID
        End Get
        Set(ByVal value As Long)
            m_recommendationEvaluationID = value
        End Set
    End Property
    ''' <summary>
    ''' Setting a new ID loads the lab test, its group, its paddock section and its analyte rows, in
    ''' that order.
    ''' </summary>
    Public Property LabTestID() As Long
        Get
            Return m_labTestID
        End Get

        Set(ByVal value As Long)
            ' Assigning the current ID again returns at once, so nothing is reloaded. To force a
            ' reload, assign a different value first.
            If m_labTestID = value Then Exit Property
            m_labTestID = value

            ' One LabTest object is created with the RALTEVIA result source and then reused for
            ' every later ID.
            If m_labTest Is Nothing Then
                m_labTest = New SoilMate.Data.LabTest(SoilMate.Data.LabTest.ResultSources.RALTEVIA)
            End If

            ' When the lab test loads, the group and the paddock section are loaded from IDs
            ' stored on it. Each one that fails to load becomes Nothing on its own.
            ' m_paddockSectionID is not updated, so the PaddockSectionID getter can differ from
            ' the section held here.
            If m_labTest.loadDetail(EditModes.Edit, m_labTestID) Then
                m_labTestGroup = New SoilMate.Data.LabTestGroup
                If m_labTestGroup.loadDetail(EditModes.Edit, m_labTest.LabTestGroupID) = False Then
                    m_labTestGroup = Nothing
                End If

                ' A fresh section object replaces whatever PaddockSectionID loaded earlier.
                m_paddockSection = New SoilMate.Data.PaddockSection
                Try
                    If m_paddockSection.loadDetail(EditModes.Edit, m_labTest.PaddockSectionID) = False Then
                        m_paddockSection = Nothing
                    End If
                Catch ex As Exception
                    m_paddockSection = Nothing
                End Try

            Else
                ' On a failed load the lab test and group are cleared, but any paddock section
                ' loaded earlier is kept.
                m_labTest = Nothing
                m_labTestGroup = Nothing
            End If

            ' The analyte rows are queried by m_labTestID even when the lab test itself failed to
            ' load.
            Try
                Dim MyData As New SoilMate_LinqDataContext(g_connectionString)
                m_labTestAnalyteCollection = (From LabTestAnalyte In MyData.LabTestAnalytes
                                              Where LabTestAnalyte.LabTestID = m_labTestID Select LabTestAnalyte).ToList

                ' Groups rows by AnalyteID and keeps only groups with more than one row. For
                ' example, rows with analyte IDs 5, 5 and 7 give one group, for analyte 5.
                Dim Result = (From LabTestAnalyte In m_labTestAnalyteCollection
                          Group LabTestAnalyte By AnalyteID = LabTestAnalyte.AnalyteID Into AnalyteGroup = Group
                          Where AnalyteGroup.Count > 1).ToList


                ' A duplicated analyte makes the list Nothing. Later lookups that pass no list of
                ' their own then find no row, because querying Nothing throws and
                ' getLabTestAnalyte catches the error and returns False.
                If Result.Count > 0 Then
                    m_labTestAnalyteCollection = Nothing
                End If


            Catch ex As Exception
                ' A database or query error also leaves the list Nothing.
                m_labTestAnalyteCollection = Nothing
            End Try


        End Set
    End Property

    Public ReadOnly Property LabTest() As SoilMate.Data.LabTest
        Get
            Return m_labTest
        End Get
    End Property

    Public ReadOnly Property LabTestGroup() As SoilMate.Data.LabTestGroup
        Get
            Return m_labTestGroup
        End Get
    End Property

    ''' <summary>
    ''' Loads the paddock section by ID, independently of the section the LabTestID setter loads.
    ''' Whichever setter runs last decides m_paddockSection.
    ''' </summary>
    Public Property PaddockSectionID() As Long
        Get
            Return m_paddockSectionID
        End Get
        Set(ByVal value As Long)
            If m_paddockSectionID = value Then Exit Property
            m_paddockSectionID = value

            ' The existing section object is reused for the new ID. After a failed load it is set
            ' to Nothing, so the next assignment builds a new one.
            If m_paddockSection Is Nothing Then
                m_paddockSection = New SoilMate.Data.PaddockSection
            End If

            If m_paddockSection.loadDetail(EditModes.Edit, m_paddockSectionID) = False Then
                m_paddockSection = Nothing
            End If

        End Set
    End Property
    Public ReadOnly Property PaddockSection() As SoilMate.Data.PaddockSection
        Get
            Return m_paddockSection
        End Get
    End Property


    ''' <summary>
    ''' Setting a new ID looks up the evaluation through localRecommendation.Evaluations. Setting
    ''' the same ID again does nothing.
    ''' </summary>
    Public Property EvaluationID() As Long
        Get
            Return m_evaluationID
        End Get
        Set(ByVal value As Long)
            If m_evaluationID = value Then Exit Property
            m_evaluationID = value
            m_evaluation = localRecommendation.Evaluations.getEvaluation(m_evaluationID)
        End Set
    End Property

    Public ReadOnly Property Evaluation() As Evaluation
        Get
            Return m_evaluation
        End Get
    End Property


    Public ReadOnly Property LabTestAnalyteCollection() As List(Of Linq.LabTestAnalyte)
        Get
            Return m_labTestAnalyteCollection
        End Get
    End Property


    ''' <summary>
    ''' Finds the Ref_EvalModelAnalyte for a model and parameter in the recommendation's collection.
    ''' With no match it returns Nothing, and with one match it returns that match. With several
    ''' matches, it takes the first whose AnalyteID is stored under the chosen lab test, or the
    ''' first match if none is. For example, candidates for analytes 10 and 20 with stored analytes
    ''' {20} give the candidate for 20, and with no stored analytes give the candidate for 10. Any
    ''' exception returns Nothing.
    ''' </summary>
    Public Function getEvalModelAnalyte(ByVal evalModel As EvalModels, ByVal evalModelParameter As EvalModelParameters) As Ref_EvalModelAnalyte

        Try

            Dim intLabTestID As Integer = 0
            ' When several match and no preferred analyte is found, this holds the first match's
            ' EvalModelAnalyteID.
            Dim intLabTestAnalyteID As New Nullable(Of Integer)(0)

            'If a proven recommendation get the analee being used
            If localRecommendation Is Nothing Then Return Nothing
            If localRecommendation.EvalModelAnalyteCollection Is Nothing Then Return Nothing

            ' The data context is used only for the stored analyte ID query below.
            Dim MyData As New SoilMate_LinqDataContext(g_connectionString)


            ' The lab test ID stays 0 unless ShowSMEA is on and the recommendation has a SoilMate
            ' part (a RALTEVIA one has none). Then the SoilMate lab test's ID is used, and its
            ' stored analytes decide the preference.
            If g_currentUserLicenceDetail.ShowSMEA AndAlso localRecommendation.localRecommendationSoilMate IsNot Nothing Then
                intLabTestID = CType(localRecommendation.localRecommendationSoilMate.LabTestID, Integer)
            End If

            'See if there is a sample in the main table
            Dim AnalyteIDArray As List(Of Integer) = (From x In MyData.LabTestAnalytes
                                                     Where x.LabTestID = intLabTestID Select x.AnalyteID).ToList

            ' Candidates are matched on both the model ID and the parameter ID.
            Dim tempEvalModelAnalyteA As List(Of Ref_EvalModelAnalyte) = (From EvalModelAnalyte In localRecommendation.EvalModelAnalyteCollection
                    Where EvalModelAnalyte.EvalModelID = evalModel And EvalModelAnalyte.EvalModelParameterID = evalModelParameter).ToList

            ' The stored-analyte preference applies only when there is more than one candidate.
            If tempEvalModelAnalyteA.Count > 1 Then
                'Find the first preferred analyte
                Dim tempAnalyte As Ref_EvalModelAnalyte
                ' Default choice, used when no candidate's analyte is stored.
                intLabTestAnalyteID = tempEvalModelAnalyteA(0).EvalModelAnalyteID
                ' The first candidate, in collection order, whose analyte is stored wins.
                For Each tempAnalyte In tempEvalModelAnalyteA
                    If AnalyteIDArray.Contains(tempAnalyte.AnalyteID) Then
                        intLabTestAnalyteID = tempAnalyte.EvalModelAnalyteID
                        Exit For
                    End If
                Next
                ' Fetches the chosen item again by EvalModelAnalyteID from the whole collection.
                Dim tempEvalModelAnalyte = (From EvalModelAnalyte In localRecommendation.EvalModelAnalyteCollection
                        Where EvalModelAnalyte.EvalModelAnalyteID = intLabTestAnalyteID).FirstOrDefault

                If tempEvalModelAnalyte Is Nothing Then Return Nothing
                MyData = Nothing
                Return tempEvalModelAnalyte
            Else
                ' With zero or one candidate the same filter runs again, and FirstOrDefault
                ' returns Nothing for zero.
                Dim tempEvalModelAnalyte = (From EvalModelAnalyte In localRecommendation.EvalModelAnalyteCollection
                        Where EvalModelAnalyte.EvalModelID = evalModel And EvalModelAnalyte.EvalModelParameterID = evalModelParameter).FirstOrDefault

                If tempEvalModelAnalyte Is Nothing Then Return Nothing
                MyData = Nothing
                Return tempEvalModelAnalyte
            End If

        Catch ex As Exception
            Dim tmp As String = ex.Message
            Return Nothing
        End Try

    End Function


    ''' <summary>
    ''' Returns ResultValue of the row resolved from the model and parameter. It returns Nothing
    ''' when no eval model analyte or no row is found, or when the row has no value. The optional
    ''' list lets a caller search rows other than the loaded ones.
    ''' </summary>
    Public Function getAnalyteValue(ByVal EvalModel As EvalModels, ByVal EvalModelParameter As EvalModelParameters, Optional ByVal LabTestAnalyteCollection As List(Of Linq.LabTestAnalyte) = Nothing) As Double?
        Dim LabTestAnalyte = getLabTestAnalyte(EvalModel, EvalModelParameter, LabTestAnalyteCollection)
        If LabTestAnalyte Is Nothing Then
            Return Nothing
        Else
            Return LabTestAnalyte.ResultValue
        End If

    End Function


    ''' <summary>
    ''' Goes through the group-widening lookup, so a value from another member of the analyte's
    ''' group can be returned.
    ''' </summary>
    Public Function getAnalyteValue(ByVal AnalyteID As Integer, Optional ByVal LabTestAnalyteCollection As List(Of Linq.LabTestAnalyte) = Nothing) As Double?
        Dim LabTestAnalyte = getLabTestAnalyte(AnalyteID, LabTestAnalyteCollection)
        If LabTestAnalyte Is Nothing Then
            Return Nothing
        Else
            Return LabTestAnalyte.ResultValue
        End If

    End Function

    ''' <summary>
    ''' Calls the ByRef overload directly, so analyte groups are not widened here. It returns True
    ''' whenever a row exists, even if that row's ResultValue is Nothing.
    ''' </summary>
    Public Function tryGetAnalyteValue(ByVal AnalyteID As Integer, ByRef Value As Double?, Optional ByVal LabTestAnalyteCollection As List(Of Linq.LabTestAnalyte) = Nothing) As Boolean
        Dim LTA As Linq.LabTestAnalyte = Nothing
        If getLabTestAnalyte(AnalyteID, LTA, LabTestAnalyteCollection) Then
            Value = LTA.ResultValue
            Return True
        Else
            Value = Nothing
            Return False
        End If

    End Function
    ''' <summary>
    ''' Chain: model and parameter, then eval model analyte, then AnalyteID, then the group-widening
    ''' row lookup. Errors anywhere in the chain return Nothing.
    ''' </summary>
    Public Function getLabTestAnalyte(ByVal EvalModel As EvalModels, ByVal EvalModelParameter As EvalModelParameters, Optional ByVal LabTestAnalyteCollection As List(Of Linq.LabTestAnalyte) = Nothing) As Linq.LabTestAnalyte

        Try
            Dim EvalModelAnalyte = getEvalModelAnalyte(EvalModel, EvalModelParameter)
            If EvalModelAnalyte Is Nothing Then Return Nothing

            Return getLabTestAnalyte(EvalModelAnalyte.AnalyteID, LabTestAnalyteCollection)

        Catch ex As Exception
            Dim tmp As String = ex.Message
            Return Nothing
        End Try


    End Function

    ''' <summary>
    ''' If AnalyteGroup returns a group for the ID, its members are tried in order and the first
    ''' member with a row wins. The ID itself is searched directly only when no group is returned.
    ''' Example: for group {12, 15} with only a row for 15, the row for 15 is returned.
    ''' </summary>
    Public Function getLabTestAnalyte(ByVal AnalyteID As Integer, Optional ByVal LabTestAnalyteCollection As List(Of Linq.LabTestAnalyte) = Nothing) As Linq.LabTestAnalyte

        ' localRecommendation and its AnalyteGroup are used without a check, so both must be set.
        Dim tmpAnalyteGroup = localRecommendation.AnalyteGroup.GetAnalyteGroup(AnalyteID)

        If tmpAnalyteGroup Is Nothing Then
            Dim LTA As Linq.LabTestAnalyte = Nothing
            getLabTestAnalyte(AnalyteID, LTA, LabTestAnalyteCollection)
            Return LTA
        Else
            For Each MyAnalyte In tmpAnalyteGroup
                Dim LTA As Linq.LabTestAnalyte = Nothing
                If getLabTestAnalyte(MyAnalyte, LTA, LabTestAnalyteCollection) Then
                    Return LTA
                End If
            Next
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Base lookup that returns the first row with the given AnalyteID from the passed list, or
    ''' from the loaded list when none is passed. If an error occurs, the ByRef argument is left as
    ''' the caller set it and False is returned; callers here pass it in as Nothing.
    ''' </summary>
    Public Function getLabTestAnalyte(ByVal AnalyteID As Integer, ByRef LabTestAnalyte As Linq.LabTestAnalyte, Optional ByVal LabTestAnalyteCollection As List(Of Linq.LabTestAnalyte) = Nothing) As Boolean
        Try
            If LabTestAnalyteCollection Is Nothing Then
                LabTestAnalyteCollection = m_labTestAnalyteCollection
            End If

            Dim LabTestAnalytes = (From LTA As Linq.LabTestAnalyte In LabTestAnalyteCollection
                                   Where LTA.AnalyteID = AnalyteID).FirstOrDefault

            LabTestAnalyte = LabTestAnalytes

            Return Not LabTestAnalyte Is Nothing

        Catch ex As Exception
            Dim tmp As String = ex.Message
            Return False
        End Try

    End Function


    ''' <summary>
    ''' Stores the crop cycle for this call and for all later calls that take no cycle argument.
    ''' </summary>
    Public Function getApplyAmount(ByVal analyteID As Long, ByVal nutrientID As Object, ByVal CropCycle As Integer) As Object
        m_CropCycle = CropCycle
        Return getApplyAmount(analyteID, nutrientID)
    End Function

    ''' <summary>
    ''' Looks up the analyte in the Extra scenario and returns the adjusted amount for crop cycles 1
    ''' to 5, or the cycle 1 field for any other cycle. If the analyte is missing there, other
    ''' analytes of the same nutrient in dtAnalytes are tried in table order and the first one found
    ''' in Extra is used. Returns Nothing when nothing matches.
    ''' </summary>
    Public Function getApplyAmount(ByVal analyteID As Long, ByVal nutrientID As Object) As Object

        Dim localRecommendationEvaluationAnalyte As localRecommendationEvaluationAnalyte

        localRecommendationEvaluationAnalyte = Extra.localRecommendationEvaluationAnalyteCollection.getAnalyte(analyteID)
        If Not localRecommendationEvaluationAnalyte Is Nothing Then
            Select Case m_CropCycle
                Case 1 : Return localRecommendationEvaluationAnalyte.adjustedApplyAmount
                Case 2 : Return localRecommendationEvaluationAnalyte.adjustedApplyAmount2
                Case 3 : Return localRecommendationEvaluationAnalyte.adjustedApplyAmount3
                Case 4 : Return localRecommendationEvaluationAnalyte.adjustedApplyAmount4
                Case 5 : Return localRecommendationEvaluationAnalyte.adjustedApplyAmount5
                Case Else : Return localRecommendationEvaluationAnalyte.adjustedApplyAmount
            End Select
        Else
            ' nutrientID is an Object so a DBNull taken from a DataRow can be passed in. DBNull
            ' skips the same-nutrient fallback.
            If Not IsDBNull(nutrientID) Then
                Dim rwMain As DataRow
                ' The filter excludes the requested analyte and keeps the same nutrient. For
                ' example, analyteID 4 and nutrientID 2 give "AnalyteID <> 4 AND NutrientID = 2".
                For Each rwMain In localRecommendation.dtAnalytes.Select("AnalyteID <> " & analyteID & " AND NutrientID = " & nutrientID)
                    localRecommendationEvaluationAnalyte = Extra.localRecommendationEvaluationAnalyteCollection.getAnalyte(rwMain("AnalyteID"))
                    If Not localRecommendationEvaluationAnalyte Is Nothing Then
                        Select Case m_CropCycle
                            Case 1 : Return localRecommendationEvaluationAnalyte.adjustedApplyAmount
                            Case 2 : Return localRecommendationEvaluationAnalyte.adjustedApplyAmount2
                            Case 3 : Return localRecommendationEvaluationAnalyte.adjustedApplyAmount3
                            Case 4 : Return localRecommendationEvaluationAnalyte.adjustedApplyAmount4
                            Case 5 : Return localRecommendationEvaluationAnalyte.adjustedApplyAmount5
                            Case Else : Return localRecommendationEvaluationAnalyte.adjustedApplyAmount
                        End Select
                    End If
                Next
            End If
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Same search order as getApplyAmount, but it reads the actual amount fields. The crop cycle
    ''' is whatever m_CropCycle already holds.
    ''' </summary>
    Public Function getActualApplyAmount(ByVal analyteID As Long, ByVal nutrientID As Object) As Object

        Dim localRecommendationEvaluationAnalyte As localRecommendationEvaluationAnalyte

        localRecommendationEvaluationAnalyte = Extra.localRecommendationEvaluationAnalyteCollection.getAnalyte(analyteID)
        If Not localRecommendationEvaluationAnalyte Is Nothing Then
            Select Case m_CropCycle
                Case 1 : Return localRecommendationEvaluationAnalyte.actualApplyAmount
                Case 2 : Return localRecommendationEvaluationAnalyte.actualApplyAmount2
                Case 3 : Return localRecommendationEvaluationAnalyte.actualApplyAmount3
                Case 4 : Return localRecommendationEvaluationAnalyte.actualApplyAmount4
                Case 5 : Return localRecommendationEvaluationAnalyte.actualApplyAmount5
                Case Else : Return localRecommendationEvaluationAnalyte.actualApplyAmount
            End Select
        Else
            If Not IsDBNull(nutrientID) Then
                Dim rwMain As DataRow
                For Each rwMain In localRecommendation.dtAnalytes.Select("AnalyteID <> " & analyteID & " AND NutrientID = " & nutrientID)
                    localRecommendationEvaluationAnalyte = Extra.localRecommendationEvaluationAnalyteCollection.getAnalyte(rwMain("AnalyteID"))
                    If Not localRecommendationEvaluationAnalyte Is Nothing Then
                        Select Case m_CropCycle
                            Case 1 : Return localRecommendationEvaluationAnalyte.actualApplyAmount
                            Case 2 : Return localRecommendationEvaluationAnalyte.actualApplyAmount2
                            Case 3 : Return localRecommendationEvaluationAnalyte.actualApplyAmount3
                            Case 4 : Return localRecommendationEvaluationAnalyte.actualApplyAmount4
                            Case 5 : Return localRecommendationEvaluationAnalyte.actualApplyAmount5
                            Case Else : Return localRecommendationEvaluationAnalyte.actualApplyAmount
                        End Select
                    End If
                Next
            End If
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Stores the crop cycle, which persists, and then sums for it.
    ''' </summary>
    Public Function getActualAmount(ByVal nutrientID As Long, ByVal CropCycleID As Integer) As Double
        m_CropCycle = CropCycleID
        Return getActualAmount(nutrientID)
    End Function

    ''' <summary>
    ''' Sums the nutrient supplied by the blends: for each blend row of this nutrient it adds this
    ''' evaluation's rate times NutrientPercent / 100. For example, a rate of 100 with 12 percent
    ''' adds 12, and a second such blend brings the total to 24. Returns 0 when no blend applies.
    ''' </summary>
    Public Function getActualAmount(ByVal nutrientID As Long) As Double
        getActualAmount = 0
        ' The position of this evaluation in its collection selects its column in each blend's
        ' Rate.
        Dim index As Integer = localRecommendationEvaluationCollection.IndexOf(Me)
        Dim rwDR As DataRow
        Dim blend As localRecommendationBlend

        For Each blend In localRecommendation.localRecommendationBlendCollection
            ' A blank or zero CropCycleID counts the blend for every cycle; otherwise it must
            ' equal the current cycle.
            If DataUtil.convInteger(blend.CropCycleID, 0) = 0 OrElse blend.CropCycleID = m_CropCycle Then

                ' Blends with no loaded Blend are skipped.
                If Not blend.Blend Is Nothing Then
                    For Each rwDR In blend.Blend.dtBlendAnalysisNutrient.Rows
                        If rwDR("NutrientID") = nutrientID Then
                            getActualAmount += ((blend.Rate(index) * rwDR("NutrientPercent")) / 100)
                        End If
                    Next
                End If

            End If
        Next

    End Function

    ''' <summary>
    ''' Same search order as getApplyAmount, returning adjustedAnalyteStatusDesc. Returns "" rather
    ''' than Nothing when nothing matches.
    ''' </summary>
    Public Function getNutrientStatusDesc(ByVal analyteID As Long, ByVal nutrientID As Object) As String
        Dim localRecommendationEvaluationAnalyte As localRecommendationEvaluationAnalyte

        localRecommendationEvaluationAnalyte = Extra.localRecommendationEvaluationAnalyteCollection.getAnalyte(analyteID)
        If Not localRecommendationEvaluationAnalyte Is Nothing Then
            Return localRecommendationEvaluationAnalyte.adjustedAnalyteStatusDesc
        Else
            If Not IsDBNull(nutrientID) Then
                Dim rwMain As DataRow
                For Each rwMain In localRecommendation.dtAnalytes.Select("AnalyteID <> " & analyteID & " AND NutrientID = " & nutrientID)
                    localRecommendationEvaluationAnalyte = Extra.localRecommendationEvaluationAnalyteCollection.getAnalyte(rwMain("AnalyteID"))
                    If Not localRecommendationEvaluationAnalyte Is Nothing Then
                        Return localRecommendationEvaluationAnalyte.adjustedAnalyteStatusDesc
                    End If
                Next
            End If
        End If
        Return ""
    End Function


    ''' <summary>
    ''' Scenario 1. Every apply amount and status method in this class reads from this scenario.
    ''' </summary>
    Public ReadOnly Property Extra() As localRecommendationEvaluationScenario
        Get
            Return m_localRecommendationEvaluationScenario(1)
        End Get
    End Property

    ''' <summary>
    ''' Default indexer that accepts scenario IDs 1 to 3 and returns Nothing for any other ID.
    ''' </summary>
    Default Public ReadOnly Property Scenario(ByVal scenarioID As Integer) As localRecommendationEvaluationScenario
        Get
            Try
                If scenarioID < 1 Or scenarioID > 3 Then Return Nothing
                Return m_localRecommendationEvaluationScenario(scenarioID)
            Catch
                Return Nothing
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Same result as the default indexer, under an explicit name.
    ''' </summary>
    Public ReadOnly Property Item(ByVal scenarioID As Integer) As localRecommendationEvaluationScenario
        Get
            Return Scenario(scenarioID)
        End Get
    End Property

    ''' <summary>
    ''' Nothing until initBlendRequiredRate is called.
    ''' </summary>
    Public ReadOnly Property localBlendRequiredRateCollection() As localBlendRequiredRateCollection
        Get
            Return m_localBlendRequiredRateCollection
        End Get
    End Property

    ''' <summary>
    ''' Replaces any existing collection with a new one bound to this evaluation.
    ''' </summary>
    Public Sub initBlendRequiredRate()
        m_localBlendRequiredRateCollection = New localBlendRequiredRateCollection(Me)
    End Sub

    ''' <summary>
    ''' Cached management zone for the paddock section. Once found it is kept, even if the paddock
    ''' section changes later.
    ''' </summary>
    Private m_managementZone As SoilMate.Linq.ManagementZone
    ''' <summary>
    ''' Loads the zone on first success and returns True from then on. When no zone is found the
    ''' field stays Nothing, so the next call queries again. m_paddockSection must be set.
    ''' </summary>
    Private Function getLocation() As Boolean
        If m_managementZone Is Nothing Then
            Dim MyData As New SoilMate_LinqDataContext(g_connectionString)
            m_managementZone = (From ManagementZone In MyData.ManagementZones
                                Where ManagementZone.ManagementZoneID = m_paddockSection.ManagementZoneID).FirstOrDefault

            Return Not m_managementZone Is Nothing
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' This and the following name methods walk the zone's associations to the paddock, farm,
    ''' organisation or contact. They return "Unknown" when no zone is found.
    ''' </summary>
    Public Function TradingName() As String
        If getLocation Then
            Return m_managementZone.Paddock.Farm.Organisation.OrganisationName
        Else
            Return "Unknown"
        End If

    End Function

    Public Function FarmName() As String
        If getLocation Then
            Return m_managementZone.Paddock.Farm.FarmName
        Else
            Return "Unknown"
        End If
    End Function


    Public Function FarmAddress() As String
        If getLocation Then
            ' Parts are joined with single spaces, so an empty part leaves an extra space.
            Return m_managementZone.Paddock.Farm.Contact.Address & " " & m_managementZone.Paddock.Farm.Contact.City & " " & m_managementZone.Paddock.Farm.Contact.Postcode
        Else
            Return "Unknown"
        End If
    End Function

    Public Function FarmPhoneWork() As String
        If getLocation() Then
            Return m_managementZone.Paddock.Farm.Contact.PhoneWork
        Else
            Return "Unknown"
        End If
    End Function

    Public Function PaddockName() As String
        If getLocation Then
            Return m_managementZone.Paddock.PaddockName
        Else
            Return "Unknown"
        End If
    End Function

    ''' <summary>
    ''' The two sources number sample types differently. RALTEVIA IDs 1, 2 and 3 map to soil, plant
    ''' and water. TestType's SampleTypeID maps 1 to soil, 2 and 3 to plant, and 4 to water.
    ''' Anything else, or no lab test, gives Other.
    ''' </summary>
    Public Function SampleType() As SampleTypes
        If m_labTest Is Nothing = False Then
            ' A RALTEVIA record takes precedence; the TestType lookup is used only when there is
            ' none.
            If Not m_labTest.labTestRALTEVIA Is Nothing Then
                Select Case m_labTest.labTestRALTEVIA.RALTEVIASampleTypeID
                    Case 1
                        Return SampleTypes.Soil
                    Case 2
                        Return SampleTypes.Plant
                    Case 3
                        Return SampleTypes.Water
                End Select
                Return SampleTypes.Other
            Else

                ' Reads SampleTypeID from the TestType row whose TestTypeID matches the lab test.
                Select Case CInt(m_dataUtil.GetDBField("TestType", "TestTypeID", "SampleTypeID", m_labTest.TestTypeID))
                    Case 1 : Return SampleTypes.Soil 'Soil
                    Case 2, 3 : Return SampleTypes.Plant 'Plant,Petiole
                    Case 4 : Return SampleTypes.Water  'Water
                End Select

                Return SampleTypes.Other
            End If
        Else
            Return SampleTypes.Other
        End If
    End Function

    ''' <summary>
    ''' Only RALTEVIA lab tests have a sample type text here; every other case returns "".
    ''' </summary>
    Public Function SampleTypeText() As String
        If m_labTest Is Nothing = False Then
            If Not m_labTest.labTestRALTEVIA Is Nothing Then
                Return m_dataUtil.getRefText("Ref_RALTEVIASampleType", m_labTest.labTestRALTEVIA.RALTEVIASampleTypeID)
            End If
        End If
        Return ""
    End Function

    Public Function PlantMaterialText() As String
        If m_labTest Is Nothing = False Then
            If Not m_labTest.labTestRALTEVIAPlant Is Nothing Then
                ' Appending "" turns Nothing or DBNull into "", so a blank ID skips the reference
                ' lookup. The plant text methods below use the same check.
                If m_labTest.labTestRALTEVIAPlant.RALTEVIABacrePlantPartID & "" <> "" Then
                    Return m_dataUtil.getRefText("Ref_RALTEVIABacrePlantPart", m_labTest.labTestRALTEVIAPlant.RALTEVIABacrePlantPartID)
                End If
            End If
        End If
        Return ""
    End Function

    Public Function PlantWeightText() As String
        If m_labTest Is Nothing = False Then
            If Not m_labTest.labTestRALTEVIAPlant Is Nothing Then
                ' Appending "" returns "" when the value is missing.
                Return m_labTest.labTestRALTEVIAPlant.PlantWeightAverage & ""
            End If
        End If
        Return ""
    End Function

    Public Function PlantCountText() As String
        If m_labTest Is Nothing = False Then
            If Not m_labTest.labTestRALTEVIAPlant Is Nothing Then
                Return m_labTest.labTestRALTEVIAPlant.PlantCount & ""
            End If
        End If
        Return ""
    End Function

    Public Function PlantGrowthComparativeText() As String
        If m_labTest Is Nothing = False Then
            If Not m_labTest.labTestRALTEVIAPlant Is Nothing Then
                If m_labTest.labTestRALTEVIAPlant.RALTEVIAPlantGrowthComparativeID & "" <> "" Then
                    Return m_dataUtil.getRefText("Ref_RALTEVIAPlantGrowthComparative", m_labTest.labTestRALTEVIAPlant.RALTEVIAPlantGrowthComparativeID)
                End If
            End If
        End If
        Return ""
    End Function

    Public Function PlantSoilTypeText() As String
        If m_labTest Is Nothing = False Then
            If Not m_labTest.labTestRALTEVIAPlant Is Nothing Then
                If m_labTest.labTestRALTEVIAPlant.RALTEVIAPlantSoilTypeID & "" <> "" Then
                    Return m_dataUtil.getRefText("Ref_RALTEVIAPlantSoilType", m_labTest.labTestRALTEVIAPlant.RALTEVIAPlantSoilTypeID)
                End If
            End If
        End If
        Return ""
    End Function

    Public Function GravelPresentText() As String
        If m_labTest Is Nothing = False Then
            If Not m_labTest.labTestRALTEVIAPlant Is Nothing Then
                If (m_labTest.labTestRALTEVIAPlant.GravelPresent & "") <> "" Then
                    ' A non-blank GravelPresent value is converted with BoolToString.
                    Return BoolToString(m_labTest.labTestRALTEVIAPlant.GravelPresent)
                End If
            End If
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Creates the season year once. It loads only when a management zone is found; otherwise an
    ''' unloaded object is kept, and later calls do not retry.
    ''' </summary>
    Private Sub getGrowsingSeason()
        If m_seasonYear Is Nothing Then
            m_seasonYear = New SoilMate.Data.SeasonYear
            If getLocation() Then
                m_seasonYear.loadDetail(EditModes.Edit, m_managementZone.SeasonYearID)
            End If
        End If
    End Sub
    ''' <summary>
    ''' The three growing season methods share the cached season year.
    ''' </summary>
    Public Function GrowingSeasonName() As String
        getGrowsingSeason()
        Return m_seasonYear.SeasonYearName
    End Function


    Public Function GrowingSeasonYear() As Long
        getGrowsingSeason()
        Return m_seasonYear.GrowingYear
    End Function

    Public Function GrowingSeasonSeasonName() As String
        getGrowsingSeason()
        Return m_seasonYear.SeasonName
    End Function

    ''' <summary>
    ''' Declared without a return type, so it returns Object: the lab test's value, or Nothing when
    ''' there is no lab test. The other date methods below work the same way.
    ''' </summary>
    Public Function SampleDate()
        If m_labTest Is Nothing = False Then
            Return m_labTest.SampleDate
        End If
        Return Nothing
    End Function

    Public Function SampleDateText() As String
        ' formatDate turns a non-date or Nothing into "".
        Return formatDate(SampleDate)
    End Function

    Public Function ReceivedDate()
        If m_labTest Is Nothing = False Then
            Return m_labTest.ReceivedDate
        End If
        Return Nothing
    End Function

    Public Function ReceivedDateText() As String
        Return formatDate(ReceivedDate)
    End Function

    Public Function AnalysisDate()
        If m_labTest Is Nothing = False Then
            Return m_labTest.AnalysisDate
        End If
        Return Nothing
    End Function

    Public Function AnalysisDateText() As String
        Return formatDate(AnalysisDate)
    End Function

    Public Function PlantingDate()
        If m_labTest Is Nothing = False Then
            Return m_labTest.PlantingDate
        End If
        Return Nothing
    End Function

    Public Function PlantingDateText() As String
        Return formatDate(PlantingDate)
    End Function

    Public Function EmergenceDate()
        If m_labTest Is Nothing = False Then
            If Not m_labTest.labTestRALTEVIAPlant Is Nothing Then
                Return m_labTest.labTestRALTEVIAPlant.EmergenceDate
            End If
        End If
        Return Nothing
    End Function

    Public Function EmergenceDateText() As String
        Return formatDate(EmergenceDate)
    End Function

    ''' <summary>
    ''' Formats a value that IsDate accepts as a two-digit day, abbreviated month name and
    ''' four-digit year, using the current culture's month names. Anything else gives "".
    ''' </summary>
    Private Function formatDate(ByVal value) As String
        If IsDate(value) Then
            Return Format(value, "dd MMM yyyy")
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Finds the first prelogged record for the lab test, then the RecommendationSoilMate row for
    ''' this recommendation and that prelogged ID, using 0 when there is no prelogged record. A row
    ''' with Sequence 0 uses the default text. Any other row uses its prelogged depths. With no row,
    ''' the prelogged record's own depths are used, and with neither, the default text. Depths are
    ''' written "from-to" in "0.#" format, for example 10 and 30 give "10-30", and a missing To
    ''' gives "10-".
    ''' </summary>
    Public Function ProfileSampledText(LabTestID As Integer, RecommendationID As Integer) As String

        Dim strSamplingDepth As String = ""
        Dim SequenceNum As Integer = 0

        'now override this if there are multiple depths
        Dim lt As SoilMate.Linq.LabTestPrelogged

        Dim IntLabTestPreloggedID As Integer = 0
        Dim DB As SoilMate.Linq.SoilMate_LinqDataContext = New SoilMate.Linq.SoilMate_LinqDataContext(modMain.g_connectionString)

        lt = (From x In DB.LabTestPreloggeds
              Where x.LabTestID = LabTestID
              Select x).FirstOrDefault

        If Not lt Is Nothing Then
            IntLabTestPreloggedID = lt.LabTestPreloggedID
        End If

        Dim rsm As SoilMate.Linq.RecommendationSoilMate = (From x In DB.RecommendationSoilMates
                                                           Where x.RecommendationID = RecommendationID And x.LabTestPreloggedID = IntLabTestPreloggedID
                                                           Select x).FirstOrDefault
        If Not rsm Is Nothing Then
            ' Sequence 0 means the row gets no depth of its own here, and the parameterless
            ' default is used instead.
            SequenceNum = rsm.Sequence
            If SequenceNum = 0 Then
                strSamplingDepth = ProfileSampledText() 'use the default version
            Else
                ' The depths are read through the row's associated LabTestPrelogged record, not
                ' through lt.
                If Not rsm.LabTestPrelogged.SampleDepthFrom Is Nothing Then
                    strSamplingDepth = Format(rsm.LabTestPrelogged.SampleDepthFrom, "0.#")
                End If
                strSamplingDepth = strSamplingDepth & "-"
                If Not rsm.LabTestPrelogged.SampleDepthTo Is Nothing Then
                    strSamplingDepth = strSamplingDepth & Format(rsm.LabTestPrelogged.SampleDepthTo, "0.#")
                End If
            End If
        Else
            If Not lt Is Nothing Then
                If Not lt.SampleDepthFrom Is Nothing Then
                    strSamplingDepth = Format(lt.SampleDepthFrom, "0.#")
                End If
                strSamplingDepth = strSamplingDepth & "-"
                If Not lt.SampleDepthTo Is Nothing Then
                    strSamplingDepth = strSamplingDepth & Format(lt.SampleDepthTo, "0.#")
                End If
            Else
                strSamplingDepth = ProfileSampledText() 'use the default version
            End If
        End If

        Return strSamplingDepth

    End Function

    ''' <summary>
    ''' A RALTEVIA soil record's depths are joined unformatted. Otherwise the SoilMate prelogged
    ''' depths are used, but only when the prelogged From value is set, and the plain depths are
    ''' used when it is not. Returns Nothing, not "", when neither source applies.
    ''' </summary>
    Public Function ProfileSampledText() As String
        If Not m_labTest Is Nothing Then
            If Not m_labTest.labTestRALTEVIASoil Is Nothing Then
                With m_labTest.labTestRALTEVIASoil
                    ' Values are joined without formatting, so a missing value leaves that side of
                    ' the dash empty.
                    Return .SampleDepthFrom & "-" & .SampleDepthTo
                End With
            Else
                If Not localRecommendation.localRecommendationSoilMate Is Nothing Then
                    Dim SoilMate As localRecommendationSoilMate
                    SoilMate = localRecommendation.localRecommendationSoilMate

                    Dim strSamplingDepth As String = ""

                    If SoilMate.SampleDepthFrom_Prelogged Is Nothing = False Then
                        'has been overwrittedn by user
                        If Not SoilMate.SampleDepthFrom_Prelogged Is Nothing Then
                            strSamplingDepth = strSamplingDepth & SoilMate.SampleDepthFrom_Prelogged.Value.ToString("0.#")
                        End If
                        strSamplingDepth = strSamplingDepth & "-"
                        ' Once the prelogged From is set, the To also comes from the prelogged
                        ' field, even when it is empty.
                        If Not SoilMate.SampleDepthTo_Prelogged Is Nothing Then
                            strSamplingDepth = strSamplingDepth & SoilMate.SampleDepthTo_Prelogged.Value.ToString("0.#")
                        End If

                    Else
                        If Not SoilMate.SampleDepthFrom Is Nothing Then
                            strSamplingDepth = strSamplingDepth & SoilMate.SampleDepthFrom.Value.ToString("0.#")
                        End If
                        strSamplingDepth = strSamplingDepth & "-"
                        If Not SoilMate.SampleDepthTo Is Nothing Then
                            strSamplingDepth = strSamplingDepth & SoilMate.SampleDepthTo.Value.ToString("0.#")
                        End If
                    End If
                    Return strSamplingDepth
                End If
            End If
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' A RALTEVIA soil record gives its SoilColour directly. For SoilMate recommendations, the
    ''' colour ID is read from the lab's soil colour analyte result and looked up in Ref_SoilColour.
    ''' Every missing step returns Nothing.
    ''' </summary>
    Public Function SoilColourText() As String

        If Not m_labTest Is Nothing Then
            If Not m_labTest.labTestRALTEVIASoil Is Nothing Then
                Return m_labTest.labTestRALTEVIASoil.SoilColour
            Else

                If Not localRecommendation.localRecommendationSoilMate Is Nothing Then

                    Dim Lab As Ref_Lab = m_labTest.getLabTestLab()
                    If Lab Is Nothing Then Return Nothing

                    If Not Lab.AnalyteID_SoilColourOut Is Nothing Then
                        Dim LabTestAnalyte = m_labTest.getAnalyteResult(m_labTest.ID, Lab.AnalyteID_SoilColourOut)
                        If Not LabTestAnalyte Is Nothing Then
                            Dim intSoilColourID As Integer = 0
                            ' A non-blank ResultText wins and becomes 0 when it is not numeric.
                            ' Otherwise ResultValue is used.
                            If SoilMate.Data.DataUtil.isBlank(LabTestAnalyte.ResultText) Then
                                If Not LabTestAnalyte.ResultValue Is Nothing Then
                                    ' The implicit Double to Integer conversion rounds half to
                                    ' even, so 2.5 becomes 2 and 3.5 becomes 4.
                                    intSoilColourID = LabTestAnalyte.ResultValue
                                End If
                            Else
                                intSoilColourID = SoilMate.Data.DataUtil.convInteger(LabTestAnalyte.ResultText, 0)
                            End If

                            Dim MyData As New SoilMate_LinqDataContext(g_connectionString)
                            Dim SoilColour As Ref_SoilColour = (From Ref_SoilColour In MyData.Ref_SoilColours
                                                                Where Ref_SoilColour.SoilColourID = intSoilColourID).FirstOrDefault
                            If SoilColour Is Nothing Then Return Nothing
                            Return SoilColour.Description
                        End If
                    End If

                End If
            End If
        End If

        Return Nothing
    End Function


    ''' <summary>
    ''' Only SoilMate recommendations return a texture here, and m_labTest must be set.
    ''' </summary>
    Public Function SMEASoilTextureID() As Nullable(Of Integer)
        If Not localRecommendation.localRecommendationSoilMate Is Nothing Then
            Return m_labTest.getSMEASoilTextureID
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' m_labTest must not be Nothing. A RALTEVIA soil record returns Nothing here because its
    ''' texture cannot be overridden.
    ''' </summary>
    Public Function SoilTextureID() As Nullable(Of Integer)
        If Not m_labTest.labTestRALTEVIASoil Is Nothing Then
            Return Nothing 'cant over write this
        End If
        If localRecommendation.localRecommendationSoilMate Is Nothing Then
            Return Nothing
        ElseIf localRecommendation.localRecommendationSoilMate.OverwriteSoilTexture And Not localRecommendation.localRecommendationSoilMate.SoilTextureID Is Nothing Then
            Return localRecommendation.localRecommendationSoilMate.SoilTextureID
        Else
            Return SMEASoilTextureID()
        End If
    End Function

    ''' <summary>
    ''' A RALTEVIA soil record gives its reference text, or Nothing when its texture ID is DBNull.
    ''' Otherwise the ID from SoilTextureID is looked up in Ref_SoilTexture.
    ''' </summary>
    Public Function SoilTextureText() As String
        If Not m_labTest Is Nothing Then
            If Not m_labTest.labTestRALTEVIASoil Is Nothing Then
                'Use acutal field
                If Not m_labTest.labTestRALTEVIASoil.RALTEVIASoilTextureID Is DBNull.Value Then
                    Return m_dataUtil.getRefText("Ref_RALTEVIASoilTexture", m_labTest.labTestRALTEVIASoil.RALTEVIASoilTextureID)
                End If

            Else
                'See if we are grabbing from RALTEVIA or from SMEA
                Dim intSoilTextureID As Nullable(Of Integer) = SoilTextureID()
                If Not intSoilTextureID Is Nothing Then
                    Dim MyData As New SoilMate_LinqDataContext(g_connectionString)
                    Dim Ref_SoilTexure As Ref_SoilTexture = (From Ref_SoilTexture In MyData.Ref_SoilTextures
                                                             Where Ref_SoilTexture.SoilTextureID = intSoilTextureID.Value).FirstOrDefault
                    If Ref_SoilTexure Is Nothing Then Return Nothing
                    Return Ref_SoilTexure.Description
                End If
            End If
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Only RALTEVIA soil records carry a gravel percent; every other case returns Nothing.
    ''' </summary>
    Public Function SoilGravelPercentText() As String
        If Not m_labTest Is Nothing Then
            If Not m_labTest.labTestRALTEVIASoil Is Nothing Then
                Return m_labTest.labTestRALTEVIASoil.GravelPercent
            End If
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' The evaluation's crop is mapped to a RALTEVIA crop ID, which is accepted only if it is a
    ''' defined CropTypes value. Otherwise the lab test's RALTEVIA crop ID is used, with 0 when
    ''' blank.
    ''' </summary>
    Public Function getCSBPBNSSoilCropID() As Long
        If Not m_evaluation Is Nothing Then
            ' Every defined value of the CropTypes enum, used below to accept or reject the mapped
            ' ID.
            Dim arr As Array = [Enum].GetValues(clsBSN.CropTypes.Barley.GetType)

            'Just quickly check if the crop is somehting different
            Dim tmpdt As DataTable
            ' Maps the evaluation's CropID to a RALTEVIA crop row; only the first row returned is
            ' used.
            tmpdt = m_dataUtil.getData("Ref_RALTEVIABacreCrop", "cropID", m_evaluation.CropID)
            If Not tmpdt Is Nothing Then
                If tmpdt.Rows.Count > 0 Then
                    Dim intRALTEVIASoilCropID As Long = tmpdt.Rows(0)("RALTEVIABacreCropID")
                    For A = 0 To arr.Length - 1
                        ' The late-bound comparison, allowed by Option Strict Off, compares each
                        ' enum value with the mapped ID.
                        If arr(A) = intRALTEVIASoilCropID Then
                            Return intRALTEVIASoilCropID
                        End If
                    Next
                End If
            End If
        End If
        ' m_labTest and its RALTEVIA record must both exist on this path.
        Return CLng(DataUtil.convLong(m_labTest.labTestRALTEVIA.PU0BacreCropID, 0))
    End Function

    ''' <summary>
    ''' True only when the resolved crop ID is 1, 2 or 3. It shares the preconditions of
    ''' getCSBPBNSSoilCropID.
    ''' </summary>
    Public Function isGrainGradeCrop() As Boolean

        Select Case getCSBPBNSSoilCropID()
            Case 1 To 3
                Return True
        End Select
        Return False
    End Function

    ''' <summary>
    ''' True only when the resolved crop ID is 19.
    ''' </summary>
    Public Function isGrainGradeHay() As Boolean

        Select Case getCSBPBNSSoilCropID()
            Case 19
                Return True
        End Select
        Return False
    End Function

    ''' <summary>
    ''' The area is treated as spatial when the given area is Nothing or 0. With ShowSMEA on, a
    ''' spatial area is read from the paddock that owns the section's management zone, and a given
    ''' area is returned as is. Without ShowSMEA, the given area is always returned. For example,
    ''' 12.5 gives 12.5, and 0 with ShowSMEA gives the paddock's area.
    ''' </summary>
    Public Function getPaddockArea(ByVal PaddockSectionID As Integer, ByVal PaddockSectionArea As Nullable(Of Double)) As Double

        Dim m_dblPaddockSectionArea As Double
        Dim blnUseSpatial As Boolean = False
        If PaddockSectionArea Is Nothing Then
            blnUseSpatial = True
        ElseIf PaddockSectionArea = 0 Then
            blnUseSpatial = True
        End If

        If g_currentUserLicenceDetail.ShowSMEA Then

            If blnUseSpatial Then
                Dim MyData As New SoilMate_LinqDataContext(g_connectionString)
                Dim Paddock = (From x In MyData.PaddockSections
                               Where x.PaddockSectionID = PaddockSectionID
                               Select ZonePaddock = x.ManagementZone.Paddock).FirstOrDefault

                ' A paddock with no Area leaves the local Double at its default of 0, the same as
                ' when no paddock is found.
                If Not Paddock Is Nothing Then
                    If Paddock.Area Is Nothing = False Then
                        m_dblPaddockSectionArea = Paddock.Area
                    End If
                Else
                    m_dblPaddockSectionArea = 0
                End If
                MyData = Nothing
            Else
                m_dblPaddockSectionArea = PaddockSectionArea
            End If
        Else
            'Use hardArea
            m_dblPaddockSectionArea = PaddockSectionArea

        End If

        Return m_dblPaddockSectionArea

    End Function

    Private m_OtherPaddockSectionIDs As List(Of Nullable(Of Integer))

End Class
End Namespace
