' Passes each call of the remote tools contract to a WCF channel held by ClientBase and adds no
' logic of its own. Arguments go out in the order they arrive, and the service's reply or fault
' comes back unchanged. The constructors only decide how the endpoint is located: a configuration
' entry, an address override or an explicit binding. The channel is opened on the first operation
' call and reused by later calls on the same instance. Each operation has a blocking form and a
' Task form with identical parameters, and a call that fails can leave the instance faulted, after
' which it must be aborted and replaced.
Namespace WSwolkPV
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Partial Public Class FentabexToolsServiceClient
        Inherits System.ServiceModel.ClientBase(Of ValraVo.WSwolkPV.FentabexToolsService)
        Implements ValraVo.WSwolkPV.FentabexToolsService
        
        ''' <summary>
        ''' Uses the single client endpoint in the application configuration whose contract matches
        ''' this service. ClientBase throws InvalidOperationException when there is no such endpoint
        ''' or more than one, so adding a second endpoint for this contract breaks every caller of
        ''' this constructor.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Selects the configuration endpoint element with exactly this name. A name that matches
        ''' no entry fails when the client is constructed, before any operation is attempted, so a
        ''' typo shows up at creation rather than at the first call.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Takes the binding and behaviors from the named configuration entry but sends to
        ''' remoteAddress instead of the configured address. ClientBase turns the string into an
        ''' EndpointAddress, so a malformed URI throws here and not later at call time.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Same lookup as the string overload, but the caller supplies a prebuilt EndpointAddress.
        ''' That object can carry an identity or address headers, which a plain string cannot
        ''' express.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Builds the client entirely in code with no configuration lookup. Timeouts and message
        ''' size limits then come only from the binding object passed in, which matters when a
        ''' DataSet reply from one of the Select operations exceeds that binding's limit.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Sends the catalog id, the access token and a table of products, and returns the
        ''' service's string reply as is. The DataTable is serialized into the message, so it needs
        ''' a TableName; an unnamed table cannot be serialized and the call fails on this side.
        ''' Nothing here inspects the string, so any success or error convention is defined by the
        ''' service.
        ''' </summary>
        Public Function EliminarProductosCatalogo(ByVal idCatalogo As String, ByVal tokenAcceso As String, ByVal Productos As System.Data.DataTable) As String Implements ValraVo.WSwolkPV.FentabexToolsService.EliminarProductosCatalogo
            ' Channel is typed as the contract interface, so this dispatches through the WCF
            ' runtime to the remote operation. Calling Me.EliminarProductosCatalogo here instead
            ' would recurse into this same method.
            Return MyBase.Channel.EliminarProductosCatalogo(idCatalogo, tokenAcceso, Productos)
        End Function
        
        ''' <summary>
        ''' Task form of the removal call. It returns as soon as the request is under way, and a
        ''' service fault is raised when the returned task is awaited or its Result is read, not at
        ''' this line.
        ''' </summary>
        Public Function EliminarProductosCatalogoAsync(ByVal idCatalogo As String, ByVal tokenAcceso As String, ByVal Productos As System.Data.DataTable) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.EliminarProductosCatalogoAsync
            Return MyBase.Channel.EliminarProductosCatalogoAsync(idCatalogo, tokenAcceso, Productos)
        End Function
        
        ''' <summary>
        ''' Same shape as the removal call plus url and monedatienda, which travel after Productos.
        ''' Four of the five arguments are String, so swapping any two of them compiles without
        ''' warning and sends wrong values; keep the order the contract declares.
        ''' </summary>
        Public Function AgregarProductosCatalogo(ByVal idCatalogo As String, ByVal tokenAcceso As String, ByVal Productos As System.Data.DataTable, ByVal url As String, ByVal monedatienda As String) As String Implements ValraVo.WSwolkPV.FentabexToolsService.AgregarProductosCatalogo
            Return MyBase.Channel.AgregarProductosCatalogo(idCatalogo, tokenAcceso, Productos, url, monedatienda)
        End Function
        
        ''' <summary>
        ''' Task form of the add call; it takes the same TableName rule for Productos and the same
        ''' argument order as the blocking version.
        ''' </summary>
        Public Function AgregarProductosCatalogoAsync(ByVal idCatalogo As String, ByVal tokenAcceso As String, ByVal Productos As System.Data.DataTable, ByVal url As String, ByVal monedatienda As String) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.AgregarProductosCatalogoAsync
            Return MyBase.Channel.AgregarProductosCatalogoAsync(idCatalogo, tokenAcceso, Productos, url, monedatienda)
        End Function
        
        ''' <summary>
        ''' Takes no arguments and returns the reply rebuilt as a Dictionary(Of String, String) on
        ''' this side. The keys and values are whatever the service put in the message. On a fault
        ''' no dictionary is produced and the exception reaches the caller.
        ''' </summary>
        Public Function TestPromericaApi() As System.Collections.Generic.Dictionary(Of String, String) Implements ValraVo.WSwolkPV.FentabexToolsService.TestPromericaApi
            Return MyBase.Channel.TestPromericaApi
        End Function
        
        ''' <summary>
        ''' Task form of the parameterless test call. Awaiting it yields the same dictionary the
        ''' blocking form returns.
        ''' </summary>
        Public Function TestPromericaApiAsync() As System.Threading.Tasks.Task(Of System.Collections.Generic.Dictionary(Of String, String)) Implements ValraVo.WSwolkPV.FentabexToolsService.TestPromericaApiAsync
            Return MyBase.Channel.TestPromericaApiAsync
        End Function
        
        ''' <summary>
        ''' Forwards 17 arguments, 15 of them String, then the line items as a DataTable and extra
        ''' pairs in informacionAdicional, and returns the service's reply as a dictionary. The card
        ''' expiration month and year are plain strings, so any padding or format is left to the
        ''' caller and the service. Because so many neighbours share one type, a misplaced argument
        ''' such as billToCity and billToState swapped still compiles.
        ''' </summary>
        Public Function CyberSourceCrearOrdenCompleta(ByVal merchantReferenceCode As String, ByVal billToFirstName As String, ByVal billToLastName As String, ByVal billToStreet1 As String, ByVal billToCity As String, ByVal billToState As String, ByVal billToPostalCode As String, ByVal billToCountry As String, ByVal billToEmail As String, ByVal billToIpAddress As String, ByVal cardAccountNumber As String, ByVal cardExpirationMonth As String, ByVal cardExpirationYear As String, ByVal listaProductosItemsToBill As System.Data.DataTable, ByVal currency As String, ByVal deviceFingerPrint As String, ByVal informacionAdicional As System.Collections.Generic.Dictionary(Of String, String)) As System.Collections.Generic.Dictionary(Of String, String) Implements ValraVo.WSwolkPV.FentabexToolsService.CyberSourceCrearOrdenCompleta
            ' The argument list is copied position by position from the signature above. Adding a
            ' parameter to the contract means changing this list, the signature and the Task
            ' version together.
            Return MyBase.Channel.CyberSourceCrearOrdenCompleta(merchantReferenceCode, billToFirstName, billToLastName, billToStreet1, billToCity, billToState, billToPostalCode, billToCountry, billToEmail, billToIpAddress, cardAccountNumber, cardExpirationMonth, cardExpirationYear, listaProductosItemsToBill, currency, deviceFingerPrint, informacionAdicional)
        End Function
        
        ''' <summary>
        ''' Task form of the order call; its parameter list must stay identical to the blocking
        ''' form, including the DataTable TableName rule for listaProductosItemsToBill.
        ''' </summary>
        Public Function CyberSourceCrearOrdenCompletaAsync(ByVal merchantReferenceCode As String, ByVal billToFirstName As String, ByVal billToLastName As String, ByVal billToStreet1 As String, ByVal billToCity As String, ByVal billToState As String, ByVal billToPostalCode As String, ByVal billToCountry As String, ByVal billToEmail As String, ByVal billToIpAddress As String, ByVal cardAccountNumber As String, ByVal cardExpirationMonth As String, ByVal cardExpirationYear As String, ByVal listaProductosItemsToBill As System.Data.DataTable, ByVal currency As String, ByVal deviceFingerPrint As String, ByVal informacionAdicional As System.Collections.Generic.Dictionary(Of String, String)) As System.Threading.Tasks.Task(Of System.Collections.Generic.Dictionary(Of String, String)) Implements ValraVo.WSwolkPV.FentabexToolsService.CyberSourceCrearOrdenCompletaAsync
            Return MyBase.Channel.CyberSourceCrearOrdenCompletaAsync(merchantReferenceCode, billToFirstName, billToLastName, billToStreet1, billToCity, billToState, billToPostalCode, billToCountry, billToEmail, billToIpAddress, cardAccountNumber, cardExpirationMonth, cardExpirationYear, listaProductosItemsToBill, currency, deviceFingerPrint, informacionAdicional)
        End Function
        
        ''' <summary>
        ''' Sends an event's settings and returns the Integer the service computes; this class gives
        ''' that number no meaning. fecha_inicio, fecha_fin and fecha_publicacion go out as text, so
        ''' date parsing and any ZonaHoraria adjustment happen only on the service side.
        ''' tiempo_comer_min is the only Integer after the two ids.
        ''' </summary>
        Public Function ProcesoEventosConfi(ByVal id_cliente_ws As Integer, ByVal id_evento As Integer, ByVal nombre As String, ByVal descripcion As String, ByVal fecha_inicio As String, ByVal fecha_fin As String, ByVal fecha_publicacion As String, ByVal tiempo_comer_min As Integer, ByVal is_todoeldia As String, ByVal is_con_repeticiones As String, ByVal url_imagen_evento As String, ByVal cod_localiza_evento As String, ByVal activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As Integer Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoEventosConfi
            Return MyBase.Channel.ProcesoEventosConfi(id_cliente_ws, id_evento, nombre, descripcion, fecha_inicio, fecha_fin, fecha_publicacion, tiempo_comer_min, is_todoeldia, is_con_repeticiones, url_imagen_evento, cod_localiza_evento, activo, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Task form of the event-settings call. Its result is the same Integer the blocking form
        ''' returns.
        ''' </summary>
        Public Function ProcesoEventosConfiAsync(ByVal id_cliente_ws As Integer, ByVal id_evento As Integer, ByVal nombre As String, ByVal descripcion As String, ByVal fecha_inicio As String, ByVal fecha_fin As String, ByVal fecha_publicacion As String, ByVal tiempo_comer_min As Integer, ByVal is_todoeldia As String, ByVal is_con_repeticiones As String, ByVal url_imagen_evento As String, ByVal cod_localiza_evento As String, ByVal activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Integer) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoEventosConfiAsync
            Return MyBase.Channel.ProcesoEventosConfiAsync(id_cliente_ws, id_evento, nombre, descripcion, fecha_inicio, fecha_fin, fecha_publicacion, tiempo_comer_min, is_todoeldia, is_con_repeticiones, url_imagen_evento, cod_localiza_evento, activo, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Filters by client, event id and name and returns the service's DataSet. If the service
        ''' replies with no DataSet, Nothing comes back, so check it and its Tables.Count before
        ''' indexing a table.
        ''' </summary>
        Public Function SelectEventosConfi(ByVal id_cliente_ws As Integer, ByVal id_evento As Integer, ByVal nombre As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectEventosConfi
            Return MyBase.Channel.SelectEventosConfi(id_cliente_ws, id_evento, nombre)
        End Function
        
        ''' <summary>
        ''' Task form of the event query; the awaited DataSet is subject to the same Nothing and
        ''' empty checks.
        ''' </summary>
        Public Function SelectEventosConfiAsync(ByVal id_cliente_ws As Integer, ByVal id_evento As Integer, ByVal nombre As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectEventosConfiAsync
            Return MyBase.Channel.SelectEventosConfiAsync(id_cliente_ws, id_evento, nombre)
        End Function
        
        ''' <summary>
        ''' Four Decimal values sit side by side in the order cantidad_maximo, cantidad_minima,
        ''' precio_sin_iva, precio_promo_previo, with maximum before minimum. Swapping any of them
        ''' compiles and silently sends wrong amounts. filas and asientos_filas follow as Integers
        ''' in that order.
        ''' </summary>
        Public Function ProcesoEventosConfidetalle(ByVal id_cliente_ws As Integer, ByVal id_evento As Integer, ByVal codigo_producto As String, ByVal descripcion_producto As String, ByVal url_imagen_detalle As String, ByVal cantidad_maximo As Decimal, ByVal cantidad_minima As Decimal, ByVal precio_sin_iva As Decimal, ByVal precio_promo_previo As Decimal, ByVal filas As Integer, ByVal asientos_filas As Integer, ByVal is_numerada As String, ByVal activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As Integer Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoEventosConfidetalle
            Return MyBase.Channel.ProcesoEventosConfidetalle(id_cliente_ws, id_evento, codigo_producto, descripcion_producto, url_imagen_detalle, cantidad_maximo, cantidad_minima, precio_sin_iva, precio_promo_previo, filas, asientos_filas, is_numerada, activo, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Task form of the event-detail call, with the same ordering hazards among its Decimal and
        ''' Integer arguments.
        ''' </summary>
        Public Function ProcesoEventosConfidetalleAsync(ByVal id_cliente_ws As Integer, ByVal id_evento As Integer, ByVal codigo_producto As String, ByVal descripcion_producto As String, ByVal url_imagen_detalle As String, ByVal cantidad_maximo As Decimal, ByVal cantidad_minima As Decimal, ByVal precio_sin_iva As Decimal, ByVal precio_promo_previo As Decimal, ByVal filas As Integer, ByVal asientos_filas As Integer, ByVal is_numerada As String, ByVal activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Integer) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoEventosConfidetalleAsync
            Return MyBase.Channel.ProcesoEventosConfidetalleAsync(id_cliente_ws, id_evento, codigo_producto, descripcion_producto, url_imagen_detalle, cantidad_maximo, cantidad_minima, precio_sin_iva, precio_promo_previo, filas, asientos_filas, is_numerada, activo, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Takes the same (Integer, Integer, String) shape as
        ''' SelectEventosEntradasConfiguradosActivos, SelectEventosAsientosXFilasActivos and
        ''' SelectMatrizAsientosZona. The compiler cannot flag a call to the wrong one of these.
        ''' </summary>
        Public Function SelectEventosConfidetalle(ByVal id_cliente_ws As Integer, ByVal id_evento As Integer, ByVal codigo_producto As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectEventosConfidetalle
            Return MyBase.Channel.SelectEventosConfidetalle(id_cliente_ws, id_evento, codigo_producto)
        End Function
        
        Public Function SelectEventosConfidetalleAsync(ByVal id_cliente_ws As Integer, ByVal id_evento As Integer, ByVal codigo_producto As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectEventosConfidetalleAsync
            Return MyBase.Channel.SelectEventosConfidetalleAsync(id_cliente_ws, id_evento, codigo_producto)
        End Function
        
        ''' <summary>
        ''' Forwards 18 arguments, 16 of them String, including latitud_localidad_Evento and
        ''' logitud_localidad_Evento. Coordinates travel as text, so decimal separators and ranges
        ''' are checked, if at all, by the service.
        ''' </summary>
        Public Function ProcesoEventosLocalidades(ByVal id_cliente_ws As Integer, ByVal id_localidad_Evento As Integer, ByVal cod_localiza_evento As String, ByVal nombre_lugar As String, ByVal detalle_lugar As String, ByVal url_web_lugar As String, ByVal url_imagen_lugar As String, ByVal url_ruta_waze As String, ByVal url_ruta_maps As String, ByVal correo_lugar As String, ByVal telefono_lugar As String, ByVal persona_referencia As String, ByVal horario_regular As String, ByVal latitud_localidad_Evento As String, ByVal logitud_localidad_Evento As String, ByVal activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As Integer Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoEventosLocalidades
            Return MyBase.Channel.ProcesoEventosLocalidades(id_cliente_ws, id_localidad_Evento, cod_localiza_evento, nombre_lugar, detalle_lugar, url_web_lugar, url_imagen_lugar, url_ruta_waze, url_ruta_maps, correo_lugar, telefono_lugar, persona_referencia, horario_regular, latitud_localidad_Evento, logitud_localidad_Evento, activo, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Task form of the location call, with the same string-only coordinates.
        ''' </summary>
        Public Function ProcesoEventosLocalidadesAsync(ByVal id_cliente_ws As Integer, ByVal id_localidad_Evento As Integer, ByVal cod_localiza_evento As String, ByVal nombre_lugar As String, ByVal detalle_lugar As String, ByVal url_web_lugar As String, ByVal url_imagen_lugar As String, ByVal url_ruta_waze As String, ByVal url_ruta_maps As String, ByVal correo_lugar As String, ByVal telefono_lugar As String, ByVal persona_referencia As String, ByVal horario_regular As String, ByVal latitud_localidad_Evento As String, ByVal logitud_localidad_Evento As String, ByVal activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Integer) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoEventosLocalidadesAsync
            Return MyBase.Channel.ProcesoEventosLocalidadesAsync(id_cliente_ws, id_localidad_Evento, cod_localiza_evento, nombre_lugar, detalle_lugar, url_web_lugar, url_imagen_lugar, url_ruta_waze, url_ruta_maps, correo_lugar, telefono_lugar, persona_referencia, horario_regular, latitud_localidad_Evento, logitud_localidad_Evento, activo, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Queries locations by client, location id and location code.
        ''' SelectEventosLocalidadesactivas takes exactly the same parameters and differs only in
        ''' the remote operation invoked.
        ''' </summary>
        Public Function SelectEventosLocalidades(ByVal id_cliente_ws As Integer, ByVal id_localidad_Evento As Integer, ByVal cod_localiza_evento As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectEventosLocalidades
            Return MyBase.Channel.SelectEventosLocalidades(id_cliente_ws, id_localidad_Evento, cod_localiza_evento)
        End Function
        
        ''' <summary>
        ''' Task form of the location query.
        ''' </summary>
        Public Function SelectEventosLocalidadesAsync(ByVal id_cliente_ws As Integer, ByVal id_localidad_Evento As Integer, ByVal cod_localiza_evento As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectEventosLocalidadesAsync
            Return MyBase.Channel.SelectEventosLocalidadesAsync(id_cliente_ws, id_localidad_Evento, cod_localiza_evento)
        End Function
        
        ''' <summary>
        ''' Same signature as SelectEventosLocalidades; only the name of the remote operation
        ''' differs, so choosing between the two depends entirely on the service's behaviour.
        ''' </summary>
        Public Function SelectEventosLocalidadesactivas(ByVal id_cliente_ws As Integer, ByVal id_localidad_Evento As Integer, ByVal cod_localiza_evento As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectEventosLocalidadesactivas
            Return MyBase.Channel.SelectEventosLocalidadesactivas(id_cliente_ws, id_localidad_Evento, cod_localiza_evento)
        End Function
        
        ''' <summary>
        ''' Task form of the active-location query.
        ''' </summary>
        Public Function SelectEventosLocalidadesactivasAsync(ByVal id_cliente_ws As Integer, ByVal id_localidad_Evento As Integer, ByVal cod_localiza_evento As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectEventosLocalidadesactivasAsync
            Return MyBase.Channel.SelectEventosLocalidadesactivasAsync(id_cliente_ws, id_localidad_Evento, cod_localiza_evento)
        End Function
        
        ''' <summary>
        ''' Puts codigo_producto before cod_localiza_evento, the reverse of
        ''' ProcesoEventosLocalidadesconfiguracionProducto. Since both are String, copying arguments
        ''' from one call to the other compiles but sends each code in the other's place.
        ''' </summary>
        Public Function ProcesoEventosLocalidadesconfiguracion(ByVal id_cliente_ws As Integer, ByVal id As Integer, ByVal codigo_producto As String, ByVal cod_localiza_evento As String, ByVal atributo As String, ByVal valor As String, ByVal filas As Integer, ByVal asientos_filas As Integer, ByVal activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As Integer Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoEventosLocalidadesconfiguracion
            Return MyBase.Channel.ProcesoEventosLocalidadesconfiguracion(id_cliente_ws, id, codigo_producto, cod_localiza_evento, atributo, valor, filas, asientos_filas, activo, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Task form of the location-configuration call, with the same codigo_producto then
        ''' cod_localiza_evento order.
        ''' </summary>
        Public Function ProcesoEventosLocalidadesconfiguracionAsync(ByVal id_cliente_ws As Integer, ByVal id As Integer, ByVal codigo_producto As String, ByVal cod_localiza_evento As String, ByVal atributo As String, ByVal valor As String, ByVal filas As Integer, ByVal asientos_filas As Integer, ByVal activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Integer) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoEventosLocalidadesconfiguracionAsync
            Return MyBase.Channel.ProcesoEventosLocalidadesconfiguracionAsync(id_cliente_ws, id, codigo_producto, cod_localiza_evento, atributo, valor, filas, asientos_filas, activo, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' The only location-configuration query without an id. It filters on the product code,
        ''' location code and atributo strings, which follow id_cliente_ws in that order.
        ''' </summary>
        Public Function SelectEventosLocalidadesconfiguracion(ByVal id_cliente_ws As Integer, ByVal codigo_producto As String, ByVal cod_localiza_evento As String, ByVal atributo As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectEventosLocalidadesconfiguracion
            Return MyBase.Channel.SelectEventosLocalidadesconfiguracion(id_cliente_ws, codigo_producto, cod_localiza_evento, atributo)
        End Function
        
        ''' <summary>
        ''' Task form of the location-configuration query.
        ''' </summary>
        Public Function SelectEventosLocalidadesconfiguracionAsync(ByVal id_cliente_ws As Integer, ByVal codigo_producto As String, ByVal cod_localiza_evento As String, ByVal atributo As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectEventosLocalidadesconfiguracionAsync
            Return MyBase.Channel.SelectEventosLocalidadesconfiguracionAsync(id_cliente_ws, codigo_producto, cod_localiza_evento, atributo)
        End Function
        
        ''' <summary>
        ''' Here cod_localiza_evento comes before codigo_producto. The Decimal and Integer block
        ''' that follows matches ProcesoEventosConfidetalle, maximum quantity first.
        ''' </summary>
        Public Function ProcesoEventosLocalidadesconfiguracionProducto(ByVal id_cliente_ws As Integer, ByVal id As Integer, ByVal cod_localiza_evento As String, ByVal codigo_producto As String, ByVal descripcion_producto As String, ByVal url_imagen_detalle As String, ByVal cantidad_maximo As Decimal, ByVal cantidad_minima As Decimal, ByVal precio_sin_iva As Decimal, ByVal precio_promo_previo As Decimal, ByVal filas As Integer, ByVal asientos_filas As Integer, ByVal is_numerada As String, ByVal activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As Integer Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoEventosLocalidadesconfiguracionProducto
            Return MyBase.Channel.ProcesoEventosLocalidadesconfiguracionProducto(id_cliente_ws, id, cod_localiza_evento, codigo_producto, descripcion_producto, url_imagen_detalle, cantidad_maximo, cantidad_minima, precio_sin_iva, precio_promo_previo, filas, asientos_filas, is_numerada, activo, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Task form of the per-product location call.
        ''' </summary>
        Public Function ProcesoEventosLocalidadesconfiguracionProductoAsync(ByVal id_cliente_ws As Integer, ByVal id As Integer, ByVal cod_localiza_evento As String, ByVal codigo_producto As String, ByVal descripcion_producto As String, ByVal url_imagen_detalle As String, ByVal cantidad_maximo As Decimal, ByVal cantidad_minima As Decimal, ByVal precio_sin_iva As Decimal, ByVal precio_promo_previo As Decimal, ByVal filas As Integer, ByVal asientos_filas As Integer, ByVal is_numerada As String, ByVal activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Integer) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoEventosLocalidadesconfiguracionProductoAsync
            Return MyBase.Channel.ProcesoEventosLocalidadesconfiguracionProductoAsync(id_cliente_ws, id, cod_localiza_evento, codigo_producto, descripcion_producto, url_imagen_detalle, cantidad_maximo, cantidad_minima, precio_sin_iva, precio_promo_previo, filas, asientos_filas, is_numerada, activo, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Looks up by client, id and location code and returns the service's DataSet unchanged.
        ''' </summary>
        Public Function SelectEventosLocalidadesconfiguracionProducto(ByVal id_cliente_ws As Integer, ByVal id As Integer, ByVal cod_localiza_evento As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectEventosLocalidadesconfiguracionProducto
            Return MyBase.Channel.SelectEventosLocalidadesconfiguracionProducto(id_cliente_ws, id, cod_localiza_evento)
        End Function
        
        ''' <summary>
        ''' Task form of the per-product location query.
        ''' </summary>
        Public Function SelectEventosLocalidadesconfiguracionProductoAsync(ByVal id_cliente_ws As Integer, ByVal id As Integer, ByVal cod_localiza_evento As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectEventosLocalidadesconfiguracionProductoAsync
            Return MyBase.Channel.SelectEventosLocalidadesconfiguracionProductoAsync(id_cliente_ws, id, cod_localiza_evento)
        End Function
        
        ''' <summary>
        ''' Forwards 28 arguments in one call, mostly String, with fila_asignada and
        ''' asiento_asignada as Integers in the middle. Random_ and the date fields go out as text
        ''' unchanged. Any new field must be inserted at the same position in this signature, the
        ''' forwarding list and the Task form.
        ''' </summary>
        Public Function ProcesoEventosEntradasPersonas(ByVal id_cliente_ws As Integer, ByVal id As Integer, ByVal id_facturaPV As Integer, ByVal id_evento As Integer, ByVal codigo_producto As String, ByVal descripcion_producto As String, ByVal identificacion_cliente_compra As String, ByVal identificacion_cliente_acceso As String, ByVal nombre_cliente_acceso As String, ByVal apellido1_cliente_acceso As String, ByVal apellido2_cliente_acceso As String, ByVal correos_cliente_acceso As String, ByVal telefono_cliente_acceso As String, ByVal url_imagen_persona As String, ByVal fila_asignada As Integer, ByVal asiento_asignada As Integer, ByVal codigo_entrada As String, ByVal Random_ As String, ByVal fecha_activacion As String, ByVal fecha_salida As String, ByVal entrada_activa As String, ByVal entrada_valida_asiento_cliente As String, ByVal is_numerada As String, ByVal is_notificada As String, ByVal is_socio As String, ByVal activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As Integer Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoEventosEntradasPersonas
            Return MyBase.Channel.ProcesoEventosEntradasPersonas(id_cliente_ws, id, id_facturaPV, id_evento, codigo_producto, descripcion_producto, identificacion_cliente_compra, identificacion_cliente_acceso, nombre_cliente_acceso, apellido1_cliente_acceso, apellido2_cliente_acceso, correos_cliente_acceso, telefono_cliente_acceso, url_imagen_persona, fila_asignada, asiento_asignada, codigo_entrada, Random_, fecha_activacion, fecha_salida, entrada_activa, entrada_valida_asiento_cliente, is_numerada, is_notificada, is_socio, activo, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Task form of the per-person entry call. Its 28-argument list must mirror the blocking
        ''' form exactly.
        ''' </summary>
        Public Function ProcesoEventosEntradasPersonasAsync(ByVal id_cliente_ws As Integer, ByVal id As Integer, ByVal id_facturaPV As Integer, ByVal id_evento As Integer, ByVal codigo_producto As String, ByVal descripcion_producto As String, ByVal identificacion_cliente_compra As String, ByVal identificacion_cliente_acceso As String, ByVal nombre_cliente_acceso As String, ByVal apellido1_cliente_acceso As String, ByVal apellido2_cliente_acceso As String, ByVal correos_cliente_acceso As String, ByVal telefono_cliente_acceso As String, ByVal url_imagen_persona As String, ByVal fila_asignada As Integer, ByVal asiento_asignada As Integer, ByVal codigo_entrada As String, ByVal Random_ As String, ByVal fecha_activacion As String, ByVal fecha_salida As String, ByVal entrada_activa As String, ByVal entrada_valida_asiento_cliente As String, ByVal is_numerada As String, ByVal is_notificada As String, ByVal is_socio As String, ByVal activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Integer) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoEventosEntradasPersonasAsync
            Return MyBase.Channel.ProcesoEventosEntradasPersonasAsync(id_cliente_ws, id, id_facturaPV, id_evento, codigo_producto, descripcion_producto, identificacion_cliente_compra, identificacion_cliente_acceso, nombre_cliente_acceso, apellido1_cliente_acceso, apellido2_cliente_acceso, correos_cliente_acceso, telefono_cliente_acceso, url_imagen_persona, fila_asignada, asiento_asignada, codigo_entrada, Random_, fecha_activacion, fecha_salida, entrada_activa, entrada_valida_asiento_cliente, is_numerada, is_notificada, is_socio, activo, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Same shape as ProcesoEventosLocalidadesconfiguracion except that the fourth argument is
        ''' the Integer id_evento instead of a location code string. That lets the compiler catch a
        ''' code passed where the event id belongs, but not a mix-up between codigo_producto and
        ''' atributo.
        ''' </summary>
        Public Function ProcesoEventosTablaconfigParametroValor(ByVal id_cliente_ws As Integer, ByVal id As Integer, ByVal codigo_producto As String, ByVal id_evento As Integer, ByVal atributo As String, ByVal valor As String, ByVal filas As Integer, ByVal asientos_filas As Integer, ByVal activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As Integer Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoEventosTablaconfigParametroValor
            Return MyBase.Channel.ProcesoEventosTablaconfigParametroValor(id_cliente_ws, id, codigo_producto, id_evento, atributo, valor, filas, asientos_filas, activo, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Task form of the parameter-value call.
        ''' </summary>
        Public Function ProcesoEventosTablaconfigParametroValorAsync(ByVal id_cliente_ws As Integer, ByVal id As Integer, ByVal codigo_producto As String, ByVal id_evento As Integer, ByVal atributo As String, ByVal valor As String, ByVal filas As Integer, ByVal asientos_filas As Integer, ByVal activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Integer) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoEventosTablaconfigParametroValorAsync
            Return MyBase.Channel.ProcesoEventosTablaconfigParametroValorAsync(id_cliente_ws, id, codigo_producto, id_evento, atributo, valor, filas, asientos_filas, activo, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Returns a DataSet rather than the Integer most Proceso operations return.
        ''' codigo_producto comes last, after Usuario and ZonaHoraria, unlike the other operations
        ''' where it follows the ids.
        ''' </summary>
        Public Function ProcesoEventosEntradaValidador(ByVal id_cliente_ws As Integer, ByVal codigo_entrada As String, ByVal tipo_consulta As String, ByVal Usuario As String, ByVal ZonaHoraria As String, ByVal codigo_producto As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoEventosEntradaValidador
            Return MyBase.Channel.ProcesoEventosEntradaValidador(id_cliente_ws, codigo_entrada, tipo_consulta, Usuario, ZonaHoraria, codigo_producto)
        End Function
        
        ''' <summary>
        ''' Task form of the entry check, with codigo_producto again as the last argument.
        ''' </summary>
        Public Function ProcesoEventosEntradaValidadorAsync(ByVal id_cliente_ws As Integer, ByVal codigo_entrada As String, ByVal tipo_consulta As String, ByVal Usuario As String, ByVal ZonaHoraria As String, ByVal codigo_producto As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoEventosEntradaValidadorAsync
            Return MyBase.Channel.ProcesoEventosEntradaValidadorAsync(id_cliente_ws, codigo_entrada, tipo_consulta, Usuario, ZonaHoraria, codigo_producto)
        End Function
        
        ''' <summary>
        ''' Filters by client, product code, event id and atributo, mirroring
        ''' SelectEventosLocalidadesconfiguracion with an Integer event id in place of the location
        ''' code.
        ''' </summary>
        Public Function SelectEventosTablaconfigParametroValor(ByVal id_cliente_ws As Integer, ByVal codigo_producto As String, ByVal id_evento As Integer, ByVal atributo As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectEventosTablaconfigParametroValor
            Return MyBase.Channel.SelectEventosTablaconfigParametroValor(id_cliente_ws, codigo_producto, id_evento, atributo)
        End Function
        
        ''' <summary>
        ''' Task form of the parameter-value query.
        ''' </summary>
        Public Function SelectEventosTablaconfigParametroValorAsync(ByVal id_cliente_ws As Integer, ByVal codigo_producto As String, ByVal id_evento As Integer, ByVal atributo As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectEventosTablaconfigParametroValorAsync
            Return MyBase.Channel.SelectEventosTablaconfigParametroValorAsync(id_cliente_ws, codigo_producto, id_evento, atributo)
        End Function
        
        ''' <summary>
        ''' Takes no arguments, so the reply does not vary with anything this client sends.
        ''' </summary>
        Public Function SelectEventosRepeticiones() As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectEventosRepeticiones
            Return MyBase.Channel.SelectEventosRepeticiones
        End Function
        
        ''' <summary>
        ''' Task form of the parameterless query.
        ''' </summary>
        Public Function SelectEventosRepeticionesAsync() As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectEventosRepeticionesAsync
            Return MyBase.Channel.SelectEventosRepeticionesAsync
        End Function
        
        ''' <summary>
        ''' Needs only the client id, so it is the one event query that cannot be narrowed to a
        ''' single event here.
        ''' </summary>
        Public Function SelectEventosConfiguradosActivos(ByVal id_cliente_ws As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectEventosConfiguradosActivos
            Return MyBase.Channel.SelectEventosConfiguradosActivos(id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' Task form of the active-event query.
        ''' </summary>
        Public Function SelectEventosConfiguradosActivosAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectEventosConfiguradosActivosAsync
            Return MyBase.Channel.SelectEventosConfiguradosActivosAsync(id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' Same (id_cliente_ws, id_evento, codigo_producto) parameters as three other queries in
        ''' this class; only the remote operation name distinguishes them.
        ''' </summary>
        Public Function SelectEventosEntradasConfiguradosActivos(ByVal id_cliente_ws As Integer, ByVal id_evento As Integer, ByVal codigo_producto As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectEventosEntradasConfiguradosActivos
            Return MyBase.Channel.SelectEventosEntradasConfiguradosActivos(id_cliente_ws, id_evento, codigo_producto)
        End Function
        
        ''' <summary>
        ''' Task form of the active-entry query.
        ''' </summary>
        Public Function SelectEventosEntradasConfiguradosActivosAsync(ByVal id_cliente_ws As Integer, ByVal id_evento As Integer, ByVal codigo_producto As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectEventosEntradasConfiguradosActivosAsync
            Return MyBase.Channel.SelectEventosEntradasConfiguradosActivosAsync(id_cliente_ws, id_evento, codigo_producto)
        End Function
        
        ''' <summary>
        ''' Same parameters as SelectMatrizAsientosZona; the two differ only in the operation
        ''' invoked and the DataSet the service builds.
        ''' </summary>
        Public Function SelectEventosAsientosXFilasActivos(ByVal id_cliente_ws As Integer, ByVal id_evento As Integer, ByVal codigo_producto As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectEventosAsientosXFilasActivos
            Return MyBase.Channel.SelectEventosAsientosXFilasActivos(id_cliente_ws, id_evento, codigo_producto)
        End Function
        
        ''' <summary>
        ''' Task form of the seats-per-row query.
        ''' </summary>
        Public Function SelectEventosAsientosXFilasActivosAsync(ByVal id_cliente_ws As Integer, ByVal id_evento As Integer, ByVal codigo_producto As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectEventosAsientosXFilasActivosAsync
            Return MyBase.Channel.SelectEventosAsientosXFilasActivosAsync(id_cliente_ws, id_evento, codigo_producto)
        End Function
        
        ''' <summary>
        ''' Passes its three filters through unchanged and returns the service's DataSet. An empty
        ''' result or one with no tables must be handled by the caller.
        ''' </summary>
        Public Function SelectMatrizAsientosZona(ByVal id_cliente_ws As Integer, ByVal id_evento As Integer, ByVal codigo_producto As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectMatrizAsientosZona
            Return MyBase.Channel.SelectMatrizAsientosZona(id_cliente_ws, id_evento, codigo_producto)
        End Function
        
        ''' <summary>
        ''' Task form of the seat-matrix query.
        ''' </summary>
        Public Function SelectMatrizAsientosZonaAsync(ByVal id_cliente_ws As Integer, ByVal id_evento As Integer, ByVal codigo_producto As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectMatrizAsientosZonaAsync
            Return MyBase.Channel.SelectMatrizAsientosZonaAsync(id_cliente_ws, id_evento, codigo_producto)
        End Function
        
        ''' <summary>
        ''' Mixes a String buyer identification, an Integer invoice id and a String entry code.
        ''' Passing the entry code where the identification belongs still compiles, because both are
        ''' String.
        ''' </summary>
        Public Function SelectEntradasEventosxCedulacomprador(ByVal id_cliente_ws As Integer, ByVal identificacion_cliente_compra As String, ByVal id_facturaPV As Integer, ByVal codigo_entrada As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectEntradasEventosxCedulacomprador
            Return MyBase.Channel.SelectEntradasEventosxCedulacomprador(id_cliente_ws, identificacion_cliente_compra, id_facturaPV, codigo_entrada)
        End Function
        
        ''' <summary>
        ''' Task form of the buyer-entry query.
        ''' </summary>
        Public Function SelectEntradasEventosxCedulacompradorAsync(ByVal id_cliente_ws As Integer, ByVal identificacion_cliente_compra As String, ByVal id_facturaPV As Integer, ByVal codigo_entrada As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectEntradasEventosxCedulacompradorAsync
            Return MyBase.Channel.SelectEntradasEventosxCedulacompradorAsync(id_cliente_ws, identificacion_cliente_compra, id_facturaPV, codigo_entrada)
        End Function
        
        ''' <summary>
        ''' Unlike EliminarProductosCatalogo, which returns String, this removal returns a DataSet,
        ''' so callers read its outcome from tables rather than from text.
        ''' </summary>
        Public Function EliminarAsientoPersonaAcceso(ByVal id_cliente_ws As Integer, ByVal id As Integer, ByVal id_evento As Integer, ByVal codigo_producto As String, ByVal identificacion_cliente_compra As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.EliminarAsientoPersonaAcceso
            Return MyBase.Channel.EliminarAsientoPersonaAcceso(id_cliente_ws, id, id_evento, codigo_producto, identificacion_cliente_compra, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Task form of the seat removal; the awaited DataSet has the same meaning as the blocking
        ''' result.
        ''' </summary>
        Public Function EliminarAsientoPersonaAccesoAsync(ByVal id_cliente_ws As Integer, ByVal id As Integer, ByVal id_evento As Integer, ByVal codigo_producto As String, ByVal identificacion_cliente_compra As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.EliminarAsientoPersonaAccesoAsync
            Return MyBase.Channel.EliminarAsientoPersonaAccesoAsync(id_cliente_ws, id, id_evento, codigo_producto, identificacion_cliente_compra, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Identifies the reservation only by client id and buyer identification, with no event or
        ''' product, so the scope of what is removed is decided by the service.
        ''' </summary>
        Public Function EliminarReservaPersonaAcceso(ByVal id_cliente_ws As Integer, ByVal identificacion_cliente_compra As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.EliminarReservaPersonaAcceso
            Return MyBase.Channel.EliminarReservaPersonaAcceso(id_cliente_ws, identificacion_cliente_compra, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Task form of the reservation removal.
        ''' </summary>
        Public Function EliminarReservaPersonaAccesoAsync(ByVal id_cliente_ws As Integer, ByVal identificacion_cliente_compra As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.EliminarReservaPersonaAccesoAsync
            Return MyBase.Channel.EliminarReservaPersonaAccesoAsync(id_cliente_ws, identificacion_cliente_compra, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Sends client, event and buyer identification plus user and time zone, and returns a
        ''' DataSet rather than a count.
        ''' </summary>
        Public Function ProcesoEventoActualizaTiempoReservaSC(ByVal id_cliente_ws As Integer, ByVal id_evento As Integer, ByVal identificacion_cliente_compra As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoEventoActualizaTiempoReservaSC
            Return MyBase.Channel.ProcesoEventoActualizaTiempoReservaSC(id_cliente_ws, id_evento, identificacion_cliente_compra, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Task form of the reservation-time update.
        ''' </summary>
        Public Function ProcesoEventoActualizaTiempoReservaSCAsync(ByVal id_cliente_ws As Integer, ByVal id_evento As Integer, ByVal identificacion_cliente_compra As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoEventoActualizaTiempoReservaSCAsync
            Return MyBase.Channel.ProcesoEventoActualizaTiempoReservaSCAsync(id_cliente_ws, id_evento, identificacion_cliente_compra, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Takes only nombre_boleteria and no client id, so the name alone must identify the data
        ''' on the service side.
        ''' </summary>
        Public Function SelectEventosDatosXBoleteria(ByVal nombre_boleteria As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectEventosDatosXBoleteria
            Return MyBase.Channel.SelectEventosDatosXBoleteria(nombre_boleteria)
        End Function
        
        ''' <summary>
        ''' Task form of the box-office lookup.
        ''' </summary>
        Public Function SelectEventosDatosXBoleteriaAsync(ByVal nombre_boleteria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectEventosDatosXBoleteriaAsync
            Return MyBase.Channel.SelectEventosDatosXBoleteriaAsync(nombre_boleteria)
        End Function
        
        ''' <summary>
        ''' Forwards 26 arguments. Three adjacent Decimal values, gancia_fija_X_venta,
        ''' gancia_percentual_X_venta and percentual_aumento_anual_X_venta, must stay in this order,
        ''' because a swap compiles and changes amounts silently. act_efectivo, act_transferencia
        ''' and act_tarjeta are strings whose accepted values are defined by the service.
        ''' </summary>
        Public Function ProcesoEventosContratoFentabex(ByVal id_cliente_ws As Integer, ByVal nombre_boleteria As String, ByVal nom_localizacion As String, ByVal descripcion As String, ByVal gancia_fija_X_venta As Decimal, ByVal gancia_percentual_X_venta As Decimal, ByVal percentual_aumento_anual_X_venta As Decimal, ByVal id_moneda As String, ByVal correos_notificacciones_importantes As String, ByVal url_logo As String, ByVal url_imagen_background As String, ByVal color_primario As String, ByVal color_secundario As String, ByVal url_facebook_cliente As String, ByVal url_Instagram_cliente As String, ByVal url_linkedin_cliente As String, ByVal url_youtube_cliente As String, ByVal url_whatsapp_cliente As String, ByVal url_condiciones_generales_cliente As String, ByVal act_efectivo As String, ByVal act_transferencia As String, ByVal act_tarjeta As String, ByVal tiempo_elimado_ordenes_en_horas As Integer, ByVal activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As String Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoEventosContratoFentabex
            Return MyBase.Channel.ProcesoEventosContratoFentabex(id_cliente_ws, nombre_boleteria, nom_localizacion, descripcion, gancia_fija_X_venta, gancia_percentual_X_venta, percentual_aumento_anual_X_venta, id_moneda, correos_notificacciones_importantes, url_logo, url_imagen_background, color_primario, color_secundario, url_facebook_cliente, url_Instagram_cliente, url_linkedin_cliente, url_youtube_cliente, url_whatsapp_cliente, url_condiciones_generales_cliente, act_efectivo, act_transferencia, act_tarjeta, tiempo_elimado_ordenes_en_horas, activo, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Task form of the contract call. It returns Task(Of String) and keeps the same argument
        ''' order, including tiempo_elimado_ordenes_en_horas as the only Integer after the id.
        ''' </summary>
        Public Function ProcesoEventosContratoFentabexAsync(ByVal id_cliente_ws As Integer, ByVal nombre_boleteria As String, ByVal nom_localizacion As String, ByVal descripcion As String, ByVal gancia_fija_X_venta As Decimal, ByVal gancia_percentual_X_venta As Decimal, ByVal percentual_aumento_anual_X_venta As Decimal, ByVal id_moneda As String, ByVal correos_notificacciones_importantes As String, ByVal url_logo As String, ByVal url_imagen_background As String, ByVal color_primario As String, ByVal color_secundario As String, ByVal url_facebook_cliente As String, ByVal url_Instagram_cliente As String, ByVal url_linkedin_cliente As String, ByVal url_youtube_cliente As String, ByVal url_whatsapp_cliente As String, ByVal url_condiciones_generales_cliente As String, ByVal act_efectivo As String, ByVal act_transferencia As String, ByVal act_tarjeta As String, ByVal tiempo_elimado_ordenes_en_horas As Integer, ByVal activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoEventosContratoFentabexAsync
            Return MyBase.Channel.ProcesoEventosContratoFentabexAsync(id_cliente_ws, nombre_boleteria, nom_localizacion, descripcion, gancia_fija_X_venta, gancia_percentual_X_venta, percentual_aumento_anual_X_venta, id_moneda, correos_notificacciones_importantes, url_logo, url_imagen_background, color_primario, color_secundario, url_facebook_cliente, url_Instagram_cliente, url_linkedin_cliente, url_youtube_cliente, url_whatsapp_cliente, url_condiciones_generales_cliente, act_efectivo, act_transferencia, act_tarjeta, tiempo_elimado_ordenes_en_horas, activo, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Filters by client id and box-office name and returns the service's DataSet.
        ''' </summary>
        Public Function SelectEventosContratoFentabex(ByVal id_cliente_ws As Integer, ByVal nombre_boleteria As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectEventosContratoFentabex
            Return MyBase.Channel.SelectEventosContratoFentabex(id_cliente_ws, nombre_boleteria)
        End Function
        
        ''' <summary>
        ''' Task form of the contract query.
        ''' </summary>
        Public Function SelectEventosContratoFentabexAsync(ByVal id_cliente_ws As Integer, ByVal nombre_boleteria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectEventosContratoFentabexAsync
            Return MyBase.Channel.SelectEventosContratoFentabexAsync(id_cliente_ws, nombre_boleteria)
        End Function
        
        ''' <summary>
        ''' Filters only by client id and returns whatever contract rows the service selects.
        ''' </summary>
        Public Function SelectEventosContratoFentabexActivos(ByVal id_cliente_ws As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectEventosContratoFentabexActivos
            Return MyBase.Channel.SelectEventosContratoFentabexActivos(id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' Task form of the active-contract query.
        ''' </summary>
        Public Function SelectEventosContratoFentabexActivosAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectEventosContratoFentabexActivosAsync
            Return MyBase.Channel.SelectEventosContratoFentabexActivosAsync(id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' Sends twelve instruction strings in three groups of four, for efectivo, transferencia
        ''' and tarjeta in that order. Each group runs encabezado, contra_entrega, envio_al_cliente,
        ''' adicinales. All 18 arguments except id_cliente_ws are String, so a misplaced text lands
        ''' in the wrong slot without any compile error.
        ''' </summary>
        Public Function ProcesoConfiguracionesOpcionesCobroPortalesWeb(ByVal id_cliente_ws As Integer, ByVal tipo_portal_web As String, ByVal nombre_portal As String, ByVal indicaciones_act_efectivo_encabezado As String, ByVal indicaciones_act_efectivo_contra_entrega As String, ByVal indicaciones_act_efectivo_envio_al_cliente As String, ByVal indicaciones_act_efectivo_adicinales As String, ByVal indicaciones_act_transferencia_encabezado As String, ByVal indicaciones_act_transferencia_contra_entrega As String, ByVal indicaciones_act_transferencia_envio_al_cliente As String, ByVal indicaciones_act_transferencia_adicinales As String, ByVal indicaciones_act_tarjeta_encabezado As String, ByVal indicaciones_act_tarjeta_contra_entrega As String, ByVal indicaciones_act_tarjeta_envio_al_cliente As String, ByVal indicaciones_act_tarjeta_adicinales As String, ByVal activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As String Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoConfiguracionesOpcionesCobroPortalesWeb
            Return MyBase.Channel.ProcesoConfiguracionesOpcionesCobroPortalesWeb(id_cliente_ws, tipo_portal_web, nombre_portal, indicaciones_act_efectivo_encabezado, indicaciones_act_efectivo_contra_entrega, indicaciones_act_efectivo_envio_al_cliente, indicaciones_act_efectivo_adicinales, indicaciones_act_transferencia_encabezado, indicaciones_act_transferencia_contra_entrega, indicaciones_act_transferencia_envio_al_cliente, indicaciones_act_transferencia_adicinales, indicaciones_act_tarjeta_encabezado, indicaciones_act_tarjeta_contra_entrega, indicaciones_act_tarjeta_envio_al_cliente, indicaciones_act_tarjeta_adicinales, activo, Usuario, ZonaHoraria)
        End Function
        
    End Class
End Namespace
