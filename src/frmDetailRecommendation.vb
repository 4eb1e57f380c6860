' Declares the fields, child controls and disposal logic of a partial Windows Forms form, and
' imports the namespaces this part of the class uses. The fields only hold state here, and Dispose
' releases the components container before handing off to the base form.
Imports System.Collections.Generic
Imports System.Data
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports system.ComponentModel

Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Chart
Imports C1.C1Excel

Imports Microsoft.SqlServer.Management.Smo
Imports Microsoft.SqlServer.Management.Common
Imports SoilMate.Recommendation

Imports SoilMate.Linq
Imports SoilMate.LinqExtensions

Imports ActiveReports

Partial Public Class frmDetailRecommendation
    Inherits System.Windows.Forms.Form

#Region "Constants"
    Private Const c_evalModel As String = "EvalModel"
#End Region

#Region "Member Variables"
    Private m_userLimitedAccess As Boolean
    Private m_farmPaddockName As String
    Private m_evaluationDetailRowCollection As EvaluationDetailRowCollection
    Private m_lastError As String
    Private m_dtEvalModels As DataTable
    Private m_hasBaseRecommendation As Boolean
    Private m_bdrBrush As SolidBrush
    Private m_recommendationStatusID As Data.Recommendation.RecommendationStatusIDs
#End Region

#Region "Reporting Private Variables"
    Private Const c_marginRight As Integer = 2

    Private m_reportTypeItem As ReportTypeItem
    Private m_isTissue As Boolean
    Private m_commentsChanged As Boolean
#End Region

#Region "Populate Grid Extra Column"
    Private m_fertCol_Product As Integer
    Private m_fertCol_Application As Integer
    Private m_fertCol_Timing As Integer
#End Region

#Region "Extra Attributes"
    Private m_evaluationComments As New List(Of String)
    Private m_recommendationComments As New List(Of String)
    Private m_depthIndex As Integer
#End Region

#Region "Getters / Setters"
    Private m_edited As Boolean

#End Region

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose call; when a finalizer calls
        ' with disposing False, those objects may already be finalized and must not be touched.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base call runs in every case, so the form's own resources are freed even when
        ' components is Nothing.
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses attach to these controls, and assigning a new control to one
    ''' of these fields moves its handlers to that control.
    ''' </summary>
    Friend WithEvents txtRecommendationName As System.Windows.Forms.TextBox
    Friend WithEvents lblRecommendationName As System.Windows.Forms.Label
    Friend WithEvents erpDetail As System.Windows.Forms.ErrorProvider
    Friend WithEvents grdEvaluationDetail As C1.Win.C1FlexGrid.C1FlexGrid

End Class
