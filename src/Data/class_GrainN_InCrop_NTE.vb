' Supplies crop growth-stage choices for a combo box and turns the chosen stage, or a target grain
' protein, into NTE figures. ValueAndText pairs an enum value with display text, so
' populateGrowthStage can fill the combo and returnNTEFromGrowthStage can read the selected item's
' Value back and map it to a fixed NTE number. returnNTENonInCropN queries the database instead.
' It finds the crop's CropLocation row, then for each of three protein targets takes the first
' CropLocationNEfficency row at or above that protein and scales NFertUseEfficency times
' NHarvestIndex. The CropType numbers are the CropID values every method here switches on.
Imports System.Globalization

Namespace Data
''' <summary>
''' Holds any value beside its display text; because ToString returns the text, a combo box shows
''' the text while code reads Value from SelectedItem.
''' </summary>
Public Class ValueAndText
#Region " Class Level Variables "
    Private _value As Object
    Private _text As String
#End Region

#Region " Constructor (Value, Text) "
    Public Sub New(ByVal value As Object, ByVal text As String)
        _value = value
        _text = text
    End Sub
#End Region

#Region " Properties - value and text "
    Public Property Value() As Object
        Get
            Return _value
        End Get
        Set(ByVal val As Object)
            _value = val
        End Set
    End Property
    Public Property Text() As String
        Get
            Return _text
        End Get
        Set(ByVal val As String)
            _text = val
        End Set
    End Property
#End Region

