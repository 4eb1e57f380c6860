''' <summary>
''' Selection modes numbered from 0; an unset value reads as Fertilizer.
''' </summary>
Public Enum selectModes As Integer
    Fertilizer
    Actual
End Enum
