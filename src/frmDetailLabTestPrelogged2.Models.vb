' Declares two integer enumerations for the form, grouped under fertilizer recommendation.
Imports SoilMate.CropParameters.Core
Imports System.Math
Imports GpsToolsNET.GPS
Imports System.IO.File

Partial Public Class frmDetailLabTestPrelogged2
    Inherits System.Windows.Forms.Form

#Region " Fertilizer Recommendation "


    ''' <summary>
    ''' Grain is 0 and Cotton is 1 by default numbering.
    ''' </summary>
    Private Enum Models As Integer
        Grain
        Cotton
    End Enum

    Enum LEGUMES As Integer
        ''' <summary>
        ''' Numbering starts at 1, so 0 matches no legume.
        ''' </summary>
        SoyBean = 1
        Peanut = 2
        Cowpea = 3
        Lablab = 4
    End Enum


#End Region

End Class
