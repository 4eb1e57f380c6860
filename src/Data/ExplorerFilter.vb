' Holds a filter type and six DataTables cached per explorer level, from organisation down to
' sample type; clearCache sets every one of them to Nothing, as the constructor does.
Namespace Data
Public Class ExplorerFilter
    Public ExplorerFilterType As ExplorerFilterTypes
    Public dtOrganisation As DataTable
    Public dtFarm As DataTable
    Public dtPaddock As DataTable
    Public dtGrowingSeason As DataTable
    Public dtSeasonYear As DataTable
    Public dtSampleType As DataTable

    Public Sub New()
        clearCache()
    End Sub

    Public Sub clearCache()
        dtOrganisation = Nothing
        dtFarm = Nothing
        dtPaddock = Nothing
        dtGrowingSeason = Nothing
        dtSeasonYear = Nothing
        dtSampleType = Nothing
    End Sub

End Class
End Namespace
