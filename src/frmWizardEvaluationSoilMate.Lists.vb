' Fills the evaluation wizard's lists and fields. A generic combo loader wraps the data utility. A
' growth-stage routine looks up the selected crop's type, then either takes harvest index and NTE
' from growth-stage tables or pulls default targets from the prelogged lab test into the grain or
' cotton target boxes. Builders return pipe-delimited strings of the lab's product codes and of
' evaluations as "Name [ID]". Single-record lookups read one product code or one evaluation by ID,
' the evaluation in the same "text [ID]" shape.
Imports SoilMate.LabTest
Imports SoilMate.Data

Imports SoilMate.Linq
Imports SoilMate.LinqFunctions

Imports System.Data.Linq
Imports System.Data.Linq.SqlClient
Imports Microsoft.SqlServer.Management
Imports Microsoft.SqlServer.Management.Smo

Partial Public Class frmWizardEvaluationSoilMate
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Fills a combo from Table, filtered where WhereCol equals WhereID, showing ColDisp with ColID
    ''' as the value, sorted ascending and preselecting SelectedID. Failure is reported only by a
    ''' message box carrying the data utility's lastError, so callers cannot tell it happened.
    ''' </summary>
    Private Sub LoadComboPlus(ByVal Combo As ComboBox,
                              ByVal Table As String,
                              ByVal SelectedID As Object,
                              ByVal WhereCol As String,
                              ByVal WhereID As Long,
                              ByVal ColID As String,
                              ByVal ColDisp As String)
        If Not m_dataUtil.populateCombo(Combo, _
                                        Table, _
                                        WhereCol, _
                                        WhereID, _
                                        ColID, _
                                        ColDisp, _
                                        "", _
                                        SortSequences.Ascending, _
                                        SelectedID, False) Then
            MessageBox.Show("Error: loading combo '" & _
                            Combo.Name & _
                            "' for Table '" & _
                            Table & "'" & ControlChars.NewLine & m_dataUtil.lastError, _
                            ApplicationTitle, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation)
        End If
    End Sub


#Region "Grain N"

    ''' <summary>
    ''' Clears the growth-stage combo first. If no crop is selected or the crop is not found, it is
    ''' left empty and the working harvest index and NTE values are not touched.
    ''' </summary>
    Private Sub loadGrowthStages(ByVal myCropID As Integer?)
        Try
            combo_GrowthStage.Items.Clear()
            Dim db As New SoilMate_LinqDataContext(g_connectionString)

            Dim cropType As Integer?
            Dim isGrain As Boolean?
            Dim isOilSeed As Boolean?
            Dim inGrowthStage As Boolean?

            If myCropID.HasValue Then 'crop selected
                ' FirstOrDefault on the nullable crop type yields Nothing for an unknown crop ID,
                ' which skips everything below.
                cropType = (From x In db.Ref_Crops Where x.CropID = myCropID Select x.CropTypeID).FirstOrDefault

                If cropType.HasValue Then
                    GrainN.populateGrowthStage(combo_GrowthStage, cropType)

                    ' cropType has a value here, so these comparisons give definite True or False
                    ' rather than Nothing.
                    isGrain = (cropType = 2)
                    isOilSeed = (cropType = 10)
                    inGrowthStage = isGrain Or isOilSeed

                    ' The growth-stage path needs both a matching crop type and In-crop N checked.
                    ' For example, type 2 with the box unchecked falls to the Else branch.
                    inGrowthStage = inGrowthStage And chk_InCropN.Checked
                    'less yield goal
                    If inGrowthStage Then
                        m_tmpHI = GrainN.returnTemporaryHarvestIndex(cropType)
                        ' With no stage selected, m_tmpNTE keeps whatever value it held before.
                        If Not combo_GrowthStage.SelectedItem Is Nothing Then
                            m_tmpNTE = GrainN.returnNTEFromGrowthStage(combo_GrowthStage.SelectedItem)
                        End If

                    Else
                        ' The evaluation's model IDs decide below between the grain and cotton
                        ' target fields.
                        Dim modelIDs As List(Of Integer) = (From x In db.EvaluationEvalModels Where x.EvaluationID = m_evaluation.ID Select x.EvalModelID).ToList()

                        'yield & protein
                        Dim prevYield As Decimal
                        ' Both locals start at 0 and only take the prelogged targets when those
                        ' have values.
                        Dim prevProtein As Decimal

                        If Me.m_labTestPreloggedUtil.LabTestPrelogged.TargetYield.HasValue Then
                            prevYield = Me.m_labTestPreloggedUtil.LabTestPrelogged.TargetYield.Value
                        End If

                        If Me.m_labTestPreloggedUtil.LabTestPrelogged.TargetProtein.HasValue Then
                            prevProtein = Me.m_labTestPreloggedUtil.LabTestPrelogged.TargetProtein.Value
                        End If

                        ' The target boxes are overwritten only when this call returns True. The
                        ' values written are the locals as they stand after the call.
                        If Me.m_labTestPreloggedUtil.getDefaultTargetYieldProtein(Me.m_location, _
                                                                                  Me.m_evaluation, _
                                                                                  prevProtein, _
                                                                                  prevYield) Then
                            Me.text_GrainTargetProtein.Text = prevProtein
                            Me.text_GrainTargetYield.Text = prevYield
                        End If


                        ' Model 17 selects the grain path and forces In-crop N off.
                        If modelIDs.Contains(17) Then
                            chk_InCropN.Checked = False

                            Dim grainInfo As GrainN.GrainExtraInfo
                            ' NTE and harvest index come from the crop and the target protein text
                            ' with its low and high range.
                            grainInfo = GrainN.returnNTENonInCropN(myCropID, Me.text_GrainTargetProtein.Text, Me.text_GrainTargetProteinLow.Text, Me.text_GrainTargetProteinHigh.Text)


                            m_tmpHI = grainInfo.HI
                            m_tmpNTE = grainInfo.NTE

                            ' These assignments come after HI and NTE are copied, so they do not
                            ' change m_tmpHI or m_tmpNTE.
                            grainInfo.Yield = prevYield
                            grainInfo.Protein = prevProtein

                            ' With variance on, ranges are recomputed only when a variance is
                            ' entered. With variance off, low and high both equal the target, e.g.
                            ' 3.5 gives 3.5 and 3.5.
                            If chkVariance.Checked Then
                                If Not StrComp(Me.text_YieldVariance.Text, "") = 0 Then
                                    resetTargetVariance()
                                End If
                            Else
                                Me.text_GrainTargetYieldLow.Text = prevYield
                                Me.text_GrainTargetYieldHigh.Text = prevYield
                            End If

                        Else

                            ' Cotton path: low and high come from the prelogged test when present,
                            ' otherwise they equal the target yield.
                            Me.text_CottonTargetYield.Text = prevYield
                            If chkVarianceCotton.Checked Then
                                Call resetTargetVarianceCotton()
                            Else
                                If Me.m_labTestPreloggedUtil.LabTestPrelogged.TargetYieldLow.HasValue Then
                                    Me.text_CottonTargetYieldLow.Text = Me.m_labTestPreloggedUtil.LabTestPrelogged.TargetYieldLow.Value
                                Else
                                    Me.text_CottonTargetYieldLow.Text = prevYield
                                End If

                                If Me.m_labTestPreloggedUtil.LabTestPrelogged.TargetYieldHigh.HasValue Then
                                    Me.text_CottonTargetYieldHigh.Text = Me.m_labTestPreloggedUtil.LabTestPrelogged.TargetYieldHigh.Value
                                Else
                                    Me.text_CottonTargetYieldHigh.Text = prevYield
                                End If
                            End If
                        End If

                    End If

                End If

            End If


        Catch ex As Exception
            ' Any failure in the lookups or field updates ends here with a generic message; the
            ' exception detail is not shown.
            MsgBox("Could not load growth stages.", MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, "Growth Stages")
        End Try
    End Sub


    ''' <summary>
    ''' Joins the codes of every test type for the prelogged test's lab, ordered by code, with '|'.
    ''' The default goes first: default "X" with codes A and B gives "X|A|B"; with no codes, "X|".
    ''' An empty default gives "A|B", or "" when there are no codes.
    ''' </summary>
    Private Function listAssociatedProducts(ByVal defaultValue As String) As String
        Dim retVal As String

        Dim db As New SoilMate_LinqDataContext(g_connectionString)

        Dim productList As String = ""

        Try
            Dim matches = (From x In db.TestTypes Where x.LabID = Me.m_labTestPreloggedUtil.LabTestPrelogged.LabID Order By x.Code Select New With {.TestTypeID = x.TestTypeID, .Code = x.Code}).ToList()
            If matches.Count > 0 Then
                For Each product In matches
                    If productList = "" Then
                        productList = product.Code.ToString()
                    Else
                        productList &= "|" & product.Code.ToString()
                    End If
                Next

            End If
        Catch ex As Exception
            ' On a query error the message is shown and only the default part, if any, is
            ' returned.
            MsgBox(ex.Message)
        End Try

        If defaultValue <> "" Then
            If productList <> "" Then
                productList = defaultValue & "|" & productList
            Else
                productList = defaultValue & "|"
            End If
        End If

        retVal = productList

        Return retVal
    End Function

    ''' <summary>
    ''' Builds "Name [ID]" entries joined by '|'. Candidates start as evaluations of the user's
    ''' licensed enterprises that are active and not in development; isSurface only controls whether
    ''' the missing-favourites message appears.
    ''' </summary>
    Private Function listEvaluations(ByVal defaultValue As String, isSurface As Boolean) As String
        Dim retVal As String

        Dim db As New SoilMate_LinqDataContext(g_connectionString)

        Dim evalList As String = ""

        Dim lEvaluationList As List(Of Integer)

        Dim licencedEnterprises() As String = Split(g_currentUserLicenceDetail.LicencedEnterprises(), ",")

        lEvaluationList = _
            (From x In db.EvaluationEnterprises Where _
                        licencedEnterprises.Contains(x.EnterpriseID) _
                        And x.Evaluation.Active = True And x.Evaluation.IsDevelopment = False Select x.EvaluationID).ToList()


        If chkFavEval.Checked = True Then
            ' Favourites replace the licensed list outright, so they skip the licence and
            ' development filters. Only the Active filter below still applies.
            Dim lFavEvalIDs = (From x In db.AdviserEvaluations Where x.AdviserID = g_currentUserAdviserID Select x.EvaluationID).ToList
            If lFavEvalIDs.Count > 0 Then
                lEvaluationList = lFavEvalIDs
            Else
                If isSurface Then
                    MsgBox("No Evaluation favourites were detected.", MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, "Evaluation")
                End If
            End If
        End If

        ' Contains becomes a SQL IN with one parameter per ID, and SQL Server allows at most 2100
        ' parameters per command. Longer lists are cut to their first 2000 entries.
        If lEvaluationList.Count > 2100 Then
            lEvaluationList = (From x In lEvaluationList Select x Take 2000).ToList
        End If

        Try
            ' Entries are ordered by evaluation name.
            Dim matches = (From x In db.Evaluations Where x.Active = True And lEvaluationList.Contains(x.EvaluationID) Order By x.EvaluationName Select New With {.EvaluationID = x.EvaluationID, .EvaluationName = x.EvaluationName}).ToList()
            If matches.Count > 0 Then
                For Each record In matches
                    If evalList = "" Then
                        evalList = record.EvaluationName & " [" & record.EvaluationID.ToString() & "]"
                    Else
                        evalList &= "|" & record.EvaluationName & " [" & record.EvaluationID.ToString() & "]"
                    End If

                Next

            End If


        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        retVal = evalList


        Return retVal
    End Function

    ''' <summary>
    ''' Returns column 1 of the first TestType row for the ID. It returns "" when the ID is Nothing
    ''' or no table comes back.
    ''' </summary>
    Private Function getProductCode(ByVal ProductID As Integer?) As String
        Dim retVal As String = ""
        If Not ProductID Is Nothing Then
            Dim productTable As DataTable = m_dataUtil.getData("TestType", "TestTypeID", ProductID)
            If Not productTable Is Nothing Then
                retVal = productTable.Rows(0).Item(1).ToString
            End If
        End If

        Return retVal
    End Function


    ''' <summary>
    ''' Returns column 2 of the first Evaluation row followed by column 0 in brackets. It returns ""
    ''' when the ID is Nothing or no table comes back.
    ''' </summary>
    Private Function getEvaluation(ByVal EvaluationID As Integer?) As String
        Dim retVal As String = ""
        If Not EvaluationID Is Nothing Then
            Dim evaluationTable As DataTable = m_dataUtil.getData("Evaluation", "EvaluationID", EvaluationID)
            If Not evaluationTable Is Nothing Then
                retVal = evaluationTable.Rows(0).Item(2).ToString & " [" & evaluationTable.Rows(0).Item(0).ToString & "]"
            End If
        End If

        Return retVal
    End Function

#End Region

End Class
