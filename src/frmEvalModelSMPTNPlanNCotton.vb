' Shows and edits the sampling details for the evaluation of one recommendation, working from the
' first evaluation in the collection passed in. The constructor picks up the recommendation, its
' SoilMate detail and that evaluation's model. Load then fills the date pickers, the comments, the
' model property grid and the lab results grid. Calculate and Close both write the two dates back
' to the SoilMate detail through saveDetail, then refresh the property grid or close the dialog.
' Date validation runs on first display and whenever either date picker validates, and it reports
' through the form's error provider.
Imports SoilMate.EvaluationModel
Imports SoilMate.Recommendation
Imports SoilMate.Data


Public Class frmEvalModelSMPTNPlanNCotton

#Region "Member variables"
    ''' <summary>
    ''' Only the first item of this collection is read; the constructor also takes the parent
    ''' recommendation from it.
    ''' </summary>
    Private m_localRecommendationEvaluationCollection As localRecommendationEvaluationCollection
    Private m_scenario As Integer
    Private m_localRecommendation As localRecommendation
    Private m_localRecommendationEvaluation As localRecommendationEvaluation
    Private m_localRecommendationSoilMate As localRecommendationSoilMate
    Private m_evaluationModelSMPTNPlanNCotton As EvaluationModelSMPTNPlanNCotton
    ''' <summary>
    ''' Set by saveDetail when it fails, and shown to the user by the Close handler.
    ''' </summary>
    Private m_lastError As String
    Private m_dataUtil As New dataUtil
#End Region

    Public Sub New(ByVal localRecommendationEvaluationCollection As localRecommendationEvaluationCollection,
                   ByVal scenario As Integer)
        InitializeComponent()
        Icon = g_iconRecommendation

        m_localRecommendationEvaluationCollection = localRecommendationEvaluationCollection
        m_scenario = scenario
        m_localRecommendation = m_localRecommendationEvaluationCollection.localRecommendation
        m_localRecommendationSoilMate = m_localRecommendation.localRecommendationSoilMate

        ' Assumes the collection holds at least one evaluation, because both this line and the
        ' next index item 0.
        m_localRecommendationEvaluation = m_localRecommendationEvaluationCollection.Item(0)
        ' The model comes from the same first evaluation, so the grid shows that evaluation's
        ' properties.
        m_evaluationModelSMPTNPlanNCotton = m_localRecommendationEvaluationCollection.Item(
            0).Extra.EvaluationModelSMPTNPlanNCotton
    End Sub

#Region "Form display and initialisation code"

    Private Sub frmEvalModelSMNPlanNCotton_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
            MyBase.Load
        ' The title suffix is looked up in reference data, not written as a literal.
        Text = "Evaluation Model: " & m_dataUtil.getRefText("Ref_EvalModel", 22L)

        'Display control details
        displayDetail()

    End Sub

    Private Sub button_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
            button_Close.Click
        ' On failure the dialog stays open and DialogResult is left unchanged.
        If Not saveDetail() Then
            MsgBox("Error updating details" & vbCrLf & _
                   "Error: " & m_lastError)
            Exit Sub
        End If

        DialogResult = DialogResult.OK
        ' Setting DialogResult is enough to close a modal dialog, but a modeless form must be
        ' closed explicitly.
        If Not Modal Then Me.Close()

    End Sub

    Private Sub button_Calculate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles button_Calculate.Click
        'save details
        If Not saveDetail() Then
            ' Unlike Close, Calculate stops here without a message when saving fails.
            Exit Sub
        End If


        'display the properties of the N_PlanN model
        displayEvalModelProperties()

    End Sub

#End Region

#Region "Form control event code"

    Private Sub date_SampleDate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
        Handles date_SampleDate.Validating

        validateDates()

    End Sub

    Private Sub date_PlantingDate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
        Handles date_PlantingDate.Validating

        validateDates()

    End Sub

#End Region


#Region "Subroutines and functions for dispaying recommendation detail"

    Private Sub displayDetail()

        'Force the display on the first screen
        TabControl_Main.SelectedTabIndex = 0

        'Sample date
        setControlDate(date_SampleDate, m_localRecommendationSoilMate.SampleDate, Now.Date)

        'planting date
        setControlDate(date_PlantingDate, m_localRecommendationSoilMate.PlantingDate, Nothing)

        ' Runs after both pickers are filled, so the error indicator reflects the stored dates
        ' straight away.
        validateDates()

        'comments
        text_Comments.Text = m_localRecommendationSoilMate.Comments

        'Eval model properties
        displayEvalModelProperties()
        
        'lab results
        m_localRecommendationSoilMate.displayLabResults(Me.grid_LabResults)

    End Sub

    Private Sub displayEvalModelProperties()


        Dim myList As List(Of EvalModelPropertyPlus)

        Try
            ' The properties are fetched again on every call, so after Calculate the grid shows
            ' the model's current values.
            myList = m_evaluationModelSMPTNPlanNCotton.getProperties
            Dim rowCount As Integer = 0


            'size grid
            grdModel.Rows.Count = grdModel.Rows.Fixed + myList.Count

            rowCount = grdModel.Rows.Fixed
            For Each item As EvalModelPropertyPlus In myList
                grdModel(rowCount, "Property") = item.Property
                grdModel(rowCount, "Lower") = item.LowVal
                grdModel(rowCount, "Upper") = item.HighVal
                grdModel(rowCount, "Units") = item.Units

                rowCount += 1
            Next
        Catch ex As Exception
            ' Any failure, including a null list, ends up here, and rows written before the
            ' failure stay in the grid.
            MessageBox.Show("Error displaying model properties" & vbCrLf & _
                            ex.Message, _
                            ApplicationTitle, _
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

    End Sub
    ''' <summary>
    ''' Search key shared with FindProperty, because the Find predicate receives only the list item;
    ''' getPropertyValue sets it before each search.
    ''' </summary>
    Private _propertyFind As String = ""

    ''' <summary>
    ''' Returns the property's LowVal, HighVal or Value converted to Decimal; MyProperty is matched
    ''' case-insensitively, so "Upper" with HighVal "12.5" gives 12.5. A missing property or an
    ''' empty string gives Nothing, and non-numeric text makes CDec throw.
    ''' </summary>
    Private Function getPropertyValue(ByVal PropertyName As String, ByVal MyList As List(Of EvalModelPropertyPlus), ByVal MyProperty As String) As Nullable(Of Decimal)
        Dim nullDec As Nullable(Of Decimal)
        _propertyFind = PropertyName
        ' Find returns the first match, so when names are duplicated the earliest entry wins.
        Dim foundProp = MyList.Find(AddressOf FindProperty)
        If foundProp IsNot Nothing Then
            Select Case MyProperty.ToLower
                Case "low", "lower"
                    If foundProp.LowVal <> "" Then
                        Return CDec(foundProp.LowVal)
                    Else
                        Return nullDec
                    End If

                Case "high", "upper"
                    If foundProp.HighVal <> "" Then
                        Return CDec(foundProp.HighVal)
                    Else
                        Return nullDec
                    End If
                Case Else
                    If foundProp.Value <> "" Then
                        Return CDec(foundProp.Value)
                    Else
                        Return nullDec
                    End If
            End Select
        End If

        Return nullDec

    End Function


    Private Function FindProperty(ByVal myProperty As EvalModelProperty) As Boolean
        ' The comparison is exact and case-sensitive against the name stored by getPropertyValue.
        If myProperty.Property = _propertyFind Then
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub LoadCombo(ByVal Combo As ComboBox, ByVal Table As String, ByVal SelectedID As Object)

        ' This overload sorts the combo by its Description column, and any load error is reported
        ' with dataUtil's last error.
        If Not m_dataUtil.populateCombo(Combo, Table, "Description", SortSequences.Ascending, SelectedID, True) Then
            MessageBox.Show("Error: loading combo '" & _
                            Combo.Name & _
                            "' for Table '" & _
                            Table & "'" & vbCrLf & _
                            m_dataUtil.lastError, _
                            ApplicationTitle, _
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

    End Sub

    Private Sub LoadCombo(ByVal Combo As ComboBox, ByVal Table As String, ByVal SelectedID As Object, ByVal OrderByCol As String)

        ' Same as the overload above, except the caller chooses the column to order by.
        If Not m_dataUtil.populateCombo(Combo, Table, OrderByCol, SortSequences.Ascending, SelectedID, True) Then
            MessageBox.Show("Error: loading combo '" & _
                            Combo.Name & _
                            "' for Table '" & _
                            Table & "'" & vbCrLf & _
                            m_dataUtil.lastError, _
                            ApplicationTitle, _
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

    End Sub

#End Region


#Region "Subroutines and functions for saving recommendation detail fields"

    ''' <summary>
    ''' Copies the sample and planting dates from the pickers into the SoilMate detail and returns
    ''' True; a False return leaves its reason in m_lastError.
    ''' </summary>
    Private Function saveDetail() As Boolean
        Dim bErr As Boolean = False

        If bErr Then
            m_lastError = "Validation errors"
            Return False
        End If

        'update details

        'Sampling date
        m_localRecommendationSoilMate.SampleDate = getControlDate(date_SampleDate)

        'planting date
        m_localRecommendationSoilMate.PlantingDate = getControlDate(date_PlantingDate)

        Return True

    End Function

    Private Sub validateDates()
        ' The planting date is the first control passed and the sample date the second, with the
        ' error shown on error_Detail.
        compareControlDate(date_PlantingDate, date_SampleDate, Me.error_Detail, "Sowing Date must be before Sampling Date")
    End Sub

#End Region


End Class
