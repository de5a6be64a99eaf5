' Describes one detail line and its nested parts as data-contract classes that a service
' serializer reads and writes. LineaDetalle holds amounts, text members and arrays of
' CodigoComercial, Descuento and Impuesto, and each Impuesto may hold one Exoneracion. On receipt
' the serializer fills the members through the DataMember properties, and on send it reads them
' back the same way. Each setter stores a value only when its own equality test says it changed,
' then raises PropertyChanged with the property's name. Instances share no state, and each keeps
' its own ExtensionData.
Option Strict On
Option Explicit On


Namespace WSwolkPV
    
    ''' <summary>
    ''' The DataContractSerializer matches types on the wire by the contract name and namespace
    ''' given here, not by the class name, so changing either string stops this type from binding to
    ''' the service's messages. DebuggerStepThrough makes the debugger step over these accessors.
    ''' Serializable lets the classic formatters handle the type as well, and they work on the
    ''' fields rather than the properties.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="LineaDetalle", [Namespace]:="http://schemas.datacontract.org/2004/07/FentabexToolsServiceApp.Tools"),  _
     System.SerializableAttribute()>  _
    Public Class LineaDetalle
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' NonSerialized makes the classic formatters skip this field, so only the
        ''' DataContractSerializer fills and reads it, through ExtensionData. Elements this contract
        ''' does not declare survive a contract read-then-write round trip. They are lost if the
        ''' object passes through a binary formatter.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' OptionalField lets a classic formatter read a stream that lacks this field without
        ''' failing. A missing Decimal then stays 0, and every other field in these classes is
        ''' tolerated in the same way.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private BaseImponibleField As Decimal
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CantidadField As Decimal
        
        ''' <summary>
        ''' Strings and arrays absent from an incoming message stay Nothing rather than empty, so
        ''' callers must test for Nothing before using them.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CodigoField As String
        
        ''' <summary>
        ''' The property hands out and accepts this array itself, with no copy. A caller that edits
        ''' elements obtained through the getter changes this object's data without any
        ''' PropertyChanged event.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CodigosComercialesField() As CodigoComercial
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DescuentosField() As Descuento
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DetalleField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ImpuestoNetoField As Decimal
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ImpuestosField() As Impuesto
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private MontoTotalField As Decimal
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private MontoTotalLineaField As Decimal
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NumeroLineaField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PrecioUnitarioField As Decimal
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private SubTotalField As Decimal
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private UnidadMedidaField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private UnidadMedidaComercialField As String
        
        ''' <summary>
        ''' Browsable(False) keeps this member out of designer property grids. It is not a
        ''' DataMember, so it is never sent as an element of its own; the serializer uses it only to
        ''' hold and write back undeclared elements.
        ''' </summary>
        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                ' Unlike the data properties, this setter has no change test and raises no event,
                ' so subscribers never hear about ExtensionData being replaced.
                Me.extensionDataField = value
            End Set
        End Property
        
        ''' <summary>
        ''' DataMember with no Name or Order means the wire element takes the property's name.
        ''' Because the DataContractSerializer orders such members alphabetically, the element's
        ''' position also follows from that name. Renaming a property therefore changes both the
        ''' element name and its position and breaks matching with the service.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property BaseImponible() As Decimal
            Get
                Return Me.BaseImponibleField
            End Get
            Set
                ' Decimal.Equals compares numeric value and ignores scale. Setting 2.50 while the
                ' field holds 2.5 finds them equal, so 2.5 stays stored and nothing is raised.
                ' Setting 2.51 stores the new value and raises PropertyChanged("BaseImponible").
                ' Every Decimal property in these classes uses this same test.
                If (Me.BaseImponibleField.Equals(value) <> true) Then
                    Me.BaseImponibleField = value
                    ' The event fires after the field is written, so a handler that reads
                    ' BaseImponible sees the new value.
                    Me.RaisePropertyChanged("BaseImponible")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Cantidad() As Decimal
            Get
                Return Me.CantidadField
            End Get
            Set
                If (Me.CantidadField.Equals(value) <> true) Then
                    Me.CantidadField = value
                    Me.RaisePropertyChanged("Cantidad")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Codigo() As String
            Get
                Return Me.CodigoField
            End Get
            Set
                ' Strings are compared by reference, not by content. Setting Nothing over Nothing
                ' is skipped. But a run-time-built "A1" set over an equal "A1" held in a different
                ' string instance still assigns and raises PropertyChanged. Every String, array
                ' and object property in these classes uses this test.
                If (Object.ReferenceEquals(Me.CodigoField, value) <> true) Then
                    Me.CodigoField = value
                    Me.RaisePropertyChanged("Codigo")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property CodigosComerciales() As CodigoComercial()
            Get
                Return Me.CodigosComercialesField
            End Get
            Set
                ' Because the test is on the reference, putting back the same array after changing
                ' its elements raises nothing. Assign a new array to make bound views refresh.
                If (Object.ReferenceEquals(Me.CodigosComercialesField, value) <> true) Then
                    Me.CodigosComercialesField = value
                    Me.RaisePropertyChanged("CodigosComerciales")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Descuentos() As Descuento()
            Get
                Return Me.DescuentosField
            End Get
            Set
                If (Object.ReferenceEquals(Me.DescuentosField, value) <> true) Then
                    Me.DescuentosField = value
                    Me.RaisePropertyChanged("Descuentos")
                End If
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
        Public Property ImpuestoNeto() As Decimal
            Get
                Return Me.ImpuestoNetoField
            End Get
            Set
                If (Me.ImpuestoNetoField.Equals(value) <> true) Then
                    Me.ImpuestoNetoField = value
                    Me.RaisePropertyChanged("ImpuestoNeto")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Impuestos() As Impuesto()
            Get
                Return Me.ImpuestosField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ImpuestosField, value) <> true) Then
                    Me.ImpuestosField = value
                    Me.RaisePropertyChanged("Impuestos")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' No amount on this line is computed from another here. MontoTotal, MontoTotalLinea,
        ''' SubTotal, ImpuestoNeto and the rest hold exactly what the caller or the message
        ''' supplies, and nothing checks that they agree.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property MontoTotal() As Decimal
            Get
                Return Me.MontoTotalField
            End Get
            Set
                If (Me.MontoTotalField.Equals(value) <> true) Then
                    Me.MontoTotalField = value
                    Me.RaisePropertyChanged("MontoTotal")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property MontoTotalLinea() As Decimal
            Get
                Return Me.MontoTotalLineaField
            End Get
            Set
                If (Me.MontoTotalLineaField.Equals(value) <> true) Then
                    Me.MontoTotalLineaField = value
                    Me.RaisePropertyChanged("MontoTotalLinea")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property NumeroLinea() As String
            Get
                Return Me.NumeroLineaField
            End Get
            Set
                ' NumeroLinea is text, so no numeric check or range applies. "01" and "1" are
                ' different values, and assigning either over the other raises the event.
                If (Object.ReferenceEquals(Me.NumeroLineaField, value) <> true) Then
                    Me.NumeroLineaField = value
                    Me.RaisePropertyChanged("NumeroLinea")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property PrecioUnitario() As Decimal
            Get
                Return Me.PrecioUnitarioField
            End Get
            Set
                If (Me.PrecioUnitarioField.Equals(value) <> true) Then
                    Me.PrecioUnitarioField = value
                    Me.RaisePropertyChanged("PrecioUnitario")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property SubTotal() As Decimal
            Get
                Return Me.SubTotalField
            End Get
            Set
                If (Me.SubTotalField.Equals(value) <> true) Then
                    Me.SubTotalField = value
                    Me.RaisePropertyChanged("SubTotal")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' UnidadMedida and UnidadMedidaComercial are separate free-text members, and neither is
        ''' checked against any list here.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property UnidadMedida() As String
            Get
                Return Me.UnidadMedidaField
            End Get
            Set
                If (Object.ReferenceEquals(Me.UnidadMedidaField, value) <> true) Then
                    Me.UnidadMedidaField = value
                    Me.RaisePropertyChanged("UnidadMedida")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property UnidadMedidaComercial() As String
            Get
                Return Me.UnidadMedidaComercialField
            End Get
            Set
                If (Object.ReferenceEquals(Me.UnidadMedidaComercialField, value) <> true) Then
                    Me.UnidadMedidaComercialField = value
                    Me.RaisePropertyChanged("UnidadMedidaComercial")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' VB's RaiseEvent does nothing when no handler is attached, so setters behave the same
        ''' with or without listeners. Handlers run synchronously on the thread that sets the
        ''' property, before the setter returns.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected, so a derived class can raise the same notifications. The name passed must
        ''' match the property name exactly, because bindings look it up by that text. Renaming a
        ''' property without changing its string leaves bound views stale.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Follows the same pattern as LineaDetalle with two text members. LineaDetalle carries zero or
    ''' more of these in CodigosComerciales, or Nothing when the message has none.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="CodigoComercial", [Namespace]:="http://schemas.datacontract.org/2004/07/FentabexToolsServiceApp.Tools"),  _
     System.SerializableAttribute()>  _
    Public Class CodigoComercial
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CodigoField As String
        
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
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Codigo() As String
            Get
                Return Me.CodigoField
            End Get
            Set
                ' Each class has its own event and handler list. A change here notifies only this
                ' CodigoComercial's subscribers, not those of the LineaDetalle that holds it.
                If (Object.ReferenceEquals(Me.CodigoField, value) <> true) Then
                    Me.CodigoField = value
                    Me.RaisePropertyChanged("Codigo")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Tipo() As String
            Get
                Return Me.TipoField
            End Get
            Set
                If (Object.ReferenceEquals(Me.TipoField, value) <> true) Then
                    Me.TipoField = value
                    Me.RaisePropertyChanged("Tipo")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Holds one discount amount with a text member beside it. LineaDetalle.Descuentos holds these,
    ''' and nothing here ties MontoDescuento to the line's totals.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="Descuento", [Namespace]:="http://schemas.datacontract.org/2004/07/FentabexToolsServiceApp.Tools"),  _
     System.SerializableAttribute()>  _
    Public Class Descuento
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private MontoDescuentoField As Decimal
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NaturalezaDescuentoField As String
        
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
        Public Property MontoDescuento() As Decimal
            Get
                Return Me.MontoDescuentoField
            End Get
            Set
                ' Same value test as above: 0 and 0.00 count as equal, so setting an already-zero
                ' discount to zero again raises nothing.
                If (Me.MontoDescuentoField.Equals(value) <> true) Then
                    Me.MontoDescuentoField = value
                    Me.RaisePropertyChanged("MontoDescuento")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property NaturalezaDescuento() As String
            Get
                Return Me.NaturalezaDescuentoField
            End Get
            Set
                If (Object.ReferenceEquals(Me.NaturalezaDescuentoField, value) <> true) Then
                    Me.NaturalezaDescuentoField = value
                    Me.RaisePropertyChanged("NaturalezaDescuento")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Holds text codes, a Decimal rate and amount, and an optional Exoneracion nested one level
    ''' further. LineaDetalle.Impuestos holds any number of these.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="Impuesto", [Namespace]:="http://schemas.datacontract.org/2004/07/FentabexToolsServiceApp.Tools"),  _
     System.SerializableAttribute()>  _
    Public Class Impuesto
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CodigoField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CodigoTarifaField As String
        
        ''' <summary>
        ''' Holds a reference to a separate Exoneracion object. It is Nothing when the message has
        ''' no such element, so callers must test it before reading its members.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ExoneracionField As Exoneracion
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private FactorIVAField As String
        
        ''' <summary>
        ''' Monto is not derived from Tarifa here. A Tarifa of 13 with a Monto of 0 is kept exactly
        ''' as given.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private MontoField As Decimal
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TarifaField As Decimal
        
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
        Public Property CodigoTarifa() As String
            Get
                Return Me.CodigoTarifaField
            End Get
            Set
                If (Object.ReferenceEquals(Me.CodigoTarifaField, value) <> true) Then
                    Me.CodigoTarifaField = value
                    Me.RaisePropertyChanged("CodigoTarifa")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Exoneracion() As Exoneracion
            Get
                Return Me.ExoneracionField
            End Get
            Set
                ' Assigning another Exoneracion instance raises the event even if all its values
                ' match the old one. Editing members of the held instance raises events only on
                ' that Exoneracion, not on this Impuesto.
                If (Object.ReferenceEquals(Me.ExoneracionField, value) <> true) Then
                    Me.ExoneracionField = value
                    Me.RaisePropertyChanged("Exoneracion")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property FactorIVA() As String
            Get
                Return Me.FactorIVAField
            End Get
            Set
                If (Object.ReferenceEquals(Me.FactorIVAField, value) <> true) Then
                    Me.FactorIVAField = value
                    Me.RaisePropertyChanged("FactorIVA")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Monto() As Decimal
            Get
                Return Me.MontoField
            End Get
            Set
                If (Me.MontoField.Equals(value) <> true) Then
                    Me.MontoField = value
                    Me.RaisePropertyChanged("Monto")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Tarifa() As Decimal
            Get
                Return Me.TarifaField
            End Get
            Set
                If (Me.TarifaField.Equals(value) <> true) Then
                    Me.TarifaField = value
                    Me.RaisePropertyChanged("Tarifa")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Holds text dates and document identifiers, a Decimal amount and an Integer percentage. It is
    ''' reached only through Impuesto.Exoneracion.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="Exoneracion", [Namespace]:="http://schemas.datacontract.org/2004/07/FentabexToolsServiceApp.Tools"),  _
     System.SerializableAttribute()>  _
    Public Class Exoneracion
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' The date travels as text with no parsing or format check here, so whatever string
        ''' arrives is stored and sent back unchanged.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private FechaEmisionField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private MontoExoneracionField As Decimal
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NombreInstitucionField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NumeroDocumentoField As String
        
        ''' <summary>
        ''' An Integer field cannot hold a message value with a fractional part, so such a value
        ''' makes deserialization fail. A missing element leaves 0.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PorcentajeExoneracionField As Integer
        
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
        Public Property MontoExoneracion() As Decimal
            Get
                Return Me.MontoExoneracionField
            End Get
            Set
                ' MontoExoneracion and PorcentajeExoneracion are independent. Nothing here checks
                ' one against the other or against the owning Impuesto's Monto.
                If (Me.MontoExoneracionField.Equals(value) <> true) Then
                    Me.MontoExoneracionField = value
                    Me.RaisePropertyChanged("MontoExoneracion")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property NombreInstitucion() As String
            Get
                Return Me.NombreInstitucionField
            End Get
            Set
                If (Object.ReferenceEquals(Me.NombreInstitucionField, value) <> true) Then
                    Me.NombreInstitucionField = value
                    Me.RaisePropertyChanged("NombreInstitucion")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property NumeroDocumento() As String
            Get
                Return Me.NumeroDocumentoField
            End Get
            Set
                If (Object.ReferenceEquals(Me.NumeroDocumentoField, value) <> true) Then
                    Me.NumeroDocumentoField = value
                    Me.RaisePropertyChanged("NumeroDocumento")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property PorcentajeExoneracion() As Integer
            Get
                Return Me.PorcentajeExoneracionField
            End Get
            Set
                ' Integer.Equals compares exact values. Setting 10 over 10 raises nothing, while
                ' changing 10 to 11 raises PropertyChanged("PorcentajeExoneracion").
                If (Me.PorcentajeExoneracionField.Equals(value) <> true) Then
                    Me.PorcentajeExoneracionField = value
                    Me.RaisePropertyChanged("PorcentajeExoneracion")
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
        
        ''' <summary>
        ''' Each of the five classes defines its own copy of this helper and event, with no shared
        ''' base class. A change to how notifications are raised must be made in all five.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
End Namespace
