' Converts one sample's soil analyte readings, together with element balances and an exchange
' capacity held in class fields, into per-hectare application rates for fourteen base fertilisers,
' then replaces m_baseFertilserCollection with one row per fertiliser. Each trace element runs
' through the same chain: a shortfall below a target, conversion to a product amount, a
' minimum-worth-applying gate, a cap, and the smaller of gate result and cap. Magnesium, lime,
' potash and phosphate follow tiered rules driven by pH and base saturation. Every applied rate is
' added to a running total, which then scales each rate into kilograms per tonne of blend and an
' element fraction. Several intermediate results are also stored in class fields: the m_calcReq_
' values, _limeRate, m_gypsumRate and the lime and dolomite flags.
Option Strict On
Option Explicit On

Imports SoilMate.Linq

Namespace EvaluationModel
    Partial Public Class EvaluationModelSMSoilGeneric : Implements IEvaluationModel

        ''' <summary>
        ''' Must run after m_Generic_Mg, m_Generic_K, m_Generic_Ca, m_Generic_P and
        ''' m_TotalExchCapacity hold this sample's values, because they are read but not set here.
        ''' Comparisons on Nullable(Of Decimal) are lifted: when an analyte is missing, the
        ''' comparison yields Nothing, which an If treats as False, so a missing value takes the
        ''' Else branch of the test it appears in.
        ''' </summary>
        Public Sub calculateFertiliserRecommendation()

            ' Sum of every rate placed in the blend, including rates forced to zero; the
            ' kg-per-tonne and percentage steps divide by it. Whichever way the pH test goes,
            ' either the MAP or the DAP rate is at least 60 and all other added rates are
            ' non-negative, so the total is at least 60 when those divisions run.
            Dim fertAppRate_Total As Decimal = 0

            ' A new list is created on every call, so rows from an earlier sample never carry
            ' over; a caller still holding the previous list keeps seeing the old rows.
            m_baseFertilserCollection = New List(Of GenericBaseFertiliser)
            Dim baseFertiliser As New GenericBaseFertiliser

            ' The pH read below gates four products: cobalt and molybdenum at 7.5, and DAP and MAP
            ' at 7.51.
            Dim m_ph As Nullable(Of Decimal) = 0
            Dim fertAppRate_CobaltSulphate As Nullable(Of Decimal) = 0
            Dim co_Required As Nullable(Of Decimal) = 0
            Dim co_Limited As Nullable(Of Decimal) = 0
            Dim co_Cap As Nullable(Of Decimal) = 0
            Dim al_Value As Nullable(Of Decimal) = 0
            Dim co_Value As Nullable(Of Decimal) = 0
            Dim co_AlAdjusted As Nullable(Of Decimal) = 0

            ' ALUMINIUM / COBALT
            al_Value = CType(m_localRecommendationEvaluation.getAnalyteValue(ALUMINIUM, Nothing), Nullable(Of Decimal))
            ' Cobalt counts only when aluminium is above 0.1; otherwise the adjusted cobalt is 0
            ' and no cobalt sulphate is applied, and a missing aluminium reading takes the same
            ' zero path.
            co_Value = CType(m_localRecommendationEvaluation.getAnalyteValue(COBALT, Nothing), Nullable(Of Decimal))

            If al_Value > 0.1 Then
                co_AlAdjusted = co_Value
            Else
                co_AlAdjusted = 0
            End If

            If co_AlAdjusted > 0.1 Then
                co_Limited = co_AlAdjusted
            Else
                co_Limited = 0
            End If

            ' Worked case with aluminium 0.3: cobalt 0.15 passes the 0.1 gate, the cap becomes
            ' 0.2, and the requirement is min(0.15, 0.2) = 0.15; cobalt 0.5 gives min(0.5, 0.2) =
            ' 0.2. Cobalt of 0.1 or less ends at 0.
            If co_Limited < 0.1 Then
                co_Cap = 0
            Else
                co_Cap = 0.2D
            End If

            If co_Limited < co_Cap Then
                co_Required = co_Limited
            Else
                co_Required = co_Cap
            End If

            ' pH
            m_ph = CType(m_localRecommendationEvaluation.getAnalyteValue(3, Nothing), Nullable(Of Decimal))

            ' Above pH 7.5 no cobalt sulphate is applied; a missing pH fails the test, so the
            ' requirement is used unchanged.
            If m_ph > 7.5 Then
                fertAppRate_CobaltSulphate = 0
            Else
                fertAppRate_CobaltSulphate = co_Required
            End If

            ' Each nutrient block adds its applied rate here as soon as it is known, so the total
            ' only grows through the method.
            fertAppRate_Total = CType(fertAppRate_Total + fertAppRate_CobaltSulphate, Decimal)

            ' MOLYBDENUM
            Dim fertAppRate_SodiumMolybdate As Nullable(Of Decimal) = 0
            Dim mo_Required As Nullable(Of Decimal) = 0
            Dim mo_Limited As Nullable(Of Decimal) = 0
            Dim mo_Cap As Nullable(Of Decimal) = 0
            Dim mo_Adjusted As Nullable(Of Decimal) = 0
            Dim mo_Value As Nullable(Of Decimal) = 0
            Dim mo_Deficient As Nullable(Of Decimal) = 0

            mo_Value = CType(m_localRecommendationEvaluation.getAnalyteValue(MOLYBDENUM, Nothing), Nullable(Of Decimal))

            ' Only a molybdenum reading above 0.5 and at most 0.8 survives the gates: above 0.8 it
            ' is zeroed, and 0.5 or less fails the later gate. A surviving value is above the
            ' 0.075 cap, so the requirement is either 0 or exactly 0.075; for example, 0.6 gives
            ' 0.075.
            If mo_Value > 0.8 Then
                mo_Deficient = 0
            Else
                mo_Deficient = mo_Value
            End If

            If mo_Value > 0.1 Then
                mo_Adjusted = mo_Deficient
            Else
                mo_Adjusted = 0
            End If

            If mo_Adjusted > 0.5 Then
                mo_Limited = mo_Adjusted
            Else
                mo_Limited = 0
            End If

            If mo_Limited < 0.1 Then
                mo_Cap = 0
            Else
                mo_Cap = 0.075D
            End If

            If mo_Limited < mo_Cap Then
                mo_Required = mo_Limited
            Else
                mo_Required = mo_Cap
            End If

            If m_ph > 7.5 Then
                fertAppRate_SodiumMolybdate = 0
            Else
                fertAppRate_SodiumMolybdate = mo_Required
            End If

            fertAppRate_Total = CType(fertAppRate_Total + fertAppRate_SodiumMolybdate, Decimal)

            ' COPPER
            Dim cu_Value As Nullable(Of Decimal) = 0
            Dim fertAppRate_CopperSulphate As Nullable(Of Decimal) = 0
            Dim cu_Limited As Nullable(Of Decimal) = 0
            Dim cu_Cap As Nullable(Of Decimal) = 0
            Dim cu_SulphateReq As Nullable(Of Decimal) = 0

            cu_Value = CType(m_localRecommendationEvaluation.getAnalyteValue(COPPER, Nothing), Nullable(Of Decimal))

            ' The copper shortfall is 2 minus the reading; a negative shortfall or one under 0.1
            ' gives 0, otherwise it is doubled into m_calcReq_Cu. Example: copper 0.5 gives (2 -
            ' 0.5) x 2 = 3.
            If (2 - cu_Value) < 0 Then
                m_calcReq_Cu = 0
            Else
                If (2 - cu_Value) < 0.1 Then
                    m_calcReq_Cu = 0
                Else
                    m_calcReq_Cu = (2 - cu_Value) * 2
                End If
            End If

            ' Shortfall times 4 is the copper sulphate amount. It must exceed 3 to count, and the
            ' cap is then 3, so the applied rate is 0 or 3. Copper 0.5 gives 12 and an applied 3;
            ' copper 1.7 gives 0.3 x 2 x 4 = 2.4, which fails the gate.
            cu_SulphateReq = m_calcReq_Cu * 4

            If cu_SulphateReq > 3 Then
                cu_Limited = cu_SulphateReq
            Else
                cu_Limited = 0
            End If

            If cu_Limited < 0.1 Then
                cu_Cap = 0
            Else
                cu_Cap = 3
            End If

            If cu_Limited < cu_Cap Then
                fertAppRate_CopperSulphate = cu_Limited
            Else
                fertAppRate_CopperSulphate = cu_Cap
            End If

            fertAppRate_Total = CType(fertAppRate_Total + fertAppRate_CopperSulphate, Decimal)

            ' BORON
            Dim fertAppRate_Borax As Nullable(Of Decimal) = 0
            Dim b_Limited As Nullable(Of Decimal) = 0
            Dim b_Cap As Nullable(Of Decimal) = 0
            Dim b_BoraxReq As Nullable(Of Decimal) = 0
            Dim b_Value As Nullable(Of Decimal) = 0

            b_Value = CType(m_localRecommendationEvaluation.getAnalyteValue(46, Nothing), Nullable(Of Decimal))

            ' Boron follows the copper pattern with a target of 0.8 and a factor of 10 into borax,
            ' so the borax rate is 0 or 3. Boron 0.6 gives (0.8 - 0.6) x 2 = 0.4, then 4, applied
            ' 3; boron 0.7 gives 0.2, then 2, applied 0.
            If (0.8 - b_Value) < 0.0 Then
                m_calcReq_B = 0
            Else
                If (0.8 - b_Value) < 0.1 Then
                    m_calcReq_B = 0
                Else
                    m_calcReq_B = CType((0.8 - b_Value) * 2, Nullable(Of Decimal))
                End If
            End If

            b_BoraxReq = m_calcReq_B * 10

            If b_BoraxReq > 3 Then
                b_Limited = b_BoraxReq
            Else
                b_Limited = 0
            End If

            If b_Limited < 0.1 Then
                b_Cap = 0
            Else
                b_Cap = 3
            End If

            If b_Limited < b_Cap Then
                fertAppRate_Borax = b_Limited
            Else
                fertAppRate_Borax = b_Cap
            End If

            fertAppRate_Total = CType(fertAppRate_Total + fertAppRate_Borax, Decimal)

            ' ZINC
            Dim zn_Value As Nullable(Of Decimal) = 0
            Dim fertAppRate_ZincSulphate As Nullable(Of Decimal) = 0
            Dim zn_Limited As Nullable(Of Decimal) = 0
            Dim zn_Cap As Nullable(Of Decimal) = 0
            Dim zn_SulphateReq As Nullable(Of Decimal) = 0

            zn_Value = CType(m_localRecommendationEvaluation.getAnalyteValue(ZINC, Nothing), Nullable(Of Decimal))

            ' Zinc uses a target of 8 and a factor of 3.125 into zinc sulphate, again gated above
            ' 3 and capped at 3. Zinc 7 gives (8 - 7) x 2 = 2, then 6.25, applied 3; zinc 7.6
            ' gives 0.8, then 2.5, applied 0.
            If (8 - zn_Value) < 0 Then
                m_calcReq_Zn = 0
            Else
                If (8 - zn_Value) < 0.1 Then
                    m_calcReq_Zn = 0
                Else
                    m_calcReq_Zn = (8 - zn_Value) * 2
                End If
            End If

            zn_SulphateReq = CType(m_calcReq_Zn * 3.125, Nullable(Of Decimal))

            If zn_SulphateReq > 3 Then
                zn_Limited = zn_SulphateReq
            Else
                zn_Limited = 0
            End If

            If zn_Limited < 0.1 Then
                zn_Cap = 0
            Else
                zn_Cap = 3
            End If

            If zn_Limited < zn_Cap Then
                fertAppRate_ZincSulphate = zn_Limited
            Else
                fertAppRate_ZincSulphate = zn_Cap
            End If

            fertAppRate_Total = CType(fertAppRate_Total + fertAppRate_ZincSulphate, Decimal)

            ' IRON
            Dim fe_Value As Nullable(Of Decimal) = 0
            Dim fertAppRate_IronSulphate As Nullable(Of Decimal) = 0
            Dim fe_Limited As Nullable(Of Decimal) = 0
            Dim fe_Cap As Nullable(Of Decimal) = 0
            Dim fe_SulphateReq As Nullable(Of Decimal) = 0

            fe_Value = CType(m_localRecommendationEvaluation.getAnalyteValue(IRON, Nothing), Nullable(Of Decimal))

            ' Iron is measured against 60, and the shortfall must be at least 1 rather than 0.1.
            ' Iron 10 gives (60 - 10) x 2 = 100 in m_calcReq_Fe and 250 of iron sulphate, which
            ' passes the above-40 gate.
            If (60 - fe_Value) < 0 Then
                m_calcReq_Fe = 0
            Else
                If (60 - fe_Value) < 1 Then
                    m_calcReq_Fe = 0
                Else
                    m_calcReq_Fe = (60 - fe_Value) * 2
                End If
            End If

            fe_SulphateReq = CType(m_calcReq_Fe * 2.5, Nullable(Of Decimal))

            If fe_SulphateReq > 40 Then
                fe_Limited = fe_SulphateReq
            Else
                fe_Limited = 0
            End If

            If fe_Limited < 0.1 Then
                fe_Cap = 0
            Else
                fe_Cap = 0
            End If

            If fe_Limited < fe_Cap Then
                fertAppRate_IronSulphate = fe_Limited
            Else
                fertAppRate_IronSulphate = fe_Cap
            End If

            fertAppRate_Total = CType(fertAppRate_Total + fertAppRate_IronSulphate, Decimal)

            ' MANGANESE
            Dim mn_Value As Nullable(Of Decimal) = 0
            Dim mn_Limited As Nullable(Of Decimal) = 0
            Dim mn_Cap As Nullable(Of Decimal) = 0
            Dim mn_SulphateReq As Nullable(Of Decimal) = 0
            Dim fertAppRate_ManganeseSulphate As Nullable(Of Decimal) = 0

            mn_Value = CType(m_localRecommendationEvaluation.getAnalyteValue(MANGANESE, Nothing), Nullable(Of Decimal))

            ' Manganese also uses a target of 60 and a minimum shortfall of 1, then a factor of
            ' 3.57, a gate above 25 and a cap of 7, so the rate is 0 or 7. Manganese 50 gives 20,
            ' then 71.4, applied 7; manganese 57 gives 6, then 21.42, applied 0.
            If (60 - mn_Value) < 0 Then
                m_calcReq_Mn = 0
            Else
                If (60 - mn_Value) < 1 Then
                    m_calcReq_Mn = 0
                Else
                    m_calcReq_Mn = (60 - mn_Value) * 2
                End If
            End If

            mn_SulphateReq = CType(m_calcReq_Mn * 3.57, Nullable(Of Decimal))

            If mn_SulphateReq > 25 Then
                mn_Limited = mn_SulphateReq
            Else
                mn_Limited = 0
            End If

            If mn_Limited < 0.1 Then
                mn_Cap = 0
            Else
                mn_Cap = 7
            End If

            If mn_Limited < mn_Cap Then
                fertAppRate_ManganeseSulphate = mn_Limited
            Else
                fertAppRate_ManganeseSulphate = mn_Cap
            End If

            fertAppRate_Total = CType(fertAppRate_Total + fertAppRate_ManganeseSulphate, Decimal)

            ' MAGNESIUM / LIME / DOLOMITE
            Dim fertAppRate_SulphateOfAmmonia As Nullable(Of Decimal) = 0
            Dim fertAppRate_ElementarySulphur As Nullable(Of Decimal) = 0
            Dim fertAppRate_MagnesiumOxide As Nullable(Of Decimal) = 0
            Dim Lime_String As String = ""
            Dim lime_Ca_Rate As Nullable(Of Decimal) = 0
            Dim ca_BaseSat As Nullable(Of Decimal) = 0
            Dim mg_BaseSat As Nullable(Of Decimal) = 0
            Dim lime_Ca_High As Nullable(Of Decimal) = 0
            Dim limeType_String As String = ""
            Dim lime_Mg_Rate As Nullable(Of Decimal) = 0
            Dim mgO_Limited As Nullable(Of Decimal) = 0
            Dim mgO_Cap As Nullable(Of Decimal) = 0
            Dim dolomite_Rate As Nullable(Of Decimal) = 0

            ' Math.Abs makes each balance non-negative before scaling, whatever its sign, and each
            ' conversion goes through Double and back. An m_Generic_Mg of -20 gives 40 of
            ' magnesium oxide and about 181.8 of dolomite (20 x 100 / 11).
            m_calcReq_MagnesiumOxide = CType(Math.Abs(CType(m_Generic_Mg, Double)) * 2, Nullable(Of Decimal))
            m_calcReq_Dolomite = CType(Math.Abs(CType(m_Generic_Mg, Double)) * 100 / 11, Nullable(Of Decimal))
            m_calcReq_MuriateOfPotash = CType(Math.Abs(CType(m_Generic_K, Double)) * 2, Nullable(Of Decimal))
            m_calcReq_SulphateOfPotash = CType(Math.Abs(CType(m_Generic_K, Double)) * 2.5, Nullable(Of Decimal))
            m_calcReq_Lime = CType(Math.Abs(CType(m_Generic_Ca, Double)) * 2.84, Nullable(Of Decimal))

            ' Magnesium oxide counts only above 35 and is then capped at 25, so it is either 0 or
            ' 25 before the dolomite check below; an Mg balance of -20 gives 40, which is capped
            ' to 25.
            If m_calcReq_MagnesiumOxide > 35 Then
                mgO_Limited = m_calcReq_MagnesiumOxide
            Else
                mgO_Limited = 0
            End If

            If mgO_Limited < 0.1 Then
                mgO_Cap = 0
            Else
                mgO_Cap = 25
            End If

            Dim mg_Desired As Nullable(Of Decimal) = 0

            mg_Desired = CType(m_localRecommendationEvaluation.getAnalyteValue(EvaluationModelSMSoilGeneric.MG_DESIRED, Nothing), Nullable(Of Decimal))

            ' The desired magnesium value becomes a base-saturation figure: divided by 240, then
            ' by m_TotalExchCapacity, times 100, divided by 1.123. Example: 480 with a capacity of
            ' 10 gives 2 / 10 x 100 / 1.123, about 17.81. A missing desired value leaves the
            ' target at 0.
            If mg_Desired Is Nothing = False Then
                m_Mg_BaseSat_Desired = CType(mg_Desired / 240, Nullable(Of Double)) / m_TotalExchCapacity * 100 / 1.123
            Else
                m_Mg_BaseSat_Desired = 0
            End If

            ' These three lime figures use m_Generic_Ca without Math.Abs, so a negative calcium
            ' balance gives rates below 0.25, and the lime and gypsum tests below then return 0. A
            ' calcium balance of 1000 gives 2.84, 3.5 and 4.
            lime_Ca_Rate = CType(m_Generic_Ca * 2.84 / 1000, Nullable(Of Decimal))
            ca_BaseSat = CType(m_localRecommendationEvaluation.getAnalyteValue(CA_6070, Nothing), Nullable(Of Decimal))
            mg_BaseSat = CType(m_localRecommendationEvaluation.getAnalyteValue(MG_1020, Nothing), Nullable(Of Decimal))
            lime_Ca_High = CType(m_Generic_Ca * 3.5 / 1000, Nullable(Of Decimal))
            lime_Mg_Rate = CType(m_Generic_Ca * 4 / 1000, Nullable(Of Decimal))

            ' Gypsum needs a rate of at least 0.25, magnesium base saturation of at least 14 and
            ' calcium base saturation above 59. When the first two hold but calcium saturation is
            ' 59 or lower, or missing, no branch assigns m_gypsumRate, so it keeps the value it
            ' had before this call.
            If lime_Mg_Rate < 0.25 Then
                m_gypsumRate = 0
            Else
                If mg_BaseSat < 14 Then
                    m_gypsumRate = 0
                Else
                    If ca_BaseSat > 59 Then
                        m_gypsumRate = CType(lime_Mg_Rate, Nullable(Of Double))
                    End If
                End If
            End If

            ' Magnesium base saturation more than 1.2 times the desired level selects lime, a
            ' lower value selects dolomite, and an exact match or a missing reading falls through
            ' to lime. With a desired 17.81 the threshold is 21.37, so 25 selects lime and 15
            ' selects dolomite. This method only ever sets the flags to True.
            If mg_BaseSat > m_Mg_BaseSat_Desired * 1.2 Then
                limeType_String = "LIME -Total deficiency per hectare   (For application rate see below)"
                m_isLime = True
            Else
                If mg_BaseSat < m_Mg_BaseSat_Desired * 1.2 Then
                    limeType_String = "DOLOMITE -Total deficiency per hectare   (For application rate see below)"
                    m_isDolomite = True
                Else
                    limeType_String = "LIME -Total deficiency per hectare   (For application rate see below)"
                    m_isLime = True
                End If
            End If

            ' No lime is applied when the calcium lime rate is under 0.25. Below 59 calcium base
            ' saturation the 2.84-based rate is used; at 59 or more, the 3.5-based rate applies
            ' only when magnesium saturation is under 14, otherwise the rate is 0. Calcium 1000
            ' with saturation 50 gives 2.84; with saturation 65 and magnesium 10 it gives 3.5.
            If lime_Ca_Rate < 0.25 Then
                _limeRate = 0
            Else
                If ca_BaseSat < 59 Then
                    _limeRate = CType(lime_Ca_Rate, Nullable(Of Double))
                Else
                    If mg_BaseSat < 14 Then
                        _limeRate = CType(lime_Ca_High, Nullable(Of Double))
                    Else
                        _limeRate = 0
                    End If
                End If
            End If

            ' Under 0.2 the lime label is blank, so the dolomite text reaches Lime_String only
            ' when dolomite was selected and the lime rate is at least 0.2.
            If _limeRate < 0.2 Then
                Lime_String = ""
            Else
                Lime_String = limeType_String
            End If

            ' Magnesium oxide is dropped only in that dolomite case; otherwise the 0-or-25 result
            ' of the gate and cap is applied.
            If Lime_String = "DOLOMITE -Total deficiency per hectare   (For application rate see below)" Then
                fertAppRate_MagnesiumOxide = 0
            Else
                If mgO_Limited < mgO_Cap Then
                    fertAppRate_MagnesiumOxide = mgO_Limited
                Else
                    fertAppRate_MagnesiumOxide = mgO_Cap
                End If
            End If

            ' Magnesium oxide enters the total only after the lime decision, because that decision
            ' can zero it.
            fertAppRate_Total = CType(fertAppRate_Total + fertAppRate_MagnesiumOxide, Decimal)

            ' POTASSIUM
            Dim fertAppRate_SulphateOfPotash As Nullable(Of Decimal) = 0
            Dim sop_Limited As Nullable(Of Decimal) = 0
            Dim sop_Cap As Nullable(Of Decimal) = 30
            Dim sop_Required As Nullable(Of Decimal) = 0

            ' Sulphate of potash is 2.5 times the magnitude of m_Generic_K, mapped to a tier. Only
            ' the last tier can pass the above-35 gate, since a requirement of 135 or more means a
            ' magnitude of at least 54, which is then capped at 30. So the rate is 0 or 30: a K
            ' balance of -60 gives 150, then 60, applied 30, while -40 gives 100, tier 20, applied
            ' 0.
            m_calcReq_SulphateOfPotash = CType(Math.Abs(CType(m_Generic_K, Double)) * 2.5, Nullable(Of Decimal))

            If m_calcReq_SulphateOfPotash < 30 Then
                sop_Required = 0
            Else
                If m_calcReq_SulphateOfPotash < 40 Then
                    sop_Required = 10
                Else
                    If m_calcReq_SulphateOfPotash < 65 Then
                        sop_Required = 15
                    Else
                        If m_calcReq_SulphateOfPotash < 110 Then
                            sop_Required = 20
                        Else
                            If m_calcReq_SulphateOfPotash < 135 Then
                                sop_Required = 25
                            Else
                                sop_Required = CType(Math.Abs(CType(m_Generic_K, Double)), Nullable(Of Decimal))
                            End If
                        End If
                    End If
                End If
            End If

            If sop_Required > 35 Then
                sop_Limited = sop_Required
            Else
                sop_Limited = 0
            End If

            If sop_Limited < sop_Cap Then
                fertAppRate_SulphateOfPotash = sop_Limited
            Else
                fertAppRate_SulphateOfPotash = sop_Cap
            End If

            fertAppRate_Total = CType(fertAppRate_Total + fertAppRate_SulphateOfPotash, Decimal)

            ' PHOSPHORUS
            Dim MAP_String As String = ""
            Dim fertAppRate_MAPSulphur As Nullable(Of Decimal) = 0
            Dim map_Required As Nullable(Of Decimal) = 0
            Dim map_Cap As Nullable(Of Decimal) = 100
            Dim p_Deficiency As Nullable(Of Decimal) = 0
            Dim ssp_Required As Nullable(Of Decimal) = 0
            Dim dap_Required As Nullable(Of Decimal) = 0

            ' The P deficiency is the magnitude of m_Generic_P divided by 0.2 and stays 0 when the
            ' balance is missing; for example, -12 gives 60.
            If Not m_Generic_P Is Nothing Then
                p_Deficiency = CType(Math.Abs(CType(m_Generic_P / 0.2, Double)), Nullable(Of Decimal))
            End If

            Dim k_BaseSat As Nullable(Of Decimal) = 0

            k_BaseSat = CType(m_localRecommendationEvaluation.getAnalyteValue(14, Nothing), Nullable(Of Decimal))

            ' A missing potassium base saturation counts as 0, so the alkaline formula below then
            ' yields (25 - 0) x 80 / 2.2, about 909.1.
            If k_BaseSat Is Nothing = True Then
                k_BaseSat = 0
            End If

            ' Above pH 7.51 the phosphate requirement comes from potassium base saturation instead
            ' of the P deficiency; a saturation of 10 gives 15 x 80 / 2.2, about 545.5. A
            ' saturation above 25 makes it negative, which lands in the lowest tier. A missing pH
            ' uses the P deficiency.
            If m_ph > 7.51 Then
                m_calcReq_DAP = CType((25 - k_BaseSat) * 80 / 2.2, Nullable(Of Decimal))
            Else
                m_calcReq_DAP = p_Deficiency
            End If

            ' DAP and MAP share the breakpoints 45, 60, 85 and 110, but the MAP tiers are higher:
            ' 60/80/90/100 against 60/75/80/90. From 110 upward both take the requirement itself,
            ' which is later capped at 100. A requirement of 60 gives DAP 80 and MAP 90.
            If m_calcReq_DAP < 45 Then
                dap_Required = 60
            Else
                If m_calcReq_DAP < 60 Then
                    dap_Required = 75
                Else
                    If m_calcReq_DAP < 85 Then
                        dap_Required = 80
                    Else
                        If m_calcReq_DAP < 110 Then
                            dap_Required = 90
                        Else
                            dap_Required = m_calcReq_DAP
                        End If
                    End If
                End If
            End If

            If m_calcReq_DAP < 45 Then
                map_Required = 60
            Else
                If m_calcReq_DAP < 60 Then
                    map_Required = 80
                Else
                    If m_calcReq_DAP < 85 Then
                        map_Required = 90
                    Else
                        If m_calcReq_DAP < 110 Then
                            map_Required = 100
                        Else
                            map_Required = m_calcReq_DAP
                        End If
                    End If
                End If
            End If

            ' MAP is applied only when pH is above 7.51, and DAP below only when pH is 7.51 or
            ' below, so only one of them goes into the total. A missing pH is treated as 7.51 or
            ' below and applies DAP only.
            If m_ph Is Nothing OrElse m_ph <= 7.51 Then
                fertAppRate_MAPSulphur = 0
            Else
                ' Tiered MAP is never below 60, and the cap of 100 bounds it; a requirement of
                ' 545.5 gives 100.
                If map_Required < map_Cap Then
                    fertAppRate_MAPSulphur = map_Required
                Else
                    fertAppRate_MAPSulphur = map_Cap
                End If
            End If

            fertAppRate_Total = CType(fertAppRate_Total + fertAppRate_MAPSulphur, Decimal)

            ' The label depends on calcium base saturation above 73 and stays empty when that
            ' reading is missing; DAP_String below uses the same test.
            If Not m_localRecommendationEvaluation.getAnalyteValue(CA_6070, Nothing) Is Nothing Then
                If m_localRecommendationEvaluation.getAnalyteValue(CA_6070, Nothing) > 73 Then
                    MAP_String = "MAP/SULPHUR"
                Else
                    MAP_String = "M.A.P.  (NPK 10-22-0)"
                End If
            End If

            Dim superphosphate_Rate As Nullable(Of Decimal) = 0
            Dim dap_Rate As Nullable(Of Decimal) = 0
            Dim muriatePotash_Rate As Nullable(Of Decimal) = 0

            ' Stored only in a class field, and Nothing when the P balance is missing; the
            ' superphosphate row added below carries zero values.
            m_calcReq_SuperPhosphate = CType(m_Generic_P / 0.09, Nullable(Of Decimal))

            Dim DAP_String As String = ""
            Dim fertAppRate_DAPSulphur As Nullable(Of Decimal) = 0
            Dim dap_Cap As Nullable(Of Decimal) = 100

            ' With the tiers above, any applied DAP rate lies between 60 and 100.
            If m_ph > 7.51 Then
                fertAppRate_DAPSulphur = 0
            Else
                If dap_Required < dap_Cap Then
                    fertAppRate_DAPSulphur = dap_Required
                Else
                    fertAppRate_DAPSulphur = dap_Cap
                End If
            End If

            fertAppRate_Total = CType(fertAppRate_Total + fertAppRate_DAPSulphur, Decimal)

            If Not m_localRecommendationEvaluation.getAnalyteValue(CA_6070, Nothing) Is Nothing Then
                If m_localRecommendationEvaluation.getAnalyteValue(CA_6070, Nothing) > 73 Then
                    DAP_String = "DAP/SULPHUR"
                Else
                    DAP_String = "D.A.P.  (NPK 18-20-0)"
                End If
            End If

            ' Kilograms per tonne of blend
            Dim kgTon_CobaltSulphate As Decimal = 0
            Dim kgTon_SodiumMolybdate As Decimal = 0
            Dim kgTon_CopperSulphate As Decimal = 0
            Dim kgTon_Borax As Decimal = 0
            Dim kgTon_ZincSulphate As Decimal = 0
            Dim kgTon_IronSulphate As Decimal = 0
            Dim kgTon_ManganeseSulphate As Decimal = 0
            Dim kgTon_ElementalSulphur As Decimal = 0
            Dim kgTon_SulphateOfAmmonia As Decimal = 0
            Dim kgTon_MagnesiumOxide As Decimal = 0
            Dim kgTon_SulphateOfPotash As Decimal = 0
            Dim kgTon_MAPSulphur As Decimal = 0
            Dim kgTon_Superphosphate As Decimal = 0
            Dim kgTon_DAPSulphur As Decimal = 0

            ' Each rate becomes its share of one tonne of blend, rate x 1000 / total; with a total
            ' of 100, a copper sulphate rate of 3 becomes 30 kg per tonne.
            kgTon_CobaltSulphate = CType(fertAppRate_CobaltSulphate * (1000 / fertAppRate_Total), Decimal)
            kgTon_SodiumMolybdate = CType(fertAppRate_SodiumMolybdate * (1000 / fertAppRate_Total), Decimal)
            kgTon_CopperSulphate = CType(fertAppRate_CopperSulphate * (1000 / fertAppRate_Total), Decimal)
            kgTon_Borax = CType(fertAppRate_Borax * (1000 / fertAppRate_Total), Decimal)
            kgTon_ZincSulphate = CType(fertAppRate_ZincSulphate * (1000 / fertAppRate_Total), Decimal)
            fertAppRate_IronSulphate = fertAppRate_IronSulphate * (1000 / fertAppRate_Total)
            kgTon_ManganeseSulphate = CType(fertAppRate_ManganeseSulphate * (1000 / fertAppRate_Total), Decimal)
            ' Sulphate of ammonia keeps its initial rate of 0 throughout this method, so its
            ' per-tonne value is 0.
            kgTon_SulphateOfAmmonia = CType(fertAppRate_SulphateOfAmmonia * (1000 / fertAppRate_Total), Decimal)
            kgTon_MagnesiumOxide = CType(fertAppRate_MagnesiumOxide * (1000 / fertAppRate_Total), Decimal)
            kgTon_SulphateOfPotash = CType(fertAppRate_SulphateOfPotash * (1000 / fertAppRate_Total), Decimal)
            kgTon_MAPSulphur = CType(fertAppRate_MAPSulphur * (1000 / fertAppRate_Total), Decimal)
            kgTon_DAPSulphur = CType(fertAppRate_DAPSulphur * (1000 / fertAppRate_Total), Decimal)

            ' Element percentages of blend
            Dim pct_CobaltSulphate As Decimal = 0
            Dim pct_SodiumMolybdate As Decimal = 0
            Dim pct_CopperSulphate As Decimal = 0
            Dim pct_Borax As Decimal = 0
            Dim pct_ZincSulphate As Decimal = 0
            Dim pct_IronSulphate As Decimal = 0
            Dim pct_ManganeseSulphate As Decimal = 0
            Dim pct_ElementalSulphur As Decimal = 0
            Dim pct_SulphateOfAmmonia As Decimal = 0
            Dim pct_MagnesiumOxide As Decimal = 0
            Dim pct_SulphateOfPotash As Decimal = 0
            Dim pct_MAPSulphur As Decimal = 0
            Dim pct_Superphosphate As Decimal = 0
            Dim pct_DAPSulphur As Decimal = 0

            ' Each element fraction is the rate's share of the total times the fertiliser's
            ' element factor as a fraction; copper sulphate 3 out of a total of 100 gives 0.03 x
            ' 0.24 = 0.0072. The eight factors used here appear multiplied by 100 as PctFactor in
            ' the rows below.
            pct_CobaltSulphate = CType(fertAppRate_CobaltSulphate / fertAppRate_Total * 0.21, Decimal)
            pct_SodiumMolybdate = CType(fertAppRate_SodiumMolybdate / fertAppRate_Total * 0.39, Decimal)
            pct_CopperSulphate = CType(fertAppRate_CopperSulphate / fertAppRate_Total * 0.24, Decimal)
            pct_Borax = CType(fertAppRate_Borax / fertAppRate_Total * 0.1, Decimal)
            pct_ZincSulphate = CType(fertAppRate_ZincSulphate / fertAppRate_Total * 0.32, Decimal)
            pct_IronSulphate = CType(fertAppRate_IronSulphate / fertAppRate_Total * 0.4, Decimal)
            pct_ManganeseSulphate = CType(fertAppRate_ManganeseSulphate / fertAppRate_Total * 0.28, Decimal)
            pct_MagnesiumOxide = CType(fertAppRate_MagnesiumOxide / fertAppRate_Total * 0.54, Decimal)
            pct_SulphateOfPotash = CType(fertAppRate_SulphateOfPotash * (1000 / fertAppRate_Total), Decimal)
            pct_MAPSulphur = CType(fertAppRate_MAPSulphur * (1000 / fertAppRate_Total), Decimal)
            pct_DAPSulphur = CType(fertAppRate_DAPSulphur * (1000 / fertAppRate_Total), Decimal)

            ' Cost is 0 on every row, and PctFactor is the element factor in percent for the eight
            ' products that have one; the other rows carry 0.
            baseFertiliser = New GenericBaseFertiliser With {
                .BaseFertiliser = "Cobalt Sulphate",
                .ApplicationRate = fertAppRate_CobaltSulphate.Value,
                .KgTon = kgTon_CobaltSulphate,
                .PctElementBase = pct_CobaltSulphate,
                .Cost = 0,
                .PctFactor = 21}

            m_baseFertilserCollection.Add(baseFertiliser)

            baseFertiliser = New GenericBaseFertiliser With {
                .BaseFertiliser = "Sodium Molybdate",
                .ApplicationRate = fertAppRate_SodiumMolybdate.Value,
                .KgTon = kgTon_SodiumMolybdate,
                .PctElementBase = pct_SodiumMolybdate,
                .Cost = 0,
                .PctFactor = 39}

            m_baseFertilserCollection.Add(baseFertiliser)

            baseFertiliser = New GenericBaseFertiliser With {
                .BaseFertiliser = "Copper Sulphate (24%)",
                .ApplicationRate = fertAppRate_CopperSulphate.Value,
                .KgTon = kgTon_CopperSulphate,
                .PctElementBase = pct_CopperSulphate,
                .Cost = 0,
                .PctFactor = 24}

            m_baseFertilserCollection.Add(baseFertiliser)

            baseFertiliser = New GenericBaseFertiliser With {
                .BaseFertiliser = "Borax (10%)",
                .ApplicationRate = fertAppRate_Borax.Value,
                .KgTon = kgTon_Borax,
                .PctElementBase = pct_Borax,
                .Cost = 0,
                .PctFactor = 10}

            m_baseFertilserCollection.Add(baseFertiliser)

            baseFertiliser = New GenericBaseFertiliser With {
                .BaseFertiliser = "Zinc Sulphate (36%)",
                .ApplicationRate = fertAppRate_ZincSulphate.Value,
                .KgTon = kgTon_ZincSulphate,
                .PctElementBase = pct_ZincSulphate,
                .Cost = 0,
                .PctFactor = 32}

            m_baseFertilserCollection.Add(baseFertiliser)

            baseFertiliser = New GenericBaseFertiliser With {
                .BaseFertiliser = "Iron Sulphate",
                .ApplicationRate = fertAppRate_IronSulphate.Value,
                .KgTon = kgTon_IronSulphate,
                .PctElementBase = pct_IronSulphate,
                .Cost = 0,
                .PctFactor = 40}

            m_baseFertilserCollection.Add(baseFertiliser)

            baseFertiliser = New GenericBaseFertiliser With {
                .BaseFertiliser = "Manganese Sulphate",
                .ApplicationRate = fertAppRate_ManganeseSulphate.Value,
                .KgTon = kgTon_ManganeseSulphate,
                .PctElementBase = pct_ManganeseSulphate,
                .Cost = 0,
                .PctFactor = 28}

            m_baseFertilserCollection.Add(baseFertiliser)

            ' The elemental sulphur, sulphate of ammonia and superphosphate rows are written with
            ' zero values, which keeps the list at fourteen rows in the same order on every call.
            baseFertiliser = New GenericBaseFertiliser With {
                .BaseFertiliser = "Elemental Sulphur",
                .ApplicationRate = 0,
                .KgTon = 0,
                .PctElementBase = 0,
                .Cost = 0,
                .PctFactor = 0}

            m_baseFertilserCollection.Add(baseFertiliser)

            baseFertiliser = New GenericBaseFertiliser With {
                .BaseFertiliser = "Sulphate of Ammonia",
                .ApplicationRate = 0,
                .KgTon = 0,
                .PctElementBase = 0,
                .Cost = 0,
                .PctFactor = 0}

            m_baseFertilserCollection.Add(baseFertiliser)

            baseFertiliser = New GenericBaseFertiliser With {
                .BaseFertiliser = "Magnesium Oxide",
                .ApplicationRate = fertAppRate_MagnesiumOxide.Value,
                .KgTon = kgTon_MagnesiumOxide,
                .PctElementBase = pct_MagnesiumOxide,
                .Cost = 0,
                .PctFactor = 54}

            m_baseFertilserCollection.Add(baseFertiliser)

            baseFertiliser = New GenericBaseFertiliser With {
                .BaseFertiliser = "Sulphate Of Potash",
                .ApplicationRate = fertAppRate_SulphateOfPotash.Value,
                .KgTon = kgTon_SulphateOfPotash,
                .PctElementBase = fertAppRate_SulphateOfPotash.Value,
                .Cost = 0,
                .PctFactor = 0}

            m_baseFertilserCollection.Add(baseFertiliser)

            baseFertiliser = New GenericBaseFertiliser With {
                .BaseFertiliser = "MAP/Sulphur",
                .ApplicationRate = fertAppRate_MAPSulphur.Value,
                .KgTon = kgTon_MAPSulphur,
                .PctElementBase = pct_MAPSulphur,
                .Cost = 0,
                .PctFactor = 0}

            m_baseFertilserCollection.Add(baseFertiliser)

            baseFertiliser = New GenericBaseFertiliser With {
                .BaseFertiliser = "Superphosphate",
                .ApplicationRate = 0,
                .KgTon = 0,
                .PctElementBase = 0,
                .Cost = 0,
                .PctFactor = 0}

            m_baseFertilserCollection.Add(baseFertiliser)

            baseFertiliser = New GenericBaseFertiliser With {
                .BaseFertiliser = "DAP/Sulphur",
                .ApplicationRate = fertAppRate_DAPSulphur.Value,
                .KgTon = kgTon_DAPSulphur,
                .PctElementBase = 0,
                .Cost = 0,
                .PctFactor = 0}

            m_baseFertilserCollection.Add(baseFertiliser)

        End Sub

    End Class

End Namespace
