' Validation routines for the sugar evaluation form. Each validate function checks one input
' control, then sets or clears that control's message on error_Detail and returns True or False.
' Several checks only apply depending on another combo's selection: a plant crop class requires a
' plant type, and a legume plant type requires both a legume crop and a dry mass rating. The
' combos are read through SelectedItem(0), which is the first field of the selected item, and
' their numeric ids are compared against the enums below.
Imports SoilMate.Recommendation
Imports SoilMate.Data.DataUtil

Imports SoilMate.Linq
Partial Public Class frmEvalModelSMSugar
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Pairs a stored value with its display text, and ToString returns only the text, so a list
    ''' control holding these shows the text while the value stays available.
    ''' </summary>
    Public Class ValueAndText
        Private _value As Object

        Public Sub New(ByVal newValue As Object, ByVal newText As String)
            Me.Value = newValue
            Me.Text = newText

        End Sub

        Public Property Value() As Object
            Get
                Return _value
            End Get
            Set(ByVal newValue As Object)
                _value = newValue
            End Set
        End Property

        Private _text As String

        Public Property Text() As String
            Get
                Return _text
            End Get
            Set(ByVal value As String)
                _text = value
            End Set
        End Property

        Public Overrides Function ToString() As String
            Return _text
        End Function

    End Class

    ''' <summary>
    ''' These numbers must match the ids in the first field of Combo_CropClass items, because
    ''' validateCropType compares them directly.
    ''' </summary>
    Public Enum CROP_CLASS As Integer
        CROP_REPLANT = 1
        CROP_RATOON = 2
        CROP_PLANT = 3
    End Enum
    ''' <summary>
    ''' validateLegumeType and validateDryMassRating compare Combo_PlantType ids against these
    ''' numbers, so Legume must stay 2 to trigger those checks.
    ''' </summary>
    Public Enum CROP_TYPE As Integer
        Grass = 1
        Legume = 2
        Horticulture = 3
    End Enum
    Public Enum LEGUMES As Integer
        ''' <summary>
        ''' The members after SoyBean take the next integers in order, so Peanut is 2, Cowpea 3 and
        ''' Lablab 4.
        ''' </summary>
        SoyBean = 1
        Peanut
        Cowpea
        Lablab
    End Enum


    Private Function validatePUm1ManureRate() As Boolean
        ' The four manure validators are identical apart from the text box they check. They select
        ' the bad text so it can be retyped, but they do not move focus.
        If Not m_dataUtil.validateDecimal(text_PUm1ManureRate.Text, True, True, True) Then

            text_PUm1ManureRate.SelectAll()
            error_Detail.SetError(text_PUm1ManureRate, "A valid Manure Rate To must be entered")
            Return False
        End If

        error_Detail.SetError(text_PUm1ManureRate, "")
        Return True
    End Function

    Private Function validatePUm2ManureRate() As Boolean
        If Not m_dataUtil.validateDecimal(text_PUm2ManureRate.Text, True, True, True) Then

            text_PUm2ManureRate.SelectAll()
            error_Detail.SetError(text_PUm2ManureRate, "A valid Manure Rate To must be entered")
            Return False
        End If

        error_Detail.SetError(text_PUm2ManureRate, "")
        Return True
    End Function

    Private Function validatePUm3ManureRate() As Boolean
        If Not m_dataUtil.validateDecimal(text_PUm3ManureRate.Text, True, True, True) Then

            text_PUm3ManureRate.SelectAll()
            error_Detail.SetError(text_PUm3ManureRate, "A valid Manure Rate To must be entered")
            Return False
        End If

        error_Detail.SetError(text_PUm3ManureRate, "")
        Return True
    End Function

    Private Function validatePUm4ManureRate() As Boolean
        If Not m_dataUtil.validateDecimal(text_PUm4ManureRate.Text, True, True, True) Then

            text_PUm4ManureRate.SelectAll()
            error_Detail.SetError(text_PUm4ManureRate, "A valid Manure Rate To must be entered")
            Return False
        End If

        error_Detail.SetError(text_PUm4ManureRate, "")
        Return True
    End Function

    Private Function validateDistrict() As Boolean
        ' An id of zero or less counts as no selection, so a placeholder item is expected to carry
        ' such an id.
        If combo_District.SelectedItem(0) <= 0 Then

            combo_District.Focus()
            error_Detail.SetError(combo_District, "A District must be selected.")
            Return False
        End If

        error_Detail.SetError(combo_District, "")
        Return True
    End Function

    Private Function validateCropClass() As Boolean
        If Combo_CropClass.SelectedItem(0) <= 0 Then

            Combo_CropClass.Focus()
            error_Detail.SetError(Combo_CropClass, "A crop class must be selected.")
            Return False
        End If

        error_Detail.SetError(Combo_CropClass, "")
        Return True
    End Function

    Private Function validateCropType() As Boolean
        ' A plant type is only required when the crop class id equals CROP_PLANT (3). For ratoon
        ' or replant the error is cleared whatever Combo_PlantType holds.
        If Combo_CropClass.SelectedItem(0) = CROP_CLASS.CROP_PLANT Then
            If Combo_PlantType.SelectedItem(0) <= 0 Then

                Combo_PlantType.Focus()
                error_Detail.SetError(Combo_PlantType, "A crop type must be selected.")
                Return False
            End If
        End If
        error_Detail.SetError(Combo_PlantType, "")
        Return True
    End Function

    Private Function validateLegumeType() As Boolean
        If Combo_PlantType.SelectedItem(0) = CROP_TYPE.Legume Then
            If Combo_LegumeCrop.SelectedItem(0) <= 0 Then

                Combo_LegumeCrop.Focus()
                error_Detail.SetError(Combo_LegumeCrop, "A legume type must be selected.")
                Return False
            End If
        End If
        error_Detail.SetError(Combo_LegumeCrop, "")
        Return True
    End Function

    Private Function validateDryMassRating() As Boolean

        If Combo_PlantType.SelectedItem(0) = CROP_TYPE.Legume Then
            If Combo_DryMassRating.SelectedItem(0) <= 0 Then

                Combo_DryMassRating.Focus()
                error_Detail.SetError(Combo_DryMassRating, "A dry mass rating must be selected.")
                Return False
            End If
        End If
        error_Detail.SetError(Combo_DryMassRating, "")
        Return True
    End Function

    Private Function validateIrrigation() As Boolean
        If Combo_Irrigation.SelectedItem(0) = 1 Then
            ' Fails only when all four entries fail validateDecimal, so a valid value in any one
            ' of volume, N, K or S is enough. The plain And evaluates all four calls. The error is
            ' always shown on the volume box.
            If Not m_dataUtil.validateDecimal(text_IrrigationVolume.Text, False, True, True) And Not m_dataUtil.validateDecimal(text_NEstimate.Text, False, True, True) And Not m_dataUtil.validateDecimal(text_KEstimate.Text, False, True, True) And Not m_dataUtil.validateDecimal(text_SEstimate.Text, False, True, True) Then

                text_IrrigationVolume.SelectAll()
                error_Detail.SetError(text_IrrigationVolume, "Irrigation volume or estimates must be entered.")
                Return False
            End If
        End If

        error_Detail.SetError(text_IrrigationVolume, "")
        Return True
    End Function
    ''' <summary>
    ''' validateIrrigationN, validateIrrigationS and validateIrrigationK all accept the input
    ''' unconditionally.
    ''' </summary>
    Private Function validateIrrigationN() As Boolean
        Return True
    End Function
    Private Function validateIrrigationS() As Boolean
        Return True
    End Function

    Private Function validateIrrigationK() As Boolean
        Return True
    End Function

    Private Function validateMillByProductRate() As Boolean
        ' Any nonzero by-product id requires a rate id above zero. For example, by-product 2 with
        ' rate 0 fails, while by-product 0 skips the check.
        If combo_millbyproduct.SelectedItem(0) <> 0 Then
            If Combo_MillByProductRate.SelectedItem(0) <= 0 Then

                Combo_MillByProductRate.Focus()
                error_Detail.SetError(Combo_MillByProductRate, "A mill by-product rate must be selected.")
                Return False
            End If
        End If
        error_Detail.SetError(Combo_MillByProductRate, "")
        Return True
    End Function

    Private Sub text_Comments_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles text_Comments.TextChanged
        ' Runs on every keystroke and shows whatever message
        ' localRecommendation.validateNPlanComment returns for the comments box.
        error_Detail.SetError(text_Comments, localRecommendation.validateNPlanComment(text_Comments))
    End Sub
End Class
