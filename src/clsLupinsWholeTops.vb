''' <summary>
''' Scores the lab concentration of each element against critical levels that shift with plant
''' weight. Xfact clamps PlantWeight to 0.15–8, E and G turn it into a log term, and M caps N_LAB at
''' 4. The N, P, K, S, Mn, Zn and Cu scores build a critical value from these, using one formula
''' below Xfact 0.8 and another above it. They then map the sample-to-critical ratio through a
''' logarithm and clamp the result to 1–40. The B, Ca, Fe, Mg, Na and Cl scores clamp the weight
''' themselves and interpolate linearly between weight-dependent thresholds.
''' </summary>
Public Class clsLupinsWholeTops
    Dim dB_LAB As Double
    Dim dCa_LAB As Double
    Dim dCu_LAB As Double
    Dim dFe_LAB As Double
    Dim dK_LAB As Double
    Dim dMg_LAB As Double
    Dim dMn_LAB As Double
    Dim dN_LAB As Double
    Dim dP_LAB As Double
    Dim dS_LAB As Double
    Dim dZn_LAB As Double
    Dim dNa_LAB As Double
    Dim dCl_LAB As Double
    Dim dPlantWeight As Double
    Dim lZone As Integer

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
            Zone = lZone
        End Get
        Set(ByVal value As Integer)
            lZone = value
        End Set
    End Property

    Public Property N_LAB() As Double
        Get
            Return dN_LAB
        End Get
        Set(ByVal value As Double)
            ' A zero is stored as 1e-11, which keeps M, the divisors built from it and the divisor
            ' in NW from being zero.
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

    Public Function G() As Double   'plant growth vigour
        ' Xfact is at least 0.15, so E is at least 0.25 and G runs from about -1.39 to 2.09.
        G = System.Math.Log(E())
    End Function

    Public Function M() As Double   'Nitrogen fixation capacity
        If dN_LAB > 4 Then
            M = 4
        Else
            M = dN_LAB
        End If
    End Function

    Public Function E() As Double   'Nitrogen efficiency
        E = Xfact() + 0.1
    End Function

    Public Function PINT() As Double
        Dim A As Double
        Dim B As Double
        Dim PI As Double
        A = (0.12 - (0.04 * G())) * M()
        B = (100 * M() * 0.0012 * (0.75 + (0.31 * Xfact())))
        ' Xfact 2 and N_LAB 4 give G 0.742 and A 0.361, so P_LAB 0.3 gives a PINT of 83.
        If Xfact() < 0.8 Then PI = B Else PI = A
        PINT = (dP_LAB / PI) * 100
    End Function

    Public Function NW() As Double
        Dim myNW As Double
        ' The divisor is N_LAB up to 4.401 and fixed at 4.4 above that.
        If dN_LAB > 4.401 Then
            myNW = (3 + (0.25 * Xfact()) - (2 * G())) / 4.4
        Else
            myNW = (3 + (0.25 * Xfact()) - (2 * G())) / dN_LAB
        End If
        Return myNW
    End Function

    Public Function Xfact() As Double
        ' The band functions shadow this function with a local variable and clamp to 0.1 instead.
        If dPlantWeight > 8 Then
            Return 8
        ElseIf dPlantWeight < 0.15 Then
            Return 0.15
        Else
            Return dPlantWeight
        End If
    End Function

    Public Function N_STATUS() As Integer
        Dim myNI As Double
        Dim A As Double
        Dim B As Double
        ' Above Xfact 0.8 the critical N peaks at 4.4 when Xfact is 2.5; below it, it rises as 2.5
        ' + 2x.
        A = (4.4 - ((2.5 - Xfact()) * (2.5 - Xfact()) * 0.05))
        B = 2.5 + (2 * Xfact())
        If Xfact() < 0.8 Then myNI = B Else myNI = A
        Dim C As Double = ((dN_LAB / myNI) * 100) + 100
        ' A sample equal to the critical value gives C 200 and D 17.4, stored as 17 because the
        ' Integer result rounds the Double.
        Dim D As Double = 44 * System.Math.Log(C) - 215.7
        Select Case D
            Case Is < 1
                N_STATUS = 1
            Case Is > 40
                N_STATUS = 40
            Case Else
                N_STATUS = D
        End Select
    End Function

    Public Function P_STATUS() As Integer
        Dim A As Double
        ' Zone 0 multiplies PINT by 1.5; PINT 83 gives A 124.6 and B 23.6, stored as 24.
        A = PINT() * (13.5 / (9 + lZone))
        Dim B As Double = 27.6 * System.Math.Log(A) - 109.6
        Select Case B
            Case Is < 1
                P_STATUS = 1
            Case Is > 40
                P_STATUS = 40
            Case Else
                P_STATUS = B
        End Select
    End Function

    Public Function K_STATUS() As Integer
        Dim A As Double
        Dim B As Double
        Dim C As Double
        ' Same shape as the critical value in PINT, with 0.55, 0.15 and 0.0055 as the factors.
        A = (0.55 - (0.15 * G())) * M()
        B = (100 * M() * 0.0055 * (0.75 + (0.31 * Xfact())))
        If Xfact() < 0.8 Then C = B Else C = A
        Dim D As Double = ((dK_LAB / C) * 100) + 100
        Dim E As Double = (44 * System.Math.Log(D)) - 215.7
        Select Case E
            Case Is < 1
                K_STATUS = 1
            Case Is > 40
                K_STATUS = 40
            Case Else
                K_STATUS = E
        End Select
    End Function

    Public Function S_STATUS() As Integer
        Dim A As Double
        Dim B As Double
        Dim C As Double
        ' The heavier-plant value here is not multiplied by M; a sample equal to the critical
        ' value scores 19.6, stored as 20.
        A = (0.25 - (0.025 * G()))
        B = (100 * M() * 0.00065 * (0.75 + (0.31 * Xfact())))
        If Xfact() < 0.8 Then C = B Else C = A
        Dim D As Double = ((dS_LAB / C) * 100) + 100
        Dim E As Double = (32 * System.Math.Log(D)) - 150
        Select Case E
            Case Is < 1
                S_STATUS = 1
            Case Is > 40
                S_STATUS = 40
            Case Else
                S_STATUS = E
        End Select
    End Function

    Public Function B_STATUS() As Integer
        Dim Xfact As Double
        Dim Max As Double
        Dim Opt1 As Double
        Dim Opt2 As Double
        Dim Marg1 As Double
        Dim Check = dPlantWeight
        ' Weights above 8 use 6 here.
        Select Case Check
            Case Is < 0.1
                Xfact = 0.1
            Case Is > 8
                Xfact = 6
            Case Else
                Xfact = dPlantWeight
        End Select
        Max = 58.188 * System.Math.Exp(-0.06 * Xfact)
        Opt1 = 50 * System.Math.Exp(-0.08 * Xfact)
        Opt2 = (-0.0438 * Xfact) + 10
        Marg1 = 27 * System.Math.Exp(-0.02 * Xfact)

        ' Cases are tested in order, so each band assumes Opt2 < Marg1 < Opt1 < Max; at Xfact 1
        ' these are about 9.96, 26.5, 46.2 and 54.8. Boron 18 there scores 20 + 8.04 / 16.5 * 10 =
        ' 24.9, stored as 25.
        Select Case dB_LAB
            Case Is < Opt2
                B_STATUS = 15 + ((dB_LAB / Opt2) * 5)
            Case Is < Marg1
                B_STATUS = 20 + (((dB_LAB - Opt2) / (Marg1 - Opt2)) * 10)
            Case Is < Opt1
                B_STATUS = 30 + (((dB_LAB - Marg1) / (Opt1 - Marg1)) * 10)
            Case Is < Max
                B_STATUS = 40 + (((dB_LAB - Opt1) / (Max - Opt1)) * 10)
            Case Else   '> Max
                B_STATUS = 50
        End Select
    End Function

    Public Function Ca_STATUS() As Integer
        Dim Xfact As Double
        Dim Max As Double
        Dim Opt As Double
        Dim Marg As Double
        Dim Check = dPlantWeight
        Select Case Check
            Case Is < 0.1
                Xfact = 0.1
            Case Is > 8
                Xfact = 8
            Case Else
                Xfact = dPlantWeight
        End Select
        Max = 2.7 * System.Math.Exp(-0.05 * Xfact)
        Opt = (-0.0075 * Xfact) + 0.07
        Marg = 2.25 * System.Math.Exp(-0.06 * Xfact)

        ' Below Opt the score climbs from 15 to 20, then from 20 to 30 up to Marg and from 30 to
        ' 40 up to Max; at Xfact 1, Ca 1.0 scores 24.6, stored as 25.
        Select Case dCa_LAB
            Case Is < Opt
                Ca_STATUS = 15 + ((dCa_LAB / Opt) * 5)
            Case Is < Marg
                Ca_STATUS = 20 + (((dCa_LAB - Opt) / (Marg - Opt)) * 10)
            Case Is < Max
                Ca_STATUS = 30 + (((dCa_LAB - Marg) / (Max - Marg)) * 10)
            Case Else   '> Max
                Ca_STATUS = 40
        End Select
    End Function

    Public Function Fe_STATUS() As Integer
        Dim Xfact As Double
        Dim Max As Double
        Dim Opt As Double
        Dim Marg As Double
        Dim Check = dPlantWeight
        Select Case Check
            Case Is < 0.1
                Xfact = 0.1
            Case Is > 8
                Xfact = 8
            Case Else
                Xfact = dPlantWeight
        End Select
        Max = 923.8 * System.Math.Exp(-0.2 * Xfact)
        Opt = (-1.6669 * Xfact) + 40.002
        Marg = 500 * System.Math.Exp(-0.18 * Xfact)

        ' Same bands as Ca_STATUS, except that below Opt the score starts at 10.
        Select Case dFe_LAB
            Case Is < Opt
                Fe_STATUS = 10 + ((dFe_LAB / Opt) * 10)
            Case Is < Marg
                Fe_STATUS = 20 + (((dFe_LAB - Opt) / (Marg - Opt)) * 10)
            Case Is < Max
                Fe_STATUS = 30 + (((dFe_LAB - Marg) / (Max - Marg)) * 10)
            Case Else   '> Max
                Fe_STATUS = 40
        End Select
    End Function

    Public Function Mg_STATUS() As Integer
        Dim Xfact As Double
        Dim Max As Double
        Dim Opt As Double
        Dim Marg As Double
        Dim Check = dPlantWeight
        Select Case Check
            Case Is < 0.1
                Xfact = 0.1
            Case Is > 8
                Xfact = 8
            Case Else
                Xfact = dPlantWeight
        End Select
        ' Max and Opt fall linearly with weight, while Marg falls exponentially.
        Max = (-0.0278 * Xfact) + 0.9
        Opt = (-0.0069 * Xfact) + 0.22
        Marg = 0.75 * System.Math.Exp(-0.05 * Xfact)
        Select Case dMg_LAB
            Case Is < Opt
                Mg_STATUS = 15 + ((dMg_LAB / Opt) * 5)
            Case Is < Marg
                Mg_STATUS = 20 + (((dMg_LAB - Opt) / (Marg - Opt)) * 10)
            Case Is < Max
                Mg_STATUS = 30 + (((dMg_LAB - Marg) / (Max - Marg)) * 10)
            Case Else   '> Max
                Mg_STATUS = 40
        End Select
    End Function

    Public Function Mn_STATUS() As Integer
        Dim A As Double
        Dim B As Double
        Dim C As Double
        A = ((28 - (6 * G())) * M())
        B = (100 * M() * 0.28 * (0.75 + (0.31 * Xfact())))
        If Xfact() < 0.8 Then C = B Else C = A
        Dim D As Double = ((dMn_LAB / C) * 100)
        ' D 100 gives 118 - 56.2 = 61.8 and an E of 20.6, stored as 21.
        Dim E As Double = (94 * System.Math.Log(118 - (100 / (D ^ 0.125)))) - 367
        ' D below about 0.27 makes the log argument negative, and D 0 makes it negative infinity;
        ' both give NaN, which is mapped to the lowest score.
        If Double.IsNaN(E) Then E = 1
        Select Case E
            Case Is < 1
                Mn_STATUS = 1
            Case Is > 40
                Mn_STATUS = 40
            Case Else
                Mn_STATUS = E
        End Select
    End Function

    Public Function Zn_STATUS() As Integer
        Dim A As Double
        Dim B As Double
        Dim C As Double
        A = (5.5 - (1.4 * G())) * M()
        B = 100 * M() * 0.055 * (0.75 + (0.31 * Xfact()))
        If Xfact() < 0.8 Then C = B Else C = A
        Dim D As Double = ((dZn_LAB / C) * 100)
        ' D 100 gives an E of 19.6; D 0 gives negative infinity, which the first case turns into
        ' 1.
        Dim E As Double = (20 * System.Math.Log(D)) - 72.5
        Select Case E
            Case Is < 1
                Zn_STATUS = 1
            Case Is > 40
                Zn_STATUS = 40
            Case Else
                Zn_STATUS = E
        End Select
    End Function

    Public Function Cu_STATUS() As Integer
        Dim RCu As Double
        Dim A As Double
        Dim B As Double
        Dim C As Double
        ' RCu runs from 50 to 100 as PINT rises to 100, which scales the heavier-plant critical
        ' value by 100 / RCu; PINT 50 gives RCu 75 and a factor of 1.33, and PINT 0 doubles the
        ' value.
        If PINT() > 100 Then RCu = 100 Else RCu = 50 + (0.5 * PINT())
        A = (100 / RCu) * (1.5 - (0.4 * G())) * M()
        ' The lighter-plant value does not use RCu.
        B = (1.5 * M()) * (0.75 + (0.31 * Xfact()))
        If Xfact() < 0.8 Then C = B Else C = A
        Dim D As Double = ((dCu_LAB / C) * 100)
        Dim E As Double = (20 * System.Math.Log(D)) - 72.5
        Select Case E
            Case Is < 1
                Cu_STATUS = 1
            Case Is > 40
                Cu_STATUS = 40
            Case Else
                Cu_STATUS = E
        End Select
    End Function

    Public Function Na_STATUS() As Integer
        Dim Xfact As Double
        Dim Max As Double
        Dim Opt As Double
        Dim Check = dPlantWeight
        Select Case Check
            Case Is < 0.1
                Xfact = 0.1
            Case Is > 8
                Xfact = 8
            Case Else
                Xfact = dPlantWeight
        End Select
        Max = 1.0393 * System.Math.Exp(-0.0745 * Xfact)
        Opt = 0.65 * System.Math.Exp(-0.15 * Xfact)
        ' Below Opt the score runs from 20 to 30, then jumps to 40 at Opt and rises to 50 at Max.
        Select Case dNa_LAB
            Case Is < Opt
                Na_STATUS = 20 + ((dNa_LAB / Opt) * 10)
            Case Is < Max
                Na_STATUS = 40 + (((dNa_LAB - Opt) / (Max - Opt)) * 10)
            Case Else   '> Max
                Na_STATUS = 50
        End Select
    End Function

    Public Function Cl_STATUS() As Integer
        Dim Xfact As Double
        Dim Max As Double
        Dim Opt As Double
        Dim Check = dPlantWeight
        Select Case Check
            Case Is < 0.1
                Xfact = 0.1
            Case Is > 8
                Xfact = 8
            Case Else
                Xfact = dPlantWeight
        End Select
        ' At Xfact 1, Opt is 2.04 and Max is 4.17.
        Max = (-0.3334 * Xfact) + 4.5003
        Opt = (-0.1584 * Xfact) + 2.2002
        Select Case dCl_LAB
            Case Is < Opt
                Cl_STATUS = 20 + ((dCl_LAB / Opt) * 10)
            Case Is < Max
                Cl_STATUS = 40 + (((dCl_LAB - Opt) / (Max - Opt)) * 10)
            Case Else   '> Max
                Cl_STATUS = 50
        End Select
    End Function

End Class
