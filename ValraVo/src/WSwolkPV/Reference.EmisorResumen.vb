' Defines serializable data-contract types. Emisor groups a name, an email string, an
' Identificacion, a Telefono, a Telefono.Fax and a Ubicacion. Telefono nests three further
' contracts: Fax, ResumenFactura and CodigoTipoMoneda, which ResumenFactura uses to carry a
' currency code and exchange rate beside its decimal totals. Every class follows the same pattern:
' a private backing field per member, a DataMember property that DataContractSerializer reads and
' writes, and a setter that stores a changed value and then raises PropertyChanged. Each class
' also keeps an ExtensionDataObject, so members this contract does not know survive a
' deserialize-then-serialize round trip.
Option Strict On
Option Explicit On

Namespace WSwolkPV
    
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="Emisor", [Namespace]:="http://schemas.datacontract.org/2004/07/FentabexToolsServiceApp.Tools")>  _
    Partial Public Class Emisor
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Filled during deserialization with members found in the incoming data that match no
        ''' DataMember of this class, and written back out on serialization. NonSerialized keeps it
        ''' out when the class goes through its Serializable fields instead of its data contract.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' OptionalField lets field-based deserialization accept a stream that lacks this field,
        ''' leaving it Nothing instead of failing; every backing field in this document carries the
        ''' same marker for the same reason.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CorreoElectronicoField As String
        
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
        
        ''' <summary>
        ''' Browsable(false) hides this member from designer property grids, because it holds
        ''' serializer state rather than a value a user edits.
        ''' </summary>
        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                ' No change check and no PropertyChanged here, unlike the DataMember properties,
                ' so replacing extension data is silent to listeners.
                Me.extensionDataField = value
            End Set
        End Property
        
        ''' <summary>
        ''' DataMember with no Name uses the property name as the serialized element name, so
        ''' renaming CorreoElectronico or any sibling property changes the wire contract that the
        ''' other side expects.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property CorreoElectronico() As String
            Get
                Return Me.CorreoElectronicoField
            End Get
            Set
                ' Strings are compared by reference, not by content. Assigning a new String
                ' instance with the same text still counts as a change and raises the event.
                ' Reassigning the very same instance, or Nothing over Nothing, does nothing.
                If (Object.ReferenceEquals(Me.CorreoElectronicoField, value) <> true) Then
                    ' The field is written before the event fires, so a handler that reads the
                    ' property back sees the new value.
                    Me.CorreoElectronicoField = value
                    Me.RaisePropertyChanged("CorreoElectronico")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Typed as the nested Telefono.Fax contract rather than Telefono, so the fax travels under
        ''' that nested type's own contract name even though it holds the same two strings as a
        ''' phone.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Fax() As Telefono.Fax
            Get
                Return Me.FaxField
            End Get
            Set
                ' Reference comparison on an object: assigning a different Fax instance raises
                ' this event even when its CodigoPais and NumTelefono match the old one. Editing
                ' members of the current Fax raises only that Fax's own PropertyChanged, not
                ' Emisor's.
                If (Object.ReferenceEquals(Me.FaxField, value) <> true) Then
                    Me.FaxField = value
                    Me.RaisePropertyChanged("Fax")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Nothing is an accepted value. With EmitDefaultValue left at its default,
        ''' DataContractSerializer still writes the member, as a nil element, instead of omitting
        ''' it.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Identificacion() As Identificacion
            Get
                Return Me.IdentificacionField
            End Get
            Set
                ' Setting Nothing when the field already holds Nothing raises no event, since
                ' ReferenceEquals(Nothing, Nothing) is True.
                If (Object.ReferenceEquals(Me.IdentificacionField, value) <> true) Then
                    Me.IdentificacionField = value
                    Me.RaisePropertyChanged("Identificacion")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' No length, format or emptiness check is applied here or to CorreoElectronico; whatever
        ''' string the caller assigns is stored and serialized as is.
        ''' </summary>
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
        
        ''' <summary>
        ''' The phone and fax members use distinct types with identical fields, so a Telefono value
        ''' cannot be assigned to Fax; CodigoPais and NumTelefono would have to be copied across one
        ''' by one.
        ''' </summary>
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
                ' Same reference-based rule as the other object members: swapping in an equal but
                ' distinct Ubicacion instance still notifies.
                If (Object.ReferenceEquals(Me.UbicacionField, value) <> true) Then
                    Me.UbicacionField = value
                    Me.RaisePropertyChanged("Ubicacion")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Declared with Implements so INotifyPropertyChanged consumers, such as data binding,
        ''' receive these notifications; it carries no DataMember, so DataContractSerializer does
        ''' not write it.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Every DataMember setter in this class calls this with its own property name as a string
        ''' literal. Renaming a property without updating that literal leaves listeners hearing the
        ''' old name. Protected, so a derived class can raise the same notification.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' RaiseEvent does nothing when no handler is attached, so no Nothing check is needed.
            ' Handlers run synchronously on the setter's thread, before the setter returns.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="Telefono", [Namespace]:="http://schemas.datacontract.org/2004/07/FentabexToolsServiceApp.Tools")>  _
    Partial Public Class Telefono
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' Country code and number are kept as two separate strings; nothing in this class joins,
        ''' trims or validates them.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CodigoPaisField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NumTelefonoField As String
        
        ''' <summary>
        ''' As in Emisor, hidden from designers and filled by the serializer with members this
        ''' contract does not recognise.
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
        ''' Serialized under the element name CodigoPais inside the Telefono contract; the Fax
        ''' contract uses the same member names under its own type name.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property CodigoPais() As String
            Get
                Return Me.CodigoPaisField
            End Get
            Set
                ' Example: setting CodigoPais and then NumTelefono raises two separate events, one
                ' per property. A listener therefore sees an in-between state in which only the
                ' country part has changed.
                If (Object.ReferenceEquals(Me.CodigoPaisField, value) <> true) Then
                    Me.CodigoPaisField = value
                    Me.RaisePropertyChanged("CodigoPais")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property NumTelefono() As String
            Get
                Return Me.NumTelefonoField
            End Get
            Set
                ' Reference comparison again: a new string with the same digits as the current
                ' number still raises NumTelefono.
                If (Object.ReferenceEquals(Me.NumTelefonoField, value) <> true) Then
                    Me.NumTelefonoField = value
                    Me.RaisePropertyChanged("NumTelefono")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Each class owns its own event, so a Telefono handler does not hear changes made on an
        ''' Emisor or on a nested Fax instance.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' A separate copy of the notification helper, identical to Emisor's; the classes share no
        ''' base type that could hold it once.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
        
        '''<summary>
        '''Número de fax al que se quiere contactar. 
        '''Se divide en CodigoPais y NumTelefono.
        '''</summary>
        <System.SerializableAttribute(),  _
         System.Diagnostics.DebuggerStepThroughAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
         System.Runtime.Serialization.DataContractAttribute(Name:="Telefono.Fax", [Namespace]:="http://schemas.datacontract.org/2004/07/FentabexToolsServiceApp.Tools")>  _
        Partial Public Class Fax
            Inherits Object
            Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
            
            ''' <summary>
            ''' Kept per Fax instance, independent of any extension data held by the Telefono or
            ''' Emisor that references it.
            ''' </summary>
            <System.NonSerializedAttribute()>  _
            Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
            
            ''' <summary>
            ''' Same shape as Telefono's fields, but Fax and Telefono are unrelated beyond the
            ''' interfaces they both declare, so code handling both must treat them separately.
            ''' </summary>
            <System.Runtime.Serialization.OptionalFieldAttribute()>  _
            Private CodigoPaisField As String
            
            <System.Runtime.Serialization.OptionalFieldAttribute()>  _
            Private NumTelefonoField As String
            
            ''' <summary>
            ''' Designers do not show it; the serializer reads and writes it.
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
            ''' Written under the element name CodigoPais within the Telefono.Fax contract; renaming
            ''' the property changes what the service side receives.
            ''' </summary>
            <System.Runtime.Serialization.DataMemberAttribute()>  _
            Public Property CodigoPais() As String
                Get
                    Return Me.CodigoPaisField
                End Get
                Set
                    ' A distinct string instance with equal text counts as a change here too and
                    ' notifies.
                    If (Object.ReferenceEquals(Me.CodigoPaisField, value) <> true) Then
                        Me.CodigoPaisField = value
                        Me.RaisePropertyChanged("CodigoPais")
                    End If
                End Set
            End Property
            
            <System.Runtime.Serialization.DataMemberAttribute()>  _
            Public Property NumTelefono() As String
                Get
                    Return Me.NumTelefonoField
                End Get
                Set
                    ' Assigning Nothing over a stored number raises the event and clears the
                    ' field; assigning Nothing again afterwards raises nothing.
                    If (Object.ReferenceEquals(Me.NumTelefonoField, value) <> true) Then
                        Me.NumTelefonoField = value
                        Me.RaisePropertyChanged("NumTelefono")
                    End If
                End Set
            End Property
            
            ''' <summary>
            ''' Listeners attach per Fax instance; replacing Emisor.Fax with a new instance leaves
            ''' handlers on the old one attached to an object Emisor no longer holds.
            ''' </summary>
            Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
            
            ''' <summary>
            ''' Called only from this class's setters, each passing its own property name.
            ''' </summary>
            Protected Sub RaisePropertyChanged(ByVal propertyName As String)
                RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End Sub
        End Class
        
        <System.SerializableAttribute(),  _
         System.Diagnostics.DebuggerStepThroughAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
         System.Runtime.Serialization.DataContractAttribute(Name:="Telefono.ResumenFactura", [Namespace]:="http://schemas.datacontract.org/2004/07/FentabexToolsServiceApp.Tools")>  _
        Partial Public Class ResumenFactura
            Inherits Object
            Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
            
            ''' <summary>
            ''' Carries unknown members for this summary contract, separate from those of the
            ''' CodigoTipoMoneda object it references.
            ''' </summary>
            <System.NonSerializedAttribute()>  _
            Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
            
            ''' <summary>
            ''' Points at the sibling nested contract, so currency code and exchange rate travel as
            ''' one nested object rather than as two flat members of the summary.
            ''' </summary>
            <System.Runtime.Serialization.OptionalFieldAttribute()>  _
            Private CodigoTipoMonedaField As Telefono.CodigoTipoMoneda
            
            ''' <summary>
            ''' Decimal backing fields start at 0, not Nothing. A summary whose totals were never
            ''' assigned still serializes every total as 0, so a reader cannot tell an unset total
            ''' from an explicit zero.
            ''' </summary>
            <System.Runtime.Serialization.OptionalFieldAttribute()>  _
            Private TotalComprobanteField As Decimal
            
            <System.Runtime.Serialization.OptionalFieldAttribute()>  _
            Private TotalDescuentosField As Decimal
            
            <System.Runtime.Serialization.OptionalFieldAttribute()>  _
            Private TotalExentoField As Decimal
            
            <System.Runtime.Serialization.OptionalFieldAttribute()>  _
            Private TotalExoneradoField As Decimal
            
            <System.Runtime.Serialization.OptionalFieldAttribute()>  _
            Private TotalGravadoField As Decimal
            
            <System.Runtime.Serialization.OptionalFieldAttribute()>  _
            Private TotalIVADevueltoField As Decimal
            
            <System.Runtime.Serialization.OptionalFieldAttribute()>  _
            Private TotalImpuestoField As Decimal
            
            <System.Runtime.Serialization.OptionalFieldAttribute()>  _
            Private TotalMercExoneradaField As Decimal
            
            <System.Runtime.Serialization.OptionalFieldAttribute()>  _
            Private TotalMercanciasExentasField As Decimal
            
            <System.Runtime.Serialization.OptionalFieldAttribute()>  _
            Private TotalMercanciasGravadasField As Decimal
            
            <System.Runtime.Serialization.OptionalFieldAttribute()>  _
            Private TotalOtrosCargosField As Decimal
            
            <System.Runtime.Serialization.OptionalFieldAttribute()>  _
            Private TotalServExentosField As Decimal
            
            <System.Runtime.Serialization.OptionalFieldAttribute()>  _
            Private TotalServExoneradoField As Decimal
            
            <System.Runtime.Serialization.OptionalFieldAttribute()>  _
            Private TotalServGravadosField As Decimal
            
            <System.Runtime.Serialization.OptionalFieldAttribute()>  _
            Private TotalVentaField As Decimal
            
            <System.Runtime.Serialization.OptionalFieldAttribute()>  _
            Private TotalVentaNetaField As Decimal
            
            ''' <summary>
            ''' Hidden from designers like the other ExtensionData members.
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
            
            <System.Runtime.Serialization.DataMemberAttribute()>  _
            Public Property CodigoTipoMoneda() As Telefono.CodigoTipoMoneda
                Get
                    Return Me.CodigoTipoMonedaField
                End Get
                Set
                    ' Compared by reference. Replacing the currency object with an equal copy
                    ' notifies. Changing CodigoMoneda on the current object notifies only on that
                    ' CodigoTipoMoneda, not on this summary.
                    If (Object.ReferenceEquals(Me.CodigoTipoMonedaField, value) <> true) Then
                        Me.CodigoTipoMonedaField = value
                        Me.RaisePropertyChanged("CodigoTipoMoneda")
                    End If
                End Set
            End Property
            
            ''' <summary>
            ''' Named with DataMember defaults, so the element is TotalComprobante; every total
            ''' below follows the same naming rule.
            ''' </summary>
            <System.Runtime.Serialization.DataMemberAttribute()>  _
            Public Property TotalComprobante() As Decimal
                Get
                    Return Me.TotalComprobanteField
                End Get
                Set
                    ' Decimal.Equals compares numeric value and ignores scale. With the field
                    ' holding 10.5D, assigning 10.50D counts as equal, so no event fires and the
                    ' stored value keeps its single decimal place.
                    If (Me.TotalComprobanteField.Equals(value) <> true) Then
                        Me.TotalComprobanteField = value
                        Me.RaisePropertyChanged("TotalComprobante")
                    End If
                End Set
            End Property
            
            <System.Runtime.Serialization.DataMemberAttribute()>  _
            Public Property TotalDescuentos() As Decimal
                Get
                    Return Me.TotalDescuentosField
                End Get
                Set
                    ' Value comparison: assigning the same discount amount again is a no-op with
                    ' no event.
                    If (Me.TotalDescuentosField.Equals(value) <> true) Then
                        Me.TotalDescuentosField = value
                        Me.RaisePropertyChanged("TotalDescuentos")
                    End If
                End Set
            End Property
            
            <System.Runtime.Serialization.DataMemberAttribute()>  _
            Public Property TotalExento() As Decimal
                Get
                    Return Me.TotalExentoField
                End Get
                Set
                    ' Each total setter checks only its own field; setting TotalExento does not
                    ' update or notify any related total.
                    If (Me.TotalExentoField.Equals(value) <> true) Then
                        Me.TotalExentoField = value
                        Me.RaisePropertyChanged("TotalExento")
                    End If
                End Set
            End Property
            
            <System.Runtime.Serialization.DataMemberAttribute()>  _
            Public Property TotalExonerado() As Decimal
                Get
                    Return Me.TotalExoneradoField
                End Get
                Set
                    If (Me.TotalExoneradoField.Equals(value) <> true) Then
                        Me.TotalExoneradoField = value
                        Me.RaisePropertyChanged("TotalExonerado")
                    End If
                End Set
            End Property
            
            <System.Runtime.Serialization.DataMemberAttribute()>  _
            Public Property TotalGravado() As Decimal
                Get
                    Return Me.TotalGravadoField
                End Get
                Set
                    ' No range check: negative or zero amounts are stored and serialized
                    ' unchanged.
                    If (Me.TotalGravadoField.Equals(value) <> true) Then
                        Me.TotalGravadoField = value
                        Me.RaisePropertyChanged("TotalGravado")
                    End If
                End Set
            End Property
            
            <System.Runtime.Serialization.DataMemberAttribute()>  _
            Public Property TotalIVADevuelto() As Decimal
                Get
                    Return Me.TotalIVADevueltoField
                End Get
                Set
                    ' Like the other totals, an unassigned value reads and serializes as 0.
                    If (Me.TotalIVADevueltoField.Equals(value) <> true) Then
                        Me.TotalIVADevueltoField = value
                        Me.RaisePropertyChanged("TotalIVADevuelto")
                    End If
                End Set
            End Property
            
            <System.Runtime.Serialization.DataMemberAttribute()>  _
            Public Property TotalImpuesto() As Decimal
                Get
                    Return Me.TotalImpuestoField
                End Get
                Set
                    ' Decimal arithmetic is not involved here; the setter only compares and
                    ' stores, so no rounding happens in this class.
                    If (Me.TotalImpuestoField.Equals(value) <> true) Then
                        Me.TotalImpuestoField = value
                        Me.RaisePropertyChanged("TotalImpuesto")
                    End If
                End Set
            End Property
            
            <System.Runtime.Serialization.DataMemberAttribute()>  _
            Public Property TotalMercExonerada() As Decimal
                Get
                    Return Me.TotalMercExoneradaField
                End Get
                Set
                    If (Me.TotalMercExoneradaField.Equals(value) <> true) Then
                        Me.TotalMercExoneradaField = value
                        Me.RaisePropertyChanged("TotalMercExonerada")
                    End If
                End Set
            End Property
            
            <System.Runtime.Serialization.DataMemberAttribute()>  _
            Public Property TotalMercanciasExentas() As Decimal
                Get
                    Return Me.TotalMercanciasExentasField
                End Get
                Set
                    ' The goods and services totals are independent fields; nothing here adds them
                    ' up into TotalExento, TotalGravado or TotalExonerado.
                    If (Me.TotalMercanciasExentasField.Equals(value) <> true) Then
                        Me.TotalMercanciasExentasField = value
                        Me.RaisePropertyChanged("TotalMercanciasExentas")
                    End If
                End Set
            End Property
            
            <System.Runtime.Serialization.DataMemberAttribute()>  _
            Public Property TotalMercanciasGravadas() As Decimal
                Get
                    Return Me.TotalMercanciasGravadasField
                End Get
                Set
                    If (Me.TotalMercanciasGravadasField.Equals(value) <> true) Then
                        Me.TotalMercanciasGravadasField = value
                        Me.RaisePropertyChanged("TotalMercanciasGravadas")
                    End If
                End Set
            End Property
            
            <System.Runtime.Serialization.DataMemberAttribute()>  _
            Public Property TotalOtrosCargos() As Decimal
                Get
                    Return Me.TotalOtrosCargosField
                End Get
                Set
                    ' Changing this raises only TotalOtrosCargos, even if a caller treats
                    ' TotalComprobante as depending on it.
                    If (Me.TotalOtrosCargosField.Equals(value) <> true) Then
                        Me.TotalOtrosCargosField = value
                        Me.RaisePropertyChanged("TotalOtrosCargos")
                    End If
                End Set
            End Property
            
            <System.Runtime.Serialization.DataMemberAttribute()>  _
            Public Property TotalServExentos() As Decimal
                Get
                    Return Me.TotalServExentosField
                End Get
                Set
                    If (Me.TotalServExentosField.Equals(value) <> true) Then
                        Me.TotalServExentosField = value
                        Me.RaisePropertyChanged("TotalServExentos")
                    End If
                End Set
            End Property
            
            <System.Runtime.Serialization.DataMemberAttribute()>  _
            Public Property TotalServExonerado() As Decimal
                Get
                    Return Me.TotalServExoneradoField
                End Get
                Set
                    ' Same pattern: the event fires only when the new value differs numerically
                    ' from the stored one.
                    If (Me.TotalServExoneradoField.Equals(value) <> true) Then
                        Me.TotalServExoneradoField = value
                        Me.RaisePropertyChanged("TotalServExonerado")
                    End If
                End Set
            End Property
            
            <System.Runtime.Serialization.DataMemberAttribute()>  _
            Public Property TotalServGravados() As Decimal
                Get
                    Return Me.TotalServGravadosField
                End Get
                Set
                    If (Me.TotalServGravadosField.Equals(value) <> true) Then
                        Me.TotalServGravadosField = value
                        Me.RaisePropertyChanged("TotalServGravados")
                    End If
                End Set
            End Property
            
            ''' <summary>
            ''' Nothing in this class derives TotalVenta, TotalVentaNeta or TotalComprobante from
            ''' the other totals; each is set independently by the caller.
            ''' </summary>
            <System.Runtime.Serialization.DataMemberAttribute()>  _
            Public Property TotalVenta() As Decimal
                Get
                    Return Me.TotalVentaField
                End Get
                Set
                    If (Me.TotalVentaField.Equals(value) <> true) Then
                        Me.TotalVentaField = value
                        Me.RaisePropertyChanged("TotalVenta")
                    End If
                End Set
            End Property
            
            <System.Runtime.Serialization.DataMemberAttribute()>  _
            Public Property TotalVentaNeta() As Decimal
                Get
                    Return Me.TotalVentaNetaField
                End Get
                Set
                    ' A listener on TotalVentaNeta is not told when TotalVenta or TotalDescuentos
                    ' change, because no setter raises another property's name.
                    If (Me.TotalVentaNetaField.Equals(value) <> true) Then
                        Me.TotalVentaNetaField = value
                        Me.RaisePropertyChanged("TotalVentaNeta")
                    End If
                End Set
            End Property
            
            ''' <summary>
            ''' Raised separately from the PropertyChanged events of the nested CodigoTipoMoneda
            ''' object.
            ''' </summary>
            Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
            
            ''' <summary>
            ''' Every total setter calls this with its own property name as a literal string.
            ''' </summary>
            Protected Sub RaisePropertyChanged(ByVal propertyName As String)
                RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End Sub
        End Class
        
        <System.SerializableAttribute(),  _
         System.Diagnostics.DebuggerStepThroughAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
         System.Runtime.Serialization.DataContractAttribute(Name:="Telefono.CodigoTipoMoneda", [Namespace]:="http://schemas.datacontract.org/2004/07/FentabexToolsServiceApp.Tools")>  _
        Partial Public Class CodigoTipoMoneda
            Inherits Object
            Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
            
            ''' <summary>
            ''' Kept per currency object and written back when it is serialized inside a
            ''' ResumenFactura.
            ''' </summary>
            <System.NonSerializedAttribute()>  _
            Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
            
            ''' <summary>
            ''' A free string; no list of allowed codes is checked here.
            ''' </summary>
            <System.Runtime.Serialization.OptionalFieldAttribute()>  _
            Private CodigoMonedaField As String
            
            ''' <summary>
            ''' Defaults to 0 when never set, and that 0 is serialized like any other rate, so an
            ''' unset rate looks the same on the wire as an explicit 0.
            ''' </summary>
            <System.Runtime.Serialization.OptionalFieldAttribute()>  _
            Private TipoCambioField As Decimal
            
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
            ''' Element name CodigoMoneda inside the Telefono.CodigoTipoMoneda contract.
            ''' </summary>
            <System.Runtime.Serialization.DataMemberAttribute()>  _
            Public Property CodigoMoneda() As String
                Get
                    Return Me.CodigoMonedaField
                End Get
                Set
                    ' Reference comparison: an equal code held in a different string instance
                    ' still notifies.
                    If (Object.ReferenceEquals(Me.CodigoMonedaField, value) <> true) Then
                        Me.CodigoMonedaField = value
                        Me.RaisePropertyChanged("CodigoMoneda")
                    End If
                End Set
            End Property
            
            <System.Runtime.Serialization.DataMemberAttribute()>  _
            Public Property TipoCambio() As Decimal
                Get
                    Return Me.TipoCambioField
                End Get
                Set
                    ' Value comparison: with 1.0000D stored, assigning 1D is equal, so nothing
                    ' fires and the stored scale of four places remains.
                    If (Me.TipoCambioField.Equals(value) <> true) Then
                        Me.TipoCambioField = value
                        Me.RaisePropertyChanged("TipoCambio")
                    End If
                End Set
            End Property
            
            Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
            
            ''' <summary>
            ''' Same helper as the other classes, used only by this class's two setters.
            ''' </summary>
            Protected Sub RaisePropertyChanged(ByVal propertyName As String)
                RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End Sub
        End Class
    End Class
    
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="Identificacion", [Namespace]:="http://schemas.datacontract.org/2004/07/FentabexToolsServiceApp.Tools")>  _
    Partial Public Class Identificacion
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds unknown identification members for round trips, apart from Emisor's own extension
        ''' data.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' Numero and Tipo are independent strings; no check ties a Tipo value to a Numero format.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NumeroField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TipoField As String
        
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
        ''' Serialized as Numero under the Identificacion contract; both members may be Nothing and
        ''' are then written as nil elements.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Numero() As String
            Get
                Return Me.NumeroField
            End Get
            Set
                ' New string instances with the same digits count as a change and raise Numero.
                If (Object.ReferenceEquals(Me.NumeroField, value) <> true) Then
                    Me.NumeroField = value
                    Me.RaisePropertyChanged("Numero")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Tipo() As String
            Get
                Return Me.TipoField
            End Get
            Set
                ' Setting Tipo does not clear or re-check Numero; the two change and notify
                ' separately.
                If (Object.ReferenceEquals(Me.TipoField, value) <> true) Then
                    Me.TipoField = value
                    Me.RaisePropertyChanged("Tipo")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Listeners attach per Identificacion instance, not through the Emisor that holds it.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Called only from Numero and Tipo, passing their names as literals, so renaming either
        ''' property needs the literal changed as well.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
End Namespace
