' Converts wheat grain concentrations into a 1 to 40 index for N, P, K, S, Mn, Zn and Cu. Most
' index methods pick a fitted curve by a threshold, either on the nutrient itself or on Cu, N or
' the N:S ratio. Each one then clamps to 1..40 and rounds with CInt, which sends halves to the
' even neighbour. N_INDEX reads Cu, Cu_INDEX reads N, and S_INDEX reads N, so these results depend
' on both fields being set.
Option Strict On
''' <summary>
''' Class estimates wheat grain nutritional indices for nitrogen, phosphorus, potassium, sulfur, Cu, Mn and Zn status
''' </summary>
Public Class clsWheatGrain
    Private dCu_LAB As Double
    Private dK_LAB As Double
    Private dMn_LAB As Double
    Private dN_LAB As Double
    Private dP_LAB As Double
    Private dS_LAB As Double
    Private dZn_LAB As Double

    Public Property N_LAB() As Double
        Get
            Return dN_LAB
        End Get
        Set(ByVal value As Double)
            ' Zero becomes 1E-11, which keeps Math.Log(dN_LAB) in N_INDEX finite.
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


    Public Function N_INDEX() As Integer
        Dim dN_INDEX_TEMP, dN_INDEX_TEMP_B, dN_INDEX_TEMP_C, dN_INDEX_B As Double

        ' Below Cu 3 the log-curve coefficients move linearly with Cu. At Cu 3 they reach 31.274
        ' and about 0.072, matching the fixed pair, so the curve is continuous there.
        If dCu_LAB < 3 Then
            dN_INDEX_TEMP_B = 20.54 + (3.578 * (dCu_LAB))
            dN_INDEX_TEMP_C = 8.0015 - (2.6431 * (dCu_LAB))
        Else
            dN_INDEX_TEMP_B = 31.274
            dN_INDEX_TEMP_C = 0.0721
        End If
        dN_INDEX_TEMP = dN_INDEX_TEMP_C + (dN_INDEX_TEMP_B * Math.Log(dN_LAB))
        ' Below N 2.09 a straight line replaces the log curve. For example, N 1.8 gives -16.575 +
        ' 18.915 * 1.8, about 17.5, and CInt returns 17.
        If dN_LAB < 2.09 Then
            dN_INDEX_B = (-16.575) + (18.915 * (dN_LAB))
        Else
            dN_INDEX_B = dN_INDEX_TEMP
        End If

        If dN_INDEX_B < 1 Then
            Return 1
        Else
            If dN_INDEX_B > 40 Then
                Return 40
            Else
                Return CInt(dN_INDEX_B)
            End If
        End If


    End Function

    Public Function P_INDEX() As Integer
        Dim dP_INDEX_TEMP As Double
        ' For example, P 0.3 gives -14.679 + 43.05 - 8.47, about 19.9, returning 20. The quadratic
        ' already gives about 39.7 at 0.7, just below the fixed 40.
        If dP_LAB > 0.7 Then
            dP_INDEX_TEMP = 40
        Else
            dP_INDEX_TEMP = (-14.679 + 143.5 * (dP_LAB)) - (94.126 * (dP_LAB ^ 2))
        End If

        If dP_INDEX_TEMP < 1 Then
            Return 1
        Else
            If dP_INDEX_TEMP > 40 Then
                Return 40
            Else
                Return CInt(dP_INDEX_TEMP)
            End If
        End If

    End Function

    Public Function K_INDEX() As Integer
        Dim dK_INDEX_TEMP As Double
        ' For example, K 0.4 gives about 20.5, returning 20. At K 1.5 the quadratic is already
        ' about 41, which the clamp would limit to 40 anyway.
        If dK_LAB > 1.5 Then
            dK_INDEX_TEMP = 40
        Else
            dK_INDEX_TEMP = (3.902 + 47.467 * (dK_LAB)) - (15.15 * (dK_LAB ^ 2))
        End If
        If dK_INDEX_TEMP < 1 Then
            Return 1
        Else
            If dK_INDEX_TEMP > 40 Then
                Return 40
            Else
                Return CInt(dK_INDEX_TEMP)
            End If
        End If


    End Function

    Public Function S_INDEX() As Integer
        Dim dN2S As Double
        Dim dN2S_B As Double
        Dim dS_INDEX_B As Double
        Dim dS_INDEX_TEMP As Double

        ' A zero S makes the ratio infinite, and the clamp below turns it into 22.
        dN2S = dN_LAB / dS_LAB ' ' Calc N to S ratio

        ' Limit N to S ratio to the range 10 to 22
        If dN2S < 10 Then
            dN2S_B = 10
        Else
            If dN2S > 22 Then
                dN2S_B = 22
            Else
                dN2S_B = dN2S
            End If
        End If

        dS_INDEX_B = (-162.58 + 38.924 * dN2S_B - 2.8016 * (dN2S_B ^ 2) + 0.0575 * (dN2S_B ^ 3)) _
            + (1298.3 - 264.07 * dN2S_B + 19.04 * (dN2S_B ^ 2) - 0.3927 * (dN2S_B ^ 3)) * (dS_LAB)
        If dS_INDEX_B < 29 Then
            dS_INDEX_TEMP = dS_INDEX_B
        Else
            dS_INDEX_TEMP = (-0.2632 + 205.26 * dS_LAB)
        End If

        If dS_INDEX_TEMP < 1 Then
            Return 1
        Else
            If dS_INDEX_TEMP > 40 Then
                Return 40
            Else
                Return CInt(dS_INDEX_TEMP)
            End If
        End If

    End Function

    Public Function Mn_INDEX() As Integer
        Dim dMn_INDEX_TEMP As Double
        ' For example, Mn 30 gives -19.212 + 13.875 * ln 30, about 28.0, returning 28. A zero Mn
        ' gives negative infinity and returns 1.
        dMn_INDEX_TEMP = -19.212 + (13.875 * Math.Log(dMn_LAB))

        If dMn_INDEX_TEMP < 1 Then
            Return 1
        Else
            If dMn_INDEX_TEMP > 40 Then
                Return 40
            Else
                Return CInt(dMn_INDEX_TEMP)
            End If
        End If


    End Function

    Public Function Zn_INDEX() As Integer
        Dim dZn_INDEX_TEMP As Double
        ' For example, Zn 20 gives -10.55 + 12.269 * ln 20, about 26.2, returning 26.
        dZn_INDEX_TEMP = (-10.55) + (12.269 * Math.Log(dZn_LAB))
        If dZn_INDEX_TEMP < 1 Then
            Return 1
        Else
            If dZn_INDEX_TEMP > 40 Then
                Return 40
            Else
                Return CInt(dZn_INDEX_TEMP)
            End If
        End If

    End Function

    Public Function Cu_INDEX() As Integer
        Dim dCu_INDEX_GRAIN As Double
        Dim dCu_INDEX_GRAIN_B As Double
        Dim dCu_INDEX_GRAIN_C As Double
        Dim dCu_INDEX_TEMP As Double


        dCu_INDEX_GRAIN_B = 5.6 + (4.8 * (dCu_LAB))
        dCu_INDEX_GRAIN_C = 26.6 - (11.97 * (dN_LAB)) + ((-2.2) + (3.99 * (dN_LAB))) * dCu_LAB
        ' The N-based choice matters only when Cu is below 3; from Cu 3 up, the index is 10.4 +
        ' 3.2 * Cu. For example, Cu 2 and N 2 give 2.66 + 5.78 * 2, about 14.2, returning 14.
        Select Case dN_LAB
            Case Is < 1.75
                dCu_INDEX_GRAIN = dCu_INDEX_GRAIN_B
            Case Else
                dCu_INDEX_GRAIN = dCu_INDEX_GRAIN_C
        End Select

        ''grain index (nutritional index) of copper (Cu)
        Select Case dCu_LAB
            Case Is < 3
                dCu_INDEX_TEMP = dCu_INDEX_GRAIN
            Case Else
                dCu_INDEX_TEMP = 10.4 + (3.2 * (dCu_LAB))
        End Select

        If dCu_INDEX_TEMP < 1 Then
            Return 1
        Else
            If dCu_INDEX_TEMP > 40 Then
                Return 40
            Else
                Return CInt(dCu_INDEX_TEMP)
            End If
        End If

    End Function
End Class
