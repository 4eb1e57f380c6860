Imports System.Drawing.Printing
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document

''' <summary>
''' A landscape report with a single section. It prints the fixed "IMPORTANT NOTE:" heading above a
''' disclaimer whose wording and width are set at ReportStart.
''' </summary>
Public Class rptDisclaimer : Inherits ActiveReport3
    ''' <summary>
    ''' A width of 0 (the default) means the print width is taken from the page at ReportStart.
    ''' </summary>
    Public Sub New(Optional ByVal parentPrintWidth As Single = 0)
        ' InitializeComponent sets PrintWidth to 9, but ReportStart always replaces that with
        ' either m_printWidth or a width taken from the page.
        MyBase.New()
        m_printWidth = parentPrintWidth
        InitializeComponent()
    End Sub

#Region "ActiveReport Designer generated code"
    ''' <summary>
    ''' This holds the caller's width. Any value not above 0, including a negative one, makes
    ''' ReportStart compute the width from the page instead.
    ''' </summary>
    Private m_printWidth As Single = 0
    ''' <summary>
    ''' Detail is the only section added to Sections, so it holds both text boxes.
    ''' </summary>
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
    ''' <summary>
    ''' Its text starts as Nothing in the designer and is filled only at ReportStart, after its
    ''' width is set to the final PrintWidth.
    ''' </summary>
    Private txtDisclaimer As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' Its text, location and size come from InitializeComponent and the resource file, and nothing
    ''' at run time changes them.
    ''' </summary>
    Private txtLabTestTitle As DataDynamics.ActiveReports.TextBox = Nothing
    Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rptDisclaimer))
		Me.Detail = New DataDynamics.ActiveReports.Detail
		Me.txtDisclaimer = New DataDynamics.ActiveReports.TextBox
		Me.txtLabTestTitle = New DataDynamics.ActiveReports.TextBox
		CType(Me.txtDisclaimer, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtLabTestTitle, System.ComponentModel.ISupportInitialize).BeginInit()
		'
		'Detail
		'
		Me.Detail.ColumnSpacing = 0!
		Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.txtDisclaimer, Me.txtLabTestTitle})
		Me.Detail.Height = 0.3020833!
		Me.Detail.Name = "Detail"
		'
		'txtDisclaimer
		'
		Me.txtDisclaimer.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtDisclaimer.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtDisclaimer.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtDisclaimer.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtDisclaimer.DistinctField = Nothing
		Me.txtDisclaimer.Font = New System.Drawing.Font("Arial", 8!)
		Me.txtDisclaimer.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.txtDisclaimer.Location = CType(resources.GetObject("txtDisclaimer.Location"), System.Drawing.PointF)
		Me.txtDisclaimer.Name = "txtDisclaimer"
		Me.txtDisclaimer.OutputFormat = Nothing
		Me.txtDisclaimer.Size = CType(resources.GetObject("txtDisclaimer.Size"), System.Drawing.SizeF)
		Me.txtDisclaimer.Text = Nothing
		'
		'txtLabTestTitle
		'
		Me.txtLabTestTitle.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtLabTestTitle.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtLabTestTitle.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtLabTestTitle.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
		Me.txtLabTestTitle.DistinctField = Nothing
		Me.txtLabTestTitle.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Bold)
		Me.txtLabTestTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.txtLabTestTitle.Location = CType(resources.GetObject("txtLabTestTitle.Location"), System.Drawing.PointF)
		Me.txtLabTestTitle.Name = "txtLabTestTitle"
		Me.txtLabTestTitle.OutputFormat = Nothing
		Me.txtLabTestTitle.Size = CType(resources.GetObject("txtLabTestTitle.Size"), System.Drawing.SizeF)
		Me.txtLabTestTitle.Text = "IMPORTANT NOTE:"
		'
		'rptDisclaimer
		'
		Me.PageSettings.DefaultPaperSize = False
		Me.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape
		Me.PageSettings.PaperHeight = 11.69291!
		Me.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
		Me.PageSettings.PaperWidth = 8.267716!
		Me.PrintWidth = 9!
		Me.Sections.Add(Me.Detail)
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; font-variant: inherit; font-weight: normal; font-s" & _
					"ize: 10pt; font-size-adjust: inherit; font-stretch: inherit; color: rgb(0,0,0);" & _
					" background-repeat: inherit; background-attachment: inherit; opacity: inherit; " & _
					"word-spacing: inherit; letter-spacing: inherit; text-decoration: none; vertical" & _
					"-align: inherit; text-transform: inherit; text-align: inherit; text-indent: inh" & _
					"erit; unicode-bidi: inherit; line-height: inherit; white-space: inherit; ddo-ch" & _
					"ar-set: 0; ", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold; font-s" & _
					"ize: 16pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading1", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-style: italic; font-variant: inherit; font-weight: bold;" & _
					" font-size: 14pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading2", "Normal"))
		Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold; font-s" & _
					"ize: 13pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading3", "Normal"))
		CType(Me.txtDisclaimer, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtLabTestTitle, System.ComponentModel.ISupportInitialize).EndInit()

	End Sub
