' Partial form code that fills the growth-stage combo from the crop type of the current
' evaluation, binds any ID/Description list to a combo with a default row added first, and
' switches groups of input controls on or off. Each toggle routine pairs a label with its input
' control: black text and enabled when on, light grey and disabled when off. The routines read the
' form's shared `_smDB` context and `m_evaluationID`, so both must be set before
' `loadGrowthStages` runs.
#Region "Imports"

Imports SoilMate.Common
Imports SoilMate.Linq

Imports System.Data.Linq.SqlClient
#End Region

Partial Public Class frmEvaluationParameter
    Inherits System.Windows.Forms.Form

#Region "Declarations"
#End Region

#Region "Controls"
#End Region

#Region "Subroutines and Functions"

    ''' <summary>
    ''' Clears the combo before lookup so repeated calls don't stack items. It then resolves
    ''' evaluation to crop, and crop to crop type, across two queries; if the crop type comes back
    ''' as Nothing, population is skipped and the combo stays empty.
    ''' </summary>
    Private Sub loadGrowthStages()

        combo_growthStage.Items.Clear()

        Dim intCropID = (From x In _smDB.Evaluations
                         Where x.EvaluationID = m_evaluationID
                         Select x.CropID).FirstOrDefault

        Dim intCropTypeID As Integer? = (From x In _smDB.Ref_Crops
                                         Where x.CropID = intCropID
                                         Select x.CropTypeID).FirstOrDefault

        If intCropTypeID IsNot Nothing Then
            ' `CType` unwraps the nullable value, which is safe only because of the Nothing check
            ' above.
            SoilMate.Data.GrainN.populateGrowthStage(combo_growthStage, CType(intCropTypeID, Integer))
        End If

    End Sub

#Region "Subroutines for enabling and disabling controls"

    ''' <summary>
    ''' Toggles controls for application rate on or off
    ''' </summary>
    ''' <param name="bmode">True - turns on, False - turns off.</param>
    ''' <remarks></remarks>
    Private Sub enableAppRate(ByVal bMode As Boolean)
        ' Only the enabled state and label colour change; the combo keeps its selected value while
        ' disabled.
        If bMode Then
            lblAppRate.ForeColor = Color.Black
            Combo_MillByProductRate.Enabled = True

        Else
            lblAppRate.ForeColor = Color.LightGray
            Combo_MillByProductRate.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Copies every item of `_myDataSource` into a two-column DataTable, puts a default row with ID
    ''' 0 at the top, and binds it. Because the source is typed `Object`, the loop relies on late
    ''' binding: each item must expose `ID` and `Description` members or the call fails at run time.
    ''' </summary>
    Private Sub PopulateSugarCombo(ByVal _myDataSource As Object, ByVal _myCombo As ComboBox, _
                                   ByVal _myDefault As Integer, _
                                   Optional ByVal DefaultText As String = "[Select]")
        Dim dtListOptions As New DataTable

        dtListOptions.Columns.Add("ID", GetType(Integer))
        dtListOptions.Columns.Add("Description", GetType(String))

        Dim drRow As DataRow
        For Each foundRow In _myDataSource
            drRow = dtListOptions.NewRow
            drRow("ID") = foundRow.ID
            drRow("Description") = foundRow.Description
            dtListOptions.Rows.Add(drRow)
            ' Commits each added row, so the table has no pending changes when it is bound.
            dtListOptions.AcceptChanges()
        Next

        ' add default row at the top of the list
        drRow = dtListOptions.NewRow
        drRow("ID") = 0
        drRow("Description") = DefaultText
        ' `InsertAt(…, 0)` puts the default entry first whatever order the source has. If the
        ' source also contains ID 0, two rows share that value.
        dtListOptions.Rows.InsertAt(drRow, 0)
        dtListOptions.AcceptChanges()

        ' `SelectedValue` is set last because it is matched against the `ValueMember` column "ID"
        ' only after binding. For example, `_myDefault` = 0 selects the "[Select]" row.
        _myCombo.DataSource = dtListOptions
        _myCombo.DisplayMember = "Description"
        _myCombo.ValueMember = "ID"
        _myCombo.SelectedValue = _myDefault
    End Sub

    ''' <summary>
    ''' Toggles controls for selecting a dry mass rating on or off
    ''' </summary>
    ''' <param name="bmode">True - turns on, False - turns off.</param>
    ''' <remarks></remarks>
    Private Sub enableDryMassRating(ByVal bMode As Boolean)
        ' Same pattern as `enableAppRate`; the dry mass selection is kept while disabled.
        If bMode Then
            lblDryMassRating.ForeColor = Color.Black
            Combo_DryMassRating.Enabled = True

        Else
            lblDryMassRating.ForeColor = Color.LightGray
            Combo_DryMassRating.Enabled = False
        End If
    End Sub

    ''' <summary>
    '''  Toggles controls for selecting harvest on or off
    ''' </summary>
    ''' <param name="bmode"></param>
    ''' <remarks></remarks>
    Private Sub enableHarvested(ByVal bMode As Boolean)
        If bMode Then
            lblHarvested.ForeColor = Color.Black
            Combo_Harvested.Enabled = True

        Else
            lblHarvested.ForeColor = Color.LightGray
            Combo_Harvested.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Toggles controls for selecting a legume crop on or off
    ''' </summary>
    ''' <param name="bmode"></param>
    ''' <remarks></remarks>
    Private Sub enableLegume(ByVal bMode As Boolean)
        ' The order of label and combo changes doesn't matter here; both are set in each branch.
        If bMode Then
            Combo_LegumeCrop.Enabled = True
            lblLegumeType.ForeColor = Color.Black
        Else
            Combo_LegumeCrop.Enabled = False
            lblLegumeType.ForeColor = Color.LightGray
        End If
    End Sub

    ''' <summary>
    ''' Sets status for controls dealing with irrigation on or off.
    ''' </summary>
    ''' <param name="bMode">True= turn on</param>
    ''' <remarks></remarks>
    Private Sub enableIrrigation(ByVal bMode As Boolean)
        ' Handles seven label/textbox pairs: volume plus N, S and K concentration and estimate.
        If bMode Then
            lblVolume.ForeColor = Color.Black
            lblNConcentration.ForeColor = Color.Black
            lblSConcentration.ForeColor = Color.Black
            lblKConcentration.ForeColor = Color.Black
            lblNEstimate.ForeColor = Color.Black
            lblSEstimate.ForeColor = Color.Black
            lblKEstimate.ForeColor = Color.Black

            text_IrrigationVolume.Enabled = True
            Text_NConcentration.Enabled = True
            Text_SConcentration.Enabled = True
            Text_KConcentration.Enabled = True
            text_NEstimate.Enabled = True
            text_SEstimate.Enabled = True
            text_KEstimate.Enabled = True
        Else
            lblVolume.ForeColor = Color.LightGray
            lblNConcentration.ForeColor = Color.LightGray
            lblSConcentration.ForeColor = Color.LightGray
            lblKConcentration.ForeColor = Color.LightGray
            lblNEstimate.ForeColor = Color.LightGray
            lblSEstimate.ForeColor = Color.LightGray
            lblKEstimate.ForeColor = Color.LightGray


            ' Unlike the other toggles, switching irrigation off also clears every text box. Any
            ' later read sees empty strings rather than stale entries, and switching back on
            ' doesn't restore them.
            text_IrrigationVolume.Text = ""
            Text_NConcentration.Text = ""
            Text_SConcentration.Text = ""
            Text_KConcentration.Text = ""
            text_NEstimate.Text = ""
            text_SEstimate.Text = ""
            text_KEstimate.Text = ""

            text_IrrigationVolume.Enabled = False
            Text_NConcentration.Enabled = False
            Text_SConcentration.Enabled = False
            Text_KConcentration.Enabled = False
            text_NEstimate.Enabled = False
            text_SEstimate.Enabled = False
            text_KEstimate.Enabled = False
        End If
    End Sub

#End Region

#End Region

End Class
