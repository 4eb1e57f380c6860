' Pairs a node ID with its Explorer and its child's Explorer.
Namespace Data
Public Class ExplorerTreeNode

    Public NodeID As Integer
    Public NodeObject As Explorer
    Public NodeChildObject As Explorer

End Class
End Namespace
