' Lists recommendation rows from vw_Recommendation_List whose UpdatedRecommendationID equals the
' constructor's key, and drills into further nodes of this same type, so history can be followed
' step by step.
Imports WABroadacre.Library

Namespace Data

Public Class RecommendationHistory
    Inherits Recommendation
    Public Sub New(ByVal keyID As Long)
        m_keyID = keyID
        m_keyColumn = "UpdatedRecommendationID"
    End Sub

    Public Overrides Function getChildNode(ByVal nodeID As Long) As Explorer
        Return New RecommendationHistory(nodeID)
    End Function

    Public Overrides Function getListRows(Optional ByVal ExplorerFilter As ExplorerFilter = Nothing) As System.Data.DataTable
        Dim dTable As DataTable = m_dataUtil.getData("vw_Recommendation_List", m_keyColumn, m_keyID, m_sortColumn, m_sortSequence)
        ' A Nothing table means the query failed, so the data utility's error is copied into
        ' m_lastError for callers to read.
        If dTable Is Nothing Then
            m_lastError = m_dataUtil.lastError
        End If
        Return dTable
    End Function

End Class

End Namespace
