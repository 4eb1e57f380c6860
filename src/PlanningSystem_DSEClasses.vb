' Defines the concrete livestock classes, seven cattle and five sheep, and each works out dry
' sheep equivalents for a mob. Every class reports its category, a display name, which optional
' input it needs through its Has flag, and a DSE value. DSE reads the base fields m_stockNumber
' and m_liveweight, plus at most one option field that matches the Has flag the class overrides.
' If any field it needs has no value, or the option matches none of its cases, DSE returns 0.
' Otherwise it returns the stock number times a per-head formula in liveweight, converted to
' Decimal.
#Region "DSELinkItem descendants - Beef and Dairy cattle"

Public Class DSELinkItem_CowsWithCalf : Inherits DSELinkItem

	Public Overrides ReadOnly Property DSELinkItemType() As DSELinkItem.DSELinkItemTypes
		Get
			Return DSELinkItem.DSELinkItemTypes.BeefDairy
		End Get
	End Property

	Public Overrides ReadOnly Property Name() As String
		Get
			Return "Cows with Calf"
		End Get
	End Property

	Public Overrides ReadOnly Property HasCalfAge() As Boolean
		Get
			Return True
		End Get
	End Property

	Public Overrides ReadOnly Property DSE() As Decimal
		Get
			' All three inputs must have values; if any one is missing, the result is 0.
			If m_stockNumber.HasValue AndAlso m_liveweight.HasValue AndAlso m_calfAge.HasValue Then
				With m_calfAge
					' Both calf ages share the same curve and differ only in the constant. At 400
					' kg, 0.0001 * 160000 - 0.08 * 400 gives 16 - 32 = -16, so Age0_3 gives 15 per
					' head and Age4_9 gives 19 per head.
					If .Value = CalfAges.Age0_3 Then
						Return CType(m_stockNumber.Value * (0.0001 * m_liveweight.Value ^ 2 - 0.08 * m_liveweight.Value + 31), Decimal)
					ElseIf .Value = CalfAges.Age4_9 Then
						Return CType(m_stockNumber.Value * (0.0001 * m_liveweight.Value ^ 2 - 0.08 * m_liveweight.Value + 35), Decimal)
					Else
						Return 0
					End If
				End With
			Else
				Return 0
			End If
		End Get
	End Property

End Class

Public Class DSELinkItem_Bulls : Inherits DSELinkItem

	Public Overrides ReadOnly Property DSELinkItemType() As DSELinkItem.DSELinkItemTypes
		Get
			Return DSELinkItem.DSELinkItemTypes.BeefDairy
		End Get
	End Property

	Public Overrides ReadOnly Property Name() As String
		Get
			Return "Bulls"
		End Get
	End Property

	Public Overrides ReadOnly Property HasGrowthRate_BeefDairy() As Boolean
		Get
			Return True
		End Get
	End Property

	Public Overrides ReadOnly Property DSE() As Decimal
		Get
			If m_stockNumber.HasValue AndAlso m_liveweight.HasValue AndAlso m_growthRate_BeefDairy.HasValue Then
				With m_growthRate_BeefDairy
					' At 600 kg, Rate_0 gives 11.4 - 0.6667 = 10.7333 per head, Rate_500 gives 14
					' and Rate_1000 gives 16.
					If .Value = GrowthRates_BeefDairy.Rate_0 Then
						Return CType(m_stockNumber.Value * (0.019 * m_liveweight.Value - 0.6667), Decimal)
					ElseIf .Value = GrowthRates_BeefDairy.Rate_500 Then
						Return CType(m_stockNumber.Value * (0.02 * m_liveweight.Value + 2), Decimal)
					ElseIf .Value = GrowthRates_BeefDairy.Rate_1000 Then
						Return CType(m_stockNumber.Value * (0.02 * m_liveweight.Value + 4), Decimal)
					Else
						Return 0
					End If
				End With
			Else
				Return 0
			End If
		End Get
	End Property

End Class

