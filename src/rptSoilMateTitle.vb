Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports SoilMate.Data

''' <summary>
''' Summary description for rptSoilMateTitle.
''' </summary>
Public Class rptSoilMateTitle : Inherits ActiveReport3

	''' <summary>
	''' Detail is the only section added to Sections and holds all four text boxes at their designed
	''' tops.
	''' </summary>
	Private WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing

#Region "ActiveReport Designer generated code"
    ''' <summary>
    ''' The designer text is a placeholder that ReportStart replaces with m_Title. The double
    ''' border, height and 3.0625 width stay as designed.
    ''' </summary>
    Private text_Title As DataDynamics.ActiveReports.TextBox = Nothing
    ''' <summary>
    ''' setupText moves this box and the next two to left 0 and full print width. Their designed
    ''' tops keep them stacked below the title.
    ''' </summary>
    Private text_TradingName As DataDynamics.ActiveReports.TextBox = Nothing
    Private text_Contact As DataDynamics.ActiveReports.TextBox = Nothing
    Private text_Adviser As DataDynamics.ActiveReports.TextBox = Nothing
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptSoilMateTitle))
        Me.Detail = New DataDynamics.ActiveReports.Detail
        Me.text_Title = New DataDynamics.ActiveReports.TextBox
        Me.text_TradingName = New DataDynamics.ActiveReports.TextBox
        Me.text_Contact = New DataDynamics.ActiveReports.TextBox
        Me.text_Adviser = New DataDynamics.ActiveReports.TextBox
        CType(Me.text_Title, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_TradingName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Contact, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.text_Adviser, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.ColumnSpacing = 0.0!
        Me.Detail.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.text_Title, Me.text_TradingName, Me.text_Contact, Me.text_Adviser})
        Me.Detail.Height = 4.947222!
        Me.Detail.Name = "Detail"
        '
        'text_Title
        '
        Me.text_Title.Border.BottomColor = System.Drawing.Color.Black
        Me.text_Title.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Double
        Me.text_Title.Border.LeftColor = System.Drawing.Color.Black
        Me.text_Title.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Double
        Me.text_Title.Border.RightColor = System.Drawing.Color.Black
        Me.text_Title.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Double
        Me.text_Title.Border.TopColor = System.Drawing.Color.Black
        Me.text_Title.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Double
        Me.text_Title.Height = 1.25!
        Me.text_Title.Left = 1.75!
        Me.text_Title.Name = "text_Title"
        Me.text_Title.Style = "text-align: center; font-weight: bold; font-size: 14pt; vertical-align: middle; "
        Me.text_Title.Text = "xxxxxxxxxxxxxxxxxxxxxxxx ___________________________ SOIL HEALTH & NUTRITION PLAN"
        Me.text_Title.Top = 1.25!
        Me.text_Title.Width = 3.0625!
        '
        'text_TradingName
        '
        Me.text_TradingName.Border.BottomColor = System.Drawing.Color.Black
        Me.text_TradingName.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_TradingName.Border.LeftColor = System.Drawing.Color.Black
        Me.text_TradingName.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_TradingName.Border.RightColor = System.Drawing.Color.Black
        Me.text_TradingName.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_TradingName.Border.TopColor = System.Drawing.Color.Black
        Me.text_TradingName.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_TradingName.Height = 0.25!
        Me.text_TradingName.Left = 0.0625!
        Me.text_TradingName.Name = "text_TradingName"
        Me.text_TradingName.Style = "text-align: center; font-weight: bold; font-size: 12pt; "
        Me.text_TradingName.Text = "Trading Name"
        Me.text_TradingName.Top = 3.4375!
        Me.text_TradingName.Width = 6.3125!
        '
        'text_Contact
        '
        Me.text_Contact.Border.BottomColor = System.Drawing.Color.Black
        Me.text_Contact.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Contact.Border.LeftColor = System.Drawing.Color.Black
        Me.text_Contact.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Contact.Border.RightColor = System.Drawing.Color.Black
        Me.text_Contact.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Contact.Border.TopColor = System.Drawing.Color.Black
        Me.text_Contact.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Contact.Height = 0.25!
        Me.text_Contact.Left = 0.0625!
        Me.text_Contact.Name = "text_Contact"
        Me.text_Contact.Style = "text-align: center; font-weight: bold; font-size: 12pt; "
        Me.text_Contact.Text = "Contact"
        Me.text_Contact.Top = 3.75!
        Me.text_Contact.Width = 6.3125!
        '
        'text_Adviser
        '
        Me.text_Adviser.Border.BottomColor = System.Drawing.Color.Black
        Me.text_Adviser.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Adviser.Border.LeftColor = System.Drawing.Color.Black
        Me.text_Adviser.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Adviser.Border.RightColor = System.Drawing.Color.Black
        Me.text_Adviser.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Adviser.Border.TopColor = System.Drawing.Color.Black
        Me.text_Adviser.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.text_Adviser.Height = 0.25!
        Me.text_Adviser.Left = 0.0625!
        Me.text_Adviser.Name = "text_Adviser"
        Me.text_Adviser.Style = "text-align: center; font-weight: bold; font-size: 12pt; "
        Me.text_Adviser.Text = "Adviser"
        Me.text_Adviser.Top = 4.1875!
        Me.text_Adviser.Width = 6.3125!
        '
        'rptSoilMateTitle
        '
        Me.MasterReport = False
        Me.PageSettings.PaperHeight = 11.69!
        Me.PageSettings.PaperWidth = 8.27!
        Me.Sections.Add(Me.Detail)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule(resources.GetString("$this.StyleSheet"), "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold; font-s" & _
                    "ize: 16pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-style: italic; font-variant: inherit; font-weight: bold;" & _
                    " font-size: 14pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: inherit; font-style: inherit; font-variant: inherit; font-weight: bold; font-s" & _
                    "ize: 13pt; font-size-adjust: inherit; font-stretch: inherit; ", "Heading3", "Normal"))
        CType(Me.text_Title, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_TradingName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Contact, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.text_Adviser, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
#End Region

    ''' <summary>
    ''' Use when the organisation and farm are already loaded. With no custom title, the farm must
    ''' have a Contact and the recommendation at least one evaluation.
    ''' </summary>
    Public Sub New(ByVal localRecommendation As Recommendation.localRecommendation, ByVal parentPrintWidth As Single, ByVal Organisation As Organisation, ByVal Farm As Farm)
        ' Unlike rptDisclaimer, this report does not replace a width of 0. ReportStart uses
        ' whatever width is passed here.
        MyBase.New()

        ' These references are kept only until ReportEnd clears them.
        m_localRecommendation = localRecommendation
        m_organisation = Organisation
        m_farm = Farm
        m_printWidth = parentPrintWidth

        ' A non-empty ReportTitle replaces all four lines at once, so its subtitles are used even
        ' when they are empty.
        If m_localRecommendation.ReportTitle <> "" Then
            m_Title = m_localRecommendation.ReportTitle
            m_line1 = m_localRecommendation.ReportSubTitle1
            m_line2 = m_localRecommendation.ReportSubTitle2
            m_line3 = m_localRecommendation.ReportSubTitle3
        Else
            ' The first evaluation supplies the season and year. For example, season "Spring"
            ' gives "SPRING" and the year on line one, a blank line, then the plan heading.
            m_Title = m_localRecommendation.localRecommendationEvaluationCollection(0).GrowingSeasonSeasonName.ToUpper & " " & m_localRecommendation.localRecommendationEvaluationCollection(0).GrowingSeasonYear & vbNewLine & vbNewLine & "SOIL HEALTH & NUTRITION PLAN"
            ' Organisation and Farm are read here without Nothing checks, unlike the fallback text
            ' in the other constructor.
            m_line1 = m_organisation.OrganisationName
            m_line2 = "Contact: " & m_farm.Contact.FirstName & " " & m_farm.Contact.Surname
            ' The adviser name is read when the report is constructed, so it reflects the user
            ' current at that moment.
            m_line3 = "Prepared by: " & g_currentUserAdviserName
        End If

        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Use when only the recommendation is known. The organisation and farm are then looked up from
    ''' the recommendation's pre-logged lab test.
    ''' </summary>
    Public Sub New(ByVal localRecommendation As Recommendation.localRecommendation, ByVal parentPrintWidth As Single)
        MyBase.New()

        m_localRecommendation = localRecommendation
        m_printWidth = parentPrintWidth

        ' As in the other constructor, a non-empty ReportTitle decides all four lines at once.
        If m_localRecommendation.ReportTitle <> "" Then
            m_Title = m_localRecommendation.ReportTitle
            m_line1 = m_localRecommendation.ReportSubTitle1
            m_line2 = m_localRecommendation.ReportSubTitle2
            m_line3 = m_localRecommendation.ReportSubTitle3
        Else
            ' The title uses the same format as the other constructor, so evaluation 0 must exist
            ' here too.
            m_Title = m_localRecommendation.localRecommendationEvaluationCollection(0).GrowingSeasonSeasonName.ToUpper & " " & m_localRecommendation.localRecommendationEvaluationCollection(0).GrowingSeasonYear & vbNewLine & vbNewLine & "SOIL HEALTH & NUTRITION PLAN"
            ' This constructor never sets m_organisation before this point, so the lookup always
            ' runs here.
            If m_organisation Is Nothing Then
                ' The joins walk from the paddock section to its management zone, paddock, farm
                ' and organisation. The subquery picks that section from the lab test ID.
                Dim SQL As String = "Select O.OrganisationID From Organisation O " & _
                    "Left Join Farm F  on F.OrganisationID = O.OrganisationID " & _
                    "Left Join Paddock P on P.FarmID = F.FarmID  " & _
                    "Left Join ManagementZone MZ on MZ.PaddockID = P.PaddockID " & _
                    "Left Join PaddockSection PS on PS.ManagementZoneID = MZ.ManagementZoneID  " & _
                    "Where PS.PaddockSectionID = (Select Top 1 x.PaddockSectionID From LabTestPrelogged x Where x.LabTestPreloggedID = @LabTestPreloggedID)"
                ' The Using blocks dispose the command and connection even if a query throws. No
                ' exception is caught, so any failure leaves the constructor.
                Using dbConnection As New SqlClient.SqlConnection(g_connectionString)
                dbConnection.Open()
                Using dbCommand As New SqlClient.SqlCommand(SQL, dbConnection)
                ' The parameter value comes from localRecommendationSoilMate, so that object must
                ' be present on the recommendation.
                dbCommand.Parameters.AddWithValue("@LabTestPreloggedID", m_localRecommendation.localRecommendationSoilMate.LabTestPreloggedID)
                ' If no row matches, ExecuteScalar returns Nothing, which converts to 0, and
                ' loadDetail is then called with ID 0.
                Dim OrganisationID As Integer = dbCommand.ExecuteScalar()
                ' The object is created before loadDetail, so m_organisation is set even when
                ' OrganisationID is 0.
                m_organisation = New Organisation
                m_organisation.loadDetail(EditModes.Edit, OrganisationID)

                ' This reuses the same open connection and @LabTestPreloggedID parameter; only the
                ' command text changes.
                SQL = "Select F.FarmID From Organisation O " & _
                    "Left Join Farm F  on F.OrganisationID = O.OrganisationID " & _
                    "Left Join Paddock P on P.FarmID = F.FarmID  " & _
                    "Left Join ManagementZone MZ on MZ.PaddockID = P.PaddockID " & _
                    "Left Join PaddockSection PS on PS.ManagementZoneID = MZ.ManagementZoneID  " & _
                    "Where PS.PaddockSectionID = (Select Top 1 x.PaddockSectionID From LabTestPrelogged x Where x.LabTestPreloggedID = @LabTestPreloggedID)"
                dbCommand.CommandText = SQL
                ' The same conversion applies here: when no farm row matches, FarmID becomes 0
                ' before loadDetail.
                Dim FarmID As Integer = dbCommand.ExecuteScalar()
                m_farm = New Farm
                m_farm.loadDetail(EditModes.Edit, FarmID)

                ' Close is called explicitly, and the enclosing Using also disposes the connection
                ' afterwards.
                dbConnection.Close()
                End Using
                End Using
            End If
            If Not m_organisation Is Nothing Then m_line1 = m_organisation.OrganisationName Else m_line1 = "[Trading Name Unknown]"
            ' When m_farm is set, its Contact must be non-null, because FirstName and Surname are
            ' read without a check.
            If Not m_farm Is Nothing Then m_line2 = "Contact: " & m_farm.Contact.FirstName & " " & m_farm.Contact.Surname Else m_line2 = "[Farm Unknown]"
            m_line3 = "Prepared by: " & g_currentUserAdviserName
        End If

        InitializeComponent()
    End Sub
    ''' <summary>
    ''' This is needed only in the constructors. ReportEnd sets it back to Nothing.
    ''' </summary>
    Private m_localRecommendation As Recommendation.localRecommendation = Nothing
    Private m_organisation As Data.Organisation
    Private m_farm As Data.Farm
    Private m_dataUtil As New DataUtil()
    ''' <summary>
    ''' ReportStart uses this value for PrintWidth, for centring the title and for the width of
    ''' every subtitle box.
    ''' </summary>
    Private m_printWidth As Single = 0
    ''' <summary>
    ''' In the default case this holds three lines separated by vbNewLine, with the middle one
    ''' empty. Otherwise it holds ReportTitle as given.
    ''' </summary>
    Private m_Title As String = ""
    ''' <summary>
    ''' These lines default to "" and are overwritten by both constructors on either branch.
    ''' </summary>
    Private m_line1 As String = ""
    Private m_line2 As String = ""
    Private m_line3 As String = ""

    ''' <summary>
    ''' The title keeps its designed width of 3.0625 and is centred. For example, a print width of 7
    ''' puts its left edge at (7 - 3.0625) / 2 = 1.96875.
    ''' </summary>
    Private Sub rptSoilMateTitle_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart
        'Title width must be 100% of parents print width.
        Me.PrintWidth = m_printWidth

        'Print title and subtitles
        Me.text_Title.Left = (m_printWidth - text_Title.Width) / 2
        ' This replaces the designer's placeholder text. The left edge is set first, from the
        ' title's designed width.
        Me.text_Title.Text = m_Title
        ' Each subtitle line is given the full print width, so long text wraps across the whole
        ' page rather than within the title's 3.0625.
        setupText(Me.text_TradingName, m_line1)
        setupText(Me.text_Contact, m_line2)
        setupText(Me.text_Adviser, m_line3)
    End Sub
    ''' <summary>
    ''' This drops the source objects after rendering. ReportStart reads only the strings and the
    ''' width set in the constructor.
    ''' </summary>
    Private Sub rptSoilMateTitle_ReportEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportEnd
        ' m_Title and m_line1 to m_line3 are not cleared, so running the report a second time
        ' prints the same lines.
        m_localRecommendation = Nothing
        m_organisation = Nothing
        m_farm = Nothing
    End Sub
    ''' <summary>
    ''' The box spans the full print width from 0, so its centre alignment centres the text on the
    ''' page.
    ''' </summary>
    Private Sub setupText(ByVal reportTextBox As TextBox, ByVal Text As String)
        ' For example, a print width of 7 gives a box from 0 to 7, so the centred text sits around
        ' 3.5.
        reportTextBox.Left = 0
        reportTextBox.Width = m_printWidth
        reportTextBox.Text = Text
    End Sub
End Class
