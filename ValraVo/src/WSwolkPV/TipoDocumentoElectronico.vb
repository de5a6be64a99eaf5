Option Strict Off
Option Explicit On

Imports System
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace WSwolkPV
    
    ''' <summary>
    ''' Numbering differs from the module's TipoDocumento, where Tiquete is 4 and Debito 2, so
    ''' casting a value across the two enums yields another document kind.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")>  _
    <System.Runtime.Serialization.DataContractAttribute(Name:="TipoDocumentoElectronico", [Namespace]:="http://schemas.datacontract.org/2004/07/FentabexToolsServiceApp.Tools")>  _
    Public Enum TipoDocumentoElectronico
        
        ''' <summary>
        ''' EnumMember without a Value serializes the member name as text, so renaming a member
        ''' changes the wire value.
        ''' </summary>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        FACTURAELECTRONICA = 1
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        TIQUETEELECTRONICO = 2
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        NOTACREDITOELECTRONICA = 3
        
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        NOTADEBITOELECTRONICA = 4
        
        ''' <summary>
        ''' An unset field of this type holds 0, which matches no member.
        ''' </summary>
        <System.Runtime.Serialization.EnumMemberAttribute()>  _
        NONE = 5
    End Enum
    
End Namespace
