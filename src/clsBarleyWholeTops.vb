' Turns a plant-sample lab analysis, together with plant weight, zone and days since emergence,
' into a score for each nutrient. Callers set the properties first and then call the _STATUS
' methods. Each method reads the stored fields every time it runs, so its result reflects whatever
' values were set last. The helper functions Xfact, G, H, R, NW, NY, NINT, PINT and POTYLD build
' growth and nitrogen factors that several statuses share, so changing one helper moves N, P, K,
' S, Mn, Zn and Cu together. Formula-based scores are clamped to 1–40, while the band-based scores
' (Na, B, Ca, Cl, Fe, Mg) interpolate between thresholds that depend on weight.
Imports System.Math
Public Class clsBarleyWholeTops
    ''' <summary>
    ''' Raw lab readings, one per nutrient, each read directly by its matching _STATUS method; they
    ''' default to 0 until set.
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
    Private dPlantWeight As Double
    Private lZone As Integer
    Private lEmergenceDaySince As Integer
    Private lEmergenceDay As Integer
    ''' <summary>
    ''' Written only by NS_Ratio_STATUS, so NS_Ratio reads 0 until that method has run with a
    ''' non-zero S_LAB.
    ''' </summary>
    Private mNS_Ratio As Double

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
            ' Zero is replaced by a tiny positive value because NW, NINT, S_STATUS, Zn_STATUS and
            ' Cu_STATUS divide by dN_LAB; this guard applies only when the value is set through
            ' this property.
            If value = 0.0 Then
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

    ''' <summary>
    ''' Returns the ratio cached by the last NS_Ratio_STATUS call, rounded to two places, rather
    ''' than computing it from the current N and S values.
    ''' </summary>
    Public ReadOnly Property NS_Ratio() As Double
        Get
            Return System.Math.Round(Me.mNS_Ratio, 2)
        End Get
    End Property

    ''' <summary>
    ''' Example: Zone 2 and EmergenceDay 100 give (0.6 + 0.9) * 165 / 100 = 2.475. An EmergenceDay
    ''' of 0 divides by zero.
    ''' </summary>
    Public Function POTYLD() As Double
        Return (0.3 * lZone + 0.9) * 165.0 / lEmergenceDay
    End Function

    ''' <summary>
    ''' Because Xfact is held within 0.15–8, G lies between ln(0.25) ≈ -1.386 and ln(8.1) ≈ 2.092,
    ''' so it can be negative for light plants.
    ''' </summary>
    Public Function G() As Double
        Return System.Math.Log(Xfact + 0.1)
    End Function

    Public Function H() As Double
        Return 28.0 - 6.2 * G()

    End Function

    ''' <summary>
    ''' Grows steeply with days since emergence; for example, 20 days gives 20^3.25 ≈ 16918, and
    ''' 16918 / 666667 + 0.03 ≈ 0.055.
    ''' </summary>
    Public Function R() As Double
        Return 0.03 + lEmergenceDaySince ^ 3.25 / 666667

    End Function

    ''' <summary>
    ''' The divisor is capped at 4.4 once N_LAB exceeds 4.401, so readings above the cap no longer
    ''' lower NW.
    ''' </summary>
    Public Function NW() As Double
        If dN_LAB > 4.401 Then
            Return (3.8 - 1.4 * G()) / 4.4

        Else
            Return (3.8 - 1.4 * G()) / dN_LAB
        End If
    End Function

    ''' <summary>
    ''' Combines time since emergence with the NO3 reading and a weighted mix of plant size (Xfact)
    ''' and R; a larger NO3_LAB lowers NY.
    ''' </summary>
    Public Function NY() As Double
        Return System.Math.Sqrt(lEmergenceDaySince) * 39.2 / (5.0 * dNO3_LAB ^ 0.75 * (Xfact() + 2.0 * R()) / 3.0)
    End Function

    ''' <summary>
    ''' Clamps plant weight to the range 0.15–8. For example, a weight of 10 gives 8 and a weight of
    ''' 0.05 gives 0.15. The band-based statuses use their own 0.1 floor instead.
    ''' </summary>
    Public Function Xfact() As Double
        If dPlantWeight > 8.0 Then
            Return 8.0
        Else
            If dPlantWeight < 0.15 Then
                Return 0.15
            Else
                Return dPlantWeight
            End If
        End If
    End Function

    ''' <summary>
    ''' Blends three nitrogen factors with the weights P45, CPD and CPR. Because CPR is defined as 1
    ''' - P45 - CPD, the three weights always sum to 1.
    ''' </summary>
    Public Function NINT() As Double
        Dim W As Double = lEmergenceDaySince + 10

        ' Dividing by 57.29578 converts the degree-valued argument to radians for Math.Cos. At day
        ' 0 this gives cos(120°) = -0.5, so P45 = 0.16 + 0.08 = 0.24.
        Dim P45 As Double = 0.16 - 0.16 * Math.Cos((120.0 - lEmergenceDaySince ^ 1.25) / 57.29578)


        ' CPD takes a share of the weight left after P45, and that share grows with the fourth
        ' root of the clamped plant weight.
        Dim CPD As Double = (Xfact ^ 0.25) / 1.75 * (1.0 - P45)

        Dim CPR As Double = 1.0 - P45 - CPD

        ' W is days since emergence plus 10. The cosine and quadratic terms form a curve over
        ' time, and the curve is scaled by the inverse of the N reading.
        Dim Ndgr As Double = (0.87 * System.Math.Cos((450 * W ^ 0.25 - 1225.0) / 57.29578) _
            - 0.00026 * W * W + 4.4) _
            / dN_LAB

        ' Returns 100 divided by the weighted sum, so larger nitrogen factors produce a smaller
        ' NINT.
        Return 100.0 / (P45 * Ndgr + CPD * NW() + CPR * NY())

    End Function

    Public Function N_STATUS() As Int32
        Dim NGMOD As Double
        Dim NBRIX As Double
        Dim N57 As Double

        ' Scales NINT by factors that shrink as zone and potential yield grow, then maps the
        ' result through a logarithm into a score.
        NGMOD = NINT() * (10.0 / (19 + lZone) + 10.0 / (POTYLD() * 10.0 + 3.0))
        NBRIX = 18.0 * System.Math.Log(NGMOD + 25.0) - 67.0
        N57 = NBRIX

        ' Results are clamped to 1–40. Math.Round uses banker's rounding, so a value of 12.5
        ' becomes 12.
        If N57 < 1.0 Then
            Return 1
        Else
            If N57 > 40.0 Then
                Return 40
            Else
                Return CType(Math.Round(NBRIX), Int32)

            End If

        End If

    End Function
    ''' <summary>
    ''' Divides P_LAB by a P reference value built from NW, plant size and G, and expresses the
    ''' result as a percentage of that reference.
    ''' </summary>
    Public Function PINT() As Double
        Dim P45 As Double
        P45 = 100.0 / (40.0 * NW() + 60.0) _
            * (0.3 + 0.02 * System.Math.Sqrt(Xfact) - 0.08 * G())

        Return dP_LAB / P45 * 100.0
    End Function
    Public Function P_STATUS() As Int32
        Dim PGMOD As Double
        Dim PBRIX As Double
        Dim P57 As Double

        ' The zone term here is Zone / 20, unlike the Zone added directly in N_STATUS and
        ' K_STATUS.
        PGMOD = PINT() * (20.0 / (39.0 + lZone / 20.0) + 20.0 / (POTYLD() * 15.0 + 12.0))
        ' Caps the input to the quadratic. For example, 250 gives 1 + 47.5 - 3.125 = 45.375, which
        ' the clamp below then reduces to 40.
        If PGMOD > 250 Then
            PGMOD = 250
        End If
        PBRIX = 1.0 + 0.19 * PGMOD - 0.00005 * PGMOD ^ 2
        P57 = PBRIX

        If P57 < 1.0 Then
            Return 1
        Else
            If P57 > 40.0 Then
                Return 40
            Else
                Return CType(Math.Round(PBRIX), Int32)
            End If
        End If
    End Function
    ''' <summary>
    ''' Follows the same path as P: a reference value from NW and G, the lab percentage of that
    ''' reference, zone and yield scaling, then a logarithmic score.
    ''' </summary>
    Public Function K_STATUS() As Int32
        Dim K34 As Double
        Dim KINT As Double
        Dim KGMOD As Double
        Dim KBRIX As Double
        Dim K57 As Double

        K34 = 100.0 / (25.0 * NW() + 75.0) * (2.8 - 0.5 * G())
        KINT = dK_LAB / K34 * 100.0
        KGMOD = KINT * (20.0 / (39 + lZone) + 20.0 / (POTYLD() * 20.0 + 6.0))

        ' Example: a KGMOD of 100 gives 44 * ln(200) - 215.7 ≈ 17.4, which rounds to 17.
        KBRIX = 44.0 * System.Math.Log(KGMOD + 100.0) - 215.7
        K57 = KBRIX

        If K57 < 1.0 Then
            Return 1
        Else
            If K57 > 40.0 Then
                Return 40
            Else
                Return CType(Math.Round(KBRIX), Int32)
            End If
        End If
    End Function

    ''' <summary>
    ''' Averages two S reference terms, one tied to time (SDSP) and one to plant size (SDSR), and
    ''' combines the average with an N-scaled growth curve (SDGR) before comparing S_LAB against the
    ''' result.
    ''' </summary>
    Public Function S_STATUS() As Int32
        Dim SDGR As Double
        Dim SDSP As Double
        Dim SDSR As Double
        Dim SINT As Double
        Dim SGMOD As Double
        Dim SBRIX As Double
        Dim S57 As Double
        Dim NINTx As Double

        SDGR = 15.08333 - 0.020167 * lEmergenceDaySince + 0.0005833 * lEmergenceDaySince ^ 2

        ' The denominator falls as days increase and reaches zero at day 135.
        SDSP = 100.0 / (0.45 - 1.0 / 300.0 * lEmergenceDaySince)

        ' Uses the raw plant weight rather than Xfact, so this path sees no 0.15–8 clamp.
        NINTx = dPlantWeight / 2.0 + R() / 2.0
        Dim rootNINTx As Double = NINTx ^ 0.5

        SDSR = 100.0 / (0.24 + 0.07 * rootNINTx _
            - 0.16 * System.Math.Log(NINTx + 0.15))

        ' SDGR is divided by N, so a higher N reading makes SINT larger.
        SINT = 200.0 / ((SDSP + SDSR) / 2.0 + 100.0 / dN_LAB * SDGR)

        SGMOD = dS_LAB / SINT * 100.0

        SBRIX = 80.0 * System.Math.Log(SGMOD + 100.0) - 405.0
        S57 = SBRIX

        If S57 < 1.0 Then
            Return 1
        Else
            If S57 > 40.0 Then
                Return 40
            Else
                Return CType(Math.Round(SBRIX), Int32)
            End If
        End If


    End Function

    ''' <summary>
    ''' The score bands are: below the minimum threshold, 21–31; between the thresholds, 41–51; at
    ''' or above the maximum, a flat 50. CInt rounds to the nearest integer.
    ''' </summary>
    Public Function Na_STATUS() As Int32

        Dim PX As Double
        Dim Na_miin As Double
        Dim Na_maax As Double

        ' Clamps plant weight to 0.1–8 before the thresholds are computed from it.
        Select Case dPlantWeight
            Case Is < 0.1
                PX = 0.1
            Case Is > 8.0
                PX = 8.0
            Case Else
                PX = dPlantWeight

        End Select
        Na_maax = (3.5002 * System.Math.Exp(-0.07 * PX))
        Na_miin = (2 * System.Math.Exp(-0.2395 * PX))


        ' Example with PX = 1: the minimum is about 1.574 and the maximum about 3.264. A reading
        ' of 0.8 gives 21 + 5.08, which rounds to 26, and a reading of 2.4 gives 41 + 4.89, which
        ' rounds to 46.
        Select Case dNa_LAB
            Case Is < Na_miin
                Return CInt((21 + dNa_LAB / Na_miin * 10))
            Case Is < Na_maax
                Return CInt((41 + (dNa_LAB - Na_miin) / (Na_maax - Na_miin) * 10))
            Case Else
                Return (50)
        End Select
    End Function
    ''' <summary>
    ''' Uses four weight-dependent thresholds, and each band interpolates across 5 or 10 points:
    ''' below min, 15–20; min to B_2, 20–30; B_2 to B_3, 30–40; B_3 to max, 40–50; above max, 50.
    ''' </summary>
    Public Function B_STATUS() As Int32

        Dim PX As Double
        Dim B_miin As Double
        Dim B_maax As Double
        Dim B_3 As Double

        ' Weights above 8 are mapped to 6.0, not 8.0.
        Select Case dPlantWeight
            Case Is < 0.1
                PX = 0.1
            Case Is > 8.0
                PX = 6.0
            Case Else
                PX = dPlantWeight

        End Select
        B_maax = (58.188 * System.Math.Exp(-0.1357 * PX))
        B_3 = (27.527 * System.Math.Exp(-0.1643 * PX))
        B_miin = -0.0438 * PX + 0.8004
        Dim B_2 As Double = (6.8845 * System.Math.Exp(-0.1497 * PX))

        ' Example with PX = 1: min ≈ 0.757, B_2 ≈ 5.927, B_3 ≈ 23.36. A reading of 10 gives 30 +
        ' 4.073 / 17.43 * 10 ≈ 32.3, which rounds to 32.
        Select Case dB_LAB
            Case Is < B_miin
                Return CInt((15 + dB_LAB / B_miin * 5))
            Case Is < (B_2)
                Return CInt(20 + (dB_LAB - B_miin) / (B_2 - B_miin) * 10)
            Case Is < B_3
                Return CInt(CInt(30 + (dB_LAB - B_2) / (B_3 - B_2) * 10))
            Case Is < B_maax
                Return CInt(40 + (dB_LAB - B_3) / (B_maax - B_3) * 10)
            Case Else
                Return (50)
        End Select
    End Function

    ''' <summary>
    ''' The bands are: below min, 15–20; min to Ca_2, 20–30; Ca_2 to max, 30–40; at or above max,
    ''' 40.
    ''' </summary>
    Public Function Ca_STATUS() As Int32

        Dim PX As Double
        Dim Ca_miin As Double
        Dim Ca_2 As Double
        Dim Ca_maax As Double

        Select Case dPlantWeight
            Case Is < 0.1
                PX = 0.1
            Case Is > 8.0
                PX = 8.0
            Case Else
                PX = dPlantWeight

        End Select
        Ca_maax = (1.3 * System.Math.Exp(-0.1869 * PX))
        Ca_miin = (-0.0075 * PX + 0.12)
        Ca_2 = (0.742 * System.Math.Exp(-0.1455 * PX))


        ' The cases are tested in order, so each Case Is < only catches readings that are at or
        ' above the previous threshold.
        Select Case dCa_LAB
            Case Is < Ca_miin
                Return CInt((15 + dCa_LAB / Ca_miin * 5))
            Case Is < Ca_2
                Return CInt(20 + (dCa_LAB - Ca_miin) / (Ca_2 - Ca_miin) * 10)
            Case Is < Ca_maax
                Return CInt((30 + (dCa_LAB - Ca_2) / (Ca_maax - Ca_2) * 10))
            Case Else
                Return CInt(40.0)
        End Select
    End Function
    ''' <summary>
    ''' Uses linear thresholds that fall as weight rises. The bands match Na: 21–31 below the
    ''' minimum, 41–51 between the thresholds, and 50 above.
    ''' </summary>
    Public Function Cl_STATUS() As Int32
        'Chloride 
        Dim PX As Double
        Dim Cl_min As Double
        Dim Cl_maax As Double

        Select Case dPlantWeight
            Case Is < 0.1
                PX = 0.1
            Case Is > 8.0
                PX = 8.0
            Case Else
                PX = dPlantWeight

        End Select
        Cl_maax = (-0.375 * PX + 7.0004)
        Cl_min = (-0.35 * PX + 4.8004)


        ' Example with PX = 2: min = 4.1004 and max = 6.2504. A reading of 5 gives 41 + 0.8996 /
        ' 2.15 * 10 ≈ 45.2, which rounds to 45.
        Select Case dCl_LAB
            Case Is < Cl_min
                Return CInt((21 + dCl_LAB / Cl_min * 10))
            Case Is < Cl_maax
                Return CInt(41 + (dCl_LAB - Cl_min) / (Cl_maax - Cl_min) * 10)
            Case Else
                Return CInt(50.0)
        End Select
    End Function

    ''' <summary>
    ''' The bands are: below min, 10–20; min to the middle threshold, 20–30; middle to max, 30–40;
    ''' at or above max, 40.
    ''' </summary>
    Public Function Fe_STATUS() As Int32
        'Iron 
        Dim PX As Double
        Dim Fe_min As Double
        Dim Fe_maax As Double
        Dim Fe_deficiency As Double

        Select Case dPlantWeight
            Case Is < 0.1
                PX = 0.1
            Case Is > 8.0
                PX = 8.0
            Case Else
                PX = dPlantWeight

        End Select
        Fe_maax = (923.8 * System.Math.Exp(-0.2447 * PX))
        Fe_min = (-1.6669 * PX + 40.002)
        Fe_deficiency = (-21.504 * PX + 260.02)

        ' Example with PX = 1: min ≈ 38.34 and the middle threshold ≈ 238.5. A reading of 100
        ' gives 20 + 61.66 / 200.2 * 10 ≈ 23.1, which rounds to 23.
        Select Case dFe_LAB
            Case Is < Fe_min
                Return CInt((10 + dFe_LAB / Fe_min * 10))
            Case Is < Fe_deficiency
                Return CInt((20 + (dFe_LAB - Fe_min) / (Fe_deficiency - Fe_min) * 10))
            Case Is < Fe_maax
                Return CInt(30 + (dFe_LAB - Fe_deficiency) / (Fe_maax - Fe_deficiency) * 10)
            Case Else
                Return CInt(40.0)
        End Select
    End Function
    ''' <summary>
    ''' Uses the same four-band layout as Ca: 15–20, 20–30, 30–40, then 40. The minimum is linear in
    ''' weight and the two upper thresholds decay exponentially.
    ''' </summary>
    Public Function Mg_STATUS() As Int32
        'Magnesium 
        Dim PX As Double
        Dim Mg_min As Double
        Dim Mg_maax As Double
        Dim Mg_deficiency As Double

        Select Case dPlantWeight
            Case Is < 0.1
                PX = 0.1
            Case Is > 8.0
                PX = 8.0
            Case Else
                PX = dPlantWeight

        End Select
        Mg_maax = (0.5287 * System.Math.Exp(-0.142 * PX))
        Mg_min = (-0.0069 * PX + 0.1)
        Mg_deficiency = (0.3065 * System.Math.Exp(-0.1501 * PX))

        Select Case dMg_LAB
            Case Is < Mg_min
                Return CInt((15 + dMg_LAB / Mg_min * 5))
            Case Is < Mg_deficiency
                Return CInt(20 + (dMg_LAB - Mg_min) / (Mg_deficiency - Mg_min) * 10)
            Case Is < Mg_maax
                Return CInt(30 + (dMg_LAB - Mg_deficiency) / (Mg_maax - Mg_deficiency) * 10)
            Case Else
                Return CInt(40.0)
        End Select
    End Function

    ''' <summary>
    ''' The Mn reference value averages a seasonal cosine curve, centred on days since emergence
    ''' minus 10, with H, which falls as the plant grows.
    ''' </summary>
    Public Function Mn_STATUS() As Int32

        Dim MNDGR As Double
        Dim MNINT As Double
        Dim MNBRX As Double
        Dim MN57 As Double
        Dim W As Double
        Dim V As Double

        W = lEmergenceDaySince - 10
        V = W ^ 2

        ' Dividing by 57.29578 converts degrees to radians for Cos.
        MNDGR = 0.5 * (6.0 * Cos((3 * (lEmergenceDaySince - 10) - 120) / 57.29578) _
            - 0.001 * V + 30.0) _
            + 0.5 * H()

        MNINT = dMn_LAB / MNDGR * 100.0
        ' The floor of 1 keeps MNINT^0.125 at 1 or more, so the logarithm's argument stays at
        ' least 18 and positive.
        If MNINT < 1.0 Then
            MNINT = 1.0
        End If

        ' At the floor, 94 * ln(18) - 367 ≈ -95.3, which is clamped to 1.
        MNBRX = 94.0 * System.Math.Log(118.0 - 100.0 / (MNINT ^ 0.125)) - 367.0
        MN57 = MNBRX

        If MN57 < 1.0 Then
            Return 1
        Else
            If MN57 > 40.0 Then
                Return 40
            Else
                Return CType(Math.Round(MNBRX), Int32)
            End If
        End If

    End Function

    ''' <summary>
    ''' Compares NO3 against a threshold that decays sharply with raw plant weight and scores the
    ''' reading exponentially by its percentage of that threshold.
    ''' </summary>
    Public Function NO3_STATUS() As Int32
        ' NO3
        Dim Thresh As Double
        Thresh = (4735.4 * System.Math.Exp(-3.807 * dPlantWeight))

        Dim LabreadStatus As Double
        If NO3_LAB < Thresh Then
            ' A reading of 0 scores 1.5, which rounds to 2. A reading just under the threshold
            ' gives 1.5 * e^3.24 ≈ 38.3. Readings at or above the threshold score 40.
            LabreadStatus = 1.5 * System.Math.Exp(0.0324 * (NO3_LAB / Thresh) * 100)
        Else
            LabreadStatus = 40.0
        End If

        If LabreadStatus < 1 Then
            Return 1
        Else
            If LabreadStatus > 40 Then
                Return 40
            Else
                Return CType(Math.Round(LabreadStatus), Int32)
            End If
        End If

    End Function
    ''' <summary>
    ''' Returns the unrounded Double score, kept within 1–40, and refreshes the cached ratio that
    ''' NS_Ratio reports.
    ''' </summary>
    Public Function NS_Ratio_STATUS() As Double
        Dim NSstatus As Double = 0
        Dim NS_S63 As Double = 0
        ' When S_LAB is 0, the ratio from the previous call is kept; on a first call it is still
        ' 0, which gives 54 and then 40.
        If S_LAB <> 0.0 Then
            mNS_Ratio = N_LAB / S_LAB
        End If
        ' Example: N 3 and S 0.2 give a ratio of 15, and -30 + 54 = 24.
        NS_S63 = (-2.0 * mNS_Ratio + 54)
        If NS_S63 > 40 Then
            NSstatus = 40
        Else
            If NS_S63 < 1 Then
                NSstatus = 1
            Else
                NSstatus = NS_S63
            End If
        End If
        Return NSstatus

    End Function
    ''' <summary>
    ''' Builds a Zn reference value from an NY-driven growth curve scaled by N and a plant-size
    ''' term, then scores Zn_LAB as a percentage of it on a logarithmic scale.
    ''' </summary>
    Public Function Zn_STATUS() As Int32
        Dim ZnDGR As Double
        Dim ZnINT As Double
        Dim ZnMOD As Double
        Dim ZnBRX As Double
        Dim ZN57 As Double

        ' Log(0) is negative infinity when days since emergence is 0, which makes this growth term
        ' non-finite.
        ZnDGR = (20.0 - 4.0 * System.Math.Log(Me.lEmergenceDaySince)) _
            * System.Math.Sqrt(NY()) _
            + 16.0 - (20.0 - 4.0 * System.Math.Log(Me.lEmergenceDaySince))

        Dim NINTx As Double
        NINTx = Me.dPlantWeight / 3.0 + 2.0 * Me.R() / 3.0

        Dim SDSRx As Double
        SDSRx = 100.0 / (10.0 + 1.3 * NINTx - 6.0 * System.Math.Log(NINTx + 0.1))

        ' ZnDGR is divided by N and by 3 before it is added to the size term.
        ZnINT = 100.0 / (0.66 * SDSRx + ZnDGR / dN_LAB / 3.0)

        ZnMOD = dZn_LAB / ZnINT * 100.0

        ZnBRX = 20.0 * System.Math.Log(ZnMOD) - 72.5
        ZN57 = ZnBRX

        ' A NaN comparison is false for both bounds, so this explicit check sends a NaN result to
        ' 1 instead of the Int32 conversion. A ZnMOD of 0 gives negative infinity, which the < 1
        ' test already catches.
        If Double.IsNaN(ZN57) OrElse ZN57 < 1.0 Then
            Return 1
        Else
            If ZN57 > 40.0 Then
                Return 40
            Else
                Return CType(Math.Round(ZnBRX), Int32)
            End If
        End If
    End Function
    ''' <summary>
    ''' Picks one of three Cu moduli and scores the chosen one with the same logarithmic scale as
    ''' Zn.
    ''' </summary>
    Public Function Cu_STATUS() As Int32

        Dim CuDGR As Double
        Dim CuMOD As Double
        Dim CuBRX As Double
        Dim Cu57 As Double

        Dim CuDGR_INT As Double
        ' This equals CuDGR scaled by 100 / (40 * Xfact^0.25 * (NW - 1) + 100), so it matches
        ' CuDGR when NW is 1 and is smaller when NW is above 1.
        CuDGR_INT = 100.0 / (40.0 * (Math.Sqrt(Math.Sqrt(Xfact))) _
            * (NW() - 1.0) + 100.0) _
            * (4.2 + 0.6 * Math.Sqrt(Xfact) - 1.6 * G())

        CuDGR = 4.2 + 0.6 * Math.Sqrt(Xfact) - 1.6 * G()

        Dim CuMOD1 As Double
        CuMOD1 = dCu_LAB / CuDGR * 100.0

        Dim CuMOD2 As Double
        CuMOD2 = dCu_LAB / CuDGR_INT * 100.0

        ' Before day 20, Cu is judged against N alone (Cu / N * 70); after that, the choice
        ' between the two moduli depends on PINT, NY / NW and PINT / NINT.
        If lEmergenceDaySince < 20 Then
            CuMOD = dCu_LAB / dN_LAB * 70.0

        Else
            ' Any of the three tests exceeding its limit selects the adjusted modulus; only when
            ' all three fail does the plain CuDGR modulus apply.
            If PINT() > 70 Then
                CuMOD = CuMOD2

            Else
                If ((NY()) / (NW())) > 0.7 Then
                    CuMOD = CuMOD2

                Else
                    If ((PINT() / NINT())) > 0.7 Then
                        CuMOD = CuMOD2

                    Else
                        CuMOD = CuMOD1

                    End If
                End If
            End If

        End If


        CuBRX = 20.0 * System.Math.Log(CuMOD) - 72.5
        Cu57 = CuBRX

        If Cu57 < 1.0 Then
            Return 1
        Else
            If Cu57 > 40.0 Then
                Return 40
            Else
                Return CType(Math.Round(CuBRX), Int32)
            End If
        End If
    End Function
End Class
