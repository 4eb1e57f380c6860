''' <summary>
''' Holds one cotton leaf sample's laboratory nutrient readings and its days after sowing, and
''' grades a chosen nutrient against a band that moves with crop age. Callers set the readings and
''' DaysAfterSowing first, then call ANALYTE_STATUS with a numeric analyte ID. That method picks the
''' matching formula, derives a middle value and lower and upper bounds from the day count, and
''' compares the stored reading for that nutrient with the bounds. It returns the code, the rounded
''' middle, the bounds and a low, optimum or high status ID in one CotNRange.
''' </summary>
Public Class clsCottonPT

    ''' <summary>
    ''' Backing fields for the readings, each read by exactly one case of ANALYTE_STATUS, except
    ''' dCl_LAB and dNO3_LAB, which no case reads.
    ''' </summary>
    Private dCu_LAB As Double
    Private dK_LAB As Double
    Private dMn_LAB As Double
    Private dN_LAB As Double
    Private dP_LAB As Double
    Private dS_LAB As Double
    Private dZn_LAB As Double
    Private dCa_LAB As Double
    Private dCl_LAB As Double
    Private dFe_LAB As Double
    Private dB_LAB As Double
    Private dMg_LAB As Double
    Private dNa_LAB As Double
    Private dNO3_LAB As Double

    ''' <summary>
    ''' Every formula in ANALYTE_STATUS multiplies by this day count, so it must be set before
    ''' grading any analyte.
    ''' </summary>
    Private iDAS As Nullable(Of Integer) = Nothing

    Public Property DaysAfterSowing() As Nullable(Of Integer)
        Get
            Return iDAS
        End Get
        Set(ByVal value As Nullable(Of Integer))
            iDAS = value
        End Set
    End Property

    Public Property NO3_LAB() As Double
        Get
            Return dNO3_LAB
        End Get
        Set(ByVal value As Double)
            ' A zero reading is stored as 1e-11, so reading the property back after setting zero
            ' returns that tiny positive value instead of zero.
            If value = 0 Then dNO3_LAB = 1.0E-11 Else dNO3_LAB = value
        End Set
    End Property

    Public Property N_LAB() As Double
        Get
            Return dN_LAB
        End Get
        Set(ByVal value As Double)
            ' As with NO3_LAB, zero is stored as 1e-11, and this substituted value is what the N
            ' case compares against its bounds.
            If value = 0 Then dN_LAB = 1.0E-11 Else dN_LAB = value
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

    ''' <summary>
    ''' Result of one grading: only Middle is rounded; Lower and Upper keep full precision, and
    ''' StatusID holds one of the three status constants.
    ''' </summary>
    Public Structure CotNRange
        Public AnalyteCode As String
        Public Middle As Nullable(Of Double)
        Public Lower As Nullable(Of Double)
        Public Upper As Nullable(Of Double)
        Public StatusID As Integer
    End Structure

    Private Const STATUS_LOW As Integer = 10
    Private Const STATUS_OPTIMUM As Integer = 27
    Private Const STATUS_HIGH As Integer = 31

    Public Function ANALYTE_STATUS(ByVal EvalModelParameterAnalyteID As Integer) As CotNRange

        Dim dMid As Double = 0
        Dim dLow As Double = 0
        Dim dHigh As Double = 0
        Dim sCode As String = ""
        Dim dLab As Nullable(Of Double) = Nothing

        Dim result As CotNRange

        ' An ID matching no case leaves the code blank, the three values at zero and no reading
        ' set.
        Select Case EvalModelParameterAnalyteID
            Case 11 '"N"
                sCode = "N"

                ' A quadratic in the day count: at 50 days A is 4.85, C is -0.3775, and the middle
                ' is 4.4725, giving a band from 3.4925 to 4.4925.
                Dim A As Nullable(Of Double) = 3.9 + 0.019 * iDAS
                Dim B As Nullable(Of Double) = -0.000151 * iDAS
                Dim C As Nullable(Of Double) = B * iDAS
                dMid = (A + C)

                dLow = dMid - 0.98
                dHigh = dMid + 0.02
                dLab = dN_LAB


            Case 3 '"P"
                sCode = "P"

                ' The middle falls linearly with age: at 50 days (3772 - 284.5) / 10000 gives
                ' 0.34875, with a band from 0.26875 to 0.64875.
                Dim A As Nullable(Of Double) = 5.69 * iDAS
                Dim B As Nullable(Of Double) = 3772 - A
                dMid = B / 10000

                dLow = dMid - 0.08
                dHigh = dMid + 0.3
                dLab = dP_LAB

            Case 4 '"K"
                sCode = "K"

                ' At 50 days (21000 - 3140) / 10000 gives a middle of 1.786.
                Dim A As Nullable(Of Double) = -62.8 * iDAS
                Dim B As Nullable(Of Double) = 21000 + A
                dMid = B / 10000

                dLow = dMid - 0.15
                dHigh = dMid + 0.8
                dLab = dK_LAB

            Case 9 '"S"
                sCode = "S"

                ' At 50 days the terms are 390.6 and 470.25, so the middle is 8226.85 / 10000 =
                ' 0.822685.
                Dim B As Nullable(Of Double) = 7.812 * iDAS
                Dim A As Nullable(Of Double) = 7366 + B
                Dim Middle As Nullable(Of Double) = 0.1881 * iDAS * iDAS
                Dim M As Nullable(Of Double) = A + Middle
                dMid = M / 10000

                dLow = dMid - 0.6
                dHigh = dMid + 0.3
                dLab = dS_LAB

            Case 12 '"Ca"
                sCode = "Ca"

                ' At 50 days A is 1.14 and B is 581.4, so the middle is 29702.4 / 10000 = 2.97024.
                Dim A As Nullable(Of Double) = 0.0228 * iDAS
                Dim B As Nullable(Of Double) = 510 * A
                Dim C As Nullable(Of Double) = 29121 + B
                dMid = C / 10000

                dLow = dMid - 1.1
                dHigh = dMid + 0.8
                dLab = dCa_LAB

            Case 13 '"Mg"
                sCode = "Mg"

                ' At 50 days (7428 + 1195 + 560.5) / 10000 gives a middle of 0.91835.
                Dim A As Nullable(Of Double) = 23.9 * iDAS
                Dim B As Nullable(Of Double) = 7428 + A
                Dim Middle As Nullable(Of Double) = 0.2242 * iDAS * iDAS
                Dim M As Nullable(Of Double) = (B + Middle)
                dMid = M / 10000

                dLow = dMid - 0.75
                dHigh = dMid + 0.15
                dLab = dMg_LAB

            Case 14 '"Na"
                sCode = "Na"

                ' Sodium has no middle; the band comes from two separate lines in the day count. A
                ' and B are integer nullables, so 5 * days is integer arithmetic. At 50 days the
                ' lower bound is 0.085 and the upper is 0.1633335.
                dMid = 0
                Dim A As Nullable(Of Integer) = 5 * iDAS
                Dim B As Nullable(Of Integer) = 600 + A
                Dim C As Double = B / 10000

                dLow = C

                Dim X As Nullable(Of Double) = 6.6667 * iDAS
                Dim Y As Nullable(Of Double) = 1300 + X
                Dim Z As Double = Y / 10000
                dHigh = Z

                dLab = dNa_LAB

            Case 18 '"Mn"
                sCode = "Mn"

                ' At 50 days the middle is 93.9, with a band from 23.9 to 123.9.
                Dim A As Nullable(Of Double) = 0.246 * iDAS
                Dim B As Nullable(Of Double) = 81.6 + A
                dMid = B

                dLow = dMid - 70
                dHigh = dMid + 30
                dLab = dMn_LAB

            Case 16 '"Cu"
                sCode = "Cu"

                ' All three Cu lines share the slope -0.0192, so the bounds sit a fixed 2 below
                ' and 18 above the middle. At 50 days the band is 5.77 to 24.77 around 7.77.
                Dim A As Nullable(Of Double) = -0.0192 * iDAS
                Dim B As Nullable(Of Double) = 8.73 + A
                dMid = B

                Dim C As Nullable(Of Double) = -0.0192 * iDAS
                Dim D As Nullable(Of Double) = 6.73 + C
                dLow = D

                Dim E As Nullable(Of Double) = -0.0192 * iDAS
                Dim F As Double = 25.73 + E
                dHigh = F

                dLab = dCu_LAB

            Case 17 '"Zn"
                sCode = "Zn"

                ' At 50 days B is 29.3 and E is 1.4575, so the middle is 30.7575.
                Dim A As Nullable(Of Double) = -0.206 * iDAS
                Dim B As Nullable(Of Double) = 39.6 + A
                Dim C As Nullable(Of Double) = 0.000583 * iDAS
                Dim E As Nullable(Of Double) = C * iDAS
                Dim D As Nullable(Of Double) = B + E
                dMid = D

                dLow = dMid - 6
                dHigh = dMid + 13
                dLab = dZn_LAB

            Case 6 '"Fe"
                sCode = "Fe"

                ' At 50 days B is 241.75 and E is 26.25, so the middle is 268.
                Dim A As Nullable(Of Double) = -3.405 * iDAS
                Dim B As Nullable(Of Double) = 412 + A
                Dim C As Nullable(Of Double) = 0.0105 * iDAS
                Dim E As Nullable(Of Double) = C * iDAS
                Dim D As Nullable(Of Double) = B + E
                dMid = D

                dLow = dMid - 150
                dHigh = dMid + 80
                dLab = dFe_LAB

            Case 19 '"B"
                sCode = "B"

                Dim A As Nullable(Of Double) = 0.642 * iDAS
                Dim B As Nullable(Of Double) = 11 + A
                dMid = B

                ' Before day 60 the lower bound is fixed at 15. At 50 days the band is 15 to 63.1
                ' around a middle of 43.1. At 80 days it becomes 27.36 to 82.36 around 62.36.
                If iDAS < 60 Then
                    dLow = 15
                Else
                    dLow = dMid - 35
                End If

                dHigh = dMid + 20

                dLab = dB_LAB

        End Select

        result.AnalyteCode = sCode
        ' Only the reported middle is rounded to two places; the comparison below uses the
        ' unrounded bounds.
        result.Middle = Math.Round(dMid, 2)
        result.Lower = dLow
        result.Upper = dHigh

        ' The comparisons are strict, so a reading exactly equal to either bound counts as
        ' optimum.
        Select Case dLab
            Case Is < dLow
                'LOW
                result.StatusID = STATUS_LOW
            Case Is > dHigh
                'HIGH
                result.StatusID = STATUS_HIGH
            Case Else
                'OPTIMUM
                result.StatusID = STATUS_OPTIMUM
        End Select

        Return result

    End Function

End Class
