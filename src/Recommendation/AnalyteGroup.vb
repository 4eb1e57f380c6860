' Maps a group analyte ID to the IDs of its member analytes. The whole mapping is read from
' Ref_AnalyteGroups on the first lookup and kept in memory for every later lookup.
Imports SoilMate.Linq
Namespace Recommendation
	Public Class AnalyteGroup
		Private m_analyteGroup As Dictionary(Of Int32, List(Of Int32))

		Sub New()
			m_analyteGroup = Nothing
		End Sub

		Public Function GetAnalyteGroup(GroupAnalyteID As Int32) As List(Of Int32)
			' The first call builds the dictionary. Later calls reuse it, so database changes made
			' after that are not seen by this instance.
			If m_analyteGroup Is Nothing Then Initailise()
			If m_analyteGroup.ContainsKey(GroupAnalyteID) Then
				Return m_analyteGroup(GroupAnalyteID)
			Else
				' IDs that are not group analytes return Nothing, not an empty list, so callers
				' must test for Nothing.
				Return Nothing
			End If
		End Function

		Private Sub Initailise()
			m_analyteGroup = New Dictionary(Of Int32, List(Of Int32))
			Dim dataContext As New SoilMate_LinqDataContext(g_connectionString)
			Dim groupRows As List(Of Ref_AnalyteGroup) = (From groupRow In dataContext.Ref_AnalyteGroups Select groupRow).ToList
			For Each groupRow As Ref_AnalyteGroup In groupRows
				' Groups with no member analytes get no key, so looking them up also returns
				' Nothing.
				If groupRow.AnalyteGroupAnalytes.Count > 0 Then
					Dim analyteIDs As List(Of Int32) = Nothing
					' Group rows that share one AnalyteID add their members to a single list.
					If m_analyteGroup.ContainsKey(groupRow.AnalyteID) Then
						analyteIDs = m_analyteGroup(groupRow.AnalyteID)
					Else
						analyteIDs = New List(Of Int32)
						m_analyteGroup.Add(groupRow.AnalyteID, analyteIDs)
					End If
					For Each groupAnalyte As AnalyteGroupAnalyte In groupRow.AnalyteGroupAnalytes
						analyteIDs.Add(groupAnalyte.AnalyteID)
					Next
				End If
			Next
		End Sub
	End Class
End Namespace
