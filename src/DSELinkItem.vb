' Defines the abstract base for a livestock entry: it holds optional attributes, records which
' ones changed since the last reset, stores them as XML attributes, and turns a derived type's DSE
' into a monthly biomass figure. Each attribute pairs a nullable typed property, whose setter goes
' through GetValueModified to raise that field's flag, with a string property that XmlSerializer
' reads and writes. Each also has an overridable Has flag that derived types can turn on when the
' attribute applies to them. The constructor and SetModified clear all flags together. Shared
' functions turn each enum into ComboItem lists.
Imports System.Xml.Serialization

''' <summary>
''' XmlSerializer must be told every concrete subclass, so that a DSELinkItem reference holding any
''' of these types can be written and read back. A new subclass needs its own entry here.
''' </summary>
<XmlInclude(GetType(DSELinkItem_WeanedCalves))>
<XmlInclude(GetType(DSELinkItem_Bulls))>
<XmlInclude(GetType(DSELinkItem_Yearlings))>
<XmlInclude(GetType(DSELinkItem_DryCowsOrStoreSteers))>
<XmlInclude(GetType(DSELinkItem_PregnantCowsOrHeifers))>
<XmlInclude(GetType(DSELinkItem_LactatingCows))>
<XmlInclude(GetType(DSELinkItem_CowsWithCalf))>
<XmlInclude(GetType(DSELinkItem_Weaners))>
<XmlInclude(GetType(DSELinkItem_DryEwesOrWethers))>
<XmlInclude(GetType(DSELinkItem_PregnanatEwes))>
<XmlInclude(GetType(DSELinkItem_EwesWithLambsAtFoot))>
<XmlInclude(GetType(DSELinkItem_Rams))>
Public MustInherit Class DSELinkItem

