' Partial form code that fills and toggles input controls on the evaluation parameter form. A
' growth-stage combo is loaded from the evaluation's crop through two database lookups, and other
' combos are bound to a generated ID/Description table headed by a placeholder row. The enable
' helpers share one pattern: a flag turns a control group on or off and sets its labels to black
' or light gray to match. Only the irrigation helper also clears its text boxes when disabling.
Imports C1.Win.C1TrueDBGrid
Imports SoilMate.ExceptionHandler
Imports SoilMate.Maths
Imports SoilMate.Common
Imports System.Windows.Forms

Partial Public Class frmEvaluationParameter2
    Inherits System.Windows.Forms.Form

    Private Sub loadGrowthStages()
        combo_growthStage.Items.Clear()
        ' Gets the CropID of the current evaluation, which is then used to look up that crop's
        ' CropTypeID for the growth-stage list.
        Dim cropType As Integer = _smDB.Evaluations.Where(Function(x) x.EvaluationID = m_evaluationID).Select(Function(x) x.CropID).FirstOrDefault
        Dim cropID As Integer? = _smDB.Ref_Crops.Where(Function(x) x.CropID = cropType).Select(Function(x) x.CropTypeID).FirstOrDefault
        ' The combo was cleared above, so it stays empty when the lookup gives no value.
        If cropID.HasValue Then SoilMate.Data.GrainN.populateGrowthStage(Me.combo_growthStage, cropID.Value)

    End Sub
    Private Sub enableAppRate(ByVal bMode As Boolean)

        If bMode Then 'enable
            lblAppRate.ForeColor = Color.Black
            Combo_MillByProductRate.Enabled = True
        Else 'disable
            lblAppRate.ForeColor = Color.LightGray
            Combo_MillByProductRate.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' Binds any collection whose items expose ID and Description, read through late binding, to
    ''' the combo with a placeholder first. For example, items with IDs 3 and 5 and a default of 5
    ''' give the rows [0 "[Select]", 3, 5] with 5 selected.
    ''' </summary>
    Private Sub PopulateSugarCombo( _
                                    ByVal _myDataSource As Object, _
                                    ByVal _myCombo As ComboBox, _
                                    ByVal _myDefault As Integer, _
                                    Optional ByVal DefaultText As String = "[Select]" _
                                    )
        '***** TAKES AN ARRAYLIST OF OBJECTS WITH ID,DESCRIPTION, *****
        '***** CREATES A DATATABLE AND PASSES IT TO THE COMBO     *****

        Dim _myDT As New DataTable, _myRow As DataRow

        _myDT.Columns.Add("ID", GetType(Integer))
        _myDT.Columns.Add("Description", GetType(String))

        For Each _myItem In _myDataSource
            _myRow = _myDT.NewRow
            _myRow.Item("ID") = _myItem.ID
            _myRow.Item("Description") = _myItem.Description
            _myDT.Rows.Add(_myRow)
            _myDT.AcceptChanges()
        Next


        ''NEXT INSERT 'SELECT' AND SET AS DEFAULT
        _myRow = _myDT.NewRow
        ' ID 0 marks the placeholder, so a default of 0 selects it.
        _myRow.Item("ID") = 0
        _myRow.Item("Description") = DefaultText
        ' Inserting at index 0 keeps the placeholder above the data rows, whatever their order.
        _myDT.Rows.InsertAt(_myRow, 0)
        _myDT.AcceptChanges()


        _myCombo.DataSource = _myDT
        _myCombo.DisplayMember = "Description"
        _myCombo.ValueMember = "ID"

        ' Set after ValueMember so the default is matched against the ID column.
        _myCombo.SelectedValue = _myDefault

    End Sub
    Private Sub enableDryMassRating(ByVal bMode As Boolean)
        If bMode Then
            lblDryMassRating.ForeColor = Color.Black
            Combo_DryMassRating.Enabled = True

        Else 'disable
            lblDryMassRating.ForeColor = Color.LightGray
            Combo_DryMassRating.Enabled = False

        End If
    End Sub
    Private Sub enableHarvested(ByVal bMode As Boolean)
        If bMode Then 'enable
            lblHarvested.ForeColor = Color.Black
            Combo_Harvested.Enabled = True
        Else 'disable
            lblHarvested.ForeColor = Color.LightGray
            Combo_Harvested.Enabled = False
        End If
    End Sub
    Private Sub enableLegume(ByVal bMode As Boolean)
        If bMode Then 'enable
            Combo_LegumeCrop.Enabled = True
            lblLegumeType.ForeColor = Color.Black
        Else 'disable
            Combo_LegumeCrop.Enabled = False
            lblLegumeType.ForeColor = Color.LightGray
        End If
    End Sub
    Private Sub enableIrrigation(ByVal bMode As Boolean)
        If bMode Then 'enable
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

        Else 'disable
            lblVolume.ForeColor = Color.LightGray
            lblNConcentration.ForeColor = Color.LightGray
            lblSConcentration.ForeColor = Color.LightGray
            lblKConcentration.ForeColor = Color.LightGray

            lblNEstimate.ForeColor = Color.LightGray
            lblSEstimate.ForeColor = Color.LightGray
            lblKEstimate.ForeColor = Color.LightGray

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

End Class
