' Receives progress for a reference update: start and end signals, status text, and separate
' percentages for tables and for rows.
Imports Microsoft.SqlServer.Management.Smo
Imports Microsoft.SqlServer.Management.Common
Imports Microsoft.SqlServer.Management.Sdk.Sfc
Public Interface IReferenceUpdate
    Sub UpdateStart()
    Sub UpdateEnd()
    Sub UpdateStatus(ByVal Status As String)
    Sub UpdateProgressTables(ByVal Percentage As Single)
    Sub UpdateProgressRows(ByVal Percentage As Single)
End Interface
