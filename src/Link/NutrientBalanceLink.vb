' Holds the inputs and lookup data for a nutrient balance. These are the commodity and straw
' removal figures, the fertiliser applications, a fixed table that maps short nutrient symbols to
' SoilMate nutrient IDs, and report rows. NutrientBalanceLink owns one NutrientBalance together
' with a recommendation and its evaluation. It builds the translate table once in its constructor.
' Each NutrientTranslate carries a scale factor and a number of decimal places, and has two totals
' that start at 0 for callers to accumulate into. NutrientBalanceRow groups NutrientBalanceRowItem
' field/value pairs with the text, colour and boldness used to show one report row.
Namespace Link

#Region "class: NutrientBalanceLink"

	Public Class NutrientBalanceLink

#Region "private"

		''' <summary>
		''' Filled only by the constructor; its order is the order callers see when they walk the
		''' table.
		''' </summary>
		Private m_nutrientTranslateCollection As ArrayList

#End Region

#Region "public"

		Public NutrientBalance As New NutrientBalance
		''' <summary>
		''' Always created with the RALTEVIA recommendation type.
		''' </summary>
		Public localRecommendation As New SoilMate.Recommendation.localRecommendation(SoilMate.Recommendation.RecommendationTypes.RALTEVIA)
		Public localRecommendationEvaluation As New SoilMate.Recommendation.localRecommendationEvaluation
		''' <summary>
		''' Not created here, so it stays Nothing until a caller assigns a table.
		''' </summary>
		Public dtLink_NutrientBalance As DataTable
		Public dtLink_NutrientBalanceStraw As DataTable
		Public StrawAvailable As Boolean

		''' <summary>
		''' Not created here, so it stays Nothing until a caller assigns a list.
		''' </summary>
		Public ReportRowCollection As ArrayList

#End Region

#Region "properties"

		''' <summary>
		''' Returns the same list instance rather than a copy, so callers can change entries or add
		''' and remove them.
		''' </summary>
		Public ReadOnly Property NutrientTranslateCollection() As ArrayList
			Get
				Return m_nutrientTranslateCollection
			End Get
		End Property

#End Region

		Public Sub New()
			m_nutrientTranslateCollection = New ArrayList
			' Nitrogen through magnesium, plus sodium and chloride, use factor 100 with 1 decimal
			' place; copper, zinc, manganese, iron, boron and molybdenum use factor 1000000 with 2
			' decimal places.
			m_nutrientTranslateCollection.Add(New NutrientTranslate("N", SoilMate.Data.NutrientIDs.Nitrogen, 100, 1))
			m_nutrientTranslateCollection.Add(New NutrientTranslate("P", SoilMate.Data.NutrientIDs.Phosphorus, 100, 1))
			m_nutrientTranslateCollection.Add(New NutrientTranslate("K", SoilMate.Data.NutrientIDs.Potassium, 100, 1))
			m_nutrientTranslateCollection.Add(New NutrientTranslate("S", SoilMate.Data.NutrientIDs.Sulfur, 100, 1))
			m_nutrientTranslateCollection.Add(New NutrientTranslate("Ca", SoilMate.Data.NutrientIDs.Calcium, 100, 1))
			m_nutrientTranslateCollection.Add(New NutrientTranslate("Mg", SoilMate.Data.NutrientIDs.Magnesium, 100, 1))
			' Sodium and chloride carry 0 instead of a named NutrientIDs member, so any lookup by
			' nutrient ID cannot tell them apart.
			m_nutrientTranslateCollection.Add(New NutrientTranslate("Na", 0, 100, 1))
			m_nutrientTranslateCollection.Add(New NutrientTranslate("Cu", SoilMate.Data.NutrientIDs.Copper, 1000000, 2))
			m_nutrientTranslateCollection.Add(New NutrientTranslate("Zn", SoilMate.Data.NutrientIDs.Zinc, 1000000, 2))
			m_nutrientTranslateCollection.Add(New NutrientTranslate("Mn", SoilMate.Data.NutrientIDs.Manganese, 1000000, 2))
			m_nutrientTranslateCollection.Add(New NutrientTranslate("Fe", SoilMate.Data.NutrientIDs.Iron, 1000000, 2))
			m_nutrientTranslateCollection.Add(New NutrientTranslate("B", SoilMate.Data.NutrientIDs.Boron, 1000000, 2))
			m_nutrientTranslateCollection.Add(New NutrientTranslate("Cl", 0, 100, 1))
			m_nutrientTranslateCollection.Add(New NutrientTranslate("Mo", SoilMate.Data.NutrientIDs.Molybdenum, 1000000, 2))
		End Sub

	End Class

#End Region

#Region "class: NutrientBalance"

	Public Class NutrientBalance

#Region "public"

		Public CommodityID As Integer
		Public Commodity As String
		Public CommodityQuantityRemoved As Integer
		Public StrawRemoved As Boolean
		Public StrawQuantityRemoved As Integer
		''' <summary>
		''' An array that is not sized or created here; it is Nothing until a caller assigns one.
		''' </summary>
		Public NutrientBalanceFertlizerCollection() As NutrientBalanceFertlizer

