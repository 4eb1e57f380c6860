Imports DevComponents.DotNetBar
Imports DevComponents.AdvTree
Imports DevComponents.Editors
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid

Imports C1.C1Excel
Imports C1.C1Excel.XFStyle
Imports C1.Win.C1Ribbon
Imports SoilMate.Common
Imports System.ComponentModel
Imports SoilMate.Linq

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class form_CottonPetioleExportWizard
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is always disposed, even if disposing the
        ' component container throws.
        Try
            ' Components are released only on an explicit Dispose call. The container stays
            ' Nothing when the designer added no components that need it.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Passing the same flag on lets the base Form follow the same split between an
            ' explicit Dispose call and finalization when it releases its own resources.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control is held in a Friend WithEvents field, so handlers in the other parts of this
    ''' partial class can attach with Handles clauses, and assigning a new control to a field moves
    ''' those handlers to it.
    ''' </summary>
    Friend WithEvents wpage_SelectGrowingSeasons As DevComponents.DotNetBar.WizardPage
    Friend WithEvents tree_Export As DevComponents.AdvTree.AdvTree
    Friend WithEvents ElementStyle1 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents button_ItemsClearAll As System.Windows.Forms.Button
    Friend WithEvents button_ItemsSelectAll As System.Windows.Forms.Button
    Friend WithEvents imagelist_TreeView As System.Windows.Forms.ImageList
    Friend WithEvents list_SelectGrowingSeasons As System.Windows.Forms.ListView
    Friend WithEvents button_GrowingSeasonClearAll As System.Windows.Forms.Button
    Friend WithEvents button_GrowingSeasonSelectAll As System.Windows.Forms.Button
    ''' <summary>
    ''' These five headers are the growing-season list's columns; the list shows them in the order
    ''' they are added to its Columns collection, not the order in which they are declared here.
    ''' </summary>
    Friend WithEvents col_Barcode As System.Windows.Forms.ColumnHeader
    Friend WithEvents col_Select As System.Windows.Forms.ColumnHeader
    Friend WithEvents col_Product As System.Windows.Forms.ColumnHeader
    Friend WithEvents col_SampleDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents col_DayDegrees As System.Windows.Forms.ColumnHeader
    Friend WithEvents grdSamples As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents txtMETStation As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtComments As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents wpage_SetInCropN As DevComponents.DotNetBar.WizardPage
    Friend WithEvents grdInCropN As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents radDryland As System.Windows.Forms.RadioButton
    Friend WithEvents radIrrigated As System.Windows.Forms.RadioButton
    Friend WithEvents grpSampleDates As System.Windows.Forms.GroupBox
    Friend WithEvents dateTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents dateFrom As System.Windows.Forms.DateTimePicker

#Region "Member Variables"

    ''' <summary>
    ''' These lists are declared but not created, so each one is Nothing until it is assigned.
    ''' Calling Add or enumerating before then throws NullReferenceException.
    ''' </summary>
    Private m_organisationIDCollection As List(Of Integer)
    Private m_farmIDCollection As List(Of Integer)
    Private m_paddockIDCollection As List(Of Integer)
    Private m_analyteIDCollection As List(Of Integer)
    Private m_analyteCollection As List(Of Ref_Analyte)
    ''' <summary>
    ''' Unlike the lists above, this Integer field is never Nothing; it holds 0 until it is
    ''' assigned.
    ''' </summary>
    Private m_evaluationID As Integer
    Private m_LabTestList As List(Of SoilMate.Linq.LabTest)

#Region "Constants"
    ''' <summary>
    ''' These are Const values, fixed when the code is built and unchangeable at run time, so any
    ''' layout change means editing them here.
    ''' </summary>
    Private Const ANALYTE_ROW_START As Integer = 10

    ''' <summary>
    ''' Read as a start and a length, a block starting at column 2 with length 3 covers columns 2, 3
    ''' and 4, so the next block of the same width would start at column 5.
    ''' </summary>
    Private Const LABTEST_COL_START As Integer = 2
    Private Const LABTEST_COL_LENGTH As Integer = 3

    ''' <summary>
    ''' With ANALYTE_ROW_START at 10, a block starting at row 6 on the same sheet has four rows, 6
    ''' to 9, before the analyte rows begin.
    ''' </summary>
    Private Const DAY_DEGREES_ROW_START As Integer = 6
    Private Const DAY_DEGREES_COL_START As Integer = 2

    ''' <summary>
    ''' The six colour codes are all distinct (3, 50, 46, 23, 1 and 4), so no two categories share a
    ''' code; COLOR_DEFAULT holds 1.
    ''' </summary>
    Private Const COLOR_EXCESSIVE As Integer = 3
    Private Const COLOR_SATISFACTORY As Integer = 50
    Private Const COLOR_WARNING As Integer = 46
    Private Const COLOR_DEFICIENT As Integer = 23
    Private Const COLOR_DEFAULT As Integer = 1
    Private Const COLOR_ADEQUATE As Integer = 4

#End Region

#Region "Excel Chart Window Constants"
    ''' <summary>
    ''' Both plot blocks start on row 4, so the in-crop N block is kept apart from the day-degree
    ''' block by column alone, starting at column 15.
    ''' </summary>
    Private Const PLOT_DAYDEG_ROW_START As Integer = 4
    Private Const DD As Integer = 1250

    Private Const PLOT_INCROPN_ROW_START As Integer = 4
    Private Const PLOT_INCROPN_COL_START As Integer = 15
    Private Const P_80DD As Integer = 100

#End Region

#Region "Lab Test Result ID Constants"

    ''' <summary>
    ''' POTASSIUM_H20 and POTASSIUM_H201 hold different IDs, 428 and 426, so the two constants
    ''' cannot be used in place of each other.
    ''' </summary>
    Private Const POTASSIUM_H20 As Integer = 428
    Private Const POTASSIUM_H201 As Integer = 426
    Private Const NITRATE_H20 As Integer = 215
    Private Const PHOSPHATE_H20 As Integer = 239

#End Region

#End Region

End Class
