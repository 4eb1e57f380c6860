Option Strict Off
Option Explicit On

Imports System.Data

Namespace BarcodesProxy

    '''<summary>
    ''' Typed DataSet the barcode service returns (namespace http://tempuri.org/BarcodeDataset.xsd):
    ''' one table Barcode whose rows carry the Barcode text to print.
    '''</summary>
    <Serializable(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlRootAttribute("BarcodeDataset")>  _
    Partial Public Class BarcodeDataset
        Inherits DataSet

        ''' <summary>
        ''' The one table of the DataSet. The constructor sets it once and nothing replaces it, so
        ''' the Barcode property always returns the same instance that sits in Tables.
        ''' </summary>
        Private tableBarcode As BarcodeDataTable

        Public Sub New()
            MyBase.New
            Me.DataSetName = "BarcodeDataset"
            Me.Namespace = "http://tempuri.org/BarcodeDataset.xsd"
            Me.tableBarcode = New BarcodeDataTable
            ' Adding the table to Tables makes it part of the DataSet. Without this the field
            ' would hold a table the DataSet itself does not contain.
            Me.Tables.Add(Me.tableBarcode)
        End Sub

        Public ReadOnly Property Barcode() As BarcodeDataTable
            Get
                Return Me.tableBarcode
            End Get
        End Property

        Partial Public Class BarcodeDataTable
            Inherits DataTable

            Private columnBarcode As DataColumn

            Public Sub New()
                MyBase.New("Barcode")
                ' This is the first and only column, so its ordinal is 0, which BarcodeRow.Barcode
                ' reads by position.
                Me.columnBarcode = New DataColumn("Barcode", GetType(String))
                Me.Columns.Add(Me.columnBarcode)
            End Sub

            Default Public ReadOnly Property Item(ByVal index As Integer) As BarcodeRow
                Get
                    ' An index outside the rows throws. The cast holds because NewRowFromBuilder
                    ' makes every row this table creates a BarcodeRow.
                    Return CType(Me.Rows(index), BarcodeRow)
                End Get
            End Property

            ''' <summary>
            ''' DataTable calls this whenever it builds a row, so rows from NewRow or from loading
            ''' come back typed.
            ''' </summary>
            Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
                Return New BarcodeRow(builder)
            End Function

            Protected Overrides Function GetRowType() As System.Type
                Return GetType(BarcodeRow)
            End Function
        End Class

        Partial Public Class BarcodeRow
            Inherits DataRow

            Friend Sub New(ByVal rb As DataRowBuilder)
                MyBase.New(rb)
            End Sub

            Public Property Barcode() As String
                Get
                    ' CType turns a DBNull cell into an InvalidCastException, so an unset Barcode
                    ' throws here.
                    Return CType(Me(0), String)
                End Get
                Set(ByVal value As String)
                    Me(0) = value
                End Set
            End Property
        End Class

    End Class

End Namespace
