' Declares the form's private grid-column, match-state and model enums and a barcode-pair
' structure, plus public crop and sample enums.
Option Explicit On

Imports SoilMate.Common
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports C1.C1Excel
Imports DevComponents.DotNetBar

Imports SoilMate.Risk.Variables
Imports SoilMate.Laboratory.Forms.MotherChild
Imports System.Windows.Forms

Partial Public Class frmPurchaseOrder
    Inherits System.Windows.Forms.Form

#Region "declarations"

    ''' <summary>
    ''' Grain is 0, so an unassigned Models variable defaults to Grain.
    ''' </summary>
    Private Enum Models
        Grain = 0
        Cotton = 1
    End Enum

    ''' <summary>
    ''' Holds a barcode together with its parent barcode as one value.
    ''' </summary>
    Private Structure BarcodeDelete
        Public Barcode As String
        Public ParentBarcode As String
    End Structure

    ''' <summary>
    ''' Column numbers start at 1, so column 0 is never named here; adding a column means
    ''' renumbering every later member.
    ''' </summary>
    Private Enum GridColIndex
        DeleteCheck = 1
        MatchStatus = 2
        Barcode = 3
        SampleDate = 4
        Paddock = 5
        Product = 6
        DepthFrom = 7
        DepthTo = 8
        Parent = 9
        TradingName = 10
        Farm = 11
        Evaluation = 12
        OptionalData = 13
        LabTestPreloggedID = 14
        EvaluationID = 15
    End Enum

    ''' <summary>
    ''' An unset MatchStatus variable reads as None.
    ''' </summary>
    Private Enum MatchStatus
        None = 0
        Attached = 1
        Matched = 2
    End Enum

    ''' <summary>
    ''' These public enums start at 1, so a variable left at its default of 0 matches no named
    ''' member.
    ''' </summary>
    Public Enum CROP_CLASS
        CROP_REPLANT = 1
        CROP_RATOON = 2
        CROP_PLANT = 3
    End Enum

    Public Enum CROP_TYPE
        Grass = 1
        Legume = 2
        Horticulture = 3
    End Enum

    Public Enum LEGUMES
        SoyBean = 1
        Peanut = 2
        Cowpea = 3
        Lablab = 4
    End Enum

    Public Enum SAMPLE_TYPE
        SOIL = 1
        PLANT_TISSUE = 2
        PLANT_SAP = 3
        WATER = 4
        COMBO = 5
        COMPOST_MANURE = 6
        FODDER = 7
        ENVIRONMENTAL = 8
    End Enum

#End Region

End Class
