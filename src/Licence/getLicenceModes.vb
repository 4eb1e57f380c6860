' Licence modes numbered 0 to 2 in declared order; an unset value reads as Add.
Namespace Licence

	Public Enum getLicenceModes
		Add
		EditWithPassword
		Edit
	End Enum

End Namespace
