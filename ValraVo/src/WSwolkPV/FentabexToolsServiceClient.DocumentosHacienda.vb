Option Strict On
Option Explicit On

Imports System
Imports System.Data
Imports System.ServiceModel
Imports System.ServiceModel.Description

Namespace WSwolkPV
    
    Partial Public Class FentabexToolsServiceClient
        Inherits System.ServiceModel.ClientBase(Of ValraVo.WSwolkPV.FentabexToolsService)
        Implements ValraVo.WSwolkPV.FentabexToolsService
        
        ''' <summary>
        ''' Every member of this class forwards to MyBase.Channel with no validation, retry or
        ''' conversion. Transport errors, timeouts and service faults reach the caller as
        ''' exceptions. After a channel fault, this client instance cannot make more calls.
        ''' </summary>
        Public Function SelecthistoricoAbonosFactClientesFiltro(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal CondicionVenta As String, ByVal Moneda As String, ByVal FiltroCodiPro As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelecthistoricoAbonosFactClientesFiltro
            ' Client proxy that satisfies the FentabexToolsService contract by handing each
            ' operation to the channel ClientBase creates, so every result comes from one remote
            ' request and nothing is computed locally. Operations come in pairs: a blocking form,
            ' and an Async form that returns a Task of the same type with an identical parameter
            ' list. The class declares no fields, so the inherited channel is the only state its
            ' methods share. The code imposes no call order, so a sequence such as
            ' ObtenerUltimoCorrelativo before SumarCorrelativo is up to callers. Replies arrive as
            ' deserialized DataSet, DataTable, Dictionary or scalar values that the caller owns.
            Return MyBase.Channel.SelecthistoricoAbonosFactClientesFiltro(id_cliente_ws, Fecha_ini, Fecha_fin, CondicionVenta, Moneda, FiltroCodiPro)
        End Function
        
        ''' <summary>
        ''' The Async variants share the same channel as the blocking ones. Failures appear when the
        ''' returned Task is awaited, not when this method returns.
        ''' </summary>
        Public Function SelecthistoricoAbonosFactClientesFiltroAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal CondicionVenta As String, ByVal Moneda As String, ByVal FiltroCodiPro As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelecthistoricoAbonosFactClientesFiltroAsync
            ' Parameter names in this class do not set the element names in the message, because
            ' the contract interface does. Renaming id_cliente_ws here changes nothing on the
            ' wire, but reordering the arguments in this call would.
            Return MyBase.Channel.SelecthistoricoAbonosFactClientesFiltroAsync(id_cliente_ws, Fecha_ini, Fecha_fin, CondicionVenta, Moneda, FiltroCodiPro)
        End Function
        
        ''' <summary>
        ''' This has the same filter list as the customer history, including the parameter named
        ''' CondicionVenta.
        ''' </summary>
        Public Function SelecthistoricoAbonosFactProveedoresFiltro(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal CondicionVenta As String, ByVal Moneda As String, ByVal FiltroCodiPro As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelecthistoricoAbonosFactProveedoresFiltro
            ' Fecha_ini and Fecha_fin are plain Strings and are sent exactly as the caller built
            ' them. A DateTime turned into text with the current culture can produce different
            ' strings on different machines, and no formatting is applied here to make them match.
            ' Because the argument list matches the Clientes history, calling one operation in
            ' place of the other still compiles and only returns the other operation's rows.
            Return MyBase.Channel.SelecthistoricoAbonosFactProveedoresFiltro(id_cliente_ws, Fecha_ini, Fecha_fin, CondicionVenta, Moneda, FiltroCodiPro)
        End Function
        
        Public Function SelecthistoricoAbonosFactProveedoresFiltroAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal CondicionVenta As String, ByVal Moneda As String, ByVal FiltroCodiPro As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelecthistoricoAbonosFactProveedoresFiltroAsync
            ' Awaiting this gives the same DataSet type as the blocking Proveedores call.
            ' Switching a caller between the two forms means adding Await and leaves the argument
            ' list unchanged.
            Return MyBase.Channel.SelecthistoricoAbonosFactProveedoresFiltroAsync(id_cliente_ws, Fecha_ini, Fecha_fin, CondicionVenta, Moneda, FiltroCodiPro)
        End Function
        
        ''' <summary>
        ''' A single client id is the only filter. The whole result set is returned in one DataSet
        ''' reply.
        ''' </summary>
        Public Function SelectfacturascreditoIni(ByVal id_cliente_ws As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectfacturascreditoIni
            ' A zero, negative or unknown id is still sent, because nothing here checks it.
            ' Whether that yields an empty DataSet, an error row or a fault is decided only by the
            ' service.
            Return MyBase.Channel.SelectfacturascreditoIni(id_cliente_ws)
        End Function
        
        Public Function SelectfacturascreditoIniAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectfacturascreditoIniAsync
            ' Neither form caches the reply. Two awaits of two separate calls make two requests,
            ' while awaiting one Task twice reuses its single result.
            Return MyBase.Channel.SelectfacturascreditoIniAsync(id_cliente_ws)
        End Function
        
        Public Function SelectfacturascreditoIniProvee(ByVal id_cliente_ws As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectfacturascreditoIniProvee
            ' The argument is the same single Integer as in SelectfacturascreditoIni, and only the
            ' operation called differs. A caller that chooses between the two from a flag must
            ' pick the method, because no parameter selects the variant.
            Return MyBase.Channel.SelectfacturascreditoIniProvee(id_cliente_ws)
        End Function
        
        Public Function SelectfacturascreditoIniProveeAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectfacturascreditoIniProveeAsync
            Return MyBase.Channel.SelectfacturascreditoIniProveeAsync(id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' Only the client id is sent. The meaning of overdue is decided by the service, not here.
        ''' </summary>
        Public Function SelectfacturascreditoVencidasIni(ByVal id_cliente_ws As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectfacturascreditoVencidasIni
            ' The returned DataSet is a local copy built from the reply. Adding, removing or
            ' editing its rows has no effect on the service unless some other operation sends the
            ' changes back.
            Return MyBase.Channel.SelectfacturascreditoVencidasIni(id_cliente_ws)
        End Function
        
        Public Function SelectfacturascreditoVencidasIniAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectfacturascreditoVencidasIniAsync
            Return MyBase.Channel.SelectfacturascreditoVencidasIniAsync(id_cliente_ws)
        End Function
        
        Public Function SelectfacturascreditoVencidasIniCompras(ByVal id_cliente_ws As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectfacturascreditoVencidasIniCompras
            ' This has the same single Integer argument as SelectfacturascreditoVencidasIni, so
            ' the two can be swapped without a compile error. The caller has to choose the
            ' operation deliberately.
            Return MyBase.Channel.SelectfacturascreditoVencidasIniCompras(id_cliente_ws)
        End Function
        
        Public Function SelectfacturascreditoVencidasIniComprasAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectfacturascreditoVencidasIniComprasAsync
            ' Like the blocking call, this sends only id_cliente_ws. Any failure, including a
            ' fault reported by the service, is raised when the Task is awaited.
            Return MyBase.Channel.SelectfacturascreditoVencidasIniComprasAsync(id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' Arguments are passed to the channel by position. sucursal, nro_terminal,
        ''' nom_localizacion, nom_formaPago and cliente are adjacent Strings, so reordering them
        ''' compiles but misroutes data. The three Decimal totals are sent as given, and no check
        ''' relates total_ultimo_abonado to total_pendiente here.
        ''' </summary>
        Public Function ProcesoPagoFacturaCliente(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal nom_formaPago As String, ByVal cliente As String, ByVal id_condicion_venta As String, ByVal plazo_credito As Integer, ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal total_comprobante As Decimal, ByVal total_pendiente As Decimal, ByVal total_ultimo_abonado As Decimal, ByVal observaciones As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoPagoFacturaCliente
            ' The service returns a DataSet and this proxy does not inspect it, so any outcome the
            ' service reports in rows has to be read by the caller. Decimal keeps base-10 amounts
            ' exact: 1250.75 minus 250.25 gives exactly 1000.50 on the caller's side, unlike the
            ' Single rate in GuardarTipoCambio. If this call times out, the exception does not
            ' show whether the service already acted, so sending it again can repeat the
            ' operation.
            Return MyBase.Channel.ProcesoPagoFacturaCliente(id_cliente_ws, id_facturaPV, id_tipo_identificacion, identificacion_cliente, sucursal, nro_terminal, nom_localizacion, nom_formaPago, cliente, id_condicion_venta, plazo_credito, id_moneda, tipo_cambio, total_comprobante, total_pendiente, total_ultimo_abonado, observaciones, ZonaHoraria, Usuario)
        End Function
        
        Public Function ProcesoPagoFacturaClienteAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal nom_formaPago As String, ByVal cliente As String, ByVal id_condicion_venta As String, ByVal plazo_credito As Integer, ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal total_comprobante As Decimal, ByVal total_pendiente As Decimal, ByVal total_ultimo_abonado As Decimal, ByVal observaciones As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoPagoFacturaClienteAsync
            ' Every argument is ByVal and is either a value type or an immutable String. Changing
            ' the caller's variables after this method returns, but before the Task is awaited,
            ' does not change what was sent.
            Return MyBase.Channel.ProcesoPagoFacturaClienteAsync(id_cliente_ws, id_facturaPV, id_tipo_identificacion, identificacion_cliente, sucursal, nro_terminal, nom_localizacion, nom_formaPago, cliente, id_condicion_venta, plazo_credito, id_moneda, tipo_cambio, total_comprobante, total_pendiente, total_ultimo_abonado, observaciones, ZonaHoraria, Usuario)
        End Function
        
        ''' <summary>
        ''' The argument list ends with ZonaHoraria and then Usuario, like the other payment
        ''' operations. ProcesoClientesWS and ProcesoAfiliados use the reverse order. Both are
        ''' String, so a swap compiles and sends each value in the wrong field.
        ''' </summary>
        Public Function ProcesoReversarPagoFacturaCliente(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_pago As Integer, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal nom_formaPago As String, ByVal cliente As String, ByVal id_condicion_venta As String, ByVal plazo_credito As Integer, ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal total_comprobante As Decimal, ByVal total_pendiente As Decimal, ByVal total_pago_reversar As Decimal, ByVal observaciones As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoReversarPagoFacturaCliente
            ' The reply is a DataSet, the same type as the payment call. Code that reads both
            ' results the same way still depends on the service returning the same tables, because
            ' this proxy passes each reply through unchanged. A timeout here also leaves it
            ' unknown whether the reversal was applied.
            Return MyBase.Channel.ProcesoReversarPagoFacturaCliente(id_cliente_ws, id_facturaPV, id_pago, id_tipo_identificacion, identificacion_cliente, sucursal, nro_terminal, nom_localizacion, nom_formaPago, cliente, id_condicion_venta, plazo_credito, id_moneda, tipo_cambio, total_comprobante, total_pendiente, total_pago_reversar, observaciones, ZonaHoraria, Usuario)
        End Function
        
        Public Function ProcesoReversarPagoFacturaClienteAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_pago As Integer, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal nom_formaPago As String, ByVal cliente As String, ByVal id_condicion_venta As String, ByVal plazo_credito As Integer, ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal total_comprobante As Decimal, ByVal total_pendiente As Decimal, ByVal total_pago_reversar As Decimal, ByVal observaciones As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoReversarPagoFacturaClienteAsync
            Return MyBase.Channel.ProcesoReversarPagoFacturaClienteAsync(id_cliente_ws, id_facturaPV, id_pago, id_tipo_identificacion, identificacion_cliente, sucursal, nro_terminal, nom_localizacion, nom_formaPago, cliente, id_condicion_venta, plazo_credito, id_moneda, tipo_cambio, total_comprobante, total_pendiente, total_pago_reversar, observaciones, ZonaHoraria, Usuario)
        End Function
        
        ''' <summary>
        ''' This has the same parameter list as ProcesoPagoFacturaCliente. Only the operation name
        ''' differs on the client side, so a caller can build both argument sets the same way.
        ''' </summary>
        Public Function ProcesoPagoFacturaProveedores(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal nom_formaPago As String, ByVal cliente As String, ByVal id_condicion_venta As String, ByVal plazo_credito As Integer, ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal total_comprobante As Decimal, ByVal total_pendiente As Decimal, ByVal total_ultimo_abonado As Decimal, ByVal observaciones As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoPagoFacturaProveedores
            ' As with the customer payment, nineteen values go out in a single request. Decimal
            ' amounts such as total_comprobante are not rounded here, so a value with more decimal
            ' places than the service stores reaches it unrounded.
            Return MyBase.Channel.ProcesoPagoFacturaProveedores(id_cliente_ws, id_facturaPV, id_tipo_identificacion, identificacion_cliente, sucursal, nro_terminal, nom_localizacion, nom_formaPago, cliente, id_condicion_venta, plazo_credito, id_moneda, tipo_cambio, total_comprobante, total_pendiente, total_ultimo_abonado, observaciones, ZonaHoraria, Usuario)
        End Function
        
        Public Function ProcesoPagoFacturaProveedoresAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal nom_formaPago As String, ByVal cliente As String, ByVal id_condicion_venta As String, ByVal plazo_credito As Integer, ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal total_comprobante As Decimal, ByVal total_pendiente As Decimal, ByVal total_ultimo_abonado As Decimal, ByVal observaciones As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoPagoFacturaProveedoresAsync
            ' Only the operation name separates this from ProcesoPagoFacturaClienteAsync. A caller
            ' that awaits the wrong one gets a DataSet of the same type, and nothing here raises
            ' an error.
            Return MyBase.Channel.ProcesoPagoFacturaProveedoresAsync(id_cliente_ws, id_facturaPV, id_tipo_identificacion, identificacion_cliente, sucursal, nro_terminal, nom_localizacion, nom_formaPago, cliente, id_condicion_venta, plazo_credito, id_moneda, tipo_cambio, total_comprobante, total_pendiente, total_ultimo_abonado, observaciones, ZonaHoraria, Usuario)
        End Function
        
        ''' <summary>
        ''' id_pago follows id_facturaPV, and both are Integer. Swapping them still compiles and
        ''' reverses the wrong record. total_pago_reversar takes the place that total_ultimo_abonado
        ''' has in the payment call.
        ''' </summary>
        Public Function ProcesoReversarPagoFacturaProveedor(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_pago As Integer, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal nom_formaPago As String, ByVal cliente As String, ByVal id_condicion_venta As String, ByVal plazo_credito As Integer, ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal total_comprobante As Decimal, ByVal total_pendiente As Decimal, ByVal total_pago_reversar As Decimal, ByVal observaciones As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoReversarPagoFacturaProveedor
            ' plazo_credito is an Integer placed between two Strings, id_condicion_venta and
            ' id_moneda. It cannot be swapped with either of them without a compile error, unlike
            ' the adjacent String fields around it.
            Return MyBase.Channel.ProcesoReversarPagoFacturaProveedor(id_cliente_ws, id_facturaPV, id_pago, id_tipo_identificacion, identificacion_cliente, sucursal, nro_terminal, nom_localizacion, nom_formaPago, cliente, id_condicion_venta, plazo_credito, id_moneda, tipo_cambio, total_comprobante, total_pendiente, total_pago_reversar, observaciones, ZonaHoraria, Usuario)
        End Function
        
        ''' <summary>
        ''' Same parameter list as the customer reversal. The id_pago and id_facturaPV ordering rule
        ''' applies here as well.
        ''' </summary>
        Public Function ProcesoReversarPagoFacturaProveedorAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_pago As Integer, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal nom_formaPago As String, ByVal cliente As String, ByVal id_condicion_venta As String, ByVal plazo_credito As Integer, ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal total_comprobante As Decimal, ByVal total_pendiente As Decimal, ByVal total_pago_reversar As Decimal, ByVal observaciones As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoReversarPagoFacturaProveedorAsync
            Return MyBase.Channel.ProcesoReversarPagoFacturaProveedorAsync(id_cliente_ws, id_facturaPV, id_pago, id_tipo_identificacion, identificacion_cliente, sucursal, nro_terminal, nom_localizacion, nom_formaPago, cliente, id_condicion_venta, plazo_credito, id_moneda, tipo_cambio, total_comprobante, total_pendiente, total_pago_reversar, observaciones, ZonaHoraria, Usuario)
        End Function
        
        ''' <summary>
        ''' With no arguments, every call on a given endpoint sends the same request. The DataSet
        ''' belongs to the caller, so any reuse of this list has to be held outside the proxy.
        ''' </summary>
        Public Function SelectTipoContribuyente() As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectTipoContribuyente
            ' Calling without parentheses still invokes the operation. Each evaluation sends a new
            ' request rather than reading a cached value.
            Return MyBase.Channel.SelectTipoContribuyente
        End Function
        
        Public Function SelectTipoContribuyenteAsync() As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectTipoContribuyenteAsync
            ' As in the blocking form, leaving out the parentheses still calls the channel method.
            ' The value returned is the Task for the request already started, not a delegate to
            ' start one later.
            Return MyBase.Channel.SelectTipoContribuyenteAsync
        End Function
        
        ''' <summary>
        ''' Usuario comes before ZonaHoraria here, the reverse of the payment operations. Both are
        ''' String, so a mix-up is never caught at compile time. id_tipo_cliente and
        ''' id_tipo_contribuyente are Short. Under Option Strict On, callers must convert
        ''' explicitly, and a value above 32767 throws OverflowException before any request is sent.
        ''' </summary>
        Public Function ProcesoClientesWS(ByVal id_cliente_ws As Integer, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal nombre_cliente As String, ByVal nombre_comercial As String, ByVal id_tipo_cliente As Short, ByVal id_tipo_contribuyente As Short, ByVal pRutaLogo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoClientesWS
            ' The service's Boolean is returned as is. Converting to Short with CShort rounds
            ' halves to even, so CShort(2.5) gives 2 and CShort(3.5) gives 4, which matters if an
            ' id is ever computed from a Double. pRutaLogo is sent only as text; no file at that
            ' path is opened or read by this proxy.
            Return MyBase.Channel.ProcesoClientesWS(id_cliente_ws, id_tipo_identificacion, identificacion_cliente, nombre_cliente, nombre_comercial, id_tipo_cliente, id_tipo_contribuyente, pRutaLogo, Usuario, ZonaHoraria)
        End Function
        
        Public Function ProcesoClientesWSAsync(ByVal id_cliente_ws As Integer, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal nombre_cliente As String, ByVal nombre_comercial As String, ByVal id_tipo_cliente As Short, ByVal id_tipo_contribuyente As Short, ByVal pRutaLogo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoClientesWSAsync
            ' The Short conversions happen in the caller's expression before this method runs. An
            ' OverflowException, for example from CShort(40000), is thrown straight away rather
            ' than through the returned Task.
            Return MyBase.Channel.ProcesoClientesWSAsync(id_cliente_ws, id_tipo_identificacion, identificacion_cliente, nombre_cliente, nombre_comercial, id_tipo_cliente, id_tipo_contribuyente, pRutaLogo, Usuario, ZonaHoraria)
        End Function
        
        Public Function ProcesoImprimirTicket(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoImprimirTicket
            ' id_cliente_ws and id_facturaPV are both Integer, so swapping them compiles and asks
            ' about a different record. The method only returns the service's DataSet, and no
            ' printing happens in this proxy.
            Return MyBase.Channel.ProcesoImprimirTicket(id_cliente_ws, id_facturaPV)
        End Function
        
        Public Function ProcesoImprimirTicketAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoImprimirTicketAsync
            Return MyBase.Channel.ProcesoImprimirTicketAsync(id_cliente_ws, id_facturaPV)
        End Function
        
        ''' <summary>
        ''' The terminal argument here is named terminal, not nro_terminal. It is still sent in the
        ''' third position, after sucursal.
        ''' </summary>
        Public Function DatosImprimirTicketTerminal(ByVal id_cliente_ws As Integer, ByVal sucursal As String, ByVal terminal As String, ByVal nom_localizacion As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.DatosImprimirTicketTerminal
            ' sucursal, terminal and nom_localizacion keep the same relative order as sucursal,
            ' nro_terminal and nom_localizacion in the payment calls. A caller can pass the same
            ' three variables in the same order to both.
            Return MyBase.Channel.DatosImprimirTicketTerminal(id_cliente_ws, sucursal, terminal, nom_localizacion)
        End Function
        
        Public Function DatosImprimirTicketTerminalAsync(ByVal id_cliente_ws As Integer, ByVal sucursal As String, ByVal terminal As String, ByVal nom_localizacion As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.DatosImprimirTicketTerminalAsync
            ' The four arguments go out in their declared order, and the awaited DataSet has the
            ' same type as the blocking form.
            Return MyBase.Channel.DatosImprimirTicketTerminalAsync(id_cliente_ws, sucursal, terminal, nom_localizacion)
        End Function
        
        ''' <summary>
        ''' The company lookup is keyed by a String user id, not by the Integer client id used
        ''' elsewhere.
        ''' </summary>
        Public Function ObtenerDatosEmpresa(ByVal pUserId As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.ObtenerDatosEmpresa
            ' pUserId is not trimmed or checked. An id with a trailing space reaches the service
            ' as a different String from the same id without it.
            Return MyBase.Channel.ObtenerDatosEmpresa(pUserId)
        End Function
        
        Public Function ObtenerDatosEmpresaAsync(ByVal pUserId As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.ObtenerDatosEmpresaAsync
            Return MyBase.Channel.ObtenerDatosEmpresaAsync(pUserId)
        End Function
        
        ''' <summary>
        ''' pIdTipoDocumento is an Integer here but a String in ObtenerUltimoCorrelativo and
        ''' SumarCorrelativo. Under Option Strict On the caller must convert explicitly, for example
        ''' with CStr, when reusing one value for both.
        ''' </summary>
        Public Function GenerarXML(ByVal pFecha As String, ByVal pIdTipoDocumento As Integer, ByVal pClienteWS As Integer, ByVal pConsecutivo As String, ByVal pClave As String) As System.Data.DataTable Implements ValraVo.WSwolkPV.FentabexToolsService.GenerarXML
            ' This returns a DataTable rather than a DataSet. pFecha, pConsecutivo and pClave are
            ' forwarded unchanged, so any date or key format the service expects has to be
            ' produced by the caller.
            Return MyBase.Channel.GenerarXML(pFecha, pIdTipoDocumento, pClienteWS, pConsecutivo, pClave)
        End Function
        
        Public Function GenerarXMLAsync(ByVal pFecha As String, ByVal pIdTipoDocumento As Integer, ByVal pClienteWS As Integer, ByVal pConsecutivo As String, ByVal pClave As String) As System.Threading.Tasks.Task(Of System.Data.DataTable) Implements ValraVo.WSwolkPV.FentabexToolsService.GenerarXMLAsync
            ' Same five arguments in the same order as GenerarXML. A String pIdTipoDocumento taken
            ' from ObtenerUltimoCorrelativo still needs CInt here, and CInt("abc") throws
            ' InvalidCastException before any request is made.
            Return MyBase.Channel.GenerarXMLAsync(pFecha, pIdTipoDocumento, pClienteWS, pConsecutivo, pClave)
        End Function
        
        ''' <summary>
        ''' All three text keys are Strings, and their order must match SumarCorrelativo.
        ''' </summary>
        Public Function ObtenerUltimoCorrelativo(ByVal pIdClienteWS As Integer, ByVal pIdTipoDocumento As String, ByVal pSucursal As String, ByVal pTerminal As String, ByVal pUsuario As String) As System.Data.DataTable Implements ValraVo.WSwolkPV.FentabexToolsService.ObtenerUltimoCorrelativo
            ' pTerminal is a String. Terminal values "001" and "1" are different Strings and are
            ' sent as such, so callers have to use the same form every time they ask about the
            ' same terminal.
            Return MyBase.Channel.ObtenerUltimoCorrelativo(pIdClienteWS, pIdTipoDocumento, pSucursal, pTerminal, pUsuario)
        End Function
        
        Public Function ObtenerUltimoCorrelativoAsync(ByVal pIdClienteWS As Integer, ByVal pIdTipoDocumento As String, ByVal pSucursal As String, ByVal pTerminal As String, ByVal pUsuario As String) As System.Threading.Tasks.Task(Of System.Data.DataTable) Implements ValraVo.WSwolkPV.FentabexToolsService.ObtenerUltimoCorrelativoAsync
            Return MyBase.Channel.ObtenerUltimoCorrelativoAsync(pIdClienteWS, pIdTipoDocumento, pSucursal, pTerminal, pUsuario)
        End Function
        
        ''' <summary>
        ''' This call and ObtenerUltimoCorrelativo are separate requests with identical arguments.
        ''' Nothing in this proxy holds a lock or transaction between reading the last number and
        ''' this one.
        ''' </summary>
        Public Function SumarCorrelativo(ByVal pIdClienteWS As Integer, ByVal pIdTipoDocumento As String, ByVal pSucursal As String, ByVal pTerminal As String, ByVal pUsuario As String) As System.Data.DataTable Implements ValraVo.WSwolkPV.FentabexToolsService.SumarCorrelativo
            ' The result is a DataTable, as in ObtenerUltimoCorrelativo, so code that reads a
            ' value from either call can use the same row and column access.
            Return MyBase.Channel.SumarCorrelativo(pIdClienteWS, pIdTipoDocumento, pSucursal, pTerminal, pUsuario)
        End Function
        
        Public Function SumarCorrelativoAsync(ByVal pIdClienteWS As Integer, ByVal pIdTipoDocumento As String, ByVal pSucursal As String, ByVal pTerminal As String, ByVal pUsuario As String) As System.Threading.Tasks.Task(Of System.Data.DataTable) Implements ValraVo.WSwolkPV.FentabexToolsService.SumarCorrelativoAsync
            Return MyBase.Channel.SumarCorrelativoAsync(pIdClienteWS, pIdTipoDocumento, pSucursal, pTerminal, pUsuario)
        End Function
        
        ''' <summary>
        ''' The Integer result is returned exactly as the service sent it. clave, consecutivo and
        ''' Fecha are adjacent Strings, and id_factura, id_proceso_status and nroConsecutivo are
        ''' Integers, so misordering in either group compiles.
        ''' </summary>
        Public Function AgregarClienteProcesos(ByVal id_cliente_ws As Integer, ByVal clave As String, ByVal consecutivo As String, ByVal Fecha As String, ByVal id_factura As Integer, ByVal id_proceso_status As Integer, ByVal id_documento As String, ByVal nroConsecutivo As Integer) As Integer Implements ValraVo.WSwolkPV.FentabexToolsService.AgregarClienteProcesos
            ' Fecha is text, not a DateTime, so no time zone conversion happens here. Unlike the
            ' payment operations, no ZonaHoraria argument is sent. id_documento is a String even
            ' though the ids around it are Integer.
            Return MyBase.Channel.AgregarClienteProcesos(id_cliente_ws, clave, consecutivo, Fecha, id_factura, id_proceso_status, id_documento, nroConsecutivo)
        End Function
        
        Public Function AgregarClienteProcesosAsync(ByVal id_cliente_ws As Integer, ByVal clave As String, ByVal consecutivo As String, ByVal Fecha As String, ByVal id_factura As Integer, ByVal id_proceso_status As Integer, ByVal id_documento As String, ByVal nroConsecutivo As Integer) As System.Threading.Tasks.Task(Of Integer) Implements ValraVo.WSwolkPV.FentabexToolsService.AgregarClienteProcesosAsync
            ' The awaited value is a plain Integer. There is no Nothing case, so a missing value
            ' from the service cannot be told apart from a real number by type alone.
            Return MyBase.Channel.AgregarClienteProcesosAsync(id_cliente_ws, clave, consecutivo, Fecha, id_factura, id_proceso_status, id_documento, nroConsecutivo)
        End Function
        
        ''' <summary>
        ''' A False result arrives as a normal reply. It is distinct from a communication failure,
        ''' which throws, so callers must test the return value.
        ''' </summary>
        Public Function AgregarProcesosHistory(ByVal id_proceso As Integer, ByVal Fecha As String, ByVal id_proceso_status As Integer, ByVal detalle_proceso As String, ByVal documento As String, ByVal mensaje As String) As Boolean Implements ValraVo.WSwolkPV.FentabexToolsService.AgregarProcesosHistory
            ' The first parameter is id_proceso, not a client id. An Integer returned by
            ' AgregarClienteProcesos can be passed here with no conversion. Fecha,
            ' detalle_proceso, documento and mensaje are Strings in a row: Fecha and
            ' detalle_proceso are adjacent, and the other three are consecutive, so exchanging
            ' values within either group compiles.
            Return MyBase.Channel.AgregarProcesosHistory(id_proceso, Fecha, id_proceso_status, detalle_proceso, documento, mensaje)
        End Function
        
        Public Function AgregarProcesosHistoryAsync(ByVal id_proceso As Integer, ByVal Fecha As String, ByVal id_proceso_status As Integer, ByVal detalle_proceso As String, ByVal documento As String, ByVal mensaje As String) As System.Threading.Tasks.Task(Of Boolean) Implements ValraVo.WSwolkPV.FentabexToolsService.AgregarProcesosHistoryAsync
            Return MyBase.Channel.AgregarProcesosHistoryAsync(id_proceso, Fecha, id_proceso_status, detalle_proceso, documento, mensaje)
        End Function
        
        ''' <summary>
        ''' pIdClienteWS is a String here, while the other operations take the client id as Integer.
        ''' An Integer id needs CStr under Option Strict On. Values in the returned dictionary are
        ''' typed Object and must be cast by the caller.
        ''' </summary>
        Public Function ObtenerDatosTributarios(ByVal pIdClienteWS As String) As System.Collections.Generic.Dictionary(Of String, Object) Implements ValraVo.WSwolkPV.FentabexToolsService.ObtenerDatosTributarios
            ' The Dictionary is rebuilt from the reply. Reading a key that is absent with the
            ' indexer throws KeyNotFoundException, so TryGetValue lets a caller handle an entry
            ' the service did not send.
            Return MyBase.Channel.ObtenerDatosTributarios(pIdClienteWS)
        End Function
        
        Public Function ObtenerDatosTributariosAsync(ByVal pIdClienteWS As String) As System.Threading.Tasks.Task(Of System.Collections.Generic.Dictionary(Of String, Object)) Implements ValraVo.WSwolkPV.FentabexToolsService.ObtenerDatosTributariosAsync
            ' An Object value whose runtime type differs from what the caller expects fails only
            ' when it is cast. For example, CInt on a String value such as "abc" throws
            ' InvalidCastException after the Task has already completed successfully.
            Return MyBase.Channel.ObtenerDatosTributariosAsync(pIdClienteWS)
        End Function
        
        ''' <summary>
        ''' pData comes first and pIdClienteWS second here. GuardarConsecutivos uses the opposite
        ''' order. The types differ, so a swap fails to compile rather than sending wrong data.
        ''' </summary>
        Public Function GuardarDatosConfig(ByVal pData As System.Collections.Generic.Dictionary(Of String, String), ByVal pIdClienteWS As Integer, ByVal pUsuario As String, ByVal pFecha As String) As Boolean Implements ValraVo.WSwolkPV.FentabexToolsService.GuardarDatosConfig
            ' Nothing here checks pData for Nothing or for being empty before sending. Every value
            ' has to be a String, so numbers and dates must be turned into text by the caller.
            Return MyBase.Channel.GuardarDatosConfig(pData, pIdClienteWS, pUsuario, pFecha)
        End Function
        
        Public Function GuardarDatosConfigAsync(ByVal pData As System.Collections.Generic.Dictionary(Of String, String), ByVal pIdClienteWS As Integer, ByVal pUsuario As String, ByVal pFecha As String) As System.Threading.Tasks.Task(Of Boolean) Implements ValraVo.WSwolkPV.FentabexToolsService.GuardarDatosConfigAsync
            Return MyBase.Channel.GuardarDatosConfigAsync(pData, pIdClienteWS, pUsuario, pFecha)
        End Function
        
        Public Function ObtenerConsecutivosEmpresa(ByVal pIdClienteWS As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.ObtenerConsecutivosEmpresa
            ' Only the numeric client id is sent. The DataSet that comes back cannot be passed to
            ' GuardarConsecutivos directly, because that call takes a Dictionary(Of String,
            ' String), so the caller has to copy the values into one.
            Return MyBase.Channel.ObtenerConsecutivosEmpresa(pIdClienteWS)
        End Function
        
        Public Function ObtenerConsecutivosEmpresaAsync(ByVal pIdClienteWS As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.ObtenerConsecutivosEmpresaAsync
            Return MyBase.Channel.ObtenerConsecutivosEmpresaAsync(pIdClienteWS)
        End Function
        
        ''' <summary>
        ''' The client id comes before the dictionary, unlike GuardarDatosConfig.
        ''' </summary>
        Public Function GuardarConsecutivos(ByVal pIdClienteWS As Integer, ByVal pData As System.Collections.Generic.Dictionary(Of String, String), ByVal pUsuario As String, ByVal pFecha As String) As Boolean Implements ValraVo.WSwolkPV.FentabexToolsService.GuardarConsecutivos
            ' A dictionary built with New Dictionary(Of String, String)() compares keys ordinally
            ' and with case sensitivity. "Clave" and "clave" are therefore two separate entries,
            ' and both are sent.
            Return MyBase.Channel.GuardarConsecutivos(pIdClienteWS, pData, pUsuario, pFecha)
        End Function
        
        Public Function GuardarConsecutivosAsync(ByVal pIdClienteWS As Integer, ByVal pData As System.Collections.Generic.Dictionary(Of String, String), ByVal pUsuario As String, ByVal pFecha As String) As System.Threading.Tasks.Task(Of Boolean) Implements ValraVo.WSwolkPV.FentabexToolsService.GuardarConsecutivosAsync
            Return MyBase.Channel.GuardarConsecutivosAsync(pIdClienteWS, pData, pUsuario, pFecha)
        End Function
        
        ''' <summary>
        ''' pData is a plain String here, not a Dictionary as in the other Guardar operations.
        ''' pSyncpointGS and pPasswordGS are adjacent Strings whose order must match the contract.
        ''' </summary>
        Public Function GuardarDatosHacienda(ByVal pIdClienteWS As Integer, ByVal pData As String, ByVal pRutaCertificado As String, ByVal pUsuario As String, ByVal pFecha As String, ByVal pSyncpointGS As String, ByVal pPasswordGS As String) As Boolean Implements ValraVo.WSwolkPV.FentabexToolsService.GuardarDatosHacienda
            ' pRutaCertificado is text only; no file is opened here, so the certificate is neither
            ' read nor checked by this proxy. The password is carried inside the message like
            ' every other argument, so how it is protected in transit depends on the binding's
            ' security settings.
            Return MyBase.Channel.GuardarDatosHacienda(pIdClienteWS, pData, pRutaCertificado, pUsuario, pFecha, pSyncpointGS, pPasswordGS)
        End Function
        
        Public Function GuardarDatosHaciendaAsync(ByVal pIdClienteWS As Integer, ByVal pData As String, ByVal pRutaCertificado As String, ByVal pUsuario As String, ByVal pFecha As String, ByVal pSyncpointGS As String, ByVal pPasswordGS As String) As System.Threading.Tasks.Task(Of Boolean) Implements ValraVo.WSwolkPV.FentabexToolsService.GuardarDatosHaciendaAsync
            Return MyBase.Channel.GuardarDatosHaciendaAsync(pIdClienteWS, pData, pRutaCertificado, pUsuario, pFecha, pSyncpointGS, pPasswordGS)
        End Function
        
        ''' <summary>
        ''' The rate is a Single, about seven significant digits. A rate such as 1234.56789 reaches
        ''' the service as roughly 1234.568. The payment operations take tipo_cambio as Decimal, so
        ''' moving a rate between them needs an explicit CSng or CDec under Option Strict On.
        ''' </summary>
        Public Function GuardarTipoCambio(ByVal pIdClienteWS As Integer, ByVal pMoneda As String, ByVal pTipoCambio As Single, ByVal pFechaDesde As String, ByVal pUsuario As String, ByVal pFecha As String) As Boolean Implements ValraVo.WSwolkPV.FentabexToolsService.GuardarTipoCambio
            ' pFechaDesde, pUsuario and pFecha are all Strings, so exchanging any two of them
            ' compiles. pMoneda is the only String before the rate, and it cannot be confused with
            ' the Single.
            Return MyBase.Channel.GuardarTipoCambio(pIdClienteWS, pMoneda, pTipoCambio, pFechaDesde, pUsuario, pFecha)
        End Function
        
        Public Function GuardarTipoCambioAsync(ByVal pIdClienteWS As Integer, ByVal pMoneda As String, ByVal pTipoCambio As Single, ByVal pFechaDesde As String, ByVal pUsuario As String, ByVal pFecha As String) As System.Threading.Tasks.Task(Of Boolean) Implements ValraVo.WSwolkPV.FentabexToolsService.GuardarTipoCambioAsync
            Return MyBase.Channel.GuardarTipoCambioAsync(pIdClienteWS, pMoneda, pTipoCambio, pFechaDesde, pUsuario, pFecha)
        End Function
        
        Public Function SelectTiposCambioClienteWS(ByVal pIdClienteWS As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectTiposCambioClienteWS
            ' Column types in the returned DataSet are set by the reply, not here. Callers should
            ' check DataColumn.DataType before casting a rate value to Decimal or Single.
            Return MyBase.Channel.SelectTiposCambioClienteWS(pIdClienteWS)
        End Function
        
        Public Function SelectTiposCambioClienteWSAsync(ByVal pIdClienteWS As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectTiposCambioClienteWSAsync
            Return MyBase.Channel.SelectTiposCambioClienteWSAsync(pIdClienteWS)
        End Function
        
        Public Function ValidarDatosClienteWS(ByVal pIdClienteWS As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.ValidarDatosClienteWS
            ' The result is a DataSet rather than a Boolean, so the outcome, whatever its form,
            ' has to be read from the returned tables.
            Return MyBase.Channel.ValidarDatosClienteWS(pIdClienteWS)
        End Function
        
        Public Function ValidarDatosClienteWSAsync(ByVal pIdClienteWS As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.ValidarDatosClienteWSAsync
            Return MyBase.Channel.ValidarDatosClienteWSAsync(pIdClienteWS)
        End Function
        
        Public Function ObtenerDatosEmisor(ByVal pIdClienteWS As Integer) As System.Data.DataTable Implements ValraVo.WSwolkPV.FentabexToolsService.ObtenerDatosEmisor
            ' This returns a DataTable keyed by the Integer client id, while
            ' ObtenerDatosTributarios takes the id as a String and returns a Dictionary. The two
            ' results need separate handling code.
            Return MyBase.Channel.ObtenerDatosEmisor(pIdClienteWS)
        End Function
        
        Public Function ObtenerDatosEmisorAsync(ByVal pIdClienteWS As Integer) As System.Threading.Tasks.Task(Of System.Data.DataTable) Implements ValraVo.WSwolkPV.FentabexToolsService.ObtenerDatosEmisorAsync
            Return MyBase.Channel.ObtenerDatosEmisorAsync(pIdClienteWS)
        End Function
        
        Public Function SelectAfiliados(ByVal id_cliente_ws As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectAfiliados
            ' id_cliente_ws is the only filter. SelectAfiliadosWSFiltro adds a busqueda String on
            ' top of the same id to narrow the rows.
            Return MyBase.Channel.SelectAfiliados(id_cliente_ws)
        End Function
        
        Public Function SelectAfiliadosAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectAfiliadosAsync
            Return MyBase.Channel.SelectAfiliadosAsync(id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' dias is a Short, while limite and saldo are Decimal. indicadorCredito and Activo are
        ''' Strings sent unchanged, with no mapping or validation in this proxy.
        ''' </summary>
        Public Function ProcesoAfiliados(ByVal id_cliente_ws As Integer, ByVal codigo As String, ByVal nombre As String, ByVal direccion As String, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal telefono As String, ByVal indicadorCredito As String, ByVal limite As Decimal, ByVal dias As Short, ByVal saldo As Decimal, ByVal Activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoAfiliados
            ' dias is a Short, so it takes values from -32768 to 32767, and under Option Strict On
            ' an Integer such as 45 needs CShort(45). codigo, direccion and telefono go out as
            ' typed, so formatting such as dashes in a phone number reaches the service unchanged.
            Return MyBase.Channel.ProcesoAfiliados(id_cliente_ws, codigo, nombre, direccion, id_tipo_identificacion, identificacion_cliente, telefono, indicadorCredito, limite, dias, saldo, Activo, Usuario, ZonaHoraria)
        End Function
        
        Public Function ProcesoAfiliadosAsync(ByVal id_cliente_ws As Integer, ByVal codigo As String, ByVal nombre As String, ByVal direccion As String, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal telefono As String, ByVal indicadorCredito As String, ByVal limite As Decimal, ByVal dias As Short, ByVal saldo As Decimal, ByVal Activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoAfiliadosAsync
            ' The Boolean reply arrives through the Task. Argument conversions such as CShort for
            ' dias fail at the call site, before any request is made.
            Return MyBase.Channel.ProcesoAfiliadosAsync(id_cliente_ws, codigo, nombre, direccion, id_tipo_identificacion, identificacion_cliente, telefono, indicadorCredito, limite, dias, saldo, Activo, Usuario, ZonaHoraria)
        End Function
        
        Public Function SelectAfiliadosWSFiltro(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectAfiliadosWSFiltro
            ' busqueda is sent exactly as given. No trimming, case change or wildcard is added
            ' here, so how partial text matches is decided entirely by the service.
            Return MyBase.Channel.SelectAfiliadosWSFiltro(id_cliente_ws, busqueda)
        End Function
        
        Public Function SelectAfiliadosWSFiltroAsync(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectAfiliadosWSFiltroAsync
            Return MyBase.Channel.SelectAfiliadosWSFiltroAsync(id_cliente_ws, busqueda)
        End Function
        
        Public Function SelectFacturasAfiliado(ByVal id_cliente_ws As Integer, ByVal pCodigoAfiliado As String, ByVal pFechaInicio As String, ByVal pFechaFin As String, ByVal pBusqueda As String) As System.Data.DataTable Implements ValraVo.WSwolkPV.FentabexToolsService.SelectFacturasAfiliado
            ' The affiliate is identified by the String pCodigoAfiliado, not by an Integer.
            ' pCodigoAfiliado, pFechaInicio, pFechaFin and pBusqueda are four adjacent Strings, so
            ' exchanging any two compiles. The result is a DataTable, while SelectAfiliados
            ' returns a DataSet.
            Return MyBase.Channel.SelectFacturasAfiliado(id_cliente_ws, pCodigoAfiliado, pFechaInicio, pFechaFin, pBusqueda)
        End Function
        
        Public Function SelectFacturasAfiliadoAsync(ByVal id_cliente_ws As Integer, ByVal pCodigoAfiliado As String, ByVal pFechaInicio As String, ByVal pFechaFin As String, ByVal pBusqueda As String) As System.Threading.Tasks.Task(Of System.Data.DataTable) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectFacturasAfiliadoAsync
            Return MyBase.Channel.SelectFacturasAfiliadoAsync(id_cliente_ws, pCodigoAfiliado, pFechaInicio, pFechaFin, pBusqueda)
        End Function
        
        ''' <summary>
        ''' The document XML and the response XML travel as Strings inside one message. Large
        ''' documents count against the binding's message size limit. pClave, pConsecutivo,
        ''' pXMLDocumento and pXMLMensajeHacienda are adjacent Strings, and their order must match
        ''' the contract.
        ''' </summary>
        Public Function ProcesoDocumentoHacienda(ByVal pIdClienteWS As Integer, ByVal pIdDocumentoPV As Integer, ByVal pIdTipoDocumento As String, ByVal pClave As String, ByVal pConsecutivo As String, ByVal pXMLDocumento As String, ByVal pXMLMensajeHacienda As String, ByVal pEstado As String, ByVal pFechaEnvio As String, ByVal pUsuario As String, ByVal pZonaHoraria As String) As Boolean Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoDocumentoHacienda
            ' pIdDocumentoPV is the second Integer after the client id. pEstado and pFechaEnvio
            ' are also Strings, so status and date text travel with no local check. pUsuario comes
            ' before pZonaHoraria here, as in ProcesoClientesWS.
            Return MyBase.Channel.ProcesoDocumentoHacienda(pIdClienteWS, pIdDocumentoPV, pIdTipoDocumento, pClave, pConsecutivo, pXMLDocumento, pXMLMensajeHacienda, pEstado, pFechaEnvio, pUsuario, pZonaHoraria)
        End Function
        
        Public Function ProcesoDocumentoHaciendaAsync(ByVal pIdClienteWS As Integer, ByVal pIdDocumentoPV As Integer, ByVal pIdTipoDocumento As String, ByVal pClave As String, ByVal pConsecutivo As String, ByVal pXMLDocumento As String, ByVal pXMLMensajeHacienda As String, ByVal pEstado As String, ByVal pFechaEnvio As String, ByVal pUsuario As String, ByVal pZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoDocumentoHaciendaAsync
            ' The same eleven values are serialized into one message. A large pXMLDocumento makes
            ' this request bigger but does not change how the Task reports success or failure.
            Return MyBase.Channel.ProcesoDocumentoHaciendaAsync(pIdClienteWS, pIdDocumentoPV, pIdTipoDocumento, pClave, pConsecutivo, pXMLDocumento, pXMLMensajeHacienda, pEstado, pFechaEnvio, pUsuario, pZonaHoraria)
        End Function
        
        Public Function SelectDocumentoHacienda(ByVal pIdClienteWS As Integer, ByVal pIdDocumento As Integer) As System.Data.DataTable Implements ValraVo.WSwolkPV.FentabexToolsService.SelectDocumentoHacienda
            ' pIdClienteWS and pIdDocumento are both Integer, so swapping them compiles and looks
            ' up another document. The reply is a DataTable.
            Return MyBase.Channel.SelectDocumentoHacienda(pIdClienteWS, pIdDocumento)
        End Function
        
        Public Function SelectDocumentoHaciendaAsync(ByVal pIdClienteWS As Integer, ByVal pIdDocumento As Integer) As System.Threading.Tasks.Task(Of System.Data.DataTable) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectDocumentoHaciendaAsync
            Return MyBase.Channel.SelectDocumentoHaciendaAsync(pIdClienteWS, pIdDocumento)
        End Function
        
        ''' <summary>
        ''' The result is a single String chosen by pAtributo. No parsing happens here.
        ''' </summary>
        Public Function SelectFormaEnvioHacienda(ByVal pIdClienteWS As Integer, ByVal pAtributo As String) As String Implements ValraVo.WSwolkPV.FentabexToolsService.SelectFormaEnvioHacienda
            ' The reply is a String passed through without a default. Callers should test it for
            ' Nothing before calling instance methods such as Trim.
            Return MyBase.Channel.SelectFormaEnvioHacienda(pIdClienteWS, pAtributo)
        End Function
        
        Public Function SelectFormaEnvioHaciendaAsync(ByVal pIdClienteWS As Integer, ByVal pAtributo As String) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectFormaEnvioHaciendaAsync
            Return MyBase.Channel.SelectFormaEnvioHaciendaAsync(pIdClienteWS, pAtributo)
        End Function
        
        Public Function GenerarXMLTicket(ByVal pFecha As String, ByVal pIdTipoDocumento As Integer, ByVal pClienteWS As Integer, ByVal pConsecutivo As String, ByVal pClave As String) As System.Data.DataTable Implements ValraVo.WSwolkPV.FentabexToolsService.GenerarXMLTicket
            ' This has the same five parameters and DataTable result as GenerarXML, so one routine
            ' that builds the arguments can serve both. Calling the wrong operation still
            ' compiles.
            Return MyBase.Channel.GenerarXMLTicket(pFecha, pIdTipoDocumento, pClienteWS, pConsecutivo, pClave)
        End Function
        
        Public Function GenerarXMLTicketAsync(ByVal pFecha As String, ByVal pIdTipoDocumento As Integer, ByVal pClienteWS As Integer, ByVal pConsecutivo As String, ByVal pClave As String) As System.Threading.Tasks.Task(Of System.Data.DataTable) Implements ValraVo.WSwolkPV.FentabexToolsService.GenerarXMLTicketAsync
            ' Awaiting gives the same DataTable type as GenerarXMLAsync, so the result-handling
            ' code can be shared between the two.
            Return MyBase.Channel.GenerarXMLTicketAsync(pFecha, pIdTipoDocumento, pClienteWS, pConsecutivo, pClave)
        End Function
        
        ''' <summary>
        ''' This returns a DataTable, while the filtered variant returns a DataSet. Callers
        ''' switching between them must change how they read the result.
        ''' </summary>
        Public Function SelectDocumentosSinNotaCreditoAnulacion(ByVal pIdClienteWS As Integer) As System.Data.DataTable Implements ValraVo.WSwolkPV.FentabexToolsService.SelectDocumentosSinNotaCreditoAnulacion
            Return MyBase.Channel.SelectDocumentosSinNotaCreditoAnulacion(pIdClienteWS)
        End Function
        
        Public Function SelectDocumentosSinNotaCreditoAnulacionAsync(ByVal pIdClienteWS As Integer) As System.Threading.Tasks.Task(Of System.Data.DataTable) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectDocumentosSinNotaCreditoAnulacionAsync
            ' No arguments other than the Integer client id are sent. The awaited DataTable is a
            ' new local object for each call.
            Return MyBase.Channel.SelectDocumentosSinNotaCreditoAnulacionAsync(pIdClienteWS)
        End Function
        
        ''' <summary>
        ''' pClave, pFechaEmision, pIdCodigoReferencia and pRazon are adjacent Strings.
        ''' pIdNotaCredito is the only Integer after the client id.
        ''' </summary>
        Public Function InsertDocumentoReferenciaNC(ByVal pIdClienteWS As Integer, ByVal pIdNotaCredito As Integer, ByVal pIdTipoDocumento As String, ByVal pClave As String, ByVal pFechaEmision As String, ByVal pIdCodigoReferencia As String, ByVal pRazon As String, ByVal pUsuario As String, ByVal pZonaHoraria As String) As Boolean Implements ValraVo.WSwolkPV.FentabexToolsService.InsertDocumentoReferenciaNC
            ' pUsuario comes before pZonaHoraria, the same as ProcesoDocumentoHacienda, while the
            ' payment operations end with ZonaHoraria and then Usuario. pIdTipoDocumento is a
            ' String here, matching ObtenerUltimoCorrelativo, not the Integer used by GenerarXML.
            Return MyBase.Channel.InsertDocumentoReferenciaNC(pIdClienteWS, pIdNotaCredito, pIdTipoDocumento, pClave, pFechaEmision, pIdCodigoReferencia, pRazon, pUsuario, pZonaHoraria)
        End Function
        
        Public Function InsertDocumentoReferenciaNCAsync(ByVal pIdClienteWS As Integer, ByVal pIdNotaCredito As Integer, ByVal pIdTipoDocumento As String, ByVal pClave As String, ByVal pFechaEmision As String, ByVal pIdCodigoReferencia As String, ByVal pRazon As String, ByVal pUsuario As String, ByVal pZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean) Implements ValraVo.WSwolkPV.FentabexToolsService.InsertDocumentoReferenciaNCAsync
            ' The Boolean reply arrives through the Task. The nine arguments are fixed when this
            ' method is called, in the same order as in the blocking form.
            Return MyBase.Channel.InsertDocumentoReferenciaNCAsync(pIdClienteWS, pIdNotaCredito, pIdTipoDocumento, pClave, pFechaEmision, pIdCodigoReferencia, pRazon, pUsuario, pZonaHoraria)
        End Function
        
        ''' <summary>
        ''' The lookup is by key String rather than by numeric id. Otherwise it returns the same
        ''' DataTable shape as SelectDocumentoHacienda, as far as this proxy shows.
        ''' </summary>
        Public Function SelectDocumentoHaciendaPorClave(ByVal pIdClienteWS As Integer, ByVal pClave As String) As System.Data.DataTable Implements ValraVo.WSwolkPV.FentabexToolsService.SelectDocumentoHaciendaPorClave
            ' pClave is sent exactly as given, so case and surrounding spaces are part of the key
            ' the service receives.
            Return MyBase.Channel.SelectDocumentoHaciendaPorClave(pIdClienteWS, pClave)
        End Function
        
        Public Function SelectDocumentoHaciendaPorClaveAsync(ByVal pIdClienteWS As Integer, ByVal pClave As String) As System.Threading.Tasks.Task(Of System.Data.DataTable) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectDocumentoHaciendaPorClaveAsync
            ' The same two arguments as the blocking lookup. The awaited DataTable has the same
            ' type that SelectDocumentoHaciendaAsync returns.
            Return MyBase.Channel.SelectDocumentoHaciendaPorClaveAsync(pIdClienteWS, pClave)
        End Function
        
        ''' <summary>
        ''' The second Integer here is pIdDocumento. In GenerarXML and GenerarXMLTicket the same
        ''' position holds pIdTipoDocumento. Both are Integer, so passing one for the other compiles
        ''' silently.
        ''' </summary>
        Public Function GenerarXMLNotaCredito(ByVal pFecha As String, ByVal pIdDocumento As Integer, ByVal pClienteWS As Integer, ByVal pConsecutivo As String, ByVal pClave As String) As System.Data.DataTable Implements ValraVo.WSwolkPV.FentabexToolsService.GenerarXMLNotaCredito
            ' The result is a DataTable. pConsecutivo and pClave sit in the same positions as in
            ' GenerarXML and GenerarXMLTicket, so only the second Integer's meaning differs
            ' between the three.
            Return MyBase.Channel.GenerarXMLNotaCredito(pFecha, pIdDocumento, pClienteWS, pConsecutivo, pClave)
        End Function
        
        Public Function GenerarXMLNotaCreditoAsync(ByVal pFecha As String, ByVal pIdDocumento As Integer, ByVal pClienteWS As Integer, ByVal pConsecutivo As String, ByVal pClave As String) As System.Threading.Tasks.Task(Of System.Data.DataTable) Implements ValraVo.WSwolkPV.FentabexToolsService.GenerarXMLNotaCreditoAsync
            Return MyBase.Channel.GenerarXMLNotaCreditoAsync(pFecha, pIdDocumento, pClienteWS, pConsecutivo, pClave)
        End Function
        
        ''' <summary>
        ''' This has the same filter parameters as the payment history operations, so one filter
        ''' form can feed both.
        ''' </summary>
        Public Function SelectDocumentosSinNotaCreditoAnulacionFiltro(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal CondicionVenta As String, ByVal Moneda As String, ByVal FiltroCodiPro As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectDocumentosSinNotaCreditoAnulacionFiltro
            ' Empty or Nothing filter Strings are forwarded as given. No default date range or
            ' currency is filled in here, so any narrowing the caller wants has to be put in the
            ' arguments.
            Return MyBase.Channel.SelectDocumentosSinNotaCreditoAnulacionFiltro(id_cliente_ws, Fecha_ini, Fecha_fin, CondicionVenta, Moneda, FiltroCodiPro)
        End Function
        
        Public Function SelectDocumentosSinNotaCreditoAnulacionFiltroAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal CondicionVenta As String, ByVal Moneda As String, ByVal FiltroCodiPro As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectDocumentosSinNotaCreditoAnulacionFiltroAsync
            ' The six filter values go out in the same order as in the history operations' Async
            ' forms, and the awaited result is a DataSet.
            Return MyBase.Channel.SelectDocumentosSinNotaCreditoAnulacionFiltroAsync(id_cliente_ws, Fecha_ini, Fecha_fin, CondicionVenta, Moneda, FiltroCodiPro)
        End Function
        
        ''' <summary>
        ''' No arguments are sent. Each call fetches the list again.
        ''' </summary>
        Public Function SelectTiposdeMensajeRecepcion() As System.Data.DataTable Implements ValraVo.WSwolkPV.FentabexToolsService.SelectTiposdeMensajeRecepcion
            Return MyBase.Channel.SelectTiposdeMensajeRecepcion
        End Function
        
        Public Function SelectTiposdeMensajeRecepcionAsync() As System.Threading.Tasks.Task(Of System.Data.DataTable) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectTiposdeMensajeRecepcionAsync
            ' As in the blocking form, omitting the parentheses still starts the request. The Task
            ' returned is that call's pending result.
            Return MyBase.Channel.SelectTiposdeMensajeRecepcionAsync
        End Function
        
    End Class
    
End Namespace
