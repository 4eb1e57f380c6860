Namespace EvaluationModel
Public Class LimeMateCosting
    ''' <summary>
    ''' Both arrays have slots 0 to 5, but only slots 1 to 5 are filled and summed, so slot 0 stays
    ''' 0 and the ranges are numbered from 1.
    ''' </summary>
    Public RangePcnt(5) As Double
    Public RangeNV(5) As Double
    Public ProductCost As Double
    Public DeliveryCost As Double
    Public SpreadCost As Double
    Public Sub LoadValues(ByVal ProductName As String, ByVal Range1Pcnt As String, ByVal Range2Pcnt As String, _
            ByVal Range3Pcnt As String, ByVal Range4Pcnt As String, ByVal Range5Pcnt As String, _
            ByVal Range1NV As String, ByVal Range2NV As String, _
            ByVal Range3NV As String, ByVal Range4NV As String, ByVal Range5NV As String, _
            ByVal ProductCost As String, ByVal DeliveryCost As String, ByVal SpreadCost As String)

        ' Each text input goes through convDouble with 0 as its second argument before it is
        ' stored, so every later property works only on the stored doubles.
        RangePcnt(1) = SoilMate.Data.DataUtil.convDouble(Range1Pcnt, 0)
        RangePcnt(2) = SoilMate.Data.DataUtil.convDouble(Range2Pcnt, 0)
        RangePcnt(3) = SoilMate.Data.DataUtil.convDouble(Range3Pcnt, 0)
        RangePcnt(4) = SoilMate.Data.DataUtil.convDouble(Range4Pcnt, 0)
        RangePcnt(5) = SoilMate.Data.DataUtil.convDouble(Range5Pcnt, 0)

        RangeNV(1) = SoilMate.Data.DataUtil.convDouble(Range1NV, 0)
        RangeNV(2) = SoilMate.Data.DataUtil.convDouble(Range2NV, 0)
        RangeNV(3) = SoilMate.Data.DataUtil.convDouble(Range3NV, 0)
        RangeNV(4) = SoilMate.Data.DataUtil.convDouble(Range4NV, 0)
        RangeNV(5) = SoilMate.Data.DataUtil.convDouble(Range5NV, 0)

        ' Me is required here because the parameters have the same names as the fields and would
        ' otherwise hide them.
        Me.ProductCost = SoilMate.Data.DataUtil.convDouble(ProductCost, 0)
        Me.DeliveryCost = SoilMate.Data.DataUtil.convDouble(DeliveryCost, 0)
        Me.SpreadCost = SoilMate.Data.DataUtil.convDouble(SpreadCost, 0)

    End Sub

    ''' <summary>
    ''' As the Default property, an instance indexed directly, such as costing(3), returns this
    ''' text; any Range outside 0 to 5 throws IndexOutOfRangeException.
    ''' </summary>
    Default Public ReadOnly Property ParticleSize(ByVal Range As Integer) As String
        Get
            Return RangePcnt(Range).ToString("0.00")
        End Get
    End Property
    Public ReadOnly Property RangeNVText(ByVal Range As Integer) As String
        Get
            Return RangeNV(Range).ToString("0.00")
        End Get
    End Property
    'adjust ENV for range #4 and #5
    Public ReadOnly Property RangeENV(ByVal Range As Integer) As Double
        Get
            ' ENV is the percentage as a fraction times NV, then halved for range 4 and scaled by
            ' 0.2 for range 5. For example, 40% with NV 80 gives 32 in ranges 1 to 3, 16 in range
            ' 4 and 6.4 in range 5.
            Select Case Range
                Case 4
                    Return (RangePcnt(Range) / 100.0) * RangeNV(Range) * 0.5
                Case 5
                    Return (RangePcnt(Range) / 100.0) * RangeNV(Range) * 0.2
                Case Else
                    Return (RangePcnt(Range) / 100.0) * RangeNV(Range)
            End Select
        End Get
    End Property
    Public ReadOnly Property RangeENVText(ByVal Range As Integer) As String
        Get
            Return RangeENV(Range).ToString("0.00")
        End Get
    End Property

    Public ReadOnly Property RangeTotalPcnt() As Double
        Get
            ' The percentages are summed as entered; nothing checks that they add up to 100.
            Return RangePcnt(1) + RangePcnt(2) + RangePcnt(3) + RangePcnt(4) + RangePcnt(5)
        End Get
    End Property
    Public ReadOnly Property RangeTotalPcntText() As String
        Get
            Return RangeTotalPcnt.ToString("0.00")
        End Get
    End Property
    Public ReadOnly Property RangeTotalENV() As Double
        Get
            ' This is recomputed from the arrays on every read, so it reflects the latest
            ' LoadValues call.
            Return RangeENV(1) + RangeENV(2) + RangeENV(3) + RangeENV(4) + RangeENV(5)
        End Get
    End Property
    Public ReadOnly Property RangeTotalENVText() As String
        Get
            Return RangeTotalENV.ToString("0.00")
        End Get
    End Property
    Public ReadOnly Property TotalCost() As Double
        Get
            Return ProductCost + DeliveryCost + SpreadCost
        End Get
    End Property
    Public ReadOnly Property TotalCostText() As String
        Get
            ' The "0" format rounds the total to a whole number, unlike the two-decimal text of
            ' the other properties.
            Return TotalCost.ToString("0")
        End Get
    End Property

    Public ReadOnly Property RelativeCost() As Double
        Get
            ' This guard avoids dividing by zero when no range has both a percentage and an NV,
            ' and returns 0 instead of infinity.
            If RangeTotalENV = 0 Then
                Return 0
            Else
                ' This scales the cost to a total ENV of 100. For example, a TotalCost of 60 and a
                ' RangeTotalENV of 80 give 60 / 0.8 = 75.
                Return TotalCost / (RangeTotalENV / 100.0)
            End If
        End Get
    End Property
    Public ReadOnly Property RelativeCostText() As String
        Get
            Return RelativeCost.ToString("0.00")
        End Get
    End Property
End Class
End Namespace
