''' <summary>
''' Holds a blend selection with its blend, application and comment IDs, plus a per-recommendation
''' selected flag and rate; Rate is the default property, so x(i) means x.Rate(i).
''' </summary>
Public Interface ILocalBlendSelection

	Property BlendSelection() As SoilMate.Recommendation.BlendSelections
	Property FPDBlendID() As Object
	Property OtherBlendID() As Object
       Property FPDApplicationTypeID() As Long
       Property ApplicationCommentID() As Long
       Property TimingCommentID() As Long

	Property Selected(ByVal Recommendation As Integer) As Boolean
	Default Property Rate(ByVal Recommendation As Integer) As Double

End Interface
