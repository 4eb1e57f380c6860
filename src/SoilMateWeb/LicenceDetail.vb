Namespace SoilMateWeb

    ''' <summary>
    ''' The licence an adviser holds, read with XmlSerializer from the decrypted licence blob
    ''' (LicenceUtil.getLicenceDetail). The Show* flags and the enterprise lists decide which parts
    ''' of the program are offered; LicencedEnterprises and LicencedFPDEnterprises are
    ''' comma-separated enterprise IDs.
    ''' </summary>
    <Serializable()> _
    Public Class LicenceDetail

        Public Property version() As Integer
        Public Property licenceAdviser() As New LicenceAdviser
        Public Property ShowSMEA() As Boolean
        Public Property ShowRALTEVIA() As Boolean
        Public Property ShowLabMate() As Boolean
        Public Property ShowLabMatePlus() As Boolean
        Public Property ShowLORDENIA() As Boolean
        Public Property ShowGPSStuff() As Boolean
        Public Property ShowTest() As Boolean
        Public Property ShowEvaluationDeveloper() As Boolean
        Public Property LicencedEnterprises() As String = ""
        Public Property LicencedFPDEnterprises() As String = ""

    End Class

    ''' <summary>
    ''' The licensed adviser: who holds the licence, until when (dateValidTo), for which product
    ''' and primary enterprise, and the contact details copied into the adviser's Contact.
    ''' </summary>
    <Serializable()> _
    Public Class LicenceAdviser

        Public Property adviserID() As Integer
        Public Property uniqueRef() As Guid
        Public Property primaryEnterpriseID() As Integer
        Public Property ProductID() As Integer
        Public Property ShowSMEA() As Boolean
        Public Property dateValidTo() As Date
        Public Property email() As String
        Public Property lastName() As String
        Public Property firstName() As String
        Public Property company() As String
        Public Property address() As String
        Public Property city() As String
        Public Property state() As String
        Public Property postCode() As String
        Public Property country() As String
        Public Property phoneWork() As String
        Public Property phoneHome() As String
        Public Property phoneMobile() As String
        Public Property fax() As String

    End Class

End Namespace
