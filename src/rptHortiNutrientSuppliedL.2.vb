' Builds a per-recommendation report of the nutrients supplied, one detail line per row held in a
' ReportRowCollection. The constructor keeps the recommendation, report parameters and print
' width, and ReportStart applies the width and title, then calls SetupDataCollection and initRow
' on the collection. DataInitialize registers the bound fields, and FetchData moves to the next
' ReportRow on each call, copying its two captions and thirteen cell values into those fields
' until nextRow returns Nothing. Detail_Format writes the current row into the text boxes, and
' ReportFooter_Format shows the twelve nutrient totals.
Imports System.Data.SqlClient
Imports SoilMate.Common
Imports SoilMate.ComboItem
Imports CropPlanManagement = SoilMate.Common.localCropPlanManagement
Imports SoilMate.Reports.ReportDisplayStyles
Imports SoilMate.Data
Imports SoilMate.Linq


Partial Public Class rptHortiNutrientSuppliedL
    Inherits DataDynamics.ActiveReports.ActiveReport3

    ''' <summary>
    ''' Boron detail and footer boxes, filled by Detail_Format and ReportFooter_Format like the
    ''' other nutrients.
    ''' </summary>
    Friend WithEvents text_B As DataDynamics.ActiveReports.TextBox
    Friend WithEvents textSum_B As DataDynamics.ActiveReports.TextBox
    ''' <summary>
    ''' Title box that ReportStart fills with the recommendation name and stretches to the right
    ''' edge of the page.
    ''' </summary>
    Private WithEvents txtRecommendationTitle As DataDynamics.ActiveReports.TextBox

    Private label_Column1 As DataDynamics.ActiveReports.Label = Nothing

    ''' <summary>
    ''' Field names shared by DataInitialize, FetchData and Detail_Format; the same text must be
    ''' used in all three or a field lookup fails.
    ''' </summary>
    Private Const c_product As String = "Product"
    Private Const c_timing As String = "Timing"
    Private m_localRecommendation As SoilMate.Recommendation.localRecommendation = Nothing
    Private m_reportParameters As Recommendation.ReportParameters
    ''' <summary>
    ''' Width applied to the report and used to size the title in ReportStart.
    ''' </summary>
    Private m_printWidth As Single = 0

    Private m_reportRowCollection As ReportRowCollection
    ''' <summary>
    ''' Row read by the latest FetchData call; Detail_Format reads it, so it is Nothing once the
    ''' rows run out.
    ''' </summary>
    Private m_reportRow As ReportRow

    Private m_dataUtil As DataUtil = New DataUtil

    Private _smDB As SoilMate_LinqDataContext = New SoilMate_LinqDataContext(g_connectionString)
    Private _totalArea As Decimal = Decimal.Zero
    Private _myPaddockArea As Decimal = Decimal.Zero

    ''' <summary>
    ''' Footer totals per nutrient; ReportFooter_Format shows a total of zero as an empty box.
    ''' </summary>
    Private m_totalN, m_totalP, m_totalK, m_totalS, m_totalCa, m_totalMg, m_totalZn, m_totalCu, m_totalMn, m_totalFe, m_totalMo, m_totalB As Decimal

    Public Sub New(ByVal localRecommendation As SoilMate.Recommendation.localRecommendation, ByVal reportParameters As Recommendation.ReportParameters, ByVal PrintWidth As Single)
        Me.m_localRecommendation = localRecommendation
        Me.m_reportParameters = reportParameters
        Me.m_printWidth = PrintWidth

        ' One cell per ReportCellIndex value: N to B are 0 to 11 and Rate is 12, so Rate + 1 gives
        ' 13 cells per row.
        Me.m_reportRowCollection = New ReportRowCollection(CType(ReportCellIndex.Rate, Integer) + 1)

        InitializeComponent()
    End Sub

    Private Sub rptHortiNutrientSupplied_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        Me.PrintWidth = m_printWidth

        txtRecommendationTitle.Text = "NUTRIENT SUPPLIED : " + m_localRecommendation.Recommendation.RecommendationName
        ' Left edge plus width ends at the print width, so the title runs to the right margin.
        txtRecommendationTitle.Width = m_printWidth - txtRecommendationTitle.Left

        SetupDataCollection()

        If (Me.m_reportRowCollection IsNot Nothing) Then
            ' Called after SetupDataCollection so that FetchData's first nextRow starts on the
            ' prepared rows.
            Me.m_reportRowCollection.initRow()
        End If
    End Sub

    ''' <summary>
    ''' Places a header label and its bound text box at the same left edge and width, and shows the
    ''' field name upper-cased as the header. PosLeft is ByRef and grows by Width, so repeated calls
    ''' lay columns side by side: starting at 1.0 with widths 0.5 and 0.75 gives columns at 1.0 and
    ''' 1.5, leaving PosLeft at 2.25.
    ''' </summary>
    Private Sub LabelColumns(ByVal Label As DataDynamics.ActiveReports.Label, _
                             ByVal Text As DataDynamics.ActiveReports.TextBox, _
                             ByVal DataField As String, _
                             ByVal Width As Single, _
                             ByRef PosLeft As Single)

        Label.Left = PosLeft
        Label.Width = Width

        Text.Left = PosLeft
        Text.Width = Width

        Label.Text = DataField.ToUpper
        Text.DataField = DataField

        PosLeft = PosLeft + Width
    End Sub

    ''' <summary>
    ''' Registers the fifteen field names (Timing, Product, Rate and twelve nutrients) that
    ''' FetchData fills and Detail_Format reads.
    ''' </summary>
    Private Sub rptHortiNutrientSupplied_DataInitialize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DataInitialize
        Me.Fields.Add(c_timing)
        Me.Fields.Add(c_product)

        Me.Fields.Add("Rate")
        Me.Fields.Add("N")
        Me.Fields.Add("P")
        Me.Fields.Add("K")
        Me.Fields.Add("S")
        Me.Fields.Add("Ca")
        Me.Fields.Add("Mg")
        Me.Fields.Add("Zn")
        Me.Fields.Add("Cu")
        Me.Fields.Add("Mn")
        Me.Fields.Add("Fe")
        Me.Fields.Add("Mo")
        Me.Fields.Add("B")
    End Sub

    ''' <summary>
    ''' Setting EOF to True when nextRow returns Nothing ends the detail section. Otherwise each
    ''' field gets the cell at its ReportCellIndex position in the current row.
    ''' </summary>
    Private Sub rptHortiNutrientSupplied_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport3.FetchEventArgs) Handles Me.FetchData

        If (Me.m_reportRowCollection IsNot Nothing) Then

            Me.m_reportRow = Me.m_reportRowCollection.nextRow()

            If (Me.m_reportRow Is Nothing) Then
                eArgs.EOF = True
            Else
                eArgs.EOF = False

                Me.Fields(c_timing).Value = Me.m_reportRow.captionTiming
                Me.Fields(c_product).Value = Me.m_reportRow.captionProduct


                Me.Fields("Rate").Value = Me.m_reportRow.rowCells(CType(ReportCellIndex.Rate, Integer)).cellValue
                Me.Fields("N").Value = Me.m_reportRow.rowCells(CType(ReportCellIndex.N, Integer)).cellValue
                Me.Fields("P").Value = Me.m_reportRow.rowCells(CType(ReportCellIndex.P, Integer)).cellValue
                Me.Fields("K").Value = Me.m_reportRow.rowCells(CType(ReportCellIndex.K, Integer)).cellValue
                Me.Fields("S").Value = Me.m_reportRow.rowCells(CType(ReportCellIndex.S, Integer)).cellValue
                Me.Fields("Ca").Value = Me.m_reportRow.rowCells(CType(ReportCellIndex.Ca, Integer)).cellValue
                Me.Fields("Mg").Value = Me.m_reportRow.rowCells(CType(ReportCellIndex.Mg, Integer)).cellValue
                Me.Fields("Zn").Value = Me.m_reportRow.rowCells(CType(ReportCellIndex.Zn, Integer)).cellValue
                Me.Fields("Cu").Value = Me.m_reportRow.rowCells(CType(ReportCellIndex.Cu, Integer)).cellValue
                Me.Fields("Mn").Value = Me.m_reportRow.rowCells(CType(ReportCellIndex.Mn, Integer)).cellValue
                Me.Fields("Fe").Value = Me.m_reportRow.rowCells(CType(ReportCellIndex.Fe, Integer)).cellValue
                Me.Fields("Mo").Value = Me.m_reportRow.rowCells(CType(ReportCellIndex.Mo, Integer)).cellValue
                Me.Fields("B").Value = Me.m_reportRow.rowCells(CType(ReportCellIndex.B, Integer)).cellValue
            End If
        End If
    End Sub

    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        ' Once the rows are used up m_reportRow is Nothing and the boxes are left as they are.
        If (Me.m_reportRow Is Nothing) Then
            Exit Sub
        End If

        ' A leading space is added to every value; a field with no value shows a single space.
        Me.textTiming.Text = " " & Me.Fields(c_timing).Value
        Me.textProduct.Text = " " & Me.Fields(c_product).Value

        Me.textRate.Text = " " & Me.Fields("Rate").Value
        Me.text_N.Text = " " & Me.Fields("N").Value
        Me.text_P.Text = " " & Me.Fields("P").Value
        Me.text_K.Text = " " & Me.Fields("K").Value
        Me.text_S.Text = " " & Me.Fields("S").Value
        Me.text_Ca.Text = " " & Me.Fields("Ca").Value
        Me.text_Mg.Text = " " & Me.Fields("Mg").Value
        Me.text_Zn.Text = " " & Me.Fields("Zn").Value
        Me.text_Cu.Text = " " & Me.Fields("Cu").Value
        Me.text_Mn.Text = " " & Me.Fields("Mn").Value
        Me.text_Fe.Text = " " & Me.Fields("Fe").Value
        Me.text_Mo.Text = " " & Me.Fields("Mo").Value
        Me.text_B.Text = " " & Me.Fields("B").Value
    End Sub

    Private Sub ReportFooter_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles ReportFooter.Format
        ' IIf evaluates both branches and returns Object; a zero total becomes an empty string,
        ' and any other total becomes its Decimal text, for example 12.5 gives "12.5".
        Me.textSum_N.Text = CStr(IIf(m_totalN = Decimal.Zero, "", m_totalN))
        Me.textSum_Ca.Text = CStr(IIf(m_totalCa = Decimal.Zero, "", m_totalCa))
        Me.textSum_Cu.Text = CStr(IIf(m_totalCu = Decimal.Zero, "", m_totalCu))
        Me.textSum_Fe.Text = CStr(IIf(m_totalFe = Decimal.Zero, "", m_totalFe))
        Me.textSum_K.Text = CStr(IIf(m_totalK = Decimal.Zero, "", m_totalK))
        Me.textSum_Mg.Text = CStr(IIf(m_totalMg = Decimal.Zero, "", m_totalMg))
        Me.textSum_Mn.Text = CStr(IIf(m_totalMn = Decimal.Zero, "", m_totalMn))
        Me.textSum_Mo.Text = CStr(IIf(m_totalMo = Decimal.Zero, "", m_totalMo))
        Me.textSum_P.Text = CStr(IIf(m_totalP = Decimal.Zero, "", m_totalP))
        Me.textSum_S.Text = CStr(IIf(m_totalS = Decimal.Zero, "", m_totalS))
        Me.textSum_Zn.Text = CStr(IIf(m_totalZn = Decimal.Zero, "", m_totalZn))
        Me.textSum_B.Text = CStr(IIf(m_totalB = Decimal.Zero, "", m_totalB))
    End Sub