Public Class DSELinkItem_DryCowsOrStoreSteers : Inherits DSELinkItem

	Public Overrides ReadOnly Property DSELinkItemType() As DSELinkItem.DSELinkItemTypes
		Get
			Return DSELinkItem.DSELinkItemTypes.BeefDairy
		End Get
	End Property

	Public Overrides ReadOnly Property Name() As String
		Get
			Return "Dry cows or store steers"
		End Get
	End Property

	Public Overrides ReadOnly Property HasGrowthRate_BeefDairy() As Boolean
		Get
			Return True
		End Get
	End Property

	Public Overrides ReadOnly Property DSE() As Decimal
		Get
			If m_stockNumber.HasValue AndAlso m_liveweight.HasValue AndAlso m_growthRate_BeefDairy.HasValue Then
				With m_growthRate_BeefDairy
					' Only Rate_500 uses a curve. At 500 kg it gives -25 + 60 - 24 = 11 per head,
					' between Rate_0 at 8 and Rate_1000 at 13.
					If .Value = GrowthRates_BeefDairy.Rate_0 Then
						Return CType(m_stockNumber.Value * (0.01 * m_liveweight.Value + 3), Decimal)
					ElseIf .Value = GrowthRates_BeefDairy.Rate_500 Then
						Return CType(m_stockNumber.Value * (-0.0001 * m_liveweight.Value ^ 2 + 0.12 * m_liveweight.Value - 24), Decimal)
					ElseIf .Value = GrowthRates_BeefDairy.Rate_1000 Then
						Return CType(m_stockNumber.Value * (0.02 * m_liveweight.Value + 3), Decimal)
					Else
						Return 0
					End If
				End With
			Else
				Return 0
			End If
		End Get
	End Property

End Class

Public Class DSELinkItem_LactatingCows : Inherits DSELinkItem

	Public Overrides ReadOnly Property DSELinkItemType() As DSELinkItem.DSELinkItemTypes
		Get
			Return DSELinkItem.DSELinkItemTypes.BeefDairy
		End Get
	End Property

	Public Overrides ReadOnly Property Name() As String
		Get
			Return "Lactating cows"
		End Get
	End Property

	Public Overrides ReadOnly Property HasPeakMilkPcnt() As Boolean
		Get
			Return True
		End Get
	End Property

	Public Overrides ReadOnly Property DSE() As Decimal
		Get
			If m_stockNumber.HasValue AndAlso m_liveweight.HasValue AndAlso m_peakMilkPcnt.HasValue Then
				' Takes the enum member's name, drops its first five characters and parses the
				' rest as an integer. This only works when every member name has exactly five
				' leading characters followed by digits; any other name throws here.
				Dim percentage As Integer = CType(m_peakMilkPcnt.Value.ToString.Remove(0, 5), Integer)
				' Integer division with / yields a Double, so the percentage keeps its fraction.
				' At 500 kg and 20 percent, (20 + 2.6 + 7) / 1.8 = 16.444 per head.
				Return CType(m_stockNumber.Value * (0.04 * m_liveweight.Value + (13 * (percentage / 100) + 7)) / 1.8, Decimal)
			Else
				Return 0
			End If
		End Get
	End Property

End Class

Public Class DSELinkItem_PregnantCowsOrHeifers : Inherits DSELinkItem

	Public Overrides ReadOnly Property DSELinkItemType() As DSELinkItem.DSELinkItemTypes
		Get
			Return DSELinkItem.DSELinkItemTypes.BeefDairy
		End Get
	End Property

	Public Overrides ReadOnly Property Name() As String
		Get
			Return "Pregnant cows or heifers"
		End Get
	End Property

	Public Overrides ReadOnly Property DSE() As Decimal
		Get
			' This class needs no option field, so it leaves every Has flag at the base default.
			' At 450 kg, 6.75 + 3 = 9.75 per head.
			If m_stockNumber.HasValue AndAlso m_liveweight.HasValue Then
				Return CType(m_stockNumber.Value * (0.015 * m_liveweight.Value + 3), Decimal)
			Else
				Return 0
			End If
		End Get
	End Property

End Class

Public Class DSELinkItem_WeanedCalves : Inherits DSELinkItem

	Public Overrides ReadOnly Property DSELinkItemType() As DSELinkItem.DSELinkItemTypes
		Get
			Return DSELinkItem.DSELinkItemTypes.BeefDairy
		End Get
	End Property

	Public Overrides ReadOnly Property Name() As String
		Get
			Return "Weaned calves"
		End Get
	End Property

	Public Overrides ReadOnly Property HasGrowthRate_BeefDairy2() As Boolean
		Get
			Return True
		End Get
	End Property

	Public Overrides ReadOnly Property DSE() As Decimal
		Get
			If m_stockNumber.HasValue AndAlso m_liveweight.HasValue AndAlso m_growthRate_BeefDairy2.HasValue Then
				' Only Rate_500 and Rate_1000 are handled; any other member of the enum gives 0.
				' At 200 kg they give 7 and 9 per head.
				Select Case m_growthRate_BeefDairy2.Value
					Case GrowthRates_BeefDairy2.Rate_500
						Return CType(m_stockNumber.Value * (0.02 * m_liveweight.Value + 3), Decimal)
					Case GrowthRates_BeefDairy2.Rate_1000
						Return CType(m_stockNumber.Value * (0.02 * m_liveweight.Value + 5), Decimal)
					Case Else
						Return 0
				End Select
			Else
				Return 0
			End If
		End Get
	End Property

