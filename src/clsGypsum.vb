''' <summary>
''' Estimates a gypsum rate and status scores from the lab values held in the properties. Those
''' values are untyped objects, so a blank entry stays Nothing, and many calculations return Nothing
''' when an input they test is missing. Four sub-scores, from OC_LAB, CAMG_LAB, ECSE and ESMP, add
''' up in SS, which SSCLASS sorts into bands. GYPSUM returns the GYP rate only when that class is
''' below 25 and ESMP is at least 6. GYP chains GYPD and GYPE through GYPC and GYPB, then rounds to
''' the nearest 100.
''' </summary>
Public Class clsGypsum
    'Gypsum Constants
    Public Const ESP_DESIRE As Double = 6.0
    Public Const EMP_DESIRE As Double = 30.0
    Public Const CAGYP = 17.5
    Public Const CPG As Double = 25
    Public Const SD As Double = 10
    Public Const SOILBD As Double = 1.5
    Public Const ROCNA As Double = 343.75
    Public Const ROCMG As Double = 68.75
    Private fTEX_LAB As Single
    ''' <summary>
    ''' Untyped, so each is an Object that can hold Nothing to mark a missing value apart from zero.
    ''' </summary>
    Dim dOC_LAB, dEC_LAB, dECEC_LAB, dCAMG_LAB, dESP_LAB, dEMP_LAB, dEXMG_LAB, dEXNA_LAB
    Public bAbortFlag As Boolean = False

    Public Property OC_LAB()
        Get
            Return dOC_LAB
        End Get
        Set(ByVal value)
            ' Joining with "" turns both Nothing and an empty string into "", so either one clears
            ' the value; the setters below follow the same pattern.
            If value & "" = "" Then
                dOC_LAB = Nothing
            ElseIf value = 0 Then
                ' A zero is stored as 0.01 rather than 0.
                dOC_LAB = 0.01
            Else
                dOC_LAB = value
            End If
        End Set
    End Property

    Public Property TEX_LAB() As Single
        Get
            Return fTEX_LAB
        End Get
        Set(ByVal value As Single)
            fTEX_LAB = value
        End Set
    End Property

    Public Property EC_LAB()
        Get
            Return dEC_LAB
        End Get
        Set(ByVal value)
            If value & "" = "" Then
                dEC_LAB = Nothing
            Else
                dEC_LAB = value
            End If
        End Set
    End Property

    Public Property ECEC_LAB()
        Get
            Return dECEC_LAB
        End Get
        Set(ByVal value)
            If value & "" = "" Then
                dECEC_LAB = Nothing
            Else
                dECEC_LAB = value
            End If
        End Set
    End Property

    Public Property CAMG_LAB()
        Get
            Return dCAMG_LAB
        End Get
        Set(ByVal value)
            If value & "" = "" Then
                dCAMG_LAB = Nothing
            Else
                dCAMG_LAB = value
            End If
        End Set
    End Property

    Public Property ESP_LAB()
        Get
            Return dESP_LAB
        End Get
        Set(ByVal value)
            If value & "" = "" Then
                dESP_LAB = Nothing
            Else
                dESP_LAB = value
            End If
        End Set
    End Property

    Public Property EMP_LAB()
        Get
            Return dEMP_LAB
        End Get
        Set(ByVal value)
            If value & "" = "" Then
                dEMP_LAB = Nothing
            Else
                dEMP_LAB = value
            End If
        End Set
    End Property

    Public Property EXMG_LAB()
        Get
            Return dEXMG_LAB
        End Get
        Set(ByVal value)
            If value & "" = "" Then
                dEXMG_LAB = Nothing
            Else
                dEXMG_LAB = value
            End If
        End Set
    End Property

    Public Property EXNA_LAB()
        Get
            Return dEXNA_LAB
        End Get
        Set(ByVal value)
            If value & "" = "" Then
                dEXNA_LAB = Nothing
            Else
                dEXNA_LAB = value
            End If
        End Set
    End Property

    Public Function ECSE()
        ' EC_LAB 0.1 with TEX_LAB 2.0 gives 0.89.
        ECSE = EC_LAB * EC_CF()
    End Function

    Public Function SS()
        ' Or, not OrElse, so all four sub-scores are evaluated; any missing one makes the whole
        ' sum Nothing.
        If ESMPSS() Is Nothing Or OCSS() Is Nothing Or _
            CAMGSS() Is Nothing Or ECSS() Is Nothing Then
            Return Nothing
        Else
            Return ESMPSS() + OCSS() + CAMGSS() + ECSS()
        End If
    End Function

    Public Function EC_CF() As Double
        ' Only the five listed textures match; any other value leaves the default 0, which makes
        ' ECSE 0.
        Select Case TEX_LAB
            Case 1
                EC_CF = 12.4
            Case 1.5
                EC_CF = 11.7
            Case 2.0
                EC_CF = 8.9
            Case 2.5
                EC_CF = 8
            Case 3.0
                EC_CF = 6.9
        End Select
    End Function

    Public Function ECSS()
        Dim EC_SE = ECSE()
        If EC_LAB Is Nothing Then
            Return Nothing
        ElseIf EC_SE < 0.5 Then
            ECSS = -2
        ElseIf EC_SE > SOILBD Then
            ECSS = 2
        Else
            ECSS = (4 * ECSE()) - 4
        End If
    End Function

    Public Function OCSS()
        Dim myOC = OC_LAB
        If myOC Is Nothing Then
            Return Nothing
        ElseIf myOC < 0.8 Then
            OCSS = -1
        ElseIf myOC > 2.5 Then
            OCSS = 2
        Else
            OCSS = (1.76 * OC_LAB) - 2.4
        End If
    End Function

    Public Function CAMGSS()
        If Not (CAMG_LAB Is Nothing) Then
            Dim myCAMG = CAMG_LAB
            If myCAMG < 1 Then
                CAMGSS = -1
            ElseIf myCAMG > 3 Then
                CAMGSS = 1
            Else
                CAMGSS = CAMG_LAB - 2
            End If
        Else
            Return Nothing
        End If
    End Function

    Public Function [SSCLASS]() As Integer?
        If ECEC_LAB Is Nothing Then
            Return Nothing
        End If
        ' With ECEC below 3 the class is 25 without consulting SS, so SS inputs may then be
        ' missing.
        If ECEC_LAB < 3 Then
            [SSCLASS] = 25
        Else
            ' SS is recomputed for each comparison; a total below -4 gives 5, below 0 gives 15,
            ' otherwise 25.
            If SS() Is Nothing Then
                Return Nothing
            ElseIf SS() < -4 Then
                [SSCLASS] = 5
            ElseIf SS() < 0 Then
                [SSCLASS] = 15
            Else
                [SSCLASS] = 25
            End If
        End If
    End Function

    Public Function ESMP()
        If Not (EMP_LAB Is Nothing) Then
            Dim myEMP = EMP_LAB
            ' Below 30 EMP adds nothing; above it each 5 units adds 1, so ESP_LAB 8 with EMP_LAB
            ' 40 gives 10.
            If myEMP < 30 Then
                Return ESP_LAB
            Else
                Return ESP_LAB + ((EMP_LAB - 30) / 5)
            End If
        Else
            Return Nothing
        End If
    End Function

    Public Function ESMPSS()
        If Not (ESMP() Is Nothing) Then
            Dim myESMP = ESMP()
            ' The result lies between 0 and -5; ESMP 10 gives 2 - 3.3 = -1.3.
            If myESMP < 6 Then
                Return 0
            ElseIf myESMP > 21 Then
                Return -5
            Else
                Return 2 - (0.33 * ESMP())
            End If
        Else
            Return Nothing
        End If
    End Function

    Public Function GYPD()
        If Not (ESP_LAB Is Nothing) Then
            ' Excess over the desired 6, as a fraction of ECEC; ESP_LAB 10 with ECEC_LAB 5 gives
            ' 0.2, and values at or below the target give 0.
            If ESP_LAB - ESP_DESIRE < 0 Then
                Return 0
            Else
                Return ((ESP_LAB - ESP_DESIRE) / 100) * ECEC_LAB
            End If
        Else
            Return Nothing
        End If
    End Function

    Public Function GYPE()
        If Not (EMP_LAB Is Nothing) Then
            ' EMP_LAB 40 with ECEC_LAB 5 gives 0.5.
            If EMP_LAB - EMP_DESIRE < 0 Then
                Return 0
            Else
                Return ((EMP_LAB - EMP_DESIRE) / 100) * ECEC_LAB
            End If
        Else
            Return Nothing
        End If
    End Function

    Public Function GYPC()
        ' With SD at 10 the second term is not scaled; GYPD 0.2 and GYPE 0.5 give 68.75 + 34.375 =
        ' 103.125, and GYPB turns that into 412.5.
        Return (ROCNA * GYPD() * 1) + ((ROCMG * GYPE()) * SD / 10)
    End Function

    Public Function GYPB()
        Return GYPC() / 0.25
    End Function

    Public Function GYP()
        ' 412.5 / 0.7 * 1.5 = 883.9, which the next line rounds to 900; Math.Round rounds an exact
        ' half to the even hundred.
        GYP = (GYPB() / 0.7) * SOILBD
        GYP = Math.Round(GYP / 100, 0) * 100
        Return GYP
    End Function

    Public Function GYPSUM()
        Dim ssClassResult As Integer? = [SSCLASS]()
        If ssClassResult.HasValue Then
            ' And, not AndAlso, so ESMP is evaluated even when the class is 25 or more.
            If (ssClassResult.Value < 25) And (ESMP() >= 6) Then
                Return GYP()
            Else
                Return 0
            End If
        Else
            Return Nothing
        End If
    End Function

    Public Function EMPSTATUS() As Integer?
        If Not EMP_LAB Is Nothing And ECEC_LAB IsNot Nothing Then
            ' With ECEC below 3, EMP under the target scores 25 and anything at or above it scores
            ' 0; otherwise the bands below 30, below 40 and from 40 score 25, 35 and 45.
            If ECEC_LAB < 3 And EMP_LAB < EMP_DESIRE Then
                EMPSTATUS = 25
            ElseIf ECEC_LAB < 3 And EMP_LAB >= EMP_DESIRE Then
                EMPSTATUS = 0
            ElseIf EMP_LAB < EMP_DESIRE Then
                EMPSTATUS = 25
            ElseIf EMP_LAB < 40 Then
                EMPSTATUS = 35
            Else
                EMPSTATUS = 45
            End If
        Else
            Return Nothing
        End If
    End Function

    Public Function ESPSTATUS() As Integer?
        If Not ESP_LAB Is Nothing And ECEC_LAB IsNot Nothing Then
            ' Same banding as EMPSTATUS, with thresholds 6 and 15 on ESP_LAB.
            If ECEC_LAB < 3 And ESP_LAB < ESP_DESIRE Then
                ESPSTATUS = 25
            ElseIf ECEC_LAB < 3 And ESP_LAB >= ESP_DESIRE Then
                ESPSTATUS = 0
            ElseIf ESP_LAB < ESP_DESIRE Then
                ESPSTATUS = 25
            ElseIf ESP_LAB < 15 Then
                ESPSTATUS = 35
            Else
                ESPSTATUS = 45
            End If
        Else
            Return Nothing
        End If
    End Function
End Class
