''' <summary>
''' Holds the sample grid row being edited (barcode, paddock and product).
''' </summary>
Public Class lm

    Public bpd As C1.Win.C1FlexGrid.Row

End Class
