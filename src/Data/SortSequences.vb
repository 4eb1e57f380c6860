' Sort directions numbered from 0, so an unset value reads as Ascending.
Namespace Data

	Public Enum SortSequences As Integer
		Ascending
		Descending
	End Enum

End Namespace
