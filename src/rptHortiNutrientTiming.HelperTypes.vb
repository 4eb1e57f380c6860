' Holds helper types for the report: two enums that number the same nutrients in different orders,
' a comparer that sorts objects by a named property, a holder of optional per-nutrient rates, and
' a private row class for blend entries. A myBlend row carries a NutrientRates instance and a
' fixed text key built from its crop cycle ID and sequence. SimpleComparer can order such rows by
' naming a readable property such as SortColumn. Its direction comes from a Windows Forms
' SortOrder value, and None makes every pair compare equal.
Imports System.Reflection
Partial Public Class rptHortiNutrientTiming
    Inherits DataDynamics.ActiveReports.ActiveReport3

    ''' <summary>
    ''' Numbering starts at 1 with Cu, in an order unlike ReportCellIndex, so casting a value from
    ''' one enum to the other gives a different nutrient.
    ''' </summary>
    Public Enum ENutrients
        Cu = 1
        Zn = 2
        B = 3
        N = 4
        S = 5
        P = 6
        K = 7
        Ca = 8
        Mg = 9
        Fe = 10
        Mn = 11
        Mo = 12
    End Enum

    ''' <summary>
    ''' Members count up from N = 0, so B is 11 and Rate is 12; inserting a member shifts the value
    ''' of every member after it.
    ''' </summary>
    Public Enum ReportCellIndex
        N = 0
        P
        K
        S
        Ca
        Mg
        Zn
        Cu
        Mn
        Fe
        Mo
        B
        Rate
    End Enum

    ''' <summary>
    ''' Orders any objects by reading one public property by name through reflection, for APIs that
    ''' take the non-generic IComparer.
    ''' </summary>
    Public Class SimpleComparer
        Implements IComparer

        Private _propertyToSort As String
        Private _sortOrder As SortOrder
        Public Sub New(ByVal propertyToSort As String)
            ' With only a property name, the sort is ascending.
            Me.New(propertyToSort, Windows.Forms.SortOrder.Ascending)
        End Sub
        Public Sub New(ByVal propertyToSort As String, ByVal sortOrder As SortOrder)
            _propertyToSort = propertyToSort
            _sortOrder = sortOrder
        End Sub
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            ' The property is looked up on the type of x only and then read from both x and y, so
            ' both objects need a property of that name; if the name matches nothing, ox is
            ' Nothing and the GetValue calls fail.
            Dim ox As PropertyInfo = x.GetType().GetProperty(PropertyToSort)
            ' The values are compared as Object, so equality and greater-than are resolved at run
            ' time for their actual types. With SortColumn keys x = "00000000030000000001" and y =
            ' "00000000020000000005", x is greater, so Ascending returns 1.
            If SortOrder = Windows.Forms.SortOrder.None OrElse ox.GetValue(x, Nothing) = ox.GetValue(y, Nothing) Then
                Return 0
            ElseIf ox.GetValue(x, Nothing) > ox.GetValue(y, Nothing) Then
                ' Descending swaps the sign, so the same pair returns -1.
                Return If(SortOrder = Windows.Forms.SortOrder.Ascending, 1, -1)
            Else
                Return If(SortOrder = Windows.Forms.SortOrder.Ascending, -1, 1)
            End If
        End Function
