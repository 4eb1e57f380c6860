' Builds a generic soil evaluation for one enterprise. It appends analyte rows to the evaluation's
' Extra analyte collection and fills the class's m_Generic_*, m_Desired*, m_Pie_*, m_Cation_* and
' base-saturation fields. Each row takes a reading from
' m_localRecommendationEvaluation.getAnalyteValue, passes it to getAnalyteStatus with a low and a
' high bound, and copies the actual status to the adjusted status. Targets come from fixed
' numbers, from Ref_Generic_Lookups rows read through SoilMate_LinqDataContext, from the CA, MG
' and K desired analytes, and from m_localRecommendationSoilMate. Several steps read fields such
' as m_TotalExchCapacity, m_Desired_Mg and m_Desired_K, so the values those fields hold when the
' method is called shape the results.
Imports SoilMate.CalcGeneric
Imports SoilMate.Linq

Namespace EvaluationModel

    Partial Public Class EvaluationModelSMSoilGeneric
        Implements IEvaluationModel

#Region "Generic"
        ''' <summary>
        ''' Work is done only when the licence adviser's primary enterprise is 16. For any other
        ''' enterprise no rows are added and no fields change, and the function still returns True,
        ''' so callers cannot tell from the result whether anything was evaluated.
        ''' </summary>
        Private Function doCalcGeneric() As Boolean
            Select Case modMain.g_currentUserLicenceDetail.licenceAdviser.primaryEnterpriseID
                Case 16
                    ' This data context serves only the two Ref_Generic_Lookups queries below, one
                    ' for the Olsen range and one for the Bray2 target.
                    Dim sdc As New SoilMate_LinqDataContext(g_connectionString)

                    Dim l_localRecommendationEvaluationAnalyte As SoilMate.Recommendation.localRecommendationEvaluationAnalyte

                    ' Add appends a new entry and returns it, so each block below fills one fresh
                    ' row, and the order of the blocks sets the order of rows in the collection.
                    l_localRecommendationEvaluationAnalyte = Me.m_localRecommendationEvaluation.Extra.localRecommendationEvaluationAnalyteCollection.Add

                    With l_localRecommendationEvaluationAnalyte
                        .analyteID = 380 'total exchange capacity
                        .analyteSource = SoilMate.Recommendation.AnalyteSources.Range
                        .evalModelIOMode = SoilMate.Recommendation.EvalModelIOModes.IO
                        .analyteResult = m_localRecommendationEvaluation.getAnalyteValue(TOTAL_EXCH_CAPACITY, Nothing)
                        ' The two numbers are the low and high bounds handed to getAnalyteStatus,
                        ' here a range of 12 to 25.
                        .actualAnalyteStatus = getAnalyteStatus(.analyteResult, 12, 25)
                        .adjustedAnalyteStatus = .actualAnalyteStatus
                    End With

                    l_localRecommendationEvaluationAnalyte = Me.m_localRecommendationEvaluation.Extra.localRecommendationEvaluationAnalyteCollection.Add
                    With l_localRecommendationEvaluationAnalyte
                        .analyteID = 400
                        .analyteSource = SoilMate.Recommendation.AnalyteSources.Range
                        .evalModelIOMode = SoilMate.Recommendation.EvalModelIOModes.IO
                        .analyteResult = m_localRecommendationEvaluation.getAnalyteValue(COLLOIDAL_ORGANIC_MATTER, Nothing)
                        .actualAnalyteStatus = getAnalyteStatus(.analyteResult, 4, 6)
                        .adjustedAnalyteStatus = .actualAnalyteStatus
                    End With

                    l_localRecommendationEvaluationAnalyte = Me.m_localRecommendationEvaluation.Extra.localRecommendationEvaluationAnalyteCollection.Add
                    With l_localRecommendationEvaluationAnalyte
                        .analyteID = 3
                        .analyteSource = SoilMate.Recommendation.AnalyteSources.Range
                        .evalModelIOMode = SoilMate.Recommendation.EvalModelIOModes.IO
                        .analyteResult = m_localRecommendationEvaluation.getAnalyteValue(3, Nothing) 'pH (CaCl2)
                        .actualAnalyteStatus = getAnalyteStatus(.analyteResult, 6, 6.5)
                        .adjustedAnalyteStatus = .actualAnalyteStatus
                    End With

                    'P recover
                    l_localRecommendationEvaluationAnalyte = Me.m_localRecommendationEvaluation.Extra.localRecommendationEvaluationAnalyteCollection.Add
                    With l_localRecommendationEvaluationAnalyte
                        .analyteID = 402
                        .analyteSource = SoilMate.Recommendation.AnalyteSources.Range
                        .evalModelIOMode = SoilMate.Recommendation.EvalModelIOModes.IO
                        .analyteResult = m_localRecommendationEvaluation.getAnalyteValue(P_RECOVERY, Nothing)
                        ' Passing 100 as both bounds collapses the range to a single target. The
                        ' same pattern recurs below wherever a desired value is passed twice.
                        .actualAnalyteStatus = getAnalyteStatus(.analyteResult, 100, 100)
                        .adjustedAnalyteStatus = .actualAnalyteStatus
                    End With

                    ' The nitrogen shortfall is measured against a fixed target of 90. When the
                    ' reading has no value, m_Generic_N keeps whatever it held before the call.
                    Dim l_n_found As Double? = 0 '<--- Nitrogen found
                    Dim l_n_desired As Double = 90 '<--- Nitrogen desired
                    l_n_found = Me.m_localRecommendationEvaluation.getAnalyteValue(NITROGEN, Nothing)
                    If l_n_found.HasValue Then
                        ' For example, a reading of 70 gives 90 - 70 = 20. A reading of 110 gives
                        ' -20, which the next line clamps to 0 so that a surplus never becomes a
                        ' negative requirement.
                        m_Generic_N = l_n_desired - l_n_found
                        If m_Generic_N < 0 Then m_Generic_N = 0 'smr 4038
                    End If

                    l_localRecommendationEvaluationAnalyte = Me.m_localRecommendationEvaluation.Extra.localRecommendationEvaluationAnalyteCollection.Add
                    With l_localRecommendationEvaluationAnalyte
                        .analyteID = 9
                        .analyteSource = SoilMate.Recommendation.AnalyteSources.Range
                        .evalModelIOMode = SoilMate.Recommendation.EvalModelIOModes.IO
                        .analyteResult = m_localRecommendationEvaluation.getAnalyteValue(9, Nothing)
                        .actualAnalyteStatus = getAnalyteStatus(.analyteResult, 20, 30)
                        .adjustedAnalyteStatus = .actualAnalyteStatus
                    End With

                    ' desiredOlsen stays empty when no lookup row matches the evaluation's crop
                    ' and analyte 14. Unlike the Bray2 query below, this query does not filter by
                    ' enterprise.
                    Dim desiredOlsen As String = ""
                    Dim desOlsen As Ref_Generic_Lookup = (From x In sdc.Ref_Generic_Lookups Where x.CropID = Me.m_localRecommendationEvaluation.Evaluation.CropID And x.AnalyteID = 14 Select x).FirstOrDefault
                    If desOlsen IsNot Nothing Then
                        Dim d1 As Double = 0.0
                        Dim d2 As Double = 0.0
                        ' The desired value is rounded first and then widened by 5 each way, so a
                        ' Desired of 32.4 rounds to 32 and gives the text "27 - 37". The lookup
                        ' row must carry a Desired value for .Value to succeed.
                        d1 = Math.Round(Convert.ToDouble(desOlsen.Desired.Value)) - 5
                        d2 = Math.Round(Convert.ToDouble(desOlsen.Desired.Value)) + 5
                        desiredOlsen = CStr(d1) & " - " & CStr(d2)
                    End If

                    ' m_DesiredPOlsen is set only when the Olsen reading is above 0.00001.
                    ' Otherwise it keeps its earlier value, even when a lookup range was built.
                    Dim l_olsen As Double = m_localRecommendationEvaluation.getAnalyteValue(14, Nothing)
                    If l_olsen > 0.00001 Then
                        m_DesiredPOlsen = desiredOlsen
                    End If

                    ' The Bray2 target is looked up by enterprise, crop and analyte. With no
                    ' matching row, no Bray2 row is added and m_DesiredPBray2 and m_Generic_P are
                    ' left unchanged.
                    Dim desBray2 As Ref_Generic_Lookup = (From x In sdc.Ref_Generic_Lookups Where x.EnterpriseID = g_currentUserLicenceDetail.licenceAdviser.primaryEnterpriseID And x.CropID = Me.m_localRecommendationEvaluation.Evaluation.CropID And x.AnalyteID = P_BRAY2 Select x).FirstOrDefault
                    If Not desBray2 Is Nothing Then
                        l_localRecommendationEvaluationAnalyte = Me.m_localRecommendationEvaluation.Extra.localRecommendationEvaluationAnalyteCollection.Add
                        With l_localRecommendationEvaluationAnalyte
                            .analyteID = 406
                            .analyteSource = SoilMate.Recommendation.AnalyteSources.Range
                            .evalModelIOMode = SoilMate.Recommendation.EvalModelIOModes.IO
                            .analyteResult = m_localRecommendationEvaluation.getAnalyteValue(P_BRAY2, Nothing)
                            ' The lookup's Desired is divided by 2.22 and used as both bounds, so
                            ' a Desired of 44.4 gives a target of 20.
                            .actualAnalyteStatus = getAnalyteStatus(.analyteResult, desBray2.Desired / 2.22, desBray2.Desired / 2.22)
                            .adjustedAnalyteStatus = .actualAnalyteStatus
                            m_DesiredPBray2 = desBray2.Desired / 2.22
                            ' Continuing the example, a reading of 15 gives m_Generic_P = 20 - 15
                            ' = 5. Any reading above 20 is clamped to 0 on the next line.
                            m_Generic_P = m_DesiredPBray2 - .analyteResult
                            If m_Generic_P < 0 Then m_Generic_P = 0 'smr 4038
                        End With
                    End If

                    ' The calcium base-saturation target depends on m_TotalExchCapacity as it
                    ' stands at this point: 6.5 gives 60, while 7.0 or more gives 68. The result
                    ' feeds Ca_AC_Basesat and the Ca row further down.
                    If m_TotalExchCapacity < 7.0# Then
                        m_BaseSaturation_Ca = 60
                    Else
                        m_BaseSaturation_Ca = 68
                    End If

                    l_localRecommendationEvaluationAnalyte = Me.m_localRecommendationEvaluation.Extra.localRecommendationEvaluationAnalyteCollection.Add
                    With l_localRecommendationEvaluationAnalyte
                        .analyteID = 384
                        .analyteSource = SoilMate.Recommendation.AnalyteSources.Range
                        .evalModelIOMode = SoilMate.Recommendation.EvalModelIOModes.IO
                        .analyteResult = m_localRecommendationEvaluation.getAnalyteValue(CA_FOUND, Nothing)
                        ' The Ca desired value is fetched for each bound, again for the shortfall,
                        ' and again for m_DesiredCa. Each of these calls goes back to
                        ' getAnalyteValue rather than reusing one value.
                        .actualAnalyteStatus = getAnalyteStatus(.analyteResult, m_localRecommendationEvaluation.getAnalyteValue(CA_DESIRED, Nothing), m_localRecommendationEvaluation.getAnalyteValue(CA_DESIRED, Nothing))
                        .adjustedAnalyteStatus = .actualAnalyteStatus
                        m_Generic_Ca = m_localRecommendationEvaluation.getAnalyteValue(CA_DESIRED, Nothing) - .analyteResult
                        If m_Generic_Ca < 0 Then m_Generic_Ca = 0 'smr 4038
                    End With
                    m_DesiredCa = m_localRecommendationEvaluation.getAnalyteValue(CA_DESIRED, Nothing)
                    ' m_Desired_Mg is assigned only in the Mg block below, so these lines use
                    ' whatever it held before this call. The two formulas invert each other: with
                    ' m_Desired_Mg 480 and capacity 10, m_Pie_Mg is (2 / 10) * 100 / 1.123 ≈
                    ' 17.81, and m_Cation_Mg is 10 * 240 * 17.81 / 100 * 1.123 ≈ 480, which is
                    ' m_Desired_Mg again.
                    m_Pie_Mg = (m_Desired_Mg / 240) / m_TotalExchCapacity * 100 / 1.123
                    m_Cation_Mg = m_TotalExchCapacity * 240 * m_Pie_Mg / 100 * 1.123

                    l_localRecommendationEvaluationAnalyte = Me.m_localRecommendationEvaluation.Extra.localRecommendationEvaluationAnalyteCollection.Add
                    With l_localRecommendationEvaluationAnalyte
                        .analyteID = 386
                        .analyteSource = SoilMate.Recommendation.AnalyteSources.Range
                        .evalModelIOMode = SoilMate.Recommendation.EvalModelIOModes.IO
                        .analyteResult = m_localRecommendationEvaluation.getAnalyteValue(MG_FOUND, Nothing)
                        .actualAnalyteStatus = getAnalyteStatus(.analyteResult, m_localRecommendationEvaluation.getAnalyteValue(MG_DESIRED, Nothing), m_localRecommendationEvaluation.getAnalyteValue(MG_DESIRED, Nothing))
                        .adjustedAnalyteStatus = .actualAnalyteStatus
                        m_Generic_Mg = m_localRecommendationEvaluation.getAnalyteValue(MG_DESIRED, Nothing) - .analyteResult
                        If m_Generic_Mg < 0 Then m_Generic_Mg = 0 'smr 4038
                        m_Desired_Mg = m_localRecommendationEvaluation.getAnalyteValue(MG_DESIRED, Nothing)
                    End With
                    ' These are the same paired formulas as for Mg, with 780 in place of 240. They
                    ' read m_Desired_K before the K block below updates it, so m_Cation_K comes
                    ' back to the prior m_Desired_K.
                    m_Pie_K = (m_Desired_K / 780) / m_TotalExchCapacity * 100 / 1.123
                    m_Cation_K = m_TotalExchCapacity * 780 * m_Pie_K / 100 * 1.123

                    l_localRecommendationEvaluationAnalyte = Me.m_localRecommendationEvaluation.Extra.localRecommendationEvaluationAnalyteCollection.Add
                    With l_localRecommendationEvaluationAnalyte
                        .analyteID = 388
                        .analyteSource = SoilMate.Recommendation.AnalyteSources.Range
                        .evalModelIOMode = SoilMate.Recommendation.EvalModelIOModes.IO
                        .analyteResult = m_localRecommendationEvaluation.getAnalyteValue(K_FOUND, Nothing)
                        .actualAnalyteStatus = getAnalyteStatus(.analyteResult, m_localRecommendationEvaluation.getAnalyteValue(K_DESIRED, Nothing), m_localRecommendationEvaluation.getAnalyteValue(K_DESIRED, Nothing))
                        .adjustedAnalyteStatus = .actualAnalyteStatus
                        m_Generic_K = m_localRecommendationEvaluation.getAnalyteValue(K_DESIRED, Nothing) - .analyteResult
                        If m_Generic_K < 0 Then m_Generic_K = 0 'smr 4038
                        m_Desired_K = m_localRecommendationEvaluation.getAnalyteValue(K_DESIRED, Nothing)
                    End With

                    l_localRecommendationEvaluationAnalyte = Me.m_localRecommendationEvaluation.Extra.localRecommendationEvaluationAnalyteCollection.Add
                    With l_localRecommendationEvaluationAnalyte
                        .analyteID = 403
                        .analyteSource = SoilMate.Recommendation.AnalyteSources.Range
                        .evalModelIOMode = SoilMate.Recommendation.EvalModelIOModes.IO
                        .analyteResult = m_localRecommendationEvaluation.getAnalyteValue(SODIUM, Nothing)
                        ' The sodium target is derived from the reading itself, reading * 0.89 /
                        ' 2, and is passed as both bounds. A reading of 10 gives a target of 4.45.
                        .actualAnalyteStatus = getAnalyteStatus(.analyteResult, .analyteResult * 0.89 / 2, .analyteResult * 0.89 / 2)
                        .adjustedAnalyteStatus = .actualAnalyteStatus
                        ' With that example the difference is 4.45 - 10 = -5.55, which is clamped
                        ' to 0. For any non-negative reading the target sits below the reading, so
                        ' m_Generic_Na ends at 0.
                        m_Generic_Na = .analyteResult * 0.89 / 2 - .analyteResult
                        If m_Generic_Na < 0 Then m_Generic_Na = 0 'smr 4038
                        m_DesiredNa = .analyteResult * 0.89 / 2
                    End With

                    l_localRecommendationEvaluationAnalyte = Me.m_localRecommendationEvaluation.Extra.localRecommendationEvaluationAnalyteCollection.Add
                    With l_localRecommendationEvaluationAnalyte
                        .analyteID = 395
                        .analyteSource = SoilMate.Recommendation.AnalyteSources.Range
                        .evalModelIOMode = SoilMate.Recommendation.EvalModelIOModes.IO
                        .analyteResult = m_localRecommendationEvaluation.getAnalyteValue(EXCH_H, Nothing)
                        ' ExchHPct must carry a value at this point, because its .Value is read
                        ' for both bounds of a single target.
                        .actualAnalyteStatus = getAnalyteStatus(.analyteResult, m_localRecommendationSoilMate.ExchHPct.Value, m_localRecommendationSoilMate.ExchHPct.Value)
                        .adjustedAnalyteStatus = .actualAnalyteStatus
                    End With

                    'SMR 3485
                    Dim l_soil_Ca As Double? = Nothing ' <--- Ca from Soil solution with units of meq/100g of soil 
                    Dim l_soil_Mg As Double? = Nothing ' <--- Mg from Soil solution with units of meq/100g of soil 
                    Dim Ca_AC_Basesat As Double? = Nothing
                    Dim l_CaO As Double? = Nothing '<--- Lime required (Ca) In kg CaO/ha
                    Dim l_MgO As Double? = Nothing '<--- Lime required (Mg) in kg MgO
                    Dim desiredCa As Double? = Nothing
                    Dim desiredMgBasesat As Double? = Nothing
                    Dim l_soil_K As Double? = Nothing ' <--- K from Soil solution with units of meq/100g of soil 
                    Dim l_soil_Na As Double? = Nothing
                    Dim desiredNa As Double? = Nothing
                    Dim l_K As Double? = Nothing   '<--- Lime required (K) in kg K
                    Dim l_H As Double? = Nothing   '<--- Lime Required based on ExchH Target
                    Dim l_soil_H As Double? = Nothing
                    Dim desiredCa_BaseSat As Double? = Nothing
                    Dim l_Desired_Ca_Mg_Ratio As Double? = Nothing
                    Dim l_Ca_Mg_Ratio As Double? = Nothing

                    ' These readings are Nullable, so a missing Ca or Mg reading flows through as
                    ' Nothing into the ratio and into the row results below.
                    l_soil_Ca = m_localRecommendationEvaluation.getAnalyteValue(CA_6070, Nothing)
                    l_soil_Mg = m_localRecommendationEvaluation.getAnalyteValue(MG_1020, Nothing)
                    ' The ratio is computed only for a positive Mg reading, which keeps zero out
                    ' of the divisor. Under VB Nullable arithmetic, a missing Ca gives Nothing.
                    ' For example, Ca 6 and Mg 2 give a ratio of 3.
                    If l_soil_Mg.HasValue Then
                        If l_soil_Mg > 0 Then
                            'SMR 2707
                            l_Ca_Mg_Ratio = l_soil_Ca / l_soil_Mg
                        End If
                    End If

                    Ca_AC_Basesat = m_BaseSaturation_Ca
                    desiredMgBasesat = m_localRecommendationEvaluation.getAnalyteValue(MG_DESIRED, Nothing)
                    'SMR 2893
                    m_Mg_BaseSat_Desired = (desiredMgBasesat / 240) / m_TotalExchCapacity * 100 / 1.123
                    ' Continuing the example, a Ca target of 60 divided by 8.90 gives a desired
                    ' Ca:Mg ratio of about 6.74. Without a positive Mg target the ratio stays
                    ' Nothing and is passed as Nothing to getAnalyteStatus below.
                    If m_Mg_BaseSat_Desired.HasValue Then
                        If m_Mg_BaseSat_Desired > 0 Then
                            l_Desired_Ca_Mg_Ratio = Ca_AC_Basesat / m_Mg_BaseSat_Desired
                        End If
                    End If

                    l_localRecommendationEvaluationAnalyte = Me.m_localRecommendationEvaluation.Extra.localRecommendationEvaluationAnalyteCollection.Add
                    With l_localRecommendationEvaluationAnalyte
                        .analyteID = 63
                        .analyteSource = SoilMate.Recommendation.AnalyteSources.Range
                        .evalModelIOMode = SoilMate.Recommendation.EvalModelIOModes.IO
                        .analyteResult = l_Ca_Mg_Ratio
                        ' Either the found ratio or the desired ratio may be Nothing here, and the
                        ' row is added in both cases.
                        .actualAnalyteStatus = getAnalyteStatus(.analyteResult, l_Desired_Ca_Mg_Ratio, l_Desired_Ca_Mg_Ratio)
                        .adjustedAnalyteStatus = .actualAnalyteStatus
                    End With

                    l_localRecommendationEvaluationAnalyte = Me.m_localRecommendationEvaluation.Extra.localRecommendationEvaluationAnalyteCollection.Add
                    With l_localRecommendationEvaluationAnalyte
                        .analyteID = 302
                        .analyteSource = SoilMate.Recommendation.AnalyteSources.Range
                        .evalModelIOMode = SoilMate.Recommendation.EvalModelIOModes.IO
                        .analyteResult = l_soil_Ca
                        ' Ca_AC_Basesat is the 60 or 68 chosen from the exchange capacity above,
                        ' used here as a single target.
                        .actualAnalyteStatus = getAnalyteStatus(.analyteResult, Ca_AC_Basesat, Ca_AC_Basesat)
                        .adjustedAnalyteStatus = .actualAnalyteStatus
                    End With

                    l_localRecommendationEvaluationAnalyte = Me.m_localRecommendationEvaluation.Extra.localRecommendationEvaluationAnalyteCollection.Add
                    With l_localRecommendationEvaluationAnalyte
                        .analyteID = 303
                        .analyteSource = SoilMate.Recommendation.AnalyteSources.Range
                        .evalModelIOMode = SoilMate.Recommendation.EvalModelIOModes.IO
                        .analyteResult = l_soil_Mg
                        .actualAnalyteStatus = getAnalyteStatus(.analyteResult, m_Mg_BaseSat_Desired, m_Mg_BaseSat_Desired)
                        .adjustedAnalyteStatus = .actualAnalyteStatus
                    End With

                    Dim desiredK_BaseSat As Double? = Nothing
                    l_soil_K = m_localRecommendationEvaluation.getAnalyteValue(K_25, Nothing)
                    desiredK_BaseSat = m_localRecommendationEvaluation.getAnalyteValue(K_DESIRED, Nothing)
                    ' The K base-saturation target uses the Mg formula with 780. For example, a
                    ' desired K of 780 with capacity 10 gives about 8.90.
                    m_K_BaseSat_Desired = (desiredK_BaseSat / 780) / m_TotalExchCapacity * 100 / 1.123

                    l_localRecommendationEvaluationAnalyte = Me.m_localRecommendationEvaluation.Extra.localRecommendationEvaluationAnalyteCollection.Add
                    With l_localRecommendationEvaluationAnalyte
                        .analyteID = 304
                        .analyteSource = SoilMate.Recommendation.AnalyteSources.Range
                        .evalModelIOMode = SoilMate.Recommendation.EvalModelIOModes.IO
                        .analyteResult = l_soil_K
                        .actualAnalyteStatus = getAnalyteStatus(.analyteResult, m_K_BaseSat_Desired, m_K_BaseSat_Desired)
                        .adjustedAnalyteStatus = .actualAnalyteStatus
                    End With

                    Dim desiredNa_BaseSat As Double? = Nothing
                    l_soil_Na = m_localRecommendationEvaluation.getAnalyteValue(NA_0530, Nothing)
                    ' The sodium target comes from the SoilMate recommendation settings rather
                    ' than from an analyte reading.
                    desiredNa = m_localRecommendationSoilMate.SodiumBaseSatPct

                    l_localRecommendationEvaluationAnalyte = Me.m_localRecommendationEvaluation.Extra.localRecommendationEvaluationAnalyteCollection.Add
                    With l_localRecommendationEvaluationAnalyte
                        .analyteID = 305
                        .analyteSource = SoilMate.Recommendation.AnalyteSources.Range
                        .evalModelIOMode = SoilMate.Recommendation.EvalModelIOModes.IO
                        .analyteResult = l_soil_Na
                        ' Without a sodium setting, the row keeps only its result, and both
                        ' statuses stay at whatever Add gave them.
                        If desiredNa.HasValue Then
                            .actualAnalyteStatus = getAnalyteStatus(.analyteResult, desiredNa, desiredNa)
                            .adjustedAnalyteStatus = .actualAnalyteStatus
                        End If
                    End With
            End Select
            Return True
        End Function
#End Region


    End Class

End Namespace
