' Exposes the remote service's operations to the rest of the program as ordinary methods of a WCF
' client. Each method passes its arguments unchanged, and in declared order, to MyBase.Channel,
' the proxy channel that ClientBase creates for the endpoint this client was built with, and
' returns whatever the channel returns. Operations come in pairs: a blocking call and a
' Task-returning call. Both go through the same channel of this client instance, so they share its
' opened, faulted or closed state. The class keeps no state of its own and adds no validation,
' retries or error handling, so service faults, timeouts and communication errors reach the caller
' as exceptions. Each method is tied to a member of FentabexToolsService through Implements, so
' changing a signature means changing that interface and the service contract together.
Option Strict On
Option Explicit On


Namespace WSwolkPV
    
    Partial Public Class FentabexToolsServiceClient
        Inherits System.ServiceModel.ClientBase(Of ValraVo.WSwolkPV.FentabexToolsService)
        Implements ValraVo.WSwolkPV.FentabexToolsService
        
        ''' <summary>
        ''' Sends the customer key triple (id_cliente_ws, id_tipo_identificacion,
        ''' identificacion_cliente) with one correo value. The Boolean comes straight from the
        ''' service and is not computed here. ind_principal and EsClienteFentabex are Strings, so
        ''' the service alone decides which values it accepts. Because seven String parameters sit
        ''' in a row, swapping two of them still compiles and sends the values under the wrong
        ''' names.
        ''' </summary>
        Public Function ProcesoCorreos(ByVal id_cliente_ws As Integer, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal correo As String, ByVal ind_principal As String, ByVal EsClienteFentabex As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean Implements FentabexToolsService.ProcesoCorreos
            Return MyBase.Channel.ProcesoCorreos(id_cliente_ws, id_tipo_identificacion, identificacion_cliente, correo, ind_principal, EsClienteFentabex, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Returns the channel's Task(Of Boolean) as is, without awaiting or wrapping it. Callers
        ''' that await it should expect a failure either from this call or from the task.
        ''' </summary>
        Public Function ProcesoCorreosAsync(ByVal id_cliente_ws As Integer, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal correo As String, ByVal ind_principal As String, ByVal EsClienteFentabex As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean) Implements FentabexToolsService.ProcesoCorreosAsync
            Return MyBase.Channel.ProcesoCorreosAsync(id_cliente_ws, id_tipo_identificacion, identificacion_cliente, correo, ind_principal, EsClienteFentabex, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' telefono is a Long, so leading zeros cannot survive the trip: a caller that parses
        ''' "0088" sends 88. id_pais is a String while id_tipo_telefono is an Integer, and the
        ''' argument order matches the contract one for one.
        ''' </summary>
        Public Function Procesotelefonos(ByVal id_cliente_ws As Integer, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal id_tipo_telefono As Integer, ByVal id_pais As String, ByVal telefono As Long, ByVal ind_principal As String, ByVal EsClienteFentabex As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean Implements FentabexToolsService.Procesotelefonos
            Return MyBase.Channel.Procesotelefonos(id_cliente_ws, id_tipo_identificacion, identificacion_cliente, id_tipo_telefono, id_pais, telefono, ind_principal, EsClienteFentabex, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Task-returning form of Procesotelefonos. It takes the same ten arguments in the same
        ''' order and has the same Long conversion concern for telefono.
        ''' </summary>
        Public Function ProcesotelefonosAsync(ByVal id_cliente_ws As Integer, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal id_tipo_telefono As Integer, ByVal id_pais As String, ByVal telefono As Long, ByVal ind_principal As String, ByVal EsClienteFentabex As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean) Implements FentabexToolsService.ProcesotelefonosAsync
            Return MyBase.Channel.ProcesotelefonosAsync(id_cliente_ws, id_tipo_identificacion, identificacion_cliente, id_tipo_telefono, id_pais, telefono, ind_principal, EsClienteFentabex, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Carries the customer key triple plus id_cliente_actividad, codigo and nom_localizacion.
        ''' nom_localizacion is the same location parameter that the product, invoice and
        ''' cash-closing operations in this class take, so one location string is used across them.
        ''' </summary>
        Public Function ProcesoClienteActividades(ByVal id_cliente_ws As Integer, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal id_cliente_actividad As Integer, ByVal codigo As String, ByVal nom_localizacion As String, ByVal ind_principal As String, ByVal EsClienteFentabex As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean Implements FentabexToolsService.ProcesoClienteActividades
            Return MyBase.Channel.ProcesoClienteActividades(id_cliente_ws, id_tipo_identificacion, identificacion_cliente, id_cliente_actividad, codigo, nom_localizacion, ind_principal, EsClienteFentabex, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Passes through the channel's task without awaiting it. The Boolean outcome is available
        ''' only once the task completes.
        ''' </summary>
        Public Function ProcesoClienteActividadesAsync(ByVal id_cliente_ws As Integer, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal id_cliente_actividad As Integer, ByVal codigo As String, ByVal nom_localizacion As String, ByVal ind_principal As String, ByVal EsClienteFentabex As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean) Implements FentabexToolsService.ProcesoClienteActividadesAsync
            Return MyBase.Channel.ProcesoClienteActividadesAsync(id_cliente_ws, id_tipo_identificacion, identificacion_cliente, id_cliente_actividad, codigo, nom_localizacion, ind_principal, EsClienteFentabex, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' The four location identifiers id_provincia, id_canton, id_distrito and id_barrio are
        ''' consecutive Strings, followed by sennas and then more Strings. The compiler cannot catch
        ''' a transposed pair here; the service simply receives, say, the canton value as the
        ''' province.
        ''' </summary>
        Public Function Procesodirecciones(ByVal id_cliente_ws As Integer, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal id_provincia As String, ByVal id_canton As String, ByVal id_distrito As String, ByVal id_barrio As String, ByVal sennas As String, ByVal ind_principal As String, ByVal EsClienteFentabex As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean Implements FentabexToolsService.Procesodirecciones
            Return MyBase.Channel.Procesodirecciones(id_cliente_ws, id_tipo_identificacion, identificacion_cliente, id_provincia, id_canton, id_distrito, id_barrio, sennas, ind_principal, EsClienteFentabex, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Task-returning form of Procesodirecciones, forwarding all twelve arguments in the same
        ''' positions.
        ''' </summary>
        Public Function ProcesodireccionesAsync(ByVal id_cliente_ws As Integer, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal id_provincia As String, ByVal id_canton As String, ByVal id_distrito As String, ByVal id_barrio As String, ByVal sennas As String, ByVal ind_principal As String, ByVal EsClienteFentabex As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean) Implements FentabexToolsService.ProcesodireccionesAsync
            Return MyBase.Channel.ProcesodireccionesAsync(id_cliente_ws, id_tipo_identificacion, identificacion_cliente, id_provincia, id_canton, id_distrito, id_barrio, sennas, ind_principal, EsClienteFentabex, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Keyed only by client id and product code, with no location or customer argument. The
        ''' DataSet's tables and columns are whatever the service sends, so callers must read them
        ''' by the names the service uses.
        ''' </summary>
        Public Function SelectDescuentoPV(ByVal id_cliente_ws As Integer, ByVal codigo_producto As String) As System.Data.DataSet Implements FentabexToolsService.SelectDescuentoPV
            Return MyBase.Channel.SelectDescuentoPV(id_cliente_ws, codigo_producto)
        End Function
        
        ''' <summary>
        ''' Returns the channel's pending DataSet task directly. Nothing here touches the data
        ''' before the caller awaits it.
        ''' </summary>
        Public Function SelectDescuentoPVAsync(ByVal id_cliente_ws As Integer, ByVal codigo_producto As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements FentabexToolsService.SelectDescuentoPVAsync
            Return MyBase.Channel.SelectDescuentoPVAsync(id_cliente_ws, codigo_producto)
        End Function
        
        ''' <summary>
        ''' This read takes the customer key plus pEsClienteFentabex. The same key triple is used by
        ''' the other Select*Clientes reads below.
        ''' </summary>
        Public Function SelectCorreosClientes(ByVal id_cliente_ws As Integer, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal pEsClienteFentabex As String) As System.Data.DataSet Implements FentabexToolsService.SelectCorreosClientes
            ' Read counterpart of ProcesoCorreos. pEsClienteFentabex is passed as a String, the
            ' same form the write call uses for EsClienteFentabex.
            Return MyBase.Channel.SelectCorreosClientes(id_cliente_ws, id_tipo_identificacion, identificacion_cliente, pEsClienteFentabex)
        End Function
        
        ''' <summary>
        ''' Task-returning form of SelectCorreosClientes, with the same four-part key.
        ''' </summary>
        Public Function SelectCorreosClientesAsync(ByVal id_cliente_ws As Integer, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal pEsClienteFentabex As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements FentabexToolsService.SelectCorreosClientesAsync
            Return MyBase.Channel.SelectCorreosClientesAsync(id_cliente_ws, id_tipo_identificacion, identificacion_cliente, pEsClienteFentabex)
        End Function
        
        ''' <summary>
        ''' Read counterpart of Procesotelefonos, keyed by the same triple and flag. telefono values
        ''' come back in whatever column type the service's DataSet defines.
        ''' </summary>
        Public Function SelecttelefonosClientes(ByVal id_cliente_ws As Integer, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal pEsClienteFentabex As String) As System.Data.DataSet Implements FentabexToolsService.SelecttelefonosClientes
            Return MyBase.Channel.SelecttelefonosClientes(id_cliente_ws, id_tipo_identificacion, identificacion_cliente, pEsClienteFentabex)
        End Function
        
        ''' <summary>
        ''' Forwards the four key arguments and returns the channel's task unawaited.
        ''' </summary>
        Public Function SelecttelefonosClientesAsync(ByVal id_cliente_ws As Integer, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal pEsClienteFentabex As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements FentabexToolsService.SelecttelefonosClientesAsync
            Return MyBase.Channel.SelecttelefonosClientesAsync(id_cliente_ws, id_tipo_identificacion, identificacion_cliente, pEsClienteFentabex)
        End Function
        
        ''' <summary>
        ''' Read counterpart of Procesodirecciones. It returns the service's DataSet for the same
        ''' customer key triple and flag.
        ''' </summary>
        Public Function SelectDireccionesClientes(ByVal id_cliente_ws As Integer, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal pEsClienteFentabex As String) As System.Data.DataSet Implements FentabexToolsService.SelectDireccionesClientes
            Return MyBase.Channel.SelectDireccionesClientes(id_cliente_ws, id_tipo_identificacion, identificacion_cliente, pEsClienteFentabex)
        End Function
        
        ''' <summary>
        ''' Task-returning form of SelectDireccionesClientes.
        ''' </summary>
        Public Function SelectDireccionesClientesAsync(ByVal id_cliente_ws As Integer, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal pEsClienteFentabex As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements FentabexToolsService.SelectDireccionesClientesAsync
            Return MyBase.Channel.SelectDireccionesClientesAsync(id_cliente_ws, id_tipo_identificacion, identificacion_cliente, pEsClienteFentabex)
        End Function
        
        ''' <summary>
        ''' Takes the same four-part key as the Select*Clientes reads even though its name ends in
        ''' Cliente. It is the read counterpart of ProcesoClienteActividades.
        ''' </summary>
        Public Function SelectActividadesCliente(ByVal id_cliente_ws As Integer, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal pEsClienteFentabex As String) As System.Data.DataSet Implements FentabexToolsService.SelectActividadesCliente
            Return MyBase.Channel.SelectActividadesCliente(id_cliente_ws, id_tipo_identificacion, identificacion_cliente, pEsClienteFentabex)
        End Function
        
        ''' <summary>
        ''' Passes the four key arguments through and returns the pending task.
        ''' </summary>
        Public Function SelectActividadesClienteAsync(ByVal id_cliente_ws As Integer, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal pEsClienteFentabex As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements FentabexToolsService.SelectActividadesClienteAsync
            Return MyBase.Channel.SelectActividadesClienteAsync(id_cliente_ws, id_tipo_identificacion, identificacion_cliente, pEsClienteFentabex)
        End Function
        
        ''' <summary>
        ''' Keyed by client id and nom_localizacion instead of the customer triple, so its result is
        ''' scoped to a location rather than to one customer.
        ''' </summary>
        Public Function SelectActividadesLocalizacion(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String) As System.Data.DataSet Implements FentabexToolsService.SelectActividadesLocalizacion
            Return MyBase.Channel.SelectActividadesLocalizacion(id_cliente_ws, nom_localizacion)
        End Function
        
        ''' <summary>
        ''' Task-returning form of SelectActividadesLocalizacion.
        ''' </summary>
        Public Function SelectActividadesLocalizacionAsync(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements FentabexToolsService.SelectActividadesLocalizacionAsync
            Return MyBase.Channel.SelectActividadesLocalizacionAsync(id_cliente_ws, nom_localizacion)
        End Function
        
        ''' <summary>
        ''' correos is a single String, so any multi-address value travels in whatever format the
        ''' service expects; nothing here splits, trims or checks it. activo is a String flag, and
        ''' its accepted values are set by the service.
        ''' </summary>
        Public Function ProcesoCorreosCopiaCierreCaja(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String, ByVal correos As String, ByVal activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean Implements FentabexToolsService.ProcesoCorreosCopiaCierreCaja
            Return MyBase.Channel.ProcesoCorreosCopiaCierreCaja(id_cliente_ws, nom_localizacion, correos, activo, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Returns the channel's Task(Of Boolean) unawaited, for the same six arguments as the
        ''' blocking call.
        ''' </summary>
        Public Function ProcesoCorreosCopiaCierreCajaAsync(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String, ByVal correos As String, ByVal activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean) Implements FentabexToolsService.ProcesoCorreosCopiaCierreCajaAsync
            Return MyBase.Channel.ProcesoCorreosCopiaCierreCajaAsync(id_cliente_ws, nom_localizacion, correos, activo, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Read counterpart of ProcesoCorreosCopiaCierreCaja, keyed by client id and location only.
        ''' </summary>
        Public Function SelectCorreosCopiaCierreCaja(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String) As System.Data.DataSet Implements FentabexToolsService.SelectCorreosCopiaCierreCaja
            Return MyBase.Channel.SelectCorreosCopiaCierreCaja(id_cliente_ws, nom_localizacion)
        End Function
        
        ''' <summary>
        ''' Task-returning form of SelectCorreosCopiaCierreCaja.
        ''' </summary>
        Public Function SelectCorreosCopiaCierreCajaAsync(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements FentabexToolsService.SelectCorreosCopiaCierreCajaAsync
            Return MyBase.Channel.SelectCorreosCopiaCierreCajaAsync(id_cliente_ws, nom_localizacion)
        End Function
        
        ''' <summary>
        ''' Keyed by client id and Usuario only. SelectGastosCajaUsuariofecha below adds a fecha
        ''' argument to the same pair.
        ''' </summary>
        Public Function SelectGastosCajaUsuario(ByVal id_cliente_ws As Integer, ByVal Usuario As String) As System.Data.DataSet Implements FentabexToolsService.SelectGastosCajaUsuario
            Return MyBase.Channel.SelectGastosCajaUsuario(id_cliente_ws, Usuario)
        End Function
        
        ''' <summary>
        ''' Passes client id and Usuario through and returns the pending DataSet task.
        ''' </summary>
        Public Function SelectGastosCajaUsuarioAsync(ByVal id_cliente_ws As Integer, ByVal Usuario As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements FentabexToolsService.SelectGastosCajaUsuarioAsync
            Return MyBase.Channel.SelectGastosCajaUsuarioAsync(id_cliente_ws, Usuario)
        End Function
        
        ''' <summary>
        ''' fecha is a String, so no date conversion or culture handling happens in this client. A
        ''' caller building it with DateTime.ToString() gets the current culture's format, and the
        ''' service must be able to read that format.
        ''' </summary>
        Public Function SelectGastosCajaUsuariofecha(ByVal id_cliente_ws As Integer, ByVal Usuario As String, ByVal fecha As String) As System.Data.DataSet Implements FentabexToolsService.SelectGastosCajaUsuariofecha
            Return MyBase.Channel.SelectGastosCajaUsuariofecha(id_cliente_ws, Usuario, fecha)
        End Function
        
        ''' <summary>
        ''' Task-returning form of SelectGastosCajaUsuariofecha, with the same String fecha concern.
        ''' </summary>
        Public Function SelectGastosCajaUsuariofechaAsync(ByVal id_cliente_ws As Integer, ByVal Usuario As String, ByVal fecha As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements FentabexToolsService.SelectGastosCajaUsuariofechaAsync
            Return MyBase.Channel.SelectGastosCajaUsuariofechaAsync(id_cliente_ws, Usuario, fecha)
        End Function
        
        ''' <summary>
        ''' Same argument shape as SelectGastosCajaUsuario, a client id and a Usuario, but a
        ''' separate service operation with its own DataSet.
        ''' </summary>
        Public Function SelectIngresosCajaUsuario(ByVal id_cliente_ws As Integer, ByVal Usuario As String) As System.Data.DataSet Implements FentabexToolsService.SelectIngresosCajaUsuario
            Return MyBase.Channel.SelectIngresosCajaUsuario(id_cliente_ws, Usuario)
        End Function
        
        ''' <summary>
        ''' Task-returning form of SelectIngresosCajaUsuario.
        ''' </summary>
        Public Function SelectIngresosCajaUsuarioAsync(ByVal id_cliente_ws As Integer, ByVal Usuario As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements FentabexToolsService.SelectIngresosCajaUsuarioAsync
            Return MyBase.Channel.SelectIngresosCajaUsuarioAsync(id_cliente_ws, Usuario)
        End Function
        
        ''' <summary>
        ''' As with the Gastos variant, fecha travels as a caller-formatted String and is not parsed
        ''' or checked here.
        ''' </summary>
        Public Function SelectIngresosCajaUsuariofecha(ByVal id_cliente_ws As Integer, ByVal Usuario As String, ByVal fecha As String) As System.Data.DataSet Implements FentabexToolsService.SelectIngresosCajaUsuariofecha
            Return MyBase.Channel.SelectIngresosCajaUsuariofecha(id_cliente_ws, Usuario, fecha)
        End Function
        
        ''' <summary>
        ''' Forwards client id, Usuario and fecha and returns the channel's task.
        ''' </summary>
        Public Function SelectIngresosCajaUsuariofechaAsync(ByVal id_cliente_ws As Integer, ByVal Usuario As String, ByVal fecha As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements FentabexToolsService.SelectIngresosCajaUsuariofechaAsync
            Return MyBase.Channel.SelectIngresosCajaUsuariofechaAsync(id_cliente_ws, Usuario, fecha)
        End Function
        
        ''' <summary>
        ''' Takes 26 positional arguments. Positions 12 to 19 (existencia_actual through
        ''' precio_venta3) are eight consecutive Decimals, so swapping precio_compra (15) with
        ''' precio_venta (17) compiles and stores the wrong prices. Nothing here derives
        ''' precio_venta from precio_compra and utilidad_porcentual; the caller supplies all three.
        ''' Usuario is 25th and ZonaHoraria 26th.
        ''' </summary>
        Public Function ProcesoProductosPV(ByVal id_cliente_ws As Integer, ByVal codigo_producto As String, ByVal nom_producto As String, ByVal id_tipo_producto As String, ByVal cod_proveedor As String, ByVal cod_tipo_producto As String, ByVal CodigoCategoria As String, ByVal nom_localizacion As String, ByVal id_unidadmedida As Integer, ByVal id_unidadmedidapv As String, ByVal tamano As String, ByVal existencia_actual As Decimal, ByVal existencia_min As Decimal, ByVal unidades_reponer As Decimal, ByVal precio_compra As Decimal, ByVal utilidad_porcentual As Decimal, ByVal precio_venta As Decimal, ByVal precio_venta2 As Decimal, ByVal precio_venta3 As Decimal, ByVal actualizar_precioconcompra As String, ByVal Observaciones As String, ByVal Activo As String, ByVal Compuesto As String, ByVal numDocumentoOrdenES As Integer, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean Implements FentabexToolsService.ProcesoProductosPV
            Return MyBase.Channel.ProcesoProductosPV(id_cliente_ws, codigo_producto, nom_producto, id_tipo_producto, cod_proveedor, cod_tipo_producto, CodigoCategoria, nom_localizacion, id_unidadmedida, id_unidadmedidapv, tamano, existencia_actual, existencia_min, unidades_reponer, precio_compra, utilidad_porcentual, precio_venta, precio_venta2, precio_venta3, actualizar_precioconcompra, Observaciones, Activo, Compuesto, numDocumentoOrdenES, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Task-returning form of ProcesoProductosPV. It carries the same 26 arguments and the same
        ''' risk of silently transposed Decimals.
        ''' </summary>
        Public Function ProcesoProductosPVAsync(ByVal id_cliente_ws As Integer, ByVal codigo_producto As String, ByVal nom_producto As String, ByVal id_tipo_producto As String, ByVal cod_proveedor As String, ByVal cod_tipo_producto As String, ByVal CodigoCategoria As String, ByVal nom_localizacion As String, ByVal id_unidadmedida As Integer, ByVal id_unidadmedidapv As String, ByVal tamano As String, ByVal existencia_actual As Decimal, ByVal existencia_min As Decimal, ByVal unidades_reponer As Decimal, ByVal precio_compra As Decimal, ByVal utilidad_porcentual As Decimal, ByVal precio_venta As Decimal, ByVal precio_venta2 As Decimal, ByVal precio_venta3 As Decimal, ByVal actualizar_precioconcompra As String, ByVal Observaciones As String, ByVal Activo As String, ByVal Compuesto As String, ByVal numDocumentoOrdenES As Integer, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean) Implements FentabexToolsService.ProcesoProductosPVAsync
            Return MyBase.Channel.ProcesoProductosPVAsync(id_cliente_ws, codigo_producto, nom_producto, id_tipo_producto, cod_proveedor, cod_tipo_producto, CodigoCategoria, nom_localizacion, id_unidadmedida, id_unidadmedidapv, tamano, existencia_actual, existencia_min, unidades_reponer, precio_compra, utilidad_porcentual, precio_venta, precio_venta2, precio_venta3, actualizar_precioconcompra, Observaciones, Activo, Compuesto, numDocumentoOrdenES, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' nom_localizacion_padre and nom_localizacion are both Strings next to each other. Their
        ''' order is the only thing that tells the service which location goes with
        ''' codigo_producto_padre.
        ''' </summary>
        Public Function ProcesoReplicaProductosCompuestosPV(ByVal id_cliente_ws As Integer, ByVal codigo_producto_padre As String, ByVal nom_localizacion_padre As String, ByVal nom_localizacion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean Implements FentabexToolsService.ProcesoReplicaProductosCompuestosPV
            Return MyBase.Channel.ProcesoReplicaProductosCompuestosPV(id_cliente_ws, codigo_producto_padre, nom_localizacion_padre, nom_localizacion, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Returns the channel's Task(Of Boolean) for the same six arguments, unawaited.
        ''' </summary>
        Public Function ProcesoReplicaProductosCompuestosPVAsync(ByVal id_cliente_ws As Integer, ByVal codigo_producto_padre As String, ByVal nom_localizacion_padre As String, ByVal nom_localizacion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean) Implements FentabexToolsService.ProcesoReplicaProductosCompuestosPVAsync
            Return MyBase.Channel.ProcesoReplicaProductosCompuestosPVAsync(id_cliente_ws, codigo_producto_padre, nom_localizacion_padre, nom_localizacion, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' The whole DataTable is serialized into a single request, so a large table becomes one
        ''' large message subject to the binding's size limits. tableName is sent as a separate
        ''' argument; nothing here reads dataTable.TableName or compares it with tableName. The
        ''' String result is passed back from the service untouched.
        ''' </summary>
        Public Function SaveBulkData(ByVal id_cliente_ws As Integer, ByVal Usuario As String, ByVal ZonaHoraria As String, ByVal dataTable As System.Data.DataTable, ByVal tableName As String) As String Implements FentabexToolsService.SaveBulkData
            Return MyBase.Channel.SaveBulkData(id_cliente_ws, Usuario, ZonaHoraria, dataTable, tableName)
        End Function
        
        ''' <summary>
        ''' Task-returning form of SaveBulkData. The DataTable is still sent as one serialized
        ''' argument.
        ''' </summary>
        Public Function SaveBulkDataAsync(ByVal id_cliente_ws As Integer, ByVal Usuario As String, ByVal ZonaHoraria As String, ByVal dataTable As System.Data.DataTable, ByVal tableName As String) As System.Threading.Tasks.Task(Of String) Implements FentabexToolsService.SaveBulkDataAsync
            Return MyBase.Channel.SaveBulkDataAsync(id_cliente_ws, Usuario, ZonaHoraria, dataTable, tableName)
        End Function
        
        ''' <summary>
        ''' Unlike most operations here, the client id does not come first. The table name comes
        ''' first, then each column name is paired with its value: id_cliente_ws_campo_nombre with
        ''' the Integer id_cliente_ws_campo_valor, and nom_localizacion_campo_nombre with its String
        ''' value. No name is checked against a schema before it is sent.
        ''' </summary>
        Public Function VaciarTabla(ByVal nombre_tabla As String, ByVal id_cliente_ws_campo_nombre As String, ByVal id_cliente_ws_campo_valor As Integer, ByVal nom_localizacion_campo_nombre As String, ByVal nom_localizacion_campo_valor As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As String Implements FentabexToolsService.VaciarTabla
            Return MyBase.Channel.VaciarTabla(nombre_tabla, id_cliente_ws_campo_nombre, id_cliente_ws_campo_valor, nom_localizacion_campo_nombre, nom_localizacion_campo_valor, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Task-returning form of VaciarTabla, with the same name/value pairing by position.
        ''' </summary>
        Public Function VaciarTablaAsync(ByVal nombre_tabla As String, ByVal id_cliente_ws_campo_nombre As String, ByVal id_cliente_ws_campo_valor As Integer, ByVal nom_localizacion_campo_nombre As String, ByVal nom_localizacion_campo_valor As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of String) Implements FentabexToolsService.VaciarTablaAsync
            Return MyBase.Channel.VaciarTablaAsync(nombre_tabla, id_cliente_ws_campo_nombre, id_cliente_ws_campo_valor, nom_localizacion_campo_nombre, nom_localizacion_campo_valor, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Takes only the client id, with no search text or location, so whatever the service
        ''' returns arrives in one DataSet.
        ''' </summary>
        Public Function SelectProductosPV(ByVal id_cliente_ws As Integer) As System.Data.DataSet Implements FentabexToolsService.SelectProductosPV
            Return MyBase.Channel.SelectProductosPV(id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' Task-returning form of SelectProductosPV.
        ''' </summary>
        Public Function SelectProductosPVAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements FentabexToolsService.SelectProductosPVAsync
            Return MyBase.Channel.SelectProductosPVAsync(id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' busqueda is forwarded as given. Empty or Nothing values are not replaced here, so their
        ''' effect depends on the service.
        ''' </summary>
        Public Function SelectProductosPVFiltro(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Data.DataSet Implements FentabexToolsService.SelectProductosPVFiltro
            Return MyBase.Channel.SelectProductosPVFiltro(id_cliente_ws, busqueda)
        End Function
        
        ''' <summary>
        ''' Passes client id and busqueda through and returns the pending task.
        ''' </summary>
        Public Function SelectProductosPVFiltroAsync(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements FentabexToolsService.SelectProductosPVFiltroAsync
            Return MyBase.Channel.SelectProductosPVFiltroAsync(id_cliente_ws, busqueda)
        End Function
        
        ''' <summary>
        ''' busqueda and nom_localizacion are adjacent Strings. Passing the location first would
        ''' compile and send the location as the search text.
        ''' </summary>
        Public Function SelectProductosPVFiltroUbicacion(ByVal id_cliente_ws As Integer, ByVal busqueda As String, ByVal nom_localizacion As String) As System.Data.DataSet Implements FentabexToolsService.SelectProductosPVFiltroUbicacion
            Return MyBase.Channel.SelectProductosPVFiltroUbicacion(id_cliente_ws, busqueda, nom_localizacion)
        End Function
        
        ''' <summary>
        ''' Task-returning form of SelectProductosPVFiltroUbicacion, with the same
        ''' busqueda-then-location order.
        ''' </summary>
        Public Function SelectProductosPVFiltroUbicacionAsync(ByVal id_cliente_ws As Integer, ByVal busqueda As String, ByVal nom_localizacion As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements FentabexToolsService.SelectProductosPVFiltroUbicacionAsync
            Return MyBase.Channel.SelectProductosPVFiltroUbicacionAsync(id_cliente_ws, busqueda, nom_localizacion)
        End Function
        
        ''' <summary>
        ''' Returns an Integer straight from the service, and this client gives it no
        ''' interpretation. The product parameter is named codigo here, while most product
        ''' operations use codigo_producto.
        ''' </summary>
        Public Function VerificarExistenciaProducto(ByVal id_cliente_ws As Integer, ByVal codigo As String, ByVal nom_localizacion As String) As Integer Implements FentabexToolsService.VerificarExistenciaProducto
            Return MyBase.Channel.VerificarExistenciaProducto(id_cliente_ws, codigo, nom_localizacion)
        End Function
        
        ''' <summary>
        ''' Returns the channel's Task(Of Integer) without awaiting or inspecting it.
        ''' </summary>
        Public Function VerificarExistenciaProductoAsync(ByVal id_cliente_ws As Integer, ByVal codigo As String, ByVal nom_localizacion As String) As System.Threading.Tasks.Task(Of Integer) Implements FentabexToolsService.VerificarExistenciaProductoAsync
            Return MyBase.Channel.VerificarExistenciaProductoAsync(id_cliente_ws, codigo, nom_localizacion)
        End Function
        
        ''' <summary>
        ''' Keyed by client id and busqueda with no location argument, unlike
        ''' SelectProductosPVFiltroUbicacion.
        ''' </summary>
        Public Function SelectProductosExistenciaActualFiltro(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Data.DataSet Implements FentabexToolsService.SelectProductosExistenciaActualFiltro
            Return MyBase.Channel.SelectProductosExistenciaActualFiltro(id_cliente_ws, busqueda)
        End Function
        
        ''' <summary>
        ''' Task-returning form of SelectProductosExistenciaActualFiltro.
        ''' </summary>
        Public Function SelectProductosExistenciaActualFiltroAsync(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements FentabexToolsService.SelectProductosExistenciaActualFiltroAsync
            Return MyBase.Channel.SelectProductosExistenciaActualFiltroAsync(id_cliente_ws, busqueda)
        End Function
        
        ''' <summary>
        ''' Same two-argument shape as the other *Filtro reads, but a separate service operation
        ''' returning its own DataSet.
        ''' </summary>
        Public Function SelectProductossinExistenciaFiltro(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Data.DataSet Implements FentabexToolsService.SelectProductossinExistenciaFiltro
            Return MyBase.Channel.SelectProductossinExistenciaFiltro(id_cliente_ws, busqueda)
        End Function
        
        ''' <summary>
        ''' Forwards client id and busqueda and returns the channel's task.
        ''' </summary>
        Public Function SelectProductossinExistenciaFiltroAsync(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements FentabexToolsService.SelectProductossinExistenciaFiltroAsync
            Return MyBase.Channel.SelectProductossinExistenciaFiltroAsync(id_cliente_ws, busqueda)
        End Function
        
        ''' <summary>
        ''' Also takes only client id and busqueda. Any threshold the service applies is not visible
        ''' in or settable from this client.
        ''' </summary>
        Public Function SelectProductoPorAcabarFiltro(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Data.DataSet Implements FentabexToolsService.SelectProductoPorAcabarFiltro
            Return MyBase.Channel.SelectProductoPorAcabarFiltro(id_cliente_ws, busqueda)
        End Function
        
        ''' <summary>
        ''' Task-returning form of SelectProductoPorAcabarFiltro.
        ''' </summary>
        Public Function SelectProductoPorAcabarFiltroAsync(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements FentabexToolsService.SelectProductoPorAcabarFiltroAsync
            Return MyBase.Channel.SelectProductoPorAcabarFiltroAsync(id_cliente_ws, busqueda)
        End Function
        
        ''' <summary>
        ''' Takes twenty positional arguments and returns the service's Integer. ZonaHoraria is 19th
        ''' and Usuario 20th, the reverse of ProcesoProductosPV, and both are Strings, so copying
        ''' the argument order from another call swaps them without a compile error. tipo_cambio is
        ''' a Decimal and plazo_credito an Integer.
        ''' </summary>
        Public Function ProcesoFacturasPV(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal consecutivoMH As String, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal cliente As String, ByVal id_condicion_venta As String, ByVal plazo_credito As Integer, ByVal id_medio_pago As String, ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal observaciones As String, ByVal isguardado As String, ByVal pCodigoAfiliado As String, ByVal pCodigoActividad As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As Integer Implements FentabexToolsService.ProcesoFacturasPV
            Return MyBase.Channel.ProcesoFacturasPV(id_cliente_ws, id_facturaPV, consecutivoMH, id_tipo_identificacion, identificacion_cliente, sucursal, nro_terminal, nom_localizacion, cliente, id_condicion_venta, plazo_credito, id_medio_pago, id_moneda, tipo_cambio, observaciones, isguardado, pCodigoAfiliado, pCodigoActividad, ZonaHoraria, Usuario)
        End Function
        
        ''' <summary>
        ''' Task-returning form of ProcesoFacturasPV, with ZonaHoraria again before Usuario.
        ''' </summary>
        Public Function ProcesoFacturasPVAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal consecutivoMH As String, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal cliente As String, ByVal id_condicion_venta As String, ByVal plazo_credito As Integer, ByVal id_medio_pago As String, ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal observaciones As String, ByVal isguardado As String, ByVal pCodigoAfiliado As String, ByVal pCodigoActividad As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As System.Threading.Tasks.Task(Of Integer) Implements FentabexToolsService.ProcesoFacturasPVAsync
            Return MyBase.Channel.ProcesoFacturasPVAsync(id_cliente_ws, id_facturaPV, consecutivoMH, id_tipo_identificacion, identificacion_cliente, sucursal, nro_terminal, nom_localizacion, cliente, id_condicion_venta, plazo_credito, id_medio_pago, id_moneda, tipo_cambio, observaciones, isguardado, pCodigoAfiliado, pCodigoActividad, ZonaHoraria, Usuario)
        End Function
        
        ''' <summary>
        ''' Matches ProcesoFacturasPV up to isguardado, then takes a single codigo_actividad where
        ''' the sale call takes pCodigoAfiliado and pCodigoActividad. That shifts ZonaHoraria to
        ''' 18th and Usuario to 19th. The parameter names id_facturaPV, cliente and
        ''' id_condicion_venta are reused as the contract declares them.
        ''' </summary>
        Public Function ProcesoFacturasCompra(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal consecutivoMH As String, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal cliente As String, ByVal id_condicion_venta As String, ByVal plazo_credito As Integer, ByVal id_medio_pago As String, ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal observaciones As String, ByVal isguardado As String, ByVal codigo_actividad As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As Integer Implements FentabexToolsService.ProcesoFacturasCompra
            Return MyBase.Channel.ProcesoFacturasCompra(id_cliente_ws, id_facturaPV, consecutivoMH, id_tipo_identificacion, identificacion_cliente, sucursal, nro_terminal, nom_localizacion, cliente, id_condicion_venta, plazo_credito, id_medio_pago, id_moneda, tipo_cambio, observaciones, isguardado, codigo_actividad, ZonaHoraria, Usuario)
        End Function
        
        ''' <summary>
        ''' Task-returning form of ProcesoFacturasCompra, forwarding the nineteen arguments in the
        ''' same order.
        ''' </summary>
        Public Function ProcesoFacturasCompraAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal consecutivoMH As String, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal cliente As String, ByVal id_condicion_venta As String, ByVal plazo_credito As Integer, ByVal id_medio_pago As String, ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal observaciones As String, ByVal isguardado As String, ByVal codigo_actividad As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As System.Threading.Tasks.Task(Of Integer) Implements FentabexToolsService.ProcesoFacturasCompraAsync
            Return MyBase.Channel.ProcesoFacturasCompraAsync(id_cliente_ws, id_facturaPV, consecutivoMH, id_tipo_identificacion, identificacion_cliente, sucursal, nro_terminal, nom_localizacion, cliente, id_condicion_venta, plazo_credito, id_medio_pago, id_moneda, tipo_cambio, observaciones, isguardado, codigo_actividad, ZonaHoraria, Usuario)
        End Function
        
        ''' <summary>
        ''' Identifies the document by id_facturaPV together with sucursal, nro_terminal and
        ''' nom_localizacion. As in the invoice calls, ZonaHoraria comes before Usuario, and the
        ''' service's Integer is returned unchanged.
        ''' </summary>
        Public Function ProcesoNCClientes(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal nom_formaPago As String, ByVal id_codigo_referencia As String, ByVal observaciones_nc As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As Integer Implements FentabexToolsService.ProcesoNCClientes
            Return MyBase.Channel.ProcesoNCClientes(id_cliente_ws, id_facturaPV, sucursal, nro_terminal, nom_localizacion, nom_formaPago, id_codigo_referencia, observaciones_nc, ZonaHoraria, Usuario)
        End Function
        
        ''' <summary>
        ''' Returns the channel's Task(Of Integer) for the same ten arguments.
        ''' </summary>
        Public Function ProcesoNCClientesAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal nom_formaPago As String, ByVal id_codigo_referencia As String, ByVal observaciones_nc As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As System.Threading.Tasks.Task(Of Integer) Implements FentabexToolsService.ProcesoNCClientesAsync
            Return MyBase.Channel.ProcesoNCClientesAsync(id_cliente_ws, id_facturaPV, sucursal, nro_terminal, nom_localizacion, nom_formaPago, id_codigo_referencia, observaciones_nc, ZonaHoraria, Usuario)
        End Function
        
        ''' <summary>
        ''' Has exactly the same signature as ProcesoNCClientes, so calling one in place of the
        ''' other compiles with identical arguments. Only the operation name decides which service
        ''' method runs.
        ''' </summary>
        Public Function ProcesoNCProveedores(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal nom_formaPago As String, ByVal id_codigo_referencia As String, ByVal observaciones_nc As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As Integer Implements FentabexToolsService.ProcesoNCProveedores
            Return MyBase.Channel.ProcesoNCProveedores(id_cliente_ws, id_facturaPV, sucursal, nro_terminal, nom_localizacion, nom_formaPago, id_codigo_referencia, observaciones_nc, ZonaHoraria, Usuario)
        End Function
        
        ''' <summary>
        ''' Task-returning form of ProcesoNCProveedores.
        ''' </summary>
        Public Function ProcesoNCProveedoresAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal nom_formaPago As String, ByVal id_codigo_referencia As String, ByVal observaciones_nc As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As System.Threading.Tasks.Task(Of Integer) Implements FentabexToolsService.ProcesoNCProveedoresAsync
            Return MyBase.Channel.ProcesoNCProveedoresAsync(id_cliente_ws, id_facturaPV, sucursal, nro_terminal, nom_localizacion, nom_formaPago, id_codigo_referencia, observaciones_nc, ZonaHoraria, Usuario)
        End Function
        
        ''' <summary>
        ''' Uses the same id_facturaPV, sucursal, nro_terminal and nom_localizacion as
        ''' ProcesoFacturasPV, but here Usuario comes before ZonaHoraria. Its result is a DataSet
        ''' rather than a flag.
        ''' </summary>
        Public Function EliminarFacturaTemporalPV(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Data.DataSet Implements FentabexToolsService.EliminarFacturaTemporalPV
            Return MyBase.Channel.EliminarFacturaTemporalPV(id_cliente_ws, id_facturaPV, sucursal, nro_terminal, nom_localizacion, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Passes the seven arguments through and returns the pending DataSet task.
        ''' </summary>
        Public Function EliminarFacturaTemporalPVAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements FentabexToolsService.EliminarFacturaTemporalPVAsync
            Return MyBase.Channel.EliminarFacturaTemporalPVAsync(id_cliente_ws, id_facturaPV, sucursal, nro_terminal, nom_localizacion, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' usuarioVenta and Usuario are separate String arguments, so the caller must pass both and
        ''' keep their order. The service receives the first as usuarioVenta and the second as
        ''' Usuario.
        ''' </summary>
        Public Function EliminarRelacionVentaVendedor(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal usuarioVenta As String, ByVal nom_localizacion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Data.DataSet Implements FentabexToolsService.EliminarRelacionVentaVendedor
            Return MyBase.Channel.EliminarRelacionVentaVendedor(id_cliente_ws, id_facturaPV, usuarioVenta, nom_localizacion, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Task-returning form of EliminarRelacionVentaVendedor.
        ''' </summary>
        Public Function EliminarRelacionVentaVendedorAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal usuarioVenta As String, ByVal nom_localizacion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements FentabexToolsService.EliminarRelacionVentaVendedorAsync
            Return MyBase.Channel.EliminarRelacionVentaVendedorAsync(id_cliente_ws, id_facturaPV, usuarioVenta, nom_localizacion, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Same signature and argument order as EliminarFacturaTemporalPV; only the operation name
        ''' differs.
        ''' </summary>
        Public Function EliminarFacturaTemporalCompra(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Data.DataSet Implements FentabexToolsService.EliminarFacturaTemporalCompra
            Return MyBase.Channel.EliminarFacturaTemporalCompra(id_cliente_ws, id_facturaPV, sucursal, nro_terminal, nom_localizacion, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Task-returning form of EliminarFacturaTemporalCompra.
        ''' </summary>
        Public Function EliminarFacturaTemporalCompraAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements FentabexToolsService.EliminarFacturaTemporalCompraAsync
            Return MyBase.Channel.EliminarFacturaTemporalCompraAsync(id_cliente_ws, id_facturaPV, sucursal, nro_terminal, nom_localizacion, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' cant is a Decimal, so fractional quantities reach the service as given. The String
        ''' result is returned without any parsing here.
        ''' </summary>
        Public Function EliminarLineaFacturaPV(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal Usuario As String, ByVal ZonaHoraria As String) As String Implements FentabexToolsService.EliminarLineaFacturaPV
            Return MyBase.Channel.EliminarLineaFacturaPV(id_cliente_ws, id_facturaPV, codigo_producto, nom_localizacion, cant, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Forwards the seven arguments and returns the channel's Task(Of String).
        ''' </summary>
        Public Function EliminarLineaFacturaPVAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of String) Implements FentabexToolsService.EliminarLineaFacturaPVAsync
            Return MyBase.Channel.EliminarLineaFacturaPVAsync(id_cliente_ws, id_facturaPV, codigo_producto, nom_localizacion, cant, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' codigo_producto_padre and codigo_producto are both String codes, with
        ''' nom_localizacion_padre between them. Transposing the two codes compiles and sends the
        ''' parent code as the detail code.
        ''' </summary>
        Public Function EliminarDetalleProductoCompuesto(ByVal id_cliente_ws As Integer, ByVal codigo_producto_padre As String, ByVal nom_localizacion_padre As String, ByVal codigo_producto As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As String Implements FentabexToolsService.EliminarDetalleProductoCompuesto
            Return MyBase.Channel.EliminarDetalleProductoCompuesto(id_cliente_ws, codigo_producto_padre, nom_localizacion_padre, codigo_producto, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Task-returning form of EliminarDetalleProductoCompuesto.
        ''' </summary>
        Public Function EliminarDetalleProductoCompuestoAsync(ByVal id_cliente_ws As Integer, ByVal codigo_producto_padre As String, ByVal nom_localizacion_padre As String, ByVal codigo_producto As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of String) Implements FentabexToolsService.EliminarDetalleProductoCompuestoAsync
            Return MyBase.Channel.EliminarDetalleProductoCompuestoAsync(id_cliente_ws, codigo_producto_padre, nom_localizacion_padre, codigo_producto, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' cant, PrecioCompraNew and descuentonew are three consecutive Decimals, so their order is
        ''' enforced only by position. Usuario precedes ZonaHoraria here, as in the other detail and
        ''' delete calls.
        ''' </summary>
        Public Function ProcesoDetalleFacturasCompra(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal PrecioCompraNew As Decimal, ByVal descuentonew As Decimal, ByVal cod_proveedor As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As String Implements FentabexToolsService.ProcesoDetalleFacturasCompra
            Return MyBase.Channel.ProcesoDetalleFacturasCompra(id_cliente_ws, id_facturaPV, codigo_producto, nom_localizacion, cant, PrecioCompraNew, descuentonew, cod_proveedor, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Task-returning form of ProcesoDetalleFacturasCompra, with the same three adjacent
        ''' Decimals.
        ''' </summary>
        Public Function ProcesoDetalleFacturasCompraAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal PrecioCompraNew As Decimal, ByVal descuentonew As Decimal, ByVal cod_proveedor As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of String) Implements FentabexToolsService.ProcesoDetalleFacturasCompraAsync
            Return MyBase.Channel.ProcesoDetalleFacturasCompraAsync(id_cliente_ws, id_facturaPV, codigo_producto, nom_localizacion, cant, PrecioCompraNew, descuentonew, cod_proveedor, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Prueba sits between Usuario and ZonaHoraria, unlike the other operations, where those
        ''' two are adjacent.
        ''' </summary>
        Public Function InsertarPrueba(ByVal id_cliente_ws As Integer, ByVal Usuario As String, ByVal Prueba As String, ByVal ZonaHoraria As String) As Boolean Implements FentabexToolsService.InsertarPrueba
            Return MyBase.Channel.InsertarPrueba(id_cliente_ws, Usuario, Prueba, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Returns the channel's Task(Of Boolean) for the four arguments.
        ''' </summary>
        Public Function InsertarPruebaAsync(ByVal id_cliente_ws As Integer, ByVal Usuario As String, ByVal Prueba As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean) Implements FentabexToolsService.InsertarPruebaAsync
            Return MyBase.Channel.InsertarPruebaAsync(id_cliente_ws, Usuario, Prueba, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' codigo, Categoria, Padre, Observaciones and Activo are five consecutive Strings. Padre
        ''' is forwarded as given, with no check here that it names an existing codigo.
        ''' </summary>
        Public Function ProcesoCategoria(ByVal id_cliente_ws As Integer, ByVal codigo As String, ByVal Categoria As String, ByVal Padre As String, ByVal Observaciones As String, ByVal Activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean Implements FentabexToolsService.ProcesoCategoria
            Return MyBase.Channel.ProcesoCategoria(id_cliente_ws, codigo, Categoria, Padre, Observaciones, Activo, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Task-returning form of ProcesoCategoria.
        ''' </summary>
        Public Function ProcesoCategoriaAsync(ByVal id_cliente_ws As Integer, ByVal codigo As String, ByVal Categoria As String, ByVal Padre As String, ByVal Observaciones As String, ByVal Activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean) Implements FentabexToolsService.ProcesoCategoriaAsync
            Return MyBase.Channel.ProcesoCategoriaAsync(id_cliente_ws, codigo, Categoria, Padre, Observaciones, Activo, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' cantidadFilas is a Nullable(Of Integer), and a Nothing value is forwarded as Nothing
        ''' with no default substituted here. Any row limit applied is the service's own.
        ''' </summary>
        Public Function SelectClientesdeClientesWS(ByVal id_cliente_ws As Integer, ByVal cantidadFilas As System.Nullable(Of Integer)) As System.Data.DataSet Implements FentabexToolsService.SelectClientesdeClientesWS
            Return MyBase.Channel.SelectClientesdeClientesWS(id_cliente_ws, cantidadFilas)
        End Function
        
        ''' <summary>
        ''' Forwards client id and the nullable row count and returns the pending DataSet task.
        ''' </summary>
        Public Function SelectClientesdeClientesWSAsync(ByVal id_cliente_ws As Integer, ByVal cantidadFilas As System.Nullable(Of Integer)) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements FentabexToolsService.SelectClientesdeClientesWSAsync
            Return MyBase.Channel.SelectClientesdeClientesWSAsync(id_cliente_ws, cantidadFilas)
        End Function
        
        ''' <summary>
        ''' Takes only the client id, with no search term, so any filtering happens on the caller's
        ''' side after the DataSet arrives.
        ''' </summary>
        Public Function SelectProveedoresbuscar(ByVal id_cliente_ws As Integer) As System.Data.DataSet Implements FentabexToolsService.SelectProveedoresbuscar
            Return MyBase.Channel.SelectProveedoresbuscar(id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' Task-returning form of SelectProveedoresbuscar.
        ''' </summary>
        Public Function SelectProveedoresbuscarAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements FentabexToolsService.SelectProveedoresbuscarAsync
            Return MyBase.Channel.SelectProveedoresbuscarAsync(id_cliente_ws)
        End Function
    End Class
    
End Namespace
