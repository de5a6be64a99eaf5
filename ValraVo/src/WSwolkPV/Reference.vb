' Declares data-contract classes that the DataContractSerializer maps to and from service
' messages: a key/value entry with an optional id, a record whose six members must all be present,
' a document record that nests other contract objects and arrays, and a wrapper around an array of
' LineaDetalle. Each class keeps private backing fields behind DataMember properties. On
' deserialization the serializer fills those properties through their setters. Each setter stores
' the value only when it differs from the current one and then raises PropertyChanged through
' RaisePropertyChanged. Members the serializer does not recognise are kept in ExtensionData so
' they can be written back out. Option Strict On turns implicit narrowing conversions and late
' binding in this file into compile errors.
Option Strict On
Option Explicit On

Imports System

Namespace WSwolkPV
    
    ''' <summary>
    ''' The Name and Namespace in DataContractAttribute are the wire identity and must match what
    ''' the service sends, so they cannot be changed on this side alone. The long KnownType list
    ''' matters because value is typed Object. When an incoming value names a contract not reachable
    ''' from the declared type and absent from this list, deserialization throws
    ''' SerializationException. Arrays such as LineaDetalle() are listed separately from their
    ''' element types because an array has its own contract.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="WCObject.MetaDataOfCouponCustomerProductProductReviewVariationOrderOrd"& _ 
        "erNoteOrderRefundProductAttributeProductAttributeTermProductCategoryShippingClas"& _ 
        "sProductTagTaxRateTaxClass74x0Wn_SW", [Namespace]:="http://schemas.datacontract.org/2004/07/WooCommerceNET.WooCommerce.v2"),  _
     System.SerializableAttribute(),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(CustomerMeta)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(CodePageDataItem)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(JsonObject)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(TipoDocumentoElectronico)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(DocumentoElectronicoXML)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(DetalleServicio)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(LineaDetalle())),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(LineaDetalle)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(CodigoComercial())),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(CodigoComercial)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(Descuento())),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(Descuento)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(Impuesto())),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(Impuesto)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(Exoneracion)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(Emisor)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(Telefono.Fax)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(Identificacion)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(Telefono)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(Ubicacion)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(InformacionRefencias())),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(InformacionRefencias)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(OtrosCargos())),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(OtrosCargos)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(Receptor)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(Telefono.ResumenFactura)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(Telefono.CodigoTipoMoneda)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(System.Data.DataSet())),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(System.Text.Encoding)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(System.Text.DecoderFallback)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(System.Text.EncoderFallback)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(System.Collections.Generic.Dictionary(Of String, String))),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(String())),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(System.Collections.Generic.Dictionary(Of String, Object))),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(System.Net.Mime.ContentType)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(System.Net.Mime.TransferEncoding)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(Customer)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(CustomerBilling)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(CustomerShipping)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(CustomerBilling1)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(CustomerMeta())),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(CustomerShipping1)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(System.Net.Mail.Attachment)),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(System.Net.Mail.AttachmentBase))>  _
    Public Class WCObjectMetaDataOfCouponCustomerProductProductReviewVariationOrderOrderNoteOrderRefundProductAttributeProductAttributeTermProductCategoryShippingClassProductTagTaxRateTaxClass74x0Wn_SW
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' NonSerialized keeps the extension data out of formatters that rely on
        ''' SerializableAttribute. Unknown members therefore survive a round trip only through the
        ''' DataContractSerializer path.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' OptionalField lets formatter-based deserialization accept a stream that lacks this
        ''' field. The field is then left at Nothing instead of failing.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private idField As System.Nullable(Of Integer)
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private keyField As String
        
        ''' <summary>
        ''' Typed Object, so the runtime type comes from the incoming data and must be one of the
        ''' known types declared on the class.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private valueField As Object
        
        ''' <summary>
        ''' The serializer puts elements that match no data member here and writes them back when
        ''' the object is serialized again. Assigning this property raises no PropertyChanged.
        ''' Browsable(false) hides it from property grids.
        ''' </summary>
        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        ''' <summary>
        ''' With EmitDefaultValue false, an id of Nothing is left out of the output. An id of 0 is
        ''' still written, because the default of Nullable(Of Integer) is Nothing, not 0.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
        Public Property id() As System.Nullable(Of Integer)
            Get
                Return Me.idField
            End Get
            Set
                ' Nullable Equals treats two Nothing values as equal. Starting from Nothing,
                ' setting 5 raises "id", setting 5 again raises nothing, and setting Nothing
                ' afterwards raises "id" once more.
                If (Me.idField.Equals(value) <> true) Then
                    Me.idField = value
                    Me.RaisePropertyChanged("id")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' When key is Nothing it is omitted from the output. The element name on the wire is the
        ''' property name, so renaming this property changes the message format.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
        Public Property key() As String
            Get
                Return Me.keyField
            End Get
            Set
                ' Comparison is by reference, not by text. Two distinct String instances holding
                ' the same characters count as different and raise "key". Assigning the very same
                ' instance again is a no-op.
                If (Object.ReferenceEquals(Me.keyField, value) <> true) Then
                    Me.keyField = value
                    Me.RaisePropertyChanged("key")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Omitted from the output when Nothing, like the other members of this class.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
        Public Property value() As Object
            Get
                Return Me.valueField
            End Get
            Set
                ' Value types assigned here are boxed, and each boxing makes a new object. Setting
                ' the integer 3 twice therefore raises "value" both times, because ReferenceEquals
                ' sees two different boxes.
                If (Object.ReferenceEquals(Me.valueField, value) <> true) Then
                    Me.valueField = value
                    Me.RaisePropertyChanged("value")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Handlers attached here keep a reference from this object to the subscriber until they
        ''' are removed.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' RaiseEvent does nothing when no handler is attached, so no null check is needed. Every
        ''' setter calls this only after storing the new field, so handlers reading the property see
        ''' the updated value. The string passed must match the property name exactly for bindings
        ''' to react.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' All members are strings or integers, so unlike the metadata class this contract declares no
    ''' known types.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="CodePageDataItem", [Namespace]:="http://schemas.datacontract.org/2004/07/System.Globalization"),  _
     System.SerializableAttribute()>  _
    Public Class CodePageDataItem
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds unrecognised members for re-serialization and is skipped by
        ''' SerializableAttribute-based formatters.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' Unlike the fields of the other classes here, none of these fields carries OptionalField.
        ''' Formatter-based deserialization therefore expects every one of them to be present in the
        ''' stream.
        ''' </summary>
        Private m_bodyNameField As String
        
        Private m_dataIndexField As Integer
        
        ''' <summary>
        ''' Stored as UInteger and compared by value in its setter. This class assigns no meaning to
        ''' the individual bits.
        ''' </summary>
        Private m_flagsField As UInteger
        
        Private m_headerNameField As String
        
        Private m_uiFamilyCodePageField As Integer
        
        Private m_webNameField As String
        
        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        ''' <summary>
        ''' IsRequired true makes deserialization throw SerializationException when this element is
        ''' missing. Because EmitDefaultValue keeps its default, a Nothing value is still written as
        ''' an explicit nil element, and that satisfies the requirement on the way back in.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Public Property m_bodyName() As String
            Get
                Return Me.m_bodyNameField
            End Get
            Set
                ' A different String instance with the same text still raises "m_bodyName", since
                ' only references are compared.
                If (Object.ReferenceEquals(Me.m_bodyNameField, value) <> true) Then
                    Me.m_bodyNameField = value
                    Me.RaisePropertyChanged("m_bodyName")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' The element name is taken from the property name, including the m_ prefix, so the
        ''' property must keep this exact name to match the contract.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Public Property m_dataIndex() As Integer
            Get
                Return Me.m_dataIndexField
            End Get
            Set
                ' Integer Equals compares by value. Setting 7 while the field already holds 7
                ' changes nothing and raises no event.
                If (Me.m_dataIndexField.Equals(value) <> true) Then
                    Me.m_dataIndexField = value
                    Me.RaisePropertyChanged("m_dataIndex")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Required like every member of this class. A message lacking m_flags fails to
        ''' deserialize.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Public Property m_flags() As UInteger
            Get
                Return Me.m_flagsField
            End Get
            Set
                ' Value comparison, so only a real change in the stored number raises "m_flags".
                If (Me.m_flagsField.Equals(value) <> true) Then
                    Me.m_flagsField = value
                    Me.RaisePropertyChanged("m_flags")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Required string. Nothing is written as a nil element, which still counts as present.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Public Property m_headerName() As String
            Get
                Return Me.m_headerNameField
            End Get
            Set
                ' Reference comparison, so an equal but separate string instance still raises the
                ' event.
                If (Object.ReferenceEquals(Me.m_headerNameField, value) <> true) Then
                    Me.m_headerNameField = value
                    Me.RaisePropertyChanged("m_headerName")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Required integer. A missing element fails deserialization, while 0 is written and read
        ''' back like any other value.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Public Property m_uiFamilyCodePage() As Integer
            Get
                Return Me.m_uiFamilyCodePageField
            End Get
            Set
                ' Raises only when the stored number actually changes.
                If (Me.m_uiFamilyCodePageField.Equals(value) <> true) Then
                    Me.m_uiFamilyCodePageField = value
                    Me.RaisePropertyChanged("m_uiFamilyCodePage")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Last required member. Its setter follows the same reference-comparison rule as the other
        ''' strings.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Public Property m_webName() As String
            Get
                Return Me.m_webNameField
            End Get
            Set
                If (Object.ReferenceEquals(Me.m_webNameField, value) <> true) Then
                    Me.m_webNameField = value
                    Me.RaisePropertyChanged("m_webName")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Every member uses a plain DataMember, so none is required and a Nothing member is written as
    ''' a nil element instead of being omitted. With no Order set, the serializer writes members in
    ''' alphabetical order, whatever order they are declared in.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="DocumentoElectronicoXML", [Namespace]:="http://schemas.datacontract.org/2004/07/FentabexToolsServiceApp.Tools"),  _
     System.SerializableAttribute()>  _
    Public Class DocumentoElectronicoXML
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Kept only for the DataContractSerializer round trip, not for formatter-based
        ''' serialization.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' Every field here is OptionalField, so a formatter stream from a shape with fewer members
        ''' still deserializes and leaves the missing fields at their defaults.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ClaveField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CodigoActividadField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CondicionVentaField As String
        
        ''' <summary>
        ''' A single DetalleServicio object, which in turn carries the LineaDetalle array.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DetallesServiciosField As DetalleServicio
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DocumentoXMLField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private EmisorField As Emisor
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private FechaEmisionField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private FromField As String
        
        ''' <summary>
        ''' An array field. Whatever array the setter receives is stored directly, so the caller and
        ''' this object share it.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private InformacionReferenciasField() As InformacionRefencias
        
        ''' <summary>
        ''' String array stored as assigned, with the same sharing as the other array fields.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private MedioPagoField() As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NumeroConsecutivoField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ObservacionesField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private OtrosField() As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private OtrosCargosField() As OtrosCargos
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PlazoCreditoField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ReceptorField As Receptor
        
        ''' <summary>
        ''' Its type is nested inside Telefono and is listed among the known types of the metadata
        ''' class.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ResumenField As Telefono.ResumenFactura
        
        ''' <summary>
        ''' Compared with Equals in its setter rather than by reference like the other members.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TipoDocumentoField As TipoDocumentoElectronico
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TipoDocumentoDGTField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TipoDocumentoStringField As String
        
        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The element name is "Clave", taken from the property. A Nothing value is sent as a nil
        ''' element because EmitDefaultValue keeps its default.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Clave() As String
            Get
                Return Me.ClaveField
            End Get
            Set
                ' Reference comparison: a new string with the same text still raises "Clave".
                If (Object.ReferenceEquals(Me.ClaveField, value) <> true) Then
                    Me.ClaveField = value
                    Me.RaisePropertyChanged("Clave")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property CodigoActividad() As String
            Get
                Return Me.CodigoActividadField
            End Get
            Set
                If (Object.ReferenceEquals(Me.CodigoActividadField, value) <> true) Then
                    Me.CodigoActividadField = value
                    Me.RaisePropertyChanged("CodigoActividad")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property CondicionVenta() As String
            Get
                Return Me.CondicionVentaField
            End Get
            Set
                If (Object.ReferenceEquals(Me.CondicionVentaField, value) <> true) Then
                    Me.CondicionVentaField = value
                    Me.RaisePropertyChanged("CondicionVenta")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property DetallesServicios() As DetalleServicio
            Get
                Return Me.DetallesServiciosField
            End Get
            Set
                ' Only replacing the DetalleServicio instance raises "DetallesServicios" here.
                ' Edits made inside the nested object raise PropertyChanged on that object only
                ' and never reach this one.
                If (Object.ReferenceEquals(Me.DetallesServiciosField, value) <> true) Then
                    Me.DetallesServiciosField = value
                    Me.RaisePropertyChanged("DetallesServicios")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' A string member like the others. Its content is not examined or validated anywhere in
        ''' this class.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property DocumentoXML() As String
            Get
                Return Me.DocumentoXMLField
            End Get
            Set
                If (Object.ReferenceEquals(Me.DocumentoXMLField, value) <> true) Then
                    Me.DocumentoXMLField = value
                    Me.RaisePropertyChanged("DocumentoXML")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Emisor() As Emisor
            Get
                Return Me.EmisorField
            End Get
            Set
                ' Replacing the Emisor instance raises the event, while changes inside the current
                ' Emisor do not propagate to this object.
                If (Object.ReferenceEquals(Me.EmisorField, value) <> true) Then
                    Me.EmisorField = value
                    Me.RaisePropertyChanged("Emisor")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property FechaEmision() As String
            Get
                Return Me.FechaEmisionField
            End Get
            Set
                If (Object.ReferenceEquals(Me.FechaEmisionField, value) <> true) Then
                    Me.FechaEmisionField = value
                    Me.RaisePropertyChanged("FechaEmision")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property From() As String
            Get
                Return Me.FromField
            End Get
            Set
                If (Object.ReferenceEquals(Me.FromField, value) <> true) Then
                    Me.FromField = value
                    Me.RaisePropertyChanged("From")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Arrays are compared by reference. Writing into an element of the current array raises
        ''' nothing, so assign a new array when listeners must be told.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property InformacionReferencias() As InformacionRefencias()
            Get
                Return Me.InformacionReferenciasField
            End Get
            Set
                If (Object.ReferenceEquals(Me.InformacionReferenciasField, value) <> true) Then
                    Me.InformacionReferenciasField = value
                    Me.RaisePropertyChanged("InformacionReferencias")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Same array rule: only assigning a different array raises "MedioPago", while editing its
        ''' elements in place does not.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property MedioPago() As String()
            Get
                Return Me.MedioPagoField
            End Get
            Set
                If (Object.ReferenceEquals(Me.MedioPagoField, value) <> true) Then
                    Me.MedioPagoField = value
                    Me.RaisePropertyChanged("MedioPago")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property NumeroConsecutivo() As String
            Get
                Return Me.NumeroConsecutivoField
            End Get
            Set
                If (Object.ReferenceEquals(Me.NumeroConsecutivoField, value) <> true) Then
                    Me.NumeroConsecutivoField = value
                    Me.RaisePropertyChanged("NumeroConsecutivo")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Observaciones() As String
            Get
                Return Me.ObservacionesField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ObservacionesField, value) <> true) Then
                    Me.ObservacionesField = value
                    Me.RaisePropertyChanged("Observaciones")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' String array under the element name "Otros". Notification follows the same reference
        ''' rule as the other arrays.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Otros() As String()
            Get
                Return Me.OtrosField
            End Get
            Set
                If (Object.ReferenceEquals(Me.OtrosField, value) <> true) Then
                    Me.OtrosField = value
                    Me.RaisePropertyChanged("Otros")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Array of OtrosCargos. Only replacing the array reference triggers "OtrosCargos".
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property OtrosCargos() As OtrosCargos()
            Get
                Return Me.OtrosCargosField
            End Get
            Set
                If (Object.ReferenceEquals(Me.OtrosCargosField, value) <> true) Then
                    Me.OtrosCargosField = value
                    Me.RaisePropertyChanged("OtrosCargos")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property PlazoCredito() As String
            Get
                Return Me.PlazoCreditoField
            End Get
            Set
                If (Object.ReferenceEquals(Me.PlazoCreditoField, value) <> true) Then
                    Me.PlazoCreditoField = value
                    Me.RaisePropertyChanged("PlazoCredito")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Nested Receptor object. Only swapping the instance is observed by this object.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Receptor() As Receptor
            Get
                Return Me.ReceptorField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ReceptorField, value) <> true) Then
                    Me.ReceptorField = value
                    Me.RaisePropertyChanged("Receptor")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Nested object typed Telefono.ResumenFactura, observed only when the reference itself is
        ''' replaced.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Resumen() As Telefono.ResumenFactura
            Get
                Return Me.ResumenField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ResumenField, value) <> true) Then
                    Me.ResumenField = value
                    Me.RaisePropertyChanged("Resumen")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property TipoDocumento() As TipoDocumentoElectronico
            Get
                Return Me.TipoDocumentoField
            End Get
            Set
                ' Uses Equals on the stored value, so assigning a value equal to the current one
                ' raises no event.
                If (Me.TipoDocumentoField.Equals(value) <> true) Then
                    Me.TipoDocumentoField = value
                    Me.RaisePropertyChanged("TipoDocumento")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' String member with the usual rule: a different instance with the same text still raises
        ''' "TipoDocumentoDGT".
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property TipoDocumentoDGT() As String
            Get
                Return Me.TipoDocumentoDGTField
            End Get
            Set
                If (Object.ReferenceEquals(Me.TipoDocumentoDGTField, value) <> true) Then
                    Me.TipoDocumentoDGTField = value
                    Me.RaisePropertyChanged("TipoDocumentoDGT")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Held alongside TipoDocumento and TipoDocumentoDGT. Nothing in this class keeps the three
        ''' in step, so each must be set on its own.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property TipoDocumentoString() As String
            Get
                Return Me.TipoDocumentoStringField
            End Get
            Set
                If (Object.ReferenceEquals(Me.TipoDocumentoStringField, value) <> true) Then
                    Me.TipoDocumentoStringField = value
                    Me.RaisePropertyChanged("TipoDocumentoString")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' A single event serves all properties, and handlers tell them apart by PropertyName.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Called by every data-member setter after the backing field changes, never by the
        ''' ExtensionData setter.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Holds only the Lineas array, and a DocumentoElectronicoXML reaches it through
    ''' DetallesServicios.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="DetalleServicio", [Namespace]:="http://schemas.datacontract.org/2004/07/FentabexToolsServiceApp.Tools"),  _
     System.SerializableAttribute()>  _
    Public Class DetalleServicio
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' OptionalField, so a formatter stream without lines leaves this field at Nothing rather
        ''' than failing.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private LineasField() As LineaDetalle
        
        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The element name is "Lineas". A Nothing array is written as a nil element because
        ''' EmitDefaultValue keeps its default.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Lineas() As LineaDetalle()
            Get
                Return Me.LineasField
            End Get
            Set
                ' Assigning the same array again, or changing an element in place, raises nothing.
                ' Only a different array reference raises "Lineas".
                If (Object.ReferenceEquals(Me.LineasField, value) <> true) Then
                    Me.LineasField = value
                    Me.RaisePropertyChanged("Lineas")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Listeners are notified only when Lineas is replaced, not when any LineaDetalle inside it
        ''' changes.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Does nothing when no handler is attached, because RaiseEvent skips an event that has no
        ''' subscribers.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
End Namespace
