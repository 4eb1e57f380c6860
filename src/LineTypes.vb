' Line directions numbered 0 to 3 in declared order; an unset value reads as Horizontal.
#Region "Line types"

Public Enum LineTypes As Integer
	Horizontal
	Vertical
	Down
	Up
End Enum

#End Region
