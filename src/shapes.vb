' Shapes numbered 0 to 6 in declared order; an unset value reads as Rectangle.
#Region "Shape - shape drawn with solid rectangles"

Public Enum Shapes As Integer
	Rectangle
	RoundedRectangle
	Pentagon
	Octagon
	Circle
	Hexagon
	Triangle
End Enum

#End Region
