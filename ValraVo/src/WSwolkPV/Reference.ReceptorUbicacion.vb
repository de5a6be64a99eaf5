' Defines data contracts exchanged with a remote service: a location record with four text parts,
' a reference-information record, an extra-charges record with two Decimal values, a Receptor
' record that nests a location plus phone, fax and identification objects, and a shipping-address
' record. Each class keeps its values in private backing fields and exposes them through
' properties whose setters store the new value and then raise PropertyChanged only when the
' comparison finds it different. Each class also carries an ExtensionDataObject, so members the
' service sends that these classes do not declare survive a read-and-write round trip. No class
' validates, trims or formats its values; anything assigned, including Nothing, is stored and
' serialized as given.
Option Strict On
Option Explicit On


Namespace WSwolkPV
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="Ubicacion", [Namespace]:="http://schemas.datacontract.org/2004/07/FentabexToolsServiceApp.Tools"),  _
     System.SerializableAttribute()>  _
    Partial Public Class Ubicacion
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds incoming members that match no DataMember here during DataContractSerializer
        ''' reads, and writes them back on the next serialization, so a round trip does not drop
        ''' them. NonSerialized keeps this field out of the formatter-based serialization that the
        ''' Serializable attribute enables, leaving it to the data contract serializer alone.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' OptionalField lets formatter-based deserialization accept older data that lacks this
        ''' field instead of failing; a missing string simply stays Nothing. Every backing field in
        ''' this document carries the same attribute.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CantonField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DistritoField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private OtrasSenasField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ProvinciaField As String
        
        ''' <summary>
        ''' Browsable(False) hides this from property grids and designers; the serializer reaches it
        ''' through the IExtensibleDataObject interface, not by name.
        ''' </summary>
        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                ' Assigning Nothing here discards any preserved unknown members, so they will not
                ' be written back on the next serialization.
                Me.extensionDataField = value
            End Set
        End Property
        
        ''' <summary>
        ''' A DataMember with no Name uses the property name as the element name, so renaming Canton
        ''' changes the wire format. Members without an Order are written alphabetically, and this
        ''' class's properties already follow that order: Canton, Distrito, OtrasSenas, Provincia.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Canton() As String
            Get
                Return Me.CantonField
            End Get
            Set
                ' Compares references, not text: assigning Nothing while the field is Nothing
                ' raises nothing, but assigning a different String instance with the same
                ' characters still stores it and raises PropertyChanged. Every string and
                ' object-typed setter in this document uses the same test.
                If (Object.ReferenceEquals(Me.CantonField, value) <> true) Then
                    Me.CantonField = value
                    ' The event is raised after the field is updated, so a handler that reads
                    ' Canton sees the new value.
                    Me.RaisePropertyChanged("Canton")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Distrito() As String
            Get
                Return Me.DistritoField
            End Get
            Set
                If (Object.ReferenceEquals(Me.DistritoField, value) <> true) Then
                    Me.DistritoField = value
                    Me.RaisePropertyChanged("Distrito")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property OtrasSenas() As String
            Get
                Return Me.OtrasSenasField
            End Get
            Set
                If (Object.ReferenceEquals(Me.OtrasSenasField, value) <> true) Then
                    Me.OtrasSenasField = value
                    Me.RaisePropertyChanged("OtrasSenas")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Provincia() As String
            Get
                Return Me.ProvinciaField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ProvinciaField, value) <> true) Then
                    Me.ProvinciaField = value
                    Me.RaisePropertyChanged("Provincia")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' The handlers attached here are not a DataMember, so the data contract serializer does
        ''' not write them out.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Raises PropertyChanged with the given name; when no handler is attached, RaiseEvent does
        ''' nothing. The name is not checked against any property, so a mistyped string reaches
        ''' handlers unchanged. Being Protected, it also lets a derived class signal its own
        ''' properties through this event.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Passing Me as the sender lets one handler shared by several instances tell which
            ' object changed.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="InformacionRefencias", [Namespace]:="http://schemas.datacontract.org/2004/07/FentabexToolsServiceApp.Tools"),  _
     System.SerializableAttribute()>  _
    Partial Public Class InformacionRefencias
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The DataContract Name fixes the wire type name separately from the class name, so the
        ''' class can be renamed, but that Name string must stay exactly as the service expects.
        ''' This field keeps unknown incoming members, as in Ubicacion.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CodigoField As String
        
        ''' <summary>
        ''' FechaEmision is held as a String, not a Date, so nothing here parses or checks a date
        ''' format; whatever text is assigned is sent as is.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private FechaEmisionField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NumeroField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private RazonField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TipoDocField As String
        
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
        ''' Element names come from the property names and are ordered alphabetically on the wire:
        ''' Codigo, FechaEmision, Numero, Razon, TipoDoc.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Codigo() As String
            Get
                Return Me.CodigoField
            End Get
            Set
                If (Object.ReferenceEquals(Me.CodigoField, value) <> true) Then
                    Me.CodigoField = value
                    Me.RaisePropertyChanged("Codigo")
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
        Public Property Numero() As String
            Get
                Return Me.NumeroField
            End Get
            Set
                If (Object.ReferenceEquals(Me.NumeroField, value) <> true) Then
                    Me.NumeroField = value
                    Me.RaisePropertyChanged("Numero")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Razon() As String
            Get
                Return Me.RazonField
            End Get
            Set
                If (Object.ReferenceEquals(Me.RazonField, value) <> true) Then
                    Me.RazonField = value
                    Me.RaisePropertyChanged("Razon")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property TipoDoc() As String
            Get
                Return Me.TipoDocField
            End Get
            Set
                If (Object.ReferenceEquals(Me.TipoDocField, value) <> true) Then
                    Me.TipoDocField = value
                    Me.RaisePropertyChanged("TipoDoc")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Each class has its own event and helper, so a handler attached to one instance never
        ''' hears changes made on another.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="OtrosCargos", [Namespace]:="http://schemas.datacontract.org/2004/07/FentabexToolsServiceApp.Tools"),  _
     System.SerializableAttribute()>  _
    Partial Public Class OtrosCargos
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' This class mixes strings with two Decimal fields. Unlike the strings, the Decimal fields
        ''' default to 0 rather than Nothing, so an instance whose MontoCargo was never set still
        ''' serializes an amount of 0.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DetalleField As String
        
        ''' <summary>
        ''' With OptionalField, formatter data that lacks this field leaves it at the Decimal
        ''' default of 0.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private MontoCargoField As Decimal
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NombreTerceroField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NumeroIdentidadTerceroField As String
        
        ''' <summary>
        ''' Porcentaje is stored as given; nothing ties it to MontoCargo or limits its range, so 13
        ''' and 0.13 are both accepted unchanged.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PorcentajeField As Decimal
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TipoDocumentoField As String
        
        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Detalle() As String
            Get
                Return Me.DetalleField
            End Get
            Set
                If (Object.ReferenceEquals(Me.DetalleField, value) <> true) Then
                    Me.DetalleField = value
                    Me.RaisePropertyChanged("Detalle")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property MontoCargo() As Decimal
            Get
                Return Me.MontoCargoField
            End Get
            Set
                ' Decimal is a value type, so this test uses Equals instead of ReferenceEquals.
                ' Decimal.Equals compares numeric value and ignores scale: if MontoCargo holds
                ' 10.0 and 10.00 is assigned, the two are equal, so the field keeps 10.0 and no
                ' event fires. Assigning 10.5 instead stores it and raises PropertyChanged.
                If (Me.MontoCargoField.Equals(value) <> true) Then
                    Me.MontoCargoField = value
                    Me.RaisePropertyChanged("MontoCargo")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property NombreTercero() As String
            Get
                Return Me.NombreTerceroField
            End Get
            Set
                If (Object.ReferenceEquals(Me.NombreTerceroField, value) <> true) Then
                    Me.NombreTerceroField = value
                    Me.RaisePropertyChanged("NombreTercero")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property NumeroIdentidadTercero() As String
            Get
                Return Me.NumeroIdentidadTerceroField
            End Get
            Set
                ' Held as text, so an identifier such as 0102 keeps its leading zero because it is
                ' never converted to a number.
                If (Object.ReferenceEquals(Me.NumeroIdentidadTerceroField, value) <> true) Then
                    Me.NumeroIdentidadTerceroField = value
                    Me.RaisePropertyChanged("NumeroIdentidadTercero")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Porcentaje() As Decimal
            Get
                Return Me.PorcentajeField
            End Get
            Set
                ' Same value comparison as MontoCargo: assigning 0 over 0 is skipped, while
                ' assigning 13 over 0 stores it and raises the event.
                If (Me.PorcentajeField.Equals(value) <> true) Then
                    Me.PorcentajeField = value
                    Me.RaisePropertyChanged("Porcentaje")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property TipoDocumento() As String
            Get
                Return Me.TipoDocumentoField
            End Get
            Set
                If (Object.ReferenceEquals(Me.TipoDocumentoField, value) <> true) Then
                    Me.TipoDocumentoField = value
                    Me.RaisePropertyChanged("TipoDocumento")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="Receptor", [Namespace]:="http://schemas.datacontract.org/2004/07/FentabexToolsServiceApp.Tools"),  _
     System.SerializableAttribute()>  _
    Partial Public Class Receptor
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Receptor holds references to its nested contracts, not copies. The same Ubicacion or
        ''' Telefono object can therefore be assigned to several Receptor instances, and a change to
        ''' it shows through all of them.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CorreoElectronicoField As String
        
        ''' <summary>
        ''' Typed as the Fax type nested in Telefono, so the fax and the phone are separate objects;
        ''' setting one does not set the other.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private FaxField As Telefono.Fax
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IdentificacionField As Identificacion
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NombreField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TelefonoField As Telefono
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private UbicacionField As Ubicacion
        
        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property CorreoElectronico() As String
            Get
                Return Me.CorreoElectronicoField
            End Get
            Set
                If (Object.ReferenceEquals(Me.CorreoElectronicoField, value) <> true) Then
                    Me.CorreoElectronicoField = value
                    Me.RaisePropertyChanged("CorreoElectronico")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Fax() As Telefono.Fax
            Get
                Return Me.FaxField
            End Get
            Set
                ' Object-typed setters compare references: assigning the same Telefono.Fax
                ' instance again raises no event even if its contents changed in between, while
                ' assigning a new instance with identical contents does raise one.
                If (Object.ReferenceEquals(Me.FaxField, value) <> true) Then
                    Me.FaxField = value
                    Me.RaisePropertyChanged("Fax")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Identificacion() As Identificacion
            Get
                Return Me.IdentificacionField
            End Get
            Set
                If (Object.ReferenceEquals(Me.IdentificacionField, value) <> true) Then
                    Me.IdentificacionField = value
                    Me.RaisePropertyChanged("Identificacion")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Nombre() As String
            Get
                Return Me.NombreField
            End Get
            Set
                If (Object.ReferenceEquals(Me.NombreField, value) <> true) Then
                    Me.NombreField = value
                    Me.RaisePropertyChanged("Nombre")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Telefono() As Telefono
            Get
                Return Me.TelefonoField
            End Get
            Set
                If (Object.ReferenceEquals(Me.TelefonoField, value) <> true) Then
                    Me.TelefonoField = value
                    Me.RaisePropertyChanged("Telefono")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Ubicacion() As Ubicacion
            Get
                Return Me.UbicacionField
            End Get
            Set
                ' Only replacing the Ubicacion object raises Receptor's PropertyChanged. Editing
                ' Canton or another member on the nested Ubicacion raises that object's own event,
                ' not this one, so a caller that needs both must also subscribe to the nested
                ' instance.
                If (Object.ReferenceEquals(Me.UbicacionField, value) <> true) Then
                    Me.UbicacionField = value
                    Me.RaisePropertyChanged("Ubicacion")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="CustomerShipping", [Namespace]:="http://schemas.datacontract.org/2004/07/WooCommerceNET.WooCommerce.v2"),  _
     System.SerializableAttribute(),  _
     System.Runtime.Serialization.KnownTypeAttribute(GetType(CustomerShipping))>  _
    Partial Public Class CustomerShipping1
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The DataContract Name is CustomerShipping and the contract namespace differs from the
        ''' other classes, so on the wire this class is read and written under that name and
        ''' namespace. KnownType registers CustomerShipping with the serializer so it can handle
        ''' instances of that type in members declared as this contract.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' These lower-case, underscored property names become element names verbatim and are
        ''' written alphabetically: address_1, address_2, city, company, country, first_name,
        ''' last_name, postcode, state.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private address_1Field As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private address_2Field As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private cityField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private companyField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private countryField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private first_nameField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private last_nameField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private postcodeField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private stateField As String
        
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
        ''' EmitDefaultValue:=False leaves this element out entirely when the value is Nothing,
        ''' whereas the other classes write a nil element. A reader therefore cannot tell an omitted
        ''' address_1 from one set to Nothing. An empty string is not Nothing, so it is still
        ''' written. The same attribute is on every property of this class.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
        Public Property address_1() As String
            Get
                Return Me.address_1Field
            End Get
            Set
                ' Same reference test as the other string setters: replacing Nothing with an empty
                ' string counts as a change and raises PropertyChanged.
                If (Object.ReferenceEquals(Me.address_1Field, value) <> true) Then
                    Me.address_1Field = value
                    Me.RaisePropertyChanged("address_1")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
        Public Property address_2() As String
            Get
                Return Me.address_2Field
            End Get
            Set
                If (Object.ReferenceEquals(Me.address_2Field, value) <> true) Then
                    Me.address_2Field = value
                    Me.RaisePropertyChanged("address_2")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
        Public Property city() As String
            Get
                Return Me.cityField
            End Get
            Set
                If (Object.ReferenceEquals(Me.cityField, value) <> true) Then
                    Me.cityField = value
                    Me.RaisePropertyChanged("city")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
        Public Property company() As String
            Get
                Return Me.companyField
            End Get
            Set
                If (Object.ReferenceEquals(Me.companyField, value) <> true) Then
                    Me.companyField = value
                    Me.RaisePropertyChanged("company")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
        Public Property country() As String
            Get
                Return Me.countryField
            End Get
            Set
                If (Object.ReferenceEquals(Me.countryField, value) <> true) Then
                    Me.countryField = value
                    Me.RaisePropertyChanged("country")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
        Public Property first_name() As String
            Get
                Return Me.first_nameField
            End Get
            Set
                If (Object.ReferenceEquals(Me.first_nameField, value) <> true) Then
                    Me.first_nameField = value
                    Me.RaisePropertyChanged("first_name")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
        Public Property last_name() As String
            Get
                Return Me.last_nameField
            End Get
            Set
                If (Object.ReferenceEquals(Me.last_nameField, value) <> true) Then
                    Me.last_nameField = value
                    Me.RaisePropertyChanged("last_name")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
        Public Property postcode() As String
            Get
                Return Me.postcodeField
            End Get
            Set
                If (Object.ReferenceEquals(Me.postcodeField, value) <> true) Then
                    Me.postcodeField = value
                    Me.RaisePropertyChanged("postcode")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
        Public Property state() As String
            Get
                Return Me.stateField
            End Get
            Set
                If (Object.ReferenceEquals(Me.stateField, value) <> true) Then
                    Me.stateField = value
                    Me.RaisePropertyChanged("state")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Works as in the other classes: it raises this instance's own event and does nothing when
        ''' no handler is attached.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
End Namespace
