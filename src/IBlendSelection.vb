''' <summary>
''' Exposes a settable blend application type alongside a read-only text form of it.
''' </summary>
Public Interface IBlendSelection

	Property ApplicationType() As SoilMate.Recommendation.BlendApplicationTypes
	ReadOnly Property ApplicationTypeText() As String

End Interface
