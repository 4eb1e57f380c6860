' Shows an evaluation model's properties on the form and fills a nutrient rate grid for nitrogen,
' phosphorus, potassium and sulphur. displayEvalModelProperties copies each model property into
' grdModel, then asks the local recommendation evaluation for a lab test analyte per nutrient and,
' where one exists, an apply amount held in the m_oN, m_oP, m_oK and m_oS fields. getPropertyValue
' reads numbers back from the property list; FindProperty is its search predicate, linked to it
' through the _propertyFind field. The two LoadCombo overloads fill combo boxes through m_dataUtil
' and report any failure in a message box.
Imports SoilMate.Recommendation
Imports SoilMate.EvaluationModel
Imports SoilMate.Data
Imports SoilMate.Linq
Imports SoilMate.SQLServer.dao
Imports SoilMate.ExceptionManagement

Partial Public Class frmEvalModelSMNPlanNCotton
    Inherits System.Windows.Forms.Form

#Region "Declarations"

#End Region

#Region "Main Form Routines"

    ''' <summary>
    ''' Fills grdModel first and grdCalcRates second, so the apply amount fields are set before the
    ''' rate rows compare against them. Any exception not handled inside is reported once in a
    ''' message box, leaving whatever rows were already written.
    ''' </summary>
    Private Sub displayEvalModelProperties()
        Try
            'load properties grid
            Dim mymodelProperties = m_evaluationModelSMNPlanNCotton.getProperties()

            ' Sizes the grid to the header rows plus one row per property; for example, 1 fixed
            ' row and 10 properties give 11 rows, with data starting at index 1.
            grdModel.Rows.Count = grdModel.Rows.Fixed + mymodelProperties.Count
            Dim irow As Integer = grdModel.Rows.Fixed

            ' Low, value and high all pass through getMaxVal before display, while the property
            ' name and units are copied unchanged.
            For Each myModelProperty In mymodelProperties
                grdModel.Item(irow, "Property") = myModelProperty.Property
                grdModel.Item(irow, "Low") = getMaxVal(myModelProperty.LowVal)
                grdModel.Item(irow, "Value") = getMaxVal(myModelProperty.Value)
                grdModel.Item(irow, "High") = getMaxVal(myModelProperty.HighVal)
                grdModel.Item(irow, "Units") = myModelProperty.Units
                irow += 1
            Next

            Dim myN As New Linq.LabTestAnalyte
            Dim myP As New Linq.LabTestAnalyte
            Dim myK As New Linq.LabTestAnalyte
            Dim myS As New Linq.LabTestAnalyte
            'override values if analyte on lab test
            myN = m_localRecommendationEvaluation.getLabTestAnalyte(EvalModels.SoilMate_NPlanNCotton, EvalModelParameters.N_LAB, Nothing)
            If Not (myN Is Nothing) Then
                Try
                    ' A failed lookup blanks the amount instead of aborting the display. When no
                    ' analyte is found, m_oN is not assigned here and keeps whatever it held
                    ' before this call. The same pattern repeats for P, K and S below.
                    m_oN = m_localRecommendationEvaluation.getApplyAmount(myN.AnalyteID, NUTRIENT_N)
                Catch ex As Exception
                    m_oN = Nothing
                End Try
            End If

            myP = m_localRecommendationEvaluation.getLabTestAnalyte(EvalModels.SoilMate_NPlanNCotton, EvalModelParameters.P_LAB, Nothing)
            If Not (myP Is Nothing) Then
                Try
                    m_oP = m_localRecommendationEvaluation.getApplyAmount(myP.AnalyteID, NUTRIENT_P)
                Catch ex As Exception
                    m_oP = Nothing
                End Try
            End If

            myK = m_localRecommendationEvaluation.getLabTestAnalyte(EvalModels.SoilMate_NPlanNCotton, EvalModelParameters.K_LAB, Nothing)
            If Not (myK Is Nothing) Then
                Try
                    m_oK = m_localRecommendationEvaluation.getApplyAmount(myK.AnalyteID, NUTRIENT_K)
                Catch ex As Exception
                    m_oK = Nothing
                End Try
            End If

            myS = m_localRecommendationEvaluation.getLabTestAnalyte(EvalModels.SoilMate_NPlanNCotton, EvalModelParameters.S_LAB, Nothing)
            If Not (myS Is Nothing) Then
                Try
                    m_oS = m_localRecommendationEvaluation.getApplyAmount(myS.AnalyteID, NUTRIENT_S)
                Catch ex As Exception
                    m_oS = Nothing
                End Try
            End If

            ' These display strings are compared with the lab apply amounts below. Nitrogen goes
            ' through displayZeroForNonZero, whereas P, K and S go through displayBlankForNonZero.
            Dim nN As String = displayZeroForNonZero(getPropertyValue("Crop N Recommendation", mymodelProperties, "value"))
            Dim nP As String = displayBlankForNonZero(getPropertyValue("P Strategy", mymodelProperties, "value"))
            Dim nK As String = displayBlankForNonZero(getPropertyValue("K Strategy", mymodelProperties, "value"))
            Dim nS As String = displayBlankForNonZero(getPropertyValue("S Rate", mymodelProperties, "value"))

            ' Rows 1 to 4 are addressed by fixed index, so grdCalcRates must already hold at least
            ' five rows. An out-of-range row throws, and the outer Catch reports it.
            grdCalcRates.Item(1, "nutrient") = "Nitrogen"
            ' When the lab apply amount differs from the model's displayed value, that single
            ' amount fills low, expected and high. Otherwise each column takes the model's own
            ' low, value and high for the property.
            If nN <> m_oN Then
                grdCalcRates.Item(1, "low") = m_oN
                grdCalcRates.Item(1, "expected") = m_oN
                grdCalcRates.Item(1, "high") = m_oN
            Else
                grdCalcRates.Item(1, "low") = displayZeroForNonZero(getPropertyValue("Crop N Recommendation", mymodelProperties, "low"))
                grdCalcRates.Item(1, "expected") = displayZeroForNonZero(getPropertyValue("Crop N Recommendation", mymodelProperties, "value"))
                grdCalcRates.Item(1, "high") = displayZeroForNonZero(getPropertyValue("Crop N Recommendation", mymodelProperties, "high"))
            End If

            grdCalcRates.Item(2, "nutrient") = "Phosphorus"
            If nP <> m_oP Then
                grdCalcRates.Item(2, "low") = m_oP
                grdCalcRates.Item(2, "expected") = m_oP
                grdCalcRates.Item(2, "high") = m_oP
            Else
                grdCalcRates.Item(2, "low") = displayBlankForNonZero(getPropertyValue("P Strategy", mymodelProperties, "low"))
                grdCalcRates.Item(2, "expected") = displayBlankForNonZero(getPropertyValue("P Strategy", mymodelProperties, "value"))
                grdCalcRates.Item(2, "high") = displayBlankForNonZero(getPropertyValue("P Strategy", mymodelProperties, "high"))
            End If

            grdCalcRates.Item(3, "nutrient") = "Potassium"
            If nK <> m_oK Then
                grdCalcRates.Item(3, "low") = m_oK
                grdCalcRates.Item(3, "expected") = m_oK
                grdCalcRates.Item(3, "high") = m_oK
            Else
                grdCalcRates.Item(3, "low") = displayBlankForNonZero(getPropertyValue("K Strategy", mymodelProperties, "low"))
                grdCalcRates.Item(3, "expected") = displayBlankForNonZero(getPropertyValue("K Strategy", mymodelProperties, "value"))
                grdCalcRates.Item(3, "high") = displayBlankForNonZero(getPropertyValue("K Strategy", mymodelProperties, "high"))
            End If

            grdCalcRates.Item(4, "nutrient") = "Sulphur"
            If nS <> m_oS Then
                grdCalcRates.Item(4, "low") = m_oS
                grdCalcRates.Item(4, "expected") = m_oS
                grdCalcRates.Item(4, "high") = m_oS
            Else
                ' In the sulphur row all three columns are taken from the "S Rate" value, so low,
                ' expected and high show the same number.
                grdCalcRates.Item(4, "low") = displayBlankForNonZero(getPropertyValue("S Rate", mymodelProperties, "value"))
                grdCalcRates.Item(4, "expected") = displayBlankForNonZero(getPropertyValue("S Rate", mymodelProperties, "value"))
                grdCalcRates.Item(4, "high") = displayBlankForNonZero(getPropertyValue("S Rate", mymodelProperties, "value"))
            End If

        Catch ex As Exception
            MessageBox.Show("Error displaying model properties" & vbCrLf & ex.Message, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the named property's low, high or main value as a Decimal. Any MyProperty other than
    ''' "low" or "high" selects Value. An empty field gives Nothing, and so does a name that is not
    ''' in the list. CDec parses using the current culture, and a text that will not convert throws.
    ''' The Catch swallows that error and the function falls through to its default, Nothing. For
    ''' example, a LowVal of "120" read with "low" returns 120.
    ''' </summary>
    Private Function getPropertyValue(ByVal PropertyName As String, ByVal MyList As List(Of EvalModelPropertyPlus), ByVal MyProperty As String) As Nullable(Of Decimal)
        Try
            ' FindProperty reads this field, so it must be set before Find runs. Find returns the
            ' first property with that name, so a duplicate name later in the list is never used.
            _propertyFind = PropertyName
            Dim myPropertyStr As EvalModelPropertyPlus = MyList.Find(AddressOf FindProperty)

            If Not (myPropertyStr Is Nothing) Then
                Select Case MyProperty
                    Case "low"
                        If myPropertyStr.LowVal <> "" Then
                            Return CDec(myPropertyStr.LowVal)
                        Else
                            Return Nothing
                        End If
                    Case "high"
                        If myPropertyStr.HighVal <> "" Then
                            Return CDec(myPropertyStr.HighVal)
                        Else
                            Return Nothing
                        End If
                    Case Else
                        If myPropertyStr.Value <> "" Then
                            Return CDec(myPropertyStr.Value)
                        Else
                            Return Nothing
                        End If
                End Select
            End If
            Return Nothing
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Matches on exact, case-sensitive equality of the property name with the _propertyFind field
    ''' set by getPropertyValue.
    ''' </summary>
    Private Function FindProperty(ByVal myProperty As EvalModelProperty) As Boolean
        If (myProperty.Property = _propertyFind) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Fills the combo from the table ordered ascending by its Description column and passes
    ''' SelectedID through to populateCombo. A False result shows the table name and
    ''' m_dataUtil.lastError; the combo is left as populateCombo left it.
    ''' </summary>
    Private Sub LoadCombo(ByVal Combo As ComboBox, ByVal Table As String, ByVal SelectedID As Object)
        If Not m_dataUtil.populateCombo(Combo, Table, "Description", SortSequences.Ascending, SelectedID, True) Then
            MessageBox.Show("Error: loading combo '" & Combo.Name & _
                            "' for Table '" & Table & "'" & vbNewLine & m_dataUtil.lastError, _
                            ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        End If
    End Sub

    ''' <summary>
    ''' Identical to the overload above, except that the caller names the column used for ordering
    ''' instead of Description.
    ''' </summary>
    Private Sub LoadCombo(ByVal Combo As ComboBox, ByVal Table As String, ByVal SelectedID As Object, ByVal OrderByCol As String)
        If Not m_dataUtil.populateCombo(Combo, Table, OrderByCol, SortSequences.Ascending, SelectedID, True) Then
            MessageBox.Show("Error: loading combo '" & Combo.Name & _
                            "' for Table '" & Table & "'" & vbNewLine & m_dataUtil.lastError, _
                            ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        End If
    End Sub

#End Region


End Class
