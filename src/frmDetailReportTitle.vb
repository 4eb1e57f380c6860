''' <summary>
''' Asks for the report title and three sub-titles. They start from the recommendation's own
''' titles, or from the organisation and farm names when it has none.
''' </summary>
Public Class frmDetailReportTitle

    Private m_localRecommendation As Recommendation.localRecommendation
    Private m_organisation As Data.Organisation
    Private m_farm As Data.Farm

    Public Sub New(ByVal localRecommendation As Recommendation.localRecommendation, ByVal organisation As Data.Organisation, ByVal farm As Data.Farm)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.Icon = g_iconRecommendation
        ' Add any initialization after the InitializeComponent() call.
        m_localRecommendation = localRecommendation
        m_organisation = organisation
        m_farm = farm
    End Sub

    Public ReadOnly Property ReportTitle() As String
        Get
            Return txtReportTitle.Text
        End Get
    End Property

    Public ReadOnly Property ReportSubTitle1() As String
        Get
            Return txtReportSubTitle1.Text
        End Get
    End Property

    Public ReadOnly Property ReportSubTitle2() As String
        Get
            Return txtReportSubTitle2.Text
        End Get
    End Property

    Public ReadOnly Property ReportSubTitle3() As String
        Get
            Return txtReportSubTitle3.Text
        End Get
    End Property

    Private Sub frmDetailReportTitle_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With m_localRecommendation
            If .ReportTitle & "" = "" Then
                txtReportTitle.Text = m_organisation.OrganisationName
                txtReportSubTitle1.Text = m_farm.FarmName
            Else
                txtReportTitle.Text = .ReportTitle
                txtReportSubTitle1.Text = .ReportSubTitle1
                txtReportSubTitle2.Text = .ReportSubTitle2
                txtReportSubTitle3.Text = .ReportSubTitle3
            End If
        End With
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

End Class