End Class

Public Class DSELinkItem_Yearlings : Inherits DSELinkItem

	Public Overrides ReadOnly Property DSELinkItemType() As DSELinkItem.DSELinkItemTypes
		Get
			Return DSELinkItem.DSELinkItemTypes.BeefDairy
		End Get
	End Property

	Public Overrides ReadOnly Property Name() As String
		Get
			Return "Yearlings"
		End Get
	End Property

	Public Overrides ReadOnly Property HasGrowthRate_BeefDairy2() As Boolean
		Get
			Return True
		End Get
	End Property

	Public Overrides ReadOnly Property DSE() As Decimal
		Get
			If m_stockNumber.HasValue AndAlso m_liveweight.HasValue AndAlso m_growthRate_BeefDairy2.HasValue Then
				' At 300 kg, Rate_500 gives 7 per head and Rate_1000 gives 10.
				Select Case m_growthRate_BeefDairy2.Value
					Case GrowthRates_BeefDairy2.Rate_500
						Return CType(m_stockNumber.Value * (0.02 * m_liveweight.Value + 1), Decimal)
					Case GrowthRates_BeefDairy2.Rate_1000
						Return CType(m_stockNumber.Value * (0.02 * m_liveweight.Value + 4), Decimal)
					Case Else
						Return 0
				End Select
			Else
				Return 0
			End If
		End Get
	End Property

End Class

#End Region

#Region "DSELinkItem descendants - Sheep"

Public Class DSELinkItem_PregnanatEwes : Inherits DSELinkItem

	Public Overrides ReadOnly Property DSELinkItemType() As DSELinkItem.DSELinkItemTypes
		Get
			Return DSELinkItem.DSELinkItemTypes.Sheep
		End Get
	End Property

	Public Overrides ReadOnly Property Name() As String
		Get
			Return "Pregnant Ewes"
		End Get
	End Property
	Public Overrides ReadOnly Property HasSingleTwin() As Boolean
		Get
			Return True
		End Get
	End Property

	Public Overrides ReadOnly Property DSE() As Decimal
		Get
			If m_stockNumber.HasValue AndAlso m_liveweight.HasValue AndAlso m_singleTwin.HasValue Then
				With m_singleTwin
					' At 50 kg, Singles gives 1 + 0.8 = 1.8 per head, and Twins gives 1.25 - 1.25
					' + 2 = 2.
					If .Value = SinglesTwins.Singles Then
						Return CType(m_stockNumber.Value * (0.02 * m_liveweight.Value + 0.8), Decimal)
					ElseIf .Value = SinglesTwins.Twins Then
						Return CType(m_stockNumber.Value * (0.0005 * m_liveweight.Value ^ 2 - 0.025 * m_liveweight.Value + 2), Decimal)
					Else
						Return 0
					End If
				End With
			Else
				Return 0
			End If
		End Get
	End Property

End Class

Public Class DSELinkItem_DryEwesOrWethers : Inherits DSELinkItem

	Public Overrides ReadOnly Property DSELinkItemType() As DSELinkItem.DSELinkItemTypes
		Get
			Return DSELinkItem.DSELinkItemTypes.Sheep
		End Get
	End Property

	Public Overrides ReadOnly Property Name() As String
		Get
			Return "Dry ewes or wethers"
		End Get
	End Property

	Public Overrides ReadOnly Property HasGrowthRate_Sheep() As Boolean
		Get
			Return True
		End Get
	End Property

	Public Overrides ReadOnly Property DSE() As Decimal
		Get
			If m_stockNumber.HasValue AndAlso m_liveweight.HasValue AndAlso m_growthRate_Sheep.HasValue Then
				' The three rates share one curve and step up by 0.3 in the constant. At 50 kg,
				' 1.25 - 1.75 gives -0.5, so the results are 1.0, 1.3 and 1.6 per head.
				With m_growthRate_Sheep
					If .Value = GrowthRates_Sheep.Rate_0 Then
						Return CType(m_stockNumber.Value * (0.0005 * m_liveweight.Value ^ 2 - 0.035 * m_liveweight.Value + 1.5), Decimal)
					ElseIf .Value = GrowthRates_Sheep.Rate_50 Then
						Return CType(m_stockNumber.Value * (0.0005 * m_liveweight.Value ^ 2 - 0.035 * m_liveweight.Value + 1.8), Decimal)
					ElseIf .Value = GrowthRates_Sheep.Rate_100 Then
						Return CType(m_stockNumber.Value * (0.0005 * m_liveweight.Value ^ 2 - 0.035 * m_liveweight.Value + 2.1), Decimal)
					Else
						Return 0
					End If
				End With
			Else
				Return 0
			End If
		End Get
	End Property

