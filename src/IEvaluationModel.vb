''' <summary>
''' Common contract for driving an evaluation model, including adding or updating its analytes.
''' </summary>
Public Interface IEvaluationModel

	Function objectEvalModel() As Object
	Function loadResults() As Boolean
	Sub calculateModel()
	Sub updateAnalyte(ByVal analyteUpdateMode As SoilMate.Recommendation.AnalyteUpdateModes)

End Interface
