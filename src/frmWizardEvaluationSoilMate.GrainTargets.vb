' Handles the grain-target inputs of the evaluation wizard form. It fills in harvest index
' defaults by crop type, looks up an expected price for the chosen crop, keeps low, target and
' high yield, oil and protein boxes in step, and derives nitrogen transfer efficiencies from the
' CropLocation tables. The handlers share form fields: m_evaluation and m_location supply the crop
' and location, while m_tmpHI and the m_tmpNTE fields hold the last looked-up or typed values for
' reuse. Text changes cascade: a target oil change writes the low and high oil boxes, their
' handlers write the low and high protein boxes, and those handlers rerun the efficiency lookup.
Imports System.Windows.Forms.DataVisualization.Charting
Imports SoilMate.Linq
Imports WABroadacre.linq
Imports System.Globalization.CultureInfo
Imports System.Runtime.InteropServices
Imports C1.C1Excel
Imports SoilMate.Data
Imports C1.Win.C1FlexGrid


Partial Public Class frmWizardEvaluationSoilMate
    Inherits System.Windows.Forms.Form

#Region "Member Variables"

#End Region

#Region "Controls"

#End Region

#Region "Enum"
    ''' <summary>
    ''' The enum values are set explicitly, so reordering the members does not change the numbers
    ''' they stand for.
    ''' </summary>
    Enum CROP_TYPE
        Grass = 1
        Legume = 2
        Horticulture = 3
    End Enum

    Enum GRAIN_CROP_TYPE
        Canola = 6
        WACanola = 252
    End Enum

    Enum LEGUMES
        SoyBean = 1
        Peanut = 2
        Cowpea = 3
        Lablab = 4
    End Enum

    Enum CROP_CLASS
        CROP_REPLANT = 1
        CROP_RATOON = 2
        CROP_PLANT = 3
    End Enum

    ''' <summary>
    ''' Unlike the other enums here, this one starts at zero.
    ''' </summary>
    Private Enum Models
        [Grain] = 0
        [Cotton] = 1
        [Sugarcane] = 2
    End Enum

#End Region

#Region "Force Harvest Index"
    ''' <summary>
    ''' Force harvest index if the crop type is canola or barley ect
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub forceHarvestIndex()
        ' The variable is nullable because the query returns Nothing when no Ref_Crops row matches
        ' the evaluation's crop.
        Dim cropTypeID As Int32? = Nothing
        Dim db As New SoilMate_LinqDataContext(g_connectionString)

        If m_evaluation IsNot Nothing Then
            'get the crop type for the crop selected
            cropTypeID = (From x In db.Ref_Crops Where x.CropID = m_evaluation.CropID Select typeID = x.CropTypeID).FirstOrDefault()

            ' A Nothing crop type matches neither numeric case and falls to Case Else, which gives
            ' the harvest index last saved from a lookup in m_tmpHI.
            Select Case cropTypeID
                Case 2 'grain
                    Me.text_HarvestIndex.Text = 45
                Case 10 'barley
                    text_HarvestIndex.Text = 30
                Case Else
                    text_HarvestIndex.Text = m_tmpHI
            End Select
        End If
    End Sub

#End Region

#Region "Get Market Value"

    ''' <summary>
    ''' The price box is cleared first, so a crop with no price row, or a non-integer selection,
    ''' leaves it empty rather than showing the previous crop's price.
    ''' </summary>
    Private Sub cboCropType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCropType.SelectedIndexChanged
        Dim db As WABroadacre_linqDataContext

        'clear expected price
        txtExpectedGrainPrice.Text = ""

        If cboCropType.SelectedValue Is Nothing = False Then
            ' The lookup runs only when SelectedValue is a nonzero Int32. Any other value type
            ' skips it and leaves the price empty.
            If cboCropType.SelectedValue.GetType().Name.ToLower = "int32" Then
                If cboCropType.SelectedValue <> 0 Then
                    db = New WABroadacre_linqDataContext(g_connectionString)
                    ' FirstOrDefault takes one price row per crop ID, and gives Nothing when the
                    ' crop has no price row.
                    Dim WACropPrice = (From x In db.Ref_WA_Crop_Prices Where x.RALTEVIABacreCropID = CInt(cboCropType.SelectedValue) Select x).FirstOrDefault()

                    If WACropPrice IsNot Nothing Then
                        txtExpectedGrainPrice.Text = WACropPrice.Price
                    End If
                End If
                End If
            End If

    End Sub

#End Region

#Region "YVWA"
    ''' <summary>
    ''' show the yvwa textbox if it is checked
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub chkYVWA_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkYVWA.CheckedChanged
        ' Unchecking disables the variance box but keeps its text.
        If chkYVWA.Checked Then
            txtYVWA.Enabled = True
        Else
            txtYVWA.Enabled = False
        End If
    End Sub

    Private Sub txtYVWA_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtYVWA.TextChanged
        ' Every edit that leaves the box non-numeric raises the message. This includes clearing it
        ' to retype.
        If IsNumeric(txtYVWA.Text) Then
            If IsNumeric(txtTargetYield.Text) Then
                ' The low, target and high yield boxes are passed with the variance box, so the
                ' target must be numeric before the recalculation is attempted.
                resetTargetVariance(txtTargetYieldLow, txtTargetYield, txtTargetYieldHigh, txtYVWA)
            Else
                MsgBox("Please enter a valid target yield.", MsgBoxStyle.Exclamation, "Variance")
                txtTargetYield.SelectAll()
            End If
        Else
            MsgBox("Please enter a valid yield variance.", MsgBoxStyle.Exclamation, "Variance")
            txtYVWA.SelectAll()
        End If
    End Sub

    'when low target yield is chage the other textbox get reset
    Private Sub text_GrainTargetYieldLow_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles text_GrainTargetYieldLow.TextChanged
        ' Only numeric text is copied, so the target yield low box keeps its last valid value.
        If IsNumeric(text_GrainTargetYieldLow.Text) Then
            txtTargetYieldLow.Text = text_GrainTargetYieldLow.Text
        End If
    End Sub

    'when high target yield is chage the other textbox get reset
    Private Sub text_GrainTargetYieldHigh_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles text_GrainTargetYieldHigh.TextChanged
        ' Same rule as the low yield copy: non-numeric text leaves the high target yield box
        ' unchanged.
        If IsNumeric(text_GrainTargetYieldHigh.Text) Then
            txtTargetYieldHigh.Text = text_GrainTargetYieldHigh.Text
        End If
    End Sub
#End Region

#Region "as oil change reset protein"

    Private Sub text_GrainTargetOilLow_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles text_GrainTargetOilLow.TextChanged
        If IsNumeric(text_GrainTargetOilLow.Text) Then
            ' Protein is taken as 63 minus oil. For example, low oil 42 gives low protein 21.
            ' Setting the protein box fires its handler, which reruns the efficiency lookup.
            text_GrainTargetProteinLow.Text = 63 - text_GrainTargetOilLow.Text
        End If
    End Sub

    'When the target oil is change reset the other textbox
    Private Sub text_GrainTargetOil_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles text_GrainTargetOil.TextChanged
        If IsNumeric(text_GrainTargetOil.Text) Then
            ' Writing the low and high oil boxes fires their own handlers, so one target oil edit
            ' also resets low and high protein.
            text_GrainTargetOilLow.Text = text_GrainTargetOil.Text
            text_GrainTargetOilHigh.Text = text_GrainTargetOil.Text
            text_GrainTargetProtein.Text = 63 - text_GrainTargetOil.Text
        End If
    End Sub

    Private Sub text_GrainTargetOilHigh_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles text_GrainTargetOilHigh.TextChanged
        If IsNumeric(text_GrainTargetOilHigh.Text) Then
            text_GrainTargetProteinHigh.Text = 63 - text_GrainTargetOilHigh.Text
        End If
    End Sub

    Private Sub text_OverrideNTransferEfficiency_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles text_OverrideNTransferEfficiency.TextChanged
        If IsNumeric(text_OverrideNTransferEfficiency.Text) Then
            Me.text_OverrideNTransferEfficiencyLow.Text = Me.text_OverrideNTransferEfficiency.Text
            Me.text_OverrideNTransferEfficiencyHigh.Text = Me.text_OverrideNTransferEfficiency.Text
            ' The typed efficiency is kept in m_tmpNTE for the in-crop N branch of
            ' displayNitrogenEfficienciesDefault, which copies it to the uptake efficiency box.
            m_tmpNTE = text_OverrideNTransferEfficiency.Text
            m_tmpNTELow = m_tmpNTE
            m_tmpNTEHigh = m_tmpNTE
        End If
    End Sub

#End Region

#Region "In Crop N textchanged"
    ''' <summary>
    ''' mySetting is the in-crop N checkbox state. When it is False, the efficiencies are looked up
    ''' from the database for the target, low and high protein. When it is True, the stored typed
    ''' efficiency and crop-type harvest index defaults are used.
    ''' </summary>
    Private Sub displayNitrogenEfficienciesDefault(ByVal mySetting As Boolean)
        Dim cropId As Int32
        Dim cropTypeID As Int32
        Dim locID As Int32
        Dim sql As String

        Dim db As New SoilMate_LinqDataContext(g_connectionString)

        Try
            ' For an evaluation with ID 0, cropId and cropTypeID stay 0. The CropLocation query
            ' then asks for CropID 0, and the Select Case below takes Case Else.
            If m_evaluation.ID <> 0 Then
                'get the default location and crop id
                Dim eval = (From x In db.Evaluations Where x.EvaluationID = m_evaluation.ID Select x).FirstOrDefault()
                If eval IsNot Nothing Then
                    cropId = eval.CropID
                    cropTypeID = eval.Ref_Crop.CropTypeID
                End If
            End If

            ' In lookup mode, the harvest index box is cleared and disabled until the target
            ' protein lookup refills it.
            If mySetting = False Then
                'enable the targetnitrogenefficency
                text_OverrideNTransferEfficiency.Enabled = True

                text_HarvestIndex.Text = ""
                text_HarvestIndex.Enabled = False

                combo_GrowthStage.Enabled = False

                ' The query accepts a row for this location or one with no location. The
                ' descending LocationID order decides which comes first when both exist.
                If m_location.ID <> 0 Then
                    'get location id
                    sql = "SELECT Top 1 * FROM CropLocation"
                    sql = sql + " WHERE CropID = " & cropId
                    sql = sql + " AND (LocationID = " & m_location.ID & " OR LocationID IS NULL)"
                    sql = sql + " ORDER BY LocationID DESC"

                    Dim dt As DataTable = m_dataUtil.getData(sql)
                    ' A failed query shows the data layer's last error and stops, leaving the
                    ' later lookups undone.
                    If dt Is Nothing Then
                        MessageBox.Show("Error getting CropLocation - " & m_dataUtil.lastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    ElseIf dt.Rows.Count > 1 Then
                        MessageBox.Show("Error getting CropLocation - To many entries ", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    ElseIf dt.Rows.Count = 1 Then
                        Dim dr As DataRow = dt.Rows(0)
                        ' When no CropLocation row is found, locID stays 0, and the efficiency
                        ' queries below search CropLocationID 0.
                        locID = CInt(dr("CropLocationID"))
                    End If
                End If

                ' The lookup picks the row with the smallest GrainProtein at or above the target.
                ' For example, with rows at 10, 11 and 12 and a target of 10.5, it picks the row
                ' at 11. InvariantCulture keeps a period as the decimal separator in the SQL text.
                If text_GrainTargetProtein.Text <> "" And IsNumeric(text_GrainTargetProtein.Text) Then
                    'get the target nitrogen efficency from the location form
                    sql = "SELECT Top 1 * FROM CropLocationNEfficency"
                    sql = sql + " WHERE CropLocationID = " & locID
                    sql = sql + " AND  GrainProtein >= " & CDbl(text_GrainTargetProtein.Text).ToString(InvariantCulture)
                    sql = sql + " ORDER BY GrainProtein"

                    Dim dt As DataTable = m_dataUtil.getData(sql)

                    If dt Is Nothing Then
                        MessageBox.Show("Error getting CropLocationNEfficency - " & m_dataUtil.lastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    ElseIf dt.Rows.Count = 1 Then
                        Dim dr As DataRow = dt.Rows(0)
                        ' The efficiency is fertiliser use efficiency times N harvest index, shown
                        ' as a rounded percentage. For example, 0.6 × 0.75 × 100 = 45.
                        text_OverrideNTransferEfficiency.Text = Math.Round(dr("NFertUseEfficency") * dr("NHarvestIndex") * 100, 0)
                        text_HarvestIndex.Text = dr("NHarvestIndex") * 100
                        ' The percentage is saved so that forceHarvestIndex and the in-crop N
                        ' branch can restore it for crop types without a fixed default.
                        m_tmpHI = dr("NHarvestIndex") * 100
                    End If
                End If

                ' Same lookup as for the target protein, but only the low efficiency box is set.
                ' The harvest index stays as the target lookup left it.
                If text_GrainTargetProteinLow.Text <> "" And IsNumeric(text_GrainTargetProteinLow.Text) Then
                    'get the low target nitrogen efficency from the location form
                    sql = "SELECT Top 1 * FROM CropLocationNEfficency"
                    sql = sql + " WHERE CropLocationID = " & locID
                    sql = sql + " AND  GrainProtein >= " & CDbl(text_GrainTargetProteinLow.Text).ToString(InvariantCulture)
                    sql = sql + " ORDER BY GrainProtein"

                    Dim dt As DataTable = m_dataUtil.getData(sql)

                    If dt Is Nothing Then
                        MessageBox.Show("Error getting CropLocationNEfficency (Low) - " & m_dataUtil.lastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    ElseIf dt.Rows.Count = 1 Then
                        Dim dr As DataRow = dt.Rows(0)
                        text_OverrideNTransferEfficiencyLow.Text = Math.Round(dr("NFertUseEfficency") * dr("NHarvestIndex") * 100, 0)
                    End If
                End If

                ' Same lookup again for the high protein. No matching row leaves the high
                ' efficiency box unchanged.
                If text_GrainTargetProteinHigh.Text <> "" And IsNumeric(text_GrainTargetProteinHigh.Text) Then
                    'get the High target nitrogen efficency from the location form
                    sql = "SELECT Top 1 * FROM CropLocationNEfficency"
                    sql = sql + " WHERE CropLocationID = " & locID
                    sql = sql + " AND  GrainProtein >= " & CDbl(text_GrainTargetProteinHigh.Text).ToString(InvariantCulture)
                    sql = sql + " ORDER BY GrainProtein"

                    Dim dt As DataTable = m_dataUtil.getData(sql)

                    If dt Is Nothing Then
                        MessageBox.Show("Error getting CropLocationNEfficency (High) - " & m_dataUtil.lastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    ElseIf dt.Rows.Count = 1 Then
                        Dim dr As DataRow = dt.Rows(0)
                        text_OverrideNTransferEfficiencyHigh.Text = Math.Round(dr("NFertUseEfficency") * dr("NHarvestIndex") * 100, 0)
                    End If
                End If
            Else
                ' In in-crop N mode, the uptake efficiency comes from the last override value
                ' typed, and the low and high stored values are reset to match it.
                Me.text_UptakeEfficiency.Text = m_tmpNTE
                m_tmpNTELow = m_tmpNTE
                m_tmpNTEHigh = m_tmpNTE

                ' All three override boxes are disabled while the harvest index box and growth
                ' stage combo become editable.
                Me.text_OverrideNTransferEfficiency.Enabled = False
                Me.text_OverrideNTransferEfficiencyHigh.Enabled = False
                Me.text_OverrideNTransferEfficiencyLow.Enabled = False

                text_HarvestIndex.Enabled = True

                'set harvest index to the defualt value by crop type
                ' Keep these crop-type defaults the same as in forceHarvestIndex. Crop type 2
                ' gives 45, crop type 10 gives 30, and anything else gets the last looked-up
                ' index.
                Select Case cropTypeID
                    Case 2 'grain
                        text_HarvestIndex.Text = 45
                    Case 10 'barley
                        text_HarvestIndex.Text = 30
                    Case Else
                        text_HarvestIndex.Text = m_tmpHI
                End Select

                combo_GrowthStage.Enabled = True
            End If
        Catch ex As Exception
            'igrone
        End Try
    End Sub

    ''' <summary>
    ''' The low and high protein handlers both rerun the whole lookup, including the CropLocation
    ''' query, for each text change.
    ''' </summary>
    Private Sub text_GrainTargetProteinHigh_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles text_GrainTargetProteinHigh.TextChanged
        displayNitrogenEfficienciesDefault(chk_InCropN.Checked)
    End Sub

    Private Sub text_GrainTargetProteinLow_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles text_GrainTargetProteinLow.TextChanged
        displayNitrogenEfficienciesDefault(chk_InCropN.Checked)
    End Sub
#End Region

#Region "Favourite Evaluation Change"
    Private Sub chkFavEval_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFavEval.CheckedChanged
        ' The visibility of the grain surface grid decides whether the grain or cotton grids get
        ' refreshed. In both cases column 7's combo list is rebuilt: the surface grid is passed
        ' True and the associated-profile grid False.
        If grid_grainSurface.Visible = True Then
            grid_grainSurface.Cols(7).ComboList = listEvaluations("", True)
            grid_GrainAssociatedProfile.Cols(7).ComboList = listEvaluations("", False)
        Else
            grid_CottonSurfaceProfile.Cols(7).ComboList = listEvaluations("", True)
            grid_CottonAssociatedProfile.Cols(7).ComboList = listEvaluations("", False)
        End If
    End Sub
#End Region

    ''' <summary>
    ''' This class is used as a generic valuetext used in a combobox
    ''' </summary>
    ''' <remarks></remarks>
    Public Class ValueAndText
        ''' <summary>
        ''' The value is kept as Object, so any key type can sit behind the displayed text.
        ''' </summary>
        Private _value As Object
        Private _text As String

        Sub New(ByVal value As Object, ByVal text As String)
            Me._value = value
            Me._text = text
        End Sub

        Public Property Value() As Object
            Get
                Return Me._value
            End Get
            Set(ByVal value As Object)
                Me._value = value
            End Set
        End Property

        Public Property Text() As String
            Get
                Return Me._text
            End Get
            Set(ByVal value As String)
                Me._text = value
            End Set
        End Property

        ''' <summary>
        ''' ToString returns the text, so a combo box that lists these items without a display
        ''' member shows the text and not the type name.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Me._text
        End Function
    End Class

End Class
