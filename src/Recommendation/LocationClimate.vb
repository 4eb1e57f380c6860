' Loads a location's monthly climate rows and derives per-month indices in dependent passes.
' LocationClimate reads a temperature-to-mineralisation lookup table once at construction and
' shares it with every LocationClimateMonth it creates. Each month computes its moisture index
' (rainfall over pan evaporation), its mean temperature and a temperature index from that lookup.
' LoadLocation then sums totals across months and feeds them back in order: rain index, then
' temp-rain index, then mineralisation index. Each pass needs the previous pass's total to be
' complete first.
Option Strict Off
Option Explicit On

Imports SoilMate.Data

Namespace Recommendation
Public Class LocationClimate

    ''' <summary>
    ''' Holds 13 slots, 0 to 12, filled by each row's MonthID. Months with no row stay Nothing and
    ''' are skipped in every pass. A MonthID outside 0 to 12 throws.
    ''' </summary>
    Public Month(12) As LocationClimateMonth

    Private m_dtTemperatureMineralisation As DataTable

    Private m_locationID As Long
    Private m_dtLocationClimate As DataTable

    Private m_totalRainFall As Double
    Private m_totalMoistureIndex As Double
    Private m_totalTempRainIndex As Double

    Private m_dataUtil As New DataUtil

    Public Sub New()
        ' Ascending temperature order is required by GetMineralisationIndex, which stops at the
        ' first row whose temperature reaches the mean. If the load fails, the table stays Nothing
        ' and every month's temperature index becomes 0.
        m_dtTemperatureMineralisation = m_dataUtil.getData("Ref_TemperatureMineralisation", "", 0, "Temperature", SortSequences.Ascending)
        If m_dtTemperatureMineralisation Is Nothing Then
            MessageBox.Show("Error getting Ref_TemperatureMineralisation - " & m_dataUtil.lastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
    End Sub

    Public Sub LoadLocation(ByVal LocationID As Long)
        Dim MonthID As Integer

        ' Clears all slots so that months from a previously loaded location cannot linger.
        For MonthID = 0 To 12
            Month(MonthID) = Nothing
        Next MonthID

        ' Rows are cached per location, so reloading the same ID reuses the table. On a failed
        ' read the method exits with every month left as Nothing.
        If m_dtLocationClimate Is Nothing OrElse m_locationID <> LocationID Then
            m_locationID = LocationID
            m_dtLocationClimate = m_dataUtil.getData("LocationClimate", "LocationID", LocationID)
            If m_dtLocationClimate Is Nothing Then
                MessageBox.Show("Error getting LocationClimate - " & m_dataUtil.lastError, ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        End If

        For Each dr As DataRow In m_dtLocationClimate.Rows
            MonthID = dr("MonthID")
            Month(MonthID) = New LocationClimateMonth(dr("RainFall"), dr("PanEvap"), dr("TempMax"), dr("TempMin"), m_dtTemperatureMineralisation)
        Next dr

        m_totalRainFall = 0
        m_totalMoistureIndex = 0
        For Each m As LocationClimateMonth In Month
            If Not m Is Nothing Then
                m_totalRainFall += m.RainFall
                m_totalMoistureIndex += m.MoistureIndex
            End If
        Next m

        ' Runs only after the first pass has finished, because each rain index divides by the full
        ' moisture total.
        For Each m As LocationClimateMonth In Month
            If Not m Is Nothing Then
                m.updateRainIndex(m_totalMoistureIndex)
            End If
        Next m

        m_totalTempRainIndex = 0
        For Each m As LocationClimateMonth In Month
            If Not m Is Nothing Then
                m_totalTempRainIndex += m.TempRainIndex
            End If
        Next m

        ' Two months with temp-rain indices 0.3 and 0.1 give a total of 0.4, so their
        ' mineralisation indices become 75 and 25.
        For Each m As LocationClimateMonth In Month
            If Not m Is Nothing Then
                m.updateMineralisationIndex(m_totalTempRainIndex)
            End If
        Next m
    End Sub

End Class
Public Class LocationClimateMonth
    Private m_rainFall As Decimal
    Public ReadOnly Property RainFall() As Decimal
        Get
            RainFall = m_rainFall
        End Get
    End Property

    Private m_panEvap As Decimal
    Public ReadOnly Property PanEvap() As Decimal
        Get
            PanEvap = m_panEvap
        End Get
    End Property

    Private m_tempMax As Decimal
    Public ReadOnly Property TempMax() As Decimal
        Get
            TempMax = m_tempMax
        End Get
    End Property

    Private m_tempMin As Decimal
    Public ReadOnly Property TempMin() As Decimal
        Get
            TempMin = m_tempMin
        End Get
    End Property

    Private m_moistureIndex As Double
    Public ReadOnly Property MoistureIndex() As Double
        Get
            MoistureIndex = m_moistureIndex
        End Get
    End Property

    Private m_rainIndex As Double
    Public ReadOnly Property RainIndex() As Double
        Get
            RainIndex = m_rainIndex
        End Get
    End Property

    Private m_meanTemp As Double
    Public ReadOnly Property MeanTemp() As Double
        Get
            MeanTemp = m_meanTemp
        End Get
    End Property

    Private m_tempIndexMean As Double
    Public ReadOnly Property TempIndexMean() As Double
        Get
            TempIndexMean = m_tempIndexMean
        End Get
    End Property

    Private m_tempRainIndex As Double
    Public ReadOnly Property TempRainIndex() As Double
        Get
            TempRainIndex = m_tempRainIndex
        End Get
    End Property

    Private m_mineralisationIndex As Double
    Public ReadOnly Property MineralisationIndex() As Double
        Get
            MineralisationIndex = m_mineralisationIndex
        End Get
    End Property

    Private m_dtTemperatureMineralisation As DataTable

    Public Sub New(ByVal RainFall As Decimal, ByVal PanEvap As Decimal, ByVal TempMax As Decimal, ByVal TempMin As Decimal, ByVal dtTemperatureMineralisation As DataTable)
        m_dtTemperatureMineralisation = dtTemperatureMineralisation

        m_rainFall = RainFall
        m_panEvap = PanEvap
        m_tempMax = TempMax
        m_tempMin = TempMin

        ' Zero or negative pan evaporation gives a moisture index of 0 instead of a division
        ' error.
        If m_panEvap > 0 Then
            m_moistureIndex = m_rainFall / m_panEvap
        Else
            m_moistureIndex = 0
        End If

        m_meanTemp = (m_tempMin + m_tempMax) / 2

        m_tempIndexMean = GetMineralisationIndex(m_meanTemp)

    End Sub

    ''' <summary>
    ''' Returns the index of the last row whose Temperature is below MeanTemp, or the first row's
    ''' index when none is. With rows at 10, 20 and 30, a mean of 25 returns the 20 row's index, 5
    ''' returns the 10 row's, and 35 returns the 30 row's. A missing or empty table returns 0.
    ''' </summary>
    Private Function GetMineralisationIndex(ByVal MeanTemp As Double) As Double
        Dim MineralisationIndex As Double

        If m_dtTemperatureMineralisation Is Nothing Then Exit Function
        If m_dtTemperatureMineralisation.Rows.Count = 0 Then Exit Function

        MineralisationIndex = m_dtTemperatureMineralisation.Rows(0)("MineralisationIndex")
        For Each dr As DataRow In m_dtTemperatureMineralisation.Rows

            If MeanTemp <= dr("Temperature") Then
                Exit For
            End If
            MineralisationIndex = dr("MineralisationIndex")
        Next dr

        GetMineralisationIndex = MineralisationIndex

    End Function

    Public Sub updateRainIndex(ByVal TotalMoistureIndex As Double)

        ' Gives this month's share of the total moisture, so across loaded months the shares sum
        ' to 1 when the total is positive.
        If TotalMoistureIndex > 0 Then
            m_rainIndex = m_moistureIndex / TotalMoistureIndex
        Else
            m_rainIndex = 0
        End If

        m_tempRainIndex = m_rainIndex * m_tempIndexMean
    End Sub

    Public Sub updateMineralisationIndex(ByVal TotalTempRainIndex As Double)

        If TotalTempRainIndex > 0 Then
            ' Expresses the month as a percentage of the total, so loaded months sum to 100
            ' whenever the total is positive.
            m_mineralisationIndex = (m_tempRainIndex / TotalTempRainIndex) * 100.0
        Else
            m_mineralisationIndex = 0
        End If
    End Sub

End Class
End Namespace