#Region "Properties"
        ''' <summary>
        ''' Changing this after a sort has begun makes later comparisons disagree with earlier ones.
        ''' </summary>
        Property SortOrder() As SortOrder
            Get
                Return _sortOrder
            End Get
            Set(ByVal value As SortOrder)
                _sortOrder = value
            End Set
        End Property
        Property PropertyToSort() As String
            Get
                Return _propertyToSort
            End Get
            Set(ByVal value As String)
                _propertyToSort = value
            End Set
        End Property
#End Region ' Properties
    End Class

    ''' <summary>
    ''' Each rate stays Nothing until set, which keeps "no value" apart from a rate of zero.
    ''' </summary>
    Public Class NutrientRates
        Public N As Nullable(Of Decimal) = Nothing
        Public P As Nullable(Of Decimal) = Nothing
        Public K As Nullable(Of Decimal) = Nothing
        Public S As Nullable(Of Decimal) = Nothing
        Public Ca As Nullable(Of Decimal) = Nothing
        Public Mg As Nullable(Of Decimal) = Nothing
        Public Zn As Nullable(Of Decimal) = Nothing
        Public Cu As Nullable(Of Decimal) = Nothing
        Public Mn As Nullable(Of Decimal) = Nothing
        Public Fe As Nullable(Of Decimal) = Nothing
        Public Mo As Nullable(Of Decimal) = Nothing
        Public B As Nullable(Of Decimal) = Nothing
    End Class
    ''' <summary>
    ''' One blend line; Rate, Application and Total are kept as text, while the nutrient amounts sit
    ''' in the attached NutrientRates.
    ''' </summary>
    Private Class myBlend
        Private _CropCycleID, _mySequence As Integer
        Private _Timing As String
        Private _Product As String
        Private _Rate, _Application As String
        Private _Total As String
        Private _mySortColumn As String
        Private _myUnit As String
        Private _NutrientRates As rptHortiNutrientTiming.NutrientRates

        ''' <summary>
        ''' Has no setter; its value is built once in the constructor.
        ''' </summary>
        ReadOnly Property SortColumn() As String
            Get
                Return _mySortColumn
            End Get
        End Property

        Property NutrientRates() As rptHortiNutrientTiming.NutrientRates
            Get
                Return _NutrientRates
            End Get
            Set(ByVal value As rptHortiNutrientTiming.NutrientRates)
                _NutrientRates = value
            End Set
        End Property
        Property CropCycleID() As Integer
            Get
                Return _CropCycleID
            End Get
            Set(ByVal value As Integer)
                _CropCycleID = value
            End Set
        End Property
        Property Timing() As String
            Get
                Return _Timing
            End Get
            Set(ByVal value As String)
                _Timing = value
            End Set
        End Property
        Property Product() As String
            Get
                Return _Product
            End Get
            Set(ByVal value As String)
                _Product = value
            End Set
        End Property
        Property Rate() As String
            Get
                Return _Rate
            End Get
            Set(ByVal value As String)
                _Rate = value
            End Set
        End Property
        Property Application() As String
            Get
                Return _Application
            End Get
            Set(ByVal value As String)
                _Application = value
            End Set
        End Property
        Property Total() As String
            Get
                Return _Total
            End Get
            Set(ByVal value As String)
                _Total = value
            End Set
        End Property
        Property Sequence() As Integer
            Get
                Return _mySequence
            End Get
            Set(ByVal value As Integer)
                _mySequence = value
            End Set
        End Property
        Property Unit() As String
            Get
                Return _myUnit
            End Get
            Set(ByVal value As String)
                _myUnit = value
            End Set
        End Property
        ''' <summary>
        ''' The NutrientRates reference is stored as passed, so changes made through the caller's
        ''' instance show in this row too.
        ''' </summary>
        Public Sub New(ByVal myCropCycleID As Integer, ByVal myTiming As String, ByVal myProduct As String, ByVal myRate As String, ByVal myApplication As String, ByVal myTotal As String, ByVal mySequence As Integer, ByVal myUnit As String, ByVal myNutrientRateas As rptHortiNutrientTiming.NutrientRates)
            _CropCycleID = myCropCycleID
            _Timing = myTiming
            _Product = myProduct
            _Rate = myRate
            _Application = myApplication
            _Total = myTotal
            _mySequence = mySequence
            _myUnit = myUnit
            _NutrientRates = myNutrientRateas
            ' The key is text joined from both values and is fixed here. Each value is padded with
            ' zeros to ten digits so the text sorts in number order. Setting CropCycleID or
            ' Sequence later does not update it.
            _mySortColumn = _CropCycleID.ToString("D10") & _mySequence.ToString("D10")
        End Sub
    End Class
End Class
