''' <summary>
''' Scores the nutrient status of an oat whole-top sample from lab concentrations, plant weight,
''' zone and two day counts. Helper functions (Xfact, G, H, R, NW, NY, NINT, PINT, POTYLD) turn
''' these inputs into growth and nitrogen terms that several status functions share, so changing a
''' helper shifts several scores at once. Nothing is cached: each call recomputes from the current
''' fields, so every property must be set before scoring. The formula scores are clamped to 1..40.
''' The banded Na, Cl and B scores can run above 40, and NS_Ratio holds a ratio only after
''' NS_Ratio_STATUS has run.
''' </summary>
Public Class clsOatsWholeTops

    'Lab Results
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

    'Data Page Information
    Private dPlantWeight As Double
    Private lZone As Integer
    ''' <summary>
    ''' Drives the day curves in R, NY, NINT, S, Mn, Zn and Cu. lEmergenceDay is used only as the
    ''' POTYLD divisor, and a zero there makes POTYLD infinite.
    ''' </summary>
    Private lEmergenceDaySince As Integer
    Private lEmergenceDay As Integer
    ''' <summary>
    ''' Written only by NS_Ratio_STATUS. It keeps its previous value, 0 at first, whenever S_LAB is
    ''' zero.
    ''' </summary>
    Private mNS_Ratio As Double

    Public ReadOnly Property NS_Ratio() As Double
        Get
            Return System.Math.Round(mNS_Ratio, 2)
        End Get
    End Property

    Public Property PlantWeight() As Double
        Get
            Return Me.dPlantWeight
        End Get

        Set(ByVal value As Double)
            Me.dPlantWeight = value
        End Set
    End Property

    Public Property EmergenceDaySince() As Integer
        Get
            Return Me.lEmergenceDaySince
        End Get

        Set(ByVal value As Integer)
            Me.lEmergenceDaySince = value
        End Set
    End Property

    Public Property EmergenceDay() As Integer
        Get
            Return Me.lEmergenceDay
        End Get

        Set(ByVal value As Integer)
            Me.lEmergenceDay = value
        End Set
    End Property

    Public Property Zone() As Integer
        Get
            Return Me.lZone
        End Get

        Set(ByVal value As Integer)
            Me.lZone = value
        End Set
    End Property

    Public Property N_LAB() As Double
        Get
            Return Me.dN_LAB
        End Get

        Set(ByVal value As Double)
            'Log of this parameter can not go negative
            If value = 0 Then
                ' Only an exact zero is replaced. The tiny value keeps the divisions by dN_LAB in
                ' NW, NINT, S, Zn and Cu finite.
                Me.dN_LAB = 0.00000000001
            Else
                Me.dN_LAB = value
            End If
        End Set
    End Property

    Public Property P_LAB() As Double
        Get
            Return Me.dP_LAB
        End Get

        Set(ByVal value As Double)
            Me.dP_LAB = value
        End Set
    End Property

    Public Property K_LAB() As Double
        Get
            Return Me.dK_LAB
        End Get

        Set(ByVal value As Double)
            Me.dK_LAB = value
        End Set
    End Property

    Public Property S_LAB() As Double
        Get
            Return Me.dS_LAB
        End Get

        Set(ByVal value As Double)
            Me.dS_LAB = value
        End Set
    End Property

    Public Property Ca_LAB() As Double
        Get
            Return Me.dCa_LAB
        End Get

        Set(ByVal value As Double)
            Me.dCa_LAB = value
        End Set
    End Property

    Public Property Mg_LAB() As Double
        Get
            Return Me.dMg_LAB
        End Get

        Set(ByVal value As Double)
            Me.dMg_LAB = value
        End Set
    End Property

    Public Property Na_LAB() As Double
        Get
            Return Me.dNa_LAB
        End Get

        Set(ByVal value As Double)
            Me.dNa_LAB = value
        End Set
    End Property

    Public Property Cl_LAB() As Double
        Get
            Return Me.dCl_LAB
        End Get

        Set(ByVal value As Double)
            Me.dCl_LAB = value
        End Set
    End Property

    Public Property Cu_LAB() As Double
        Get
            Return Me.dCu_LAB
        End Get

        Set(ByVal value As Double)
            Me.dCu_LAB = value
        End Set
    End Property

    Public Property Zn_LAB() As Double
        Get
            Return Me.dZn_LAB
        End Get

        Set(ByVal value As Double)
            Me.dZn_LAB = value
        End Set
    End Property


    Public Property Mn_LAB() As Double
        Get
            Return Me.dMn_LAB
        End Get

        Set(ByVal value As Double)
            Me.dMn_LAB = value
        End Set
    End Property

    Public Property Fe_LAB() As Double
        Get
            Return Me.dFe_LAB
        End Get

        Set(ByVal value As Double)
            Me.dFe_LAB = value
        End Set
    End Property

    Public Property B_LAB() As Double
        Get
            Return Me.dB_LAB
        End Get

        Set(ByVal value As Double)
            Me.dB_LAB = value
        End Set
    End Property

    Public Property NO3_LAB() As Double
        Get
            Return Me.dNO3_LAB
        End Get

        Set(ByVal value As Double)
            Me.dNO3_LAB = value
        End Set
    End Property

    '*******Equations used in status diagnosing function********

    Function POTYLD() As Double
        ' Grows 0.3 per zone and shrinks as lEmergenceDay grows; zone 3 with lEmergenceDay 165
        ' gives 1.8. N, P and K add a term a/(POTYLD·b + c), so a larger POTYLD lowers their index
        ' multiplier.
        POTYLD = ((0.3 * lZone) + 0.9) * 165 / lEmergenceDay
    End Function

    Function G() As Double
        ' Xfact is clamped, so G runs only from ln 0.25 ≈ −1.39 to ln 8.1 ≈ 2.09.
        G = System.Math.Log(Xfact() + 0.1)
    End Function

    Function H() As Double
        ' As G spans its range, H runs from about 23 to 48. Only Mn_STATUS uses it.
        H = 38 - (7.2 * G())
    End Function

    Function R() As Double
        ' Rises steeply with days; 40 days gives 0.02 + 404,800/2,000,000 ≈ 0.22.
        R = 0.02 + (lEmergenceDaySince ^ 3.5) / 2000000
    End Function

    Function NW() As Double
        ' Above about 4.4 the lab N stops lowering NW. With weight 1 (G ≈ 0.095) and N 3, NW ≈
        ' 3.06/3 ≈ 1.02.
        If Me.dN_LAB > 4.401 Then
            NW = (3 + 0.25 * Xfact() - 2 * G()) / 4.4
        Else
            NW = (3 + 0.25 * Xfact() - 2 * G()) / Me.dN_LAB
        End If
    End Function

    Function NY() As Double
        ' Falls as nitrate rises (power 0.75) and as weight and R grow. It grows without bound as
        ' NO3_LAB nears zero.
        NY = Math.Sqrt(lEmergenceDaySince) * 3.76 / (5 * dNO3_LAB ^ 0.75 * (Xfact() + 2 * R()) / 3)
    End Function

    Function Xfact() As Double
        ' Clamps plant weight to 0.15..8 for the helper formulas. The banded status functions
        ' clamp separately, to 0.1..8.
        If Me.dPlantWeight > 8 Then
            Xfact = 8
        ElseIf Me.dPlantWeight < 0.15 Then
            Xfact = 0.15
        Else
            Xfact = Me.dPlantWeight
        End If
    End Function

    Function NINT() As Double
        Dim dNINT As Double
        Dim dTs As Double
        Dim dRyNs As Double
        Dim dXx2 As Double
        Dim dWNs As Double
        Dim dVNs As Double
        Dim dXx3 As Double

        dXx2 = lEmergenceDaySince + 10
        ' Dividing by 57.29578 turns degrees into radians for Math.Cos. dRyNs lies between 0 and
        ' 0.4: day 0 gives 0.2 − 0.2·cos 120° = 0.3, and it reaches 0 near day 46, where days^1.25
        ' ≈ 120.
        dRyNs = 0.2 - (0.2 * System.Math.Cos((120 - (lEmergenceDaySince ^ 1.25)) / 57.29578))
        dWNs = (Xfact() ^ 0.25 / 1.75) * (1 - dRyNs)
        ' dRyNs, dWNs and dVNs sum to 1 by construction, so the mix below is a weighted average of
        ' dTs, NW and NY.
        dVNs = 1 - dRyNs - dWNs


        dXx3 = (450 * dXx2 ^ 0.25 - 1225) / 57.29578
        dTs = (0.87 * System.Math.Cos(dXx3) - 0.00026 * dXx2 * dXx2 + 4.4) / (dN_LAB)


        dNINT = (dRyNs * dTs + dWNs * NW() + dVNs * NY())
        ' Inverting turns the mixed ratio into a percentage. A mix of 1 gives an index of 100, and
        ' a larger mix gives a lower index.
        NINT = 100 / dNINT
    End Function

    Function N_STATUS() As Integer
        Dim dNICR1 As Double
        Dim dN_Status As Double

        ' Zone and POTYLD both scale the index; zone 1 with POTYLD 1.2 gives 10/20 + 10/15 ≈ 1.17.
        dNICR1 = (NINT()) * ((10 / (19 + lZone)) + (10 / (POTYLD() * 10 + 3)))

        ' An adjusted index of 100 scores 18·ln(125) − 67 ≈ 19.9.
        dN_Status = 18 * Math.Log(dNICR1 + 25) - 67


        ' Clamps the score to 1..40. Assigning the Double to the Integer result rounds to the
        ' nearest whole number, with halves going to even; the other clamped status functions here
        ' work the same way.
        Select Case dN_Status
            Case Is < 1
                N_STATUS = 1
            Case Is > 40
                N_STATUS = 40
            Case Else
                N_STATUS = dN_Status
        End Select
    End Function

    Function PINT() As Double
        Dim dYP As Double
        Dim dPcrYT As Double

        ' The critical P level falls as NW rises and shifts with weight through G; NW 1 and weight
        ' 1 give dYP ≈ 0.257.
        dYP = 100 / (40 * NW() + 60) * (0.21 + 0.06 * Math.Sqrt(Xfact()) - 0.14 * G())
        dPcrYT = Me.dP_LAB / dYP * 100
        PINT = dPcrYT
    End Function

    Function P_STATUS() As Integer

        Dim dPCR1 As Double
        Dim dP_Status As Double

        ' zone/20 is floating-point division, so the zone term stays close to 20/39.
        dPCR1 = PINT() * (20 / (39 + lZone / 20) + 20 / (POTYLD() * 15 + 12))
        If dPCR1 > 250 Then
            dPCR1 = 250
        End If
        ' An index of 100 gives 1 + 19 − 0.5 = 19.5. The curve already passes 40 near an index of
        ' 218, so everything capped at 250 ends up clamped to 40.
        dP_Status = 1 + 0.19 * dPCR1 - 0.00005 * dPCR1 ^ 2

        Select Case dP_Status
            Case Is < 1
                P_STATUS = 1
            Case Is > 40
                P_STATUS = 40
            Case Else
                P_STATUS = dP_Status
        End Select
    End Function

    Function K_STATUS() As Integer

        Dim dKCRW As Double
        Dim dKINT As Double
        Dim dK_Status As Double
        Dim dKloglab As Double

        ' The critical K level falls as NW or G rises; NW 1 and weight 1 give about 2.75.
        dKCRW = 100 / (25 * NW() + 75) * (2.8 - 0.5 * G())
        dKINT = dK_LAB / dKCRW * 100

        dKloglab = dKINT * ((20 / (39 + lZone)) + (20 / (POTYLD() * 20 + 6)))
        ' An adjusted index of 100 scores 44·ln(200) − 215.7 ≈ 17.4.
        dK_Status = 44 * Math.Log(dKloglab + 100) - 215.7
        Select Case dK_Status
            Case Is < 1
                K_STATUS = 1
            Case Is > 40
                K_STATUS = 40
            Case Else
                K_STATUS = dK_Status
        End Select
    End Function

    Function S_STATUS() As Integer


        Dim dNS As Double
        Dim dSCRS As Double
        Dim dSCRN As Double
        Dim dSINT As Double
        Dim dS_Status As Double

        dNS = 15.08333 - (0.020167 * lEmergenceDaySince) + (0.0005833 * lEmergenceDaySince ^ 2)
        ' 0.00333… is 1/300, so this denominator reaches zero at 135 days and stays positive
        ' before that.
        dSCRS = 100 / (0.45 - (0.0033333333333333335 * lEmergenceDaySince))
        ' Uses the raw plant weight rather than Xfact. The log needs dPlantWeight/2 + R/2 + 0.15
        ' to stay above 0.
        dSCRN = 100 / (0.24 + 0.07 * ((dPlantWeight / 2 + R() / 2) ^ (1 / 2)) - (0.16 * Math.Log(dPlantWeight / 2 + R() / 2 + 0.15)))
        ' Reuses dSCRS. The two critical values are averaged, the N-scaled dNS term is added, and
        ' 200 divided by that sum gives the critical S used below.
        dSCRS = 200 / ((dSCRS + dSCRN) / 2 + 100 / dN_LAB * dNS)
        dSINT = dS_LAB / dSCRS * 100

        ' An index of 100 scores 80·ln(200) − 405 ≈ 18.9.
        dS_Status = 80 * Math.Log(dSINT + 100) - 405
        Select Case dS_Status
            Case Is < 1
                S_STATUS = 1
            Case Is > 40
                S_STATUS = 40
            Case Else
                S_STATUS = dS_Status
        End Select

    End Function

    Function Na_STATUS() As Integer
        Dim dTempDMW As Double
        Dim dNaCRI As Double
        Dim dNaCRT As Double


        If dPlantWeight < 0.1 Then
            dTempDMW = 0.1
        ElseIf dPlantWeight > 8 Then
            dTempDMW = 8
        Else
            dTempDMW = dPlantWeight
        End If

        dNaCRI = 3.5002 * Math.Exp(-0.07 * dTempDMW)
        dNaCRT = 2.2002 * Math.Exp(-0.0986 * dTempDMW)


        ' Below dNaCRT the score runs from 21 to 31. Between the thresholds it jumps to 41..51,
        ' and at or above dNaCRI it is 50. Weight 1 gives thresholds of about 1.99 and 3.26, so Na
        ' 1 scores 26.
        If dNa_LAB < dNaCRT Then
            Na_STATUS = 21 + (dNa_LAB / dNaCRT) * 10
        ElseIf dNa_LAB < dNaCRI Then
            Na_STATUS = 41 + ((dNa_LAB - dNaCRT) / (dNaCRI - dNaCRT)) * 10
        Else
            Na_STATUS = 50

        End If
    End Function

    Function B_STATUS() As Integer

        Dim dTempDMW As Double
        Dim dBCRT As Double
        Dim dBCRI2 As Double
        Dim dBCRI4 As Double
        Dim dBCRDEF As Double


        If dPlantWeight < 0.1 Then
            dTempDMW = 0.1
        ElseIf dPlantWeight > 8 Then
            ' Weights above 8 are scored as 6 here, whereas the other banded functions use 8.
            dTempDMW = 6
        Else
            dTempDMW = dPlantWeight
        End If

        dBCRI4 = 30.005 * Math.Exp(-0.1357 * dTempDMW)
        dBCRI2 = 18 * Math.Exp(-0.1643 * dTempDMW)
        dBCRT = -0.0438 * dTempDMW + 0.8004
        dBCRDEF = 10 * Math.Exp(-0.1497 * dTempDMW)


        ' The bands expect dBCRT < dBCRDEF < dBCRI2 < dBCRI4; at weight 1 these are about 0.76,
        ' 8.6, 15.3 and 26.2. Each band maps linearly onto a 10-point span, or 5 points for the
        ' lowest.
        If dB_LAB < dBCRT Then
            B_STATUS = 15 + (dB_LAB / dBCRT) * 5
        ElseIf dB_LAB < dBCRDEF Then
            B_STATUS = 20 + ((dB_LAB - dBCRT) / (dBCRDEF - dBCRT)) * 10
        ElseIf dB_LAB < dBCRI2 Then
            B_STATUS = 30 + ((dB_LAB - dBCRDEF) / (dBCRI2 - dBCRDEF)) * 10
        ElseIf dB_LAB < dBCRI4 Then
            B_STATUS = 40 + ((dB_LAB - dBCRI2) / (dBCRI4 - dBCRI2)) * 10
        Else
            B_STATUS = 50
        End If
    End Function
    Function Ca_STATUS() As Integer
        Dim dTempDMW As Double
        Dim dCaCRT As Double
        Dim dCaCRI2 As Double
        Dim dCaCRDEF As Double


        If dPlantWeight < 0.1 Then
            dTempDMW = 0.1
        ElseIf dPlantWeight > 8 Then
            dTempDMW = 8
        Else
            dTempDMW = dPlantWeight
        End If

        dCaCRI2 = Math.Exp(-0.1869 * dTempDMW)
        dCaCRT = -0.0075 * dTempDMW + 0.07
        dCaCRDEF = 0.55 * Math.Exp(-0.1455 * dTempDMW)


        ' There are four bands: 15–20, 20–30, 30–40, then 40. Weight 1 gives thresholds of about
        ' 0.063, 0.48 and 0.83.
        If dCa_LAB < dCaCRT Then
            Ca_STATUS = 15 + (dCa_LAB / dCaCRT) * 5
        ElseIf dCa_LAB < dCaCRDEF Then
            Ca_STATUS = 20 + ((dCa_LAB - dCaCRT) / (dCaCRDEF - dCaCRT)) * 10
        ElseIf dCa_LAB < dCaCRI2 Then
            Ca_STATUS = 30 + ((dCa_LAB - dCaCRDEF) / (dCaCRI2 - dCaCRDEF)) * 10
        Else
            Ca_STATUS = 40
        End If
    End Function

    Function Cl_STATUS() As Integer


        Dim dTempDMW As Double
        Dim dClCRT As Double
        Dim dClCRI As Double


        If dPlantWeight < 0.1 Then
            dTempDMW = 0.1
        ElseIf dPlantWeight > 8 Then
            dTempDMW = 8
        Else
            dTempDMW = dPlantWeight
        End If

        dClCRI = -0.3334 * dTempDMW + 5.5003
        dClCRT = -0.3251 * dTempDMW + 3.5003


        ' Uses the same 21–31 / 41–51 / 50 layout as Na; weight 1 gives thresholds of 3.18 and
        ' 5.17.
        If dCl_LAB < dClCRT Then
            Cl_STATUS = 21 + (dCl_LAB / dClCRT) * 10
        ElseIf dCl_LAB < dClCRI Then
            Cl_STATUS = 41 + ((dCl_LAB - dClCRT) / (dClCRI - dClCRT)) * 10
        Else
            Cl_STATUS = 50
        End If
    End Function

    Function Fe_STATUS() As Integer
        Dim dTempDMW As Double
        Dim dFeCRT As Double
        Dim dFeCRI As Double
        Dim dFeCRI2 As Double


        If dPlantWeight < 0.1 Then
            dTempDMW = 0.1
        ElseIf dPlantWeight > 8 Then
            dTempDMW = 8
        Else
            dTempDMW = dPlantWeight
        End If

        dFeCRI = 923.8 * Math.Exp(-0.2447 * dTempDMW)
        dFeCRT = -1.6669 * dTempDMW + 40.002
        dFeCRI2 = -21.504 * dTempDMW + 260.02


        ' The bands start at 10 rather than 15. The thresholds stay ordered across 0.1..8, for
        ' example about 26.7, 88 and 130 at weight 8.
        If dFe_LAB < dFeCRT Then
            Fe_STATUS = 10 + (dFe_LAB / dFeCRT) * 10
        ElseIf dFe_LAB < dFeCRI2 Then
            Fe_STATUS = 20 + ((dFe_LAB - dFeCRT) / (dFeCRI2 - dFeCRT)) * 10
        ElseIf dFe_LAB < dFeCRI Then
            Fe_STATUS = 30 + ((dFe_LAB - dFeCRI2) / (dFeCRI - dFeCRI2)) * 10
        Else
            Fe_STATUS = 40
        End If
    End Function

    Function Mg_STATUS() As Integer
        Dim dTempDMW As Double
        Dim dMgCRT As Double
        Dim dMgCRI2 As Double
        Dim dMgCRDEF As Double


        If dPlantWeight < 0.1 Then
            dTempDMW = 0.1
        ElseIf dPlantWeight > 8 Then
            dTempDMW = 8
        Else
            dTempDMW = dPlantWeight
        End If

        dMgCRI2 = 0.5287 * Math.Exp(-0.142 * dTempDMW)
        dMgCRT = -0.0009 * dTempDMW + 0.0718
        dMgCRDEF = 0.3124 * Math.Exp(-0.1111 * dTempDMW)


        ' Uses the same bands as Ca; weight 1 gives thresholds of about 0.071, 0.28 and 0.46.
        If dMg_LAB < dMgCRT Then
            Mg_STATUS = 15 + (dMg_LAB / dMgCRT) * 5
        ElseIf dMg_LAB < dMgCRDEF Then
            Mg_STATUS = 20 + ((dMg_LAB - dMgCRT) / (dMgCRDEF - dMgCRT)) * 10
        ElseIf dMg_LAB < dMgCRI2 Then
            Mg_STATUS = 30 + ((dMg_LAB - dMgCRDEF) / (dMgCRI2 - dMgCRDEF)) * 10
        Else
            Mg_STATUS = 40
        End If
    End Function

    Function Mn_STATUS() As Integer
        Dim dMnCRT As Double
        Dim dMnFact As Double
        
        Dim dMnTemp As Double
        Dim dMnInt As Double
        Dim dMn_Status As Double
        Dim dx3 As Double

        dMnFact = (lEmergenceDaySince - 15) ^ 2
        ' Critical Mn averages a day curve (a cosine in degrees plus a quadratic) with H. At day
        ' 15 with weight 1 it is 0.5·29.3 + 0.5·37.3 ≈ 33.3.
        dMnCRT = 0.5 * (10 * System.Math.Cos((3.5 * (lEmergenceDaySince - 15) - 140) / 57.29578) - 0.002 * dMnFact + 37) + 0.5 * H()
        dMnInt = dMn_LAB / dMnCRT * 100
        ' The floor keeps the log argument positive. An index of 1 gives 118 − 100 = 18 and a
        ' score far below 1, so very low Mn scores 1.
        If dMnInt < 1 Then dMnInt = 1
        dMn_Status = 94 * System.Math.Log(118 - (100 / dMnInt ^ 0.125)) - 367
        Select Case dMn_Status
            Case Is < 1
                Mn_STATUS = 1
            Case Is > 40
                Mn_STATUS = 40
            Case Else
                Mn_STATUS = dMn_Status
        End Select
    End Function

    Function NO3_STATUS() As Integer


        Dim dNO3MaxValue As Double
        Dim dNO3_Status As Double

        ' The nitrate ceiling drops quickly with the raw, unclamped plant weight.
        dNO3MaxValue = 4735.4 * Math.Exp(-3.807 * dPlantWeight)
        If NO3_LAB < dNO3MaxValue Then
            ' The score grows exponentially with the percentage of the ceiling: 0% gives 1.5 and
            ' 100% would give about 38.3. At or above the ceiling the score is 40.
            dNO3_Status = 1.5 * Math.Exp(0.0324 * (NO3_LAB / dNO3MaxValue) * 100)

        Else
            dNO3_Status = 40
        End If
        If dNO3_Status < 1 Then
            NO3_STATUS = 1
        Else
            If dNO3_Status > 40 Then
                NO3_STATUS = 40
            Else
                NO3_STATUS = dNO3_Status
            End If
        End If


    End Function

    Function NS_Ratio_STATUS() As Double
        Dim NSRatioStatus As Double
        Dim NSRatioStatusTemp As Double
        NSRatioStatus = 0.0
        NSRatioStatusTemp = 0.0

        If Not S_LAB = 0 Then
            mNS_Ratio = N_LAB / S_LAB
        End If



        ' Linear falloff: a ratio of 7 scores 40, a ratio of 20 scores 14, and ratios above 26.5
        ' clamp to 1. The result stays a Double and is not rounded.
        NSRatioStatusTemp = -2 * mNS_Ratio + 54
        If NSRatioStatusTemp > 40 Then
            NSRatioStatus = 40
        Else
            If NSRatioStatusTemp < 1 Then
                NSRatioStatus = 1
            Else
                NSRatioStatus = NSRatioStatusTemp
            End If
        End If

        NS_Ratio_STATUS = NSRatioStatus

    End Function

    Function Zn_STATUS() As Integer
        Dim dNznW As Double
        Dim dZnCRW As Double
        Dim dZnCRS As Double
        Dim dZnCRC As Double
        Dim dZnInt As Double

        Dim dZn_Status As Double

        ' This is the weight on the inner critical value. It is 1 at day 30 and 0 at day 100, and
        ' it leaves the 0..1 range beyond those days.
        dNznW = (100 - lEmergenceDaySince) / 70
        dZnCRW = 440 * (0.06 + (63 - lEmergenceDaySince) * (63 - lEmergenceDaySince) / 50000) / (1.3 + 0.02 / Xfact()) / NW() ^ 0.125
        dZnCRS = (85 * NW() + 15) / (21.6 + 1.68 * Xfact() - 13.6 * G())
        dZnCRC = (1.3 - 0.02 / Xfact()) * NW() ^ 0.125 / dN_LAB / (0.06 + (63 - lEmergenceDaySince) * (63 - lEmergenceDaySince) / 50000)
        ' Reuses dZnCRC: it becomes 100 divided by the day-weighted mix of dZnCRS and the earlier
        ' dZnCRC.
        dZnCRC = 100 / (dZnCRS * (1 - dNznW) + dZnCRC * dNznW)

        If dN_LAB < 4.4 Then
            dZnInt = dZn_LAB / dZnCRC * 100
        Else
            dZnInt = dZn_LAB / dZnCRW * 100
        End If

        ' An index of 100 scores 20·ln(100) − 72.5 ≈ 19.6.
        dZn_Status = 20 * Math.Log(dZnInt) - 72.5
        Select Case dZn_Status
            Case Is < 1
                Zn_STATUS = 1
            Case Is > 40
                Zn_STATUS = 40
            Case Else
                Zn_STATUS = dZn_Status
        End Select
    End Function
    Function Cu_STATUS() As Integer
        Dim dCuCRC As Double
        Dim dCuCRI As Double

        Dim dCuInt As Double
        Dim dCu_Status As Double
        Dim dCueSns As Double


        ' dCuCRC rescales dCuCRI by NW. With NW at 1 the factor is 100/100, so the two are equal.
        dCuCRC = 100 / (40 * Math.Sqrt(Math.Sqrt(Xfact())) * (NW() - 1) + 100) * (1.1 + 2.32 * Math.Sqrt(Xfact()) - 3 * G())
        dCuCRI = (1.1 + 2.32 * Math.Sqrt(Xfact()) - 3 * G())


        dCuInt = dCu_LAB / dCuCRI * 100

        dCueSns = dCu_LAB / dCuCRC * 100

        ' The first matching branch wins. Before day 20, Cu/N times 77 is used as the index
        ' directly: Cu 5 and N 5 give 77, which scores 20·ln 77 − 72.5 ≈ 14.4.
        If lEmergenceDaySince < 20 Then
            dCu_Status = dCu_LAB / dN_LAB * 77

        ElseIf PINT() > 70 Then
            dCu_Status = dCueSns
        ElseIf NY() / NW() > 0.7 Then
            dCu_Status = dCueSns

        ElseIf PINT() / NINT() > 0.7 Then
            dCu_Status = dCueSns
        Else
            ' dCuInt, which ignores NW, applies only when none of the three checks above passes.
            dCu_Status = dCuInt
        End If

        ' dCu_Status holds the index until this line, then becomes the log score.
        dCu_Status = 20 * Math.Log(dCu_Status) - 72.5

        Select Case dCu_Status
            Case Is < 1
                Cu_STATUS = 1
            Case Is > 40
                Cu_STATUS = 40
            Case Else
                Cu_STATUS = dCu_Status
        End Select
    End Function

End Class
