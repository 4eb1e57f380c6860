''' <summary>
''' Holds one tissue sample's inputs. Every status function recomputes from the current fields, so
''' set all inputs before reading any score. Status functions return Integer, so their Double result
''' is rounded to nearest with ties to even (24.5 gives 24, 25.5 gives 26). Most scores lie in 1 to
''' 40; Na, Cl and B go up to 50.
''' </summary>
Public Class clsCanolaWholeTops
    Private dCu_LAB As Double '--mg/kg
    Private dK_LAB As Double '--cmol(+)/kg
    Private dMn_LAB As Double '--mg/kg
    Private dN_LAB As Double ''--Percent
    Private dP_LAB As Double ''--Percent
    Private dS_LAB As Double '--Percent
    Private dZn_LAB As Double '--mg/kg
    Private dCa_LAB As Double '--cmol(+)/kg
    Private dCl_LAB As Double '--cmol(+)/kg
    Private dFe_LAB As Double '--mg/kg
    Private dB_LAB As Double '--mg/kg
    Private dMg_LAB As Double '--cmol(+)/kg
    Private dNa_LAB As Double '--cmol(+)/kg
    Private dNO3_LAB As Double '--mg/kg
    Private dPlantWeight As Double '--tDM/ha
    Private lEmergenceDaySince As Integer ''EmergenceDaysSince from Input Date Maturity to get EmergenceDay (Default 0)
    Private lEmergenceDay As Integer 'Primarily Used for SOWING ADJUSTMENT (Default ?)
    Private lZone As Double '--(Is a fuction of Agzone (1-4, non hybutt) & Canadian Potash Soil Test Data collumn 41)
    Private mNS_Ratio As Double

    Public Property EmergenceDaySince() As Integer
        Get
            Return lEmergenceDaySince
        End Get
        Set(ByVal lValue As Integer)
            lEmergenceDaySince = lValue
        End Set
    End Property

    Public Property EmergenceDay() As Integer
        Get
            Return lEmergenceDay
        End Get
        Set(ByVal lValue As Integer)
            lEmergenceDay = lValue
        End Set
    End Property

    ''' <summary>
    ''' The backing field is Double but the property is Integer, so only whole zone numbers are
    ''' stored or read.
    ''' </summary>
    Public Property Zone() As Integer
        Get
            Return lZone
        End Get
        Set(ByVal lValue As Integer)
            lZone = lValue
        End Set
    End Property

    Public Property PlantWeight() As Double
        Get
            Return dPlantWeight
        End Get
        Set(ByVal dValue As Double)
            dPlantWeight = dValue
        End Set
    End Property

    Public Property NO3_LAB() As Double
        Get
            Return dNO3_LAB
        End Get
        Set(ByVal dValue As Double)
            ' A zero entry is stored as 1e-11, so reading back never gives exactly 0.
            If dValue = 0 Then
                dNO3_LAB = 0.00000000001
            Else
                dNO3_LAB = dValue
            End If


        End Set
    End Property

    Public Property N_LAB() As Double
        Get
            Return dN_LAB
        End Get
        Set(ByVal dValue As Double)
            ' A zero entry is stored as 1e-11, so dN_LAB / dS_LAB in S_STATUS is not zero and dSPI
            ' stays finite.
            If dValue = 0 Then
                dN_LAB = 0.00000000001
            Else
                dN_LAB = dValue
            End If



        End Set

    End Property

    Public Property P_LAB() As Double
        Get
            Return dP_LAB
        End Get
        Set(ByVal dValue As Double)
            dP_LAB = dValue
        End Set
    End Property

    Public Property K_LAB() As Double
        Get
            Return dK_LAB
        End Get
        Set(ByVal dValue As Double)
            dK_LAB = dValue
        End Set
    End Property

    Public Property S_LAB() As Double
        Get
            Return dS_LAB
        End Get
        Set(ByVal dValue As Double)
            dS_LAB = dValue
        End Set
    End Property

    Public Property Cu_LAB() As Double
        Get
            Return dCu_LAB
        End Get
        Set(ByVal dValue As Double)
            dCu_LAB = dValue
        End Set
    End Property

    Public Property Zn_LAB() As Double
        Get
            Return dZn_LAB
        End Get
        Set(ByVal dValue As Double)
            dZn_LAB = dValue
        End Set
    End Property

    Public Property Mn_LAB() As Double
        Get
            Return dMn_LAB
        End Get
        Set(ByVal dValue As Double)
            dMn_LAB = dValue
        End Set
    End Property

    Public Property Ca_LAB() As Double
        Get
            Return dCa_LAB
        End Get
        Set(ByVal dValue As Double)
            dCa_LAB = dValue
        End Set
    End Property

    Public Property Mg_LAB() As Double
        Get
            Return dMg_LAB
        End Get
        Set(ByVal dValue As Double)
            dMg_LAB = dValue
        End Set
    End Property

    Public Property Na_LAB() As Double
        Get
            Return dNa_LAB
        End Get
        Set(ByVal dValue As Double)
            dNa_LAB = dValue
        End Set
    End Property

    Public Property Cl_LAB() As Double
        Get
            Return dCl_LAB
        End Get
        Set(ByVal dValue As Double)
            dCl_LAB = dValue
        End Set
    End Property

    Public Property Fe_LAB() As Double
        Get
            Return dFe_LAB
        End Get
        Set(ByVal dValue As Double)
            dFe_LAB = dValue
        End Set
    End Property

    Public Property B_LAB() As Double
        Get
            Return dB_LAB
        End Get
        Set(ByVal dValue As Double)
            dB_LAB = dValue
        End Set
    End Property

    Public ReadOnly Property NO3_STATUS() As Integer
        Get
            Return fNO3_Status()
        End Get

    End Property

    ''' <summary>
    ''' Rounds to 2 decimals. Reading this also refreshes NS_Ratio.
    ''' </summary>
    Public ReadOnly Property NS_Ratio_STATUS() As Double
        Get
            Return Math.Round(fNS_Ratio_STATUS(), 2)
        End Get

    End Property


    ''' <summary>
    ''' mNS_Ratio is set only inside fNS_Ratio_STATUS. Until NS_Ratio_STATUS has been read, this
    ''' returns 0 or the ratio from an earlier call.
    ''' </summary>
    Public ReadOnly Property NS_Ratio() As Double
        Get
            Return Math.Round(mNS_Ratio, 2)
        End Get
    End Property

    ''' <summary>
    ''' Total N sets the base score. When the unclamped plant weight is between 0.25 and 1.5 tDM/ha
    ''' and nitrate is not above dNH, the nitrate score replaces it entirely.
    ''' </summary>
    Public Function N_STATUS() As Integer
        Dim dMin As Double, dNL As Double, dNH As Double, dMinPW As Double, dMaxPW As Double
        Dim dNL2 As Double, dNH2 As Double, dTmp1 As Double, dTmp2 As Double, dCritValue As Double

        '--Plant Weight Limiters
        If dPlantWeight < 0.25 Then
            dTmp1 = 0.25
        ElseIf dPlantWeight > 6 Then
            dTmp1 = 6
        Else
            dTmp1 = dPlantWeight
        End If

        '--Nitrate-Nitrogen Critical Value Calcs
        dNL = -180.2964 * Math.Log(dTmp1) + 629.5611 ''--Actually this is NO3 and the Percent Level then gets converted to actual mg/kg value.
        dNH = 123.2308 * (dTmp1 * dTmp1) - (1504 * dTmp1) + 6688
        ' At 1 tDM/ha, dNL = 629.56, dNH = 5307.23 and dCritValue = 4677.67.
        dCritValue = dNH - dNL

        '--Total-Nitrogen Percent Level Calcs
        dNH2 = (-0.4831 * dTmp1) + 3.813

        '--N Status Calcs
        If N_LAB < dNH2 Then
            ' Below dNH2 scores 0 to 10, from dNH2 to dNL2 scores 10 to 40, and above dNL2 scores
            ' 40. At 1 tDM/ha dNH2 = 3.33, so N of 2% gives 6.0.
            dMinPW = (N_LAB / dNH2) * 10
        Else
            dNL2 = (-0.481 * dTmp1) + 8.8358

            If N_LAB < dNL2 Then
                dMinPW = 10 + ((N_LAB - dNH2) / (dNL2 - dNH2) * 30)
            Else
                dMinPW = 40
            End If
        End If

        '--Limiters for PW Values
        If dPlantWeight < 0.25 Then
            dMaxPW = dMinPW
        ElseIf dPlantWeight > 1.5 Then
            dMaxPW = dMinPW
        ElseIf NO3_LAB > dNH Then
            dMaxPW = dMinPW
        Else
            ' Nitrate of 2000 mg/kg at 1 tDM/ha gives (2000 - 629.56) / 4677.67 * 30 + 10 = 18.8,
            ' returned as 19. Nitrate below dNL drops this under 10 and can reach the floor of 1.
            dMaxPW = (((NO3_LAB - dNL) / dCritValue) * 30) + 10
        End If

        If dMaxPW < 1 Then Return 1
        If dMaxPW > 40 Then Return 40
        Return dMaxPW

    End Function

    ''' <summary>
    ''' P is first scaled to 0 to 100 (80 at dP1C, 100 at dP2C, proportional above) and then mapped
    ''' through a saturating curve.
    ''' </summary>
    Public Function P_STATUS() As Integer
        Dim dP1C As Double, dP2C As Double, dTmp1 As Double, dMaxPW As Double, dTmp2 As Double

        '--Minimum PW Limiters for N, P, K (Depending on Crop)
        If dPlantWeight < 0.5 Then
            dTmp1 = 0.5
        ElseIf dPlantWeight > 7 Then
            dTmp1 = 7
        Else
            dTmp1 = dPlantWeight
        End If

        '--P Status Calcs
        dP1C = 0.5145 * Math.Exp(-0.1346 * dTmp1)
        dP2C = 0.6002 * Math.Exp(-0.1067 * dTmp1)

        ' At 1 tDM/ha, dP1C = 0.450 and dP2C = 0.540, so P of 0.5% gives 91.2.
        If dP_LAB < dP1C Then
            dTmp2 = (dP_LAB / dP1C) * 80
        ElseIf dP_LAB < dP2C Then
            dTmp2 = 80 + ((dP_LAB - dP1C) / (dP2C - dP1C) * 20)
        Else
            dTmp2 = (dP_LAB / dP2C) * 100
        End If


        ' A value of 91.2 gives 48 * (1 - 1.22 * e^-0.912) = 24.48, returned as 24. The curve
        ' gives 1 below a scaled value of about 22 and reaches 40 only near 199.
        dMaxPW = 48 * (1 - (1.22 * Math.Exp((-0.01) * (dTmp2))))

        If dMaxPW < 1 Then Return 1
        If dMaxPW > 40 Then Return 40

        Return dMaxPW


    End Function

    ''' <summary>
    ''' Branches are tested in order and the first true one wins. The final Else (40) is reached
    ''' only when every earlier test fails.
    ''' </summary>
    Public Function K_STATUS() As Integer
        Dim d2K As Double, dK1C As Double, dK2C As Double, dMaxPW As Double, dTmp1 As Double, dTmp2 As Double
        Dim dTmp3 As Double
        Dim dMin2K As Double, dPLK1 As Double, dP2N As Double, dK2C_STAT As Double

        '--K Status Calcs Input Data is K1 and K2 Critical Values (Soil Test Results)
        '--K Status Calculated using K1stScore and K2ND Score.  K1 & K2 Critical Values found in 2008 Irrigated Fertility Survey Data.IrrigatedSoilTests Table.
        '--Adjust Critical Values for PKUnit

        '--Minimum PW Limiters for N, P, K (Depending on Crop)
        If dPlantWeight < 0.4 Then
            dTmp1 = 0.4
        ElseIf dPlantWeight > 5 Then
            dTmp1 = 5
        Else
            dTmp1 = dPlantWeight
        End If

        '-- Determine Critical Value 2K
        d2K = 4.76037367 * (dTmp1 ^ (-0.1534088))
        ' dMin2K is a cubic in days since emergence. At 30 days it is 0.2681 * 1.1 = 0.295.
        dMin2K = ((-0.00001 * lEmergenceDaySince ^ 3) + (0.0019 * lEmergenceDaySince ^ 2) - (0.0478 * lEmergenceDaySince) + 0.2621) * 1.1

        '--Determine K Crit Value 1
        dK1C = -0.13128878 * (dTmp1) + 1.43987928 '--for Canola Only
        dPLK1 = 0.2145 * N_LAB + 0.5081

        '--Need to Determine N_LAB Critical Value
        dP2N = 0.1692 * N_LAB + 2.3236


        If dTmp1 < dMin2K Or K_LAB < dK1C Or N_LAB < dPLK1 Then
            dTmp2 = (K_LAB / (dK1C)) * 10
        ElseIf dTmp1 = dMin2K And K_LAB < d2K And N_LAB < dP2N Then
            dTmp2 = 10 + (((K_LAB - dK1C) / (d2K - dK1C)) * 30)

        ElseIf (dTmp1 > dMin2K Or N_LAB > dP2N) And K_LAB < d2K Then
            '--Determine K2Crit Status
            dTmp2 = 10 + (((K_LAB - dK1C) / (d2K - dK1C)) * 30) '--SAS - DK2C_STAT would normally go with top
        Else 'N and P are High and K is High
            dTmp2 = 40
        End If

        '--Determine Yield Potential Adjustments to Critical Values for K
        dTmp3 = ((241.3088 * lZone) + 249.3933) / lEmergenceDay
        dTmp3 = dTmp3 / 3.822777

        dMaxPW = dTmp2 * ((2.474604 / dTmp3) ^ 0.607442)


        If dMaxPW < 1 Then Return 1
        If dMaxPW > 40 Then Return 40

        Return dMaxPW

    End Function

    ''' <summary>
    ''' The S score combines the S level (SV1, limited to 10 to 200) with an N:S based multiplier
    ''' SV2 of about 0.6 to 1.1, then applies the same curve as P_STATUS.
    ''' </summary>
    Public Function S_STATUS() As Integer
        Dim dSC1 As Double, dSC2 As Double, dSC3 As Double
        Dim dSV1 As Double, dSV2 As Double, dSC4 As Double
        Dim dSPI As Double, dMaxPW As Double, dTmp1 As Double

        '--Minimum PW Limiters for N, P, K (Depending on Crop)
        If dPlantWeight < 0.02 Then
            dTmp1 = 0.02
        Else
            dTmp1 = dPlantWeight
        End If

        '--Develop SC1 and SC2 Critical Values Using PW as Input
        dSC1 = 0.3333 * (dTmp1 ^ (-0.165))
        dSC2 = 0.5948 * (dTmp1 ^ (-0.1736))

        '--Use PW to calculate a SC3 Value
        If dTmp1 < 0.5 Then
            dSC3 = 10 + (15.14 * dTmp1)
        Else
            dSC3 = 20.107 * (Math.Exp(-0.1842 * dTmp1))
        End If

        '--Calculate Nitrogen to Sulfur Ratio (N:S)
        dSPI = dSC3 / (dN_LAB / dS_LAB)

        ' Scores 0 to 50 below dSC1, 50 to 100 up to dSC2, and proportional above dSC2.
        If dS_LAB < dSC1 Then
            dSV1 = (dS_LAB / dSC1) * 50
        ElseIf dS_LAB < dSC2 Then
            dSV1 = 50 + (((dS_LAB - dSC1) / (dSC2 - dSC1)) * 50)
        Else
            dSV1 = (dS_LAB / dSC2) * 100
        End If

        '--Limit SV1 Results to 200
        If dSV1 < 10 Then
            dSC4 = 10
        ElseIf dSV1 > 200 Then
            dSC4 = 200
        Else
            dSC4 = dSV1
        End If

        '--Develop SV2
        If dSPI > 2 Then
            dSV2 = 1.1
        Else
            If dSPI > 0.999 Then
                dSV2 = 0.9 + (0.1 * dSPI)
            Else
                dSV2 = 0.3136 + (0.1254 * Math.Log(dSC4)) + ((0.6864 - (0.1245 * Math.Log(dSC4))) * dSPI)
            End If
        End If

        '--Final Sulfur Soil Test Value SV3
        dTmp1 = dSC4 * dSV2

        '--Maximum Plant Weight in Rating System
        dMaxPW = 48 * (1 - (1.22 * (Math.Exp(-0.01 * dTmp1))))

        If dMaxPW < 1 Then Return 1
        If dMaxPW > 40 Then Return 40

        Return dMaxPW
    End Function

    ''' <summary>
    ''' Bands at 0.3, 1, 2.25 and 3.25 times dMnC1 score 0 to 15, 15 to 25, 25 to 35 and 35 to 40,
    ''' and 40 above that, so no upper clip is needed.
    ''' </summary>
    Public Function Mn_STATUS() As Integer
        Dim dMnC1 As Double, dMnC2 As Double, dMnC3 As Double, dMnC4 As Double, dMnC5 As Double
        Dim dMaxPW As Double, dTmp1 As Double

        '--Minimum PW Limiters for Secondary Macronutrients and Micronutrients (Depending on Crop)
        If dPlantWeight < 0.4 Then
            dTmp1 = 0.4
        ElseIf dPlantWeight > 8 Then
            dTmp1 = 8
        Else
            dTmp1 = dPlantWeight
        End If

        '--Develop Critical Value C1
        dMnC1 = 54.752 * (dTmp1 ^ (-0.2528)) * 0.8

        '--Develop Critical Values C2, C3 & C4
        dMnC2 = 0.3 * dMnC1
        ' At 1 tDM/ha, dMnC1 = 43.80, dMnC2 = 13.14 and dMnC4 = 98.55. Mn of 30 mg/kg gives 15 +
        ' 16.86 / 30.66 * 10 = 20.499, returned as 20.
        dMnC4 = 2.25 * dMnC1
        dMnC5 = 3.25 * dMnC1

        '--Plant Nutrient Status
        If dMn_LAB < dMnC2 Then
            dMnC3 = (dMn_LAB / dMnC2) * 15
        ElseIf dMn_LAB < dMnC1 Then
            dMnC3 = 15 + ((dMn_LAB - dMnC2) / (dMnC1 - dMnC2) * 10)
        ElseIf dMn_LAB < dMnC4 Then
            dMnC3 = 25 + ((dMn_LAB - dMnC1) / (dMnC4 - dMnC1) * 10)
        ElseIf dMn_LAB < dMnC5 Then
            dMnC3 = 35 + ((dMn_LAB - dMnC4) / (dMnC5 - dMnC4) * 5)
        Else
            dMnC3 = 40
        End If

        dMaxPW = dMnC3
        If dMaxPW < 1 Then Return 1

        Return dMaxPW
    End Function

    ''' <summary>
    ''' Same banding as Mn_STATUS, with edges at 0.3, 1, 2 and 3 times dZnC1.
    ''' </summary>
    Public Function Zn_STATUS() As Integer
        Dim dZnC1 As Double, dZnC2 As Double, dZnC3 As Double, dZnC4 As Double, dZnC5 As Double
        Dim dMaxPW As Double, dTmp1 As Double

        '--Minimum PW Limiters for Secondary Macronutrients and Micronutrients (Depending on Crop)
        If dPlantWeight < 0.4 Then
            dTmp1 = 0.4
        ElseIf dPlantWeight > 5 Then
            dTmp1 = 5
        Else
            dTmp1 = dPlantWeight
        End If

        '--Develop Critical Value C1
        dZnC1 = 29.806 * (dTmp1 ^ (-0.1557)) * 0.8

        '--Develop Critical Values C2, C3 & C4
        dZnC2 = 0.3 * dZnC1
        dZnC4 = 2 * dZnC1
        dZnC5 = 3 * dZnC1

        '--Plant Nutrient Status
        If dZn_LAB < dZnC2 Then
            dZnC3 = (dZn_LAB / dZnC2) * 15
        ElseIf dZn_LAB < dZnC1 Then
            dZnC3 = 15 + ((dZn_LAB - dZnC2) / (dZnC1 - dZnC2) * 10)
        ElseIf dZn_LAB < dZnC4 Then
            dZnC3 = 25 + ((dZn_LAB - dZnC1) / (dZnC4 - dZnC1) * 10)
        ElseIf dZn_LAB < dZnC5 Then
            dZnC3 = 35 + ((dZn_LAB - dZnC4) / (dZnC5 - dZnC4) * 5)
        Else
            dZnC3 = 40
        End If

        dMaxPW = dZnC3
        If dMaxPW < 1 Then Return 1

        Return dMaxPW

    End Function

    ''' <summary>
    ''' Same banding as Mn_STATUS, with edges at 0.3, 1, 2 and 2.9 times dCuC1.
    ''' </summary>
    Public Function Cu_STATUS() As Integer
        Dim dCuC1 As Double, dCuC2 As Double, dCuC3 As Double, dCuC4 As Double, dCuC5 As Double
        Dim dMaxPW As Double, dTmp1 As Double

        '--Minimum PW Limiters for Secondary Macronutrients and Micronutrients (Depending on Crop)
        If dPlantWeight < 0.4 Then
            dTmp1 = 0.4
        ElseIf dPlantWeight > 8 Then
            dTmp1 = 8
        Else
            dTmp1 = dPlantWeight
        End If

        '--Develop Critical Value C1
        dCuC1 = 3.5109 * (dTmp1 ^ -0.162) * 0.8

        '--Develop Critical Values C2, C3 & C4
        dCuC2 = 0.3 * dCuC1
        dCuC4 = 2 * dCuC1
        dCuC5 = 2.9 * dCuC1

        '--Plant Nutrient Status
        If dCu_LAB < dCuC2 Then
            dCuC3 = (dCu_LAB / dCuC2) * 15
        ElseIf dCu_LAB < dCuC1 Then
            dCuC3 = 15 + ((dCu_LAB - dCuC2) / (dCuC1 - dCuC2) * 10)
        ElseIf dCu_LAB < dCuC4 Then
            dCuC3 = 25 + ((dCu_LAB - dCuC1) / (dCuC4 - dCuC1) * 10)
        ElseIf dCu_LAB < dCuC5 Then
            dCuC3 = 35 + ((dCu_LAB - dCuC4) / (dCuC5 - dCuC4) * 5)
        Else
            dCuC3 = 40
        End If

        dMaxPW = dCuC3
        If dMaxPW < 1 Then Return 1
        If dMaxPW > 40 Then Return 40

        Return dCuC3

    End Function

    ''' <summary>
    ''' Band edges are straight lines in the clamped weight. The lowest band starts at 15, so a Ca
    ''' of 0 still scores 15.
    ''' </summary>
    Public Function Ca_STATUS() As Integer
        Dim dCaC1 As Double, dCaC2 As Double, dCaC3 As Double, dTmp1 As Double, dCaC4 As Double

        '--Min PW Limit (0.1 tDM/ha) & Max PW (8.0 tDM/ha)
        If dPlantWeight < 0.1 Then
            dTmp1 = 0.1
        ElseIf dPlantWeight > 8 Then
            dTmp1 = 8
        Else
            dTmp1 = dPlantWeight
        End If

        '--Critical Values Calculated Using PW Values
        dCaC1 = -0.2188 * dTmp1 + 3.5001
        dCaC2 = -0.0625 * dTmp1 + 1.001
        dCaC3 = -0.125 * dTmp1 + 2.0001

        '--Plant Nutrient Status Calculation
        If dCa_LAB < dCaC2 Then
            Return 15 + ((dCa_LAB / dCaC2) * 5)
        ElseIf dCa_LAB < dCaC3 Then
            Return 20 + (((dCa_LAB - dCaC2) / (dCaC3 - dCaC2)) * 10)
        ElseIf dCa_LAB < dCaC1 Then
            Return 30 + (((dCa_LAB - dCaC3) / (dCaC1 - dCaC3)) * 10)
        Else
            Return 40
        End If

    End Function

    ''' <summary>
    ''' The lowest band starts at 15, so a Mg of 0 still scores 15.
    ''' </summary>
    Public Function Mg_STATUS() As Integer
        Dim dMgC1 As Double, dMgC2 As Double, dMgC3 As Double, dTmp1 As Double

        '--Min PW Limit (0.1 tDM/ha) & Max PW (8.0 tDM/ha)
        If dPlantWeight < 0.1 Then
            dTmp1 = 0.1
        ElseIf dPlantWeight > 8 Then
            dTmp1 = 8
        Else
            dTmp1 = dPlantWeight
        End If

        '--Critical Values Calculated Using PW Values
        dMgC1 = 0.85 * Math.Exp(-0.0797 * dTmp1)
        dMgC2 = -0.0038 * dTmp1 + 0.15
        dMgC3 = 0.5262 * Math.Exp(-0.0837 * dTmp1)

        '--Plant Nutrient Status Calculation
        If dMg_LAB < dMgC2 Then
            Return 15 + ((dMg_LAB / dMgC2) * 5)
        ElseIf dMg_LAB < dMgC3 Then
            Return 20 + (((dMg_LAB - dMgC2) / (dMgC3 - dMgC2)) * 10)
        ElseIf dMg_LAB < dMgC1 Then
            Return 30 + (((dMg_LAB - dMgC3) / (dMgC1 - dMgC3)) * 10)
        Else
            Return 40
        End If

    End Function

    ''' <summary>
    ''' Scores 20 to 30 below dNaC2, 40 to 50 up to dNaC1 and 50 above, so no score falls between 30
    ''' and 40.
    ''' </summary>
    Public Function Na_STATUS() As Integer
        Dim dNaC1 As Double, dNaC2 As Double, dTmp1 As Double

        '--Min PW Limit (0.1 tDM/ha) & Max PW (8.0 tDM/ha)
        If dPlantWeight < 0.1 Then
            dTmp1 = 0.1
        ElseIf dPlantWeight > 8 Then
            dTmp1 = 8
        Else
            dTmp1 = dPlantWeight
        End If

        '--Critical Values Calculated Using PW Values
        dNaC1 = 2.4936 * Math.Exp(-0.0883 * dTmp1)
        dNaC2 = 1.4936 * Math.Exp(-0.0833 * dTmp1)

        '--Plant Nutrient Status Calculation
        If dNa_LAB < dNaC2 Then
            Return 20 + ((dNa_LAB / dNaC2) * 10)
        ElseIf dNa_LAB < dNaC1 Then
            Return 40 + (((dNa_LAB - dNaC2) / (dNaC1 - dNaC2)) * 10)
        Else
            Return 50
        End If

    End Function

    ''' <summary>
    ''' The lowest band starts at 10, so an Fe of 0 still scores 10.
    ''' </summary>
    Public Function Fe_STATUS() As Integer
        Dim dFeC1 As Double, dFeC2 As Double, dFeC3 As Double, dTmp1 As Double

        '--Min PW Limit (0.1 tDM/ha) & Max PW (8.0 tDM/ha)
        If dPlantWeight < 0.1 Then
            dTmp1 = 0.1
        ElseIf dPlantWeight > 8 Then
            dTmp1 = 8
        Else
            dTmp1 = dPlantWeight
        End If

        '--Critical Values Calculated Using PW Values
        dFeC1 = 1200 * Math.Exp(-0.2447 * dTmp1)
        dFeC2 = -1.6669 * dTmp1 + 40.002
        dFeC3 = -22.503 * dTmp1 + 310.02

        '--Plant Nutrient Status Calculation
        If dFe_LAB < dFeC2 Then
            Return 10 + ((dFe_LAB / dFeC2) * 10)
        ElseIf dFe_LAB < dFeC3 Then
            Return 20 + (((dFe_LAB - dFeC2) / (dFeC3 - dFeC2)) * 10)
        ElseIf dFe_LAB < dFeC1 Then
            Return 30 + (((dFe_LAB - dFeC3) / (dFeC1 - dFeC3)) * 10)
        Else
            Return 40
        End If

    End Function

    ''' <summary>
    ''' Four bands run from 15 to 50. A B value at or above dBC1 scores 50.
    ''' </summary>
    Public Function B_STATUS() As Integer
        Dim dBC1 As Double, dBC2 As Double, dBC3 As Double, dBC4 As Double, dBC5 As Double, dTmp1 As Double

        '--Min PW Limit (0.1 tDM/ha) & Max PW (6.0 tDM/ha)
        If dPlantWeight < 0.1 Then
            dTmp1 = 0.1
        ElseIf dPlantWeight > 6 Then
            dTmp1 = 6
        Else
            dTmp1 = dPlantWeight
        End If

        '--Critical Values Calculated Using PW Values
        dBC1 = (-2.5003 * dTmp1) + 80.003
        dBC2 = (-1.3752 * dTmp1) + 50.001
        dBC3 = (-0.6251 * dTmp1) + 18.001
        dBC4 = (-0.7501 * dTmp1) + 30.001

        '--Plant Nutrient Status Calculation
        If dB_LAB < dBC3 Then
            Return 15 + ((dB_LAB / dBC3) * 5)
        ElseIf dB_LAB < dBC4 Then
            Return 20 + (((dB_LAB - dBC3) / (dBC4 - dBC3)) * 10)
        ElseIf dB_LAB < dBC2 Then
            Return 30 + (((dB_LAB - dBC4) / (dBC2 - dBC4)) * 10)
        ElseIf dB_LAB < dBC1 Then
            Return 40 + (((dB_LAB - dBC2) / (dBC1 - dBC2)) * 10)
        Else
            Return 50
        End If

    End Function

    ''' <summary>
    ''' Same pattern as Na_STATUS. At 1 tDM/ha, dClC2 = 3.375 and dClC1 = 6.65.
    ''' </summary>
    Public Function Cl_STATUS() As Integer
        Dim dClC1 As Double, dClC2 As Double, dTmp1 As Double

        '--Min PW Limit (0.1 tDM/ha) & Max PW (8.0 tDM/ha)
        If dPlantWeight < 0.1 Then
            dTmp1 = 0.1
        ElseIf dPlantWeight > 8 Then
            dTmp1 = 8
        Else
            dTmp1 = dPlantWeight
        End If

        '--Critical Values Calculated Using PW Values
        dClC1 = (-0.35 * dTmp1) + 7.0004
        dClC2 = (-0.125 * dTmp1) + 3.5001

        '--Plant Nutrient Status Calculation
        If dCl_LAB < dClC2 Then
            Return 20 + ((dCl_LAB / dClC2) * 10)
        ElseIf dCl_LAB < dClC1 Then
            Return 40 + (((dCl_LAB - dClC2) / (dClC1 - dClC2)) * 10)
        Else
            Return 50
        End If

    End Function

    ''' <summary>
    ''' Uses the unclamped plant weight. At 1 tDM/ha dNO3PWC = 3250, and nitrate of 1625 (50%) gives
    ''' 1.5 * e^1.62 = 7.6, returned as 8. Just under the threshold it is about 38.3, and at or
    ''' above it 40. Zero nitrate gives 1.5, so the floor of 1 is not reached by non-negative
    ''' values.
    ''' </summary>
    Public Function fNO3_Status() As Integer

        Dim dNO3PWC As Double, dTmp1 As Double

        '--Critical Values Calculated Using PW Values
        dNO3PWC = (-2500 * dPlantWeight) + 5750


        '--Plant Status
        If dNO3_LAB < dNO3PWC Then
            dTmp1 = 1.5 * Math.Exp(0.0324 * (NO3_LAB / dNO3PWC) * 100)
        Else
            dTmp1 = 40
        End If

        '--PW Limiters
        If dTmp1 < 1 Then Return 1

        '--Plant Status
        If dTmp1 > 40 Then
            Return 40
        Else
            Return dTmp1
        End If

    End Function

    ''' <summary>
    ''' If S_LAB is 0, mNS_Ratio keeps its previous value. A ratio of 10 gives 39.133 - 20.797 =
    ''' 18.34. The score reaches 1 at a ratio of about 18.34 and exceeds 40 only for a negative
    ''' ratio.
    ''' </summary>
    Public Function fNS_Ratio_STATUS() As Double
        Dim dTmp1 As Double = 0, dTmp2 As Double = 0

        '--Critical Values Calculated Using PW Values  --- NS Ratio Calculation
        If S_LAB <> 0 Then
            mNS_Ratio = N_LAB / S_LAB
        End If


        '--Plant Status
        dTmp2 = (-2.0797 * mNS_Ratio) + 39.133

        '--PW Limiters
        If dTmp2 > 40 Then
            dTmp1 = 40
        ElseIf dTmp2 < 1 Then
            dTmp1 = 1
        Else
            dTmp1 = dTmp2
        End If

        '--Plant Status
        Return dTmp1

    End Function

End Class
