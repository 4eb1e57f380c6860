' Edit modes numbered from 0, so Invalid is the value of an unset variable, then Add 1, Edit 2 and
' Delete 3.
Namespace Data

	Public Enum EditModes As Integer
		Invalid
		Add
		Edit
		Delete
	End Enum

End Namespace
