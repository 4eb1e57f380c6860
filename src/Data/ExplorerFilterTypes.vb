' Explorer filters: All is 0, the value of an unset variable, and WorkRequired is 1.
Namespace Data

	Public Enum ExplorerFilterTypes
		All = 0
		WorkRequired = 1
	End Enum

End Namespace
