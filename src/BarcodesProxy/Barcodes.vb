Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace BarcodesProxy

    '''<summary>
    ''' SOAP client of the lab's barcode service (frmDownloadBarcodes). The caller sets Url from
    ''' the AppSettings key SoilMate.BarcodesProxy.Barcodes.
    '''</summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="BarcodesSoap", [Namespace]:="http://tempuri.org/")>  _
    Partial Public Class Barcodes
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        Public Sub New()
            MyBase.New
            ' The URL is read once from application settings when the client is built. A caller
            ' may assign Url again before calling GetBarcodes.
            Me.Url = Global.SoilMate.My.MySettings.Default.SoilMate_BarcodesProxy_Barcodes
        End Sub

        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetBarcodes", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetBarcodes(ByVal BarcodeCount As Integer, ByVal UniqueRef As System.Guid, ByVal AdviserID As Integer, ByVal FirstName As String, ByVal LastName As String) As BarcodeDataset
            ' Invoke matches the array to the method's parameters by position, so the five values
            ' must stay in signature order. A network failure or a SOAP fault raises an exception
            ' here and nothing is returned.
            Dim results() As Object = Me.Invoke("GetBarcodes", New Object() {BarcodeCount, UniqueRef, AdviserID, FirstName, LastName})
            ' The first element of results is the operation's return value. CType casts it to the
            ' typed DataSet without building a copy.
            Return CType(results(0),BarcodeDataset)
        End Function

    End Class

End Namespace
