''' <summary>
''' Holds one plant analysis (nutrient concentrations, plant weight, a zone and two day counts) and
''' turns each nutrient into a status score. Callers set the properties first. Each status function
''' then reads the fields directly and recomputes helpers such as POTYLD, R, Xfact, NW, NY, NINT and
''' PINT on every call, so results follow the current values. The N, P, K, S, Zn and Cu scores chain
''' through these shared helpers, while Na, B, Ca, Cl, Fe and Mg interpolate between
''' weight-dependent critical curves. Most scores are clamped to 1–40, some banded scales reach 50,
''' and Integer results are rounded on assignment (halves to even). NS_Ratio_STATUS is the only
''' method that writes state: it stores the N/S ratio that NS_Ratio exposes.
''' </summary>
Public Class clsWheatWholeTops
    ''' <summary>
    ''' Lab concentrations, one per nutrient. Each defaults to 0 until its property is set, and only
    ''' the N_LAB setter changes an incoming 0.
    ''' </summary>
    Private dB_LAB As Double
    Private dCa_LAB As Double
    Private dCl_LAB As Double
    Private dCu_LAB As Double
    Private dFe_LAB As Double
    Private dK_LAB As Double
    Private dMg_LAB As Double
    Private dMn_LAB As Double
    Private dNa_LAB As Double
    Private dNO3_LAB As Double
    Private dN_LAB As Double
    Private dP_LAB As Double
    Private dS_LAB As Double
    Private dZn_LAB As Double
    ''' <summary>
    ''' The PlantWeight setter replaces an assigned 0, but an instance whose weight was never set
    ''' still holds 0 here.
    ''' </summary>
    Private dPlantWeight As Double
    Private lZone As Integer
    ''' <summary>
    ''' Day count read by R, NINT, S_STATUS, Mn_STATUS, Zn_STATUS and Cu_STATUS; N_STATUS switches
    ''' to NINT2 from day 70.
    ''' </summary>
    Private lEmergenceDaySince As Integer
    ''' <summary>
    ''' Read only as the divisor in POTYLD.
    ''' </summary>
    Private lEmergenceDay As Integer
    ''' <summary>
    ''' Written only by NS_Ratio_STATUS, and only when S_LAB is non-zero, so it stays 0 until that
    ''' method has run.
    ''' </summary>
    Private mNS_Ratio As Double
    ReadOnly Property NS_Ratio As Double
        Get
            ' Rounded to two decimals for display, while NS_Ratio_STATUS scores the unrounded
            ' value.
            Return Math.Round(mNS_Ratio, 2)
        End Get
    End Property
    Public Property PlantWeight As Double
        Get
            PlantWeight = dPlantWeight
        End Get
        Set(ByVal value As Double)
            ' Stores a tiny positive weight instead of 0 because Cu_STATUS divides R() by
            ' PlantWeight. Negative values pass through unchanged.
            If value = 0 Then
                dPlantWeight = 0.00000001
            Else
                dPlantWeight = value
            End If
        End Set
    End Property
    Public Property EmergenceDaySince As Integer
        Get
            EmergenceDaySince = lEmergenceDaySince
        End Get
        Set(ByVal value As Integer)
            lEmergenceDaySince = value
        End Set
    End Property
    Public Property EmergenceDay As Integer
        Get
            EmergenceDay = lEmergenceDay
        End Get
        Set(ByVal value As Integer)
            lEmergenceDay = value
        End Set
    End Property
    Public Property Zone As Integer
        Get
            Zone = lZone
        End Get
        Set(ByVal value As Integer)
            lZone = value
        End Set
    End Property
    Public Property N_LAB As Double
        Get
            N_LAB = dN_LAB
        End Get
        Set(ByVal value As Double)
            ' A 0 becomes 1e-11 so that the many divisions by dN_LAB (NW, NINT, PINT, K_STATUS,
            ' S_STATUS, Zn_STATUS, Cu_STATUS) give large finite terms instead of dividing by zero.
            If value = 0 Then
                dN_LAB = 0.00000000001
            Else
                dN_LAB = value
            End If
        End Set
    End Property
    Public Property P_LAB As Double
        Get
            P_LAB = dP_LAB
        End Get
        Set(ByVal value As Double)
            dP_LAB = value
        End Set
    End Property
    Public Property K_LAB As Double
        Get
            K_LAB = dK_LAB
        End Get
        Set(ByVal value As Double)
            dK_LAB = value
        End Set
    End Property
    Public Property S_LAB As Double
        Get
            S_LAB = dS_LAB
        End Get
        Set(ByVal value As Double)
            dS_LAB = value
        End Set
    End Property
    Public Property Ca_LAB As Double
        Get
            Ca_LAB = dCa_LAB
        End Get
        Set(ByVal value As Double)
            dCa_LAB = value
        End Set
    End Property
    Public Property Mg_LAB As Double
        Get
            Mg_LAB = dMg_LAB
        End Get
        Set(ByVal value As Double)
            dMg_LAB = value
        End Set
    End Property
    Public Property Na_LAB As Double
        Get
            Na_LAB = dNa_LAB
        End Get
        Set(ByVal value As Double)
            dNa_LAB = value
        End Set
    End Property
    Public Property Cl_LAB As Double
        Get
            Cl_LAB = dCl_LAB
        End Get
        Set(ByVal value As Double)
            dCl_LAB = value
        End Set
    End Property
    Public Property Cu_LAB As Double
        Get
            Cu_LAB = dCu_LAB
        End Get
        Set(ByVal value As Double)
            dCu_LAB = value
        End Set
    End Property
    Public Property Zn_LAB As Double
        Get
            Zn_LAB = dZn_LAB
        End Get
        Set(ByVal value As Double)
            dZn_LAB = value
        End Set
    End Property
    Public Property Mn_LAB As Double
        Get
            Mn_LAB = dMn_LAB
        End Get
        Set(ByVal value As Double)
            dMn_LAB = value
        End Set
    End Property
    Public Property Fe_LAB As Double
        Get
            Fe_LAB = dFe_LAB
        End Get
        Set(ByVal value As Double)
            dFe_LAB = value
        End Set
    End Property
    Public Property B_LAB As Double
        Get
            B_LAB = dB_LAB
        End Get
        Set(ByVal value As Double)
            dB_LAB = value
        End Set
    End Property
    Public Property NO3_LAB As Double
        Get
            NO3_LAB = dNO3_LAB
        End Get
        Set(ByVal value As Double)
            dNO3_LAB = value
        End Set
    End Property
    'CALCULATE ============================
    Function POTYLD() As Double
        ' Zone raises the value and EmergenceDay lowers it. Zone 3 with EmergenceDay 100 gives
        ' (150 + 150) / 100 = 3. The / operator divides in floating point, so the Integer fields
        ' are not truncated.
        POTYLD = (50 * lZone + 150) / lEmergenceDay
    End Function
    Function R() As Double
        ' Grows steeply with days: 50 days gives about 0.567, and the cap of 8 applies from
        ' roughly day 129 on.
        R = 0.00001 * lEmergenceDaySince ^ 2.7981
        If R > 8 Then R = 8
    End Function
    Function NW() As Double
        ' Uses the floored weight from Xfact, so Math.Log always sees at least 0.25. The result
        ' falls as the N concentration rises.
        NW = (3 + 0.2 * Xfact() - 1.8 * Math.Log(Xfact() + 0.1)) / dN_LAB
    End Function
    Function NY() As Double
        ' Does not depend on N_LAB. It rises with days and falls as NO3, weight and R grow.
        NY = lEmergenceDaySince * 6.07 / (5 * dNO3_LAB ^ 0.75 * (Xfact() + 2 * R()) / 3)
    End Function
    Function Xfact() As Double
        ' Floors the weight at 0.15, so NW and NY always work with a minimum plant size.
        If dPlantWeight < 0.15 Then
            Xfact = 0.15
        Else
            Xfact = dPlantWeight
        End If
    End Function
    Function NINT() As Double
        Dim dT, dACFRAC, dYELFRAC, dSTRFRAC, dNOMCON, dNOMSTR, dNOMPOT, dNCSTR1, dNOMYEL As Double
        ' Splits the plant into three fractions that sum to 1 (STRFRAC is the remainder), weights
        ' a nominal value for each, and inverts the total. A larger N_LAB therefore shrinks the
        ' two N-divided terms and raises the index.
        dT = lEmergenceDaySince + 10
        ' Dividing by 57.29578 (180/π) converts the degree-valued expression to radians for
        ' Math.Cos, which keeps ACFRAC between 0 and 0.32.
        dACFRAC = 0.16 - 0.16 * Math.Cos((120 - lEmergenceDaySince ^ 1.25) / 57.29578)
        dYELFRAC = dPlantWeight ^ 0.25 / 1.75 * (1 - dACFRAC)
        dSTRFRAC = 1 - dACFRAC - dYELFRAC
        dNCSTR1 = (450 * dT ^ 0.25 - 1225) / 57.29578
        dNOMCON = 0.87 * Math.Cos(dNCSTR1) - 0.00026 * dT * dT + 4.4
        ' Only this term is divided by N here; NW already divides by N internally, and NY does
        ' not.
        dNOMCON = dNOMCON / dN_LAB
        dNOMSTR = dNOMCON * dACFRAC
        dNOMPOT = dYELFRAC * NW()
        dNOMYEL = dSTRFRAC * NY()
        NINT = 100 / (dNOMSTR + dNOMPOT + dNOMYEL)
    End Function
    Function N_STATUS() As Integer
        Dim dSCORE, AA As Double
        ' NINT is weighted by zone and POTYLD, then passed through a log curve. A score of 100
        ' gives 18·ln(125) − 67 ≈ 19.9, stored as 20; a score of 0 gives about −9, which is
        ' clamped to 1.
        dSCORE = (NINT() * (10 / (19 + lZone) + 10 / (POTYLD() * 10 + 3)))
        AA = 18 * Math.Log(dSCORE + 25) - 67
        ' From day 70 the uptake model in NINT2 replaces this curve. The score above is still
        ' computed but discarded.
        If EmergenceDaySince >= 70 Then
            N_STATUS = N_Status_2()
            Exit Function
        Else
            If AA < 1 Then
                N_STATUS = 1
            ElseIf AA > 40 Then
                N_STATUS = 40
            Else
                N_STATUS = AA
            End If
        End If
    End Function
    Function N_Status_2() As Double
        Dim aa As Double
        ' Clamps NINT2 to 1–40. The Double result is rounded when N_STATUS assigns it to its
        ' Integer return.
        aa = NINT2()
        If aa < 1 Then
            N_Status_2 = 1
        ElseIf aa > 40 Then
            N_Status_2 = 40
        Else
            N_Status_2 = aa
        End If
    End Function
    Function L1N() As Double
        ' Lower reference uptake for NINT2, linear in the clamped weight; weight 2 gives about
        ' 24.34.
        L1N = 7.0879 * NWT() + 10.1656
    End Function
    Function L4N() As Double
        ' Upper reference uptake for NINT2; weight 2 gives about 68.83. The parabola peaks near
        ' 9.6, beyond NWT's cap, so within the clamp it only rises.
        L4N = -2.004492 * NWT() ^ 2 + 38.4224 * NWT()
    End Function
    Function NWT() As Double
        ' Keeps the weight within the range where L1N and L4N are applied.
        If PlantWeight < 0.253131 Then
            NWT = 0.253131
        ElseIf PlantWeight > 6.136582 Then
            NWT = 6.136582
        Else
            NWT = PlantWeight
        End If
    End Function
    Function N_uptake() As Double
        ' Converts a percentage to uptake: N 2 % at weight 2 gives 0.02 × 2 × 1000 = 40.
        N_uptake = (dN_LAB / 100) * PlantWeight * 1000
    End Function
    Function NINT2() As Double
        Dim NUP, NW, NR, NL1, NL4, NUCD As Double
        NUP = N_uptake() ' Plant uptake mg N/plant
        NW = NWT() ' plant weight kg /plant
        NR = R() ' kg N/plant
        NL1 = L1N() ' NL1
        NL4 = L4N() ' NL4
        ' Below NL1, or when the weight is under R, the index runs 0–10 in proportion to NUP/NL1.
        ' Between NL1 and the upper reference it interpolates 10–40, and anything above returns
        ' 40.
        If NW < NR Or NUP < NL1 Then NINT2 = NUP / NL1 * 10 : Exit Function
        If NW = NR And NUP < NL4 Then NINT2 = 10 + (NUP - NL1) / (NL4 - NL1) * 30 : Exit Function
        ' When the weight exceeds R, the upper reference shrinks by 2.9653 per unit of excess.
        ' Example: weight 2, N 2 % and 50 days give NUP 40, NR 0.567, NL1 24.34, NUCD ≈ 64.58, and
        ' an index of 10 + 15.66/40.24 × 30 ≈ 21.7.
        If NW > NR And NUP < NL4 Then
            NUCD = NL4 - (NW - NR) * 2.9653
            NINT2 = 10 + (NUP - NL1) / (NUCD - NL1) * 30 : Exit Function
        End If
        NINT2 = 40
    End Function
    Function PINT() As Double
        Dim Cpot, Cpot1, NCYEL, NCRIT, TNCYEL As Double
        ' NCRIT averages the weight and R, and TNCYEL falls as NCRIT grows. Cpot1 blends that
        ' value with an N term, so PINT expresses P_LAB as a percentage of an N-adjusted critical
        ' level; P equal to Cpot1 gives 100.
        NCRIT = PlantWeight / 2 + R() / 2
        TNCYEL = 0.24 + 0.07 * NCRIT ^ (5 / 8) - 0.16 * Math.Log(NCRIT + 0.2)
        Cpot = 100 / TNCYEL
        Cpot1 = 100 / (2 * Cpot / 3 + 1 / dN_LAB / 0.003)
        PINT = dP_LAB / Cpot1 * 100
    End Function
    Function P_STATUS() As Integer
        Dim dSCORE, AA, B As Double
        ' The quadratic rises across the capped range and reaches 40 at a score near 218, so the
        ' cap at 250 only bounds the input. A score of 100 gives 1 + 19 − 0.5 = 19.5, which rounds
        ' to 20.
        dSCORE = PINT() * (20 / (39 + lZone / 20) + 20 / (POTYLD() * 15 + 12))
        If dSCORE > 250 Then
            dSCORE = 250
        End If
        AA = 1 + 0.19 * dSCORE - 0.00005 * dSCORE ^ 2
        B = (AA)
        If B < 1 Then
            P_STATUS = 1
        ElseIf B > 40 Then
            P_STATUS = 40
        Else
            P_STATUS = AA
        End If
    End Function
    Function K_STATUS() As Integer
        Dim Cpot, Cpot1, TNC, B, dTempScore, AA As Double
        ' Follows the same pattern as PINT: TNC comes from weight and R, Cpot1 is N-adjusted, and
        ' K is expressed as a percentage of Cpot1. B holds that percentage first and is later
        ' reused for the curve value.
        TNC = 2.2 - 0.5 * Math.Log(2 * dPlantWeight / 3 + R() / 3 + 0.1)
        Cpot = 100 / TNC
        Cpot1 = 100 / (0.66 * Cpot + 50 / dN_LAB)
        B = dK_LAB / Cpot1 * 100
        dTempScore = B * (20 / (39 + lZone) + 20 / (POTYLD() * 20 + 6))
        ' A weighted score of 0 gives 44·ln(100) − 215.7 ≈ −13, clamped to 1; a score of 100 gives
        ' about 17.4, stored as 17.
        AA = 44 * Math.Log(dTempScore + 100) - 215.7
        B = AA
        If B < 1 Then
            K_STATUS = 1
        ElseIf B > 40 Then
            K_STATUS = 40
        Else
            K_STATUS = AA
        End If
    End Function
    Function S_STATUS() As Integer
        Dim Cpot, Cpot1, TNC, B, TempStatus As Double
        ' TempStatus first holds a day-based multiplier for the N term (about 15.1 at day 0 and
        ' 18.9 at day 100). It is overwritten with the final curve value further down.
        TempStatus = 15.08333 - 0.020167 * lEmergenceDaySince + 0.0005833 * lEmergenceDaySince ^ 2
        ' Falls by 1/300 per day: 0.45 at emergence and 0.2 at day 75.
        TNC = 0.45 - 1 / 300 * lEmergenceDaySince
        Cpot = 100 / TNC
        Dim dNCRIT, Cpot_Str As Double
        dNCRIT = dPlantWeight / 2 + R() / 2
        Cpot_Str = 100 / (0.24 + 0.07 * (dNCRIT ^ 0.5) - 0.16 * Math.Log(dNCRIT + 0.15))
        ' Averages the day-based and weight-based potentials before adding the N term, then
        ' inverts.
        Cpot1 = 200 / ((Cpot + Cpot_Str) / 2 + 100 / dN_LAB * TempStatus)
        B = dS_LAB / Cpot1 * 100
        ' A percentage of 0 gives about −36.6, clamped to 1; a percentage of 100 gives about 18.9,
        ' stored as 19.
        TempStatus = 80 * Math.Log(B + 100) - 405
        B = TempStatus
        If B < 1 Then
            S_STATUS = 1
        ElseIf B > 40 Then
            S_STATUS = 40
        Else
            S_STATUS = TempStatus
        End If
    End Function
    Function Na_STATUS() As Integer
        Dim Plant_Weight_Lmt, SC1, SC2 As Double
        'Restricts the weight range
        Select Case dPlantWeight
            Case Is < 0.1
                Plant_Weight_Lmt = 0.1
            Case Is > 8
                Plant_Weight_Lmt = 8
            Case Else
                Plant_Weight_Lmt = dPlantWeight
        End Select
        'Critical Values for Na are 0.5% at slagging based on data from wild oats at Walpeup DPI.
        SC1 = 1.109 * Math.Exp(-0.0867 * Plant_Weight_Lmt)
        SC2 = 0.6515 * Math.Exp(-0.2343 * Plant_Weight_Lmt)
        'Calculates the status
        Select Case dNa_LAB
            ' Below SC2 the status runs 21–31, between SC2 and SC1 it runs 41–51, and at or above
            ' SC1 it is 50. At weight 1, SC2 ≈ 0.515 and SC1 ≈ 1.017, so Na 0.3 gives 21 + 5.82 ≈
            ' 27.
            Case Is < SC2
                Na_STATUS = 21 + dNa_LAB / SC2 * 10
            Case Is < SC1
                Na_STATUS = 41 + (dNa_LAB - SC2) / (SC1 - SC2) * 10
            Case Else
                Na_STATUS = 50
        End Select
    End Function
    Function B_STATUS() As Integer
        Dim Plant_Weight_Lmt, SC1, SC2, SC3, SC4 As Double
        Select Case dPlantWeight
            Case Is < 0.1
                Plant_Weight_Lmt = 0.1
            Case Is > 8
                Plant_Weight_Lmt = 6
            Case Else
                Plant_Weight_Lmt = dPlantWeight
        End Select
        ' At weight 1 the bounds order as SC2 < SC3 < SC1 < SC4 (about 0.76, 5.93, 23.4 and 50.8),
        ' so the bands join into one rising scale from 15 to 50. B 10 at weight 1 gives 30 +
        ' 4.07/17.43 × 10 ≈ 32.
        SC4 = 58.188 * Math.Exp(-0.1357 * Plant_Weight_Lmt)
        SC1 = 27.527 * Math.Exp(-0.1643 * Plant_Weight_Lmt)
        SC2 = -0.0438 * Plant_Weight_Lmt + 0.8004
        SC3 = 6.8845 * Math.Exp(-0.1497 * Plant_Weight_Lmt)
        Select Case dB_LAB
            Case Is < SC2
                B_STATUS = 15 + dB_LAB / SC2 * 5
            Case Is < SC3
                B_STATUS = 20 + (dB_LAB - SC2) / (SC3 - SC2) * 10
            Case Is < SC1
                B_STATUS = 30 + (dB_LAB - SC3) / (SC1 - SC3) * 10
            Case Is < SC4
                B_STATUS = 40 + (dB_LAB - SC1) / (SC4 - SC1) * 10
            Case Else
                B_STATUS = 50
        End Select
    End Function
    Function Ca_STATUS() As Integer
        Dim Plant_Weight_Lmt, SC1, SC2, SC3 As Double
        Select Case dPlantWeight
            Case Is < 0.1
                Plant_Weight_Lmt = 0.1
            Case Is > 8
                Plant_Weight_Lmt = 8
            Case Else
                Plant_Weight_Lmt = dPlantWeight
        End Select
        ' Uses the same banded layout as B_STATUS but tops out at 40. At weight 1 the bounds are
        ' about 0.063, 0.555 and 0.946.
        SC1 = 1.1406 * Math.Exp(-0.1869 * Plant_Weight_Lmt)
        SC2 = -0.0075 * Plant_Weight_Lmt + 0.07
        SC3 = 0.642 * Math.Exp(-0.1455 * Plant_Weight_Lmt)
        Select Case dCa_LAB
            Case Is < SC2
                Ca_STATUS = 15 + dCa_LAB / SC2 * 5
            Case Is < SC3
                Ca_STATUS = 20 + (dCa_LAB - SC2) / (SC3 - SC2) * 10
            Case Is < SC1
                Ca_STATUS = 30 + (dCa_LAB - SC3) / (SC1 - SC3) * 10
            Case Else
                Ca_STATUS = 40
        End Select
    End Function
    Function Cl_STATUS() As Integer
        Dim Plant_Weight_Lmt, SC1, SC2 As Double
        Select Case dPlantWeight
            Case Is < 0.1
                Plant_Weight_Lmt = 0.1
            Case Is > 8
                Plant_Weight_Lmt = 8
            Case Else
                Plant_Weight_Lmt = dPlantWeight
        End Select
        ' Linear bounds with the same layout as Na_STATUS; at weight 1, SC2 ≈ 3.18 and SC1 ≈ 5.17.
        SC1 = -0.3334 * Plant_Weight_Lmt + 5.5003
        SC2 = -0.3251 * Plant_Weight_Lmt + 3.5003
        Select Case dCl_LAB
            Case Is < SC2
                Cl_STATUS = 21 + dCl_LAB / SC2 * 10
            Case Is < SC1
                Cl_STATUS = 41 + (dCl_LAB - SC2) / (SC1 - SC2) * 10
            Case Else
                Cl_STATUS = 50
        End Select
    End Function
    Function Fe_STATUS() As Integer
        Dim Plant_Weight_Lmt, SC1, SC2, SC3 As Double
        Select Case dPlantWeight
            Case Is < 0.1
                Plant_Weight_Lmt = 0.1
            Case Is > 8
                Plant_Weight_Lmt = 8
            Case Else
                Plant_Weight_Lmt = dPlantWeight
        End Select
        ' The lowest band starts at 10 rather than 15. At weight 1 the bounds are about 38.3, 393
        ' and 723.
        SC1 = 923.8 * Math.Exp(-0.2447 * Plant_Weight_Lmt)
        SC2 = -1.6669 * Plant_Weight_Lmt + 40.002
        SC3 = 500 * Math.Exp(-0.24 * Plant_Weight_Lmt)
        Select Case dFe_LAB
            Case Is < SC2
                Fe_STATUS = 10 + dFe_LAB / SC2 * 10
            Case Is < SC3
                Fe_STATUS = 20 + (dFe_LAB - SC2) / (SC3 - SC2) * 10
            Case Is < SC1
                Fe_STATUS = 30 + (dFe_LAB - SC3) / (SC1 - SC3) * 10
            Case Else
                Fe_STATUS = 40
        End Select
    End Function
    Function Mg_STATUS() As Integer
        Dim Plant_Weight_Lmt, SC1, SC2, SC3 As Double
        Select Case dPlantWeight
            Case Is < 0.1
                Plant_Weight_Lmt = 0.1
            Case Is > 8
                Plant_Weight_Lmt = 8
            Case Else
                Plant_Weight_Lmt = dPlantWeight
        End Select
        ' Same layout as Ca_STATUS; at weight 1 the bounds are about 0.073, 0.326 and 0.459.
        SC1 = 0.5287 * Math.Exp(-0.142 * Plant_Weight_Lmt)
        SC2 = -0.0069 * Plant_Weight_Lmt + 0.0801
        SC3 = 0.3762 * Math.Exp(-0.1431 * Plant_Weight_Lmt)
        Select Case dMg_LAB
            Case Is < SC2
                Mg_STATUS = 15 + dMg_LAB / SC2 * 5
            Case Is < SC3
                Mg_STATUS = 20 + (dMg_LAB - SC2) / (SC3 - SC2) * 10
            Case Is < SC1
                Mg_STATUS = 30 + (dMg_LAB - SC3) / (SC1 - SC3) * 10
            Case Else
                Mg_STATUS = 40
        End Select
    End Function
    Function Mn_STATUS() As Integer
        Dim dMnCRIT, Cpot, Cpot_Str, Result, TempStatus As Double

        Dim Temp_Mn As Double
        Temp_Mn = 50 / (6 * Math.Cos((3 * (lEmergenceDaySince - 10) - 120) / 57.29578) - 0.001 * (lEmergenceDaySince - 10) ^ 2 + 30)
        dMnCRIT = Temp_Mn
        'Adjusts status for plant weight affect
        Cpot = 50 / (27 - 6 * Math.Log(dPlantWeight + 0.1))
        'Adjusts status for nitrogen affect (i.e. increases Mn requirements)
        Cpot_Str = 100 / (dMnCRIT + Cpot)
        'Converts ppm to actual plant concentration
        Result = dMn_LAB / Cpot_Str * 100
        'Raises values < 1 to 1
        If Result < 1 Then
            ' The floor keeps 100/Result^(1/8) at or below 100, so the log argument below stays at
            ' least 18. Result 100 gives 94·ln(118 − 56.2) − 367 ≈ 20.6, stored as 21.
            Result = 1
        End If
        'Calculate a status based on old WIMMERA status
        TempStatus = 94 * Math.Log(118 - 100 / Result ^ (1 / 8)) - 367
        'Cuts down to be between 1 and 40
        If TempStatus < 1 Then
            Mn_STATUS = 1
        ElseIf TempStatus > 40 Then
            Mn_STATUS = 40
        Else
            Mn_STATUS = TempStatus
        End If
    End Function
    Function NO3_STATUS() As Integer
        Dim CNO3_CRIT, TempStatus As Double
        'First, calculate the critical value for NO3
        CNO3_CRIT = 4735.4 * (Math.Exp(-3.807 * dPlantWeight))

        'Second, calculate difference from analysis
        If NO3_LAB < CNO3_CRIT Then
            ' Below the critical level the status grows exponentially with the percentage reached:
            ' 1.5 at 0 % and about 38.3 at 100 %. At weight 1 the critical level is about 105, so
            ' NO3 52.6 (50 %) gives 1.5·e^1.62 ≈ 7.6, stored as 8.
            TempStatus = 1.5 * Math.Exp(0.0324 * (NO3_LAB / CNO3_CRIT) * 100)
        Else
            TempStatus = 40
        End If

        'Cuts down to be between 1 and 40
        If TempStatus < 1 Then
            NO3_STATUS = 1
        ElseIf TempStatus > 40 Then
            NO3_STATUS = 40
        Else
            NO3_STATUS = TempStatus
        End If

    End Function
    Function NS_Ratio_STATUS() As Double
        Dim temp As Double
        Dim temp2 As Double
        Dim dRatioStatus As Double
        temp = 0
        temp2 = 0
        dRatioStatus = 0
        ' When S_LAB is 0 the ratio is not recomputed. The score then uses whatever mNS_Ratio last
        ' held, which is 0 on a fresh instance and scores 40.
        If S_LAB = 0 Then
        Else
            mNS_Ratio = dN_LAB / dS_LAB
        End If
        ' The score falls by 2 per ratio unit: a ratio of 15 gives 24, a ratio of 7 or below gives
        ' 40, and 26.5 or above gives 1.
        temp2 = -(2 * mNS_Ratio) + 54
        If (temp2 > 40) Then
            temp = 40
        ElseIf (temp2 < 1) Then
            temp = 1
        Else
            temp = temp2
        End If
        dRatioStatus = temp
        Return dRatioStatus
    End Function
    Function Zn_STATUS() As Integer
        Dim NZ, Zn, ZnCRIT, TempStatus As Double
        Dim NCRIT, Cpot, Cpot_Str As Double
        ' Combines the log of the day count with the square root of NY to form the critical Zn
        ' term that Cpot_Str divides by N.
        NZ = (20 - 4 * Math.Log(lEmergenceDaySince)) * Math.Sqrt(NY()) + 16 - (20 - 4 * Math.Log(lEmergenceDaySince))
        ZnCRIT = NZ
        NCRIT = dN_LAB
        Dim texter As Double
        texter = dPlantWeight / 3 + 2 * R() / 3
        Cpot = 100 / (10 + 1.3 * texter - 6 * Math.Log(texter + 0.1))
        Cpot_Str = 100 / (0.66 * Cpot + ZnCRIT / NCRIT / 3)
        Zn = dZn_LAB / Cpot_Str * 100
        ' An adjusted Zn of about 39.4 maps to 1 and about 277 maps to 40. A zero value gives
        ' −Infinity and a negative one gives NaN, and both end at 1.
        TempStatus = 20 * Math.Log(Zn) - 72.5
        If TempStatus < 1 Or Double.IsNaN(TempStatus) Then
            Zn_STATUS = 1
        ElseIf TempStatus > 40 Then
            Zn_STATUS = 40
        Else
            Zn_STATUS = TempStatus
        End If
    End Function
    Function Cu_STATUS() As Integer
        Dim dNS, dCP, dCP_Str, RGY, CCD, PIY, PIYP, WW, CuCRIT, Cpot, Cpot_Str, Cu, tempstatus As Double
        ' PINT, NINT, NY and NW are recomputed on each call but only read fields, so repeated
        ' calls agree. WW is 0 whenever PINT is 100 or more.
        If PINT() < 100 Then
            'Value for PIYP
            PIYP = PINT()
        Else
            PIYP = 100
        End If
        If PINT() < 100 Then
            'Value for WW
            WW = PIYP ^ 2.92254
        Else
            WW = 0
        End If
        ' CCD is days/7 when P is ample, when NY outweighs NW, or when the P and N indices are
        ' close. Otherwise it is days·100000/WW, which grows as PINT falls.
        If PINT() > 100 Then
            'value for CCD
            CCD = lEmergenceDaySince / 7
        Else
            If (NY() / NW()) > 0.9 Then
                'value for CCD
                CCD = lEmergenceDaySince / 7
            Else
                If PINT() / NINT() > 0.8 Then
                    'value for CCD
                    CCD = lEmergenceDaySince / 7
                Else
                    'value for CCD
                    CCD = lEmergenceDaySince * 100000 / WW
                End If
            End If
        End If
        ' Capping at 30 limits ln(RGY) to about 3.4.
        If CCD > 30 Then
            'value for RGY
            RGY = 30
        Else
            RGY = CCD
        End If
        'Value for dNS
        dNS = 0.37 * Math.Log(RGY) * (1 - R() / PlantWeight)
        'value for dCP
        dCP = dNS + R() / PlantWeight + 1
        'value for dCP_Str
        dCP_Str = 2 + 1.4 * Math.Sqrt(dPlantWeight) - 2.1 * Math.Log(dPlantWeight + 0.3)
        ' Scales the day and weight factor dCP by the inverse of a weight curve; the N term is
        ' added before Cpot_Str inverts the sum.
        CuCRIT = 50 * dCP / dCP_Str
        Cpot = 33.3 / N_LAB
        Cpot_Str = 100 / (0.66 * CuCRIT + Cpot)
        Cu = dCu_LAB / Cpot_Str * 100
        ' Uses the same log mapping as Zn_STATUS: an adjusted Cu near 39.4 gives 1 and near 277
        ' gives 40, and NaN also gives 1.
        tempstatus = 20 * Math.Log(Cu) - 72.5
        If tempstatus < 1 Or Double.IsNaN(tempstatus) Then
            Cu_STATUS = 1
        ElseIf tempstatus > 40 Then
            Cu_STATUS = 40
        Else
            Cu_STATUS = tempstatus
        End If
    End Function
End Class
