''' <summary>
''' Holds laboratory readings for seven nutrients and turns each one into an integer status score
''' from 1 to 40 through its own fitted curve. The nitrogen reading also feeds the sulphur, zinc and
''' copper curves, so set N_LAB before reading those scores. Every status function clamps results
''' below 1 to 1 and above 40 to 40. Other results are converted to Integer on return, which rounds
''' to the nearest whole number, with halves going to the even number.
''' </summary>
Public Class clsBarleyYEBs
    ''' <summary>
    ''' Backing value for N_LAB. S_STATUS, Zn_STATUS and Cu_STATUS read it as well as N_STATUS.
    ''' Until N_LAB is set it is zero.
    ''' </summary>
    Private dN_LAB As Double
    Private dP_LAB As Double
    Private dK_LAB As Double
    Private dS_LAB As Double
    Private dCu_LAB As Double
    Private dZn_LAB As Double
    Private dMn_LAB As Double

    Public Property N_LAB() As Double
        Get
            Return dN_LAB
        End Get
        Set(ByVal Value As Double)
            ' A zero is stored as a tiny positive value, so the field keeps exactly zero only if
            ' the setter is never called.
            If Value = 0 Then
                dN_LAB = 0.00000000001
            Else
                dN_LAB = Value
            End If
        End Set
    End Property

    Public Property P_LAB() As Double
        Get
            Return dP_LAB
        End Get
        Set(ByVal Value As Double)
            dP_LAB = Value
        End Set
    End Property

    Public Property K_LAB() As Double
        Get
            Return dK_LAB
        End Get
        Set(ByVal Value As Double)
            dK_LAB = Value
        End Set
    End Property
    Public Property S_LAB() As Double
        Get
            Return dS_LAB
        End Get
        Set(ByVal Value As Double)
            dS_LAB = Value
        End Set
    End Property

    Public Property Cu_LAB() As Double
        Get
            Return dCu_LAB
        End Get
        Set(ByVal Value As Double)
            dCu_LAB = Value
        End Set
    End Property
    Public Property Zn_LAB() As Double
        Get
            Return dZn_LAB
        End Get
        Set(ByVal Value As Double)
            dZn_LAB = Value
        End Set
    End Property
    Public Property Mn_LAB() As Double
        Get
            Return dMn_LAB
        End Get
        Set(ByVal Value As Double)
            dMn_LAB = Value
        End Set
    End Property

    Function N_STATUS() As Integer
        Dim dStatus As Double
        ' The quadratic reaches about 39.9 at 6.7, so the fixed 40 above that point keeps the
        ' curve nearly continuous. For example, N = 5 gives -31.66 + 94.535 - 30.7 = 32.875, which
        ' becomes 33.
        If dN_LAB > 6.7 Then
            dStatus = 40
        Else
            dStatus = -31.66 + (18.907 * dN_LAB) - (1.228 * dN_LAB ^ 2)

        End If
        Select Case dStatus
            Case Is < 1
                Return 1
            Case Is > 40
                Return 40
            Case Else
                Return dStatus
        End Select

    End Function
    Function P_STATUS() As Integer
        Dim dStatus As Double
        ' Log of a zero reading is negative infinity, which clamps to 1. P = 0.5 gives 42.041 -
        ' 11.05 = 30.99, which becomes 31.
        dStatus = 42.041 + 15.941 * System.Math.Log(dP_LAB)
        Select Case dStatus
            Case Is < 1
                Return 1
            Case Is > 40
                Return 40
            Case Else
                Return dStatus
        End Select
    End Function
    Function K_STATUS() As Integer
        Dim dStatus As Double
        ' For example, K = 3 gives 5.7 + 14.04 + 3.64 = 23.38, which becomes 23.
        dStatus = 5.7 + (4.6794 * dK_LAB) + (0.4046 * dK_LAB ^ 2)

        Select Case dStatus
            Case Is < 1
                Return 1
            Case Is > 40
                Return 40
            Case Else
                Return dStatus
        End Select
    End Function
    Function S_STATUS() As Integer
        Dim dOptF As Double
        Dim dStatus As Double
        Dim dNRatio As Double

        ' An S reading of zero divides by zero here; the ratio is then not used.
        dNRatio = dN_LAB / dS_LAB
        ' At a ratio of 16 the sloped factor also equals 6.05, so the two branches meet there. For
        ' example, N = 4 and S = 0.2 give a ratio of 20, a factor of 5.05, and 40 * (1 - 1.54 *
        ' 0.364) = 17.6, which becomes 18.
        If dNRatio < 16 OrElse dS_LAB = 0 Then
            dOptF = 6.05
        Else
            dOptF = 10.05 - (0.25 * dNRatio)
        End If

        dStatus = 40 * (1 - 1.54 * Math.Exp((-dOptF * dS_LAB)))
        Select Case dStatus
            Case Is < 1
                Return 1
            Case Is > 40
                Return 40
            Case Else
                Return dStatus
        End Select
    End Function
    Function Mn_STATUS() As Integer
        Dim dStatus As Double
        ' This saturating curve gives 1 for zero Mn. Mn = 20 gives 40 * (1 - 0.449) = 22.
        dStatus = 40 - (40 * System.Math.Exp(-0.04 * dMn_LAB))

        Select Case dStatus
            Case Is < 1
                Return 1
            Case Is > 40
                Return 40
            Case Else
                Return dStatus
        End Select
    End Function
    Function Zn_STATUS() As Integer
        Dim dOptF As Double
        Dim dStatus As Double

        ' At N = 3.3 the sloped factor is 0.0379, close to 0.038. For example, N = 2 and Zn = 30
        ' give 47.7 * (1 - 1.15 * 0.320) = 30.2, which becomes 30.
        If dN_LAB < 3.3 Then
            dOptF = 0.038
        Else
            dOptF = 0.0432 - (0.0016 * dN_LAB)
        End If
        dStatus = 47.7 * (1 - 1.15 * System.Math.Exp(-dOptF * dZn_LAB))
        Select Case dStatus
            Case Is < 1
                Return 1
            Case Is > 40
                Return 40
            Case Else
                Return dStatus
        End Select

    End Function

    Function Cu_STATUS() As Integer
        Dim dStart As Double
        Dim dEnd As Double
        Dim dStatus As Double

        ' Both middle-band lines meet the fixed values at N = 3.3 and N = 5.2. For example, N = 4
        ' gives 8.908 and 12.16, and Cu = 5 then gives 8.908 + 12.16 * 1.609 = 28.5, which becomes
        ' 28.
        Select Case dN_LAB
            Case Is < 3.3
                dStart = 9.58
                dEnd = 12.6
            Case Is > 5.2
                dStart = 7.75
                dEnd = 11.4
            Case Else
                dStart = 12.76 - (0.963 * dN_LAB)
                dEnd = 14.68 - (0.63 * dN_LAB)
        End Select

        dStatus = dStart + dEnd * System.Math.Log(dCu_LAB)
        Select Case dStatus
            Case Is < 1
                Return 1
            Case Is > 40
                Return 40
            Case Else
                Return dStatus
        End Select


    End Function
End Class
