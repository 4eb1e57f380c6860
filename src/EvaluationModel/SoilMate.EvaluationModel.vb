' Turns a soil sample's analyte results into the short text comments shown on a report, storing
' each result in a class-level m_Comment_ field. Each reading comes from
' m_localRecommendationEvaluation.getAnalyteValue as a nullable Double and is matched against
' ordered upper bounds, so the first strict less-than bound that fits decides the text. The Mg and
' K bands are not fixed: they are scaled from the class fields m_Mg_BaseSat_Desired and
' m_K_BaseSat_Desired. The Ca band set is chosen by m_BaseSaturation_Ca. These fields must
' therefore already be filled when BuildReportComments runs. Mg and K also check each other, so
' the K value is read before the Mg block.
Option Strict Off

Imports SoilMate.Web2.com.rallaBex.Web
Imports SoilMate.com.rallaBex.Utility
Imports SoilMate.Linq

Namespace EvaluationModel
Partial Public Class EvaluationModelSMSoilGeneric
    Implements IEvaluationModel

    ''' <summary>
    ''' Fills the m_Comment_ fields from the analyte values on m_localRecommendationEvaluation. Most
    ''' fields are set only when their analyte has a value, so a missing result leaves the field as
    ''' it was before the call. The N, K, BS_K and BS_H comments are always set.
    ''' </summary>
    Private Sub BuildReportComments()

        ' NMV
        Dim nmv As Double?
        nmv = Nothing
        ' A missing analyte comes back without HasValue and leaves m_Comment_TEC unchanged. Bounds
        ' are strict, so 17 falls into "Slightly High" rather than "Normal"; 12 gives "Normal".
        nmv = m_localRecommendationEvaluation.getAnalyteValue(TOTAL_EXCH_CAPACITY, Nothing)

        If nmv.HasValue Then
            Select Case nmv
                Case Is < 6.5
                    Me.m_Comment_TEC = "Very Low. This soil has limited nutrient holding capacity."
                Case Is < 8.1
                    Me.m_Comment_TEC = "Low. Light soil with lower nutrient holding capacity."
                Case Is < 17
                    Me.m_Comment_TEC = "Normal. Soil has a good yield potential."
                Case Is < 21
                    Me.m_Comment_TEC = "Slightly High. Contains a higher than average clay or OM content."
                Case Else
                    Me.m_Comment_TEC = "High. Contains a high percent of clay or OM. High nutrient reserves"
            End Select
        End If
        ' pH CA
        Dim ph_ca As Double?
        ph_ca = Nothing
        ph_ca = m_localRecommendationEvaluation.getAnalyteValue(DBEnums.Analyte.pH_CaCL2, Nothing)

        If ph_ca.HasValue Then

            ' Each Case tests its upper bound in order, so 5.7 skips "Low" and lands on
            ' "Acceptable", and 4.9 gives "Very low.".
            Select Case ph_ca
                Case Is < 5
                    Me.m_Comment_pH = "Very low."
                Case Is < 5.7
                    Me.m_Comment_pH = "Low."
                Case Is < 6.8
                    Me.m_Comment_pH = "Acceptable."
                Case Else
                    Me.m_Comment_pH = "High"
            End Select

        End If

        'OM
        Dim om As Double?
        om = Nothing
        om = m_localRecommendationEvaluation.getAnalyteValue(DBEnums.Analyte.COLLOIDAL_ORGANIC_MATTER, Nothing)

        If om.HasValue Then

            ' For example, an OM of 2.5 fails the first test, because 2.5 is not below 2, and
            ' passes the second, so the comment is "Low. Extra seasonal nitrogen...".
            Select Case om
                Case Is < 2
                    Me.m_Comment_OM = "Very Low. At this level extra nitrogen will be required for optimum yields."
                Case Is < 3
                    Me.m_Comment_OM = "Low. Extra seasonal nitrogen essential for optimum yield."
                Case Is < 6
                    Me.m_Comment_OM = "Good. Nitrogen at a good level. Apply extra N if advised."
                Case Else
                    Me.m_Comment_OM = "High. Extra nitrogen can still be used as required."
            End Select

        End If

        ' This is set unconditionally with fixed text, even when no OM result exists.
        Me.m_Comment_N = "This is a calculation from the OM%."

        ' S 
        Dim sulphur As Double?
        sulphur = Nothing
        sulphur = m_localRecommendationEvaluation.getAnalyteValue(DBEnums.Analyte.SULPHUR_S, Nothing)

        If sulphur.HasValue Then

            ' A value of exactly 35 gives "High", and any value of 40 or above gives "Very high".
            Select Case sulphur
                Case Is < 7
                    Me.m_Comment_S = "Very low. A major deficiency. Plant growth & grain protein will be affected."
                Case Is < 15
                    Me.m_Comment_S = "Low. Essential for nitrogen utlilisation, grain protein & oil production."
                Case Is < 35
                    Me.m_Comment_S = "Good. Still add sulphur to maintain levels."
                Case Is < 40
                    Me.m_Comment_S = "High. Sulphur input in fertiliser can be reduced or eliminated."
                Case Else
                    Me.m_Comment_S = "Very high. Sulphur is not nescessary in fertiliser."
            End Select
        End If


        ' P
        Dim Polsen As Double?
        Polsen = Nothing
        Polsen = m_localRecommendationEvaluation.getAnalyteValue(DBEnums.Analyte.Phosphorus_Olsen_P, Nothing)
        If Polsen.HasValue Then

            ' Any nonzero Olsen value adds this note, including values of 1 or less that the P
            ' comment below hands over to Bray2.
            If Polsen <> 0 Then
                m_Comment_POlsen = "More accurate for P when pH >7.5. Ideal 25 to 35."

            End If

        End If

        ' The Olsen result decides whether a P comment is written at all. Bray2 is read only
        ' inside this block, so when Olsen is missing, m_Comment_P keeps its earlier value even if
        ' a Bray2 result exists.
        If Polsen.HasValue Then

            ' Olsen values above 1 are banded directly. A value of 1 or less, zero included, falls
            ' back to the Bray2 bands.
            If Polsen > 1 Then

                Dim p_Olsen As Double? = Polsen

                ' For example, an Olsen P of 25 gives the "good" text. Values of 100 and above set
                ' an empty string, which clears any earlier P comment.
                Select Case p_Olsen
                    Case Is < 14
                        Me.m_Comment_P = "Olsen P very low at this pH, use an acidic P only Eg MAP, to reduce seed zone pH & increase available P."
                    Case Is < 20
                        Me.m_Comment_P = "Olsen P low at this pH, use an acidic P only Eg MAP, to reduce seed zone pH & increase available P."
                    Case Is < 40
                        Me.m_Comment_P = "Olsen P good at this pH soil, use an acidic P only Eg MAP,it is more available at this pH."
                    Case Is < 100
                        Me.m_Comment_P = "Olsen P high in this pH soil, use an acidic P only Eg MAP, as it is more available at this pH."
                    Case Else
                        Me.m_Comment_P = ""
                End Select

            Else

                Dim p_Bray2 As Double?
                p_Bray2 = Nothing
                p_Bray2 = m_localRecommendationEvaluation.getAnalyteValue(DBEnums.Analyte.P_BRAY2, Nothing)
                If p_Bray2.HasValue Then
                    ' For example, a Bray2 value of 120 is below 180 but not below 75, so the
                    ' comment is "Good. Maintenance applications only required.".
                    Select Case p_Bray2
                        Case Is < 50
                            Me.m_Comment_P = "Very Low. A capital application of phosphate is required to improve soil fertility."
                        Case Is < 75
                            Me.m_Comment_P = "Low. A higher input of P fertiliser is required to increase soil P levels."
                        Case Is < 180
                            Me.m_Comment_P = "Good. Maintenance applications only required."
                        Case Is < 270
                            Me.m_Comment_P = "High. The application of phosphate is not required."
                        Case Else
                            Me.m_Comment_P = "Very high. Phosphates in excess. Application not required. May suppress zinc."
                    End Select
                End If

            End If

        End If

        ' Ca Mg
        Dim Ca As Double?
        Ca = Nothing
        Ca = m_localRecommendationEvaluation.getAnalyteValue(DBEnums.Analyte.CA_6070, Nothing)

        If Ca.HasValue Then

            ' m_BaseSaturation_Ca is not computed here; it only chooses which band set applies.
            ' The CA_6070 analyte value itself is what gets banded.
            If m_BaseSaturation_Ca < 68 Then

                Dim ca_6070 As Double?
                ca_6070 = Ca

                ' These are the narrower bands used while m_BaseSaturation_Ca is below 68: 50, 56
                ' and 67. A Ca of 60 reads "Good", and 67 already reads "High".
                Select Case ca_6070
                    Case Is < 50
                        Me.m_Comment_Ca = "Very low. Lime/Gypsum/Dolomite will supply calcium to improve soil structure, drainage, aeration and microbial activity."
                    Case Is < 56
                        Me.m_Comment_Ca = "Low. Lime/Gypsum/Dolomite will supply calcium to improve soil structure, drainage, aeration and microbial activity."
                    Case Is < 67
                        Me.m_Comment_Ca = "Good. Lime/Gypsum/Dolomite is not indicated at this level.  Retest before considering any applications."
                    Case Else
                        Me.m_Comment_Ca = "High.  Do not apply calcium. At this level plant manganese, boron, phosphorus & iron will be suppressed."
                End Select

            Else

                Dim ca_6070 As Double? = Ca

                ' These are the wider bands: 50, 63 and 75. The same Ca of 60 reads "Low" here,
                ' though it reads "Good" in the branch above.
                Select Case ca_6070
                    Case Is < 50
                        Me.m_Comment_Ca = "Very low. Lime/Gypsum/Dolomite will supply calcium to improve soil structure, drainage, aeration and microbial activity."
                    Case Is < 63
                        Me.m_Comment_Ca = "Low. Lime/Gypsum/Dolomite will supply calcium to improve soil structure, drainage, aeration and microbial activity."
                    Case Is < 75
                        Me.m_Comment_Ca = "Good. Lime/Gypsum/Dolomite is not indicated at this level.  Retest before considering any applications."
                    Case Else
                        Me.m_Comment_Ca = "High.  Do not apply calcium. At this level plant manganese, boron, phosphorus & iron will be suppressed."
                End Select

                ' The base saturation pointer is appended only on this branch, after the band text
                ' has been chosen.
                Me.m_Comment_Ca += vbCrLf & vbCrLf & " Look at the Base Saturation Percentage."

            End If

        End If


        Dim MG As Double?
        MG = Nothing
        Dim dMg_Min As Double = 0D
        Dim dMg_Max As Double = 0D

        MG = m_localRecommendationEvaluation.getAnalyteValue(DBEnums.Analyte.MG_1020, Nothing)

        ' The Mg edges scale with the desired value. With m_Mg_BaseSat_Desired = 10, dMg_Min is 9
        ' and dMg_Max is 13, so the tests below use 6.75, 8.5, 9.5, 13.13 and 16.9.
        dMg_Min = m_Mg_BaseSat_Desired * 0.9
        dMg_Max = m_Mg_BaseSat_Desired * 1.3

        ' K is read here because the Mg branch for high values checks it. A missing K becomes 0,
        ' so every later K comparison works on a number and the K comments always get a value.
        Dim Potasium As Double? = Nothing
        Potasium = m_localRecommendationEvaluation.getAnalyteValue(DBEnums.Analyte.K_25, Nothing)

        If Not Potasium.HasValue Then

            Potasium = 0.0R

        End If

        If MG.HasValue Then

            ' Mg values below 13.13 in the example above take this branch. Values at or above
            ' 13.13 take the Else branch, where a high K can override the text.
            If MG < dMg_Max * 1.01 Then

                ' With a desired value of 10, an Mg of 8 fails the 6.75 test and passes the 8.5
                ' test, so it reads "Low." and m_Comment_BS_Mg becomes "Low for this TEC soil.".
                If MG < dMg_Min * 0.75 Then

                    Me.m_Comment_Mg = "Very Low. Essential for general plant performance, plant energy, and for the balance with potassium."
                    Me.m_Comment_BS_Mg = "Very low for this TEC soil."

                ElseIf MG < m_Mg_BaseSat_Desired * 0.85 Then

                    Me.m_Comment_Mg = "Low. Magnesium application is an important part of this programme. Essential for plant strength and total production."
                    Me.m_Comment_BS_Mg = "Low for this TEC soil."

                ElseIf MG < m_Mg_BaseSat_Desired * 0.95 Then

                    ' The "Marginal" band does not write m_Comment_BS_Mg, so that field keeps
                    ' whatever value it held before.
                    Me.m_Comment_Mg = "Marginal, recommended application is not essential but consider as a maintenance."

                ElseIf MG < dMg_Max * 1.01 Then

                    Me.m_Comment_Mg = "Good. Magnesium not required. Unless soil potassium is in excess. Magnesium can be sprayed to balance the potassium."
                    Me.m_Comment_BS_Mg = "Normal."

                ElseIf MG < dMg_Max * 1.3 Then

                    Me.m_Comment_Mg = "High. Magnesium will give a high pH even when calcium is low. Excess Mg may suppress plant potassium & boron. Soil structure can be poor."
                    Me.m_Comment_BS_Mg = "High for this TEC soil."

                Else

                    Me.m_Comment_Mg = "Very high. Magnesium will give a high ph even when calcium is low. Excess Mg may suppress plant potassium & boron. Soil structure can be poor"
                    Me.m_Comment_BS_Mg = "Very high for this TEC soil."
                End If


            Else

                ' K above 7.8 takes precedence here and sets only m_Comment_Mg, leaving
                ' m_Comment_BS_Mg as it was. For example, an Mg of 15 with a K of 9 gets the
                ' suppression message.
                If Potasium > 7.8 Then
                    Me.m_Comment_Mg = "Magnesium is high but plant levels may be suppressed by the high soil potassium. Leaf samples are essential - see the recommendation page."

                ElseIf MG < dMg_Min * 0.75 Then

                    Me.m_Comment_Mg = "Very Low. Essential for general plant performance, plant energy, and for the balance with potassium."
                    Me.m_Comment_BS_Mg = "Very low for this TEC soil."

                ElseIf MG < m_Mg_BaseSat_Desired * 0.85 Then

                    Me.m_Comment_Mg = "Low. Magnesium application is an important part of this programme. Essential for plant strength and total production."
                    Me.m_Comment_BS_Mg = "Low for this TEC soil."

                ElseIf MG < m_Mg_BaseSat_Desired * 0.95 Then

                    Me.m_Comment_Mg = "Marginal, recommended application is not essential but consider as a maintenance."

                ElseIf MG < dMg_Max * 1.01 Then

                    Me.m_Comment_Mg = "Good. Magnesium not required. Unless soil potassium is in excess. Magnesium can be sprayed to balance the potassium."
                    Me.m_Comment_BS_Mg = "Normal."

                ElseIf MG < dMg_Max * 1.3 Then

                    ' With a desired value of 10 and K not above 7.8, an Mg of 15 lands here (15 <
                    ' 16.9) and reads "High". An Mg of 17 reaches the final "Very high" branch.
                    Me.m_Comment_Mg = "High. Magnesium will give a high pH even when calcium is low. Excess Mg may suppress plant potassium & boron. Soil structure can be poor."
                    Me.m_Comment_BS_Mg = "High for this TEC soil."

                Else

                    Me.m_Comment_Mg = "Very high. Magnesium will give a high ph even when calcium is low. Excess Mg may suppress plant potassium & boron. Soil structure can be poor"
                    Me.m_Comment_BS_Mg = "Very high for this TEC soil."

                End If
            End If

            ' This note is appended whenever an Mg result exists, whichever branch chose the text.
            Me.m_Comment_Mg += vbCrLf & vbCrLf & "Look at the Base Saturation Percentage."

        End If

        ' K
        Dim dK_Min As Double = 0.0R
        Dim dK_Max As Double = 0.0R

        ' The K edges scale the same way. With m_K_BaseSat_Desired = 5, dK_Max is 6.25 and dK_Min
        ' is 4.45, so the bands below run at 3.34, 4.25, 4.75, 6 and 8.75.
        dK_Max = m_K_BaseSat_Desired * 1.25
        dK_Min = m_K_BaseSat_Desired * 0.89


        ' Unlike the Mg split, this one has no 1.01 factor: K values at or above exactly dK_Max go
        ' to the Else branch.
        If Potasium < dK_Max Then

            ' With a desired value of 5, a K of 4 is not below 3.34 but is below 4.25, so it reads
            ' "Low.".
            If Potasium < dK_Min * 0.75 Then

                Me.m_Comment_K = "Very Low. Application essential to increase soil levels. Important for maximum plant production."
            ElseIf Potasium < m_K_BaseSat_Desired * 0.85 Then

                Me.m_Comment_K = "Low. Application essential to increase soil levels. Important for maximum plant production."

            ElseIf Potasium < m_K_BaseSat_Desired * 0.95 Then

                Me.m_Comment_K = "Marginal, recommended application is not essential but consider as a maintenance."
            ElseIf Potasium < m_K_BaseSat_Desired * 1.2 Then

                Me.m_Comment_K = "Good. Apply only if advised. Applying above this level may result in an imbalance with magnesium."
            ElseIf Potasium < dK_Max * 1.4 Then

                Me.m_Comment_K = "High. May suppress plant magnesium, calcium, manganese and boron.  May give excess growth & reduced yields, brittle stalks & heads break @ harvest."
            Else

                Me.m_Comment_K = "Very high. May suppress plant magnesium, calcium, manganese and boron.  May give excess growth & reduced yields, brittle stalks & heads break @ harvest."

            End If

        Else

            ' An Mg above 17 overrides the K text. When Mg is missing, the lifted comparison
            ' yields Nothing, which If treats as false, so the K bands decide.
            If MG > 17 Then

                Me.m_Comment_K = "Potassium is high but plant levels may be suppressed by the high soil magnesium resulting in small grain. Leaf samples essential - see the recommendation page."

            ElseIf Potasium < dK_Min * 0.75 Then

                Me.m_Comment_K = "Very Low. Application essential to increase soil levels. Important for maximum plant production."
            ElseIf Potasium < m_K_BaseSat_Desired * 0.85 Then

                Me.m_Comment_K = "Low. Application essential to increase soil levels. Important for maximum plant production."

            ElseIf Potasium < m_K_BaseSat_Desired * 0.95 Then

                Me.m_Comment_K = "Marginal, recommended application is not essential but consider as a maintenance."
            ElseIf Potasium < m_K_BaseSat_Desired * 1.2 Then

                Me.m_Comment_K = "Good. Apply only if advised. Applying above this level may result in an imbalance with magnesium."
            ElseIf Potasium < dK_Max * 1.4 Then

                Me.m_Comment_K = "High. May suppress plant magnesium, calcium, manganese and boron.  May give excess growth & reduced yields, brittle stalks & heads break @ harvest."
            Else

                Me.m_Comment_K = "Very high. May suppress plant magnesium, calcium, manganese and boron.  May give excess growth & reduced yields, brittle stalks & heads break @ harvest."

            End If

        End If

        ' The pointer is always appended, because every path above has already assigned
        ' m_Comment_K.
        Me.m_Comment_K += vbCrLf & vbCrLf & "Look at the Base Saturation Percentage."

        ' Na
        Dim na As Double? = Nothing
        na = m_localRecommendationEvaluation.getAnalyteValue(DBEnums.Analyte.NA_0530, Nothing)

        If na.HasValue Then
            ' For example, a sodium value of 2 is below 3.9 but not below 0.7, so it reads
            ' "Acceptable".
            Select Case na
                Case Is < 0.2
                    Me.m_Comment_Na = "Very low "
                Case Is < 0.7
                    Me.m_Comment_Na = "Low"
                Case Is < 3.9
                    Me.m_Comment_Na = "Acceptable"
                Case Is < 5
                    Me.m_Comment_Na = "High"
                Case Else
                    Me.m_Comment_Na = "Excessive"

            End Select
        End If

        'BS Ca
        If Ca < 50 Then
            m_Comment_BS_Ca = "Very low for this TEC soil."
        ElseIf Ca < 63 Then
            m_Comment_BS_Ca = "Low for this TEC soil."
        ElseIf Ca < 75 Then
            m_Comment_BS_Ca = "Normal."
        ElseIf Ca >= 75 Then
            m_Comment_BS_Ca = "High for this TEC soil."
        End If


        'BS K 
        If Potasium < dK_Min * 0.75 Then
            m_Comment_BS_K = "Very low for this TEC soil."
        ElseIf Potasium < m_K_BaseSat_Desired * 0.85 Then
            m_Comment_BS_K = "Low for this TEC soil."
        ElseIf Potasium < m_K_BaseSat_Desired * 1.01 Then
            m_Comment_BS_K = "Normal."
        ElseIf Potasium < m_K_BaseSat_Desired * 1.3 Then
            m_Comment_BS_K = "High for this TEC soil."
        Else
            m_Comment_BS_K = "Very high for this TEC soil."
        End If

        'BS Na 
        Dim na_base_sat As Double? = Nothing
        ' This reads the same NA_0530 analyte as the Na comment. The bands agree up to 3.9, but
        ' "High" reaches 7 here instead of 5, so a value of 6 gives "Excessive" above and "High."
        ' here.
        na_base_sat = m_localRecommendationEvaluation.getAnalyteValue(DBEnums.Analyte.NA_0530, Nothing)

        If na_base_sat.HasValue Then

            Select Case na_base_sat
                Case Is < 0.2
                    m_Comment_BS_Na = "Very low."
                Case Is < 0.7
                    m_Comment_BS_Na = "Low."
                Case Is < 3.9
                    m_Comment_BS_Na = "Acceptable."
                Case Is < 7
                    m_Comment_BS_Na = "High."
                Case Else
                    m_Comment_BS_Na = "Excessive."
            End Select
        End If

        'BS H
        m_Comment_BS_H = "Shows soil pH not related directly to soil Ca."
        m_Comment_BS_H += "Higher H = lower pH. Lower  H = higher pH"

        'Al 
        Dim al As Double? = Nothing
        al = m_localRecommendationEvaluation.getAnalyteValue(DBEnums.Analyte.ALUMINIUM, Nothing)

        If al.HasValue Then

            ' For example, an aluminium value of 3 is not below 2.4 but is below 3.5, so it reads
            ' "High".
            Select Case al
                Case Is < 0.8
                    m_Comment_Al = "Low"
                Case Is < 2.4
                    m_Comment_Al = "Acceptable"
                Case Is < 3.5
                    m_Comment_Al = "High"
                Case Else
                    m_Comment_Al = "Excessive"
            End Select
        End If

        'salinity
        Dim salinity As Double? = Nothing
        salinity = m_localRecommendationEvaluation.getAnalyteValue(DBEnums.Analyte.SALINITY, Nothing)

        If salinity.HasValue Then

            ' For example, a salinity of 1.5 fails the 0.08 and 0.3 tests and passes the 2 test,
            ' so m_Comment_EC becomes "High".
            Select Case salinity
                Case Is < 0.08
                    m_Comment_EC = "Low"
                Case Is < 0.3
                    m_Comment_EC = "Acceptable"
                Case Is < 2
                    m_Comment_EC = "High"
                Case Is < 6
                    m_Comment_EC = "Excessive"
                Case Else
                    m_Comment_EC = "Excessive"
            End Select
        End If

        'cobalt
        Dim Cobalt As Double? = Nothing
        Cobalt = m_localRecommendationEvaluation.getAnalyteValue(DBEnums.Analyte.COBALT, Nothing)

        If Cobalt.HasValue Then

            ' A cobalt value of exactly 1.2 falls through to "High", because the bounds are
            ' strict.
            Select Case Cobalt
                Case Is < 0.7
                    m_Comment_Co = "Low"
                Case Is < 1.2
                    m_Comment_Co = "Acceptable"
                Case Else
                    m_Comment_Co = "High"
            End Select
        End If

        'chlorides
        Dim Chloride As Double? = Nothing
        Chloride = m_localRecommendationEvaluation.getAnalyteValue(DBEnums.Analyte.CHLORIDES, Nothing)

        If Chloride.HasValue Then

            ' For example, a chloride value of 300 is below 500 but not below 250, so it reads
            ' "High".
            Select Case Chloride
                Case Is < 150
                    m_Comment_Chl = "Low"
                Case Is < 250
                    m_Comment_Chl = "Acceptable"
                Case Is < 500
                    m_Comment_Chl = "High"
                Case Else
                    m_Comment_Chl = "Excessive"
            End Select
        End If

        'b
        Dim B As Double? = Nothing
        B = m_localRecommendationEvaluation.getAnalyteValue(DBEnums.Analyte.BORON_B, Nothing)

        If B.HasValue Then

            ' Results below 0.01, zero included, are reported as "Not requested" rather than as a
            ' low reading.
            Select Case B
                Case Is < 0.01
                    m_Comment_B = "Not requested"
                Case Is < 0.6
                    m_Comment_B = "Low"
                Case Is < 1.4
                    m_Comment_B = "Acceptable"
                Case Else
                    m_Comment_B = "High"
            End Select
        End If

        'fe
        Dim Fe As Double?
        Fe = Nothing
        Fe = m_localRecommendationEvaluation.getAnalyteValue(DBEnums.Analyte.IRON, Nothing)

        If Fe.HasValue Then

            ' Iron follows the same rule as boron: a value below 0.01 means "Not requested".
            ' Otherwise, for example, 30 gives "Low".
            Select Case Fe
                Case Is < 0.01
                    m_Comment_Fe = "Not requested"
                Case Is < 20
                    m_Comment_Fe = "Very low"
                Case Is < 40
                    m_Comment_Fe = "Low"
                Case Is < 400
                    m_Comment_Fe = "Acceptable"
                Case Else
                    m_Comment_Fe = "High"
            End Select
        End If

        'Mn
        Dim Mn As Double?
        Mn = Nothing
        Mn = m_localRecommendationEvaluation.getAnalyteValue(DBEnums.Analyte.MANGANESE, Nothing)

        If Mn.HasValue Then

            ' For example, a manganese value of 100 is below 150 but not below 45, so it reads
            ' "Acceptable".
            Select Case Mn
                Case Is < 20
                    m_Comment_Mn = "Very low"
                Case Is < 45
                    m_Comment_Mn = "Low"
                Case Is < 150
                    m_Comment_Mn = "Acceptable"
                Case Else
                    m_Comment_Mn = "High"
            End Select
        End If

        'Cu
        Dim Cu As Double?
        Cu = Nothing
        Cu = m_localRecommendationEvaluation.getAnalyteValue(DBEnums.Analyte.COPPER, Nothing)

        If Cu.HasValue Then

            ' For example, a copper value of 1.6 skips "Low" because the bound is strict, and
            ' reads "Acceptable".
            Select Case Cu
                Case Is < 0.8
                    m_Comment_Cu = "Very low"
                Case Is < 1.6
                    m_Comment_Cu = "Low"
                Case Is < 4
                    m_Comment_Cu = "Acceptable"
                Case Else
                    m_Comment_Cu = "High"
            End Select
        End If

        'Zn 
        Dim Zn As Double?
        Zn = Nothing
        Zn = m_localRecommendationEvaluation.getAnalyteValue(DBEnums.Analyte.ZINC, Nothing)

        If Zn.HasValue Then

            ' For example, a zinc value of 5 is below 6 but not below 4, so it reads "Low".
            Select Case Zn
                Case Is < 4
                    m_Comment_Zn = "Very low"
                Case Is < 6
                    m_Comment_Zn = "Low"
                Case Is < 20
                    m_Comment_Zn = "Acceptable"
                Case Else
                    m_Comment_Zn = "High"
            End Select
        End If

        'Mo
        Dim Mo As Double?
        Mo = Nothing
        Mo = m_localRecommendationEvaluation.getAnalyteValue(DBEnums.Analyte.MOLYBDENUM, Nothing)

        If Mo.HasValue Then

            ' For example, a molybdenum value of 1.5 is below 2 but not below 1.4, so it reads
            ' "High". Values of 2 and above read "Excessive".
            Select Case Mo
                Case Is < 0.3
                    m_Comment_Mo = "Low"
                Case Is < 1.4
                    m_Comment_Mo = "Acceptable"
                Case Is < 2
                    m_Comment_Mo = "High"
                Case Else
                    m_Comment_Mo = "Excessive"
            End Select
        End If

    End Sub

End Class

End Namespace
