' Forwards each operation of the FentabexToolsService contract to the WCF channel held by the
' ClientBase base class, so a caller can use one client instance in place of the service. Every
' operation comes as a blocking member and an Async member that returns the channel's Task
' unchanged. No member validates, converts, retries or catches anything: arguments reach the
' channel exactly as given, and any exception from the channel reaches the caller. The members
' share only that one base channel, which ClientBase opens on first use if the caller has not
' opened it. Eight operations return Boolean; every other member returns a DataSet, wrapped in a
' Task for the Async forms.
Option Strict Off
Option Explicit On

Imports System
Imports System.Data
Imports System.ServiceModel
Imports System.Threading.Tasks


Namespace WSwolkPV
    
    Partial Public Class FentabexToolsServiceClient
        Inherits System.ServiceModel.ClientBase(Of ValraVo.WSwolkPV.FentabexToolsService)
        Implements ValraVo.WSwolkPV.FentabexToolsService
        
        ''' <summary>
        ''' The Implements clause binds this public method to the contract member of the same name.
        ''' The two date strings, TipoMovimiento and FiltroCodiPro go through as plain text with no
        ''' parsing, so the caller must already apply whatever date format and filter syntax the
        ''' service expects.
        ''' </summary>
        Public Function SelectOrdenesESFiltroProductoAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal TipoMovimiento As String, ByVal FiltroCodiPro As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectOrdenesESFiltroProductoAsync
            ' The channel's Task is returned without Await, so this method returns at once. The
            ' caller's Await then observes the DataSet or any fault from the call, and no
            ' continuation or context capture is added here.
            Return MyBase.Channel.SelectOrdenesESFiltroProductoAsync(id_cliente_ws, Fecha_ini, Fecha_fin, TipoMovimiento, FiltroCodiPro)
        End Function
        
        ''' <summary>
        ''' Each sync and Async pair implements two separate members of FentabexToolsService. Their
        ''' parameter lists must match each other and the interface exactly, or the Implements
        ''' clause stops compiling.
        ''' </summary>
        Public Function SelectHistoricoPreciosProducto(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal FiltroCodiPro As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectHistoricoPreciosProducto
            ' Blocks the calling thread until the reply arrives or the binding's send timeout
            ' elapses. A timeout, fault or transport error surfaces here as an exception and never
            ' as an empty or Nothing DataSet produced by this method.
            Return MyBase.Channel.SelectHistoricoPreciosProducto(id_cliente_ws, Fecha_ini, Fecha_fin, FiltroCodiPro)
        End Function
        
        ''' <summary>
        ''' Takes the same four arguments in the same order as SelectHistoricoPreciosProduct; only
        ''' the return type differs. Choosing between the two decides whether the caller blocks or
        ''' awaits, not which data is requested.
        ''' </summary>
        Public Function SelectHistoricoPreciosProductoAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal FiltroCodiPro As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectHistoricoPreciosProductoAsync
            ' Arguments pass by position, so a caller that swaps Fecha_ini and Fecha_fin still
            ' compiles, because both are String, and sends the reversed range unchanged.
            Return MyBase.Channel.SelectHistoricoPreciosProductoAsync(id_cliente_ws, Fecha_ini, Fecha_fin, FiltroCodiPro)
        End Function
        
        ''' <summary>
        ''' Has the same four-parameter shape as SelectHistoricoPreciosProducto and
        ''' SelectCambioPreciosDown. The Up and Down members differ only in the contract operation
        ''' they invoke, so calling the wrong one compiles and runs but queries the other operation.
        ''' </summary>
        Public Function SelectCambioPreciosUp(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal FiltroCodiPro As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectCambioPreciosUp
            ' A communication failure here can leave the shared base channel Faulted. In that
            ' state every later call on this same client instance fails until the instance is
            ' aborted and replaced.
            Return MyBase.Channel.SelectCambioPreciosUp(id_cliente_ws, Fecha_ini, Fecha_fin, FiltroCodiPro)
        End Function
        
        ''' <summary>
        ''' Async form of the Up query. It returns the channel's Task directly, so a fault raised
        ''' while the request is in flight appears only when the caller awaits or reads the Task's
        ''' result.
        ''' </summary>
        Public Function SelectCambioPreciosUpAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal FiltroCodiPro As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectCambioPreciosUpAsync
            ' Nothing here copies or trims the filter; an empty FiltroCodiPro or Nothing is sent
            ' as is, and its meaning is decided by the service.
            Return MyBase.Channel.SelectCambioPreciosUpAsync(id_cliente_ws, Fecha_ini, Fecha_fin, FiltroCodiPro)
        End Function
        
        ''' <summary>
        ''' Mirror of SelectCambioPreciosUp with the same parameter list and order; only the invoked
        ''' contract member differs.
        ''' </summary>
        Public Function SelectCambioPreciosDown(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal FiltroCodiPro As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectCambioPreciosDown
            ' Returns whatever DataSet the channel produces; the number and layout of its tables
            ' are defined by the service and not checked here.
            Return MyBase.Channel.SelectCambioPreciosDown(id_cliente_ws, Fecha_ini, Fecha_fin, FiltroCodiPro)
        End Function
        
        ''' <summary>
        ''' Async mirror of the Down query with the same argument order as the blocking member above
        ''' it.
        ''' </summary>
        Public Function SelectCambioPreciosDownAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal FiltroCodiPro As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectCambioPreciosDownAsync
            ' Forwarded untouched, like every argument in this class; the caller owns all
            ' validation of the date range.
            Return MyBase.Channel.SelectCambioPreciosDownAsync(id_cliente_ws, Fecha_ini, Fecha_fin, FiltroCodiPro)
        End Function
        
        ''' <summary>
        ''' The Ini queries in this stretch take only id_cliente_ws, with no dates, user or filter.
        ''' For these, the rows returned depend entirely on the service and that one id.
        ''' </summary>
        Public Function SelectBitacoraEventosIni(ByVal id_cliente_ws As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectBitacoraEventosIni
            ' id_cliente_ws is an Integer passed by value. Zero or a negative id is not rejected
            ' here; the service decides what such an id yields.
            Return MyBase.Channel.SelectBitacoraEventosIni(id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' Async form of the Ini query for the bitácora; the same single Integer is forwarded.
        ''' </summary>
        Public Function SelectBitacoraEventosIniAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectBitacoraEventosIniAsync
            ' The Task comes straight from the channel, so cancellation is not offered: no
            ' CancellationToken exists in this signature.
            Return MyBase.Channel.SelectBitacoraEventosIniAsync(id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' Another single-argument Ini query. The blocking form ties up the caller's thread for the
        ''' full round trip, so UI code would usually prefer the Async member below.
        ''' </summary>
        Public Function SelectMovimientoCajasIni(ByVal id_cliente_ws As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectMovimientoCajasIni
            ' Forwarded unchanged through the same base channel that all other members of this
            ' class use.
            Return MyBase.Channel.SelectMovimientoCajasIni(id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' Async counterpart that returns the channel's Task of DataSet without wrapping it.
        ''' </summary>
        Public Function SelectMovimientoCajasIniAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectMovimientoCajasIniAsync
            Return MyBase.Channel.SelectMovimientoCajasIniAsync(id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' Single-argument Ini query for account movements; its shape matches the other Ini
        ''' members, so only the method name selects the operation.
        ''' </summary>
        Public Function SelectMovimientoCuentasIni(ByVal id_cliente_ws As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectMovimientoCuentasIni
            ' Any exception thrown by the channel passes straight through because no Try block
            ' exists in this member.
            Return MyBase.Channel.SelectMovimientoCuentasIni(id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' Async form; the caller must await it before reading the DataSet, since the Task may
        ''' still be running when this method returns.
        ''' </summary>
        Public Function SelectMovimientoCuentasIniAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectMovimientoCuentasIniAsync
            Return MyBase.Channel.SelectMovimientoCuentasIniAsync(id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' Ini query for specific account movements, again keyed only by id_cliente_ws.
        ''' </summary>
        Public Function SelectMovimientoEspecificosCuentasIni(ByVal id_cliente_ws As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectMovimientoEspecificosCuentasIni
            ' The result is passed back as received from the channel and is not cached, so each
            ' call makes a fresh request.
            Return MyBase.Channel.SelectMovimientoEspecificosCuentasIni(id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' Async counterpart; its Task completes when the reply has been received and deserialized.
        ''' </summary>
        Public Function SelectMovimientoEspecificosCuentasIniAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectMovimientoEspecificosCuentasIniAsync
            Return MyBase.Channel.SelectMovimientoEspecificosCuentasIniAsync(id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' Longest Ini name in the class, but the same single-Integer shape as the others; it
        ''' carries no vendor or sale filter of its own.
        ''' </summary>
        Public Function SelectMovimientoEspecificosCuentasRelacionVentaVendedorIni(ByVal id_cliente_ws As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectMovimientoEspecificosCuentasRelacionVentaVendedorIni
            ' Forwarded as received, with no local state read or written.
            Return MyBase.Channel.SelectMovimientoEspecificosCuentasRelacionVentaVendedorIni(id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' Async form of the sale-and-seller Ini query.
        ''' </summary>
        Public Function SelectMovimientoEspecificosCuentasRelacionVentaVendedorIniAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectMovimientoEspecificosCuentasRelacionVentaVendedorIniAsync
            ' Returns the channel's Task; an unobserved fault on it is not logged here.
            Return MyBase.Channel.SelectMovimientoEspecificosCuentasRelacionVentaVendedorIniAsync(id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' From here several queries share the shape id, Fecha_ini, Fecha_fin, Usuario, then a
        ''' filter string. Both trailing arguments are String, so swapping Usuario and FiltroCodiPro
        ''' compiles and sends them in the wrong slots.
        ''' </summary>
        Public Function SelectBitacoraEventos(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal Usuario As String, ByVal FiltroCodiPro As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectBitacoraEventos
            ' The order is identical to the parameter list and to the contract member, which the
            ' Implements clause requires.
            Return MyBase.Channel.SelectBitacoraEventos(id_cliente_ws, Fecha_ini, Fecha_fin, Usuario, FiltroCodiPro)
        End Function
        
        ''' <summary>
        ''' Async form with the same five arguments in the same order.
        ''' </summary>
        Public Function SelectBitacoraEventosAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal Usuario As String, ByVal FiltroCodiPro As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectBitacoraEventosAsync
            Return MyBase.Channel.SelectBitacoraEventosAsync(id_cliente_ws, Fecha_ini, Fecha_fin, Usuario, FiltroCodiPro)
        End Function
        
        ''' <summary>
        ''' Same five-parameter shape as SelectBitacoraEventos; only the contract operation differs.
        ''' </summary>
        Public Function SelectMovimientosCuentasUsuarios(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal Usuario As String, ByVal FiltroCodiPro As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectMovimientosCuentasUsuarios
            ' No default is substituted for an empty Usuario; the service sees exactly the string
            ' the caller passed.
            Return MyBase.Channel.SelectMovimientosCuentasUsuarios(id_cliente_ws, Fecha_ini, Fecha_fin, Usuario, FiltroCodiPro)
        End Function
        
        ''' <summary>
        ''' Async counterpart, returned without Await.
        ''' </summary>
        Public Function SelectMovimientosCuentasUsuariosAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal Usuario As String, ByVal FiltroCodiPro As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectMovimientosCuentasUsuariosAsync
            Return MyBase.Channel.SelectMovimientosCuentasUsuariosAsync(id_cliente_ws, Fecha_ini, Fecha_fin, Usuario, FiltroCodiPro)
        End Function
        
        ''' <summary>
        ''' Same shape again: id, two date strings, Usuario, FiltroCodiPro.
        ''' </summary>
        Public Function SelectCuentasUsuarios(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal Usuario As String, ByVal FiltroCodiPro As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectCuentasUsuarios
            ' Blocks until the service answers or the channel throws.
            Return MyBase.Channel.SelectCuentasUsuarios(id_cliente_ws, Fecha_ini, Fecha_fin, Usuario, FiltroCodiPro)
        End Function
        
        ''' <summary>
        ''' Async form; the caller's await observes the DataSet or the exception.
        ''' </summary>
        Public Function SelectCuentasUsuariosAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal Usuario As String, ByVal FiltroCodiPro As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectCuentasUsuariosAsync
            Return MyBase.Channel.SelectCuentasUsuariosAsync(id_cliente_ws, Fecha_ini, Fecha_fin, Usuario, FiltroCodiPro)
        End Function
        
        ''' <summary>
        ''' The fifth slot here is Reporte rather than FiltroCodiPro. A caller adapting code from
        ''' SelectCuentasUsuarios must pass a report value in that position, since the compiler
        ''' cannot tell the two String values apart.
        ''' </summary>
        Public Function SelectCuentasEspecificosUsuarios(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal Usuario As String, ByVal Reporte As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectCuentasEspecificosUsuarios
            ' Reporte is forwarded verbatim; this member does not map or check it against any
            ' list.
            Return MyBase.Channel.SelectCuentasEspecificosUsuarios(id_cliente_ws, Fecha_ini, Fecha_fin, Usuario, Reporte)
        End Function
        
        ''' <summary>
        ''' Async form that keeps Reporte in the fifth position.
        ''' </summary>
        Public Function SelectCuentasEspecificosUsuariosAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal Usuario As String, ByVal Reporte As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectCuentasEspecificosUsuariosAsync
            Return MyBase.Channel.SelectCuentasEspecificosUsuariosAsync(id_cliente_ws, Fecha_ini, Fecha_fin, Usuario, Reporte)
        End Function
        
        ''' <summary>
        ''' The trailing pair is reversed here: Localizacion comes fourth and Usuario fifth, while
        ''' the neighbouring queries put Usuario fourth. Copying a call from them without reordering
        ''' sends the location as the user and the user as the location.
        ''' </summary>
        Public Function SelectResumenMovimientosDashboard(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal Localizacion As String, ByVal Usuario As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectResumenMovimientosDashboard
            ' Positional forwarding keeps that Localizacion-then-Usuario order on the wire.
            Return MyBase.Channel.SelectResumenMovimientosDashboard(id_cliente_ws, Fecha_ini, Fecha_fin, Localizacion, Usuario)
        End Function
        
        ''' <summary>
        ''' Async form with the same reversed order of Localizacion and Usuario.
        ''' </summary>
        Public Function SelectResumenMovimientosDashboardAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal Localizacion As String, ByVal Usuario As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectResumenMovimientosDashboardAsync
            Return MyBase.Channel.SelectResumenMovimientosDashboardAsync(id_cliente_ws, Fecha_ini, Fecha_fin, Localizacion, Usuario)
        End Function
        
        ''' <summary>
        ''' Returns to the usual order of Usuario then FiltroCodiPro after the two date strings.
        ''' </summary>
        Public Function SelectCuentasEspecificosUsuariosRelacionVentaVendedor(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal Usuario As String, ByVal FiltroCodiPro As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectCuentasEspecificosUsuariosRelacionVentaVendedor
            ' Forwarded as given, with no local filtering of the returned rows.
            Return MyBase.Channel.SelectCuentasEspecificosUsuariosRelacionVentaVendedor(id_cliente_ws, Fecha_ini, Fecha_fin, Usuario, FiltroCodiPro)
        End Function
        
        ''' <summary>
        ''' Async counterpart of the sale-and-seller account query.
        ''' </summary>
        Public Function SelectCuentasEspecificosUsuariosRelacionVentaVendedorAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal Usuario As String, ByVal FiltroCodiPro As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectCuentasEspecificosUsuariosRelacionVentaVendedorAsync
            Return MyBase.Channel.SelectCuentasEspecificosUsuariosRelacionVentaVendedorAsync(id_cliente_ws, Fecha_ini, Fecha_fin, Usuario, FiltroCodiPro)
        End Function
        
        ''' <summary>
        ''' The credit-invoice queries put Moneda fourth and FiltroCodiPro fifth; the currency is a
        ''' free String and is not checked against any list here.
        ''' </summary>
        Public Function SelectfacturascreditoVencidasFiltro(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal Moneda As String, ByVal FiltroCodiPro As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectfacturascreditoVencidasFiltro
            ' The reply DataSet comes back unchanged from the channel.
            Return MyBase.Channel.SelectfacturascreditoVencidasFiltro(id_cliente_ws, Fecha_ini, Fecha_fin, Moneda, FiltroCodiPro)
        End Function
        
        ''' <summary>
        ''' Async form with Moneda still fourth.
        ''' </summary>
        Public Function SelectfacturascreditoVencidasFiltroAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal Moneda As String, ByVal FiltroCodiPro As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectfacturascreditoVencidasFiltroAsync
            Return MyBase.Channel.SelectfacturascreditoVencidasFiltroAsync(id_cliente_ws, Fecha_ini, Fecha_fin, Moneda, FiltroCodiPro)
        End Function
        
        ''' <summary>
        ''' Same shape as SelectfacturascreditoVencidasFiltro; only the operation named in the
        ''' Implements clause differs.
        ''' </summary>
        Public Function SelectfacturascreditoVencidasProveedoresFiltro(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal Moneda As String, ByVal FiltroCodiPro As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectfacturascreditoVencidasProveedoresFiltro
            ' Forwarded positionally; the Moneda and FiltroCodiPro slots must not be swapped.
            Return MyBase.Channel.SelectfacturascreditoVencidasProveedoresFiltro(id_cliente_ws, Fecha_ini, Fecha_fin, Moneda, FiltroCodiPro)
        End Function
        
        ''' <summary>
        ''' Async form of the supplier query.
        ''' </summary>
        Public Function SelectfacturascreditoVencidasProveedoresFiltroAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal Moneda As String, ByVal FiltroCodiPro As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectfacturascreditoVencidasProveedoresFiltroAsync
            Return MyBase.Channel.SelectfacturascreditoVencidasProveedoresFiltroAsync(id_cliente_ws, Fecha_ini, Fecha_fin, Moneda, FiltroCodiPro)
        End Function
        
        ''' <summary>
        ''' Same five-argument shape as the two overdue queries above, with no overdue qualifier in
        ''' its name.
        ''' </summary>
        Public Function SelectfacturascreditoFiltro(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal Moneda As String, ByVal FiltroCodiPro As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectfacturascreditoFiltro
            ' The blocking call holds the caller's thread for the whole round trip.
            Return MyBase.Channel.SelectfacturascreditoFiltro(id_cliente_ws, Fecha_ini, Fecha_fin, Moneda, FiltroCodiPro)
        End Function
        
        ''' <summary>
        ''' Async counterpart, returned straight from the channel.
        ''' </summary>
        Public Function SelectfacturascreditoFiltroAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal Moneda As String, ByVal FiltroCodiPro As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectfacturascreditoFiltroAsync
            Return MyBase.Channel.SelectfacturascreditoFiltroAsync(id_cliente_ws, Fecha_ini, Fecha_fin, Moneda, FiltroCodiPro)
        End Function
        
        ''' <summary>
        ''' Nothing in this class links this query to ReversarFacturasIncompletas. The client keeps
        ''' no list between the two calls, so the table later passed for reversal is whatever the
        ''' caller builds.
        ''' </summary>
        Public Function SelectFacturasIncompletas(ByVal id_cliente_ws As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectFacturasIncompletas
            ' Keyed only by id_cliente_ws, like the Ini queries.
            Return MyBase.Channel.SelectFacturasIncompletas(id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' Async form of the incomplete-invoice query.
        ''' </summary>
        Public Function SelectFacturasIncompletasAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectFacturasIncompletasAsync
            Return MyBase.Channel.SelectFacturasIncompletasAsync(id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' facturas is a DataTable passed by reference to the channel with no row count or schema
        ''' check. An empty table or Nothing goes to the channel as is, and the DataSet reply
        ''' reports whatever the service returns.
        ''' </summary>
        Public Function ReversarFacturasIncompletas(ByVal id_cliente_ws As Integer, ByVal facturas As System.Data.DataTable, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.ReversarFacturasIncompletas
            ' ZonaHoraria is sent as a plain string next to Usuario; this member does not
            ' interpret or convert any time value.
            Return MyBase.Channel.ReversarFacturasIncompletas(id_cliente_ws, facturas, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Async form; the caller should not change facturas until the Task completes, since the
        ''' table reference is handed to the channel call.
        ''' </summary>
        Public Function ReversarFacturasIncompletasAsync(ByVal id_cliente_ws As Integer, ByVal facturas As System.Data.DataTable, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.ReversarFacturasIncompletasAsync
            Return MyBase.Channel.ReversarFacturasIncompletasAsync(id_cliente_ws, facturas, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Purchase-side twin of SelectFacturasIncompletas with the same single-Integer signature.
        ''' </summary>
        Public Function SelectFacturasCompraIncompletas(ByVal id_cliente_ws As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectFacturasCompraIncompletas
            ' Forwarded unchanged, like the sales version.
            Return MyBase.Channel.SelectFacturasCompraIncompletas(id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' Async form of the purchase query.
        ''' </summary>
        Public Function SelectFacturasCompraIncompletasAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectFacturasCompraIncompletasAsync
            Return MyBase.Channel.SelectFacturasCompraIncompletasAsync(id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' Same four-argument shape as ReversarFacturasIncompletas. Calling the sales member with a
        ''' purchase table compiles, because both take a DataTable, and goes to the wrong operation.
        ''' </summary>
        Public Function ReversarFacturasCompraIncompletas(ByVal id_cliente_ws As Integer, ByVal facturas As System.Data.DataTable, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.ReversarFacturasCompraIncompletas
            ' The DataTable reference and both strings pass through in declaration order.
            Return MyBase.Channel.ReversarFacturasCompraIncompletas(id_cliente_ws, facturas, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Async form of the purchase reversal.
        ''' </summary>
        Public Function ReversarFacturasCompraIncompletasAsync(ByVal id_cliente_ws As Integer, ByVal facturas As System.Data.DataTable, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.ReversarFacturasCompraIncompletasAsync
            Return MyBase.Channel.ReversarFacturasCompraIncompletasAsync(id_cliente_ws, facturas, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' NC query for clients; it has the same single-Integer shape as the invoice queries.
        ''' </summary>
        Public Function SelectNCIncompletasClientes(ByVal id_cliente_ws As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectNCIncompletasClientes
            ' Returns the channel's DataSet as received.
            Return MyBase.Channel.SelectNCIncompletasClientes(id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' Async counterpart.
        ''' </summary>
        Public Function SelectNCIncompletasClientesAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectNCIncompletasClientesAsync
            Return MyBase.Channel.SelectNCIncompletasClientesAsync(id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' Same four-argument reversal shape, taking a DataTable although the parameter is still
        ''' named facturas.
        ''' </summary>
        Public Function ReversarNCIncompletasClientes(ByVal id_cliente_ws As Integer, ByVal facturas As System.Data.DataTable, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.ReversarNCIncompletasClientes
            ' Forwarded as given; no check confirms that the rows came from
            ' SelectNCIncompletasClientes.
            Return MyBase.Channel.ReversarNCIncompletasClientes(id_cliente_ws, facturas, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Async form of the NC reversal.
        ''' </summary>
        Public Function ReversarNCIncompletasClientesAsync(ByVal id_cliente_ws As Integer, ByVal facturas As System.Data.DataTable, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.ReversarNCIncompletasClientesAsync
            Return MyBase.Channel.ReversarNCIncompletasClientesAsync(id_cliente_ws, facturas, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' ND query for clients, keyed only by id_cliente_ws.
        ''' </summary>
        Public Function SelectNDIncompletasClientes(ByVal id_cliente_ws As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectNDIncompletasClientes
            ' Forwarded unchanged.
            Return MyBase.Channel.SelectNDIncompletasClientes(id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' Async counterpart.
        ''' </summary>
        Public Function SelectNDIncompletasClientesAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectNDIncompletasClientesAsync
            Return MyBase.Channel.SelectNDIncompletasClientesAsync(id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' The table operations return Boolean instead of DataSet. ProcesaMesasFacturasPV and
        ''' EliminarMesasFacturasPV have identical parameter lists, so only the method name decides
        ''' whether the service processes or deletes.
        ''' </summary>
        Public Function ProcesaMesasFacturasPV(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String, ByVal id_mesa As Integer, ByVal id_facturaPV As Integer, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesaMesasFacturasPV
            ' The Boolean is returned as the service gives it; False is a normal reply and not an
            ' exception, so callers must test it.
            Return MyBase.Channel.ProcesaMesasFacturasPV(id_cliente_ws, nom_localizacion, id_mesa, id_facturaPV, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Async form returning Task(Of Boolean).
        ''' </summary>
        Public Function ProcesaMesasFacturasPVAsync(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String, ByVal id_mesa As Integer, ByVal id_facturaPV As Integer, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesaMesasFacturasPVAsync
            Return MyBase.Channel.ProcesaMesasFacturasPVAsync(id_cliente_ws, nom_localizacion, id_mesa, id_facturaPV, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Same six arguments in the same order as ProcesaMesasFacturasPV; a mistaken name here
        ''' still compiles and calls the delete operation.
        ''' </summary>
        Public Function EliminarMesasFacturasPV(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String, ByVal id_mesa As Integer, ByVal id_facturaPV As Integer, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean Implements ValraVo.WSwolkPV.FentabexToolsService.EliminarMesasFacturasPV
            ' Returns the service's Boolean unchanged.
            Return MyBase.Channel.EliminarMesasFacturasPV(id_cliente_ws, nom_localizacion, id_mesa, id_facturaPV, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Async counterpart of the delete.
        ''' </summary>
        Public Function EliminarMesasFacturasPVAsync(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String, ByVal id_mesa As Integer, ByVal id_facturaPV As Integer, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean) Implements ValraVo.WSwolkPV.FentabexToolsService.EliminarMesasFacturasPVAsync
            Return MyBase.Channel.EliminarMesasFacturasPVAsync(id_cliente_ws, nom_localizacion, id_mesa, id_facturaPV, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' activo is a String and not a Boolean, so the caller must supply whatever text the
        ''' service accepts. Eight arguments pass in the order nom_localizacion, id_mesa, nom_mesa,
        ''' observaciones, activo, Usuario, ZonaHoraria.
        ''' </summary>
        Public Function ProcesoMesaPV(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String, ByVal id_mesa As Integer, ByVal nom_mesa As String, ByVal observaciones As String, ByVal activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoMesaPV
            ' Forwarded positionally; nom_mesa and observaciones are adjacent Strings that are
            ' easily swapped.
            Return MyBase.Channel.ProcesoMesaPV(id_cliente_ws, nom_localizacion, id_mesa, nom_mesa, observaciones, activo, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Async form of the table upsert.
        ''' </summary>
        Public Function ProcesoMesaPVAsync(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String, ByVal id_mesa As Integer, ByVal nom_mesa As String, ByVal observaciones As String, ByVal activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoMesaPVAsync
            Return MyBase.Channel.ProcesoMesaPVAsync(id_cliente_ws, nom_localizacion, id_mesa, nom_mesa, observaciones, activo, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' busqueda and nom_localizacion are both String and sit in that order; an empty busqueda
        ''' is sent as is.
        ''' </summary>
        Public Function SelectImpresorasCliente(ByVal id_cliente_ws As Integer, ByVal busqueda As String, ByVal nom_localizacion As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectImpresorasCliente
            ' The DataSet comes back as received.
            Return MyBase.Channel.SelectImpresorasCliente(id_cliente_ws, busqueda, nom_localizacion)
        End Function
        
        ''' <summary>
        ''' Async counterpart.
        ''' </summary>
        Public Function SelectImpresorasClienteAsync(ByVal id_cliente_ws As Integer, ByVal busqueda As String, ByVal nom_localizacion As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectImpresorasClienteAsync
            Return MyBase.Channel.SelectImpresorasClienteAsync(id_cliente_ws, busqueda, nom_localizacion)
        End Function
        
        ''' <summary>
        ''' Nine arguments: both id_cliente_ws and id_cliente_ws_impresora are Integer, and
        ''' cortar_papel is an Integer rather than a Boolean. Positional order is the only thing
        ''' that keeps these three Integers apart.
        ''' </summary>
        Public Function ProcesoImpresoraCliente(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String, ByVal id_cliente_ws_impresora As Integer, ByVal nombre As String, ByVal tamano_papel As String, ByVal cortar_papel As Integer, ByVal tipo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoImpresoraCliente
            ' Forwarded in declaration order; no range check is made on cortar_papel or on the
            ' paper-size string.
            Return MyBase.Channel.ProcesoImpresoraCliente(id_cliente_ws, nom_localizacion, id_cliente_ws_impresora, nombre, tamano_papel, cortar_papel, tipo, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Async form with the same nine arguments.
        ''' </summary>
        Public Function ProcesoImpresoraClienteAsync(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String, ByVal id_cliente_ws_impresora As Integer, ByVal nombre As String, ByVal tamano_papel As String, ByVal cortar_papel As Integer, ByVal tipo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoImpresoraClienteAsync
            Return MyBase.Channel.ProcesoImpresoraClienteAsync(id_cliente_ws, nom_localizacion, id_cliente_ws_impresora, nombre, tamano_papel, cortar_papel, tipo, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Two separate user strings travel here: usuarioVenta third and Usuario fifth. Both are
        ''' String, so swapping them compiles and sends each in the other's slot.
        ''' </summary>
        Public Function ProcesoRelacionVentaVendedor(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal usuarioVenta As String, ByVal nom_localizacion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoRelacionVentaVendedor
            ' Returns the service's Boolean with no local retry on False.
            Return MyBase.Channel.ProcesoRelacionVentaVendedor(id_cliente_ws, id_facturaPV, usuarioVenta, nom_localizacion, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Async counterpart.
        ''' </summary>
        Public Function ProcesoRelacionVentaVendedorAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal usuarioVenta As String, ByVal nom_localizacion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoRelacionVentaVendedorAsync
            Return MyBase.Channel.ProcesoRelacionVentaVendedorAsync(id_cliente_ws, id_facturaPV, usuarioVenta, nom_localizacion, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Logo is a String like every other field after the id; this member does no encoding or
        ''' size check on it.
        ''' </summary>
        Public Function ProcesoLocalizacionPV(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String, ByVal Observaciones As String, ByVal Activo As String, ByVal NombreComercial As String, ByVal Logo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoLocalizacionPV
            ' Eight arguments forwarded positionally; Observaciones, Activo and NombreComercial
            ' are adjacent Strings.
            Return MyBase.Channel.ProcesoLocalizacionPV(id_cliente_ws, nom_localizacion, Observaciones, Activo, NombreComercial, Logo, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Async form of the location upsert.
        ''' </summary>
        Public Function ProcesoLocalizacionPVAsync(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String, ByVal Observaciones As String, ByVal Activo As String, ByVal NombreComercial As String, ByVal Logo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoLocalizacionPVAsync
            Return MyBase.Channel.ProcesoLocalizacionPVAsync(id_cliente_ws, nom_localizacion, Observaciones, Activo, NombreComercial, Logo, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Location list keyed only by id_cliente_ws.
        ''' </summary>
        Public Function SelectLocalizacionPV(ByVal id_cliente_ws As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectLocalizacionPV
            ' Forwarded unchanged.
            Return MyBase.Channel.SelectLocalizacionPV(id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' Async counterpart.
        ''' </summary>
        Public Function SelectLocalizacionPVAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectLocalizacionPVAsync
            Return MyBase.Channel.SelectLocalizacionPVAsync(id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' Same single-Integer shape as SelectLocalizacionPV; filtering to active rows happens in
        ''' the service, not in this member.
        ''' </summary>
        Public Function SelectLocalizacionPVActivas(ByVal id_cliente_ws As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectLocalizacionPVActivas
            ' The DataSet is returned as received.
            Return MyBase.Channel.SelectLocalizacionPVActivas(id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' Async form.
        ''' </summary>
        Public Function SelectLocalizacionPVActivasAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectLocalizacionPVActivasAsync
            Return MyBase.Channel.SelectLocalizacionPVActivasAsync(id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' Adds a busqueda string to the location query and forwards it without trimming.
        ''' </summary>
        Public Function SelectLocalizacionPVFiltro(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectLocalizacionPVFiltro
            ' Passed on as given.
            Return MyBase.Channel.SelectLocalizacionPVFiltro(id_cliente_ws, busqueda)
        End Function
        
        ''' <summary>
        ''' Async counterpart.
        ''' </summary>
        Public Function SelectLocalizacionPVFiltroAsync(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectLocalizacionPVFiltroAsync
            Return MyBase.Channel.SelectLocalizacionPVFiltroAsync(id_cliente_ws, busqueda)
        End Function
        
        ''' <summary>
        ''' txtDocu is an Integer despite its name, so a caller holding text must convert it before
        ''' the call.
        ''' </summary>
        Public Function Selectfacturatotales(ByVal id_cliente_ws As Integer, ByVal UsuarioUbicacion As String, ByVal txtDocu As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.Selectfacturatotales
            ' Forwarded positionally after UsuarioUbicacion.
            Return MyBase.Channel.Selectfacturatotales(id_cliente_ws, UsuarioUbicacion, txtDocu)
        End Function
        
        ''' <summary>
        ''' Async form of the invoice totals.
        ''' </summary>
        Public Function SelectfacturatotalesAsync(ByVal id_cliente_ws As Integer, ByVal UsuarioUbicacion As String, ByVal txtDocu As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectfacturatotalesAsync
            Return MyBase.Channel.SelectfacturatotalesAsync(id_cliente_ws, UsuarioUbicacion, txtDocu)
        End Function
        
        ''' <summary>
        ''' Same three-argument shape as ValidarCajaUsuario, so the name alone decides between the
        ''' two operations.
        ''' </summary>
        Public Function SelectsaldosCajasDiariausuario(ByVal id_cliente_ws As Integer, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectsaldosCajasDiariausuario
            ' ZonaHoraria is sent as text; no local clock or time zone is read here.
            Return MyBase.Channel.SelectsaldosCajasDiariausuario(id_cliente_ws, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Async counterpart.
        ''' </summary>
        Public Function SelectsaldosCajasDiariausuarioAsync(ByVal id_cliente_ws As Integer, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectsaldosCajasDiariausuarioAsync
            Return MyBase.Channel.SelectsaldosCajasDiariausuarioAsync(id_cliente_ws, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Despite its name this returns a DataSet rather than a Boolean, so the caller reads the
        ''' outcome from the returned tables.
        ''' </summary>
        Public Function ValidarCajaUsuario(ByVal id_cliente_ws As Integer, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.ValidarCajaUsuario
            ' Forwarded unchanged.
            Return MyBase.Channel.ValidarCajaUsuario(id_cliente_ws, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Async form.
        ''' </summary>
        Public Function ValidarCajaUsuarioAsync(ByVal id_cliente_ws As Integer, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.ValidarCajaUsuarioAsync
            Return MyBase.Channel.ValidarCajaUsuarioAsync(id_cliente_ws, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Purchase-side twin of Selectfacturatotales with the same argument types.
        ''' </summary>
        Public Function SelectfacturaCompratotales(ByVal id_cliente_ws As Integer, ByVal UsuarioUbicacion As String, ByVal txtDocu As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectfacturaCompratotales
            ' Forwarded positionally.
            Return MyBase.Channel.SelectfacturaCompratotales(id_cliente_ws, UsuarioUbicacion, txtDocu)
        End Function
        
        ''' <summary>
        ''' Async counterpart.
        ''' </summary>
        Public Function SelectfacturaCompratotalesAsync(ByVal id_cliente_ws As Integer, ByVal UsuarioUbicacion As String, ByVal txtDocu As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectfacturaCompratotalesAsync
            Return MyBase.Channel.SelectfacturaCompratotalesAsync(id_cliente_ws, UsuarioUbicacion, txtDocu)
        End Function
        
        ''' <summary>
        ''' Same types as the two totals queries above, with the document number named nroFactura.
        ''' </summary>
        Public Function SelectFacturaTempRecepcionCorreototales(ByVal id_cliente_ws As Integer, ByVal UsuarioUbicacion As String, ByVal nroFactura As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectFacturaTempRecepcionCorreototales
            ' Returned as received.
            Return MyBase.Channel.SelectFacturaTempRecepcionCorreototales(id_cliente_ws, UsuarioUbicacion, nroFactura)
        End Function
        
        ''' <summary>
        ''' Async form.
        ''' </summary>
        Public Function SelectFacturaTempRecepcionCorreototalesAsync(ByVal id_cliente_ws As Integer, ByVal UsuarioUbicacion As String, ByVal nroFactura As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectFacturaTempRecepcionCorreototalesAsync
            Return MyBase.Channel.SelectFacturaTempRecepcionCorreototalesAsync(id_cliente_ws, UsuarioUbicacion, nroFactura)
        End Function
        
        ''' <summary>
        ''' The only member in this class without id_cliente_ws; it sends just the codigo string.
        ''' </summary>
        Public Function SelecttarifasImpuestos(ByVal codigo As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelecttarifasImpuestos
            ' Forwarded unchanged.
            Return MyBase.Channel.SelecttarifasImpuestos(codigo)
        End Function
        
        ''' <summary>
        ''' Async counterpart taking the single codigo.
        ''' </summary>
        Public Function SelecttarifasImpuestosAsync(ByVal codigo As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelecttarifasImpuestosAsync
            Return MyBase.Channel.SelecttarifasImpuestosAsync(codigo)
        End Function
        
        ''' <summary>
        ''' CodRol and Nombre_menu are both String and must stay in that order.
        ''' </summary>
        Public Function SelectOpcionVisibleMenu(ByVal id_cliente_ws As Integer, ByVal CodRol As String, ByVal Nombre_menu As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectOpcionVisibleMenu
            ' The DataSet describing the menu option is returned as is.
            Return MyBase.Channel.SelectOpcionVisibleMenu(id_cliente_ws, CodRol, Nombre_menu)
        End Function
        
        ''' <summary>
        ''' Async form.
        ''' </summary>
        Public Function SelectOpcionVisibleMenuAsync(ByVal id_cliente_ws As Integer, ByVal CodRol As String, ByVal Nombre_menu As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectOpcionVisibleMenuAsync
            Return MyBase.Channel.SelectOpcionVisibleMenuAsync(id_cliente_ws, CodRol, Nombre_menu)
        End Function
        
        ''' <summary>
        ''' Same (Integer, String) shape as traerSucursaldisponible; only the name picks the
        ''' operation.
        ''' </summary>
        Public Function SelecttarifasTipoCambio(ByVal id_cliente_ws As Integer, ByVal codigo As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelecttarifasTipoCambio
            ' Forwarded positionally.
            Return MyBase.Channel.SelecttarifasTipoCambio(id_cliente_ws, codigo)
        End Function
        
        ''' <summary>
        ''' Async counterpart.
        ''' </summary>
        Public Function SelecttarifasTipoCambioAsync(ByVal id_cliente_ws As Integer, ByVal codigo As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelecttarifasTipoCambioAsync
            Return MyBase.Channel.SelecttarifasTipoCambioAsync(id_cliente_ws, codigo)
        End Function
        
        ''' <summary>
        ''' Keeps the lower-case leading letter in its name, which must match the contract member
        ''' named in the Implements clause.
        ''' </summary>
        Public Function traerSucursaldisponible(ByVal id_cliente_ws As Integer, ByVal codigo As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.traerSucursaldisponible
            ' Returned as received.
            Return MyBase.Channel.traerSucursaldisponible(id_cliente_ws, codigo)
        End Function
        
        ''' <summary>
        ''' Async form.
        ''' </summary>
        Public Function traerSucursaldisponibleAsync(ByVal id_cliente_ws As Integer, ByVal codigo As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.traerSucursaldisponibleAsync
            Return MyBase.Channel.traerSucursaldisponibleAsync(id_cliente_ws, codigo)
        End Function
        
        ''' <summary>
        ''' vConsultaFacturaPV is an Integer followed by three Strings for branch, terminal and
        ''' location; the three Strings are interchangeable to the compiler.
        ''' </summary>
        Public Function SelecttraerDatosVerFactura(ByVal id_cliente_ws As Integer, ByVal vConsultaFacturaPV As Integer, ByVal vConsultaSucursal As String, ByVal vConsultaTerminal As String, ByVal vConsultaLocalizacion As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelecttraerDatosVerFactura
            ' Forwarded in declaration order.
            Return MyBase.Channel.SelecttraerDatosVerFactura(id_cliente_ws, vConsultaFacturaPV, vConsultaSucursal, vConsultaTerminal, vConsultaLocalizacion)
        End Function
        
        ''' <summary>
        ''' Async counterpart.
        ''' </summary>
        Public Function SelecttraerDatosVerFacturaAsync(ByVal id_cliente_ws As Integer, ByVal vConsultaFacturaPV As Integer, ByVal vConsultaSucursal As String, ByVal vConsultaTerminal As String, ByVal vConsultaLocalizacion As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelecttraerDatosVerFacturaAsync
            Return MyBase.Channel.SelecttraerDatosVerFacturaAsync(id_cliente_ws, vConsultaFacturaPV, vConsultaSucursal, vConsultaTerminal, vConsultaLocalizacion)
        End Function
        
        ''' <summary>
        ''' Same five-argument shape as SelecttraerDatosVerFactura; only the invoked operation
        ''' differs.
        ''' </summary>
        Public Function SelecttraerDatosVerFacturacompra(ByVal id_cliente_ws As Integer, ByVal vConsultaFacturaPV As Integer, ByVal vConsultaSucursal As String, ByVal vConsultaTerminal As String, ByVal vConsultaLocalizacion As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelecttraerDatosVerFacturacompra
            ' Forwarded unchanged.
            Return MyBase.Channel.SelecttraerDatosVerFacturacompra(id_cliente_ws, vConsultaFacturaPV, vConsultaSucursal, vConsultaTerminal, vConsultaLocalizacion)
        End Function
        
        ''' <summary>
        ''' Async form.
        ''' </summary>
        Public Function SelecttraerDatosVerFacturacompraAsync(ByVal id_cliente_ws As Integer, ByVal vConsultaFacturaPV As Integer, ByVal vConsultaSucursal As String, ByVal vConsultaTerminal As String, ByVal vConsultaLocalizacion As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelecttraerDatosVerFacturacompraAsync
            Return MyBase.Channel.SelecttraerDatosVerFacturacompraAsync(id_cliente_ws, vConsultaFacturaPV, vConsultaSucursal, vConsultaTerminal, vConsultaLocalizacion)
        End Function
        
        ''' <summary>
        ''' Same types and names as the two view queries above.
        ''' </summary>
        Public Function SelectDatosFacturaTempRecepcionCorreo(ByVal id_cliente_ws As Integer, ByVal vConsultaFacturaPV As Integer, ByVal vConsultaSucursal As String, ByVal vConsultaTerminal As String, ByVal vConsultaLocalizacion As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectDatosFacturaTempRecepcionCorreo
            ' Returned as received.
            Return MyBase.Channel.SelectDatosFacturaTempRecepcionCorreo(id_cliente_ws, vConsultaFacturaPV, vConsultaSucursal, vConsultaTerminal, vConsultaLocalizacion)
        End Function
        
        ''' <summary>
        ''' Async counterpart.
        ''' </summary>
        Public Function SelectDatosFacturaTempRecepcionCorreoAsync(ByVal id_cliente_ws As Integer, ByVal vConsultaFacturaPV As Integer, ByVal vConsultaSucursal As String, ByVal vConsultaTerminal As String, ByVal vConsultaLocalizacion As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectDatosFacturaTempRecepcionCorreoAsync
            Return MyBase.Channel.SelectDatosFacturaTempRecepcionCorreoAsync(id_cliente_ws, vConsultaFacturaPV, vConsultaSucursal, vConsultaTerminal, vConsultaLocalizacion)
        End Function
        
        ''' <summary>
        ''' Same types as SelectDatosFacturaTempRecepcionCorreo but with different names,
        ''' id_documento_intero first among them; positional order is what reaches the service.
        ''' </summary>
        Public Function SelectDatosFacturaTiqueteTempRecepcionCorreo(ByVal id_cliente_ws As Integer, ByVal id_documento_intero As Integer, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectDatosFacturaTiqueteTempRecepcionCorreo
            ' Forwarded unchanged.
            Return MyBase.Channel.SelectDatosFacturaTiqueteTempRecepcionCorreo(id_cliente_ws, id_documento_intero, sucursal, nro_terminal, nom_localizacion)
        End Function
        
        ''' <summary>
        ''' Async form.
        ''' </summary>
        Public Function SelectDatosFacturaTiqueteTempRecepcionCorreoAsync(ByVal id_cliente_ws As Integer, ByVal id_documento_intero As Integer, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectDatosFacturaTiqueteTempRecepcionCorreoAsync
            Return MyBase.Channel.SelectDatosFacturaTiqueteTempRecepcionCorreoAsync(id_cliente_ws, id_documento_intero, sucursal, nro_terminal, nom_localizacion)
        End Function
        
        ''' <summary>
        ''' id_impuesto, codigo_TarifaIVA and Activo are adjacent Strings, so an argument in the
        ''' wrong slot compiles and is sent as given.
        ''' </summary>
        Public Function ProcesoImpuestoPV(ByVal id_cliente_ws As Integer, ByVal codigo_producto As String, ByVal id_impuesto As String, ByVal codigo_TarifaIVA As String, ByVal Activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoImpuestoPV
            ' Returns the service's Boolean.
            Return MyBase.Channel.ProcesoImpuestoPV(id_cliente_ws, codigo_producto, id_impuesto, codigo_TarifaIVA, Activo, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Async counterpart.
        ''' </summary>
        Public Function ProcesoImpuestoPVAsync(ByVal id_cliente_ws As Integer, ByVal codigo_producto As String, ByVal id_impuesto As String, ByVal codigo_TarifaIVA As String, ByVal Activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoImpuestoPVAsync
            Return MyBase.Channel.ProcesoImpuestoPVAsync(id_cliente_ws, codigo_producto, id_impuesto, codigo_TarifaIVA, Activo, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Tax query keyed by id_cliente_ws and codigo_producto.
        ''' </summary>
        Public Function SelectImpuestoPV(ByVal id_cliente_ws As Integer, ByVal codigo_producto As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectImpuestoPV
            ' Forwarded unchanged.
            Return MyBase.Channel.SelectImpuestoPV(id_cliente_ws, codigo_producto)
        End Function
        
        ''' <summary>
        ''' Async form.
        ''' </summary>
        Public Function SelectImpuestoPVAsync(ByVal id_cliente_ws As Integer, ByVal codigo_producto As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectImpuestoPVAsync
            Return MyBase.Channel.SelectImpuestoPVAsync(id_cliente_ws, codigo_producto)
        End Function
        
        ''' <summary>
        ''' codigo_producto and nom_localizacion are both String, in that order.
        ''' </summary>
        Public Function SelectHistCambiosPrecioProducto(ByVal id_cliente_ws As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectHistCambiosPrecioProducto
            ' Returned as received.
            Return MyBase.Channel.SelectHistCambiosPrecioProducto(id_cliente_ws, codigo_producto, nom_localizacion)
        End Function
        
        ''' <summary>
        ''' Async counterpart.
        ''' </summary>
        Public Function SelectHistCambiosPrecioProductoAsync(ByVal id_cliente_ws As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectHistCambiosPrecioProductoAsync
            Return MyBase.Channel.SelectHistCambiosPrecioProductoAsync(id_cliente_ws, codigo_producto, nom_localizacion)
        End Function
        
        ''' <summary>
        ''' tarifadescuento is the only Decimal parameter in this class, so the rate is passed to
        ''' the channel without any rounding in this member.
        ''' </summary>
        Public Function ProcesoDescuentoPV(ByVal id_cliente_ws As Integer, ByVal codigo_producto As String, ByVal id_descuento As String, ByVal tarifadescuento As Decimal, ByVal Activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoDescuentoPV
            ' Forwarded positionally with the Decimal in the fourth slot.
            Return MyBase.Channel.ProcesoDescuentoPV(id_cliente_ws, codigo_producto, id_descuento, tarifadescuento, Activo, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Async form of the discount upsert.
        ''' </summary>
        Public Function ProcesoDescuentoPVAsync(ByVal id_cliente_ws As Integer, ByVal codigo_producto As String, ByVal id_descuento As String, ByVal tarifadescuento As Decimal, ByVal Activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoDescuentoPVAsync
            ' Returns the channel's Task(Of Boolean) without Await.
            Return MyBase.Channel.ProcesoDescuentoPVAsync(id_cliente_ws, codigo_producto, id_descuento, tarifadescuento, Activo, Usuario, ZonaHoraria)
        End Function
        
    End Class
    
End Namespace
