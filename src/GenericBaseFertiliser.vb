''' <summary>
''' Holds figures only; nothing here computes or checks them, so every field, including PctFactor
''' and Cost, is set by the caller.
''' </summary>
Public Class GenericBaseFertiliser
    Public BaseFertiliser As String
    ''' <summary>
    ''' Application Rate kg/ha
    ''' </summary>
    ''' <remarks></remarks>
    Public ApplicationRate As Decimal

    ''' <summary>
    ''' Kg/Ton
    ''' </summary>
    ''' <remarks></remarks>
    Public KgTon As Decimal

    ''' <summary>
    ''' % element in base fertiliser
    ''' </summary>
    ''' <remarks></remarks>
    Public PctElementBase As Decimal

    Public Cost As Decimal ' $/Ha


    ''' <summary>
    ''' Adjustmnet to KGTon based on ratio between Base fertiliser %Element, and generic base fertiliser %Element
    ''' </summary>
    ''' <remarks></remarks>
    Public PctFactor As Decimal
End Class
