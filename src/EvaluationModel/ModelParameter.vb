' Holds an organic carbon (OC) value and uses it to look up the nitrogen mineralisation index row
' whose OC range contains it. Both public index properties run the database lookup again on every
' read, so they always reflect the current OC. The ID property depends on the lookup's side effect
' of setting _NMineralisationIndexID.
Imports SoilMate.Linq

Namespace EvaluationModel
Public Class ModelParameter
    ''' <summary>
    ''' Each instance opens its own data context from the global connection string, and every index
    ''' read queries through it.
    ''' </summary>
    Private _smwDB As New SoilMate_LinqDataContext(g_connectionString)
    Private _disctict As Integer
    Private _OC As Double
    Private _NO3 As Double
    Private _NH4 As Double
    Private _CropClass As Integer
    Private _PlantType As Integer
    Private _LegumeCrop As Integer
    Private _Irrigation As Boolean
    Private _IrrigationVolume As Double
    Private _NConcentration As Double
    Private _SConcentration As Double
    Private _KConcentration As Double
    Private _NEstimatedInput As Double
    Private _SEstimatedInput As Double
    Private _KEstimatedInput As Double
    Private _NMineralisationIndex As String
    Private _NMineralisationIndexID As Integer

    Public Sub New()
    End Sub

    Public Property OC() As Double
        Get
            Return _OC
        End Get
        Set(ByVal Value As Double)
            _OC = Value
        End Set
    End Property

    Private Function getNMineralisationIndex() As String
        Dim sValue As String = ""

        ' Both range bounds are inclusive, and no ordering is applied, so an OC value on a shared
        ' boundary takes whichever matching row is returned first.
        Dim obj = Me._smwDB.Ref_Sugar_NMineralisationIndexes.Where(Function(x) Me._OC >= x.OC_From AndAlso Me._OC <= x.OC_To) _
                                                            .Select(Function(x) New With {x.IndexCode, x.Sugar_NMineralisationIndexID}) _
                                                            .FirstOrDefault
        ' With no match, the index code is empty and the ID is 0.
        If obj IsNot Nothing Then
            sValue = obj.IndexCode
            Me._NMineralisationIndexID = obj.Sugar_NMineralisationIndexID
        Else
            Me._NMineralisationIndexID = 0
        End If

        Return sValue

    End Function

    Public ReadOnly Property NMineralisationIndex() As String
        Get
            Return Me.getNMineralisationIndex
        End Get
    End Property

    Public ReadOnly Property NMineralisationIndexID() As Integer
        Get

            ' The returned code is discarded; the call runs only to refresh
            ' _NMineralisationIndexID from the current OC. For example, OC 1.2 inside a row
            ' spanning 1.0–1.5 yields that row's ID, while an OC outside every row yields 0.
            Dim sNMineralisationIndex = Me.getNMineralisationIndex
            Return _NMineralisationIndexID
        End Get
    End Property

End Class
End Namespace
