' Defines sample kinds for this form as fixed numbers one to eight.
Partial Public Class frmPurchaseOrderDetail1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Numbering starts at 1, so a default value of 0 matches no member.
    ''' </summary>
    Enum SAMPLE_TYPE
        SOIL = 1
        PLANT_TISSUE = 2
        PLANT_SAP = 3
        WATER = 4
        COMBO = 5
        COMPOST_MANURE = 6
        FODDER = 7
        ENVIRONMENTAL = 8
    End Enum

End Class