#End Region

	End Class

#End Region

#Region "class: NutrientBalanceFertlizer"

	Public Class NutrientBalanceFertlizer

#Region "public"

		Public BlendSelection As Integer
		Public FPDBlendID As Integer
		Public OtherBlendID As Integer
		Public FPDApplicationTypeID As Integer
		Public RateLink As Double

#End Region

	End Class

#End Region

#Region "class: NutrientTranslate"

	Public Class NutrientTranslate

#Region "public"

		Public BalanceNutrient As String
		Public NutrientID As SoilMate.Data.NutrientIDs
		Public Factor As Double
		Public DecimalPlaces As Integer
		''' <summary>
		''' Both totals begin at 0, and nothing in this class resets them between calculations.
		''' </summary>
		Public NutrientBalanceTotal As Double
		Public FertlizerTotal As Double

#End Region

#Region "initialize"

		Public Sub New(ByVal BalanceNutrient As String, ByVal NutrientID As SoilMate.Data.NutrientIDs, ByVal Factor As Double, ByVal DecimalPlaces As Integer)
			Me.BalanceNutrient = BalanceNutrient
			Me.NutrientID = NutrientID
			Me.Factor = Factor
			Me.DecimalPlaces = DecimalPlaces
		End Sub

#End Region

	End Class

#End Region

#Region "class: NutrientBalanceRow"

	Public Class NutrientBalanceRow

#Region "public"

		Public Text As String
		Public Color As System.Drawing.Color
		Public Bold As Boolean

		Public ItemCollection As ArrayList

#End Region

#Region "initialize"

		''' <summary>
		''' Bold arrives as a string and is converted with CType, so "True" and "False" are
		''' accepted, as are numeric strings (nonzero gives True); any other text throws
		''' InvalidCastException.
		''' </summary>
		Public Sub New(ByVal Text As String, ByVal Color As System.Drawing.Color, ByVal Bold As String)
			' Created empty so that callers can add items straight away.
			Me.ItemCollection = New ArrayList
			Me.Text = Text
			Me.Color = Color
			Me.Bold = CType(Bold, Boolean)
		End Sub

#End Region

	End Class
#End Region

#Region "class: NutrientBalanceRowItem"

	Public Class NutrientBalanceRowItem

#Region "public"

		Public Field As String
		Public Value As String
		''' <summary>
		''' Stays black unless a caller sets another colour after construction.
		''' </summary>
		Public Color As System.Drawing.Color = Drawing.Color.Black

#End Region

#Region "initialize"

		Public Sub New(ByVal Field As String, ByVal Value As String)
			Me.Field = Field
			Me.Value = Value
		End Sub

#End Region

	End Class

#End Region

End Namespace
