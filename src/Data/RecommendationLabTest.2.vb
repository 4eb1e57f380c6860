' Lists the lab tests for one recommendation from vw_RecommendationLabTest_List, using the
' RALTEVIA result source, and blocks deletion both by removing the delete menu item and by
' refusing deleteDetail.
Imports WABroadacre.Library

Namespace Data

Public Class RecommendationLabTest
    Inherits LabTest
    Public Sub New(ByVal keyID As Long)
        MyBase.New(LabTest.ResultSources.RALTEVIA)
        m_keyID = keyID
        m_keyColumn = "RecommendationID"

        ' Runs after the base constructor has built the default menu items, so the delete item
        ' exists and can be removed.
        InitialisePopupMenuItems()
    End Sub

    Public Overrides Function getChildNode(ByVal nodeID As Long) As Explorer
        ' Lab test rows have no child node to drill into.
        Return Nothing
    End Function

    Protected Sub InitialisePopupMenuItems()
        MyBase.RemoveDefaultDeleteMenuItem()
    End Sub

    Public Overrides Function getListRows(Optional ByVal ExplorerFilter As ExplorerFilter = Nothing) As System.Data.DataTable
        Dim dTable As DataTable = m_dataUtil.getData("vw_RecommendationLabTest_List", m_keyColumn, m_keyID, m_sortColumn, m_sortSequence)
        If dTable Is Nothing Then
            m_lastError = m_dataUtil.lastError
        End If
        Return dTable
    End Function

    ''' <summary>
    ''' Every call fails with the same message, whatever IDs or transaction are passed.
    ''' </summary>
    Public Overrides Function deleteDetail(ByVal IDCollection As System.Collections.Generic.List(Of Integer), Optional ByVal transaction As System.Data.SqlClient.SqlTransaction = Nothing) As Boolean
        m_lastError = "Delete not Allowed"
        Return False
    End Function
End Class

End Namespace
