Namespace EvaluationModel

    ''' <summary>
    ''' Mill by-product types, compared with Ref_Sugar_MillByProduct.Sugar_MillByProductID.
    ''' </summary>
    Public Enum SugarMillProductType
        FilterCake = 1
        Molasses = 2
        WasteAsh = 3
    End Enum

End Namespace
