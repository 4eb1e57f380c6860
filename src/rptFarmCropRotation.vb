Imports Microsoft.VisualBasic
Imports System
Imports System.Drawing
Imports System.Drawing.Printing
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document

''' <summary>
''' Unbound landscape report with one row per paddock and one column per selected growing season.
''' The season columns are created at run time in ReportStart.
''' </summary>
Public Class rptFarmCropRotation
    Inherits DataDynamics.ActiveReports.ActiveReport3


#Region " ActiveReports Designer generated code "

    ''' <summary>
    ''' Builds a landscape crop rotation report with one row per paddock of a farm and one column
    ''' per chosen growing season, feeding the report from data prepared in memory rather than a
    ''' bound data source. The constructor stores the farm ID, the season ID list and the column
    ''' count. ReportStart then sizes the columns, parses the IDs, loads the paddocks, adds a
    ''' heading box and a data box for each season, and builds every row from one stored procedure
    ''' call per paddock. DataInitialize registers the field names that those data boxes bind to.
    ''' FetchData hands the prepared rows out one at a time through a shared cursor until it raises
    ''' EOF.
    ''' </summary>
    Private WithEvents ReportHeader As DataDynamics.ActiveReports.ReportHeader
	Private WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader
	Private WithEvents Detail As DataDynamics.ActiveReports.Detail
	Private WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter
    Private WithEvents ReportFooter As DataDynamics.ActiveReports.ReportFooter
    Private imgVelviZaRALTEVIA As DataDynamics.ActiveReports.Picture
	Private Line2 As DataDynamics.ActiveReports.Line
	Private lineHoriz As DataDynamics.ActiveReports.Line
	Private lblReportTitle As DataDynamics.ActiveReports.Label
	Private lblFarmName As DataDynamics.ActiveReports.Label
	Private imgDealerBitmap As DataDynamics.ActiveReports.Picture
	Private lblPaddockName As DataDynamics.ActiveReports.Label
	Private lblPaddockArea As DataDynamics.ActiveReports.Label
	Private txtPaddockName As DataDynamics.ActiveReports.TextBox
	Private txtPaddockArea As DataDynamics.ActiveReports.TextBox
    Private Label1 As DataDynamics.ActiveReports.Label
    Private txtPageNumber As DataDynamics.ActiveReports.TextBox
    Private Label2 As DataDynamics.ActiveReports.Label
    Private txtPageCount As DataDynamics.ActiveReports.TextBox
    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rptFarmCropRotation))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.ReportHeader = New DataDynamics.ActiveReports.ReportHeader
        Me.ReportFooter = New DataDynamics.ActiveReports.ReportFooter
        Me.PageHeader = New DataDynamics.ActiveReports.PageHeader
        Me.PageFooter = New DataDynamics.ActiveReports.PageFooter
        Me.imgVelviZaRALTEVIA = New DataDynamics.ActiveReports.Picture
        Me.Line2 = New DataDynamics.ActiveReports.Line
        Me.lineHoriz = New DataDynamics.ActiveReports.Line
        Me.lblReportTitle = New DataDynamics.ActiveReports.Label
        Me.lblFarmName = New DataDynamics.ActiveReports.Label
        Me.imgDealerBitmap = New DataDynamics.ActiveReports.Picture
        Me.lblPaddockName = New DataDynamics.ActiveReports.Label
        Me.lblPaddockArea = New DataDynamics.ActiveReports.Label
        Me.txtPaddockName = New DataDynamics.ActiveReports.TextBox
        Me.txtPaddockArea = New DataDynamics.ActiveReports.TextBox
        Me.Label1 = New DataDynamics.ActiveReports.Label
        Me.txtPageNumber = New DataDynamics.ActiveReports.TextBox
        Me.Label2 = New DataDynamics.ActiveReports.Label
        Me.txtPageCount = New DataDynamics.ActiveReports.TextBox
        CType(Me.imgVelviZaRALTEVIA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblReportTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblFarmName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgDealerBitmap, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPaddockName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPaddockArea, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPaddockName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPaddockArea, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPageNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPageCount, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtPaddockName, Me.txtPaddockArea})
        Me.Detail.Height = 0.21875!
        Me.Detail.Name = "Detail"
        '
        'ReportHeader
        '
        Me.ReportHeader.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.imgVelviZaRALTEVIA, Me.Line2, Me.lineHoriz, Me.lblReportTitle, Me.lblFarmName, Me.imgDealerBitmap, Me.lblPaddockName, Me.lblPaddockArea})
        Me.ReportHeader.Height = 1.270833!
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
        Me.PageFooter.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.Label1, Me.txtPageNumber, Me.Label2, Me.txtPageCount})
        Me.PageFooter.Height = 0.2076389!
        Me.PageFooter.Name = "PageFooter"
        '
        'imgVelviZaRALTEVIA
        '
        Me.imgVelviZaRALTEVIA.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.imgVelviZaRALTEVIA.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.imgVelviZaRALTEVIA.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.imgVelviZaRALTEVIA.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.imgVelviZaRALTEVIA.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.imgVelviZaRALTEVIA.Image = CType(resources.GetObject("imgVelviZaRALTEVIA.Image"), System.Drawing.Image)
        Me.imgVelviZaRALTEVIA.ImageData = CType(resources.GetObject("imgVelviZaRALTEVIA.ImageData"), System.IO.Stream)
        Me.imgVelviZaRALTEVIA.LineColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.imgVelviZaRALTEVIA.LineWeight = 0.0!
        Me.imgVelviZaRALTEVIA.Location = CType(resources.GetObject("imgVelviZaRALTEVIA.Location"), System.Drawing.PointF)
        Me.imgVelviZaRALTEVIA.Name = "imgVelviZaRALTEVIA"
        Me.imgVelviZaRALTEVIA.PictureAlignment = DataDynamics.ActiveReports.PictureAlignment.TopLeft
        Me.imgVelviZaRALTEVIA.Size = CType(resources.GetObject("imgVelviZaRALTEVIA.Size"), System.Drawing.SizeF)
        '
        'Line2
        '
        Me.Line2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Line2.LineWeight = 2.0!
        Me.Line2.Name = "Line2"
        Me.Line2.X1 = 0.0625!
        Me.Line2.X2 = 0.0625!
        Me.Line2.Y1 = 0.0625!
        Me.Line2.Y2 = 0.875!
        '
        'lineHoriz
        '
        Me.lineHoriz.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lineHoriz.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lineHoriz.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lineHoriz.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lineHoriz.LineWeight = 1.0!
        Me.lineHoriz.Name = "lineHoriz"
        Me.lineHoriz.X1 = 0.0625!
        Me.lineHoriz.X2 = 8.8125!
        Me.lineHoriz.Y1 = 0.875!
        Me.lineHoriz.Y2 = 0.875!
        '
        'lblReportTitle
        '
        Me.lblReportTitle.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.lblReportTitle.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblReportTitle.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblReportTitle.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblReportTitle.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblReportTitle.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReportTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblReportTitle.HyperLink = Nothing
        Me.lblReportTitle.Location = CType(resources.GetObject("lblReportTitle.Location"), System.Drawing.PointF)
        Me.lblReportTitle.Name = "lblReportTitle"
        Me.lblReportTitle.Size = CType(resources.GetObject("lblReportTitle.Size"), System.Drawing.SizeF)
        Me.lblReportTitle.Text = "Farm Crop Rotation Report"
        '
        'lblFarmName
        '
        Me.lblFarmName.Alignment = DataDynamics.ActiveReports.TextAlignment.Center
        Me.lblFarmName.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblFarmName.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblFarmName.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblFarmName.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblFarmName.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFarmName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblFarmName.HyperLink = Nothing
        Me.lblFarmName.Location = CType(resources.GetObject("lblFarmName.Location"), System.Drawing.PointF)
        Me.lblFarmName.Name = "lblFarmName"
        Me.lblFarmName.Size = CType(resources.GetObject("lblFarmName.Size"), System.Drawing.SizeF)
        Me.lblFarmName.Text = "<<Farm Name>>"
        '
        'imgDealerBitmap
        '
        Me.imgDealerBitmap.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.imgDealerBitmap.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.imgDealerBitmap.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.imgDealerBitmap.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.imgDealerBitmap.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.imgDealerBitmap.Image = Nothing
        Me.imgDealerBitmap.ImageData = Nothing
        Me.imgDealerBitmap.LineColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.imgDealerBitmap.LineWeight = 0.0!
        Me.imgDealerBitmap.Location = CType(resources.GetObject("imgDealerBitmap.Location"), System.Drawing.PointF)
        Me.imgDealerBitmap.Name = "imgDealerBitmap"
        Me.imgDealerBitmap.PictureAlignment = DataDynamics.ActiveReports.PictureAlignment.Center
        Me.imgDealerBitmap.Size = CType(resources.GetObject("imgDealerBitmap.Size"), System.Drawing.SizeF)
        '
        'lblPaddockName
        '
        Me.lblPaddockName.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPaddockName.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPaddockName.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPaddockName.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPaddockName.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPaddockName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblPaddockName.HyperLink = Nothing
        Me.lblPaddockName.Location = CType(resources.GetObject("lblPaddockName.Location"), System.Drawing.PointF)
        Me.lblPaddockName.Name = "lblPaddockName"
        Me.lblPaddockName.Size = CType(resources.GetObject("lblPaddockName.Size"), System.Drawing.SizeF)
        Me.lblPaddockName.Text = "Paddock Name"
        '
        'lblPaddockArea
        '
        Me.lblPaddockArea.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPaddockArea.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPaddockArea.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPaddockArea.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblPaddockArea.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPaddockArea.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblPaddockArea.HyperLink = Nothing
        Me.lblPaddockArea.Location = CType(resources.GetObject("lblPaddockArea.Location"), System.Drawing.PointF)
        Me.lblPaddockArea.Name = "lblPaddockArea"
        Me.lblPaddockArea.Size = CType(resources.GetObject("lblPaddockArea.Size"), System.Drawing.SizeF)
        Me.lblPaddockArea.Text = "Area (ha)"
        '
        'txtPaddockName
        '
        Me.txtPaddockName.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPaddockName.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPaddockName.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPaddockName.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPaddockName.DataField = "PaddockName"
        Me.txtPaddockName.DistinctField = Nothing
        Me.txtPaddockName.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPaddockName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtPaddockName.Location = CType(resources.GetObject("txtPaddockName.Location"), System.Drawing.PointF)
        Me.txtPaddockName.Name = "txtPaddockName"
        Me.txtPaddockName.OutputFormat = Nothing
        Me.txtPaddockName.Size = CType(resources.GetObject("txtPaddockName.Size"), System.Drawing.SizeF)
        Me.txtPaddockName.Tag = ""
        '
        'txtPaddockArea
        '
        Me.txtPaddockArea.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPaddockArea.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPaddockArea.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPaddockArea.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPaddockArea.DataField = "PaddockArea"
        Me.txtPaddockArea.DistinctField = Nothing
        Me.txtPaddockArea.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPaddockArea.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtPaddockArea.Location = CType(resources.GetObject("txtPaddockArea.Location"), System.Drawing.PointF)
        Me.txtPaddockArea.Name = "txtPaddockArea"
        Me.txtPaddockArea.OutputFormat = Nothing
        Me.txtPaddockArea.Size = CType(resources.GetObject("txtPaddockArea.Size"), System.Drawing.SizeF)
        Me.txtPaddockArea.Tag = ""
        '
        'Label1
        '
        Me.Label1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label1.HyperLink = Nothing
        Me.Label1.Location = CType(resources.GetObject("Label1.Location"), System.Drawing.PointF)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = CType(resources.GetObject("Label1.Size"), System.Drawing.SizeF)
        Me.Label1.Text = "Page "
        '
        'txtPageNumber
        '
        Me.txtPageNumber.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPageNumber.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPageNumber.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPageNumber.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPageNumber.DistinctField = Nothing
        Me.txtPageNumber.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPageNumber.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtPageNumber.Location = CType(resources.GetObject("txtPageNumber.Location"), System.Drawing.PointF)
        Me.txtPageNumber.Name = "txtPageNumber"
        Me.txtPageNumber.OutputFormat = Nothing
        Me.txtPageNumber.Size = CType(resources.GetObject("txtPageNumber.Size"), System.Drawing.SizeF)
        Me.txtPageNumber.SummaryRunning = DataDynamics.ActiveReports.SummaryRunning.All
        Me.txtPageNumber.SummaryType = DataDynamics.ActiveReports.SummaryType.PageCount
        '
        'Label2
        '
        Me.Label2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label2.HyperLink = Nothing
        Me.Label2.Location = CType(resources.GetObject("Label2.Location"), System.Drawing.PointF)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = CType(resources.GetObject("Label2.Size"), System.Drawing.SizeF)
        Me.Label2.Text = "of"
        '
        'txtPageCount
        '
        Me.txtPageCount.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPageCount.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPageCount.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPageCount.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.txtPageCount.DistinctField = Nothing
        Me.txtPageCount.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPageCount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtPageCount.Location = CType(resources.GetObject("txtPageCount.Location"), System.Drawing.PointF)
        Me.txtPageCount.Name = "txtPageCount"
        Me.txtPageCount.OutputFormat = Nothing
        Me.txtPageCount.Size = CType(resources.GetObject("txtPageCount.Size"), System.Drawing.SizeF)
        Me.txtPageCount.SummaryType = DataDynamics.ActiveReports.SummaryType.PageCount
        '
        'rptFarmCropRotation
        '
        Me.PageSettings.DefaultPaperSize = False
        Me.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape
        Me.PageSettings.PaperHeight = 11.69306!
        Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.PageSettings.PaperWidth = 8.268056!
        Me.PrintWidth = 9.0!
        Me.Sections.Add(Me.ReportHeader)
        Me.Sections.Add(Me.PageHeader)
        Me.Sections.Add(Me.Detail)
        Me.Sections.Add(Me.PageFooter)
        Me.Sections.Add(Me.ReportFooter)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; font-variant: inherit; font-weight: norma" & _
                    "l; font-size: 10pt; font-size-adjust: inherit; font-stretch: inherit; color: rgb" & _
                    "(0,0,0); background-repeat: inherit; background-attachment: inherit; opacity: in" & _
                    "herit; word-spacing: inherit; letter-spacing: inherit; text-decoration: none; ve" & _
                    "rtical-align: inherit; text-transform: inherit; text-align: inherit; text-indent" & _
                    ": inherit; unicode-bidi: inherit; line-height: inherit; white-space: inherit; dd" & _
                    "o-char-set: 0; ", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bol" & _
                    "d; font-size: 16pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-style: italic; font-variant: inherit; font-weigh" & _
                    "t: bold; font-size: 14pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bol" & _
                    "d; font-size: 13pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading3", "Normal"))
        CType(Me.imgVelviZaRALTEVIA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblReportTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblFarmName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgDealerBitmap, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPaddockName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPaddockArea, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPaddockName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPaddockArea, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPageNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPageCount, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

#End Region

    Private m_farmID As Integer = 0
    ''' <summary>
    ''' The raw comma-separated list goes unchanged to both stored procedures and is also parsed
    ''' into m_lookupCollection.
    ''' </summary>
    Private m_growingSeasonIDs As String = ""
    ''' <summary>
    ''' Number of season columns, used by every loop over fields, boxes and cells.
    ''' </summary>
    Private m_growingSeasonCt As Integer = 0
    ''' <summary>
    ''' Season IDs as Integers in selection order, so position x here is column x on the page.
    ''' </summary>
    Private m_lookupCollection As ArrayList = New ArrayList
    ''' <summary>
    ''' Holds PaddockID, PaddockName and PaddockArea columns, and its row order sets the report's
    ''' row order.
    ''' </summary>
    Private m_dtPaddockInfo As DataTable
    ''' <summary>
    ''' Prefix for the per-season field names, giving Crop0, Crop1 and so on.
    ''' </summary>
    Private Const m_fieldName As String = "Crop"
    Private m_controlWidth As Double = 0 'Used to set the width of the load data and headings controls in ReportHeader and ReportFooter
    ''' <summary>
    ''' Filled once in SetupDataCollection with one row per paddock, then read by FetchData.
    ''' </summary>
    Private m_reportRowCollection As ReportRowCollection
    Private m_reportRow As ReportRow
    ''' <summary>
    ''' Index of the next row FetchData will return.
    ''' </summary>
    Private m_reportRowCurrent As Integer
    Private m_dataUtil As SoilMate.Data.DataUtil = New SoilMate.Data.DataUtil()

    ''' <summary>
    ''' growingSeasonIDs is a comma-separated list of integer IDs, and its order sets the column
    ''' order. growingSeasonCt must be at least 1 and no more than the number of IDs, because the
    ''' columns read m_lookupCollection by index.
    ''' </summary>
    Public Sub New(ByVal farmID As Integer, ByVal growingSeasonIDs As String, ByVal growingSeasonCt As Integer)

        MyBase.New()
        m_farmID = farmID
        m_growingSeasonIDs = growingSeasonIDs
        m_growingSeasonCt = growingSeasonCt
        ' Each row's rowCells is later indexed from 0 to growingSeasonCt - 1, so the collection is
        ' built with that count.
        m_reportRowCollection = New ReportRowCollection(m_growingSeasonCt)
        '
        ' Required for Windows Form Designer support
        '
        InitializeComponent()

    End Sub

    Private Sub rptFarmCropRotation_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart

        Dim _left As Double = CSng(2.5 / 120) 'start position for first load data (and heading)
        Dim farmManager As Data.Farm
        Const SPACER As Single = 1 / 1440

        Me.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape

        ' Solid borders on the fixed heading and detail boxes match the borders AddField puts on
        ' the season boxes, so the page prints as one grid.
        lblPaddockName.Border.TopStyle = BorderLineStyle.Solid
        lblPaddockName.Border.BottomStyle = BorderLineStyle.Solid
        lblPaddockName.Border.LeftStyle = BorderLineStyle.Solid
        lblPaddockName.Border.RightStyle = BorderLineStyle.Solid
        txtPaddockName.Border.TopStyle = BorderLineStyle.Solid
        txtPaddockName.Border.BottomStyle = BorderLineStyle.Solid
        txtPaddockName.Border.LeftStyle = BorderLineStyle.Solid
        txtPaddockName.Border.RightStyle = BorderLineStyle.Solid
        lblPaddockArea.Border.TopStyle = BorderLineStyle.Solid
        lblPaddockArea.Border.BottomStyle = BorderLineStyle.Solid
        lblPaddockArea.Border.LeftStyle = BorderLineStyle.Solid
        lblPaddockArea.Border.RightStyle = BorderLineStyle.Solid
        txtPaddockArea.Border.TopStyle = BorderLineStyle.Solid
        txtPaddockArea.Border.BottomStyle = BorderLineStyle.Solid
        txtPaddockArea.Border.LeftStyle = BorderLineStyle.Solid
        txtPaddockArea.Border.RightStyle = BorderLineStyle.Solid

        SetPrinterMargins(Me, -1)

        ' As an example of the column width worked out below, with PrintWidth 9 in, a name box at
        ' 0.0625 in that is 2 in wide, a 0.75 in area box and 3 seasons, each column is (9 -
        ' 0.0625 - 2 - 0.75) / 3 - 0.0208, about 2.04 in.
        lineHoriz.Width = Me.PrintWidth

        'Get the available width, divide it by the number of growing seasons and take off a small gap to get the control width
        m_controlWidth = (Me.PrintWidth - txtPaddockName.Left - txtPaddockName.Width - txtPaddockArea.Width) / m_growingSeasonCt - 0.020833334!

        ' Season columns start one twip (1/1440 in) to the right of the area column.
        _left = txtPaddockArea.Left + txtPaddockArea.Width + SPACER
        ' These calls must stay in this order. The headings need m_lookupCollection and
        ' m_controlWidth, and the row data needs m_dtPaddockInfo.
        SetupLookupCollection()
        ' Loads the paddock list that SetupDataCollection walks.
        LoadPaddockInfo()
        SetUpHeaderAndDetailFields(m_controlWidth, _left)
        ' Runs one stored procedure per paddock here, so all data is in memory before the first
        ' FetchData.
        SetupDataCollection()

        farmManager = New Data.Farm
        ' Loads the farm by ID so its name can replace the "<<Farm Name>>" placeholder text.
        Call farmManager.loadDetail(Data.EditModes.Edit, m_farmID) 'Load farm info    

        lblFarmName.Text = farmManager.FarmName

        ' Resets the cursor so that FetchData starts at the first paddock on every run.
        m_reportRowCurrent = 0 'assigns the first record               

    End Sub

    ''' <summary>
    ''' Registers the fields that FetchData fills by name. A name missing here would leave its data
    ''' box with nothing to bind to.
    ''' </summary>
    Private Sub rptFarmCropRotation_DataInitialize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.DataInitialize
        Me.Fields.Add("PaddockName")
        Me.Fields.Add("PaddockArea")
        ' The names Crop0..CropN-1 must match the DataField names that AddField gives the detail
        ' boxes.
        For x As Integer = 0 To m_growingSeasonCt - 1
            Me.Fields.Add(m_fieldName & x)
        Next x
    End Sub

    ''' <summary>
    ''' Unbound data source. EOF is raised once every prepared paddock row has been returned.
    ''' </summary>
    Private Sub rptFarmCropRotation_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport3.FetchEventArgs) Handles MyBase.FetchData

        ' An empty paddock table makes the first fetch return EOF, so the report prints its
        ' headers with no detail rows.
        If m_reportRowCurrent >= m_reportRowCollection.Count Then
            eArgs.EOF = True
            Exit Sub
        End If
        eArgs.EOF = False

        m_reportRow = m_reportRowCollection(m_reportRowCurrent)

        ' The cursor moves on before the fields are filled, and the row just read is kept in
        ' m_reportRow.
        m_reportRowCurrent += 1 'for the next fetch

        Me.Fields("PaddockName").Value = m_reportRow.rowPaddockName
        Me.Fields("PaddockArea").Value = m_reportRow.rowPaddockArea

        ' Every row has a cell for each column. A season with no rows for this paddock keeps
        ' whatever value its cell already held.
        For x As Integer = 0 To m_growingSeasonCt - 1
            Me.Fields(m_fieldName & x).Value = m_reportRow.rowCells(x).cellValue
        Next x

    End Sub

    ''' <summary>
    ''' Stretches every detail cell to the section height. When one multi-line cell grows, the whole
    ''' row's borders then line up as a grid.
    ''' </summary>
    Private Sub Detail_BeforePrint(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.BeforePrint

        ' This includes the fixed name and area boxes as well as the season boxes added by
        ' AddField.
        For i As Integer = 0 To Detail.Controls.Count - 1
            Detail.Controls(i).Height = Detail.Height
        Next

    End Sub

    ''' <summary>
    ''' _pWidth is each column's width and _pLeft the first column's left edge. m_lookupCollection
    ''' must hold at least m_growingSeasonCt IDs, or indexing it throws.
    ''' </summary>
    Private Sub SetUpHeaderAndDetailFields(ByVal _pWidth As Double, ByVal _pLeft As Double)
        Dim sFieldDscr As String

        ' Each column steps right by its width plus one twip. For example, with a 1.6 in width the
        ' next column starts about 1.6007 in further on.
        For x As Integer = 0 To m_growingSeasonCt - 1 'Equals the number of growing seasons selected by the user
            ' A column's heading is that season's Name, looked up by SeasonYearID.
            sFieldDscr = m_dataUtil.GetDBField("vw_GrowingSeason_List", "SeasonYearID", "Name", CInt(m_lookupCollection(x)))
            AddField(m_fieldName & x, sFieldDscr, _pLeft)
            ' The one-twip step matches the SPACER gap that ReportStart leaves before the first
            ' season column.
            _pLeft = _pLeft + _pWidth + CSng(1 / 1440)
        Next x

    End Sub

    ''' <summary>
    ''' The heading box and the data box share the same left and width, so each heading sits over
    ''' its column.
    ''' </summary>
    Private Sub AddField(ByVal sFieldName As String, ByVal sFieldDscr As String, ByVal _pLeft As Double)
        ' Adds one heading box to ReportHeader and one bound data box to Detail for a season.
        Dim txt1 As DataDynamics.ActiveReports.TextBox


        txt1 = New DataDynamics.ActiveReports.TextBox
        ' ReportHeader prints once at the start of the report, so season headings are not repeated
        ' on later pages.
        ReportHeader.Controls.Add(txt1)
        With txt1
            .Name = "lbl" & sFieldName
            .Text = sFieldDscr
            ' Top and height are copied from the area heading so the season headings line up with
            ' it in the same row.
            .Top = Me.lblPaddockArea.Top
            .Left = _pLeft
            .Height = Me.lblPaddockArea.Height
            .Width = m_controlWidth
            .Alignment = DataDynamics.ActiveReports.TextAlignment.Left
            ' Long season names wrap and make the heading box taller rather than being cut off.
            .CanGrow = True
            .CanShrink = False
            .MultiLine = True
            .Font = New System.Drawing.Font(Me.lblPaddockArea.Font, Drawing.FontStyle.Bold)
            .Border.TopStyle = BorderLineStyle.Solid
            .Border.LeftStyle = BorderLineStyle.Solid
            .Border.RightStyle = BorderLineStyle.Solid
            .Border.BottomStyle = BorderLineStyle.Solid
        End With

        txt1 = New DataDynamics.ActiveReports.TextBox
        Me.Detail.Controls.Add(txt1)
        With txt1
            .Name = "txt" & sFieldName
            .Text = ""
            ' This name must match a field added in DataInitialize and set in FetchData, such as
            ' Crop0.
            .DataField = sFieldName   'Used to bind to data source ie fields collection
            .Top = Me.txtPaddockArea.Top
            .Left = _pLeft
            .Height = Me.txtPaddockArea.Height
            .Width = m_controlWidth
            .Alignment = DataDynamics.ActiveReports.TextAlignment.Left
            .CanGrow = True
            .CanShrink = False
            .MultiLine = True
            .Font = New System.Drawing.Font(Me.txtPaddockArea.Font, Drawing.FontStyle.Regular)
            .Border.TopStyle = BorderLineStyle.Solid
            .Border.LeftStyle = BorderLineStyle.Solid
            .Border.RightStyle = BorderLineStyle.Solid
            .Border.BottomStyle = BorderLineStyle.Solid
        End With

        _pLeft = _pLeft + m_controlWidth

    End Sub

    ''' <summary>
    ''' Returns rows with GrowingSeasonID and PaddockSectionCropVariety columns, which
    ''' SetupDataCollection reads in the order they arrive.
    ''' </summary>
    Private Function loadFarmCropRotationInfo(ByVal paddockID As Integer) As DataTable
        Dim parameters(1) As SqlClient.SqlParameter
        Dim dt As DataTable
        parameters(0) = New SqlClient.SqlParameter("@SeasonYearID", m_growingSeasonIDs)
        parameters(1) = New SqlClient.SqlParameter("@PaddockID", paddockID)
        ' Runs one query per paddock, passing the whole season ID list.
        dt = m_dataUtil.GetDataSP("sp_rpt_FarmCropRotation", parameters)
        Return dt
    End Function

    Private Sub SetupLookupCollection()
        Dim i As Integer = 0
        ' Split on a blank string still yields one empty entry, which is why the Trim check below
        ' guards the loop.
        Dim str() As String = Split(m_growingSeasonIDs, ",")
        Dim lookupGrowingSeasonID As Integer

        ' A blank list leaves the collection empty. A non-numeric or empty entry, such as "3,,4",
        ' makes Convert.ToInt32 throw a FormatException. Surrounding spaces are accepted.
        If Trim(m_growingSeasonIDs) <> "" Then
            For i = 0 To str.Length - 1
                lookupGrowingSeasonID = Convert.ToInt32(str(i))
                m_lookupCollection.Add(lookupGrowingSeasonID)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Fetches the farm's paddocks for the selected seasons in one call.
    ''' </summary>
    Private Sub LoadPaddockInfo()
        Dim parameters(1) As SqlClient.SqlParameter
        parameters(0) = New SqlClient.SqlParameter("@SeasonYearIDs", m_growingSeasonIDs)
        parameters(1) = New SqlClient.SqlParameter("@FarmID", m_farmID)
        m_dtPaddockInfo = m_dataUtil.GetDataSP("sp_rpt_FarmCropRotation_PaddockInfo", parameters)
    End Sub

    ''' <summary>
    ''' Returns the first match, so a duplicated ID only ever fills its first column. Returns -1 for
    ''' an ID that was not selected.
    ''' </summary>
    Private Function GetLookupGrowingSeasonIndex(ByVal _lookupGrowingSeasonID As Integer) As Integer
        ' A linear search that compares the stored Integers with the requested ID.
        For i As Integer = 0 To m_lookupCollection.Count - 1
            If m_lookupCollection(i) = _lookupGrowingSeasonID Then
                Return i
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' For each paddock this adds a row, queries its crop rows, groups consecutive rows by season
    ''' and joins their varieties into the cell of that season's column. For example, with IDs "7,9"
    ''' and rows (7, Wheat), (7, Barley), (9, Canola), cell 0 becomes "Wheat" and "Barley" on two
    ''' lines and cell 1 becomes "Canola".
    ''' </summary>
    Private Sub SetupDataCollection()
        ' This local hides the class field of the same name, so the row FetchData uses is not
        ' changed here.
        Dim m_reportRow As ReportRow
        Dim paddockID As Integer
        Dim paddockName As String = ""
        Dim growingSeasonID As Integer
        ' These trackers carry over from one paddock to the next and are not reset.
        Dim currentGrowingSeasonID As Integer = -1
        Dim currentGrowingSeasonIndex As Integer = -1


        For Each dr As DataRow In m_dtPaddockInfo.Rows
            ' Convert.ToInt32 throws on a DBNull PaddockID, while Convert.ToString turns a DBNull
            ' name or area into an empty string.
            paddockID = Convert.ToInt32(dr("PaddockID"))
            paddockName = Convert.ToString(dr("PaddockName"))
            m_reportRow = m_reportRowCollection.addRow("", False)
            m_reportRow.rowPaddockName = paddockName
            m_reportRow.rowPaddockArea = Convert.ToString(dr("PaddockArea"))

            Dim dr_grid As DataRow
            Dim dt_grid As DataTable
            Dim strValue As String = ""

            ' One database round trip per paddock.
            dt_grid = loadFarmCropRotationInfo(paddockID) 'Return a datatable for the particular paddock

            ' Rows for one season must arrive together. If a season ID shows up again after
            ' another season, its later run overwrites the earlier text in that cell.
            For Each dr_grid In dt_grid.Rows

                ' A DBNull season ID throws here.
                growingSeasonID = Convert.ToInt32(dr_grid("GrowingSeasonID"))
                ' A change of ID flushes the text built so far into the previous season's cell.
                ' Seasons that are not in the lookup (index -1) are dropped.
                If growingSeasonID <> currentGrowingSeasonID Then
                    ' Only the -1 starting value takes this branch, so nothing is flushed before
                    ' the first season has been read.
                    If currentGrowingSeasonID = -1 Then   'If this is the first season - nothing to store yet

                    Else
                        'we have changed a season part-way down the datasheet.

                        'Now adding new value to correct cellValue
                        If currentGrowingSeasonIndex <> -1 Then   'current paddock loaded
                            ' Flushes the finished text of the previous season into its column.
                            m_reportRow.rowCells(currentGrowingSeasonIndex).cellValue = strValue
                        End If
                    End If
                    'Set up for next iteration
                    currentGrowingSeasonID = growingSeasonID
                    strValue = "" 'start new season
                    ' An ID that was not selected gives -1, and that season's text is built but
                    ' never stored.
                    currentGrowingSeasonIndex = GetLookupGrowingSeasonIndex(growingSeasonID)
                End If

                'Continue to build combined StrValue until a new season is found
                If Not IsDBNull(dr_grid("PaddockSectionCropVariety")) Then

                    ' A row with a null variety still opens its season, so that cell ends up blank
                    ' rather than untouched.
                    If strValue = "" Then
                        ' The first variety in a season is added without a leading line break.
                        strValue = strValue & Convert.ToString(dr_grid("PaddockSectionCropVariety"))
                    Else
                        'Each crop variety goes on its own line
                        strValue = strValue & Chr(13) & Chr(10) & Convert.ToString(dr_grid("PaddockSectionCropVariety"))
                    End If
                End If
            Next
            'Store the last season once all rows are read
            If (currentGrowingSeasonIndex <> -1) Then   'current paddock loaded
                ' The final season of each paddock is stored here, because no later change of ID
                ' flushes it.
                m_reportRow.rowCells(currentGrowingSeasonIndex).cellValue = strValue
            End If
        Next
    End Sub

End Class
