''' <summary>
''' Common GPS helpers; frmPurchaseOrderDetail1 keeps a field of this type and calls none of
''' its members.
''' </summary>
Public Class GPS_Functions
End Class
