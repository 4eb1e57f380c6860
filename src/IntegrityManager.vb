''' <summary>
''' Checks whether a table already holds a row for a given user ID and row ID by querying it through
''' Data.DataUtil and testing the row count.
''' </summary>
Public Class IntegrityManager
    Public Function otherUserRowDataExists(ByVal userID As Integer, rowID As Integer, tableName As String) As Boolean
        Dim bResult As Boolean = False
        Dim sSQL As String = ""
        sSQL = "Select * From " & tableName & " where CornerPostUserID=" & userID.ToString & " and CornerPostTblID=" & rowID.ToString
        Dim dtData As DataTable

        Dim oDU As New Data.DataUtil
        dtData = oDU.getData(sSQL)
        ' Any number of matching rows gives True; no match gives False.
        If dtData.Rows.Count > 0 Then
            bResult = True
        End If
        oDU = Nothing
        dtData = Nothing
        Return bResult
    End Function
End Class
