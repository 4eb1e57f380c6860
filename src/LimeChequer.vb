''' <summary>
''' Compares two entries, each split into five particle fractions whose percentage of product, NV
''' and weighting factor combine into an effective NV that then divides the entry's paddock cost.
''' LimeChequerValues creates both entries, and each entry creates its five particles and assigns
''' their factors in its own constructor. setFactors on either class reapplies the fixed factors 1,
''' 1, 1, 0.5 and 0. TotalCost depends on TotalEffectiveNV, which reads those factors, so the
''' factors must be set before costs are read.
''' </summary>
Public Class LimeChequerValues
    Public LimeChequerValue() As LimeChequerValue

    Public Sub New()
        ReDim LimeChequerValue(1)
        LimeChequerValue(0) = New LimeChequerValue
        LimeChequerValue(1) = New LimeChequerValue
    End Sub

    Public Sub setFactors()
        For i As Integer = 0 To 1
            LimeChequerValue(i).setFactors()
        Next
    End Sub

End Class

Public Class LimeChequerParticle

    Public PercentProduct As Double
    Public NVofParticles As Double
    Private m_factor As Double = 0

    Public Function EffectiveNV() As Double
        ' Scales NV by the percentage and then by the factor; 40 percent with NV 90 and factor 0.5
        ' gives 40 * 90 / 100 * 0.5 = 18.
        Return Me.PercentProduct * Me.NVofParticles / 100 * m_factor
    End Function

    WriteOnly Property Factor() As Double
        Set(ByVal value As Double)
            m_factor = value
        End Set
    End Property

End Class

Public Class LimeChequerValue

    Public LinkName As String
    Public LimeChequerParticles(4) As LimeChequerParticle
    Public CostLime As Double
    Public CostTransport As Double
    Public CostSpreading As Double

    Public Sub New()
        For i As Integer = 0 To LimeChequerParticles.Length - 1
            LimeChequerParticles(i) = New LimeChequerParticle
        Next
        setFactors()
    End Sub

    Public Sub setFactors()
        For i As Integer = 0 To LimeChequerParticles.Length - 1
            Dim Factor As Double
            ' Index 0 to 2 get full weight, index 3 gets half, and index 4 gets none.
            Select Case i
                Case Is < 3
                    Factor = 1
                Case 3
                    Factor = 0.5
                Case Else
                    Factor = 0
            End Select
            LimeChequerParticles(i).Factor = Factor
        Next
    End Sub

    Public Function TotalPercentProduct() As Double
        Dim tot As Double = 0
        For Each LimeChequerParticle As LimeChequerParticle In LimeChequerParticles
            tot = tot + LimeChequerParticle.PercentProduct
        Next
        Return tot
    End Function

    Public Function TotalEffectiveNV() As Double
        Dim tot As Double = 0
        ' Index 4 is left out; its factor is 0, so it would add nothing anyway.
        For i As Integer = 0 To 3
            tot = tot + LimeChequerParticles(i).EffectiveNV
        Next
        Return tot
    End Function

    Public Function CostLimePaddock() As Double
        Return CostLime + CostTransport + CostSpreading
    End Function

    Public Function TotalCost() As Double
        Dim TotalEffectiveNVValue As Double = TotalEffectiveNV()
        ' A zero total would otherwise divide by zero, so the cost is reported as 0 instead.
        If TotalEffectiveNVValue = 0 Then
            Return 0
        Else
            ' Gives the paddock cost per 100 units of effective NV; a cost of 500 with a total of
            ' 80 gives 500 * 100 / 80 = 625.
            Return CostLimePaddock() * 100 / TotalEffectiveNVValue
        End If
    End Function
End Class
