' Loads an evaluation by ID: its name, crop and typical yield from Evaluation, and its models from
' EvaluationEvalModel into a 1-based array. Three analyte tables for the evaluation are fetched
' lazily on first access and then cached. Evaluations caches Evaluation objects by ID, so each is
' loaded once and shared.
Imports SoilMate.Data
Namespace Recommendation
	Public Class Evaluation

		Private m_evaluationID As Int64
		Private m_evaluationName As String = ""
		Private m_cropID As Int32
		Private m_typicalYield As String = ""
		Private m_evalModel() As EvalModels
		Private m_dtEvaluationAnalyteEvalModel As DataTable = Nothing
		Private m_dtEvaluationAnalyteRange As DataTable = Nothing
		Private m_dtEvaluationAnalyteNonTested As DataTable = Nothing
		Private m_dataUtil As New DataUtil

		Sub New(EvaluationID As Int64)

			m_evaluationID = EvaluationID

			Dim dt As DataTable = m_dataUtil.getData("Evaluation", "EvaluationID", m_evaluationID)
			Dim row As DataRow
			If dt IsNot Nothing Then
				' Unless exactly one row matches, the name and yield stay "" and CropID stays 0.
				If dt.Rows.Count = 1 Then
					row = dt.Rows(0)
					' Appending "" turns a DBNull name or yield into "".
					m_evaluationName = row("EvaluationName") & ""
					m_cropID = CInt(row("CropID"))
					m_typicalYield = row("TypicalYield") & ""
				End If
			End If

			dt = m_dataUtil.getData("EvaluationEvalModel", "EvaluationID", EvaluationID)
			If dt IsNot Nothing Then
				Dim noOfModels As Int32 = dt.Rows.Count
				' ReDim with the row count gives one extra slot. Slot 0 is left unused and models
				' fill 1..n; for example, 3 rows give length 4, models in slots 1 to 3 and
				' EvalModelCount 3.
				ReDim m_evalModel(noOfModels)
				Dim k As Int32 = 0
				For Each row In dt.Rows
					k += 1
					m_evalModel(k) = CType(row("EvalModelID"), EvalModels)
				Next

			End If

		End Sub
		Public Overrides Function ToString() As String
			Return m_evaluationName
		End Function
		Public ReadOnly Property EvaluationID As Int64
			Get
				Return m_evaluationID
			End Get
		End Property
		Public ReadOnly Property EvaluationName As String
			Get
				Return m_evaluationName
			End Get
		End Property
		Public ReadOnly Property CropID As Int32
			Get
				Return m_cropID
			End Get
		End Property
		Public ReadOnly Property TypicalYield As String
			Get
				Return m_typicalYield
			End Get
		End Property
		Public Function CropText() As String
			Return m_dataUtil.getRefText("Ref_Crop", m_cropID)
		End Function
		Public ReadOnly Property CropTypeID As Int32
			Get
				' This is looked up in Ref_Crop on every read and is not cached.
				Return m_dataUtil.GetDBField("Ref_Crop", "CropID", "CropTypeID", m_cropID)
			End Get
		End Property


		Default Public ReadOnly Property EvalModel(index As Int32) As EvalModels
			Get
				'************************************************************************
				'*
				'*     If index is out of the array range, then return invalid
				'*
				'**************************************************************************
				If index >= 1 And index <= EvalModelCount Then
					Return m_evalModel(index)
				Else
					Return EvalModels.Invalid
				End If
			End Get
		End Property
		''' <summary>
		''' The count is the array length minus the unused slot 0. If the model query returned
		''' Nothing, the array is never allocated, reading Length throws, and the count is 0. Zero
		''' rows give length 1 and also a count of 0.
		''' </summary>
		Public ReadOnly Property EvalModelCount As Int32
			Get
				Dim test As Int32
				Try
					test = m_evalModel.Length - 1
				Catch ex As Exception
					Return 0
				End Try
				Return test
			End Get
		End Property
		Public ReadOnly Property EvalModelExists(modelToFind As EvalModels) As Boolean
			Get
				' A model value of 0 is never reported as present.
				If modelToFind = 0 Then Return False
				For i As Int32 = 1 To EvalModelCount
					If m_evalModel(i) = modelToFind Then
						Return True
					End If
				Next
				Return False
			End Get
		End Property
		ReadOnly Property dtEvaluationAnalyteEvalModel As DataTable
			Get
				' A Nothing result is not cached, so the next read queries again. The same holds
				' for the other two tables.
				If m_dtEvaluationAnalyteEvalModel Is Nothing Then
					m_dtEvaluationAnalyteEvalModel = getEvaluationAnalyte("EvaluationAnalyteEvalModel")
				End If
				Return m_dtEvaluationAnalyteEvalModel
			End Get
		End Property
		ReadOnly Property dtEvaluationAnalyteRange As DataTable
			Get
				If m_dtEvaluationAnalyteRange Is Nothing Then
					m_dtEvaluationAnalyteRange = getEvaluationAnalyte("EvaluationAnalyteRange")
				End If
				Return m_dtEvaluationAnalyteRange
			End Get
		End Property
		ReadOnly Property dtEvaluationAnalyteNonTested As DataTable
			Get
				If m_dtEvaluationAnalyteNonTested Is Nothing Then
					m_dtEvaluationAnalyteNonTested = getEvaluationAnalyte("EvaluationAnalyteNonTested")
				End If
				Return m_dtEvaluationAnalyteNonTested
			End Get
		End Property
		Private Function getEvaluationAnalyte(fromSource As String) As DataTable
			Dim dt As DataTable = m_dataUtil.getData(fromSource, "EvaluationID", m_evaluationID)
			Return dt
		End Function


	End Class

	Public Class Evaluations
		''' <summary>
		''' Entries are only ever added, and lookup is a linear scan by EvaluationID.
		''' </summary>
		Private _evaluationCollection As New ArrayList
		'**************************************************************************
		'*
		'*     Function checks if evaluation object alerady exists, if not create a new one
		'*
		'*
		'*************************************************************************
		Public Function getEvaluation(evaluationID As Int64) As Evaluation
			For Each existingEvaluation As Evaluation In _evaluationCollection
				If existingEvaluation.EvaluationID = evaluationID Then
					Return existingEvaluation
				End If
			Next
			Dim newEvaluation As New Evaluation(evaluationID)
			_evaluationCollection.Add(newEvaluation)
			Return newEvaluation
		End Function
	End Class


End Namespace
