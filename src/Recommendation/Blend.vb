' Loads a blend of one of two kinds by ID and exposes its name, its detail object and a nutrient
' analysis table. That table is fetched lazily through a stored procedure chosen by the kind.
' Blends caches Blend objects by ID and kind, so each pair is loaded once.
' localBlendRequiredRateCollection keeps one required rate and preference per nutrient ID. It
' creates an entry with a caller-supplied default the first time a nutrient is asked for, and
' links each entry back to the collection. The text helpers format apply rates with units chosen
' by application type.
Imports SoilMate.Data
Namespace Recommendation
	Public Class Blend
		Private m_blendID As Int64
		Private m_blendName As String = ""
		''' <summary>
		''' The selection decides which detail object is loaded. At most one of m_FPD_Blend and
		''' m_otherBlend is set.
		''' </summary>
		Private m_blendSelection As BlendSelections
		Private m_FPD_Blend As FPD_Blend
		Private m_otherBlend As OtherBlend
		''' <summary>
		''' A cached analysis table; Nothing means it has not been fetched yet.
		''' </summary>
		Private m_dtBlendAnalysisNutrient As DataTable = Nothing
		Private m_dataUtil As New DataUtil
		Sub New(BlendID As Int64, BlendSelection As BlendSelections)
			m_blendID = BlendID
			m_blendSelection = BlendSelection

			m_blendName = ""
			' If loadDetail fails, the name stays "" and the detail property stays Nothing.
			' Selections other than the two kinds load nothing.
			Select Case m_blendSelection
				Case BlendSelections.FPDBlend
				Dim LocalFPDBlend As New FPD_Blend
				If LocalFPDBlend.loadDetail(EditModes.Edit, m_blendID) Then
					m_blendName = LocalFPDBlend.BlendName
					m_FPD_Blend = LocalFPDBlend
				End If
				Case BlendSelections.OtherBlend
					Dim LocalOtherBlend As New OtherBlend
					If LocalOtherBlend.loadDetail(EditModes.Edit, m_blendID) Then
						m_blendName = LocalOtherBlend.OtherBlendName
						m_otherBlend = LocalOtherBlend
					End If
			End Select
		End Sub
		ReadOnly Property BlendID As Int64
			Get
				Return m_blendID
			End Get
		End Property
		ReadOnly Property BlendSelection As BlendSelections
			Get
				Return m_blendSelection
			End Get
		End Property
		ReadOnly Property BlendName As String
			Get
				Return m_blendName
			End Get
		End Property
		ReadOnly Property FPD_Blend As FPD_Blend
			Get
				Return m_FPD_Blend
			End Get
		End Property
		ReadOnly Property OtherBlend As OtherBlend
			Get
				Return m_otherBlend
			End Get
		End Property
		''' <summary>
		''' Only an OtherBlend drops its cached analysis table, so the next read of
		''' dtBlendAnalysisNutrient queries again. An FPD blend keeps its cached table.
		''' </summary>
		Sub dtInitBlend()
			Select Case m_blendSelection
				Case BlendSelections.OtherBlend
					m_dtBlendAnalysisNutrient = Nothing
			End Select
		End Sub
		ReadOnly Property dtBlendAnalysisNutrient As DataTable
			Get
				' A Nothing result from GetDataSP is not remembered, so the next access queries
				' again.
				If m_dtBlendAnalysisNutrient Is Nothing Then
					Dim storedProcedure As String
					Select Case m_blendSelection
						Case BlendSelections.FPDBlend
							storedProcedure = "sp_BlendAnalysisNutrient_Select"
						Case BlendSelections.OtherBlend
							storedProcedure = "sp_OtherBlendAnalysisNutrient_Select"
						Case Else
							' An unrecognised selection returns Nothing and caches nothing.
							Return Nothing
					End Select
					Dim parameterList(0) As SqlClient.SqlParameter
					parameterList(0) = New SqlClient.SqlParameter("@BlendID", m_blendID)
					m_dtBlendAnalysisNutrient = m_dataUtil.GetDataSP(storedProcedure, parameterList)
				End If
				Return m_dtBlendAnalysisNutrient
			End Get
		End Property

		ReadOnly Property BlendValid As Boolean
			Get
				' An FPD blend counts as valid without a query. An other blend is valid only when
				' exactly one OtherBlend row has this ID, and that table is queried on every read.
				Select Case m_blendSelection
					Case BlendSelections.FPDBlend
					Return True
					Case BlendSelections.OtherBlend
						Dim dt As DataTable = m_dataUtil.getData("OtherBlend", "OtherBlendID", m_blendID)
						If dt IsNot Nothing Then
							If dt.Rows.Count = 1 Then
								Return True
							End If
						End If
				End Select
				Return False
			End Get
		End Property
		''' <summary>
		''' The "0.0" format rounds to one decimal. For example, SolidDry 2500 becomes "2.5t" after
		''' dividing by 1000, SolidSoluble 12.34 becomes "12.3kg", and an unknown type gives "12.3"
		''' with no unit.
		''' </summary>
		Public Function ApplicationApplyRateText(ApplyRate As Double, ApplicationTypeID As BlendApplicationTypes) As String
			Select Case ApplicationTypeID
				Case BlendApplicationTypes.SolidDry
					Return Format(ApplyRate / 1000, "0.0") & "t"
				Case BlendApplicationTypes.SolidSoluble
					Return Format(ApplyRate, "0.0") & "kg"
				Case BlendApplicationTypes.Liquid
					Return Format(ApplyRate, "0.0") & "L"
				Case Else
					Return Format(ApplyRate, "0.0")
			End Select
		End Function
		Public Function ApplicationApplyRatePerAreaText(ApplyRate As Double, ApplicationTypeID As BlendApplicationTypes) As String
			' Unknown application types get an empty unit, so only the number is shown.
			Return Format(ApplyRate, "0.0") & GetApplicationTypeUnitPerArea(CInt(ApplicationTypeID))
		End Function
		Public Function GetApplicationTypeUnitPerArea(ApplicationTypeID As Int32) As String
			Select Case ApplicationTypeID
				Case BlendApplicationTypes.SolidDry, BlendApplicationTypes.SolidSoluble
					Return "kg/ha"
				Case BlendApplicationTypes.Liquid
					Return "L/ha"
			End Select
			Return ""
		End Function
	End Class
	Public Class Blends
		''' <summary>
		''' Entries are only ever added, and lookup is a linear scan matching both ID and selection.
		''' </summary>
		Private _BlendCollection As New ArrayList
		Public Function getBlend(BlendID As Int64, BlendSelection As BlendSelections) As Blend
			For Each currentBlend As Blend In _BlendCollection
				If currentBlend.BlendID = BlendID And BlendSelection = currentBlend.BlendSelection Then
					Return currentBlend
				End If
			Next
			' The first request for a pair constructs the Blend, which loads its detail. Later
			' requests return the same object.
			Dim newBlend As New Blend(BlendID, BlendSelection)
			_BlendCollection.Add(newBlend)
			Return newBlend
		End Function
	End Class

	Public Class BlendRating
		Public nutirntID As Int64
		Public requiredRate As Double
		Public preference As Boolean
		Public weighting As Double
		Public a As Double
		Public c As Double
		Public w As Double
		Public z As Double
	End Class
	''' <summary>
	''' Holds one nutrient's required rate and preference. The owning collection sets the
	''' back-reference when the entry is added.
	''' </summary>
	Public Class localBlendRequiredRate
		Public localBlendRequiredRateCollection As localBlendRequiredRateCollection
		Private m_nutrientID As Int64
		Private m_rate As Double
		Private m_preference As Boolean

		''' <summary>
		''' Preference starts as False. The rate comes from the caller, which in the collection is
		''' the converted default rate.
		''' </summary>
		Sub New(nutrientID As Int64, rate As Double)
			m_nutrientID = nutrientID
			m_rate = rate
		End Sub

		Public ReadOnly Property nutrientID As Int64
			Get
				Return m_nutrientID
			End Get
		End Property
		Public Property Rate As Double
			Get
				Return m_rate
			End Get
			Set(value As Double)
				If m_rate = value Then Exit Property
				m_rate = value
			End Set
		End Property
		Public Property Preference As Boolean
			Get
				Return m_preference
			End Get
			Set(value As Boolean)
				If m_preference = value Then Exit Property
				m_preference = value
			End Set
		End Property
	End Class
	Public Class localBlendRequiredRateCollection
		Inherits CollectionBase
		Private m_localRecommendationEvaluation As localRecommendationEvaluation
		Private m_dataUtil As New DataUtil
		Sub New(localRecommendationEvaluation As localRecommendationEvaluation)
			m_localRecommendationEvaluation = localRecommendationEvaluation
		End Sub
		''' <summary>
		''' Reading also creates a missing entry, so a get can grow the collection. defaultRate is
		''' used only when the entry is first created; for example, (5, 12) creates rate 12, and a
		''' later (5, 20) still returns 12.
		''' </summary>
		Default Public Property RequiredRate(nutrientID As Int64, defaultRate As Object) As Double
			Get
				Dim blendRequiredRate As localBlendRequiredRate = getBlendRequiredRate(nutrientID, defaultRate)
				Return blendRequiredRate.Rate
			End Get
			Set(value As Double)
				Dim blendRequiredRate As localBlendRequiredRate = getBlendRequiredRate(nutrientID, defaultRate)
				blendRequiredRate.Rate = value
			End Set
		End Property

		Public Property Preference(nutrientID As Int64, defaultRate As Object) As Boolean
			Get
				Dim blendRequiredRate As localBlendRequiredRate = getBlendRequiredRate(nutrientID, defaultRate)
				Return blendRequiredRate.Preference
			End Get
			Set(Value As Boolean)
				Dim blendRequiredRate As localBlendRequiredRate = getBlendRequiredRate(nutrientID, defaultRate)
				blendRequiredRate.Preference = Value
			End Set
		End Property
		Public Function getBlendRequiredRate(nutrientID As Int64, defaultRate As Object) As localBlendRequiredRate
			' This is a linear scan and the first entry with a matching nutrient ID wins. Because
			' entries are created only here, each nutrient ID appears at most once.
			For Each blendRequiredRate As localBlendRequiredRate In List
				If blendRequiredRate.nutrientID = nutrientID Then
					Return blendRequiredRate
				End If
			Next
			Dim newLocalBlendRequiredRate As New localBlendRequiredRate(nutrientID, DataUtil.convDouble(defaultRate, 0))
			Add(newLocalBlendRequiredRate)
			Return newLocalBlendRequiredRate
		End Function
		''' <summary>
		''' Add is private, so outside code can add entries only through getBlendRequiredRate, and
		''' every entry gets its back-link.
		''' </summary>
		Private Function Add(value As localBlendRequiredRate) As Integer
			updateLinks(value)
			Return (MyBase.List.Add(value))
		End Function
		Public Property Item(ByVal index As Integer) As localBlendRequiredRate
			Get
				Return DirectCast(MyBase.List(index), localBlendRequiredRate)
			End Get
			Set(Value As localBlendRequiredRate)
				MyBase.List(index) = Value
			End Set
		End Property

		Private Sub Insert(ByVal index As Integer, ByVal value As localBlendRequiredRate)
			updateLinks(value)
			MyBase.List.Insert(index, value)
		End Sub
		Public Function IndexOf(value As localBlendRequiredRate) As Integer
			Return (MyBase.List.IndexOf(value))
		End Function
		''' <summary>
		''' Gives each entry a reference to the collection that holds it.
		''' </summary>
		Private Sub updateLinks(value As localBlendRequiredRate)
			value.localBlendRequiredRateCollection = Me
		End Sub
	End Class
End Namespace