End Class

Public Class DSELinkItem_EwesWithLambsAtFoot : Inherits DSELinkItem

	Public Overrides ReadOnly Property DSELinkItemType() As DSELinkItem.DSELinkItemTypes
		Get
			Return DSELinkItem.DSELinkItemTypes.Sheep
		End Get
	End Property

	Public Overrides ReadOnly Property Name() As String
		Get
			Return "Ewes with lamb(s) at foot"
		End Get
	End Property

	Public Overrides ReadOnly Property HasSingleTwin() As Boolean
		Get
			Return True
		End Get
	End Property

	Public Overrides ReadOnly Property DSE() As Decimal
		Get
			If m_stockNumber.HasValue AndAlso m_liveweight.HasValue AndAlso m_singleTwin.HasValue Then
				With m_singleTwin
					' At 50 kg, Singles gives 1.25 - 1.75 + 3.1 = 2.6 per head, and Twins gives
					' 3.75 - 5.75 + 5.3 = 3.3.
					If .Value = SinglesTwins.Singles Then
						Return CType(m_stockNumber.Value * (0.0005 * m_liveweight.Value ^ 2 - 0.035 * m_liveweight.Value + 3.1), Decimal)
					ElseIf .Value = SinglesTwins.Twins Then
						Return CType(m_stockNumber.Value * (0.0015 * m_liveweight.Value ^ 2 - 0.115 * m_liveweight.Value + 5.3), Decimal)
					Else
						Return 0
					End If
				End With
			Else
				Return 0
			End If
		End Get
	End Property

End Class

Public Class DSELinkItem_Rams : Inherits DSELinkItem

	Public Overrides ReadOnly Property DSELinkItemType() As DSELinkItem.DSELinkItemTypes
		Get
			Return DSELinkItem.DSELinkItemTypes.Sheep
		End Get
	End Property

	Public Overrides ReadOnly Property Name() As String
		Get
			Return "Rams"
		End Get
	End Property

	Public Overrides ReadOnly Property DSE() As Decimal
		Get
			' Uses the same curve as dry ewes at Rate_0, with no option field; at 80 kg, 3.2 - 2.8
			' + 1.5 = 1.9 per head.
			If m_stockNumber.HasValue AndAlso m_liveweight.HasValue Then
				Return CType(m_stockNumber.Value * (0.0005 * m_liveweight.Value ^ 2 - 0.035 * m_liveweight.Value + 1.5), Decimal)
			Else
				Return 0
			End If
		End Get
	End Property

End Class

Public Class DSELinkItem_Weaners : Inherits DSELinkItem

	Public Overrides ReadOnly Property DSELinkItemType() As DSELinkItem.DSELinkItemTypes
		Get
			Return DSELinkItem.DSELinkItemTypes.Sheep
		End Get
	End Property

	Public Overrides ReadOnly Property Name() As String
		Get
			Return "Weaners"
		End Get
	End Property

	Public Overrides ReadOnly Property HasGrowthRate_Sheep2() As Boolean
		Get
			Return True
		End Get
	End Property

	Public Overrides ReadOnly Property DSE() As Decimal
		Get
			If m_stockNumber.HasValue AndAlso m_liveweight.HasValue AndAlso m_growthRate_Sheep2.HasValue Then
				' The two rates differ only by 0.5 in the constant. At 30 kg, Rate_100 gives 1.1
				' per head and Rate_Greater_than_100 gives 1.6.
				With m_growthRate_Sheep2
					If .Value = GrowthRates_Sheep2.Rate_100 Then
						Return CType(m_stockNumber.Value * (0.02 * m_liveweight.Value + 0.5), Decimal)
					ElseIf .Value = GrowthRates_Sheep2.Rate_Greater_than_100 Then
						Return CType(m_stockNumber.Value * (0.02 * m_liveweight.Value + 1), Decimal)
					Else
						Return 0
					End If
				End With
			Else
				Return 0
			End If
		End Get
	End Property

End Class

#End Region
