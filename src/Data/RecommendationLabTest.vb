' Lists the lab tests of one recommendation from vw_RecommendationLabTest_List, filtered on
' RecommendationID, as a read-only leaf node: the default delete menu item is removed and
' deleteDetail refuses every request.
Imports System.Data.SqlClient
Imports System.Collections.Generic

Namespace Data
Public Class RecommendationLabTest
    Inherits LabTest
    Sub New(ByVal keyID As Long)
        ' The result source is fixed to RALTEVIA for every instance.
        MyBase.New(Data.LabTest.ResultSources.RALTEVIA)
        m_keyID = keyID
        m_keyColumn = "RecommendationID"
        ' Runs after the key is set, so the menu is trimmed before the node is used.
        InitialisePopupMenuItems()
    End Sub
    Public Overrides Function getChildNode(ByVal nodeID As Long) As Explorer
        ' Lab test rows have no children, so callers get Nothing.
        Return Nothing
    End Function
    Protected Sub InitialisePopupMenuItems()
        RemoveDefaultDeleteMenuItem()
    End Sub

    Public Overrides Function getListRows(Optional ByVal ExplorerFilter As Data.ExplorerFilter = Nothing) As System.Data.DataTable

        Dim dt As DataTable = m_dataUtil.getData("vw_RecommendationLabTest_List", m_keyColumn, m_keyID, m_sortColumn, m_sortSequence)
        ' A failed read returns Nothing, and its error is kept for callers.
        If dt Is Nothing Then
            m_lastError = m_dataUtil.lastError
        End If
        Return dt
    End Function

    Public Overrides Function deleteDetail(ByVal IDCollection As System.Collections.Generic.List(Of Integer), Optional ByVal transaction As System.Data.SqlClient.SqlTransaction = Nothing) As Boolean
        ' Rejects every delete and leaves IDCollection and the transaction untouched; callers read
        ' the reason from lastError.
        m_lastError = "Delete not Allowed"
        Return False
    End Function

End Class
End Namespace
