Option Strict On
Option Explicit On

Namespace WSwolkPV
    
    ''' <summary>
    ''' A store customer as TiendaVirtualGetCliente returns it: frmTiendaVirtualProductos reads its
    ''' billing and shipping data.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="Customer", [Namespace]:="http://schemas.datacontract.org/2004/07/WooCommerceNET.WooCommerce.v2"),  _
     System.SerializableAttribute()>  _
    Partial Public Class Customer
        Inherits Object
        
        ''' <summary>
        ''' Because EmitDefaultValue is false, a billing that is Nothing is left out of the
        ''' serialized message instead of being written as null. When a Customer is read back,
        ''' billing is Nothing if no billing element arrived, so callers must check it before
        ''' reading its fields.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
        Public Property billing() As CustomerBilling1
        
        ''' <summary>
        ''' Follows the same omission rule as billing. A CustomerShipping can be stored here because
        ''' it inherits CustomerShipping1.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
        Public Property shipping() As CustomerShipping1
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="CustomerBilling", [Namespace]:="http://schemas.datacontract.org/2004/07/WooCommerceNET.WooCommerce.v2"),  _
     System.SerializableAttribute(),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(CustomerBilling))>  _
    Partial Public Class CustomerBilling1
        Inherits Object
        
        ''' <summary>
        ''' The KnownType entry on this class lets a CustomerBilling, which adds no members, be
        ''' serialized where CustomerBilling1 is declared, as in Customer.billing. It is then
        ''' written under its own contract name and namespace. Each String member is omitted when
        ''' Nothing, but an empty string is still sent as an element.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
        Public Property address_1() As String
        
        ''' <summary>
        ''' No Name is given in DataMember, so the property name is the element name on the wire.
        ''' Renaming address_2 would change what is sent and read.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
        Public Property address_2() As String
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
        Public Property city() As String
        
        ''' <summary>
        ''' With no Order set, the serializer writes members alphabetically by name, which is also
        ''' the order they are declared in here.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
        Public Property company() As String
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
        Public Property country() As String
        
        ''' <summary>
        ''' Kept as plain text, so any format checking has to happen in the code that sets it.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
        Public Property email() As String
        
        ''' <summary>
        ''' first_name and last_name are separate elements, and either one may be Nothing on its own
        ''' when the service leaves it out.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
        Public Property first_name() As String
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
        Public Property last_name() As String
        
        ''' <summary>
        ''' Because phone is a String, leading zeros, plus signs and spaces pass through unchanged.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
        Public Property phone() As String
        
        ''' <summary>
        ''' Because postcode is a String, a value such as 01234 keeps its leading zero.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
        Public Property postcode() As String
        
        ''' <summary>
        ''' state is the last member in alphabetical order, so it is written last in each billing
        ''' element.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
        Public Property state() As String
    End Class
    
    ''' <summary>
    ''' The billing data the service takes in TiendaVirtualEditarClientesBillingShipping.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="CustomerBilling", [Namespace]:="http://schemas.datacontract.org/2004/07/ValraVo.WSwolkPV"),  _
     System.SerializableAttribute()>  _
    Partial Public Class CustomerBilling
        Inherits CustomerBilling1
    End Class
    
    ''' <summary>
    ''' The shipping data the service takes in TiendaVirtualEditarClientesBillingShipping.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="CustomerShipping", [Namespace]:="http://schemas.datacontract.org/2004/07/ValraVo.WSwolkPV"),  _
     System.SerializableAttribute()>  _
    Partial Public Class CustomerShipping
        Inherits CustomerShipping1
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="CustomerMeta", [Namespace]:="http://schemas.datacontract.org/2004/07/WooCommerceNET.WooCommerce.v2"),  _
     System.SerializableAttribute()>  _
    Partial Public Class CustomerMeta
        Inherits Object
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="JsonObject", [Namespace]:="http://schemas.datacontract.org/2004/07/WooCommerceNET.WooCommerce.v2"),  _
     System.SerializableAttribute()>  _
    Partial Public Class JsonObject
        Inherits Object
    End Class
End Namespace
