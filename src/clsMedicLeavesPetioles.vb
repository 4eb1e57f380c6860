''' <summary>
''' Scores the nutrient status of a leaf-and-petiole sample on a 1 to 40 scale from lab
''' concentrations of N, P, K, S, Cu, Zn and Mn, a sample month and a zone number. Callers set the
''' properties first. Each status function then reads the fields directly and recomputes from
''' scratch, with nothing cached. MTH folds the month into the range the formulas expect, and PINT's
''' phosphorus index feeds both P_STATUS and Cu_STATUS. Every score compares the lab value, as a
''' percentage, against a month-dependent critical level and passes it through a log curve; N, P, K
''' and Cu also apply a zone correction.
''' </summary>
Public Class clsMedicLeavesPetioles

    Private dCu_LAB As Double
    Private dK_LAB As Double
    Private dMn_LAB As Double
    Private dN_LAB As Double
    Private dP_LAB As Double
    Private dS_LAB As Double
    Private dZn_LAB As Double
    Private dPlantWeight As Double
    ''' <summary>
    ''' N, P and K divide by 9 + zone, and Cu_STATUS divides by the fourth root of zone, so Cu needs
    ''' a positive zone.
    ''' </summary>
    Private lZone As Integer
    Private lSampleMonth As Integer
   
    Public Property PlantWeight() As Double
        Get
            Return Me.dPlantWeight
        End Get

        Set(ByVal value As Double)
            Me.dPlantWeight = value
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

    Public Property SampleMonth() As Integer
        Get
            Return Me.lSampleMonth
        End Get

        Set(ByVal value As Integer)
            Me.lSampleMonth = value
        End Set
    End Property
    'Lab Results....................
    Public Property N_LAB() As Double
        Get
            Return Me.dN_LAB
        End Get

        Set(ByVal value As Double)
            'Log of this parameter can not go negative
            If value = 0 Then
                Me.dN_LAB = 0.00000000001
            Else
                Me.dN_LAB = value
            End If


        End Set
    End Property
    'Lab Results.............................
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

    '*******Equations used in status diagnosing function********
    Function MTH() As Double
        If (Me.lSampleMonth < 5) Or (Me.lSampleMonth > 10) Then
            'the sampling data is outside the growing season 
            MTH = 8
        Else
            MTH = Me.lSampleMonth
        End If
    End Function

    Function PINT() As Double
        Dim dPcr As Double
        ' The critical P level falls 0.03 per month. Month 8 gives 0.31, so a P_LAB of 0.31 makes
        ' PINT 100.
        dPcr = 0.55 - 0.03 * MTH()
        PINT = (Me.dP_LAB / dPcr) * 100
      
    End Function

    Function N_STATUS() As Integer

        Dim dNcr As Double
        Dim dNINT As Double
        Dim dN_Status As Double
        ' The critical N level falls 0.4 per month. Month 8 gives 3.5, so an N_LAB of 3.5 makes
        ' the index 100.
        dNcr = (6.7 - 0.4 * MTH())
        dNINT = (Me.dN_LAB / dNcr) * 100

        ' The zone factor is 1 at zone 5.5. Zone 5 lifts an index of 100 to about 103.6, and
        ' higher zones lower it.
        dNINT = dNINT * (14.5 / (9 + lZone))
        ' Adding 100 keeps the log argument positive for non-negative indexes. For example, 103.6
        ' gives 44·ln(203.6) − 215.7 ≈ 18.2.
        dN_Status = 44 * Math.Log(dNINT + 100) - 215.7

        ' Clamps the score to 1..40. Assigning the Double to the Integer result rounds to the
        ' nearest whole number, with halves going to the even neighbour; the other status
        ' functions do the same.
        Select Case dN_Status
            Case Is < 1
                N_STATUS = 1
            Case Is > 40
                N_STATUS = 40
            Case Else
                N_STATUS = dN_Status
        End Select

    End Function

    Function P_STATUS() As Integer

        Dim dPINT_ADJ As Double
        Dim dP_Status As Double

        ' The factor 13.5/(9 + zone) is 1 at zone 4.5.
        dPINT_ADJ = PINT() * (13.5 / (9 + lZone))
        ' There is no offset inside the log. An index of 100 scores about 17.5, and a P_LAB of 0
        ' gives negative infinity, which clamps to 1.
        dP_Status = 27.6 * Math.Log(dPINT_ADJ) - 109.6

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
        Dim dKcr As Double
        Dim dK_Status As Double
        Dim dK_Int As Double

        ' Critical K is 1.54 in month 8. The zone factor 12.5/(9 + zone) is 1 at zone 3.5.
        dKcr = (2.46 - 0.115 * MTH())
        dK_Int = (dK_LAB / dKcr) * 100
        dK_Status = 44 * Math.Log((dK_Int * (12.5 / (9 + lZone))) + 100) - 215.7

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

        ' SULPHUR function
        ' Requires N and S laboratory results
        ' Requires sampling month
        ' Provides status of S in leaves and petioles (1 to 40)

        Dim dEXPPS As Double
        Dim dSCR As Double

        Dim dSO4 As Double
        Dim g As Double
        Dim h As Double

        Dim dSINT As Double
        Dim dNINT As Double
        Dim dS_Status As Double

        ' ----------------------
        ' Estimate potential dS/N ratio
        ' ----------------------
        Select Case MTH()
            Case Is = 6
                dEXPPS = 166
            Case Is = 7
                dEXPPS = 196
            Case Is = 9
                dEXPPS = 258
            ' Months 5, 8 and 10, and every off-season month (already mapped to 8), take this
            ' default.
            Case Else
                dEXPPS = 227
        End Select

        ' Critical sulphate values
        dSO4 = 10.5879 + 0.06025 * dEXPPS - 0.000171 * dEXPPS ^ 2

        ' Variables to solve quadratic
        g = 100 / dN_LAB - dSO4 / dN_LAB
        ' h is positive for every dEXPPS in the table; its denominator is smallest, 0.2086, at
        ' 258.
        h = 100 / (0.3959 - 0.0007261 * dEXPPS)

        ' Solve for critical value of S (i.e. dSCR)
        dSCR = (-g - Math.Sqrt(g ^ 2 + 4 * h / dN_LAB)) / (-2 * h / dN_LAB)
        ' dSCR is the minus-sign root of −(h/N)x² + g·x + 1 = 0. It comes out positive because the
        ' square root exceeds |g|.
        dSINT = dS_LAB / dSCR * 100

        ' A dSINT of 100 scores 61·ln(220) − 310 ≈ 19.0.
        dS_Status = 61 * Math.Log(dSINT + 120) - 310

        ' Get rid of extreme values
        Select Case dS_Status
            Case Is < 1
                S_STATUS = 1
            Case Is > 40
                S_STATUS = 40
            Case Else
                S_STATUS = dS_Status
        End Select

    End Function

    Function Mn_STATUS() As Integer
        Dim dMnCr2 As Double
        Dim dMnInt As Double
        Dim dMn_Status As Double
        ' Critical Mn decays toward (136 − 101)·1.4 = 49 as the month rises; month 8 gives about
        ' 49.5.
        dMnCr2 = (136 - 101 * (1 - 2.718 ^ (-0.7 * MTH()))) * 1.4
        dMnInt = (dMn_LAB / dMnCr2) * 100

        ' With dMnInt at 100, 100^0.125 ≈ 1.78, so the score is 94·ln(118 − 56.2) − 367 ≈ 20.6.
        dMn_Status = 94 * Math.Log(118 - (100 / dMnInt ^ 0.125)) - 367
        ' A very low index makes the log argument negative; score it as the lowest status.
        If Double.IsNaN(dMn_Status) Then dMn_Status = 0

        Select Case dMn_Status
            Case Is < 1
                Mn_STATUS = 1
            Case Is > 40
                Mn_STATUS = 40
            Case Else
                Mn_STATUS = dMn_Status
        End Select
    End Function


    Function Zn_STATUS() As Integer


        Dim dZncrc As Double
        Dim dZnInt As Double
        Dim dZn_Status As Double
        ' Uses the same decay shape as Mn, with base 122 and factor 1.2, so month 8 gives about
        ' 25.7. An index of 100 scores 20·ln(100) − 72.5 ≈ 19.6.
        dZncrc = (122 - 101 * (1 - 2.718 ^ (-0.7 * MTH()))) * 1.2
        dZnInt = (dZn_LAB / dZncrc) * 100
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
        Dim dCuCritc As Double
        Dim dCuCritN As Double
        Dim dCuInt As Double
        Dim dCu_Status As Double

        ' Both Cu critical values share the month term. They agree at PINT 100, because 173.9/200
        ' ≈ 0.87.
        dCuCritN = 0.87 / lZone ^ 0.25 * (108 - 101 * (1 - 2.718 ^ (-0.7 * MTH())))
        dCuCritc = 173.9 / lZone ^ 0.25 / (PINT() + 100) * (108 - 101 * (1 - 2.718 ^ (-0.7 * MTH())))


        ' Above PINT 100 the fixed critical value applies. At or below it, the critical value
        ' rises as phosphorus falls; for example, PINT 50 makes it 173.9/150 ≈ 1.16 times the
        ' month term divided by zone^0.25.
        If PINT() > 100 Then
            dCuInt = (dCu_LAB / dCuCritN) * 100

        Else
            dCuInt = (dCu_LAB / dCuCritc) * 100

        End If


        dCu_Status = 20 * Math.Log(dCuInt) - 72.5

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
