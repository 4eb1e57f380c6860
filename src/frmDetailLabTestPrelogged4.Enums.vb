' Declares the integer enumerations nested in the frmDetailLabTestPrelogged4 form for crop class,
' crop type, legume kind, model and sample type, and holds no logic.
#Region "Imports"

Imports SoilMate.Data.PurchaseOrder
Imports SoilMate.LabTest
Imports Excel = Microsoft.Office.Interop.Excel
Imports SoilMate.IO
Imports SoilMate.Environment
Imports WABroadacre.linq
Imports SoilMate.Business.Services
Imports SoilMate.Model.Laboratory
Imports SoilMate.Laboratory
Imports SoilMate.Model
Imports SoilMate.Extensions
Imports System.Transactions
Imports SoilMate.Linq
Imports C1.C1Excel
Imports System.Data.SqlClient

#End Region

Partial Public Class frmDetailLabTestPrelogged4
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Values are set explicitly from 1, so no member equals the default 0, and reordering members
    ''' leaves each number unchanged.
    ''' </summary>
    Public Enum CROP_CLASS As Integer
        CROP_REPLANT = 1
        CROP_RATOON = 2
        CROP_PLANT = 3
    End Enum

    Public Enum CROP_TYPE As Integer
        Grass = 1
        Legume = 2
        Horticulture = 3
    End Enum

    Public Enum LEGUMES As Integer
        SoyBean = 1
        Peanut = 2
        Cowpea = 3
        Lablab = 4
    End Enum

    ''' <summary>
    ''' Private to the form and, unlike the other enums, numbered from 0, so an unset value reads as
    ''' Grain.
    ''' </summary>
    Private Enum Models As Integer
        Grain = 0
        Cotton = 1
    End Enum

    Public Enum SAMPLE_TYPE As Integer
        SOIL = 1
        PLANT_TISSUE = 2
        PLANT_SAP = 3
        WATER = 4
        COMBO = 5
        COMPOST_MANURE = 6
        FODDER = 7
        ENVIRONMENTAL = 8
    End Enum

End Class