#Region "Enumerated Types"
    Enum DSELinkItemTypes
        BeefDairy = 0
        Sheep = 1
    End Enum

    '
    '   BEEF/DAIRY
    '
    Enum GrowthRates_BeefDairy
        ''' <summary>
        ''' Member values are list positions, not the rates themselves: Rate_500 is stored as 1. The
        ''' _str properties write these integers to XML, so renumbering or reordering members would
        ''' change what saved files mean.
        ''' </summary>
        Rate_0 = 0
        Rate_500 = 1
        Rate_1000 = 2
    End Enum
    Enum GrowthRates_BeefDairy2
        Rate_500 = 0
        Rate_1000 = 1
    End Enum
    Enum PeakMilkPcnts
        Pcnt_40 = 0
        Pcnt_60 = 1
        Pcnt_80 = 2
        Pcnt_100 = 3
    End Enum
    Enum CalfAges
        Age0_3 = 0
        Age4_9 = 1
    End Enum
    Enum SinglesTwins
        Singles = 0
        Twins = 1
    End Enum

    '
    '   Sheep
    '
    Enum GrowthRates_Sheep
        Rate_0 = 0
        Rate_50 = 1
        Rate_100 = 2
    End Enum
    Enum GrowthRates_Sheep2
        Rate_100 = 0
        Rate_Greater_than_100 = 1
    End Enum

    '   ComboItem
    Class ComboItem
        ''' <summary>
        ''' Item is the display text built by the ComboItems functions below, and Value is the
        ''' enum's integer value.
        ''' </summary>
        Public Item As String
        Public Value As Integer
    End Class
#End Region

#Region "Properties"

#Region "Constructors"
    ''' <summary>
    ''' Starts every instance, including those XmlSerializer creates, with all modified flags
    ''' cleared. Later sets through the typed properties then show edits made after construction.
    ''' </summary>
    Sub New()
        SetModified()
    End Sub
#End Region

#Region "MustOverrides"
    ''' <summary>
    ''' These three members are XmlIgnore, so each derived type computes them rather than storing
    ''' them. BiomassRequired depends on the DSE value.
    ''' </summary>
    <XmlIgnore()> _
    Public MustOverride ReadOnly Property DSELinkItemType() As DSELinkItemTypes
    <XmlIgnore()> _
    Public MustOverride ReadOnly Property Name() As String
    <XmlIgnore()> _
    Public MustOverride ReadOnly Property DSE() As Decimal
#End Region

#Region "Members"

#Region "StockNumber"
    ''' <summary>
    ''' The stored value is Nothing when unset. The paired flag only becomes True through
    ''' GetValueModified and only goes back to False through SetModified.
    ''' </summary>
    Protected m_stockNumber As Integer?
    Protected m_stockNumber_modified As Boolean
    <XmlIgnore()> _
    Public Property StockNumber() As Integer?
        Get
            Return m_stockNumber
        End Get
        Set(ByVal Value As Integer?)
            ' GetValueModified returns the new value unchanged and may set the ByRef flag.
            ' Assigning a value equal to the current one leaves the flag as it was.
            m_stockNumber = GetValueModified(Value, m_stockNumber, m_stockNumber_modified)
        End Set
    End Property
    ''' <summary>
    ''' This is the form XmlSerializer uses. Nothing in the getter leaves the attribute out of the
    ''' XML when the number is unset.
    ''' </summary>
    <XmlAttribute("StockNumber")> _
    Public Property StockNumber_str() As String
        Get
            If m_stockNumber.HasValue Then
                Return m_stockNumber.Value.ToString
            End If
            Return Nothing
        End Get
        Set(ByVal Value As String)
            ' This writes the field directly instead of going through GetValueModified, so values
            ' loaded from XML never raise the modified flag. The conversion is done by
            ' Data.DataUtil.convNullableInteger.
            m_stockNumber = Data.DataUtil.convNullableInteger(Value)
        End Set
    End Property
    <XmlIgnore()> _
    Public ReadOnly Property StockNumber_modified() As Boolean
        Get
            Return m_stockNumber_modified
        End Get
    End Property
#End Region

#Region "Liveweight"
    Protected m_liveweight As Integer?
    Protected m_liveweight_modified As Boolean
    <XmlIgnore()> _
    Public Property Liveweight() As Integer?
        Get
            Return m_liveweight
        End Get
        Set(ByVal Value As Integer?)
            m_liveweight = GetValueModified(Value, m_liveweight, m_liveweight_modified)
        End Set
    End Property
    <XmlAttribute("Liveweight")> _
    Public Property Liveweight_str() As String
        Get
            If m_liveweight.HasValue Then
                Return m_liveweight.Value.ToString
            End If
            Return Nothing
        End Get
        Set(ByVal Value As String)
            m_liveweight = Data.DataUtil.convNullableInteger(Value)
        End Set
    End Property
    <XmlIgnore()> _
    Public ReadOnly Property Liveweight_modified() As Boolean
        Get
            Return m_liveweight_modified
        End Get
    End Property
#End Region

#Region "GrowthRate_BeefDairy"
    Protected m_growthRate_BeefDairy As GrowthRates_BeefDairy?
    Protected m_growthRate_BeefDairy_modified As Boolean
    <XmlIgnore()> _
    Public Property GrowthRate_BeefDairy() As GrowthRates_BeefDairy?
        Get
            Return m_growthRate_BeefDairy
        End Get
        Set(ByVal Value As GrowthRates_BeefDairy?)
            m_growthRate_BeefDairy = GetValueModified(Value, m_growthRate_BeefDairy, m_growthRate_BeefDairy_modified)
        End Set
    End Property
    <XmlAttribute("GrowthRate_BeefDairy")> _
    Public Property GrowthRate_BeefDairy_str() As String
        Get
            If m_growthRate_BeefDairy.HasValue Then
                ' This returns the enum's integer position turned into text, not the member name.
                ' For example, Rate_1000 is written as "2".
                Return CInt(m_growthRate_BeefDairy.Value)
            End If
            Return Nothing
        End Get
        Set(ByVal value As String)
            ' The integer read from XML is assigned back to the nullable enum and is not checked
            ' against the defined members. Like the other _str setters, it does not touch the
            ' modified flag.
            m_growthRate_BeefDairy = Data.DataUtil.convNullableInteger(value)
        End Set
    End Property
    <XmlIgnore()> _
    Public ReadOnly Property GrowthRate_BeefDairy_modified() As Boolean
        Get
            Return m_growthRate_BeefDairy_modified
        End Get
    End Property
    ''' <summary>
    ''' This defaults to False. A derived type overrides it to say that this attribute applies to
    ''' that kind of stock, for example to decide whether the field is shown.
    ''' </summary>
    <XmlIgnore()> _
    Public Overridable ReadOnly Property HasGrowthRate_BeefDairy() As Boolean
        Get
            Return False
        End Get
    End Property
#End Region

#Region "GrowthRate_BeefDairy2"
    Protected m_growthRate_BeefDairy2 As GrowthRates_BeefDairy2?
    Protected m_growthRate_BeefDairy2_modified As Boolean
    <XmlIgnore()> _
    Public Property GrowthRate_BeefDairy2() As GrowthRates_BeefDairy2?
        Get
            Return m_growthRate_BeefDairy2
        End Get
        Set(ByVal Value As GrowthRates_BeefDairy2?)
            m_growthRate_BeefDairy2 = GetValueModified(Value, m_growthRate_BeefDairy2, m_growthRate_BeefDairy2_modified)
        End Set
    End Property
    <XmlAttribute("GrowthRate_BeefDairy2")> _
    Public Property GrowthRate_BeefDairy2_str() As String
        Get
            If m_growthRate_BeefDairy2.HasValue Then
                Return CInt(m_growthRate_BeefDairy2.Value)
            End If
            Return Nothing
        End Get
        Set(ByVal value As String)
            m_growthRate_BeefDairy2 = Data.DataUtil.convNullableInteger(value)
        End Set
    End Property
    <XmlIgnore()> _
    Public ReadOnly Property GrowthRate_BeefDairy2_modified() As Boolean
        Get
            Return m_growthRate_BeefDairy2_modified
        End Get
    End Property
    <XmlIgnore()> _
    Public Overridable ReadOnly Property HasGrowthRate_BeefDairy2() As Boolean
        Get
            Return False
        End Get
    End Property
#End Region

#Region "GrowthRate_Sheep"
    Protected m_growthRate_Sheep As GrowthRates_Sheep?
    Protected m_growthRate_Sheep_modified As Boolean
    <XmlIgnore()> _
    Public Property GrowthRate_Sheep() As GrowthRates_Sheep?
        Get
            Return m_growthRate_Sheep
        End Get
        Set(ByVal Value As GrowthRates_Sheep?)
            m_growthRate_Sheep = GetValueModified(Value, m_growthRate_Sheep, m_growthRate_Sheep_modified)
        End Set
    End Property
    <XmlAttribute("GrowthRate_Sheep")> _
    Public Property GrowthRate_Sheep_str() As String
        Get
            If m_growthRate_Sheep.HasValue Then
                Return CInt(m_growthRate_Sheep.Value)
            End If
            Return Nothing
        End Get
        Set(ByVal value As String)
            m_growthRate_Sheep = Data.DataUtil.convNullableInteger(value)
        End Set
    End Property
    <XmlIgnore()> _
    Public ReadOnly Property GrowthRate_Sheep_modified() As Boolean
        Get
            Return m_growthRate_Sheep_modified
        End Get
    End Property
    <XmlIgnore()> _
    Public Overridable ReadOnly Property HasGrowthRate_Sheep() As Boolean
        Get
            Return False
        End Get
    End Property
#End Region

#Region "GrowthRate_Sheep2"
    Protected m_growthRate_Sheep2 As GrowthRates_Sheep2?
    Protected m_growthRate_Sheep2_modified As Boolean
    <XmlIgnore()> _
    Public Property GrowthRate_Sheep2() As GrowthRates_Sheep2?
        Get
            Return m_growthRate_Sheep2
        End Get
        Set(ByVal Value As GrowthRates_Sheep2?)
            m_growthRate_Sheep2 = GetValueModified(Value, m_growthRate_Sheep2, m_growthRate_Sheep2_modified)
        End Set
    End Property
    <XmlAttribute("GrowthRate_Sheep2")> _
    Public Property GrowthRate_Sheep2_str() As String
        Get
            If m_growthRate_Sheep2.HasValue Then
                Return CInt(m_growthRate_Sheep2.Value)
            End If
            Return Nothing
        End Get
        Set(ByVal value As String)
            m_growthRate_Sheep2 = Data.DataUtil.convNullableInteger(value)
        End Set
    End Property
    <XmlIgnore()> _
    Public ReadOnly Property GrowthRate_Sheep2_modified() As Boolean
        Get
            Return m_growthRate_Sheep2_modified
        End Get
    End Property
    <XmlIgnore()> _
    Public Overridable ReadOnly Property HasGrowthRate_Sheep2() As Boolean
        Get
            Return False
        End Get
    End Property
#End Region

#Region "PeakMilkPcnt"
    Protected m_peakMilkPcnt As PeakMilkPcnts?
    Protected m_peakMilkPcnt_modified As Boolean
    <XmlIgnore()> _
    Public Property PeakMilkPcnt() As PeakMilkPcnts?
        Get
            Return m_peakMilkPcnt
        End Get
        Set(ByVal Value As PeakMilkPcnts?)
            m_peakMilkPcnt = GetValueModified(Value, m_peakMilkPcnt, m_peakMilkPcnt_modified)
        End Set
    End Property
    <XmlAttribute("PeakMilkPcnt")> _
    Public Property PeakMilkPcnt_str() As String
        Get
            If m_peakMilkPcnt.HasValue Then
                Return CInt(m_peakMilkPcnt.Value)
            End If
            Return Nothing
        End Get
        Set(ByVal value As String)
            m_peakMilkPcnt = Data.DataUtil.convNullableInteger(value)
        End Set
    End Property
    <XmlIgnore()> _
    Public ReadOnly Property PeakMilkPcnt_modified() As Boolean
        Get
            Return m_peakMilkPcnt_modified
        End Get
    End Property
    <XmlIgnore()> _
    Public Overridable ReadOnly Property HasPeakMilkPcnt() As Boolean
        Get
            Return False
        End Get
    End Property
#End Region

#Region "CalfAge"
    Protected m_calfAge As CalfAges?
    Protected m_calfAge_modified As Boolean
    <XmlIgnore()> _
    Public Property CalfAge() As CalfAges?
        Get
            Return m_calfAge
        End Get
        Set(ByVal Value As CalfAges?)
            m_calfAge = GetValueModified(Value, m_calfAge, m_calfAge_modified)
        End Set
    End Property
    <XmlAttribute("CalfAge")> _
    Public Property CalfAge_str() As String
        Get
            If m_calfAge.HasValue Then
                Return CInt(m_calfAge.Value)
            End If
            Return Nothing
        End Get
        Set(ByVal value As String)
            m_calfAge = Data.DataUtil.convNullableInteger(value)
        End Set
    End Property
    <XmlIgnore()> _
    Public ReadOnly Property CalfAge_modified() As Boolean
        Get
            Return m_calfAge_modified
        End Get
    End Property
    <XmlIgnore()> _
    Public Overridable ReadOnly Property HasCalfAge() As Boolean
        Get
            Return False
        End Get
    End Property
#End Region

#Region "SinglesTwins"
    Protected m_singleTwin As SinglesTwins?
    Protected m_singleTwin_modified As Boolean
    <XmlIgnore()> _
    Public Property SingleTwin() As SinglesTwins?
        Get
            Return m_singleTwin
        End Get
        Set(ByVal Value As SinglesTwins?)
            m_singleTwin = GetValueModified(Value, m_singleTwin, m_singleTwin_modified)
        End Set
    End Property
    <XmlAttribute("SingleTwin")> _
    Public Property SingleTwin_str() As String
        Get
            If m_singleTwin.HasValue Then
                Return CInt(m_singleTwin.Value)
            End If
            Return Nothing
        End Get
        Set(ByVal value As String)
            m_singleTwin = Data.DataUtil.convNullableInteger(value)
        End Set
    End Property
    <XmlIgnore()> _
    Public ReadOnly Property SingleTwin_modified() As Boolean
        Get
            Return m_singleTwin_modified
        End Get
    End Property
    <XmlIgnore()> _
    Public Overridable ReadOnly Property HasSingleTwin() As Boolean
        Get
            Return False
        End Get
    End Property
#End Region

#End Region

#End Region

#Region "Helpers"

    '   BiomassRequired
    Public Function BiomassRequired() As Decimal
        ' The DSE is divided by 0.65, multiplied by 365 and divided by 12. For DSE 1 that gives 1
        ' / 0.65 ≈ 1.5385, then × 365 ≈ 561.54, then / 12 ≈ 46.79. The literal 0.65 is a Double,
        ' so the sum is worked out in Double and turned back into Decimal when stored in dResult.
        Dim dResult As Decimal

        '   DSE to kg DM
        dResult = DSE / 0.65 * 365 / 12

        Return dResult
    End Function
    
    '   GetValueModified
    '   ---------------
    Private Function GetValueModified(ByVal NewValue As Integer?, ByVal OldValue As Integer?, ByRef Modified As Boolean) As Integer?
        ' This sets Modified only when the value really changes. If both values are present and
        ' differ, the flag is set; if exactly one is present (set or cleared), the flag is set; if
        ' both are Nothing or both are equal, it is left alone. It never sets the flag back to
        ' False. The enum-typed setters pass their values through this Integer? signature and get
        ' the same value back.
        If OldValue.HasValue And NewValue.HasValue Then
            If Not OldValue.Value = NewValue.Value Then
                Modified = True
            End If
        ElseIf OldValue.HasValue Or NewValue.HasValue Then
            ' This branch is reached only when exactly one side has a value, because the case
            ' where both have one is handled above. For example, old Nothing and new 5 sets the
            ' flag, and old 5 and new Nothing also sets it.
            Modified = True
        End If

        ' The new value is always returned, whether or not it changed, so callers can assign the
        ' result straight to their field.
        GetValueModified = NewValue
    End Function

    '   SetModified
    '   -----------
    Public Sub SetModified(Optional ByVal State As Boolean = False)
        ' With no argument this clears every flag, and passing True marks every field modified.
        ' Any new attribute added to the class must get its flag added here, or a reset will leave
        ' it out.
        m_stockNumber_modified = State
        m_liveweight_modified = State
        m_growthRate_BeefDairy_modified = State
        m_growthRate_BeefDairy2_modified = State
        m_growthRate_Sheep_modified = State
        m_growthRate_Sheep2_modified = State
        m_peakMilkPcnt_modified = State
        m_calfAge_modified = State
        m_singleTwin_modified = State
    End Sub
#End Region

#Region "ComboItems"

    Public Shared Function getGrowthRates_BeefDairy() As List(Of ComboItem)
        Dim cbiList As New List(Of ComboItem)
        ' Enum.GetValues returns members in order of their values, so the list follows the enum
        ' order. Remove(0, 5) strips the five-character "Rate_" prefix, so Rate_500 becomes the
        ' label "500" with value 1.
        For Each growthRate As GrowthRates_BeefDairy In System.Enum.GetValues(GetType(GrowthRates_BeefDairy))
            cbiList.Add(New ComboItem() With {.Item = growthRate.ToString.Remove(0, 5), .Value = growthRate})
        Next growthRate
        Return cbiList
    End Function

    Public Shared Function getGrowthRates_BeefDairy2() As List(Of ComboItem)
        Dim cbiList As New List(Of ComboItem)
        ' This works the same way as the beef/dairy list above. The two members give labels "500"
        ' and "1000" with values 0 and 1.
        For Each growthRate As GrowthRates_BeefDairy2 In System.Enum.GetValues(GetType(GrowthRates_BeefDairy2))
            cbiList.Add(New ComboItem() With {.Item = growthRate.ToString.Remove(0, 5), .Value = growthRate})
        Next growthRate
        Return cbiList
    End Function

    Public Shared Function getGrowthRates_Sheep() As List(Of ComboItem)
        Dim cbiList As New List(Of ComboItem)
        ' The sheep rates come out as labels "0", "50" and "100", with values 0, 1 and 2.
        For Each growthRate As GrowthRates_Sheep In System.Enum.GetValues(GetType(GrowthRates_Sheep))
            cbiList.Add(New ComboItem() With {.Item = growthRate.ToString.Remove(0, 5), .Value = growthRate})
        Next growthRate
        Return cbiList
    End Function

    Public Shared Function getGrowthRates_Sheep2() As List(Of ComboItem)
        Dim cbiList As New List(Of ComboItem)
        For Each growthRate As GrowthRates_Sheep2 In System.Enum.GetValues(GetType(GrowthRates_Sheep2))
            ' Stripping the prefix from this member would leave "Greater_than_100", so it gets a
            ' hand-written label instead.
            If growthRate = GrowthRates_Sheep2.Rate_Greater_than_100 Then
                cbiList.Add(New ComboItem() With {.Item = "> 100", .Value = growthRate})
            Else
                cbiList.Add(New ComboItem() With {.Item = growthRate.ToString.Remove(0, 5), .Value = growthRate})
            End If
        Next growthRate
        Return cbiList
    End Function

    Public Shared Function getPeakMilkPcnts() As List(Of ComboItem)
        Dim cbiList As New List(Of ComboItem)
        For Each peakPcnt As PeakMilkPcnts In System.Enum.GetValues(GetType(PeakMilkPcnts))
            ' "Pcnt_" is also five characters long, so Pcnt_80 becomes the label "80" with value
            ' 2.
            cbiList.Add(New ComboItem() With {.Item = peakPcnt.ToString.Remove(0, 5), .Value = peakPcnt})
        Next peakPcnt
        Return cbiList
    End Function

    Public Shared Function getCalfAges() As List(Of ComboItem)
        Dim cbiList As New List(Of ComboItem)
        For Each age As CalfAges In System.Enum.GetValues(GetType(CalfAges))
            ' Stripping five characters from "Age0_3" would leave only "3", so the known members
            ' get explicit range labels. Case Else covers any member added later, using the same
            ' prefix stripping.
            Select Case age
                Case CalfAges.Age0_3
                    cbiList.Add(New ComboItem() With {.Item = "0-3", .Value = age})
                Case CalfAges.Age4_9
                    cbiList.Add(New ComboItem() With {.Item = "4-9", .Value = age})
                Case Else
                    cbiList.Add(New ComboItem() With {.Item = age.ToString.Remove(0, 5), .Value = age})
            End Select
        Next age
        Return cbiList
    End Function

    Public Shared Function getSinglesTwins() As List(Of ComboItem)
        Dim cbiList As New List(Of ComboItem)
        For Each singletwin As SinglesTwins In System.Enum.GetValues(GetType(SinglesTwins))
            ' The member names are already readable, so they are used in full as labels: "Singles"
            ' with value 0 and "Twins" with value 1.
            cbiList.Add(New ComboItem() With {.Item = singletwin.ToString, .Value = singletwin})
        Next singletwin
        Return cbiList
    End Function


#End Region

End Class
