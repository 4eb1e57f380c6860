''' <summary>
''' Status of the pre-logged samples with one barcode: their order, sample details and whether a
''' lab test has been matched to them.
''' </summary>
Partial Public Class rptStatusReport

    Private m_barcode As String
    Private m_showTitle As Boolean

    Public Sub New(ByVal Barcode As String, ByVal PrintWidth As Single, ByVal ShowTitle As Boolean)
        MyBase.New()
        InitializeComponent()
        m_barcode = Barcode
        m_showTitle = ShowTitle
        Me.PrintWidth = PrintWidth
    End Sub

    Private Sub rptStatusReport_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        ' The report header holds the title and shows only when the caller asks for it.
        Me.ReportHeader.Visible = m_showTitle

        Dim dx As New SoilMate.Linq.SoilMate_LinqDataContext(g_connectionString)
        ' All pre-logged rows with exactly this barcode are read, possibly several, in no set
        ' order.
        Dim samples = (From x In dx.LabTestPreloggeds Where x.Barcode = m_barcode Select x).ToList

        Dim table As New DataTable
        table.Columns.Add("Barcode", GetType(String))
        table.Columns.Add("PurchaseOrderNo", GetType(String))
        table.Columns.Add("Description", GetType(String))
        ' SampleDate and AnalysisDate are Object columns, so a missing date can be stored as
        ' Nothing without conversion.
        table.Columns.Add("SampleDate", GetType(Object))
        table.Columns.Add("Status", GetType(String))
        table.Columns.Add("ReportRef", GetType(String))
        table.Columns.Add("AnalysisDate", GetType(Object))
        For Each sample In samples
            ' labTest stays Nothing for unmatched samples, and the row values below depend on
            ' that.
            Dim labTest As SoilMate.Linq.LabTest = Nothing
            If sample.LabTestID.HasValue Then
                ' The value is copied into a plain Integer before the query, which then compares
                ' against that local rather than the nullable field; each matched sample costs one
                ' query.
                Dim labTestID As Integer = sample.LabTestID.Value
                ' FirstOrDefault returns Nothing when no lab test has that ID, so such a sample
                ' shows as not matched even though LabTestID is set.
                labTest = (From y In dx.LabTests Where y.LabTestID = labTestID Select y).FirstOrDefault
            End If
            ' Status, ReportRef and AnalysisDate all follow the same labTest Nothing test, so an
            ' unmatched row gets the pre-logged text with an empty reference and no date.
            table.Rows.Add(sample.Barcode, sample.PurchaseOrderNo, sample.Description, sample.SampleDate, _
                           If(labTest Is Nothing, "Pre-logged, no lab results matched", "Lab results matched"), _
                           If(labTest Is Nothing, "", labTest.ReportRef), If(labTest Is Nothing, Nothing, labTest.AnalysisDate))
        Next
        ' The filled table becomes the data source, giving one detail row per pre-logged sample
        ' found.
        Me.DataSource = table
    End Sub

End Class
