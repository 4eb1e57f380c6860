' Record of one explorer node: its ID, Explorer object, data table, index and expansion flags.
Namespace Data
Public Class ExplorerNode
#Region "Declarations"
    Public NodeID As Integer
    Public NodeObject As Explorer
    Public dt As DataTable
    Public Index As Integer
    Public Expand As Boolean
    Public TreeInit As Boolean = False
#End Region
End Class
End Namespace
