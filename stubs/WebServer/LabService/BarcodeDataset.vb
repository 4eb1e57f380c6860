' Stands in for the lab barcode service's result type: the data set BarcodeDataset (namespace
' http://tempuri.org/BarcodeDataset.xsd) with one table Barcode of one text column Barcode, the shape that
' SoilMate's BarcodesProxy.BarcodeDataset reads.
Namespace SoilMate.LabService

    Public Class BarcodeDataset
        Inherits DataSet

        Private ReadOnly tableBarcode As DataTable

        Public Sub New()
            MyBase.New("BarcodeDataset")
            Me.Namespace = "http://tempuri.org/BarcodeDataset.xsd"
            tableBarcode = New DataTable("Barcode")
            tableBarcode.Columns.Add("Barcode", GetType(String))
            Tables.Add(tableBarcode)
        End Sub

        Public ReadOnly Property Barcode As DataTable
            Get
                Return tableBarcode
            End Get
        End Property

    End Class

End Namespace
