''' <summary>
''' Sets or clears a favourite flag on the item with a given ID, returning a Boolean.
''' </summary>
Public Interface IFavourite

	Function UpdateFavourite(ByVal ID As Long, ByVal flag As Boolean) As Boolean

End Interface
