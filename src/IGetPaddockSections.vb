''' <summary>
''' Derives paddock sections from lab test and recommendation lists, and farm IDs from IDs.
''' </summary>
Public Interface IGetPaddockSections
    Function GetPaddockSections(ByVal labTests As ArrayList, ByVal recommendations As ArrayList) As ArrayList
    Function GetFarmID(ByVal ID As Long) As Long
End Interface
