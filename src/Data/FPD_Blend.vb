' Supplies fertiliser blend ("product") data to the explorer and to blend selection. It reads one
' blend's name, lists blends filtered by the user's licensed enterprises, adviser or supplier,
' returns nutrient analyses, and finds the last rate a blend was recommended at. The list and
' analysis queries are built by three private row builders. Each builder appends the shared key
' filter (m_keyColumn = m_keyID). That filter is set by the ApplicationType setter and by the
' getBlendAnalysis overloads, so whichever of these ran last decides which rows later list calls
' return. The "other product" selection modes bypass the views and build their tables from LINQ
' queries.
Imports SoilMate.Linq


Namespace Data
Public Class FPD_Blend
    Inherits Explorer
    Implements IBlendSelection


    ''' <summary>
    ''' Sort column passed to every view query; updateSortColumn ignores its arguments, so this
    ''' stays "BlendName" except where a caller passes its own column.
    ''' </summary>
    Dim m_sortColumn As String = "BlendName"
    Dim m_sortSequence As SortSequences = SortSequences.Ascending

    'Per record propertys loaded by getDetail
    Dim m_FPDBlendID As Long
    Dim m_blendName As String
    ''' <summary>
    ''' Set through the validated ApplicationType property, but also assigned directly by
    ''' getBlendAnalysis(mode, type), which skips validation and leaves m_applicationTypeText
    ''' unchanged.
    ''' </summary>
    Dim m_applicationType As SoilMate.Recommendation.BlendApplicationTypes
    Dim m_applicationTypeText As String = ""

    Public Sub New()

        InitialisePopupMenuItems()
    End Sub
    ''' <summary>
    ''' Going through the property validates the type, loads its display text and sets the key
    ''' filter, so later list queries from this instance are limited to that application type.
    ''' </summary>
    Public Sub New(ByVal applicationType As SoilMate.Recommendation.BlendApplicationTypes)

        Me.ApplicationType = applicationType
        InitialisePopupMenuItems()
    End Sub


    ''' <summary>
    ''' Blends are read-only in this explorer: the default add, edit and delete popup items are
    ''' removed, matching updateDetail and deleteDetail, which never succeed.
    ''' </summary>
    Private Sub InitialisePopupMenuItems()

        removedefaultaddmenuitem()
        removedefaultEditMenuItem()
        removedefaultDeleteMenuItem()

    End Sub

    Public Overrides ReadOnly Property ID() As Integer
        Get
            Return m_FPDBlendID
        End Get
    End Property
    Public ReadOnly Property BlendName() As String
        Get
            Return m_blendName
        End Get
    End Property

    ''' <summary>
    ''' Records the mode and node ID but never builds a form; a caller receives Nothing with the
    ''' mode named in m_lastError.
    ''' </summary>
    Public Overrides Function formDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As System.Windows.Forms.Form

        m_editMode = editMode
        m_FPDBlendID = nodeID

        m_lastError = "Undefined edit mode: " & m_editMode.ToString

        Return Nothing

    End Function

    ''' <summary>
    ''' The ID is stored before the mode check, so it is set even when loading fails; only Edit mode
    ''' reads the record.
    ''' </summary>
    Public Overrides Function loadDetail(ByVal editMode As EditModes, ByVal nodeID As Long) As Boolean

        m_editMode = editMode
        m_FPDBlendID = nodeID

        Select Case m_editMode

            Case EditModes.Edit
                Return getDetail()

            Case Else

                m_lastError = "Undefined edit mode: " & m_editMode.ToString
                Return False

        End Select

    End Function

    Public Overrides Function deleteDetail(ByVal IDCollection As System.Collections.Generic.List(Of Integer), Optional ByVal transaction As System.Data.SqlClient.SqlTransaction = Nothing) As Boolean

        Return False

    End Function

    ''' <summary>
    ''' Loads the single FPD_Blend row for m_FPDBlendID. Zero rows or several rows both fail, and
    ''' the count goes in m_lastError. A missing column raises an exception, which is caught and
    ''' reported as "Invalid column".
    ''' </summary>
    Private Function getDetail() As Boolean

        Dim dataTable As DataTable

        dataTable = m_dataUtil.getData("FPD_Blend", "FPDBlendID", m_FPDBlendID)

        If dataTable Is Nothing Then

            m_lastError = m_dataUtil.lastError
            Return False

        End If

        If dataTable.Rows.Count <> 1 Then
            m_lastError = "Unexpected number of records returned " & dataTable.Rows.Count
            Return False
        End If

        With dataTable.Rows(0)

            Try

                ' Appending "" turns a DBNull name into an empty string instead of throwing.
                m_blendName = .Item("BlendName") & ""

                ' A freshly loaded record starts unmodified.
                m_modified = False
                Return True

            Catch ex As Exception
                m_lastError = "Invalid column - " & ex.Message
                Return False
            End Try

        End With

    End Function

    ''' <summary>
    ''' No update path exists for any edit mode; the message reports whichever mode loadDetail last
    ''' stored.
    ''' </summary>
    Public Overrides Function updateDetail(Optional ByVal transaction As System.Data.SqlClient.SqlTransaction = Nothing) As Boolean

        m_lastError = "Invalid update mode (" & m_editMode.ToString & ")"
        Return False

    End Function

    Public Overrides ReadOnly Property NodeName() As String
        Get
            Return "Product"
        End Get
    End Property

    ''' <summary>
    ''' Also returned by getColumnID, so the explorer keys list rows by FPDBlendID.
    ''' </summary>
    Public Overrides ReadOnly Property NodeKeyName() As String
        Get
            Return "FPDBlendID"
        End Get
    End Property

    Public Overrides Function getChildNode(ByVal nodeID As Long) As Explorer
        Return Nothing
    End Function

    'Explorer List
    Public Overrides Function getColumnID() As String

        Return NodeKeyName

    End Function

    Public Overrides Function getColumnName() As String

        Return "BlendName"

    End Function

    ''' <summary>
    ''' Each entry gives the view column, header text, width and filter type. getListRowsColumns
    ''' always returns this set, and updateListColumns discards user changes, so this layout is the
    ''' one always shown.
    ''' </summary>
    Public Overrides Function defaultListColumns() As ExplorerListColumnCollection

        Dim Columns As New ExplorerListColumnCollection

        With Columns
            .Add("BlendCode", "Product Code", 80, FilterColumnTypes.Text)
            .Add("BlendName", "Product Name", 200, FilterColumnTypes.Text)
            .Add("SupplierName", "SupplierName", 100, FilterColumnTypes.Text)
        End With

        Return Columns

    End Function

    Public Overrides Function getListRowsColumns() As ExplorerListColumnCollection

        Return defaultListColumns()

    End Function

    Public Overrides Sub updateListColumns(ByVal columns As ExplorerListColumnCollection)

    End Sub

    ''' <summary>
    ''' Adviser-scoped view: rows for the current adviser, narrowed further by the key filter if one
    ''' is set.
    ''' </summary>
    Public Function getListRowsFavourites(Optional ByVal ExplorerFilter As ExplorerFilter = Nothing) As DataTable
        Return getBlendAdviserRows("vw_AdviserFPD_Blend_List", m_sortColumn)
    End Function

    ''' <summary>
    ''' Enterprise-scoped view: rows for the user's licensed FPD enterprises, narrowed by the key
    ''' filter.
    ''' </summary>
    Public Overrides Function getListRows(Optional ByVal ExplorerFilter As ExplorerFilter = Nothing) As DataTable

        Return getBlendEnterpriseRows("vw_FPD_Blend_List", m_sortColumn)

    End Function


    ''' <summary>
    ''' BlendType 1 uses the standard blend view. BlendType 2 uses the other-blend view sorted by
    ''' OtherBlendName. Any other value falls back to the standard view.
    ''' </summary>
    Public Overloads Function getListRows( _
        ByVal ApplicationType As Integer, _
        ByVal BlendType As Integer, _
        Optional ByVal SupplierID As Integer? = Nothing _
    ) As DataTable

        Select Case BlendType
            Case 1
                Return getBlendSupplierRows(SupplierID, "vw_FPD_Blend_List", m_sortColumn, ApplicationType)
            Case 2
                Return getBlendSupplierRows(SupplierID, "vw_OtherBlend_List", "OtherBlendName", ApplicationType)
        End Select

        Return getBlendSupplierRows(SupplierID, "vw_FPD_Blend_List", m_sortColumn, ApplicationType)

    End Function

    ''' <summary>
    ''' The two "other product" selection modes return a table built from OtherBlends and ignore
    ''' Favourites. Every other mode returns the adviser favourites or the enterprise list, and
    ''' ApplicationType is then not applied here, so those rows follow whatever key filter is
    ''' already set.
    ''' </summary>
    Public Overloads Function getListRows( _
        ByVal BlendSelectionMode As Integer, _
        ByVal ApplicationType As Integer, _
        ByVal Favourites As Boolean _
    ) As DataTable


        Dim getListRowsData As DataTable = New DataTable
        Dim db As New SoilMate_LinqDataContext(g_connectionString)
        Select Case BlendSelectionMode
            Case SoilMate.Recommendation.BlendSelectionModes.Choose_a_product_Other_Products_List, SoilMate.Recommendation.BlendSelectionModes.Optimise_Other_Product
                ' OtherBlends carry no enterprise, so the adviser's primary enterprise is stamped
                ' on every row. FPDBlendID and BlendCode both take OtherBlendID, and the status is
                ' fixed to "A", so these rows expose the same columns callers read from the
                ' standard blend list.
                Dim enterpriseID As Integer = CInt(g_currentUserLicenceDetail.licenceAdviser.primaryEnterpriseID)
                Dim OtherBlend = (From x In db.OtherBlends Where x.FPDApplicationTypeID = ApplicationType Order By x.OtherBlendID
                                  Select New With {.FPDBlendID = x.OtherBlendID,
                                                   .EnterpriseID = enterpriseID,
                                                   .BlendCode = x.OtherBlendID,
                                                   .OtherBlendName = x.OtherBlendName,
                                                   .FPDStatusID = "A",
                                                   .BlendWarning = Nothing,
                                                   .FPDApplicationTypeID = x.FPDApplicationTypeID,
                                                   .OtherBlendID = x.OtherBlendID,
                                                   .IsTestType = x.IsTestType,
                                                   .DateCreated = x.DateCreated,
                                                   .DateModified = x.DateModified}).ToList()
                ' The selector lists values in the same order as the anonymous type's members;
                ' adding a member means adding its value here in the matching position.
                getListRowsData = SoilMate.Linq.ConvertDataTable.ToADOTable(OtherBlend,
                                                                         Function(rec) New Object() _
                                                                         {
                                                                             rec.FPDBlendID,
                                                                             rec.EnterpriseID,
                                                                             rec.BlendCode,
                                                                             rec.OtherBlendName,
                                                                             rec.FPDStatusID,
                                                                             rec.BlendWarning,
                                                                             rec.FPDApplicationTypeID,
                                                                             rec.OtherBlendID, rec.IsTestType, rec.DateCreated, rec.DateModified
                                                                         })
                Return getListRowsData

        End Select

        If Favourites Then
            getListRowsData = getListRowsFavourites()

        Else
            getListRowsData = Me.getListRows

        End If

        Return getListRowsData

    End Function

    ''' <summary>
    ''' Replaces the key filter with this blend's ID. The filter stays in place afterwards, so later
    ''' list calls on this instance also return only this blend until the key is set again.
    ''' </summary>
    Public Function getBlendAnalysis(ByVal pBlendID As Integer) As DataTable
        m_keyColumn = "FPDBlendID"
        m_keyID = pBlendID
        Return getBlendEnterpriseRows("vw_FPD_BlendAnalysis_List", "FPDBlendID")
    End Function

    ''' <summary>
    ''' Uses whatever key filter is current, for example the application type set through the
    ''' property.
    ''' </summary>
    Public Function getBlendAnalysis() As DataTable

        Return getBlendEnterpriseRows("vw_FPD_BlendAnalysis_List", "FPDBlendID")

    End Function

    Public Function getBlendAnalysis(ByVal BlendSelectionMode As Integer, ByVal ApplicationType As Integer) As DataTable

        Dim getBlendAnalysisData As DataTable = New DataTable
        Dim db As New SoilMate_LinqDataContext(g_connectionString)
        Select Case BlendSelectionMode
            Case SoilMate.Recommendation.BlendSelectionModes.Choose_a_product_Other_Products_List, SoilMate.Recommendation.BlendSelectionModes.Optimise_Other_Product
                ' Val on the first licensed enterprise yields 0 when that value is not numeric.
                ' This branch uses the first licensed enterprise, unlike getListRows, which uses
                ' the primary enterprise.
                Dim enterpriseID As Integer = Val(g_currentUserLicenceDetail.LicencedEnterprises().First())
                Dim OtherBlendNutrient = (From x In db.OtherBlendNutrients Where x.OtherBlend.FPDApplicationTypeID = ApplicationType Order By x.OtherBlendID
                                          Select New With {.FPDBlendID = x.OtherBlendID,
                                                           .NutrientID = x.NutrientID,
                                                           .NutrientPercent = x.NutrientPercent,
                                                           .FPDApplicationTypeID = x.OtherBlend.FPDApplicationTypeID,
                                                           .EnterpriseID = enterpriseID})
                getBlendAnalysisData = SoilMate.Linq.ConvertDataTable.ToADOTable(OtherBlendNutrient,
                                                                              Function(rec) New Object() _
                                                                              {
                                                                                  rec.FPDBlendID,
                                                                                  rec.NutrientID,
                                                                                  rec.NutrientPercent,
                                                                                  rec.FPDApplicationTypeID,
                                                                                  rec.EnterpriseID
                                                                              })
                Return getBlendAnalysisData
        End Select

        ' Get the blend analysis
        m_applicationType = ApplicationType
        ' Switches the shared key filter to the application type, so after this call
        ' getBlendAnalysis() and the list queries are both limited to that type.
        m_keyColumn = "FPDApplicationTypeID"
        m_keyID = ApplicationType
        getBlendAnalysisData = getBlendAnalysis()
        Return getBlendAnalysisData


    End Function

    ''' <summary>
    ''' Example: adviser 12 with key FPDApplicationTypeID = 3 gives "AdviserID in (12) AND
    ''' FPDApplicationTypeID = 3". A key column that is empty or Nothing adds no clause. On failure
    ''' it returns Nothing and copies the data layer's error.
    ''' </summary>
    Private Function getBlendAdviserRows(ByVal View As String, ByVal SortColumn As String) As DataTable
        Dim filter As String = "AdviserID in (" & g_currentUserAdviserID & ")"
        Dim dataTable As DataTable

        If m_keyColumn <> "" Then
            filter &= " AND " & m_keyColumn & " = " & m_keyID
        End If

        dataTable = m_dataUtil.getData(View, "*", filter, SortColumn, m_sortSequence, True)

        If dataTable Is Nothing Then
            m_lastError = m_dataUtil.lastError
        End If

        Return dataTable
    End Function

    Private Function getBlendEnterpriseRows(ByVal View As String, ByVal SortColumn As String) As DataTable
        ' The licensed enterprise list is inserted as-is inside the IN (...) clause, so it must
        ' already be a comma-separated list of IDs.
        Dim filter As String = "EnterpriseID in (" & g_currentUserLicenceDetail.LicencedFPDEnterprises & ")"
        Dim dataTable As DataTable

        If m_keyColumn <> "" Then
            filter &= " AND " & m_keyColumn & " = " & m_keyID
        End If

        dataTable = m_dataUtil.getData(View, "*", filter, SortColumn, m_sortSequence, True)

        If dataTable Is Nothing Then
            m_lastError = m_dataUtil.lastError
        End If

        Return dataTable
    End Function

    ''' <summary>
    ''' The base filter depends on two things: whether a supplier is given, and whether the view
    ''' name contains "otherblend". Other-blend views are never limited by enterprise. Example:
    ''' supplier 7 on the standard view gives "EnterpriseID = &lt;primary&gt; and FPDSupplierID in
    ''' (7)".
    ''' </summary>
    Private Function getBlendSupplierRows(ByVal SupplierID As Integer?, ByVal View As String, ByVal SortColumn As String, Optional ByVal ApplicationTypeID As Integer? = Nothing) As DataTable
        Dim filter As String = ""
        Dim dataTable As DataTable
        If SupplierID IsNot Nothing Then
            If View.ToLower().Contains("otherblend") Then
                filter = " FPDSupplierID in (" & SupplierID & ")"
            Else
                filter = " EnterpriseID = " & g_currentUserLicenceDetail.licenceAdviser.primaryEnterpriseID & " and FPDSupplierID in (" & SupplierID & ")"
            End If

        Else
            If View.ToLower().Contains("otherblend") Then
                ' An always-true base lets the following " and ..." clauses be appended without a
                ' separate first-clause case.
                filter = " 1 = 1 "

            Else
                filter = " EnterpriseID = " & g_currentUserLicenceDetail.licenceAdviser.primaryEnterpriseID

            End If

        End If

        If ApplicationTypeID IsNot Nothing Then
            filter &= " and FPDApplicationTypeID = " & ApplicationTypeID.ToString
        End If

        ' The key clause is skipped whenever the filter already mentions FPDApplicationTypeID, so
        ' an explicit ApplicationTypeID of 3 wins over a key of FPDApplicationTypeID = 2. Because
        ' the test looks at the filter text, a key of FPDBlendID is also dropped whenever an
        ' application type was passed.
        If m_keyColumn <> "" Then
            If Not filter.ToLower().Contains("fpdapplicationtypeid") Then
                filter &= " AND " & m_keyColumn & " = " & m_keyID
            End If
        End If

        dataTable = m_dataUtil.getData(View, "*", filter, SortColumn, m_sortSequence, True)

        If dataTable Is Nothing Then
            m_lastError = m_dataUtil.lastError
        End If

        Return dataTable
    End Function

    ''' <summary>
    ''' Sorting changes from the explorer are ignored; queries keep m_sortColumn and m_sortSequence.
    ''' </summary>
    Public Overrides Sub updateSortColumn(ByVal sortColumn As String, ByVal sortSequence As SortSequences)

    End Sub

    Public Property ApplicationType() As SoilMate.Recommendation.BlendApplicationTypes Implements IBlendSelection.ApplicationType
        Get
            Return m_applicationType
        End Get
        Set(ByVal value As SoilMate.Recommendation.BlendApplicationTypes)

            ' The text is cleared before validation, so after a rejected value the old type
            ' remains but its text is empty.
            m_applicationTypeText = ""

            ' Values outside the enum are rejected before any lookup or filter change.
            If Not [Enum].IsDefined(GetType(SoilMate.Recommendation.BlendApplicationTypes), value) Then
                Throw New Exception("Invalid Application Type (" & value & ")")

            End If

            m_applicationType = value
            m_applicationTypeText = m_dataUtil.getRefText("FPD_ApplicationType", m_applicationType, "ApplicationTypeName")

            ' Every later list query is limited to this application type until another call
            ' replaces the key filter.
            m_keyColumn = "FPDApplicationTypeID"
            m_keyID = m_applicationType

        End Set
    End Property

    Public ReadOnly Property ApplicationTypeText() As String Implements IBlendSelection.ApplicationTypeText
        Get
            Return m_applicationTypeText
        End Get
    End Property

    ''' <summary>
    ''' Returns the most recent positive rate used for a blend, together with the comment IDs it was
    ''' used with. When either comment ID is missing, the latest RecommendationBlend row for the
    ''' blend fills in both IDs and the recommendation. The rate query then matches on whichever of
    ''' those values are present. Rate stays 0 when nothing matches.
    ''' </summary>
    Public Sub LastApplicationTimingCommentRate(BlendID As Long, ByRef ApplicationCommentID As Object, ByRef TimingCommentID As Object, ByRef Rate As Double, Optional ByVal isOtherBlend As Boolean = False, Optional ByVal RecommendationID As Integer? = Nothing)

        Rate = 0

        Dim Sql As String
        Dim DataTable As DataTable

        If ApplicationCommentID Is Nothing Or TimingCommentID Is Nothing Then
            Sql = "SELECT TOP 1 ApplicationCommentID, TimingCommentID, RecommendationID"
            Sql &= " FROM RecommendationBlend"
            ' Other blends and standard blends are stored in different columns of
            ' RecommendationBlend, so isOtherBlend chooses which column is matched against
            ' BlendID.
            Sql &= " WHERE " & IIf(isOtherBlend, "OtherBlendID", "FPDBlendID") & " = " & BlendID
            ' A timing ID supplied by the caller narrows the lookup. An application comment ID
            ' supplied alone is not used here and gets overwritten below.
            If TimingCommentID IsNot Nothing Then
                Sql &= " AND TimingCommentID = " & TimingCommentID
            End If
            Sql &= " ORDER BY RecommendationBlendID DESC, Sequence"

            DataTable = m_dataUtil.getData(Sql)
            If DataTable IsNot Nothing Then
                ' TOP 1 gives at most one row; with none found, the IDs keep the values the caller
                ' passed in.
                If 1 = DataTable.Rows.Count Then
                    ApplicationCommentID = DataTable.Rows(0).Item("ApplicationCommentID")
                    TimingCommentID = DataTable.Rows(0).Item("TimingCommentID")
                    ' RecommendationID is ByVal, so the value found here only narrows the rate
                    ' query below and is not returned. The two comment IDs are ByRef, so the
                    ' caller does see those.
                    RecommendationID = CType(DataTable.Rows(0).Item("RecommendationID"), Integer?)
                End If
            End If
        End If

        Sql = "SELECT TOP 1 RecommendationBlendRate.Rate"
        Sql &= " FROM RecommendationBlendRate"
        Sql &= " INNER JOIN RecommendationBlend ON RecommendationBlend.RecommendationBlendID = RecommendationBlendRate.RecommendationBlendID"
        Sql &= " INNER JOIN RecommendationEvaluation ON RecommendationEvaluation.RecommendationEvaluationID = RecommendationBlendRate.RecommendationEvaluationID"
        Sql &= " WHERE  RecommendationBlendRate.Rate > 0 AND " & IIf(isOtherBlend, "RecommendationBlend.OtherBlendID", "RecommendationBlend.FPDBlendID") & " = " & BlendID

        Try
            ' IDs read from the table above can be DBNull; in that case no clause is added, rather
            ' than a comparison with NULL.
            If TimingCommentID IsNot Nothing AndAlso Not IsDBNull(TimingCommentID) Then
                Sql &= " AND  RecommendationBlend.TimingCommentID = " & TimingCommentID
            End If
        Catch ex As Exception

        End Try

        Try
            If ApplicationCommentID IsNot Nothing AndAlso Not IsDBNull(ApplicationCommentID) Then
                Sql &= " AND  RecommendationBlend.ApplicationCommentID = " & ApplicationCommentID
            End If
        Catch ex As Exception

        End Try

        If RecommendationID IsNot Nothing Then
            Sql &= " AND RecommendationBlend.RecommendationID = " & RecommendationID
        End If

        ' Newest RecommendationBlendID first, then evaluation sequence, so TOP 1 picks the latest
        ' recommendation's first evaluation.
        Sql &= " ORDER BY RecommendationBlendRate.RecommendationBlendID DESC, RecommendationEvaluation.Sequence"

        DataTable = m_dataUtil.getData(Sql)
        If DataTable IsNot Nothing Then
            ' When no row is found, Rate keeps the 0 set at entry.
            If Not 1 = DataTable.Rows.Count Then
                Exit Sub
            End If
            Rate = DataTable.Rows(0).Item("Rate")
        End If

    End Sub

End Class
End Namespace
