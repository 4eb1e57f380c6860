' Filter column data kinds numbered 1 to 5; Invalid is 0, the value of an unset variable.
Namespace Data
	Public Enum FilterColumnTypes
		Invalid = 0
		Text = 1
		Number = 2
		DateTime = 3
		YesNo = 4
        RTF = 5
	End Enum
End Namespace
