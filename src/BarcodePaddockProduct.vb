''' <summary>
''' Holds the sample grid row being edited (barcode, paddock and product).
''' </summary>
Public Class BarcodePaddockProduct

    Public Row As C1.Win.C1FlexGrid.Row

End Class
