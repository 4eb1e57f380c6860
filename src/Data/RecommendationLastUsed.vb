' Reads vw_Recommendation_List_LastUsed with a filter chosen by m_keyCol: a season year paired
' with a farm or a paddock, or else the single key column and ID. Rows always come back in
' ascending order, whatever the sort sequence.
Imports System.Data.SqlClient

Namespace Data
Public Class RecommendationLastUsed
    Inherits Recommendation
    Sub New()
        MyBase.New()
    End Sub

    Public Overrides Function getListRows(Optional ByVal ExplorerFilter As Data.ExplorerFilter = Nothing) As System.Data.DataTable
        Dim dt As DataTable
        Select Case m_keyCol
            Case KeyCols.SeasonYearID_FarmID
                ' Selects every column with a filter built by concatenation, e.g. SeasonYearID 5
                ' and FarmID 12 give "SeasonYearID = 5 AND FarmID = 12".
                dt = m_dataUtil.getData("vw_Recommendation_List_LastUsed", "*", "SeasonYearID = " & m_keySeasonYearID & _
                 " AND FarmID = " & m_keyFarmID, m_sortColumn, SortSequences.Ascending, True)

            Case KeyCols.SeasonYearID_PaddockID
                dt = m_dataUtil.getData("vw_Recommendation_List_LastUsed", "*", "SeasonYearID = " & m_keySeasonYearID & _
                 " AND PaddockID = " & m_keyPaddockID, m_sortColumn, SortSequences.Ascending, True)

            Case Else
                ' Any other key mode filters on the single key column and ID.
                dt = m_dataUtil.getData("vw_Recommendation_List_LastUsed", m_keyColumn, m_keyID, m_sortColumn, SortSequences.Ascending)

        End Select
        If dt Is Nothing Then
            m_lastError = m_dataUtil.lastError
        End If
        Return dt

    End Function

End Class
End Namespace
