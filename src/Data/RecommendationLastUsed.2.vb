' Lists last-used recommendations from vw_Recommendation_List_LastUsed. The filter depends on
' which key is active: a season and farm, a paddock in a season, or a plain key column and ID.
Imports WABroadacre.Library

Namespace Data

Public Class RecommendationLastUsed
    Inherits Recommendation

    Public Overrides Function getListRows(Optional ByVal ExplorerFilter As ExplorerFilter = Nothing) As System.Data.DataTable
        Dim dTable As DataTable
        ' For the season case, a season year of 5 and a farm of 12 build the filter "SeasonYearID
        ' = 5 AND FarmID = 12". The paddock case swaps FarmID for PaddockID.
        Select Case CType(m_keyCol, KeyCols)
            Case KeyCols.season
                dTable = m_dataUtil.getData("vw_Recommendation_List_LastUsed", "*", _
                                            "SeasonYearID = " & CType(m_keySeasonYearID, String) & " AND " & _
                                            "FarmID = " & CType(m_keyFarmID, String), _
                                            m_sortColumn, SortSequences.Ascending, True)
            Case KeyCols.paddock
                dTable = m_dataUtil.getData("vw_Recommendation_List_LastUsed", "*", _
                                            "SeasonYearID = " & CType(m_keySeasonYearID, String) & " AND " & _
                                            "PaddockID = " & CType(m_keyPaddockID, String), _
                                            m_sortColumn, SortSequences.Ascending, True)
            Case Else
                ' Every branch sorts ascending, whatever m_sortSequence holds.
                dTable = m_dataUtil.getData("vw_Recommendation_List_LastUsed", m_keyColumn, m_keyID, m_sortColumn, SortSequences.Ascending)
        End Select

        ' Whichever branch ran, a Nothing table leaves the data utility's error in m_lastError.
        If dTable Is Nothing Then
            m_lastError = m_dataUtil.lastError
        End If
        Return dTable
    End Function

End Class
End Namespace
