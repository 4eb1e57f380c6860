' Import origins; Invalid is 0, so an unset value reads as Invalid, and RALTEVIA is 1.
Namespace LabTest

	Public Enum ImportOrigins
		Invalid = 0
		RALTEVIA = 1
	End Enum

End Namespace