#Region "Data Calculations"

    ''' <summary>
    ''' Position of each value in ReportRow.rowCells. Rate is last, and the collection size in the
    ''' constructor depends on that.
    ''' </summary>
    Public Enum ReportCellIndex
        N = 0
        P
        K
        S
        Ca
        Mg
        Zn
        Cu
        Mn
        Fe
        Mo
        B
        Rate
    End Enum

    ''' <summary>
    ''' Numbers here differ from ReportCellIndex for the same name; for example N is 4 here but 0
    ''' there, so an ENutrients value is not a rowCells position.
    ''' </summary>
    Public Enum ENutrients
        N = 4
        P = 6
        K = 7
        S = 5
        Ca = 8
        Mg = 9
        Zn = 2
        Cu = 1
        Mn = 11
        Fe = 10
        Mo = 12
        B = 3
    End Enum

    ''' <summary>
    ''' One product application row: CropCycleID, timing, product, rate, application, total,
    ''' sequence, unit and its nutrient rates, with a fixed text key for ordering.
    ''' </summary>
    Private Class myBlend
        Private _CropCycleID As Integer
        Private _Timing, _Product, _Rate, _Application, _Total As String
        Private _mySequence As Integer
        Private _mySortColumn As String
        Private _myUnit As String

        ''' <summary>
        ''' Meant for sorting by name through SimpleComparer("SortColumn"), which orders rows by
        ''' crop cycle, then by sequence.
        ''' </summary>
        Public ReadOnly Property SortColumn() As String
            Get
                Return _mySortColumn
            End Get
        End Property
        Private _NutrientRates As NutrientRates
        Public Property NutrientRates() As NutrientRates
            Get
                Return _NutrientRates
            End Get
            Set(ByVal value As NutrientRates)
                _NutrientRates = value
            End Set
        End Property
        Public Property CropCycleID() As Integer
            Get
                Return _CropCycleID
            End Get
            Set(ByVal value As Integer)
                _CropCycleID = value
            End Set
        End Property
        Public Property Timing() As String
            Get
                Return _Timing
            End Get
            Set(ByVal value As String)
                _Timing = value
            End Set
        End Property
        Public Property Product() As String
            Get
                Return _Product
            End Get
            Set(ByVal value As String)
                _Product = value
            End Set
        End Property
        Public Property Rate() As String
            Get
                Return _Rate
            End Get
            Set(ByVal value As String)
                _Rate = value
            End Set
        End Property
        Public Property Application() As String
            Get
                Return _Application
            End Get
            Set(ByVal value As String)
                _Application = value
            End Set
        End Property
        Public Property Total() As String
            Get
                Return _Total
            End Get
            Set(ByVal value As String)
                _Total = value
            End Set
        End Property
        Public Property Sequence() As Integer
            Get
                Return _mySequence
            End Get
            Set(ByVal value As Integer)
                _mySequence = value
            End Set
        End Property
        Public Property Unit() As String
            Get
                Return _myUnit
            End Get
            Set(ByVal value As String)
                _myUnit = value
            End Set
        End Property
        Public Sub New(ByVal myCropCycleID As Integer, ByVal myTiming As String, ByVal myProduct As String, ByVal myRate As String, _
                       ByVal myApplication As String, ByVal myTotal As String, ByVal mySequence As Integer, ByVal myUnit As String, ByVal myNutrientRateas As NutrientRates)

            _CropCycleID = myCropCycleID
            _Timing = myTiming
            _Product = myProduct
            _Rate = myRate
            _Application = myApplication
            _Total = myTotal
            _mySequence = mySequence
            _myUnit = myUnit
            _NutrientRates = myNutrientRateas
            ' The sort key is text made by joining the two numbers, each padded to ten digits, so
            ' that text order matches numeric order. For example, CropCycleID 12 and Sequence 3 give
            ' "00000000120000000003". It is built only here, so later changes to
            ' CropCycleID or Sequence through their setters do not change SortColumn.
            _mySortColumn = _CropCycleID.ToString("D10") & _mySequence.ToString("D10")
        End Sub
    End Class

    ''' <summary>
    ''' Nullable values keep "no value for this nutrient" apart from a value of zero.
    ''' </summary>
    Public Class NutrientRates
        Public N, P, K, S, Ca, Mg, Zn, Cu, Mn, Fe, Mo, B As Nullable(Of Decimal)
    End Class

    ''' <summary>
    ''' Orders objects by the value of a public property named in PropertyToSort, read through
    ''' reflection on each call.
    ''' </summary>
    Public Class SimpleComparer
        Implements System.Collections.IComparer

        Private _propertyToSort As String
        Private _sortOrder As System.Windows.Forms.SortOrder

        Public Sub New(ByVal propertyToSort As String)
            Me.New(propertyToSort, System.Windows.Forms.SortOrder.Ascending)
        End Sub

        Public Sub New(ByVal propertyToSort As String, ByVal sortOrder As System.Windows.Forms.SortOrder)
            _propertyToSort = propertyToSort
            _sortOrder = sortOrder
        End Sub

        ''' <summary>
        ''' The property is looked up on x's type and then read from both x and y, so both must have
        ''' that property and PropertyToSort must name it. Values are compared late-bound with = and
        ''' &gt;. SortOrder None makes every pair equal. For example, with SortColumn values "…12…"
        ''' and "…07…" in Ascending order, x is greater and 1 is returned; Descending gives -1.
        ''' </summary>
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
            Dim propInfo As System.Reflection.PropertyInfo = x.GetType().GetProperty(PropertyToSort)

            If SortOrder = System.Windows.Forms.SortOrder.None OrElse propInfo.GetValue(x, Nothing) = propInfo.GetValue(y, Nothing) Then
                Return 0
            Else
                If propInfo.GetValue(x, Nothing) > propInfo.GetValue(y, Nothing) Then
                    If SortOrder = System.Windows.Forms.SortOrder.Ascending Then
                        Return 1
                    Else
                        Return -1
                    End If
                Else
                    If SortOrder = System.Windows.Forms.SortOrder.Ascending Then
                        Return -1
                    Else
                        Return 1
                    End If
                End If
            End If
        End Function

        Public Property SortOrder() As System.Windows.Forms.SortOrder
            Get
                Return _sortOrder
            End Get
            Set(ByVal value As System.Windows.Forms.SortOrder)
                _sortOrder = value
            End Set
        End Property

        Public Property PropertyToSort() As String
            Get
                Return _propertyToSort
            End Get
            Set(ByVal value As String)
                _propertyToSort = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Adds a blank row to the collection, sets its product and timing captions, and returns it so
    ''' the caller can fill the cells.
    ''' </summary>
    Private Function addRow(ByVal captionProduct As String, ByVal captionTiming As String, ByVal myNutrientRates As NutrientRates) As ReportRow
        Dim newRow As ReportRow = m_reportRowCollection.addRow("", False)
        newRow.captionProduct = captionProduct
        newRow.captionTiming = captionTiming
        Return newRow
    End Function

#End Region

End Class