#Region " Overrides "
    ''' <summary>
    ''' A ComboBox displays each item through ToString, so changing this return changes the visible
    ''' labels.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return _text
    End Function
#End Region
End Class
Public Class GrainN
    Private m_tmpHI As Int32 = 0
    ''' <summary>
    ''' These numbers must match the CropID passed to populateGrowthStage,
    ''' returnTemporaryHarvestIndex and returnNTENonInCropN; for example, CropID 10 takes the canola
    ''' branches.
    ''' </summary>
    Public Enum CropType
        WinterCereal = 2
        Canola = 10
    End Enum
    ''' <summary>
    ''' Cereal members use codes 13 to 47 and canola members use day counts 40 to 130, and no two
    ''' members share a number. That lets one Select Case in returnNTEFromGrowthStage handle both
    ''' crops.
    ''' </summary>
    Public Enum GrowthStages
        WinterCereal_3Leaf = 13
        WinterCereal_1Tiller = 21
        WinterCereal_5Tiller = 25
        WinterCereal_7Tiller = 27
        WinterCereal_PseudoStemErect = 30
        WinterCereal_1stNode = 31
        WinterCereal_2ndNode = 32
        WinterCereal_FlagLeafVisible = 38
        WinterCereal_FlagLeafExtending = 41
        WinterCereal_StartBooting = 47

        Canola_40Days = 40
        Canola_50Days = 50
        Canola_60Days = 60
        Canola_70Days = 70
        Canola_80Days = 80
        Canola_90Days = 90
        Canola_100Days = 100
        Canola_110Days = 110
        Canola_120Days = 120
        Canola_130Days = 130

    End Enum
    Public Enum DaysAfterEmergence
        Days040 = 40
        Days050 = 50
        Days060 = 60
        Days070 = 70
        Days080 = 80
        Days090 = 90
        Days100 = 100
        Days110 = 110
        Days120 = 120
        Days130 = 130
    End Enum
    ''' <summary>
    ''' Items are appended without clearing the combo, so a second call lists every stage twice. Any
    ''' CropID other than 2 or 10 adds nothing. Each item's Value is a GrowthStages member, which
    ''' returnNTEFromGrowthStage reads back.
    ''' </summary>
    Public Shared Sub populateGrowthStage(ByVal growthStageCombo As ComboBox, ByVal CropID As Int32)
        Select Case CropID
            Case CropType.WinterCereal
                growthStageCombo.Items.Add(New ValueAndText(GrainN.GrowthStages.WinterCereal_3Leaf, "3 leaf"))
                growthStageCombo.Items.Add(New ValueAndText(GrainN.GrowthStages.WinterCereal_1Tiller, "Mainshoot - 1 tiller"))
                growthStageCombo.Items.Add(New ValueAndText(GrainN.GrowthStages.WinterCereal_5Tiller, "Mainshoot - 5 tillers"))
                growthStageCombo.Items.Add(New ValueAndText(GrainN.GrowthStages.WinterCereal_7Tiller, "Mainshoot - 7 tillers"))
                growthStageCombo.Items.Add(New ValueAndText(GrainN.GrowthStages.WinterCereal_PseudoStemErect, "Pseudo stem erect"))
                growthStageCombo.Items.Add(New ValueAndText(GrainN.GrowthStages.WinterCereal_1stNode, "1st node"))
                growthStageCombo.Items.Add(New ValueAndText(GrainN.GrowthStages.WinterCereal_2ndNode, "2nd node"))
                growthStageCombo.Items.Add(New ValueAndText(GrainN.GrowthStages.WinterCereal_FlagLeafVisible, "Flag leaf just visible"))
                growthStageCombo.Items.Add(New ValueAndText(GrainN.GrowthStages.WinterCereal_FlagLeafExtending, "Flag leaf extending"))
                growthStageCombo.Items.Add(New ValueAndText(GrainN.GrowthStages.WinterCereal_StartBooting, "Start of booting"))
            Case CropType.Canola
                growthStageCombo.Items.Add(New ValueAndText(GrainN.GrowthStages.Canola_40Days, "40 days after emergence"))
                growthStageCombo.Items.Add(New ValueAndText(GrainN.GrowthStages.Canola_50Days, "50 days after emergence"))
                growthStageCombo.Items.Add(New ValueAndText(GrainN.GrowthStages.Canola_60Days, "60 days after emergence"))
                ' Only the 70, 80 and 100 day items show a stage name; their enum value still
                ' holds the day count.
                growthStageCombo.Items.Add(New ValueAndText(GrainN.GrowthStages.Canola_70Days, "Rosetting")) '70 days after emergence
                growthStageCombo.Items.Add(New ValueAndText(GrainN.GrowthStages.Canola_80Days, "Stem elongation")) '80 days after emergence
                growthStageCombo.Items.Add(New ValueAndText(GrainN.GrowthStages.Canola_90Days, "90 days after emergence"))
                growthStageCombo.Items.Add(New ValueAndText(GrainN.GrowthStages.Canola_100Days, "Flowering")) '100 days after emergence
                growthStageCombo.Items.Add(New ValueAndText(GrainN.GrowthStages.Canola_110Days, "110 days after emergence"))
                growthStageCombo.Items.Add(New ValueAndText(GrainN.GrowthStages.Canola_120Days, "120 days after emergence"))
                growthStageCombo.Items.Add(New ValueAndText(GrainN.GrowthStages.Canola_130Days, "130 days after emergence"))

        End Select

    End Sub
    ''' <summary>
    ''' Result record of returnNTENonInCropN, which fills NTE, NTELow, NTEHigh and HI and leaves
    ''' Protein and Yield at zero.
    ''' </summary>
    Public Structure GrainExtraInfo
        Public NTE As Decimal
        Public NTELow As Decimal
        Public NTEHigh As Decimal
        Public HI As Decimal
        Public Protein As Decimal
        Public Yield As Decimal
    End Structure
    ''' <summary>
    ''' Fixed percentage per crop: 45 for CropID 2, 30 for CropID 10, and 0 for anything else.
    ''' </summary>
    Public Shared Function returnTemporaryHarvestIndex(ByVal CropID As Int32) As Int32
        Select Case CropID
            Case CropType.WinterCereal : Return 45
            Case CropType.Canola : Return 30
            Case Else : Return 0
        End Select
    End Function

    ''' <summary>
    ''' Reads the selected item's value late-bound, so the combo must hold ValueAndText items with a
    ''' GrowthStages value, as populateGrowthStage adds them. No selection returns 0. For example,
    ''' "Flag leaf extending" (41) lands in the group that returns 50.
    ''' </summary>
    Public Shared Function returnNTEFromGrowthStage(ByVal growthStageCombo As ComboBox) As Int32
        If growthStageCombo.SelectedItem Is DBNull.Value Or growthStageCombo.SelectedItem Is Nothing Then
            Return 0
        End If
        Select Case CType(growthStageCombo.SelectedItem.value, GrainN.GrowthStages)
            Case GrainN.GrowthStages.WinterCereal_3Leaf _
                    , GrainN.GrowthStages.WinterCereal_1Tiller _
                    , GrainN.GrowthStages.WinterCereal_5Tiller _
                    , GrainN.GrowthStages.WinterCereal_StartBooting : Return 50
            Case GrainN.GrowthStages.WinterCereal_7Tiller _
                , GrainN.GrowthStages.WinterCereal_2ndNode _
                , GrainN.GrowthStages.WinterCereal_FlagLeafVisible : Return 55
            Case GrainN.GrowthStages.WinterCereal_PseudoStemErect _
                , GrainN.GrowthStages.WinterCereal_1stNode : Return 60
            Case _
                GrainN.GrowthStages.Canola_40Days _
                , GrainN.GrowthStages.Canola_50Days _
                , GrainN.GrowthStages.Canola_60Days _
                , GrainN.GrowthStages.Canola_110Days : Return 45
            ' Cases are grouped by result, not by crop: cereal 41 and canola 70 and 100 days all
            ' give 50.
            Case GrainN.GrowthStages.WinterCereal_FlagLeafExtending _
                , GrainN.GrowthStages.Canola_70Days _
                , GrainN.GrowthStages.Canola_100Days : Return 50
            Case GrainN.GrowthStages.Canola_80Days _
                , GrainN.GrowthStages.Canola_90Days : Return 55
            Case GrainN.GrowthStages.Canola_120Days _
                , GrainN.GrowthStages.Canola_130Days : Return 40
            ' Any value without a case returns 0, the same as no selection.
            Case Else : Return 0
        End Select
    End Function

    ''' <summary>
    ''' Exposes the instance field m_tmpHI, which starts at 0; the shared
    ''' returnTemporaryHarvestIndex does not set it.
    ''' </summary>
    Public ReadOnly Property TempHarvestIndex() As Int32
        Get
            Return m_tmpHI
        End Get
    End Property
    ''' <summary>
    ''' Parses with the invariant culture and writes the decimal back in invariant form, so only a
    ''' number or the word NULL is put into the SQL. "12.5" gives "12.5", while "12,5" or an empty
    ''' string gives NULL. GrainProtein &gt;= NULL matches no row, so that result stays 0.
    ''' </summary>
    Private Shared Function toSqlNumber(ByVal value As String) As String
        Dim number As Decimal
        If Decimal.TryParse(value, NumberStyles.Float, CultureInfo.InvariantCulture, number) Then
            Return number.ToString(CultureInfo.InvariantCulture)
        End If
        Return "NULL"
    End Function
    ''' <summary>
    ''' Runs four queries in order; the last three depend on the CropLocationID found by the first.
    ''' Each NTE is NFertUseEfficency × NHarvestIndex × 100, rounded to a whole number. For example,
    ''' 0.6 and 0.75 give 45 and an HI of 75. A value whose lookup finds no row stays 0.
    ''' </summary>
    Public Shared Function returnNTENonInCropN(ByVal myCropID As Int32, ByVal myTargetProtein As String, ByVal myTargetProteinLow As String, ByVal myTargetProteinHigh As String) As GrainN.GrainExtraInfo
        Dim dt As DataTable
        Dim R As DataRow
        Dim cmd As String
        Dim cropLocationID As Int32

        Dim upperNTE As Decimal
        Dim NTE As Decimal
        Dim lowerNTE As Decimal
        Dim HI As Decimal
        Dim db As New DataUtil

        ' If no row or a null table comes back, cropLocationID keeps its default of 0, and the
        ' three efficiency queries then search with 0.
        cmd = "SELECT Top 1 * FROM CropLocation"
        cmd &= " WHERE CropID = " & myCropID.ToString

        dt = db.getData(cmd)
        If dt Is Nothing Then
        ElseIf dt.Rows.Count > 1 Then
            MessageBox.Show("Error getting CropLocation - To many entries ", ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        ElseIf dt.Rows.Count = 1 Then
            R = dt.Rows(0)
            cropLocationID = R("CropLocationID")
        End If

        'CropLocationNEfficency
        cmd = "SELECT Top 1 * FROM CropLocationNEfficency"
        cmd = (cmd & (" WHERE CropLocationID = " & cropLocationID))
        ' Top 1 with ORDER BY GrainProtein picks the lowest tabulated protein at or above the
        ' target, which is the next step up. A target above every row finds nothing, so NTE and HI
        ' stay 0.
        cmd = (cmd & (" AND  GrainProtein >= " & toSqlNumber(myTargetProtein)))
        cmd = (cmd & " ORDER BY GrainProtein")
        dt = db.getData(cmd)
        If dt Is Nothing Then
        ElseIf dt.Rows.Count = 1 Then
            R = dt.Rows(0)
            ' Math.Round with 0 digits rounds halves to even, so 44.5 becomes 44 and 45.5 becomes
            ' 46.
            NTE = Math.Round(R("NFertUseEfficency") * R("NHarvestIndex") * 100, 0)
            ' HI is not rounded, so 0.755 gives 75.5; it is taken only from the main target's row.
            HI = R("NHarvestIndex") * 100
        End If
        ' get hi/NFertUseEfficency
        cmd = "SELECT Top 1 * FROM CropLocationNEfficency"
        cmd = (cmd & (" WHERE CropLocationID = " & cropLocationID))
        ' The same lookup for the low protein target supplies NTELow.
        cmd = (cmd & (" AND  GrainProtein >= " & toSqlNumber(myTargetProteinLow)))
        cmd = (cmd & " ORDER BY GrainProtein")
        dt = db.getData(cmd)

        If dt Is Nothing Then
        ElseIf dt.Rows.Count = 1 Then
            R = dt.Rows(0)
            lowerNTE = Math.Round(R("NFertUseEfficency") * R("NHarvestIndex") * 100, 0)
        End If
        ' get hi/NFertUseEfficency
        cmd = "SELECT Top 1 * FROM CropLocationNEfficency"
        cmd = (cmd & (" WHERE CropLocationID = " & cropLocationID))
        ' The same lookup for the high protein target supplies NTEHigh.
        cmd = (cmd & (" AND  GrainProtein >= " & toSqlNumber(myTargetProteinHigh)))
        cmd = (cmd & " ORDER BY GrainProtein")
        dt = db.getData(cmd)

        If dt Is Nothing Then
        ElseIf dt.Rows.Count = 1 Then
            R = dt.Rows(0)
            upperNTE = Math.Round(R("NFertUseEfficency") * R("NHarvestIndex") * 100, 0)
        End If
        Dim myInfo As New GrainN.GrainExtraInfo
        myInfo.NTEHigh = upperNTE
        myInfo.HI = HI
        myInfo.NTE = NTE
        myInfo.NTELow = lowerNTE

        Return myInfo
    End Function
    ''' <summary>
    ''' Reuses the GrowthStages number wherever a cereal stage exists and adds 24, 37 and 39, which
    ''' have no GrowthStages member. Passed to returnNTEFromGrowthStage, those three would fall to
    ''' Case Else and give 0.
    ''' </summary>
    Public Enum ZaddocksDecimalCode
        Zaddock13 = GrainN.GrowthStages.WinterCereal_3Leaf
        Zaddock21 = GrainN.GrowthStages.WinterCereal_1Tiller
        Zaddock24 = 24
        Zaddock25 = GrainN.GrowthStages.WinterCereal_5Tiller
        Zaddock27 = GrainN.GrowthStages.WinterCereal_7Tiller
        Zaddock30 = GrainN.GrowthStages.WinterCereal_PseudoStemErect
        Zaddock31 = GrainN.GrowthStages.WinterCereal_1stNode
        Zaddock32 = GrainN.GrowthStages.WinterCereal_2ndNode
        Zaddock37 = 37
        Zaddock38 = GrainN.GrowthStages.WinterCereal_FlagLeafVisible
        Zaddock39 = 39
        Zaddock41 = GrainN.GrowthStages.WinterCereal_FlagLeafExtending
        Zaddock47 = GrainN.GrowthStages.WinterCereal_StartBooting

    End Enum
    Public Structure InCropN
        Public MainID As Int32
        Public GrowthStageType As String
        Public GrowthStageDescription As String
        Public PctEstimatedNWholeTops As Decimal
        Public PctTotalDM As Decimal
        Public EstimatedDMAboveGround As Decimal
        Public EstimatedNTops As Decimal
        Public NRequired As Decimal
    End Structure

End Class
End Namespace
