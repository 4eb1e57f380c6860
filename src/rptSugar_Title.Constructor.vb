' Builds the report object, keeping the caller's recommendation, report parameters and print width
' before running InitializeComponent.
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports SoilMate.Common
Imports SoilMate.UI
Imports System.Drawing
Imports C1.C1Excel

Partial Public Class rptSugar_Title
    Inherits DataDynamics.ActiveReports.ActiveReport3

#Region "Private Region Print Objects"

#End Region

#Region "Private Region Member Data"
    Private m_dataUtil As New SoilMate.Data.DataUtil
    ''' <summary>
    ''' Opened with the global connection string while the instance is created, before the
    ''' constructor body runs.
    ''' </summary>
    Private _smDB As New SoilMate.Linq.SoilMate_LinqDataContext(modMain.g_connectionString)

#End Region

#Region "Public Region Member Functions"
    ''' <summary>
    ''' The three arguments are stored before InitializeComponent, so they are already set while it
    ''' runs.
    ''' </summary>
    Public Sub New(ByVal localRecommendation As SoilMate.Recommendation.localRecommendation, ByVal reportParameters As Recommendation.ReportParameters, ByVal PrintWidth As Single)
        Me.m_localRecommendation = localRecommendation
        Me.m_reportParameters = reportParameters
        Me.m_printWidth = PrintWidth
        InitializeComponent()
    End Sub
#End Region

End Class
