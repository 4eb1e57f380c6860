''' <summary>
''' Sample order form: one page per purchase order listing its pre-logged samples. With printSIF
''' the sample information (sample date and depth) is printed as well.
''' </summary>
Partial Public Class rptSOF

    Private m_purchaseOrderNos As List(Of String)
    Private m_printSIF As Boolean

    Public Sub New(ByVal PurchaseOrderNos As List(Of String), ByVal printSIF As Boolean)
        MyBase.New()
        InitializeComponent()
        m_purchaseOrderNos = PurchaseOrderNos
        m_printSIF = printSIF
    End Sub

    Private Sub rptSOF_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        ' Each caption is shown or hidden together with its value field, so the two columns appear
        ' only when printSIF is set.
        lblSampleDateCaption.Visible = m_printSIF
        lblDepthCaption.Visible = m_printSIF
        txtSampleDate.Visible = m_printSIF
        txtDepth.Visible = m_printSIF

        ' Samples are read directly through the LINQ data context on the global connection string.
        Dim dx As New SoilMate.Linq.SoilMate_LinqDataContext(g_connectionString)
        ' Contains filters to the given purchase orders; sorting by order first keeps each order's
        ' samples together, then by sequence and barcode within it, and an empty list yields no
        ' rows.
        Dim samples = (From x In dx.LabTestPreloggeds _
                       Where m_purchaseOrderNos.Contains(x.PurchaseOrderNo) _
                       Order By x.PurchaseOrderNo, x.Sequence, x.Barcode _
                       Select x).ToList

        ' The query results are copied into a DataTable whose columns set the fields the report
        ' binds to.
        Dim table As New DataTable
        table.Columns.Add("PurchaseOrderNo", GetType(String))
        table.Columns.Add("Barcode", GetType(String))
        table.Columns.Add("Description", GetType(String))
        table.Columns.Add("SampleDate", GetType(Date))
        table.Columns.Add("Depth", GetType(String))
        For Each sample In samples
            Dim depth As String = ""
            ' Depth shows only when at least one bound is set; both set, for example 0 and 10,
            ' gives "0 - 10", and neither leaves it empty.
            If sample.SampleDepthFrom.HasValue Or sample.SampleDepthTo.HasValue Then
                depth = sample.SampleDepthFrom & " - " & sample.SampleDepthTo
            End If
            ' Both branches are cast to Object so If has one common type for a Date and DBNull; a
            ' missing date goes in as DBNull, an empty cell.
            table.Rows.Add(sample.PurchaseOrderNo, sample.Barcode, sample.Description, If(sample.SampleDate.HasValue, CType(sample.SampleDate.Value, Object), DBNull.Value), depth)
        Next
        Me.DataSource = table
    End Sub

End Class
