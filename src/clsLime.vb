''' <summary>
''' Computes a lime rate and a pH status score from lab pH, desired pH, texture, OC, gravel and
''' NVofLime. Texture sets three quadratic coefficients, and PHCHA gives the pH rise needed. LIMEB
''' combines these as a cubic in that rise, scales it by BC from OC, by gravel and by NVofLime, then
''' rounds to 100. getNVofLime inverts the same expression and overwrites NVofLime, so it changes
''' later LIMEB results.
''' </summary>
Public Class clsLime
    Dim dPH_DES As Double
    Dim dPH_LAB As Double
    Dim fTEX_LAB As Double
    Dim dBC As Double
    Dim dGravel As Double
    Dim dNVofLime As Double
    Dim dOC As Double

    Public Property BC() As Double
        Get
            ' Always recomputed from OC by getBC, which overwrites dBC.
            BC = getBC(OC)
        End Get
        Set(ByVal Val As Double)
            dBC = Val
        End Set
    End Property

    Public Property Gravel() As Double
        Get
            Gravel = dGravel
        End Get
        Set(ByVal Val As Double)
            dGravel = Val
        End Set
    End Property

    Public Property NVofLime() As Double
        Get
            NVofLime = dNVofLime
        End Get
        Set(ByVal Val As Double)
            dNVofLime = Val
        End Set
    End Property

    Public Function getBC(ByVal OC As Double) As Double
        ' OC 1 gives 1.02.
        dBC = Math.Round(0.48 + (0.54 * OC), 2)
        Return dBC
    End Function

    Public Property OC() As Double
        Get
            OC = dOC
        End Get
        Set(ByVal Val As Double)
            dOC = Val
        End Set
    End Property

    Public Property PH_DES() As Double
        Get
            PH_DES = dPH_DES
        End Get
        Set(ByVal Val As Double)
            dPH_DES = Val
        End Set
    End Property

    Public Property PH_LAB() As Double
        Get
            PH_LAB = dPH_LAB
        End Get
        Set(ByVal Val As Double)
            dPH_LAB = Val
        End Set
    End Property

    Public Property TEX_LAB() As Single
        Get
            TEX_LAB = fTEX_LAB
        End Get
        Set(ByVal Val As Single)
            ' A zero or negative texture falls back to 1.5.
            If Val <= 0 Then
                fTEX_LAB = 1.5
            Else
                fTEX_LAB = Val
            End If
        End Set
    End Property

    ''' <summary>
    ''' At texture 1.5, PHA, PHB and PHC are about 0.830, -1.346 and 2.028.
    ''' </summary>
    Public Function PHA() As Double
        PHA = (0.35938 * (fTEX_LAB ^ 2)) - (0.8814 * fTEX_LAB) + 1.3439
    End Function

    Public Function PHB() As Double
        PHB = (-0.605 * (fTEX_LAB ^ 2)) + (1.5471 * fTEX_LAB) - 2.3053
    End Function

    Public Function PHC() As Double
        PHC = (0.82 * (fTEX_LAB ^ 2)) - (1.9803 * fTEX_LAB) + 3.1531
    End Function

    Public Function PHCHA() As Double
        If dPH_DES - dPH_LAB < 0 Then
            PHCHA = 0
        Else
            PHCHA = dPH_DES - dPH_LAB
        End If
    End Function

    Public Function PHSF() As Double
        Select Case dPH_LAB
            Case Is < 4
                PHSF = 1
            Case Is > 6
                PHSF = 2
            Case Else
                PHSF = (0.5 * dPH_LAB) - 1
        End Select
    End Function

    Public Function LIME() As Double
        ' LIMEB is a multiple of 100, so this only zeroes results of 0 or below.
        If LIMEB() < 0.1 Then
            Return 0
        Else
            Return LIMEB()
        End If
    End Function

    Public Function getNVofLime(ByVal myLime As Double) As Double
        ' Solves the LIMEB expression for NV so that the rate would equal myLime; a base of 983
        ' with myLime 1000 gives about 98.3. A zero pH change makes the base 0, so a positive
        ' myLime drives the result to negative infinity, which is clamped to 0.
        dNVofLime = 200 - (100 * (myLime / ((((PHSF() * PHA() * (PHCHA() ^ 3)) + (PHB() * PHCHA() ^ 2) + (PHC() * PHCHA())) * 1000 * (0.5 * BC()) * (1 - (Gravel / 100))))))
        If dNVofLime < 0 Then dNVofLime = 0
        Return dNVofLime
    End Function

    Public Function LIMEB() As Double
        ' Lab pH 5, desired 6, texture 1.5, OC 1, no gravel and NVofLime 100 give 1.927 * 1000 *
        ' 0.51 = 983, rounded to 1000.
        LIMEB = (((PHSF() * PHA() * (PHCHA() ^ 3)) + (PHB() * (PHCHA() ^ 2)) + (PHC() * PHCHA())) * 1000 * (0.5 * BC()) * (1 - (Gravel / 100)) * (2 - (NVofLime / 100)))
        LIMEB = Math.Round(LIMEB / 100, 0) * 100
        Return LIMEB
    End Function

    Public Function PHSTATUS() As Double
        ' Any lime need scores 5 or 15; with none, pH above 7 and below 8 scores 35, pH 8 or more
        ' scores 45, and anything else 25.
        If LIME() > 2000 Then
            PHSTATUS = 5
        ElseIf LIME() > 0 Then
            PHSTATUS = 15
        Else
            If PH_LAB < 8 Then
                If PH_LAB > 7 Then
                    PHSTATUS = 35
                Else
                    PHSTATUS = 25
                End If
            Else
                PHSTATUS = 45
            End If
        End If
    End Function
End Class
