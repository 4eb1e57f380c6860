' Stands in for ComponentOne C1.Win.C1TrueDBGrid (C1.Win.C1TrueDBGrid.2): a read-only data grid bound through
' DataSource, with Splits(0).DisplayColumns for sizing its columns. Built on the WinForms DataGridView.
Imports System.ComponentModel

Namespace C1.Win.C1TrueDBGrid

    Public Class C1DisplayColumn
        Private _col As DataGridViewColumn
        Friend Sub New(ByVal col As DataGridViewColumn)
            _col = col
        End Sub
        Public Property Visible As Boolean
            Get
                Return _col.Visible
            End Get
            Set(ByVal value As Boolean)
                _col.Visible = value
            End Set
        End Property
        Public Property Width As Integer
            Get
                Return _col.Width
            End Get
            Set(ByVal value As Integer)
                _col.Width = value
            End Set
        End Property
        ''' Sizes the column to fit its header and cells.
        Public Sub AutoSize()
            _col.DataGridView.AutoResizeColumn(_col.Index, DataGridViewAutoSizeColumnMode.AllCells)
        End Sub
    End Class

    Public Class Split
        Private _grid As C1TrueDBGrid
        Friend Sub New(ByVal grid As C1TrueDBGrid)
            _grid = grid
        End Sub
        Public ReadOnly Property DisplayColumns As IList(Of C1DisplayColumn)
            Get
                Dim res As New List(Of C1DisplayColumn)
                For Each c As DataGridViewColumn In _grid.Columns
                    res.Add(New C1DisplayColumn(c))
                Next
                Return res
            End Get
        End Property
    End Class

    Public Class PreviewInfo
        Public Property Location As Point
        Public Property Size As Size
        Public Property ZoomFactor As Double = 100.0R
    End Class

    Public Class PrintInfo
        Public Property PageSettings As System.Drawing.Printing.PageSettings
    End Class

    Public Class C1TrueDBGrid
        Inherits DataGridView

        Private _preview As New PreviewInfo
        Private _print As New PrintInfo
        Private _images As New List(Of Image)

        Public Sub New()
            Me.ReadOnly = True
            AllowUserToAddRows = False
            AllowUserToDeleteRows = False
            RowHeadersWidth = 24
        End Sub

        ''' <summary>
        ''' GroupByCaption and PropBag are only stored, and no code here reads them. The C1 grid
        ''' shows the first as the caption of its grouping area and restores its saved layout from
        ''' the second.
        ''' </summary>
        Public Property GroupByCaption As String
        Public Property PropBag As String

        Public ReadOnly Property PreviewInfo As PreviewInfo
            Get
                Return _preview
            End Get
        End Property

        Public ReadOnly Property PrintInfo As PrintInfo
            Get
                Return _print
            End Get
        End Property

        Public ReadOnly Property Images As List(Of Image)
            Get
                Return _images
            End Get
        End Property

        Public ReadOnly Property Splits As IList(Of Split)
            Get
                Return New Split() {New Split(Me)}
            End Get
        End Property
    End Class

End Namespace
