Imports System.ComponentModel
Imports System.Drawing
Imports SoilMate.Data
Imports SoilMate.Recommendation

''' <summary>
''' Sub-report listing the fertilizer-use assumptions as yes/no rows. The rows come from the
''' recommendation passed in, not from a bound data source.
''' </summary>
Public Class rptRecommendAssum : Inherits DataDynamics.ActiveReports.ActiveReport3

    ''' <summary>
    ''' Sections are declared WithEvents because Detail_BeforePrint is wired to Detail through a
    ''' Handles clause.
    ''' </summary>
    Private WithEvents ReportHeader As DataDynamics.ActiveReports.ReportHeader
    Private WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail
    Private WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter
    Private WithEvents ReportFooter As DataDynamics.ActiveReports.ReportFooter
    Private txtLabTestTitle As DataDynamics.ActiveReports.TextBox
    Private lblAssumptionNotes As DataDynamics.ActiveReports.Label
    Private txtAssumptionDesc As DataDynamics.ActiveReports.TextBox
    Private txtAssumptionValue As DataDynamics.ActiveReports.TextBox

    ''' <summary>
    ''' The only source of rows for this report. SetupDataCollection reads it when the report
    ''' starts.
    ''' </summary>
    Private m_localRecommendation As localRecommendation
    Private Const m_fieldName As String = "LabTest"

    Private m_controlWidth As Double

    ''' <summary>
    ''' Starts empty in the constructor. SetupDataCollection fills it in ReportStart, and FetchData
    ''' reads it one row at a time.
    ''' </summary>
    Private m_reportRowCollection As ReportRowCollection

    ''' <summary>
    ''' Holds the row that FetchData handed out most recently.
    ''' </summary>
    Private m_reportRow As ReportRow
    ''' <summary>
    ''' Index of the next row FetchData will return. It runs from 0 up to the collection's Count.
    ''' </summary>
    Private m_reportRowCurrent As Integer
    Private m_dataUtil As DataUtil
    ''' <summary>
    ''' Width copied from the parent report. ReportStart assigns it to PrintWidth.
    ''' </summary>
    Private m_printWidth As Single

#Region "ActiveReports Designer generated code"

    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rptRecommendAssum))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.ReportHeader = New DataDynamics.ActiveReports.ReportHeader
        Me.ReportFooter = New DataDynamics.ActiveReports.ReportFooter
        Me.PageHeader = New DataDynamics.ActiveReports.PageHeader
        Me.PageFooter = New DataDynamics.ActiveReports.PageFooter
        Me.txtLabTestTitle = New DataDynamics.ActiveReports.TextBox
        Me.lblAssumptionNotes = New DataDynamics.ActiveReports.Label
        Me.txtAssumptionDesc = New DataDynamics.ActiveReports.TextBox
        Me.txtAssumptionValue = New DataDynamics.ActiveReports.TextBox
        CType(Me.txtLabTestTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAssumptionNotes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAssumptionDesc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAssumptionValue, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtAssumptionDesc, Me.txtAssumptionValue})
        Me.Detail.Height = 0.1979167!
        Me.Detail.KeepTogether = True
        Me.Detail.Name = "Detail"
        '
        'ReportHeader
        '
        Me.ReportHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtLabTestTitle, Me.lblAssumptionNotes})
        Me.ReportHeader.Height = 0.71875!
        Me.ReportHeader.Name = "ReportHeader"
        '
        'ReportFooter
        '
        Me.ReportFooter.Height = 0.0!
        Me.ReportFooter.Name = "ReportFooter"
        '
        'PageHeader
        '
        Me.PageHeader.Height = 0.0!
        Me.PageHeader.Name = "PageHeader"
        '
        'PageFooter
        '
        Me.PageFooter.Height = 0.08333334!
        Me.PageFooter.Name = "PageFooter"
        '
        'txtLabTestTitle
        '
        Me.txtLabTestTitle.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtLabTestTitle.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtLabTestTitle.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtLabTestTitle.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtLabTestTitle.DistinctField = Nothing
        Me.txtLabTestTitle.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLabTestTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtLabTestTitle.Location = CType(resources.GetObject("txtLabTestTitle.Location"), System.Drawing.PointF)
        Me.txtLabTestTitle.Name = "txtLabTestTitle"
        Me.txtLabTestTitle.OutputFormat = Nothing
        Me.txtLabTestTitle.Size = CType(resources.GetObject("txtLabTestTitle.Size"), System.Drawing.SizeF)
        Me.txtLabTestTitle.Text = "FERTILIZER USE ASSUMPTIONS:"
        '
        'lblAssumptionNotes
        '
        Me.lblAssumptionNotes.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAssumptionNotes.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAssumptionNotes.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAssumptionNotes.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblAssumptionNotes.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAssumptionNotes.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblAssumptionNotes.HyperLink = Nothing
        Me.lblAssumptionNotes.Location = CType(resources.GetObject("lblAssumptionNotes.Location"), System.Drawing.PointF)
        Me.lblAssumptionNotes.Name = "lblAssumptionNotes"
        Me.lblAssumptionNotes.Size = CType(resources.GetObject("lblAssumptionNotes.Size"), System.Drawing.SizeF)
        Me.lblAssumptionNotes.Text = "The following have been assumed in determining your fertilizer and soil amendment " & _
            "recommendations:"
        '
        'txtAssumptionDesc
        '
        Me.txtAssumptionDesc.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAssumptionDesc.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAssumptionDesc.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAssumptionDesc.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAssumptionDesc.DataField = "AssumptionDesc"
        Me.txtAssumptionDesc.DistinctField = Nothing
        Me.txtAssumptionDesc.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAssumptionDesc.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtAssumptionDesc.Location = CType(resources.GetObject("txtAssumptionDesc.Location"), System.Drawing.PointF)
        Me.txtAssumptionDesc.Name = "txtAssumptionDesc"
        Me.txtAssumptionDesc.OutputFormat = Nothing
        Me.txtAssumptionDesc.Size = CType(resources.GetObject("txtAssumptionDesc.Size"), System.Drawing.SizeF)
        '
        'txtAssumptionValue
        '
        Me.txtAssumptionValue.Alignment = DataDynamics.ActiveReports.TextAlignment.Right
        Me.txtAssumptionValue.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAssumptionValue.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAssumptionValue.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAssumptionValue.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtAssumptionValue.DataField = "AssumptionValue"
        Me.txtAssumptionValue.DistinctField = Nothing
        Me.txtAssumptionValue.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAssumptionValue.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtAssumptionValue.Location = CType(resources.GetObject("txtAssumptionValue.Location"), System.Drawing.PointF)
        Me.txtAssumptionValue.Name = "txtAssumptionValue"
        Me.txtAssumptionValue.OutputFormat = Nothing
        Me.txtAssumptionValue.Size = CType(resources.GetObject("txtAssumptionValue.Size"), System.Drawing.SizeF)
        '
        'rptRecommendAssum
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
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; font-variant: inherit; font-weight: normal; font-size: " & _
                    "10pt; font-size-adjust: inherit; font-stretch: inherit; color: rgb(0,0,0); backgr" & _
                    "ound-repeat: inherit; background-attachment: inherit; opacity: inherit; word-spa" & _
                    "cing: inherit; letter-spacing: inherit; text-decoration: none; vertical-align: in" & _
                    "herit; text-transform: inherit; text-align: inherit; text-indent: inherit; unicod" & _
                    "e-bidi: inherit; line-height: inherit; white-space: inherit; ddo-char-set: 0; ", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold; font-siz" & _
                    "e: 16pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-style: italic; font-variant: inherit; font-weight: bold; fo" & _
                    "nt-size: 14pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold; font-siz" & _
                    "e: 13pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading3", "Normal"))
        CType(Me.txtLabTestTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAssumptionNotes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAssumptionDesc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAssumptionValue, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

#End Region

    ''' <summary>
    ''' The parent's print width is kept so ReportStart can replace the designer's 9-inch width with
    ''' it.
    ''' </summary>
    Public Sub New(ByVal localRecommendation As localRecommendation, ByVal parentPrintWidth As Single)

        MyBase.New()

        ' Fields are reset before the arguments are stored and before InitializeComponent creates
        ' the sections and controls. If this block ran after InitializeComponent, it would set
        ' every control back to Nothing.
        With Me
            .ReportHeader = Nothing
            .PageHeader = Nothing
            .Detail = Nothing
            .PageFooter = Nothing
            .ReportFooter = Nothing

            .txtLabTestTitle = Nothing
            .lblAssumptionNotes = Nothing
            .txtAssumptionDesc = Nothing
            .txtAssumptionValue = Nothing

            m_localRecommendation = Nothing
            m_controlWidth = 0

            ' An empty collection is created here, so FetchData has a non-null collection to check
            ' even when no rows are ever added.
            m_reportRowCollection = New ReportRowCollection(0)

            m_dataUtil = New DataUtil
            m_printWidth = 0

        End With

        ' Assigned after the reset above, so the reset cannot discard the recommendation.
        m_localRecommendation = localRecommendation

        m_printWidth = parentPrintWidth

        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Adds a row to the shared collection, passing fixed arguments, and then sets the two
    ''' assumption fields that FetchData later copies into the report fields.
    ''' </summary>
    Private Function addRow(ByVal rowAssumptionDesc As String, ByVal rowAssumptionValue As String) As ReportRow
        Dim retReportRow As ReportRow = Me.m_reportRowCollection.addRow("", False)
        With retReportRow
            .rowAssumptionDesc = rowAssumptionDesc
            .rowAssumptionValue = rowAssumptionValue
        End With
        Return retReportRow
    End Function

    ''' <summary>
    ''' Runs before any FetchData call, so the row collection is complete before the detail band
    ''' asks for its first record.
    ''' </summary>
    Private Sub rptRecommendAssum_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        With Me
            .PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape

            ' Replaces the X position loaded from resources for the description box. The value box
            ' keeps its designer location.
            .txtAssumptionDesc.Left = 0.020833334!

            ' This overrides the PrintWidth set in InitializeComponent, so the sub-report matches
            ' the width of its parent.
            .PrintWidth = m_printWidth
            SetupDataCollection()
            ' The cursor must be reset after the rows are built, because FetchData reads from
            ' index zero upward.
            m_reportRowCurrent = 0
        End With
    End Sub

    ''' <summary>
    ''' No data source is bound, so these unbound fields are what the detail text boxes show once
    ''' FetchData fills them.
    ''' </summary>
    Private Sub rptRecommendAssum_DataInitialize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DataInitialize
        With Me
            Dim dataFieldCount As Integer = 0
            ' These names must match the DataField of the detail text boxes and the names
            ' FetchData writes to.
            .Fields.Add("AssumptionDesc")
            .Fields.Add("AssumptionValue")
        End With
    End Sub

    ''' <summary>
    ''' Called once per detail record. For example, with the five soil rows, the calls at indexes 0
    ''' through 4 return rows and the sixth call sets EOF.
    ''' </summary>
    Private Sub rptRecommendAssum_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport3.FetchEventArgs) Handles Me.FetchData
        With Me
            ' Setting EOF when the index reaches Count ends the detail band. An empty collection
            ' prints only the header.
            If m_reportRowCurrent >= m_reportRowCollection.Count Then
                eArgs.EOF = True
            Else
                eArgs.EOF = False
                ' The row is read before the index is incremented, so index 0 is returned on the
                ' first call.
                m_reportRow = m_reportRowCollection.Item(m_reportRowCurrent)
                m_reportRowCurrent += 1
                .Fields("AssumptionDesc").Value = m_reportRow.rowAssumptionDesc
                .Fields("AssumptionValue").Value = m_reportRow.rowAssumptionValue
            End If
        End With
    End Sub

    ''' <summary>
    ''' Runs before each detail record prints. It stretches every text box to the band's height,
    ''' which is 0.1979167 in the designer.
    ''' </summary>
    Private Sub Detail_BeforePrint(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.BeforePrint
        ' ensure that the text boxes fill the entire detail band
        With Me.Detail
            ' The loop casts every Detail control to TextBox, so any other control type added to
            ' Detail will throw.
            For Each ctl As DataDynamics.ActiveReports.TextBox In .Controls
                ctl.Height = .Height
            Next
        End With
    End Sub

    ''' <summary>
    ''' Builds the yes/no rows from the recommendation's flags. Which groups are added depends on
    ''' the two recommendation-kind checks.
    ''' </summary>
    Private Sub SetupDataCollection()
        Dim dataFieldCount As Integer = 0
        ' If any link in this chain is Nothing, no rows are added and only the heading and note
        ' print.
        If Not m_localRecommendation Is Nothing AndAlso
           Not m_localRecommendation.Recommendation Is Nothing AndAlso
           Not m_localRecommendation.Recommendation.RecommendationRALTEVIA Is Nothing Then
            With m_localRecommendation.Recommendation.RecommendationRALTEVIA
                Dim row As ReportRow
                'Soil
                '-----------
                If m_localRecommendation.isSoilRecommendation() Then
                    ' Soil rows are added before plant rows. When both kinds apply, all nine rows
                    ' print in that order.
                    row = addRow("Patch out topdressed soil amendments?", DataUtil.BoolToString(.patchOutTDAmendments))
                    row = addRow("Patch out topdressed fertilizers?", DataUtil.BoolToString(.patchOutTDFertilizers))
                    row = addRow("Drill/band variable rates of fertilizer for seeding crops?", DataUtil.BoolToString(.VRTCompound))
                    row = addRow("Use variable rates of topdressed soil amendments?", DataUtil.BoolToString(.VRTTDAmendments))
                    row = addRow("Use variable rates of topdressed fertilizers?", DataUtil.BoolToString(.VRTTDFertilizers))
                End If
                '-----------

                'Plant
                '-----------
                If m_localRecommendation.isPlantRecommendation() Then
                    ' Adds four plant rows. A plant-only recommendation prints four rows, a
                    ' soil-only one prints five, and one that is neither prints only the header.
                    row = addRow("Apply additional fertlizers this season?", DataUtil.BoolToString(.AddFert))
                    row = addRow("Apply additional fertlizers at variable rates?", DataUtil.BoolToString(.AddFertVRT))
                    row = addRow("Apply foliar nutrients this season?", DataUtil.BoolToString(.Foliar))
                    row = addRow("Patch out foliar nutrients?", DataUtil.BoolToString(.FoliarPatchOut))
                End If
                '-----------
            End With
        End If
    End Sub

End Class
