' Shadow corners numbered 0 to 3 clockwise from TopLeft; an unset value reads as TopLeft.
#Region "Shadow graphic"

Public Enum Shadowpositions As Integer
	TopLeft
	TopRight
	BottomRight
	BottomLeft
End Enum

#End Region
