' Lists the rows of vw_Recommendation_List whose UpdatedRecommendationID equals the given key, and
' makes each child another history node keyed on the child's ID, so browsing follows a chain of
' updates.
Imports System.Data.SqlClient

Namespace Data
Public Class RecommendationHistory
    Inherits Recommendation
    Public Sub New(ByVal keyID As Long)
        MyBase.New()
        m_keyID = keyID
        m_keyColumn = "UpdatedRecommendationID"
    End Sub
    Public Overrides Function getChildNode(ByVal nodeID As Long) As Explorer
        Return New RecommendationHistory(nodeID)
    End Function
    Public Overrides Function getListRows(Optional ByVal ExplorerFilter As ExplorerFilter = Nothing) As System.Data.DataTable
        Dim dt As DataTable = m_dataUtil.getData("vw_Recommendation_List", m_keyColumn, m_keyID, m_sortColumn, m_sortSequence)
        ' A Nothing table signals failure, so the reason is copied into lastError.
        If dt Is Nothing Then
            m_lastError = m_dataUtil.lastError
        End If
        Return dt

    End Function

End Class
End Namespace
