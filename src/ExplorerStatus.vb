''' <summary>
''' Values getSelectedID returns instead of a row ID: no row was chosen (cancel), or the explorer
''' has no list columns or rows. Real IDs are 0 or more.
''' </summary>
Public Enum ExplorerStatus
    stRowOrColumnIsUndefinedOrEmpty = -2
    stNoResult = -1
End Enum