#End Region

	''' <summary>
	''' The steps run in a fixed order: orientation, then PrintWidth, then the box width, which
	''' depends on PrintWidth, then the text.
	''' </summary>
	Private Sub rptDisclaimer_ReportStart(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart
		' Landscape is forced here, so PaperHeight is the long edge used for the width below.
		Me.PageSettings.Orientation = PageOrientation.Landscape

		If m_printWidth > 0 Then
			' For example, passing 7.5 gives a PrintWidth of 7.5 and a disclaimer box 7.5 wide.
			Me.PrintWidth = m_printWidth
		Else
			' This is the long edge minus both margins and a small allowance. For example, 11.69
			' with margins of 1 each gives about 9.62.
			Me.PrintWidth = Me.PageSettings.PaperHeight - Me.PageSettings.Margins.Left - Me.PageSettings.Margins.Right - 0.06944445F
		End If

		' Only the disclaimer box is stretched; the title keeps its designed size.
		txtDisclaimer.Width = Me.PrintWidth

		' The wording is built by appending fragments. Each fragment after the first begins with a
		' space, so the joined words stay separated.
		Dim sDisclaimer As String = ""
		' The wording follows the current user's adviser enterprise ID, which must be loaded
		' before the report runs. IDs 1 and 7 get their own named wording; any other ID gets the
		' generic wording.
		Select Case g_currentUserLicenceDetail.licenceAdviser.primaryEnterpriseID
            Case 1 'SoilMate
                sDisclaimer &= "This report provides an evaluation of the samples provided by the customer"
                sDisclaimer &= " and recommendations are based on these samples.  The report is a guide only,"
                sDisclaimer &= " as accuracy of the analysis and recommendations relies on the customer providing"
                ' The vbCrLf makes this wording two paragraphs; the other cases are a single
                ' paragraph.
                sDisclaimer &= " representative and uncontaminated samples obtained in accordance with Northgate Agri's guidelines." & vbCrLf
                ' The second paragraph starts here, after the line break appended to the fragment
                ' above.
                sDisclaimer &= "Further, as crop and pasture performance depend on extensive factors beyond"
                sDisclaimer &= " Northgate Agri's control, Northgate Agri makes no representation and gives no guarantee of"
                sDisclaimer &= " improved crop or pasture performance on application of the recommendations."
                sDisclaimer &= " Northgate Agri is not liable for any injury, loss, damage or claim arising out of or"
                sDisclaimer &= " related to the customer's and/or the customers adviser's interpretation"
                sDisclaimer &= " and application of such recommendations."
            ' This wording matches the Case Else wording except that it names the supplier, its
            ' employees and agents in place of "we".
            Case 7
                sDisclaimer &= "The evaluation and recommendation reports provided here are a guide only,"
                sDisclaimer &= " and depend on representative samples being analysed. Additionally environmental"
                sDisclaimer &= " and managerial factors influence production, therefore as suppliers of this report,"
                sDisclaimer &= " Harvestline Nutrients Limited, its employees and agents do not accept any liability"
                sDisclaimer &= " whatsoever arising from the application of recommendations, for any damage,"
                sDisclaimer &= " loss or injury of any nature and the user takes these evaluations and recommendations"
                sDisclaimer &= " on these terms. This recommendation is made in good faith, based on the best"
                sDisclaimer &= " technical information available."
            ' Cases 7 and Case Else repeat the same sentences, so a change to the shared wording
            ' needs editing in both places.
            Case Else
                sDisclaimer &= "The evaluation and recommendation reports provided here are a guide only,"
                sDisclaimer &= " and depend on representative samples being analysed. Additionally environmental"
                sDisclaimer &= " and managerial factors influence production, therefore as suppliers of this report,"
                sDisclaimer &= " we do not accept any liability whatsoever arising from the application of recommendations,"
                sDisclaimer &= " for any damage, loss or injury of any nature and the user takes these evaluations and"
                sDisclaimer &= " recommendations on these terms. This recommendation is made in good faith,"
                sDisclaimer &= " based on the best technical information available."
        End Select

        ' The string is rebuilt from empty on each ReportStart, so running the report again does
        ' not repeat the text.
        txtDisclaimer.Text = sDisclaimer
	End Sub
End Class
