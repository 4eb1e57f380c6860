' Lets an MDI child add its menu items to, and remove them from, the main DotNetBar manager.
Imports System
Imports DevComponents.DotNetBar
Public Interface IMdiChildMenuMerge

	Function AddMergeItems(ByVal mainManager As DotNetBarManager) As Boolean
	Sub RemoveMergeItems(ByVal mainManager As DotNetBarManager)

End Interface
