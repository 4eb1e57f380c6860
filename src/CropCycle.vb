Namespace Enums

    ''' <summary>
    ''' Ref_Sugar_CropCycle.Sugar_CropCycleID values.
    ''' </summary>
    Public Enum CropCycle
        Plant = 1
        Ratoon1 = 2
        Ratoon2 = 3
    End Enum

End Namespace
