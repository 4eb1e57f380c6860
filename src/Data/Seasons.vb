' Seasons numbered 1 to 4 from Summer; Unknown is 0, the value of an unset variable.
Namespace Data

	Public Enum Seasons
		Unknown = 0
		Summer = 1
		Autumn = 2
		Winter = 3
		Spring = 4
	End Enum

End Namespace
