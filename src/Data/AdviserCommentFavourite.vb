' Shows only the favourite comments of one adviser and lets the favourite flag be switched per
' comment. The base constructor runs first and builds the Favourites menu item through KeyColumn;
' this class then adjusts the menus by Privilged. The adviser's own list makes Favourites the
' default action, while others lose edit and delete. getListRows replaces the base key filter with
' a text condition that also requires Favourite <> 0.
Namespace Data
Public Class AdviserCommentFavourite
    Inherits AdviserComment
    Implements IFavourite

    Sub New(ByVal KeyCol As KeyCols, ByVal KeyID As Long)
        MyBase.New(KeyCol, KeyID)
        ' This must run after the base constructor, which has by then created m_favouritesMenu.
        InitialisePopupMenuItems()
    End Sub
    Private Sub InitialisePopupMenuItems()
        RemoveDefaultAddMenuItem()
        If Privilged Then
            m_favouritesMenu.DefaultItem = True
            m_favouritesMenu.SetItemClick(New menuItemClickDelgate(AddressOf Favourites_Click))
        Else
            RemoveDefaultEditMenuItem()
            RemoveDefaultDeleteMenuItem()
            m_favouritesMenu = Nothing
        End If
    End Sub
    Private Sub Favourites_Click(ByVal ExplorerNode As Explorer _
            , ByVal NodeID As Integer)

        ' The arguments are in the reverse order from the base class: a full comment list for the
        ' same adviser first, and this favourites node second.
        Dim frmAF As Form = New frmAdviserFavourites(New AdviserComment(KeyCols.AdviserID, m_keyID), Me)
        frmAF.ShowDialog()
        frmAF.Dispose()
        frmAF = Nothing

    End Sub

    Public Overrides ReadOnly Property NodeName() As String
        Get
            Return "Adviser Comment Favourite"
        End Get
    End Property
    Public Overrides Function getListRows(Optional ByVal ExplorerFilter As ExplorerFilter = Nothing) As DataTable
        Dim dT As DataTable

        ' "*" with whereCriteria gives, for AdviserID 42, the condition "AdviserID=42 AND
        ' Favourite <> 0"; with no key column it is just " Favourite <> 0".
        dT = m_dataUtil.getData("vw_AdviserComment_List", "*", whereCriteria, m_sortColumn, m_sortSequence, False)

        If dT Is Nothing Then m_lastError = m_dataUtil.lastError
        Return dT
    End Function
    Private Function whereCriteria() As String
        Dim result As String = ""
        Dim leader As String = ""
        If m_keyColumn <> "" Then
            result = m_keyColumn & "=" & m_keyID
            leader = " AND"
        End If
        result &= leader & " Favourite <> " & 0
        leader = " AND"
        Return result
    End Function
    ''' <summary>
    ''' Sets the flag for the given ID directly through the procedure, outside any transaction; on
    ''' failure the reason is left in m_lastError.
    ''' </summary>
    Public Function UpdateFavourite(ByVal ID As Long, ByVal flag As Boolean) As Boolean Implements IFavourite.UpdateFavourite
        Dim spName As String = "sp_AdviserComment_UpdateFavourite"
        Dim parameters(1) As System.Data.SqlClient.SqlParameter

        parameters(0) = New SqlClient.SqlParameter("@AdviserCommentID", ID)
        parameters(1) = New SqlClient.SqlParameter("@Favourite", flag)
        Try
            If m_dataUtil.executeSP(spName, parameters, Nothing) Then
                Return True
            Else
                m_lastError = m_dataUtil.lastError
                Return False
            End If
        Catch ex As Exception
            m_lastError = ex.Message
            Return False
        End Try

    End Function

End Class
End Namespace
