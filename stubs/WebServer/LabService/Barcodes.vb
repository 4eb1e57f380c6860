' Stands in for the lab's barcode web service (SoilMate.LabService/Barcodes.asmx), which SoilMate calls
' through its proxy BarcodesProxy.Barcodes (Tools > Download Barcodes with "Web Service for Barcode").
' GetBarcodes hands out BarcodeCount new barcodes from the service's own counter, kept in
' App_Data/barcode-counter.txt of the web root, so no barcode is handed out twice, also across restarts.
' Each batch is logged to App_Data/barcodes-issued.txt with the adviser it went to.
Imports System.Web
Imports System.Web.Services

Namespace SoilMate.LabService

    <WebService(Namespace:="http://tempuri.org/")>
    <WebServiceBinding(Name:="BarcodesSoap", ConformsTo:=WsiProfiles.BasicProfile1_1)>
    Public Class Barcodes
        Inherits WebService

        Private Shared ReadOnly CounterLock As New Object

        <WebMethod()>
        Public Function GetBarcodes(ByVal BarcodeCount As Integer, ByVal UniqueRef As Guid, ByVal AdviserID As Integer, ByVal FirstName As String, ByVal LastName As String) As BarcodeDataset
            If BarcodeCount < 1 Then Throw New ArgumentOutOfRangeException("BarcodeCount", "At least one barcode must be asked for.")
            Dim folder As String = Path.Combine(HttpRuntime.AppDomainAppPath, "App_Data")
            Directory.CreateDirectory(folder)
            Dim counterFile As String = Path.Combine(folder, "barcode-counter.txt")
            Dim first As Long
            SyncLock CounterLock
                first = 1
                If File.Exists(counterFile) Then first = CLng(File.ReadAllText(counterFile).Trim) + 1
                File.WriteAllText(counterFile, CStr(first + BarcodeCount - 1))
                File.AppendAllText(Path.Combine(folder, "barcodes-issued.txt"),
                                   String.Format("{0:yyyy-MM-dd HH:mm:ss}" & vbTab & "{1}" & vbTab & "{2}" & vbTab & "{3} {4}" & vbTab & "{5}-{6}" & vbLf,
                                                 Now, AdviserID, UniqueRef, FirstName, LastName, BarcodeText(first), BarcodeText(first + BarcodeCount - 1)))
            End SyncLock
            Dim result As New BarcodeDataset
            For number As Long = first To first + BarcodeCount - 1
                result.Barcode.Rows.Add(BarcodeText(number))
            Next
            result.AcceptChanges()
            Return result
        End Function

        Private Shared Function BarcodeText(ByVal number As Long) As String
            Return "SM" & number.ToString("000000000")
        End Function

    End Class

End Namespace
