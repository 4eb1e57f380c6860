Public Partial Class PurchaseOrderHeader

    Private detailField() As PurchaseOrderHeaderDetail

    Private purchaseOrderNoField As String

    Private purchaseOrderDateField As String

    Private labIDField As String

    Private enterpriseIDField As String

    Private adviserEmailField As String

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("Detail", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property Detail() As PurchaseOrderHeaderDetail()
        Get
            Return Me.detailField
        End Get
        Set(value As PurchaseOrderHeaderDetail())
            Me.detailField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property PurchaseOrderNo() As String
        Get
            Return Me.purchaseOrderNoField
        End Get
        Set(value As String)
            Me.purchaseOrderNoField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property PurchaseOrderDate() As String
        Get
            Return Me.purchaseOrderDateField
        End Get
        Set(value As String)
            Me.purchaseOrderDateField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property LabID() As String
        Get
            Return Me.labIDField
        End Get
        Set(value As String)
            Me.labIDField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property EnterpriseID() As String
        Get
            Return Me.enterpriseIDField
        End Get
        Set(value As String)
            Me.enterpriseIDField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property AdviserEmail() As String
        Get
            Return Me.adviserEmailField
        End Get
        Set(value As String)
            Me.adviserEmailField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.Serializable()>
<System.CodeDom.Compiler.GeneratedCode("xsd", "4.0.30319.1")>
<System.Diagnostics.DebuggerStepThrough()>
<System.ComponentModel.DesignerCategory("code")>
<System.Xml.Serialization.XmlType(AnonymousType:=True)>
Partial Public Class PurchaseOrderHeaderDetail

    Private nMSTestCodeField As String

    Private testQuantityField As String

    Private priceField As String

    Private testTypeIDField As String

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property NMSTestCode() As String
        Get
            Return Me.nMSTestCodeField
        End Get
        Set(value As String)
            Me.nMSTestCodeField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property TestQuantity() As String
        Get
            Return Me.testQuantityField
        End Get
        Set(value As String)
            Me.testQuantityField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property Price() As String
        Get
            Return Me.priceField
        End Get
        Set(value As String)
            Me.priceField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property TestTypeID() As String
        Get
            Return Me.testTypeIDField
        End Get
        Set(value As String)
            Me.testTypeIDField = value
        End Set
    End Property
End Class
