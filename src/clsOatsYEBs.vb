''' <summary>
''' Scores oat sample nutrient status on a 1 to 40 scale from lab concentrations alone, with no
''' weight, zone or date inputs. Each status function applies a closed-form curve to its lab value,
''' clamps the result and rounds it to the nearest whole number when assigning it to the Integer
''' result. The S, Zn and Cu curves also take their shape from the lab N.
''' </summary>
Public Class clsOatsYEBs

    'Lab Results
    
    Private dCu_LAB As Double
    Private dK_LAB As Double
    Private dMn_LAB As Double
    Private dN_LAB As Double
    Private dP_LAB As Double
    Private dS_LAB As Double
    Private dZn_LAB As Double


    'Lab Results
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
    'Lab Results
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

    Function N_STATUS() As Integer
        Dim dN_Status As Double

        ' The quadratic peaks near N 7.7 and gives about 39.9 at 6.7, so capping at 40 above 6.7
        ' keeps the curve nearly continuous. N 4 scores about 24.3.
        If Me.dN_LAB > 6.7 Then
            dN_Status = 40
        Else
            dN_Status = -31.66 + 18.907 * Me.dN_LAB - 1.228 * (Me.dN_LAB ^ 2)
        End If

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
        Dim dP_Status As Double
        ' P 0.3 scores 42.041 − 19.19 ≈ 22.9. P 0 gives negative infinity, which clamps to 1.
        dP_Status = 42.041 + 15.941 * System.Math.Log(Me.dP_LAB)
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
        Dim dK_Status As Double

        ' Rises with K for positive values; K 3 scores about 23.4.
        dK_Status = 5.7 + 4.6794 * dK_LAB + 0.4046 * (dK_LAB ^ 2)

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
        Dim dS_Status As Double

        Dim dNSratio As Double
        Dim dbeta As Double
        ' A zero S_LAB gives a ratio of 0 and a score of 40·(1 − 1.54), which is below 1 and
        ' clamps to 1.
        If dS_LAB = 0 Then
            dNSratio = 0
        Else
            dNSratio = dN_LAB / dS_LAB
        End If
        ' Beta is 6.05 up to a ratio of 16 and then falls 0.25 per unit, so the two pieces meet at
        ' 16. An N/S ratio of 10 with S 0.3 scores about 30.
        If dNSratio < 16 Then
            dbeta = 6.05
        Else
            dbeta = 10.05 - 0.25 * dNSratio

        End If
        dS_Status = 40 * (1 - 1.54 * Math.Exp(-dbeta * dS_LAB))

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
        Dim dMn_Status As Double
        ' A saturating curve that stays below 40; Mn 50 scores about 30.1.
        dMn_Status = 40 - 40 * Math.Exp(-0.028 * dMn_LAB)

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
        Dim dTEMP As Double
        Dim dZn_Status As Double
        ' The rate constant moves from 0.038 to 0.0432 − 0.0016·N, and the two nearly match at N
        ' 3.3. Zn 0 scores 47.7·(−0.15) and clamps to 1, while the 47.7 ceiling is clamped to 40.
        If dN_LAB < 3.3 Then
            dTEMP = 0.038
        Else
            dTEMP = 0.0432 - 0.0016 * dN_LAB

        End If
        dZn_Status = 47.7 * (1 - 1.15 * Math.Exp(-dTEMP * dZn_LAB))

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
        Dim dCU_Status As Double


        Dim dAB As Double
        Dim dBB As Double
        ' The linear middle band meets both fixed bands: N 3.3 gives 9.58 and 12.6, and N 5.2
        ' gives 7.75 and 11.4. N 4 with Cu 5 scores 8.91 + 12.16·ln 5 ≈ 28.5.
        Select Case dN_LAB
            Case Is < 3.3
                dAB = 9.58
                dBB = 12.6
            Case Is > 5.2
                dAB = 7.75
                dBB = 11.4

            Case Else
                dAB = 12.76 - 0.963 * dN_LAB
                dBB = 14.68 - 0.63 * dN_LAB
        End Select

        dCU_Status = dAB + dBB * Math.Log(dCu_LAB)

        Select Case dCU_Status
            Case Is < 1
                Cu_STATUS = 1
            Case Is > 40
                Cu_STATUS = 40
            Case Else
                Cu_STATUS = dCU_Status
        End Select
    End Function

End Class
