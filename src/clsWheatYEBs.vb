''' <summary>
''' Scores a lab analysis on a 1–40 scale, one function per nutrient, each passing a concentration
''' through a fixed curve and clamping it before the implicit rounding to Integer. The S, Zn and Cu
''' curves also read N_LAB: S uses the N/S ratio, while Zn and Cu choose their coefficients from the
''' N concentration. The properties must be set before the functions run, and every call recomputes
''' from the current fields.
''' </summary>
Public Class clsWheatYEBs
#Region "Shared Instance Variables"
    Private dCu_LAB As Double
    Private dK_LAB As Double
    Private dMn_LAB As Double
    Private dN_LAB As Double
    Private dP_LAB As Double
    Private dS_LAB As Double
    Private dZn_LAB As Double
#End Region

#Region "Accessors"
    Public Property N_LAB As Double
        Get
            N_LAB = dN_LAB
        End Get
        Set(ByVal value As Double)
            ' Only N_LAB replaces an incoming 0, substituting 1e-11.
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
#End Region

#Region "Calculators"
    Function N_STATUS() As Integer
        Dim TEMPSTATUS As Double
        ' Above 6.7 the quadratic, which peaks near 7.7, is replaced by 40; at 6.7 it already
        ' gives about 39.9. N 4 gives 24.3, stored as 24.
        If dN_LAB > 6.7 Then
            TEMPSTATUS = 40
        Else
            TEMPSTATUS = -31.66 + 18.907 * dN_LAB - 1.228 * dN_LAB ^ 2
        End If
        Select Case TEMPSTATUS
            Case Is < 1
                N_STATUS = 1
            Case Is > 40
                N_STATUS = 40
            Case Else
                N_STATUS = TEMPSTATUS
        End Select
    End Function
    Function P_STATUS() As Integer
        Dim TEMPSTATUS As Double
        ' P 0.3 gives 42.041 − 19.19 ≈ 22.9, stored as 23. P 0 gives −Infinity, which is clamped
        ' to 1.
        TEMPSTATUS = 42.041 + 15.941 * Math.Log(dP_LAB)
        Select Case TEMPSTATUS
            Case Is < 1
                P_STATUS = 1
            Case Is > 40
                P_STATUS = 40
            Case Else
                P_STATUS = TEMPSTATUS
        End Select
    End Function
    Function K_STATUS() As Integer
        Dim TEMPSTATUS As Double
        ' K 3 gives 5.7 + 14.04 + 3.64 ≈ 23.4, stored as 23.
        TEMPSTATUS = 5.7 + 4.6794 * dK_LAB + 0.4046 * dK_LAB ^ 2
        Select Case TEMPSTATUS
            Case Is < 1
                K_STATUS = 1
            Case Is > 40
                K_STATUS = 40
            Case Else
                K_STATUS = TEMPSTATUS
        End Select
    End Function
    Function S_STATUS() As Integer
        Dim TEMPSTATUS, A, TEMPA As Double
        TEMPA = dN_LAB / dS_LAB
        ' Both branches give 6.05 at a ratio of 16, so A is continuous and only falls once N/S
        ' rises above 16. N 4 with S 0.3 (ratio 13.3) gives 40 × (1 − 1.54·e^−1.815) ≈ 30.
        If TEMPA < 16 Then
            A = 6.05
        Else
            A = 10.05 - (0.25 * TEMPA)
        End If
        TEMPSTATUS = 40 * (1 - (1.54 * (Math.Exp(-1 * A * dS_LAB))))
        ' S of 0 gives 1, the same as the limit as S falls toward 0.
        If Double.IsNaN(TEMPSTATUS) Then TEMPSTATUS = 1
        Select Case TEMPSTATUS
            Case Is < 1
                S_STATUS = 1
            Case Is > 40
                S_STATUS = 40
            Case Else
                S_STATUS = TEMPSTATUS
        End Select
    End Function
    Function Mn_STATUS() As Integer
        Dim TEMPSTATUS As Double
        ' Approaches 40 without reaching it for non-negative Mn. Mn 30 gives 40 × (1 − e^−1.2) ≈
        ' 28.
        TEMPSTATUS = 40 - (40 * (Math.Exp(-0.04 * dMn_LAB)))
        Select Case TEMPSTATUS
            Case Is < 1
                Mn_STATUS = 1
            Case Is > 40
                Mn_STATUS = 40
            Case Else
                Mn_STATUS = TEMPSTATUS
        End Select
    End Function
    Function Zn_STATUS() As Integer
        Dim TEMPSTATUS, B, A As Double
        ' Both branches give about 0.038 at N 3.3. B shrinks as N rises, which lowers the score
        ' for the same Zn. Zn 20 with N below 3.3 gives 47.7 × (1 − 1.15·e^−0.76) ≈ 22.
        If dN_LAB < 3.3 Then
            B = 0.038
        Else
            B = 0.0432 - (0.0016 * dN_LAB)
        End If
        TEMPSTATUS = (47.7 * (1 - (1.15 * (Math.Exp(-1 * B * dZn_LAB)))))
        Select Case TEMPSTATUS
            Case Is < 1
                Zn_STATUS = 1
            Case Is > 40
                Zn_STATUS = 40
            Case Else
                Zn_STATUS = TEMPSTATUS
        End Select
    End Function
    Function Cu_STATUS() As Integer
        Dim A, B, C, RG As Double
        ' A and B are constant below N 3.3 and above 5.2 and linear in between, meeting the
        ' constants at both ends. Cu 5 with N below 3.3 gives 9.58 + 12.6·ln 5 ≈ 29.9, stored as
        ' 30; Cu 0 gives −Infinity, clamped to 1.
        If dN_LAB < 3.3 Then
            A = 9.58
            B = 12.6
        ElseIf dN_LAB > 5.2 Then
            A = 7.75
            B = 11.4
        Else
            A = 12.76 - (0.963 * dN_LAB)
            B = 14.68 - (0.63 * dN_LAB)
        End If
        RG = A + (B * (Math.Log(dCu_LAB)))
        Select Case RG
            Case Is < 1
                Cu_STATUS = 1
            Case Is > 40
                Cu_STATUS = 40
            Case Else
                Cu_STATUS = RG
        End Select
    End Function
#End Region
End Class
