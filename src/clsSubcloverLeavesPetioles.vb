' Rates subclover leaf and petiole results on a 1 to 40 index for N, P, K, S, Mn, Zn and Cu. Each
' status divides the measured value by a critical concentration that depends on the sample month
' through MTH, and sometimes on zone or N. It turns that ratio into a percentage, passes it
' through a log curve, and clamps the result to 1..40 before rounding with CInt. PINT is shared:
' P_STATUS scales it by zone, and Cu_STATUS uses it to choose between two critical levels. Nothing
' is cached, so set the properties before calling.
Option Strict On
''' <summary>
''' Class to estimate subclover leaf and petiole results of nutrient status including N, P, K, S, Mn, Zn and Cu
''' </summary>
Public Class clsSubcloverLeavesPetioles
    Private dCu_LAB As Double
    Private dK_LAB As Double
    Private dMn_LAB As Double
    Private dN_LAB As Double
    Private dP_LAB As Double
    Private dS_LAB As Double
    Private dZn_LAB As Double
    Private dPlantWeight As Double
    ''' <summary>
    ''' Zone; it divides into the N, P and K scaling factors, and its fourth root divides both Cu
    ''' critical levels.
    ''' </summary>
    Private lZone As Integer
    Private lSampleMonth As Integer

    Public Property PlantWeight() As Double
        Get
            Return dPlantWeight
        End Get
        Set(ByVal value As Double)
            dPlantWeight = value
        End Set
    End Property

    Public Property Zone() As Integer
        Get
            Return lZone
        End Get
        Set(ByVal value As Integer)
            lZone = value
        End Set
    End Property

    Public Property SampleMonth() As Integer
        Get
            Return lSampleMonth
        End Get
        Set(ByVal value As Integer)
            lSampleMonth = value
        End Set
    End Property

    ''' <summary>
    ''' Zero becomes 1E-11 so the divisions by dN_LAB in S_STATUS get a nonzero divisor.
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


    Public Function MTH() As Double
        ' sample month; months outside 5 to 10 are treated as 8
        Dim dMTH As Double
        ' For example, month 3 or 12 is read as 8, while month 7 stays 7. Every critical level in
        ' the class goes through this value.
        If lSampleMonth < 5 Or lSampleMonth > 10 Then
            dMTH = 8
        Else
            dMTH = lSampleMonth
        End If
        Return dMTH
    End Function

    Public Function PINT() As Double
        '** Calculate nutritional index of phosphorus '**
        Dim dPINT As Double
        Dim dCs As Double

        ' Critical P falls by 0.03 per month. For example, month 8 gives 0.29, so P 0.3 yields a
        ' PINT of about 103.
        dCs = 0.53 - 0.03 * (MTH())
        dPINT = dP_LAB / dCs * 100
        Return dPINT

    End Function

    Public Function N_STATUS() As Integer
        '********************************************************************************
        '** Calculate leaf nutritional indices of nitrogen
        '** Critical nitrogen Nc is used to estimate nutritional index of N (NIN)
        '********************************************************************************

        Dim dNINT As Double
        Dim dNcLeaf As Double
        Dim dDAYSE_LAB As Double

        'Leaf N concentration dilution
        dNcLeaf = 6.7 - (0.4 * MTH())

        'NINT
        dNINT = dN_LAB / dNcLeaf * 100

        ''Adjust for zone
        dDAYSE_LAB = (dNINT * (14.5 / (9 + lZone)))

        Dim dTest As Double
        ' dDAYSE_LAB holds the zone-adjusted N percentage here. For example, month 8 (critical
        ' 3.5), N 4 and zone 5 give 114.3 * 14.5/14, about 118, and 44 * ln(218) - 215.7 is about
        ' 21.3, so 21 is returned.
        dTest = 44 * Math.Log(dDAYSE_LAB + 100) - 215.7

        ' Values below 1 return 1 and values above 40 return 40. Values in between go through
        ' CInt, which rounds halves to the even neighbour. Every status here ends with this clamp.
        If dTest < 1 Then
            Return 1
        Else
            If dTest > 40 Then
                Return 40
            Else
                Return CInt(dTest)
            End If
        End If


    End Function

    Public Function P_STATUS() As Integer
        '**********************************************************************************
        '** Calculate leaf nutritional indices of PINT of phosphorus
        '**********************************************************************************
        Dim dPNP As Double
        Dim dKLPC As Double

        'PINT
        dPNP = PINT() * (13.5 / (9 + lZone))
        ' For example, PINT 103 at zone 5 gives about 99.7, and 27.6 * ln(99.7) - 109.6 is about
        ' 17.4, returning 17. A zero P gives negative infinity, which the clamp turns into 1.
        dKLPC = 27.6 * Math.Log(dPNP) - 109.6

        If dKLPC < 1 Then
            Return 1
        Else
            If dKLPC > 40 Then
                Return 40
            Else
                Return CInt(dKLPC)
            End If
        End If

    End Function

    Public Function K_STATUS() As Integer
        '************************************************************************************************
        '*** Calculate nutritional indices of KINT of potassium
        '**************************************************************************************************
        Dim dKcLeaf As Double
        Dim dKINT As Double
        Dim dKNP As Double
        Dim dKLPC As Double


        ''leaf critical K concentration
        dKcLeaf = 2.4 - (0.1 * MTH())

        ' nutrition index(KINT) calculation
        dKINT = (dK_LAB / dKcLeaf * 100)
        ' K uses 12.5 where N and P use 14.5 and 13.5 as zone numerators, then the same 44 * ln(x
        ' + 100) - 215.7 curve as N.
        dKNP = dKINT * (12.5 / (9 + lZone))
        dKLPC = 44 * Math.Log(dKNP + 100) - 215.7

        If dKLPC < 1 Then
            Return 1
        Else
            If dKLPC > 40 Then
                Return 40
            Else
                Return CInt(dKLPC)
            End If
        End If


    End Function

    Public Function S_STATUS() As Integer
        '*************************************************************************
        '**Estimating critical S concentration curve
        ' *************************************************************************


        Dim dSd As Double
        Dim dCd As Double
        Dim dW1S As Double
        Dim dWmonth As Double
        Dim dNcLeaf As Double
        Dim dSINT As Double
        Dim dSNP As Double
        Dim dSLPC As Double


        ' MTH is always between 5 and 10, so months 5, 8 and 10 all reach Case Else and share 227.
        Select Case MTH()
            Case 6
                dWmonth = 166
            Case 7
                dWmonth = 196
            Case 9
                dWmonth = 258
            Case Else
                dWmonth = 227
        End Select

        'Calculate dilution
        dSd = 10.5879 + (0.06025 * dWmonth) - (0.000171 * (dWmonth ^ 2))
        dCd = 100 / dN_LAB - (dSd / dN_LAB)
        ' dNcLeaf below is the positive root of (dW1S/N) * x^2 - dCd * x - 1 = 0, written with
        ' numerator and denominator both negated. The value under the square root stays positive
        ' while dW1S / N is positive.
        dW1S = 100 / (0.3959 - (0.0007261 * dWmonth))

        'Critical S concentration
        dNcLeaf = (-dCd - Math.Sqrt((dCd ^ 2) + (4 * (dW1S / dN_LAB)))) / (-2 * (dW1S / dN_LAB))

        'SINT
        dSINT = (dS_LAB / dNcLeaf) * 100

        'SLPC
        dSNP = dSINT
        ' S uses a steeper curve than N and K, with 61 and an offset of 120 inside the log.
        dSLPC = 61 * Math.Log(dSNP + 120) - 310

        If dSLPC < 1 Then
            Return 1
        Else
            If dSLPC > 40 Then
                Return 40
            Else
                Return CInt(dSLPC)
            End If
        End If


    End Function

    Public Function Mn_STATUS() As Integer
        '************************************************************************************************
        '*** Calculate Mn critical concentration level
        '************************************************************************************************
        Dim dNcLeaf As Double
        Dim dMINT As Double
        Dim dMNP As Double
        Dim dMLPC As Double

        'Mn critical concentration level
        dNcLeaf = 136 - (101 * (1 - 2.718 ^ (-0.7 * (MTH()))))

        ' MINT
        dMINT = dMn_LAB / dNcLeaf * 100

        'MLPC
        dMNP = dMINT
        ' At month 8 the critical Mn is about 35.4. If dMNP is about 0.27 or less, including zero
        ' (where 100/0 is infinite), the log argument is zero or negative, giving negative
        ' infinity or NaN. Since every comparison with NaN is false, the IsNaN test is needed to
        ' return 1.
        dMLPC = 94 * Math.Log(118 - 100 / (dMNP ^ 0.125)) - 367

        If dMLPC < 1 Or Double.IsNaN(dMLPC) Then
            Return 1
        Else
            If dMLPC > 40 Then
                Return 40
            Else
                Return CInt(dMLPC)
            End If
        End If

    End Function

    Public Function Zn_STATUS() As Integer
        '************************************************************************************************
        '* Calculate Zn critical concentration level
        '************************************************************************************************

        Dim dNcLeaf As Double
        Dim dZINT As Double
        Dim dZNP As Double
        Dim dZLPC As Double


        'ZN critical concentration level
        dNcLeaf = 122 - (101 * (1 - 2.718 ^ (-0.7 * (MTH()))))
        'ZINT
        dZINT = (dZn_LAB / dNcLeaf * 100)

        'ZLPC
        dZNP = dZINT
        ' Critical Zn uses the Mn month curve with 122 in place of 136, about 21.4 at month 8. For
        ' example, Zn 30 is about 140%, and 20 * ln(140) - 72.5 is about 26.3, returning 26.
        dZLPC = 20 * Math.Log(dZNP) - 72.5

        If dZLPC < 1 Then
            Return 1
        Else
            If dZLPC > 40 Then
                Return 40
            Else
                Return CInt(dZLPC)
            End If
        End If


    End Function

    Public Function Cu_STATUS() As Integer
        '****************************************************************************************
        '* Calculate Cu critical concentration level
        '* The critical level depends on the phosphorus index
        '****************************************************************************************

        Dim dNcLeaf As Double
        Dim dCINT As Double
        Dim dINAMO As Double
        Dim dCLPC As Double

        ' Both Cu critical levels share a month curve with base 108 and shrink with the fourth
        ' root of zone. dNcLeaf applies when PINT exceeds 100.
        dNcLeaf = (1.33 / (lZone ^ 0.25)) * (108 - (101 * (1 - 2.718 ^ (-0.7 * MTH()))))


        ' dINAMO rises as PINT falls. At PINT 100 its factor 266.7 / 200 is about 1.33, nearly
        ' matching dNcLeaf, so switching at 100 causes little jump.
        dINAMO = (266.7 / (lZone ^ 0.25)) / (PINT() + 100) * (108 - (101 * (1 - 2.718 ^ (-0.7 * MTH()))))

        If PINT() > 100 Then
            dCINT = dCu_LAB / dNcLeaf * 100
        Else
            dCINT = dCu_LAB / dINAMO * 100
        End If

        dCLPC = 20 * Math.Log(dCINT) - 72.5

        If dCLPC < 1 Then
            Return 1
        Else
            If dCLPC > 40 Then
                Return 40
            Else
                Return CInt(dCLPC)
            End If
        End If


    End Function


End Class
