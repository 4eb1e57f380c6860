' Loads two things on construction: the analytes configured for the current user's primary
' enterprise, and the graph range reference rows. It then gives graph ranges 1 to 5 a soil-health
' colour and a nutrient colour, first from fixed defaults and then overridden by any stored user
' settings. Analytes are kept in load order in the base list and also in a hashtable keyed by
' AnalyteID for the default indexer. Ranges are kept in a ListDictionary keyed by GraphRangeID.
' saveColours writes the current colours back under the same setting keys the constructor reads.
Imports SoilMate.Data
Namespace Recommendation
	Public Class EnterpriseAnalyte
		Public GraphType As GraphTypes
		Public GraphDescription As String
		Public AnalyteID As Int64
		Public Analyte As String
		Public AnalyteUnit As String
		Public ReportDecimalPlaces As Int32
		Public ShowAssociatedAnalyte As Boolean
		''' <summary>
		''' These associated fields are untyped and hold the raw cell values, so they may be DBNull.
		''' </summary>
		Public AssociatedGraphDescription
		Public AssociatedAnalyteID
		Public AnalyteAssociated
		Public AnalyteUnitAssociated
		Public ReportDecimalPlacesAssociated
	End Class
	Public Class GraphRange
		Public GraphRangeID As Int32
		Public Description As String
		Public SoilHealthDescription As String
		Public NutrientDescription As String
		Public SoilHealthColour As Color
		Public NutrientColour As Color
	End Class
	Public Class EnterpriseAnalyteCollection
		Inherits CollectionBase
		Private m_enterpriseAnalyteCollection As New Hashtable
		Private m_graphRangeCollection As New System.Collections.Specialized.ListDictionary
		Private m_dataUtil As New DataUtil

		Sub New()
			' Columns converted with CStr, CInt or CLng must be non-null, or the conversion throws
			' and construction fails.
			For Each row As DataRow In m_dataUtil.GetDataSP("sp_EnterpriseAnalyte_Select", New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@EnterpriseID", g_currentUserLicenceDetail.licenceAdviser.primaryEnterpriseID)}).Rows
				Dim newEnterpriseAnalyte As EnterpriseAnalyte = New EnterpriseAnalyte
				newEnterpriseAnalyte.GraphType = CType(row("GraphTypeID"), GraphTypes)
				newEnterpriseAnalyte.GraphDescription = CStr(row("GraphDescription"))
				newEnterpriseAnalyte.AnalyteID = CLng(row("AnalyteID"))
				newEnterpriseAnalyte.Analyte = CStr(row("Analyte"))
				newEnterpriseAnalyte.AnalyteUnit = CStr(row("AnalyteUnit"))
				newEnterpriseAnalyte.ReportDecimalPlaces = CInt(row("ReportDecimalPlaces"))
				newEnterpriseAnalyte.AssociatedGraphDescription = row("AssociatedGraphDescription")
				newEnterpriseAnalyte.AssociatedAnalyteID = row("AssociatedAnalyteID")
				newEnterpriseAnalyte.AnalyteAssociated = row("AnalyteAssociated")
				newEnterpriseAnalyte.AnalyteUnitAssociated = row("AnalyteUnitAssociated")
				newEnterpriseAnalyte.ReportDecimalPlacesAssociated = row("ReportDecimalPlacesAssociated")
				Add(newEnterpriseAnalyte)
				' Hashtable.Add throws on a duplicate key, so the procedure must return each
				' AnalyteID only once.
				m_enterpriseAnalyteCollection.Add(newEnterpriseAnalyte.AnalyteID, newEnterpriseAnalyte)
			Next
			' Rows are read in ascending GraphRangeID order.
			For Each row As DataRow In m_dataUtil.getData("Ref_GraphRange", "", 0, "GraphRangeID", SortSequences.Ascending).Rows
				Dim newGraphRange As New GraphRange
				newGraphRange.GraphRangeID = CInt(row("GraphRangeID"))
				newGraphRange.Description = CStr(row("Description"))
				newGraphRange.SoilHealthDescription = CStr(row("SoilHealthDescription"))
				newGraphRange.NutrientDescription = CStr(row("NutrientDescription"))
				' Keys are boxed Int32 values, so lookups must also pass Int32 for the
				' ListDictionary to find them.
				m_graphRangeCollection.Add(newGraphRange.GraphRangeID, newGraphRange)
			Next
			' Defaults are set before stored settings are read, so stored settings override them
			' and the defaults fill any gaps.
			setDefaultColours()
			For i As Integer = 1 To 5
				setColour(i)
			Next
		End Sub
		Public Sub setDefaultColours()
			setDefaultColour(1, Color.Red, Color.Red)
			setDefaultColour(2, Color.Salmon, Color.Salmon)
			setDefaultColour(3, Color.LightBlue, Color.LightBlue)
			setDefaultColour(4, Color.Salmon, Color.FromArgb(-16744193))
			setDefaultColour(5, Color.Red, Color.Yellow)
		End Sub
		Public Sub saveColours()
			For i As Integer = 1 To 5
				' A range ID missing from the reference table yields Nothing and is skipped.
				Dim range As GraphRange = CType(m_graphRangeCollection.Item(i), GraphRange)
				If range IsNot Nothing Then
					saveColour("SoilHealthColour_" & i, range.SoilHealthColour)
					saveColour("NutrientColour_" & i, range.NutrientColour)
				End If
			Next
		End Sub
		Private Sub setDefaultColour(GraphRangeID As Int32, SoilHealthColour As Color, NutrientColour As Color)
			Dim range As GraphRange = CType(m_graphRangeCollection.Item(GraphRangeID), GraphRange)
			If range Is Nothing Then Exit Sub
			range.SoilHealthColour = SoilHealthColour
			range.NutrientColour = NutrientColour
		End Sub
		Private Sub setColour(GraphRangeID As Int32)
			Dim range As GraphRange = CType(m_graphRangeCollection.Item(GraphRangeID), GraphRange)
			If range Is Nothing Then Exit Sub
			' Keys carry the range ID; for example, range 3 reads "SoilHealthColour_3" and
			' "NutrientColour_3". The current colour is passed as the fallback.
			range.SoilHealthColour = getColour("SoilHealthColour_" & GraphRangeID, range.SoilHealthColour)
			range.NutrientColour = getColour("NutrientColour_" & GraphRangeID, range.NutrientColour)
		End Sub
		Private Function getColour(key As String, defaultColour As Color) As Color
			Try
				Dim colour As String = GetSetting(ApplicationTitle(), "System", key, CStr(defaultColour.ToArgb))
				Return Color.FromArgb(CInt(colour))
			Catch ex As Exception
				Return defaultColour
			End Try
		End Function
		Private Function saveColour(key As String, keyColour As Color) As Color
			SaveSetting(ApplicationTitle(), "System", key, CStr(keyColour.ToArgb))
		End Function

		Private Function Add(ByVal value As EnterpriseAnalyte) As Integer
			Return (MyBase.List.Add(value))
		End Function

		''' <summary>
		''' An AnalyteID not loaded for the enterprise returns Nothing from the Hashtable.
		''' </summary>
		Default Public ReadOnly Property Item(ByVal AnalyteID As Int64) As EnterpriseAnalyte
			Get
				Return m_enterpriseAnalyteCollection.Item(AnalyteID)
			End Get
		End Property
		ReadOnly Property getGraphRange(GraphRangeID As Int32) As GraphRange
			Get
				Return m_graphRangeCollection.Item(GraphRangeID)
			End Get
		End Property

	End Class
End Namespace
