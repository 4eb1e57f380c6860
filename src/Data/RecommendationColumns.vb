Namespace Data
    ''' <summary>
    ''' Table and column names read by Recommendation: the Recommendation table and the
    ''' vw_Recommendation_List columns it filters and lists on.
    ''' </summary>
    Public Module RecommendationColumns
        ''' <summary>
        ''' Each value is a literal database identifier, so it must match the schema spelling
        ''' exactly; the part of a constant's name before _COL_ or _TABLE only groups it by table.
        ''' </summary>
        Public Const Recommendation_TABLE As String = "Recommendation"
        Public Const Recommendation_COL_ID As String = "RecommendationID"
        Public Const Recommendation_COL_RECOMMENDATIONGROUPID As String = "RecommendationGroupID"
        Public Const Recommendation_COL_ADVISERID As String = "AdviserID"
        Public Const Recommendation_COL_RECOMMENDATIONSTATUSID As String = "RecommendationStatusID"
        Public Const Recommendation_COL_BASERECOMMENDATIONID As String = "BaseRecommendationID"
        Public Const Recommendation_COL_RECOMMENDATIONNAME As String = "RecommendationName"
        ''' <summary>
        ''' The comment columns come in four numbered sets, each holding evaluation, recommendation
        ''' and implementation text. The first set has no suffix and the others end in 2, 3 and 4.
        ''' </summary>
        Public Const Recommendation_COL_EVALUATIONCOMMENTS As String = "EvaluationComments"
        Public Const Recommendation_COL_RECOMMENDATIONCOMMENTS As String = "RecommendationComments"
        Public Const Recommendation_COL_IMPLEMENTATIONCOMMENTS As String = "ImplementationComments"
        Public Const Recommendation_COL_EVALUATIONCOMMENTS2 As String = "EvaluationComments2"
        Public Const Recommendation_COL_RECOMMENDATIONCOMMENTS2 As String = "RecommendationComments2"
        Public Const Recommendation_COL_IMPLEMENTATIONCOMMENTS2 As String = "ImplementationComments2"
        Public Const Recommendation_COL_EVALUATIONCOMMENTS3 As String = "EvaluationComments3"
        Public Const Recommendation_COL_RECOMMENDATIONCOMMENTS3 As String = "RecommendationComments3"
        Public Const Recommendation_COL_IMPLEMENTATIONCOMMENTS3 As String = "ImplementationComments3"
        Public Const Recommendation_COL_EVALUATIONCOMMENTS4 As String = "EvaluationComments4"
        Public Const Recommendation_COL_RECOMMENDATIONCOMMENTS4 As String = "RecommendationComments4"
        Public Const Recommendation_COL_IMPLEMENTATIONCOMMENTS4 As String = "ImplementationComments4"
        Public Const Recommendation_COL_UNIQUEREFLOCAL As String = "UniqueRefLocal"
        Public Const Recommendation_COL_DATECREATED As String = "DateCreated"
        Public Const Recommendation_COL_DATEMODIFIED As String = "DateModified"
        Public Const Recommendation_COL_UPDATEVER As String = "UpdateVer"
        Public Const Recommendation_COL_RECOMMENDATIONVERSION As String = "RecommendationVersion"
        Public Const Recommendation_COL_UPDATEDRECOMMENDATIONID As String = "UpdatedRecommendationID"

        ''' <summary>
        ''' These names are prefixed by their table, but no table constant is declared for Season,
        ''' Farm, Paddock or Organisation; only Adviser gets one.
        ''' </summary>
        Public Const Season_COL_SEASONID As String = "SeasonID"
        Public Const Season_COL_SEASONYEARID As String = "SeasonYearID"
        Public Const Season_COL_GROWINGYEAR As String = "GrowingYear"
        Public Const Farm_COL_FARMID As String = "FarmID"
        Public Const Farm_COL_FARMNAME As String = "FarmName"
        Public Const Paddock_COL_PADDOCKID As String = "PaddockID"
        Public Const Paddock_COL_PADDOCKNAME As String = "PaddockName"
        Public Const Organisation_COL_ORGANISATIONNAME As String = "OrganisationName"
        ''' <summary>
        ''' Unlike the other entries in this group, this holds a table name rather than a column
        ''' name.
        ''' </summary>
        Public Const Adviser_TABLE As String = "Adviser"
    End Module
End Namespace
