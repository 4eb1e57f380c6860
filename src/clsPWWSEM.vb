' Rates plant-analysis concentrations for fourteen nutrients against critical levels that shift
' with plant weight, age in days and zone. Callers set the lab properties first. Every status
' function then reads the shared fields directly and recomputes its helpers (R, Xfact, POTYLD, NW,
' NY, NINT, PINT) on each call, so results reflect the fields as they stand at call time. Most
' ratings express the measured value as a percentage of a critical level and map it onto an
' integer band, usually -3 to 2. Na, B, Ca, Cl, Fe, Mg and NO3 use their own band sets. The P, K,
' S, Fe, Zn and Cu critical levels divide by dN_LAB, so the N reading also moves those ratings.
Option Strict On
''' <summary>
''' Class estimates nutrient status ratings from plant analysis results for N, P, K, S, Na, B, Ca, Cl, Fe, Mg, Mn, NO3, Zn and Cu
''' </summary>
Public Class clsPWWSEM

    ''' <summary>
    ''' Raw plant weight. Xfact floors it at 0.15 only for NW and NY; NINT, PINT and every status
    ''' formula read this unfloored value, several inside Math.Log with a small added offset.
    ''' </summary>
    Private dPLANTWT_LAB As Double
    ''' <summary>
    ''' Day count read by R, NY, NINT, S_STATUS, Mn_STATUS, NO3_STATUS, Zn_STATUS and Cu_STATUS,
    ''' often raised to a fractional power or passed to Math.Log.
    ''' </summary>
    Private lDAYSE_LAB As Integer
    Private lDOE_LAB As Integer
    ''' <summary>
    ''' Zone number; it enters POTYLD and the zone scaling factors of the N, P and K statuses.
    ''' </summary>
    Private lZONE_LAB As Integer
    Private lSPNO_LAB As Integer
    Private lPLANTPART_LAB As Integer
    Private lGTHSTAGE_LAB As Integer
    Private lMONTH_LAB As Integer
    Private dN_LAB As Double
    Private dP_LAB As Double
    Private dK_LAB As Double
    Private dS_LAB As Double
    Private dCa_LAB As Double
    Private dMg_LAB As Double
    Private dNa_LAB As Double
    Private dCl_LAB As Double
    Private dCu_LAB As Double
    Private dZn_LAB As Double
    Private dMn_LAB As Double
    Private dFe_LAB As Double
    Private dB_LAB As Double
    Private dNO3_LAB As Double

    Public Property PLANTWT_LAB() As Double
        Get
            Return dPLANTWT_LAB
        End Get
        Set(ByVal value As Double)
            dPLANTWT_LAB = value
        End Set
    End Property

    Public Property DAYSE_LAB() As Integer
        Get
            Return lDAYSE_LAB
        End Get
        Set(ByVal value As Integer)
            lDAYSE_LAB = value
        End Set
    End Property

    Public Property DOE_LAB() As Integer
        Get
            Return lDOE_LAB
        End Get
        Set(ByVal value As Integer)
            lDOE_LAB = value
        End Set
    End Property

    Public Property ZONE_LAB() As Integer
        Get
            Return lZONE_LAB
        End Get
        Set(ByVal value As Integer)
            lZONE_LAB = value
        End Set
    End Property

    Public Property SPNO_LAB() As Integer
        Get
            Return lSPNO_LAB
        End Get
        Set(ByVal value As Integer)
            lSPNO_LAB = value
        End Set
    End Property

    Public Property PLANTPART_LAB() As Integer
        Get
            Return lPLANTPART_LAB
        End Get
        Set(ByVal value As Integer)
            lPLANTPART_LAB = value
        End Set
    End Property

    Public Property GTHSTAGE_LAB() As Integer
        Get
            Return lGTHSTAGE_LAB
        End Get
        Set(ByVal value As Integer)
            lGTHSTAGE_LAB = value
        End Set
    End Property

    Public Property MONTH_LAB() As Integer
        Get
            Return lMONTH_LAB
        End Get
        Set(ByVal value As Integer)
            lMONTH_LAB = value
        End Set
    End Property

    ''' <summary>
    ''' A zero reading is stored as 1E-11 so that NW, NINT, PINT and the K, S, Fe, Zn and Cu
    ''' critical levels, which all divide by dN_LAB, get a nonzero divisor.
    ''' </summary>
    Public Property N_LAB() As Double
        Get
            Return dN_LAB
        End Get
        Set(ByVal value As Double)
            If value = 0 Then
                dN_LAB = 0.00000000001
            Else
                dN_LAB = value
            End If
        End Set
    End Property

    Public Property P_LAB() As Double
        Get
            Return dP_LAB
        End Get
        Set(ByVal value As Double)
            dP_LAB = value
        End Set
    End Property

    Public Property K_LAB() As Double
        Get
            Return dK_LAB
        End Get
        Set(ByVal value As Double)
            dK_LAB = value
        End Set
    End Property

    Public Property S_LAB() As Double
        Get
            Return dS_LAB
        End Get
        Set(ByVal value As Double)
            dS_LAB = value
        End Set
    End Property

    Public Property Ca_LAB() As Double
        Get
            Return dCa_LAB
        End Get
        Set(ByVal value As Double)
            dCa_LAB = value
        End Set
    End Property

    Public Property Mg_LAB() As Double
        Get
            Return dMg_LAB
        End Get
        Set(ByVal value As Double)
            dMg_LAB = value
        End Set
    End Property

    Public Property Na_LAB() As Double
        Get
            Return dNa_LAB
        End Get
        Set(ByVal value As Double)
            dNa_LAB = value
        End Set
    End Property

    Public Property Cl_LAB() As Double
        Get
            Return dCl_LAB
        End Get
        Set(ByVal value As Double)
            dCl_LAB = value
        End Set
    End Property

    Public Property Cu_LAB() As Double
        Get
            Return dCu_LAB
        End Get
        Set(ByVal value As Double)
            dCu_LAB = value
        End Set
    End Property

    Public Property Zn_LAB() As Double
        Get
            Return dZn_LAB
        End Get
        Set(ByVal value As Double)
            dZn_LAB = value
        End Set
    End Property

    Public Property Mn_LAB() As Double
        Get
            Return dMn_LAB
        End Get
        Set(ByVal value As Double)
            dMn_LAB = value
        End Set
    End Property

    Public Property Fe_LAB() As Double
        Get
            Return dFe_LAB
        End Get
        Set(ByVal value As Double)
            dFe_LAB = value
        End Set
    End Property

    Public Property B_LAB() As Double
        Get
            Return dB_LAB
        End Get
        Set(ByVal value As Double)
            dB_LAB = value
        End Set
    End Property

    Public Property NO3_LAB() As Double
        Get
            Return dNO3_LAB
        End Get
        Set(ByVal value As Double)
            dNO3_LAB = value
        End Set
    End Property


    ''' <summary>
    ''' Potential yield adds 50 per zone step to a base of 150 and divides by DOE. For example, zone
    ''' 4 and DOE 5 give (200 + 150) / 5 = 70. Only the N, P and K statuses use it.
    ''' </summary>
    Public Function POTYLD() As Double
        Dim dPOTYLD As Double

        ' Potential yield estimation
        dPOTYLD = ((50 * lZONE_LAB) + 150) / lDOE_LAB
        Return dPOTYLD
    End Function

    Public Function R() As Double
        '***********************************************************
        '** Estimate limited to a maximum of 8                    **
        '***********************************************************
        Dim dR As Double
        ' R rises steeply with age: 100 days gives about 0.00001 * 394700, or 3.95. The cap of 8
        ' is reached between 128 and 129 days.
        dR = 0.00001 * (lDAYSE_LAB ^ 2.7981)
        If dR > 8 Then
            Return 8
        Else
            Return dR
        End If
    End Function

    Public Function NW() As Double
        '***********************************************************
        '** Estimates N concentration based on Xfact              **
        '***********************************************************
        Dim dNW As Double
        ' Because it uses the floored weight from Xfact, every weight below 0.15 gives the same
        ' result. The numerator is a weight-based critical N, so NW falls as measured N rises.
        dNW = (3 + 0.2 * Xfact() - 1.8 * Math.Log(Xfact() + 0.1)) / dN_LAB
        Return dNW
    End Function

    Public Function NY() As Double
        '***********************************************************
        '** Estimates yield dilution of N concentration          **
        '***********************************************************
        Dim dNY As Double
        ' NY grows with age and shrinks as NO3 and the blended size term (Xfact + 2R) / 3
        ' increase. It feeds NINT, Zn_STATUS and a branch test in Cu_STATUS.
        dNY = lDAYSE_LAB * 6.07 / (5 * (dNO3_LAB ^ 0.75) * (Xfact() + 2 * R()) / 3)
        Return dNY
    End Function

    Public Function Xfact() As Double
        '***********************************************************
        '** Plant weight with a minimum of 0.15                   **
        '***********************************************************
        Dim dXFact As Double

        If dPLANTWT_LAB < 0.15 Then
            dXFact = 0.15
        Else
            dXFact = dPLANTWT_LAB
        End If

        Return dXFact
    End Function

    ''' <summary>
    ''' Splits plant N into aging leaf and stem, root and grain shares. By construction these three
    ''' shares sum to 1, and each share weights one ratio of critical to measured N.
    ''' </summary>
    Public Function NINT() As Double
        '***********************************************************
        '** Estimates N Intensity index                           **
        '** Nailos is N effect of aging of leaf+stem              **
        '** Nroot is N in root weight                             **
        '** Ngrain is N in grain yield                            **
        '***********************************************************
        Dim dNINT, dDAYSENrailos, dNailos, dNroot, dNgrain, dNINT_rad As Double

        dDAYSENrailos = lDAYSE_LAB + 10
        ' 57.29578 is 180/pi, so the cosine argument is in degrees. At 0 days, cos(120 degrees) =
        ' -0.5 gives dNailos = 0.24.
        dNailos = 0.16 - 0.16 * Math.Cos((120 - lDAYSE_LAB ^ 1.25) / 57.29578)
        dNroot = dPLANTWT_LAB ^ 0.25 / 1.75 * (1 - dNailos)
        dNgrain = 1 - dNailos - dNroot
        dNINT_rad = (450 * dDAYSENrailos ^ 0.25 - 1225) / 57.29578
        dNINT = (0.87 * Math.Cos(dNINT_rad) - 0.00026 * dDAYSENrailos * dDAYSENrailos + 4.4) / dN_LAB
        ' Because the shares sum to 1, the denominator is a weighted mean of the three ratios, and
        ' inverting it makes NINT rise with measured N. For example, if all three ratios were 0.8,
        ' NINT would be 100 / 0.8 = 125.
        dNINT = 100 / (dNailos * dNINT + dNroot * NW() + dNgrain * NY())

        Return dNINT

    End Function

    Public Function N_STATUS() As Integer
        '***********************************************************************************
        '** Code to estimate N status
        '***********************************************************************************

        Dim dNstatus, dNstatus_temp As Double

        ' For example, NINT 120, zone 1 and POTYLD 2 give 120 * (10/20 + 10/23), about 112, which
        ' lies in the 100 to 200 band and returns 0.
        dNstatus_temp = NINT() * (10 / (19 + lZONE_LAB) + 10 / (POTYLD() * 10 + 3))
        dNstatus = dNstatus_temp
        ' The bands are: below 40 is -3, below 70 is -2, below 100 is -1, below 200 is 0, below
        ' 300 is 1, and anything higher is 2. Each bound belongs to the higher band because the
        ' tests use a strict less-than. P, K, S, Zn and Cu repeat these bands.
        If dNstatus < 40 Then
            Return -3
        ElseIf dNstatus < 70 Then
            Return -2
        ElseIf dNstatus < 100 Then
            Return -1
        ElseIf dNstatus < 200 Then
            Return 0
        ElseIf dNstatus < 300 Then
            Return 1
        Else
            Return 2
        End If


    End Function

    Public Function PINT() As Double
        '***********************************************************************************
        '** Estimates P intensity index
        '************************************************************************************
        Dim dKXL As Double
        Dim dXL As Double
        Dim dPCXL_var As Double
        Dim dPCXL As Double

        dXL = dPLANTWT_LAB / 2 + R() / 2
        dPCXL_var = 0.24 + 0.07 * dXL ^ 0.625 - 0.16 * Math.Log(dXL + 0.2)
        dPCXL = 100 / dPCXL_var
        ' Two thirds of the weight-based critical P is blended with the N term 1 / (N * 0.003),
        ' and PINT is P as a percentage of the result. For example, weight 2, R 2 and N 4 give
        ' dPCXL of about 451 and dKXL = 100 / (301 + 83), about 0.26, so P 0.3 yields a PINT near
        ' 115. Cu_STATUS also calls PINT.
        dKXL = 100 / (2 * dPCXL / 3 + 1 / dN_LAB / 0.003)
        Return dP_LAB / dKXL * 100

    End Function

    Public Function P_STATUS() As Integer
        '*********************************************************************************************
        '** Code to estimate P status
        '*********************************************************************************************
        Dim dPstatus As Double


        ' Zone enters only as lZONE_LAB / 20 here, so it moves the first factor much less than the
        ' zone terms in the N and K formulas do.
        dPstatus = PINT() * (20 / (39 + lZONE_LAB / 20) + 20 / (POTYLD() * 15 + 12))
        If dPstatus < 40 Then
            Return -3
        ElseIf dPstatus < 70 Then
            Return -2
        ElseIf dPstatus < 100 Then
            Return -1
        ElseIf dPstatus < 200 Then
            Return 0
        ElseIf dPstatus < 300 Then
            Return 1
        Else
            Return 2
        End If

    End Function

    Public Function K_STATUS() As Integer
        '*************************************************************************************
        '** Code to estimate K status
        '*************************************************************************************

        Dim dKci As Double
        Dim dCs As Double
        Dim dKs As Double
        Dim dCcri As Double
        Dim dKstatus As Double

        'Estimate critical K concentration
        dKci = 100 / (2.2 - 0.5 * Math.Log(2 * dPLANTWT_LAB / 3 + R() / 3 + 0.1))

        ' dKci falls as the blend of two-thirds weight and one-third R grows. dCs joins it with
        ' the N term 50 / N, and dCcri is K as a percentage of dCs.
        dCs = 100 / (0.66 * dKci + 50 / dN_LAB)
        dCcri = dK_LAB / dCs * 100
        dKs = dCcri * (20 / (39 + lZONE_LAB) + 20 / (POTYLD() * 20 + 6))
        dKstatus = dKs
        If dKstatus < 40 Then
            Return -3
        ElseIf dKstatus < 70 Then
            Return -2
        ElseIf dKstatus < 100 Then
            Return -1
        ElseIf dKstatus < 200 Then
            Return 0
        ElseIf dKstatus < 300 Then
            Return 1
        Else
            Return 2
        End If


    End Function

    Public Function S_STATUS() As Integer
        '*****************************************************************
        '** Code to estimate S status
        '*****************************************************************
        Dim dSci As Double
        Dim dCs As Double
        Dim dSs As Double
        Dim dCcri As Double
        Dim dSstatus, dCcrileaf As Double

        ' dSci is a quadratic in age with its minimum near 17 days (0.020167 / (2 * 0.0005833)).
        ' It weights the N term in dCs.
        dSci = 15.08333 - (0.020167 * lDAYSE_LAB) + 0.0005833 * (lDAYSE_LAB ^ 2)
        ' dCcri rises with age as its divisor 0.45 - DAYSE/300 shrinks; that divisor reaches zero
        ' at 135 days.
        dCcri = 100 / (0.45 - 0.0033333333333333335 * lDAYSE_LAB)
        dCcrileaf = 100 / (0.24 + 0.07 * (dPLANTWT_LAB / 2 + R() / 2) ^ 0.5 - 0.16 * Math.Log(dPLANTWT_LAB / 2 + R() / 2 + 0.15))
        ' The age-based and weight-based critical values are averaged, and the N-weighted dSci
        ' term is added to give the denominator. S is then taken as a percentage of dCs.
        dCs = 200 / ((dCcri + dCcrileaf) / 2 + 100 / dN_LAB * dSci)
        dSs = dS_LAB / dCs * 100

        dSstatus = dSs

        If dSstatus < 40 Then
            Return -3
        ElseIf dSstatus < 70 Then
            Return -2
        ElseIf dSstatus < 100 Then
            Return -1
        ElseIf dSstatus < 200 Then
            Return 0
        ElseIf dSstatus < 300 Then
            Return 1
        Else
            Return 2
        End If

    End Function

    Public Function Na_STATUS() As Integer
        '******************************************************************
        '** Code to estimate Na status
        '** Critical Na = 0.43 * e^(-0.445 * Plant weight)
        '*****************************************************************

        Dim dNacri As Double
        Dim dNads As Double
        Dim dNastatus As Double

        ' For example, at zero weight the critical Na is 0.43, so Na 0.5 is about 116% and returns
        ' 1. Na has only the bands 0, 1 and 2, with no negative rating.
        dNacri = 0.43 * Math.Exp(-0.445 * dPLANTWT_LAB)
        dNads = (dNa_LAB / dNacri) * 100
        dNastatus = dNads
        If dNastatus < 100 Then
            Return 0
        ElseIf dNastatus < 160 Then
            Return 1
        Else
            Return 2
        End If

    End Function

    Public Function B_STATUS() As Integer
        '******************************************************************
        '** Code to estimate B status
        '******************************************************************

        Dim ds As Double
        Dim dBci As Double
        Dim dBcrit As Double

        '''Use actual plant weight
        dBci = 11 - 1.1 * dPLANTWT_LAB

        ' For example, weight 2 gives a critical B of 8.8, so B 10 is about 114% and returns 1. B
        ' bands run from -1 to 3, with bounds at 25, 100, 200 and 350.
        dBcrit = (dB_LAB / dBci) * 100
        ds = dBcrit

        If ds < 25 Then
            Return -1
        ElseIf ds < 100 Then
            Return 0
        ElseIf ds < 200 Then
            Return 1
        ElseIf ds < 350 Then
            Return 2
        Else
            Return 3
        End If

    End Function

    Public Function Ca_STATUS() As Integer
        '*********************************************************************
        '** Code to estimate Ca status
        '*********************************************************************

        Dim ds As Double
        Dim dCs As Double


        ' Critical Ca as a function of plant weight
        dCs = 0.17 - 0.014 * (dPLANTWT_LAB)

        ' For example, weight 2 gives a critical Ca of 0.142, so Ca 0.3 is about 211% and returns
        ' 0. Only readings below 100% rate -1.
        ds = dCa_LAB / dCs * 100

        If ds < 100 Then
            Return -1
        ElseIf ds < 250 Then
            Return 0
        ElseIf ds < 450 Then
            Return 1
        Else
            Return 2

        End If

    End Function

    Public Function Cl_STATUS() As Integer
        '******************************************************************
        '** Code to estimate Cl status
        '** Critical Cl = 2.2 - 0.05 * Plant weight
        '*****************************************************************

        Dim dCs As Double
        Dim ds As Double

        ' The upper Cl bands are narrow. With weight 2 (critical 2.1), Cl 2.2 is about 105% and
        ' returns 1, while Cl 2.5 (about 119%) already returns 2.
        dCs = 2.2 - 0.05 * (dPLANTWT_LAB)

        ds = dCl_LAB / dCs * 100
        If ds < 30 Then
            Return -1
        ElseIf ds < 100 Then
            Return 0
        ElseIf ds < 110 Then
            Return 1
        ElseIf ds < 130 Then
            Return 2
        Else
            Return 3
        End If

    End Function

    Public Function Fe_STATUS() As Integer
        '******************************************************************
        '** Code to estimate Fe status
        '******************************************************************

        Dim dCs As Double
        Dim dcONC As Double


        ' The critical Fe joins a weight curve with the term 1/N, so a higher N lowers the
        ' critical Fe. The +0.1 keeps Math.Log defined at zero weight. Bands: below 50 is -2,
        ' below 100 is -1, below 200 is 0, else 1.
        dCs = 100 / (70 / (70 - 13 * Math.Log(dPLANTWT_LAB + 0.1)) + 1 / dN_LAB)
        dcONC = (dFe_LAB / dCs) * 100

        If dcONC < 50 Then
            Return -2
        ElseIf dcONC < 100 Then
            Return -1
        ElseIf dcONC < 200 Then
            Return 0
        Else
            Return 1
        End If

    End Function

    Public Function Mg_STATUS() As Integer
        '******************************************************************
        '** Code to estimate Mg status
        '******************************************************************

        Dim dCs As Double
        Dim ds As Double

        ' Critical Mg as a function of plant weight
        dCs = 0.09 - (0.008 * (dPLANTWT_LAB))
        ' For example, weight 2 gives a critical Mg of 0.074, so Mg 0.2 is about 270% and returns
        ' 1. The bounds are 100, 250 and 370.
        ds = dMg_LAB / dCs * 100

        If ds < 100 Then
            Return -1
        ElseIf ds < 250 Then
            Return 0
        ElseIf ds < 370 Then
            Return 1
        Else
            Return 2
        End If

    End Function

    Public Function Mn_STATUS() As Integer
        '***********************************************************************************
        '** Code to estimate Mn status
        '***********************************************************************************

        Dim dMnci As Double
        Dim dCs As Double
        Dim dMns As Double
        Dim dMnstatus As Double
        Dim dWMTH As Double

        ' dMnci swings with age through a degree-based cosine (57.29578 = 180/pi), offset by 10
        ' days, minus a slow quadratic decline. dWMTH adds a weight term, and the sum of the two
        ' is the divisor of dCs.
        dMnci = 50 / (((6 * Math.Cos(((3 * (lDAYSE_LAB - 10)) - 120) / 57.29578)) - 0.001 * (lDAYSE_LAB - 10) ^ 2) + 30)
        dWMTH = 50 / (27 - 6 * Math.Log(dPLANTWT_LAB + 0.1))
        dCs = 100 / (dMnci + dWMTH)
        dMns = dMn_LAB / dCs * 100
        dMnstatus = dMns
        ' The Mn bands match the shared -3 to 2 scale, except that the top band starts at 250
        ' rather than 300.
        If dMnstatus < 40 Then
            Return -3
        ElseIf dMnstatus < 70 Then
            Return -2
        ElseIf dMnstatus < 100 Then
            Return -1
        ElseIf dMnstatus < 200 Then
            Return 0
        ElseIf dMnstatus < 250 Then
            Return 1
        Else
            Return 2
        End If


    End Function

    Public Function NO3_STATUS() As Integer
        '*****************************************************************
        '*** Code to estimate NO3 status
        '*****************************************************************

        Dim dCcri As Double
        Dim dcONC As Double

        ' The critical NO3 is three fifths of age * 6.07 divided by raw weight times R. For
        ' example, 100 days (R of about 3.95) and weight 2 give 0.6 * 607 / 7.9, about 46, so NO3
        ' 50 is about 108% and returns 0.
        dCcri = 3 * ((lDAYSE_LAB * 6.07) / (dPLANTWT_LAB * R())) / 5
        dcONC = (dNO3_LAB / dCcri) * 100
        If dcONC < 100 Then
            Return -1
        ElseIf dcONC < 300 Then
            Return 0
        Else
            Return 1
        End If

    End Function

    Public Function Zn_STATUS() As Integer
        '*****************************************************************************************
        '** Code to estimate Zn status
        '*****************************************************************************************

        Dim dZnci As Double
        Dim dZnci_temp As Double
        Dim dCcri As Double
        Dim dCcri_temp As Double
        Dim dCs As Double
        Dim dZns As Double
        Dim dZnstatus As Double
        Dim dXL As Double

        ' Together with the next line this reduces to dZnci = (20 - 4 ln DAYSE) * (sqrt(NY) - 1) +
        ' 16. When NY is 1 the term is exactly 16, and an NY above 1 raises it while age is under
        ' about 148 days.
        dZnci_temp = (20 - (4 * Math.Log(lDAYSE_LAB))) * (NY() ^ 0.5)
        dZnci = dZnci_temp + 16 - (20 - (4 * Math.Log(lDAYSE_LAB)))

        ' dXL weights R twice as heavily as weight, unlike the even split in PINT. The resulting
        ' critical curve is blended with the N-weighted dZnci term to form dCs.
        dXL = dPLANTWT_LAB / 3 + 2 * R() / 3
        dCcri_temp = 1.3 * dXL - 6 * Math.Log(dXL + 0.1)
        dCcri = 100 / (10 + dCcri_temp)
        dCs = 100 / (0.66 * dCcri + dZnci / dN_LAB / 3)
        dZns = dZn_LAB / dCs * 100
        dZnstatus = dZns
        If dZnstatus < 40 Then
            Return -3
        ElseIf dZnstatus < 70 Then
            Return -2
        ElseIf dZnstatus < 100 Then
            Return -1
        ElseIf dZnstatus < 200 Then
            Return 0
        ElseIf dZnstatus < 300 Then
            Return 1
        Else
            Return 2
        End If

    End Function

    Public Function Cu_STATUS() As Integer
        '****************************************************************************************
        '** Code to estimate Cu status
        '****************************************************************************************

        Dim dCcri As Double
        Dim dCs As Double
        Dim dByyr As Double
        Dim dZu_temp As Double
        Dim dZu As Double
        Dim dZucri As Double
        Dim dZucri_temp As Double
        Dim dCcu As Double
        Dim dCucdf As Double
        Dim dCugf As Double

        ' dZu is PINT^2.92254 when PINT is below 100 and 0 otherwise. It is used only in the final
        ' branch below.
        dZu_temp = PINT()
        If dZu_temp < 100 Then
            dZu = dZu_temp ^ 2.92254
        Else
            dZu = 0
        End If
        ' The first true test wins. A PINT above 100, an NY/NW above 0.9 or a PINT/NINT above 0.8
        ' each set dByyr to age in weeks (DAYSE/7). Otherwise dByyr is age * 100000 / dZu, which
        ' grows as PINT falls. PINT, NY, NW and NINT are recomputed on every call.
        If PINT() > 100 Then
            dByyr = lDAYSE_LAB / 7
        ElseIf (NY() / NW()) > 0.9 Then
            dByyr = lDAYSE_LAB / 7
        ElseIf (PINT() / NINT()) > 0.8 Then
            dByyr = lDAYSE_LAB / 7
        Else
            dByyr = lDAYSE_LAB * 100000 / dZu
        End If
        ' dByyr is capped at 30 before its log is taken. For example, 70 days with PINT 120 gives
        ' 10, and 0.37 * ln 10, about 0.85, enters dCucdf.
        If dByyr > 30 Then
            dCcu = 30
        Else
            dCcu = dByyr
        End If
        ' With r = R / weight, this is 0.37 * ln(dCcu) * (1 - r) + r + 1. The larger R is relative
        ' to weight, the less the log term counts.
        dCucdf = 0.37 * (Math.Log(dCcu)) * (1 - (R() / dPLANTWT_LAB)) + (R() / dPLANTWT_LAB) + 1
        dCugf = 2 + 1.4 * (dPLANTWT_LAB ^ 0.5) - 2.1 * Math.Log(dPLANTWT_LAB + 0.3)
        dZucri_temp = 50 * dCucdf / dCugf
        dZucri = dZucri_temp
        ' dCs mixes the Cu critical curve with the N term 33.3 / N. Cu is then taken as a
        ' percentage of dCs for the shared banding.
        dCs = 100 / ((0.66 * dZucri) + (33.3 / dN_LAB))
        dCcri = dCu_LAB / dCs * 100
        If (dCcri) < 40 Then
            Return -3
        ElseIf dCcri < 70 Then
            Return -2
        ElseIf dCcri < 100 Then
            Return -1
        ElseIf dCcri < 200 Then
            Return 0
        ElseIf dCcri < 300 Then
            Return 1
        Else
            Return 2
        End If

    End Function

End Class
