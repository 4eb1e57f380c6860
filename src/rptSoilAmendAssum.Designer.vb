Imports System.ComponentModel
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document

Public Class rptSoilAmendAssum
	Inherits DataDynamics.ActiveReports.ActiveReport3
    Private WithEvents ReportHeader As DataDynamics.ActiveReports.ReportHeader
    Private WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail
    Private WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter
    Private WithEvents ReportFooter As DataDynamics.ActiveReports.ReportFooter
    Private txtLabTestTitle As DataDynamics.ActiveReports.TextBox
    Private txtAmendAssumption As DataDynamics.ActiveReports.TextBox
    Private Label1 As DataDynamics.ActiveReports.Label
    Private Label2 As DataDynamics.ActiveReports.Label
    Private Label3 As DataDynamics.ActiveReports.Label
    Private Label4 As DataDynamics.ActiveReports.Label
    Private Label5 As DataDynamics.ActiveReports.Label

	Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rptSoilAmendAssum))
        Me.Detail = New DataDynamics.ActiveReports.Detail()
        Me.ReportHeader = New DataDynamics.ActiveReports.ReportHeader()
        Me.ReportFooter = New DataDynamics.ActiveReports.ReportFooter()
        Me.PageHeader = New DataDynamics.ActiveReports.PageHeader()
        Me.PageFooter = New DataDynamics.ActiveReports.PageFooter()
        Me.txtLabTestTitle = New DataDynamics.ActiveReports.TextBox()
        Me.txtAmendAssumption = New DataDynamics.ActiveReports.TextBox()
        Me.Label1 = New DataDynamics.ActiveReports.Label()
        Me.Label2 = New DataDynamics.ActiveReports.Label()
        Me.Label3 = New DataDynamics.ActiveReports.Label()
        Me.Label4 = New DataDynamics.ActiveReports.Label()
        Me.Label5 = New DataDynamics.ActiveReports.Label()
        CType(Me.txtLabTestTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmendAssumption, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtAmendAssumption})
        Me.Detail.Height = 0.1979167!
        Me.Detail.Name = "Detail"
        '
        'ReportHeader
        '
        Me.ReportHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtLabTestTitle})
        Me.ReportHeader.Height = 0.46875!
        Me.ReportHeader.Name = "ReportHeader"
        '
        'ReportFooter
        '
        Me.ReportFooter.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5})
        Me.ReportFooter.Height = 1.040972!
        Me.ReportFooter.Name = "ReportFooter"
        '
        'PageHeader
        '
        Me.PageHeader.Height = 0.0!
        Me.PageHeader.Name = "PageHeader"
        '
        'PageFooter
        '
        Me.PageFooter.Height = 0.0!
        Me.PageFooter.Name = "PageFooter"
        '
        'txtLabTestTitle
        '
        Me.txtLabTestTitle.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtLabTestTitle.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtLabTestTitle.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtLabTestTitle.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtLabTestTitle.DistinctField = Nothing
        Me.txtLabTestTitle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLabTestTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtLabTestTitle.Location = CType(resources.GetObject("txtLabTestTitle.Location"), System.Drawing.PointF)
        Me.txtLabTestTitle.Name = "txtLabTestTitle"
        Me.txtLabTestTitle.OutputFormat = Nothing
        Me.txtLabTestTitle.Size = CType(resources.GetObject("txtLabTestTitle.Size"), System.Drawing.SizeF)
        Me.txtLabTestTitle.Text = "SOIL AMENDMENT ASSUMPTIONS"
        '
        'txtAmendAssumption
        '
        Me.txtAmendAssumption.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAmendAssumption.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAmendAssumption.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAmendAssumption.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAmendAssumption.DataField = "AmendAssumption"
        Me.txtAmendAssumption.DistinctField = Nothing
        Me.txtAmendAssumption.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAmendAssumption.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtAmendAssumption.Location = CType(resources.GetObject("txtAmendAssumption.Location"), System.Drawing.PointF)
        Me.txtAmendAssumption.Name = "txtAmendAssumption"
        Me.txtAmendAssumption.OutputFormat = Nothing
        Me.txtAmendAssumption.Size = CType(resources.GetObject("txtAmendAssumption.Size"), System.Drawing.SizeF)
        Me.txtAmendAssumption.VerticalAlignment = DataDynamics.ActiveReports.VerticalTextAlignment.Middle
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label1.HyperLink = Nothing
        Me.Label1.Location = CType(resources.GetObject("Label1.Location"), System.Drawing.PointF)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = CType(resources.GetObject("Label1.Size"), System.Drawing.SizeF)
        Me.Label1.Text = "Target exchangeable sodium percentage of six"
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label2.HyperLink = Nothing
        Me.Label2.Location = CType(resources.GetObject("Label2.Location"), System.Drawing.PointF)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = CType(resources.GetObject("Label2.Size"), System.Drawing.SizeF)
        Me.Label2.Text = "Effective neutralizing value of lime = 90%"
        '
        'Label3
        '
        Me.Label3.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label3.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label3.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label3.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label3.HyperLink = Nothing
        Me.Label3.Location = CType(resources.GetObject("Label3.Location"), System.Drawing.PointF)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = CType(resources.GetObject("Label3.Size"), System.Drawing.SizeF)
        Me.Label3.Text = "Lime topdressed with full-cut cultivation"
        '
        'Label4
        '
        Me.Label4.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label4.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label4.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label4.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label4.HyperLink = Nothing
        Me.Label4.Location = CType(resources.GetObject("Label4.Location"), System.Drawing.PointF)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = CType(resources.GetObject("Label4.Size"), System.Drawing.SizeF)
        Me.Label4.Text = "Gypsum purity of 70%"
        '
        'Label5
        '
        Me.Label5.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label5.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label5.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label5.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label5.HyperLink = Nothing
        Me.Label5.Location = CType(resources.GetObject("Label5.Location"), System.Drawing.PointF)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = CType(resources.GetObject("Label5.Size"), System.Drawing.SizeF)
        Me.Label5.Text = "Soil treated with gypsum to a depth of 10 cm"
        '
        'rptSoilAmendAssum
        '
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape
        Me.PageSettings.PaperHeight = 11.69306!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperName = ""
        Me.PageSettings.PaperWidth = 8.268056!
        Me.PrintWidth = 9.0!
        Me.Sections.Add(Me.ReportHeader)
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.PageFooter)
        Me.Sections.Add(Me.ReportFooter)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; font-variant: inherit; font-weight: normal; font-s" & _
                    "ize: 10pt; font-size-adjust: inherit; font-stretch: inherit; color: rgb(0,0,0); " & _
                    "background-repeat: inherit; background-attachment: inherit; opacity: inherit; wo" & _
                    "rd-spacing: inherit; letter-spacing: inherit; text-decoration: none; vertical-al" & _
                    "ign: inherit; text-transform: inherit; text-align: inherit; text-indent: inherit" & _
                    "; unicode-bidi: inherit; line-height: inherit; white-space: inherit; ddo-char-se" & _
                    "t: 0; ", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold; fo" & _
                    "nt-size: 16pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-style: italic; font-variant: inherit; font-weight: bol" & _
                    "d; font-size: 14pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold; font-" & _
                    "size: 13pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading3", "Normal"))
        CType(Me.txtLabTestTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmendAssumption, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()

	End Sub

#Region " ActiveReport Designer generated code "

    ''' <summary>
    '''   Initializes a new instance of the <see cref = "rptSoilAmendAssum" /> class with the specified data.
    ''' </summary>
    Public Sub New(ByVal localRecommendation As SoilMate.Recommendation.localRecommendation, ByVal parentPrintWidth As Single)
        MyBase.New
        Me.ReportHeader = Nothing
        Me.PageHeader = Nothing
        Me.Detail = Nothing
        Me.PageFooter = Nothing
        Me.ReportFooter = Nothing
        Me.txtLabTestTitle = Nothing
        Me.txtAmendAssumption = Nothing
        Me.Label1 = Nothing
        Me.Label2 = Nothing
        Me.Label3 = Nothing
        Me.Label4 = Nothing
        Me.Label5 = Nothing

        m_localRecommendation = Nothing
        ' variables used for populating the report rows and headers
        '   these variables can all be constant because the number of show
        '   columns is fixed and small
        m_controlWidth = 0.0 ' width of the textboxes
        m_dataUtil = New SoilMate.Data.DataUtil()
        m_printWidth = 0.0!

        ' members storing the report setting parameters
        m_localRecommendation = localRecommendation
        m_labTestCt = m_localRecommendation.localRecommendationEvaluationCollection.Count

        ' initiate a report row collection with the number of columns in the report
        m_reportRowCollection = New ReportRowCollection(m_labTestCt)
        ' printable width of the report
        m_printWidth = parentPrintWidth

        ' This call is required by the Active Report designer.
        InitializeComponent()
    End Sub

#End Region


    Private m_localRecommendation As SoilMate.Recommendation.localRecommendation
    Private m_labTestCt As Integer
    Private Const m_fieldName As String = "LabTest" ' field name is fieldNameN, where N is index


    ' variables used for populating the report rows and headers
    '   these variables can all be constant because the number of show
    '   columns is fixed and small
    Private m_controlWidth As Double ' width of the textboxes
    Private m_reportRowCollection As ReportRowCollection
    Private m_reportRow As ReportRow

    Private m_dataUtil As SoilMate.Data.DataUtil

    Private m_printWidth As Single ' printable width of the report

    Private Sub rptSoilAmendAssum_ReportStart(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        Dim left As Double = 0.020833334!

        ' ************************************************************************************************************
        ' set page and print settings
        ' page orientation
        Me.PageSettings.Orientation = PageOrientation.Landscape

        txtLabTestTitle.Left = 0.020833334!
        txtAmendAssumption.Left = 0.020833334!

        ' resize the printable width and set the control widths accordingly
        '   in the repeated textboxes
        '   set the lines to display for first column
        txtAmendAssumption.Border.TopStyle = BorderLineStyle.Solid
        txtAmendAssumption.Border.BottomStyle = BorderLineStyle.Solid
        txtAmendAssumption.Border.RightStyle = BorderLineStyle.ExtraThickSolid

        Me.PrintWidth = m_printWidth ' set the printwidth

        ' the width of the textboxes (it includes the left margin between repeated textboxes)
        m_controlWidth = (Me.PrintWidth - txtAmendAssumption.Width - txtAmendAssumption.Left) / m_labTestCt - 0.020833334!

        ' where the first repeated textbox starts
        left = txtAmendAssumption.Left + txtAmendAssumption.Width + 0.00069444446!

        ' ************************************************************************************************************
        ' setup the field names and field titles
        SetUpHeaderAndDetailFields(m_controlWidth, left)

        ' ************************************************************************************************************
        ' populate report row collection which will be used at fetch data process
        SetupDataCollection()

        m_reportRowCollection.initRow()
    End Sub

    Private Sub rptSoilAmendAssum_DataInitialize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.DataInitialize
        Me.Fields.Add("AmendAssumption")
        ' add the variable fields in the report, this is the difference between
        ' this normal unbound reporting and data reporting, we need to add the
        ' fields in the data initialize method.
        Dim fieldCt As Integer = 0
        For fieldCt = 0 To m_labTestCt - 1
            Me.Fields.Add(m_fieldName & fieldCt)
        Next
    End Sub

    Private Sub rptSoilAmendAssum_FetchData(ByVal sender As System.Object, ByVal eArgs As FetchEventArgs) Handles Me.FetchData
        ' move the current row index
        m_reportRow = m_reportRowCollection.nextRow
        If m_reportRow Is Nothing Then
            eArgs.EOF = True ' end of file and no more row to populate
        Else
            eArgs.EOF = False


            Me.Fields("AmendAssumption").Value = m_reportRow.rowCaption

            ' populate the variable fields with the data in the current row cells and set the style
            Dim fieldCt As Integer = 0
            For fieldCt = 0 To m_labTestCt - 1
                Me.Fields(m_fieldName & fieldCt).Value = m_reportRow.rowCells(fieldCt).cellValue
            Next
        End If
    End Sub

    ''' <summary>
    ''' Detail_BeforePrint sets the heights of the textbox fields to the height of the detail band
    ''' so that they are all the same after the can grow property has been invoked.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Detail_BeforePrint(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.BeforePrint

        Dim ctrl As DataDynamics.ActiveReports.TextBox
        For Each ctrl In Me.Detail.Controls
            ctrl.Height = Me.Detail.Height
        Next ctrl

    End Sub

    ''' <summary>
    ''' Set up table header and setup the set of report fields for the detail band, with the 
    ''' info for the first set of columns from the given repeated template textboxes.
    ''' </summary>
    ''' <param name="_pWidth">The width of the repeated templates</param>
    ''' <param name="_pLeft">The left position of the template</param>
    ''' <remarks></remarks>
    Private Sub SetUpHeaderAndDetailFields(ByVal _pWidth As Double, ByVal _pLeft As Double)
        Dim i As Integer
        Dim sCaption As String
        Dim lre As SoilMate.Recommendation.localRecommendationEvaluation
        For i = 0 To m_labTestCt - 1
            lre = Me.m_localRecommendation.localRecommendationEvaluationCollection.Item(i)

            sCaption = ""
            If lre IsNot Nothing Then
                sCaption = lre.PaddockSection.PaddockSectionName
            End If

            AddField(m_fieldName & CStr(i), sCaption, _pLeft)

            _pLeft = _pLeft + _pWidth + (0.0006944444612599909#)
        Next i
    End Sub

    ''' <summary>
    ''' Add field (textboxes) and set the fields properties to be used in the tablix detail band.
    ''' </summary>
    ''' <param name="sFieldName"></param>
    ''' <param name="sFieldDscr"></param>
    ''' <param name="_pLeft"></param>
    ''' <remarks></remarks>
    Private Sub AddField(ByVal sFieldName As String, ByVal sFieldDscr As String, ByVal _pLeft As Double)

        Dim FieldGtx As New DataDynamics.ActiveReports.TextBox
        Me.Detail.Controls.Add(FieldGtx)

        With FieldGtx
            .Name = "txt" & sFieldName
            .Text = ""

            ' dataField is the field name in the datasource which is what it is
            ' bound to
            .DataField = sFieldName

            ' set the settings so that it will overlay nicely onto the first set
            ' of templates on the page.
            .Top = txtAmendAssumption.Top
            .Left = _pLeft
            .Height = txtAmendAssumption.Height
            .Width = m_controlWidth

            .Alignment = TextAlignment.Center
            .VerticalAlignment = VerticalTextAlignment.Middle
            .CanGrow = True
            .CanShrink = False
            .MultiLine = True
            .Font = New System.Drawing.Font(txtAmendAssumption.Font, System.Drawing.FontStyle.Regular)

            .Border.TopStyle = BorderLineStyle.Solid
            .Border.LeftStyle = BorderLineStyle.Solid
            .Border.RightStyle = BorderLineStyle.Solid
            .Border.BottomStyle = BorderLineStyle.Solid
        End With

        Dim HeaderGtx As New DataDynamics.ActiveReports.TextBox
        Me.ReportHeader.Controls.Add(HeaderGtx)

        With HeaderGtx
            .Name = "hdr" & sFieldName
            .Text = sFieldDscr

            ' column header placed below the title, above the matching detail field
            .Top = txtLabTestTitle.Top + txtLabTestTitle.Height
            .Left = _pLeft
            .Height = txtAmendAssumption.Height
            .Width = m_controlWidth

            .Alignment = TextAlignment.Center
            .VerticalAlignment = VerticalTextAlignment.Middle
            .CanGrow = True
            .MultiLine = True
            .Font = New System.Drawing.Font(txtAmendAssumption.Font, System.Drawing.FontStyle.Bold)
        End With

        _pLeft = _pLeft + m_controlWidth
    End Sub

    Private Sub SetupDataCollection()
        ' add separate test rows
        Dim index As Integer = 0
        Dim rowObj As ReportRow
        'row will be added in the order specified, and their report row collection.
        rowObj = m_reportRowCollection.addRow("Target pH (CaCl2)", False)  'Target pH can be different for each lab test

        Dim localRec As SoilMate.Recommendation.localRecommendationEvaluation
        For index = 0 To m_labTestCt - 1
            localRec = m_localRecommendation.localRecommendationEvaluationCollection().Item(index)
            If localRec IsNot Nothing Then
                If localRec.Extra.EvaluationModelRALTEVIALime IsNot Nothing Then
                    rowObj.rowCells(index).cellValue = Convert.ToString(localRec.Extra.EvaluationModelRALTEVIALime.pHDesired)
                End If
            End If
        Next
    End Sub
End Class
