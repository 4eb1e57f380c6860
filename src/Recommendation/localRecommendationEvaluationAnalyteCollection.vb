' Keeps the evaluation analytes of one scenario as a typed CollectionBase list and decides whether
' an analyte's calculation should be shown. Add creates each item already bound to the owning
' scenario, and getAnalyte finds an item by analyteID with a linear scan. viewAnalyteCalc loads
' the evaluation from the database, then branches on sample type and analyte ID; for petiole NO3
' it also calls fodderExists, which matches reference analytes whose description contains "fodder"
' against the scenario's analytes.
Namespace Recommendation
Public Class localRecommendationEvaluationAnalyteCollection
	Inherits CollectionBase
	
	Private m_localRecommendationEvaluationScenario As localRecommendationEvaluationScenario
	
	Sub New(ByVal localRecommendationEvaluationScenario As localRecommendationEvaluationScenario)
		m_localRecommendationEvaluationScenario = localRecommendationEvaluationScenario
	End Sub
	
	''' <summary>
	''' Takes no argument: it creates the item, appends it, and returns it so the caller can fill in
	''' its fields.
	''' </summary>
	Public Function Add() As localRecommendationEvaluationAnalyte
		Dim l_localAnalyte As New localRecommendationEvaluationAnalyte(m_localRecommendationEvaluationScenario)
		Add = l_localAnalyte : List.Add(l_localAnalyte)
	End Function
	
	Default Public Property Item(ByVal index As Integer) As localRecommendationEvaluationAnalyte
		Get
			Item = List.Item(index)
		End Get
		Set(ByVal value As localRecommendationEvaluationAnalyte)
			' The setter stores the value as given; the item keeps whatever scenario it was
			' constructed with.
			List.Item(index) = value
		End Set
	End Property
	
	Public Function IndexOf(ByVal value As localRecommendationEvaluationAnalyte) As Integer
		IndexOf = List.IndexOf(value)
	End Function
	
	Public Function getAnalyte(ByVal analyteID As Long) As localRecommendationEvaluationAnalyte
		Dim analyte As localRecommendationEvaluationAnalyte
		
		For Each analyte In Me
			' Returns the first match; if nothing matches, the function's default of Nothing is
			' returned.
			If analyte.analyteID = analyteID Then getAnalyte = analyte : Exit Function
		Next
	End Function
	
	Private Function fodderExists() As Boolean
		Dim fodderList As List(Of Integer)
		Dim fodderAnalyte As localRecommendationEvaluationAnalyte
		Dim fodderAnalyteExists As Boolean = False
		
		Dim Db As New SoilMate.Linq.SoilMate_LinqDataContext(g_connectionString)
		' ToLower makes the "fodder" match case-insensitive, so any reference analyte with that
		' word in its description counts.
		fodderList = (From x In Db.Ref_Analytes Where x.Description.ToLower.Contains("fodder") Select x.AnalyteID).ToList
		
		If fodderList.Count > 0 Then
			For Each AnalyteID As Integer In fodderList
				' Looks in the scenario's own analyte collection, so the result depends on the
				' scenario's analytes, not on the database alone.
				fodderAnalyte = m_localRecommendationEvaluationScenario.localRecommendationEvaluationAnalyteCollection.getAnalyte(AnalyteID)
				If fodderAnalyte IsNot Nothing Then
					fodderAnalyteExists = True
					Exit For
				End If
			Next
		End If
		
		Db = Nothing
		
		Return fodderAnalyteExists
	End Function
	
	Public Function viewAnalyteCalc(ByVal analyteID As Long, ByVal EvaluationID As Long) As Boolean
		
		Dim analyte As localRecommendationEvaluationAnalyte
		
		For Each analyte In Me
		Next
		
		Dim Db As New SoilMate.Linq.SoilMate_LinqDataContext(g_connectionString)
		' FirstOrDefault gives Nothing for an unknown EvaluationID, which leads to the False
		' branch below.
		Dim EvaluationDetails As SoilMate.Linq.Evaluation = (From x In Db.Evaluations Where x.EvaluationID = EvaluationID Select x).FirstOrDefault
		
		If EvaluationDetails IsNot Nothing Then
			Select Case EvaluationDetails.SampleTypeID
				Case 1
					'Soil Sample / Pasture Soil Sample
					Select Case analyteID
						Case 247 'kg/ha yield expected
							' The evaluation must have a crop and crop type, since both are
							' dereferenced; only crop types 2, 8 and 10 show analyte 247.
							Select Case EvaluationDetails.Ref_Crop.Ref_CropType.CropTypeID '6=Fodder. 7=Orchard. 9=Vineyard
								Case 2,8,10 '2=Pastures, 8=Amenity Grasses
									viewAnalyteCalc = True
								Case Else
									viewAnalyteCalc = False
							End Select
							Exit Function
						Case Else
							viewAnalyteCalc = True
							Exit Function
					End Select
				Case 2
					'Petiole
					Select Case analyteID
						Case 243 'Petiole NO3
							' Or evaluates both sides, so the fodder query runs even when the crop
							' type is already 6.
							viewAnalyteCalc = (EvaluationDetails.Ref_Crop.Ref_CropType.CropTypeID = 6 Or fodderExists)
							Exit Function
						Case Else
							viewAnalyteCalc = True
							Exit Function
					End Select
				Case 3
					'Leaf
					viewAnalyteCalc = True
					Exit Function
				' Sample types 3, 4 and any other type show every analyte.
				Case 4
					viewAnalyteCalc = True
					Exit Function
				Case Else
					viewAnalyteCalc = True
					Exit Function
			End Select
		Else
			' An evaluation that cannot be found never shows the calculation.
			viewAnalyteCalc = False
		End If
		
	End Function
End Class
End Namespace
