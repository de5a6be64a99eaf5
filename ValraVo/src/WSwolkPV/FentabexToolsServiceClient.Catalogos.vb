Option Strict On
Option Explicit On


Namespace WSwolkPV
    
    Partial Public Class FentabexToolsServiceClient
        Inherits System.ServiceModel.ClientBase(Of ValraVo.WSwolkPV.FentabexToolsService)
        Implements ValraVo.WSwolkPV.FentabexToolsService
        
        ''' <summary>
        ''' Every member of this class passes its arguments unchanged to MyBase.Channel and returns
        ''' what the service sends back. Nothing here validates, defaults or converts a value, so
        ''' empty strings, Nothing, zero or out-of-range numbers reach the service as given.
        ''' ClientBase creates and opens the channel the first time Channel is read, so the first
        ''' call on a new instance also pays the connection cost. After a communication failure the
        ''' channel becomes Faulted, and every later call on the same instance throws. Abort and
        ''' replace the instance; retrying on it will not work.
        ''' </summary>
        Public Function SelectCategoriasPadres(ByVal id_cliente_ws As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectCategoriasPadres
            ' Reading MyBase.Channel returns the proxy that ClientBase holds for this instance,
            ' and this line hands id_cliente_ws to it with no step before or after. The DataSet
            ' the caller receives is the object the channel built from the reply, so its tables
            ' and columns are whatever the service sent.
            Return MyBase.Channel.SelectCategoriasPadres(id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' The Async twins return the channel's Task directly, without Await, so no continuation is
        ''' attached here. The caller's Await decides where execution resumes, and service faults
        ''' reach the caller through that awaited Task.
        ''' </summary>
        Public Function SelectCategoriasPadresAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectCategoriasPadresAsync
            ' The channel starts the operation when this line runs, not when the caller awaits. A
            ' caller that drops the returned Task without awaiting or observing it never sees a
            ' fault from this request.
            Return MyBase.Channel.SelectCategoriasPadresAsync(id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' id_cliente_ws is the first argument of every per-account call in this class. It is
        ''' passed through untouched, so a zero or wrong account number is not caught on this side.
        ''' </summary>
        Public Function SelectRolesSistema(ByVal id_cliente_ws As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectRolesSistema
            ' Each method reads MyBase.Channel afresh, but ClientBase returns the same channel
            ' object every time for one instance. SelectRolesSistema and every other call made
            ' through one client therefore travel over that single channel.
            Return MyBase.Channel.SelectRolesSistema(id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' The sync and Async forms send the same request. Choosing between them only changes
        ''' whether the calling thread blocks until the reply arrives or gets a Task straight away.
        ''' </summary>
        Public Function SelectRolesSistemaAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectRolesSistemaAsync
            ' The returned Task completes with the DataSet the synchronous call would return, or
            ' faults with the exception that call would throw.
            Return MyBase.Channel.SelectRolesSistemaAsync(id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' Only the account number goes out, so the service chooses every returned row from that
        ''' one Integer. No paging, filter or ordering argument exists on this side.
        ''' </summary>
        Public Function SelectUbicacionesClienteWS(ByVal id_cliente_ws As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectUbicacionesClienteWS
            ' Nothing is cached here. Two consecutive calls send two requests, so a caller that
            ' needs a stable list must keep the first DataSet itself.
            Return MyBase.Channel.SelectUbicacionesClienteWS(id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' When the caller awaits this with the default context capture, execution resumes on the
        ''' context that started the Await. Code that fills controls from the DataSet afterwards
        ''' depends on that capture not being turned off with ConfigureAwait(False).
        ''' </summary>
        Public Function SelectUbicacionesClienteWSAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectUbicacionesClienteWSAsync
            Return MyBase.Channel.SelectUbicacionesClienteWSAsync(id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' SelectCategorias, SelectCategoriasActivas and SelectCategoriasPadres all take the same
        ''' single Integer. Which subset comes back depends only on which method is called, because
        ''' nothing here filters rows.
        ''' </summary>
        Public Function SelectCategorias(ByVal id_cliente_ws As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectCategorias
            Return MyBase.Channel.SelectCategorias(id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' id_cliente_ws is an Integer passed ByVal, so a later change to the caller's variable
        ''' cannot affect this pending request.
        ''' </summary>
        Public Function SelectCategoriasAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectCategoriasAsync
            Return MyBase.Channel.SelectCategoriasAsync(id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' id_clienteC is Nullable(Of Integer). Passing Nothing sends a null value, not 0, so the
        ''' service sees these as two different inputs.
        ''' </summary>
        Public Function SelectClientesdeClientesWSFiltro(ByVal id_cliente_ws As Integer, ByVal busqueda As String, ByVal id_clienteC As System.Nullable(Of Integer)) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectClientesdeClientesWSFiltro
            ' busqueda is forwarded as it arrives, without trimming or a default. Nothing, an
            ' empty String and a String of spaces are therefore three different requests, and any
            ' matching rule for the search text belongs to the service.
            Return MyBase.Channel.SelectClientesdeClientesWSFiltro(id_cliente_ws, busqueda, id_clienteC)
        End Function
        
        ''' <summary>
        ''' Under Option Strict On, an Integer given for id_clienteC widens implicitly to
        ''' Nullable(Of Integer), so callers need not wrap it. The order id_cliente_ws, busqueda,
        ''' id_clienteC is the same in both forms.
        ''' </summary>
        Public Function SelectClientesdeClientesWSFiltroAsync(ByVal id_cliente_ws As Integer, ByVal busqueda As String, ByVal id_clienteC As System.Nullable(Of Integer)) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectClientesdeClientesWSFiltroAsync
            Return MyBase.Channel.SelectClientesdeClientesWSFiltroAsync(id_cliente_ws, busqueda, id_clienteC)
        End Function
        
        ''' <summary>
        ''' This and the other two-argument Filtro calls share the shape (Integer, String), so
        ''' pointing a caller at the wrong operation still compiles. Only the method name chooses
        ''' what is searched.
        ''' </summary>
        Public Function SelectClientesdeUSUARIOSWSFiltro(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectClientesdeUSUARIOSWSFiltro
            Return MyBase.Channel.SelectClientesdeUSUARIOSWSFiltro(id_cliente_ws, busqueda)
        End Function
        
        ''' <summary>
        ''' Same two arguments in the same order as the synchronous form. The Task yields the same
        ''' DataSet.
        ''' </summary>
        Public Function SelectClientesdeUSUARIOSWSFiltroAsync(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectClientesdeUSUARIOSWSFiltroAsync
            Return MyBase.Channel.SelectClientesdeUSUARIOSWSFiltroAsync(id_cliente_ws, busqueda)
        End Function
        
        ''' <summary>
        ''' SelectClientesdeUSUARIOSActivos shares a name stem with SelectClientesdeUSUARIOSWSFiltro
        ''' but takes no search text. They are separate operations, and neither narrows the other's
        ''' result here.
        ''' </summary>
        Public Function SelectClientesdeUSUARIOSActivos(ByVal id_cliente_ws As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectClientesdeUSUARIOSActivos
            Return MyBase.Channel.SelectClientesdeUSUARIOSActivos(id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' Only the account number is sent. The awaited Task carries the service's DataSet
        ''' unchanged.
        ''' </summary>
        Public Function SelectClientesdeUSUARIOSActivosAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectClientesdeUSUARIOSActivosAsync
            Return MyBase.Channel.SelectClientesdeUSUARIOSActivosAsync(id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' SelectProveedoresWSFiltro and SelectProveedoresFiltro have identical signatures and
        ''' differ only by operation name. Swapping one for the other compiles and silently invokes
        ''' the other service operation.
        ''' </summary>
        Public Function SelectProveedoresWSFiltro(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProveedoresWSFiltro
            Return MyBase.Channel.SelectProveedoresWSFiltro(id_cliente_ws, busqueda)
        End Function
        
        ''' <summary>
        ''' Like every Async twin here, it returns the channel's Task object itself, so cancelling
        ''' or timing out is governed by the channel's configured timeouts rather than by any token.
        ''' </summary>
        Public Function SelectProveedoresWSFiltroAsync(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProveedoresWSFiltroAsync
            Return MyBase.Channel.SelectProveedoresWSFiltroAsync(id_cliente_ws, busqueda)
        End Function
        
        ''' <summary>
        ''' SelectCategoriasFiltro and SelectListadoCategoriasActivas both take (id_cliente_ws,
        ''' busqueda). Each is its own operation, and this class adds no active-only condition to
        ''' either.
        ''' </summary>
        Public Function SelectCategoriasFiltro(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectCategoriasFiltro
            Return MyBase.Channel.SelectCategoriasFiltro(id_cliente_ws, busqueda)
        End Function
        
        ''' <summary>
        ''' busqueda is captured as a String reference when this line runs. Strings are immutable,
        ''' so the request text cannot change afterwards.
        ''' </summary>
        Public Function SelectCategoriasFiltroAsync(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectCategoriasFiltroAsync
            Return MyBase.Channel.SelectCategoriasFiltroAsync(id_cliente_ws, busqueda)
        End Function
        
        ''' <summary>
        ''' No flag or state value accompanies this call. Its only input is id_cliente_ws, so its
        ''' difference from SelectCategorias lies entirely in the operation invoked.
        ''' </summary>
        Public Function SelectCategoriasActivas(ByVal id_cliente_ws As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectCategoriasActivas
            Return MyBase.Channel.SelectCategoriasActivas(id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' Same single-Integer request as the synchronous form, returned as a Task.
        ''' </summary>
        Public Function SelectCategoriasActivasAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectCategoriasActivasAsync
            Return MyBase.Channel.SelectCategoriasActivasAsync(id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' busqueda, ubicacion and codigoCategoria are adjacent Strings bound by position. Swapping
        ''' any two of them still compiles and silently sends each value to the wrong parameter.
        ''' </summary>
        Public Function SelectProductosActivosPorCategoria(ByVal id_cliente_ws As Integer, ByVal busqueda As String, ByVal ubicacion As String, ByVal codigoCategoria As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProductosActivosPorCategoria
            ' VB lets a caller bind these by name, as in busqueda:=x, ubicacion:=y,
            ' codigoCategoria:=z. That ties each String to its own parameter whatever order the
            ' call site writes them in.
            Return MyBase.Channel.SelectProductosActivosPorCategoria(id_cliente_ws, busqueda, ubicacion, codigoCategoria)
        End Function
        
        ''' <summary>
        ''' The four parameters match the synchronous form in name and order. A call site switched
        ''' to the Async form by adding Async and Await keeps every binding.
        ''' </summary>
        Public Function SelectProductosActivosPorCategoriaAsync(ByVal id_cliente_ws As Integer, ByVal busqueda As String, ByVal ubicacion As String, ByVal codigoCategoria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProductosActivosPorCategoriaAsync
            Return MyBase.Channel.SelectProductosActivosPorCategoriaAsync(id_cliente_ws, busqueda, ubicacion, codigoCategoria)
        End Function
        
        ''' <summary>
        ''' Despite the Listado prefix, the signature matches the other Filtro calls: id_cliente_ws
        ''' then busqueda, both passed through unchanged.
        ''' </summary>
        Public Function SelectListadoCategoriasActivas(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectListadoCategoriasActivas
            Return MyBase.Channel.SelectListadoCategoriasActivas(id_cliente_ws, busqueda)
        End Function
        
        ''' <summary>
        ''' Returns the channel's Task directly. Awaiting it yields the DataSet for the given
        ''' account and search text.
        ''' </summary>
        Public Function SelectListadoCategoriasActivasAsync(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectListadoCategoriasActivasAsync
            Return MyBase.Channel.SelectListadoCategoriasActivasAsync(id_cliente_ws, busqueda)
        End Function
        
        ''' <summary>
        ''' Activo is a String here and in the other Proceso calls, not a Boolean. The text the
        ''' caller supplies goes out unchanged, so the accepted values are whatever the service
        ''' accepts. Usuario and ZonaHoraria are plain Strings passed through the same way.
        ''' </summary>
        Public Function ProcesoUnidadMedida(ByVal id_cliente_ws As Integer, ByVal nom_unidadmedida As String, ByVal unidad As String, ByVal Observaciones As String, ByVal Activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoUnidadMedida
            ' The Boolean is the service's reply, read back as is. False arrives in a normal reply
            ' while communication or service faults throw, so callers must handle both paths
            ' separately.
            Return MyBase.Channel.ProcesoUnidadMedida(id_cliente_ws, nom_unidadmedida, unidad, Observaciones, Activo, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Seven arguments in the same order as ProcesoUnidadMedida. The awaited Task yields the
        ''' same Boolean.
        ''' </summary>
        Public Function ProcesoUnidadMedidaAsync(ByVal id_cliente_ws As Integer, ByVal nom_unidadmedida As String, ByVal unidad As String, ByVal Observaciones As String, ByVal Activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoUnidadMedidaAsync
            Return MyBase.Channel.ProcesoUnidadMedidaAsync(id_cliente_ws, nom_unidadmedida, unidad, Observaciones, Activo, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' SelectUnidadMedidas, SelectUnidadMedidasintActivas, SelectUnidadMedidasFiltro and
        ''' SelectUnidadMedidasHacienda are four separate operations. Only
        ''' SelectUnidadMedidasHacienda omits id_cliente_ws.
        ''' </summary>
        Public Function SelectUnidadMedidas(ByVal id_cliente_ws As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectUnidadMedidas
            Return MyBase.Channel.SelectUnidadMedidas(id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' Same single-Integer request as SelectUnidadMedidas, returned as a Task.
        ''' </summary>
        Public Function SelectUnidadMedidasAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectUnidadMedidasAsync
            Return MyBase.Channel.SelectUnidadMedidasAsync(id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' The name is used as it stands. The method takes only id_cliente_ws, so the rows returned
        ''' are decided by the operation, not by any argument.
        ''' </summary>
        Public Function SelectUnidadMedidasintActivas(ByVal id_cliente_ws As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectUnidadMedidasintActivas
            Return MyBase.Channel.SelectUnidadMedidasintActivas(id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' Returns the channel's Task for the same one-argument request.
        ''' </summary>
        Public Function SelectUnidadMedidasintActivasAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectUnidadMedidasintActivasAsync
            Return MyBase.Channel.SelectUnidadMedidasintActivasAsync(id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' Catalogue calls like this one take no id_cliente_ws, so the request carries no account
        ''' number at all.
        ''' </summary>
        Public Function SelectUnidadMedidasHacienda() As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectUnidadMedidasHacienda
            ' With no arguments, every call sends an identical request, so any change in the
            ' returned rows comes from the service alone.
            Return MyBase.Channel.SelectUnidadMedidasHacienda()
        End Function
        
        ''' <summary>
        ''' Argument-free like its synchronous partner. The Task yields that operation's DataSet.
        ''' </summary>
        Public Function SelectUnidadMedidasHaciendaAsync() As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectUnidadMedidasHaciendaAsync
            Return MyBase.Channel.SelectUnidadMedidasHaciendaAsync()
        End Function
        
        ''' <summary>
        ''' Shares the (id_cliente_ws, busqueda) shape of the other Filtro calls. busqueda is not
        ''' escaped, trimmed or length-checked on this side.
        ''' </summary>
        Public Function SelectUnidadMedidasFiltro(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectUnidadMedidasFiltro
            Return MyBase.Channel.SelectUnidadMedidasFiltro(id_cliente_ws, busqueda)
        End Function
        
        ''' <summary>
        ''' Same two arguments as SelectUnidadMedidasFiltro, returned as a Task.
        ''' </summary>
        Public Function SelectUnidadMedidasFiltroAsync(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectUnidadMedidasFiltroAsync
            Return MyBase.Channel.SelectUnidadMedidasFiltroAsync(id_cliente_ws, busqueda)
        End Function
        
        ''' <summary>
        ''' ProcesoProveedores has 28 positional parameters, and all but id_cliente_ws and
        ''' recepcion_gasto_porcentaje_acreditacion are Strings. Exchanging two neighbours, such as
        ''' tel1 and tel1_id_pais or id_provincia and id_canton, still compiles, so the order must
        ''' stay exactly as the interface declares it. fechacomiezorelacion is a String, so its date
        ''' format is whatever the caller produced. The one Decimal goes through WCF's
        ''' culture-independent number serialization.
        ''' </summary>
        Public Function ProcesoProveedores(ByVal id_cliente_ws As Integer, ByVal proveedor As String, ByVal cod_proveedor As String, ByVal contacto As String, ByVal cedula As String, ByVal id_pais As String, ByVal id_provincia As String, ByVal id_canton As String, ByVal email As String, ByVal siteweb As String, ByVal tel1 As String, ByVal tel1_id_pais As String, ByVal tel2 As String, ByVal tel2_id_pais As String, ByVal celular As String, ByVal fax As String, ByVal fechacomiezorelacion As String, ByVal ind_excento_impuesto As String, ByVal Activo As String, ByVal codigo_actividad As String, ByVal senias As String, ByVal ind_pyme As String, ByVal id_tipocedula As String, ByVal tipodocumentosrecepcion As String, ByVal recepcion_gasto_condicion_impuesto As String, ByVal recepcion_gasto_porcentaje_acreditacion As Decimal, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoProveedores
            ' id_provincia and id_canton are Strings, the same type as the parameters of
            ' SelectCantones and SelectDistritos, so values used with that chain pass here without
            ' conversion. recepcion_gasto_porcentaje_acreditacion is a Decimal, so a value such as
            ' 0.1 travels exactly, without the binary rounding a Double would add.
            Return MyBase.Channel.ProcesoProveedores(id_cliente_ws, proveedor, cod_proveedor, contacto, cedula, id_pais, id_provincia, id_canton, email, siteweb, tel1, tel1_id_pais, tel2, tel2_id_pais, celular, fax, fechacomiezorelacion, ind_excento_impuesto, Activo, codigo_actividad, senias, ind_pyme, id_tipocedula, tipodocumentosrecepcion, recepcion_gasto_condicion_impuesto, recepcion_gasto_porcentaje_acreditacion, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Each Implements clause binds to one interface member by name and signature. A parameter
        ''' change therefore has to be made in the sync method, the Async method and the
        ''' FentabexToolsService interface together, or the class stops compiling.
        ''' </summary>
        Public Function ProcesoProveedoresAsync(ByVal id_cliente_ws As Integer, ByVal proveedor As String, ByVal cod_proveedor As String, ByVal contacto As String, ByVal cedula As String, ByVal id_pais As String, ByVal id_provincia As String, ByVal id_canton As String, ByVal email As String, ByVal siteweb As String, ByVal tel1 As String, ByVal tel1_id_pais As String, ByVal tel2 As String, ByVal tel2_id_pais As String, ByVal celular As String, ByVal fax As String, ByVal fechacomiezorelacion As String, ByVal ind_excento_impuesto As String, ByVal Activo As String, ByVal codigo_actividad As String, ByVal senias As String, ByVal ind_pyme As String, ByVal id_tipocedula As String, ByVal tipodocumentosrecepcion As String, ByVal recepcion_gasto_condicion_impuesto As String, ByVal recepcion_gasto_porcentaje_acreditacion As Decimal, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoProveedoresAsync
            ' Forwards the same 28 values in the same order as ProcesoProveedores. The Task yields
            ' the service's Boolean.
            Return MyBase.Channel.ProcesoProveedoresAsync(id_cliente_ws, proveedor, cod_proveedor, contacto, cedula, id_pais, id_provincia, id_canton, email, siteweb, tel1, tel1_id_pais, tel2, tel2_id_pais, celular, fax, fechacomiezorelacion, ind_excento_impuesto, Activo, codigo_actividad, senias, ind_pyme, id_tipocedula, tipodocumentosrecepcion, recepcion_gasto_condicion_impuesto, recepcion_gasto_porcentaje_acreditacion, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Password travels as a plain String argument. Nothing in this method hashes, trims or
        ''' masks it, so the caller's text is what the channel serializes, and how it is protected
        ''' on the wire depends on the binding configured for this client.
        ''' </summary>
        Public Function ProcesoCambioPassWord(ByVal id_cliente_ws As Integer, ByVal cedula As String, ByVal Password As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoCambioPassWord
            ' cedula and Password are neighbouring Strings, so exchanging them compiles. The order
            ' is id_cliente_ws, cedula, Password, Usuario, ZonaHoraria.
            Return MyBase.Channel.ProcesoCambioPassWord(id_cliente_ws, cedula, Password, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Same five arguments in the same order. The awaited Task yields the Boolean reply.
        ''' </summary>
        Public Function ProcesoCambioPassWordAsync(ByVal id_cliente_ws As Integer, ByVal cedula As String, ByVal Password As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoCambioPassWordAsync
            Return MyBase.Channel.ProcesoCambioPassWordAsync(id_cliente_ws, cedula, Password, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' One ProcesoUsuariosSis call carries the user's data together with printer settings
        ''' (pNombreImpresora, pTipoPapel, pCortaPapel) and port settings (protocolo, portname,
        ''' baudrate, parity, stopbits, modo_conexion). baudrate, parity and stopbits are Strings,
        ''' so numeric or named values are not checked here. CodRol comes second, before cedula,
        ''' unlike the other user-related calls.
        ''' </summary>
        Public Function ProcesoUsuariosSis(ByVal id_cliente_ws As Integer, ByVal CodRol As String, ByVal cedula As String, ByVal nombre As String, ByVal apellidos As String, ByVal email As String, ByVal tel1 As String, ByVal Password As String, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal pNombreImpresora As String, ByVal pTipoPapel As String, ByVal pCortaPapel As String, ByVal protocolo As String, ByVal portname As String, ByVal baudrate As String, ByVal parity As String, ByVal stopbits As String, ByVal modo_conexion As String, ByVal Activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoUsuariosSis
            ' All 22 arguments after id_cliente_ws are Strings. The run cedula, nombre, apellidos,
            ' email, tel1, Password matches the opening of ProcesorRegistroClienteNuevoFentabex,
            ' and sucursal, nro_terminal, nom_localizacion appear in the same order as in
            ' ProcesoAperturaCaja and ProcesoCierreCaja, so values can be mapped position for
            ' position.
            Return MyBase.Channel.ProcesoUsuariosSis(id_cliente_ws, CodRol, cedula, nombre, apellidos, email, tel1, Password, sucursal, nro_terminal, nom_localizacion, pNombreImpresora, pTipoPapel, pCortaPapel, protocolo, portname, baudrate, parity, stopbits, modo_conexion, Activo, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Mirrors the 23-argument list of ProcesoUsuariosSis exactly. Any reordering by a caller
        ''' affects both forms the same way.
        ''' </summary>
        Public Function ProcesoUsuariosSisAsync(ByVal id_cliente_ws As Integer, ByVal CodRol As String, ByVal cedula As String, ByVal nombre As String, ByVal apellidos As String, ByVal email As String, ByVal tel1 As String, ByVal Password As String, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal pNombreImpresora As String, ByVal pTipoPapel As String, ByVal pCortaPapel As String, ByVal protocolo As String, ByVal portname As String, ByVal baudrate As String, ByVal parity As String, ByVal stopbits As String, ByVal modo_conexion As String, ByVal Activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoUsuariosSisAsync
            Return MyBase.Channel.ProcesoUsuariosSisAsync(id_cliente_ws, CodRol, cedula, nombre, apellidos, email, tel1, Password, sucursal, nro_terminal, nom_localizacion, pNombreImpresora, pTipoPapel, pCortaPapel, protocolo, portname, baudrate, parity, stopbits, modo_conexion, Activo, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' The client does no currency conversion. monto_gasto and tipo_cambio are sent as two
        ''' separate Decimals. For example, an expense of 50 in another currency at a rate of 540 is
        ''' sent as 50 and 540, not as 27000.
        ''' </summary>
        Public Function ProcesoGastos(ByVal id_cliente_ws As Integer, ByVal id_gastos As Integer, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal motivo As String, ByVal monto_gasto As Decimal, ByVal nom_formaPago As String, ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal observaciones As String, ByVal Activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoGastos
            ' id_gastos sits right after id_cliente_ws and both are Integers, so swapping them
            ' compiles and sends the account number as the expense id. nom_formaPago is a String
            ' with the same name as a parameter of ProcesoCuentasFormasdePago.
            Return MyBase.Channel.ProcesoGastos(id_cliente_ws, id_gastos, sucursal, nro_terminal, nom_localizacion, motivo, monto_gasto, nom_formaPago, id_moneda, tipo_cambio, observaciones, Activo, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Same 14 arguments in the same order as ProcesoGastos, returned as a Task of Boolean.
        ''' </summary>
        Public Function ProcesoGastosAsync(ByVal id_cliente_ws As Integer, ByVal id_gastos As Integer, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal motivo As String, ByVal monto_gasto As Decimal, ByVal nom_formaPago As String, ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal observaciones As String, ByVal Activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoGastosAsync
            Return MyBase.Channel.ProcesoGastosAsync(id_cliente_ws, id_gastos, sucursal, nro_terminal, nom_localizacion, motivo, monto_gasto, nom_formaPago, id_moneda, tipo_cambio, observaciones, Activo, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' This has the same layout as ProcesoGastos, with id_ingreso and monto_ingreso in place of
        ''' id_gastos and monto_gasto. Code shared between the two calls must keep that position
        ''' mapping.
        ''' </summary>
        Public Function ProcesoIngresosEntradas(ByVal id_cliente_ws As Integer, ByVal id_ingreso As Integer, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal motivo As String, ByVal monto_ingreso As Decimal, ByVal nom_formaPago As String, ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal observaciones As String, ByVal Activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoIngresosEntradas
            ' As in ProcesoGastos, the first two arguments are adjacent Integers, so id_cliente_ws
            ' and id_ingreso can be exchanged without a compile error.
            Return MyBase.Channel.ProcesoIngresosEntradas(id_cliente_ws, id_ingreso, sucursal, nro_terminal, nom_localizacion, motivo, monto_ingreso, nom_formaPago, id_moneda, tipo_cambio, observaciones, Activo, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Same 14-argument layout as ProcesoIngresosEntradas. The Task yields the Boolean reply.
        ''' </summary>
        Public Function ProcesoIngresosEntradasAsync(ByVal id_cliente_ws As Integer, ByVal id_ingreso As Integer, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal motivo As String, ByVal monto_ingreso As Decimal, ByVal nom_formaPago As String, ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal observaciones As String, ByVal Activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoIngresosEntradasAsync
            Return MyBase.Channel.ProcesoIngresosEntradasAsync(id_cliente_ws, id_ingreso, sucursal, nro_terminal, nom_localizacion, motivo, monto_ingreso, nom_formaPago, id_moneda, tipo_cambio, observaciones, Activo, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' sucursal, nro_terminal and nom_localizacion together identify the register as three
        ''' separate Strings. ProcesoGastos, ProcesoIngresosEntradas and ProcesoCierreCaja take the
        ''' same three in the same order. monto_apertura is the only amount.
        ''' </summary>
        Public Function ProcesoAperturaCaja(ByVal id_cliente_ws As Integer, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal monto_apertura As Decimal, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoAperturaCaja
            ' monto_apertura leaves here as a Decimal, and ProcesoCierreCaja later takes an
            ' opening figure again as apertura, together with fecha_ultima_apertura. These methods
            ' store neither value, so the caller must carry both from opening to closing.
            Return MyBase.Channel.ProcesoAperturaCaja(id_cliente_ws, sucursal, nro_terminal, nom_localizacion, monto_apertura, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Seven arguments in the same order as ProcesoAperturaCaja, returned as a Task.
        ''' </summary>
        Public Function ProcesoAperturaCajaAsync(ByVal id_cliente_ws As Integer, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal monto_apertura As Decimal, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoAperturaCajaAsync
            Return MyBase.Channel.ProcesoAperturaCajaAsync(id_cliente_ws, sucursal, nro_terminal, nom_localizacion, monto_apertura, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Six Decimals follow nom_localizacion in a fixed order: monto_cierre,
        ''' monto_contabilizado, monto_diferencia, total_ventas, total_gastos, apertura. They share
        ''' a type, so misordering them compiles. Nothing here computes any of them or checks how
        ''' they relate, so each reaches the service exactly as the caller sent it.
        ''' fecha_ultima_apertura is a String whose format is set by the caller.
        ''' </summary>
        Public Function ProcesoCierreCaja(ByVal id_cliente_ws As Integer, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal monto_cierre As Decimal, ByVal monto_contabilizado As Decimal, ByVal monto_diferencia As Decimal, ByVal total_ventas As Decimal, ByVal total_gastos As Decimal, ByVal apertura As Decimal, ByVal fecha_ultima_apertura As String, ByVal observaciones As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoCierreCaja
            ' Example: with monto_cierre 1000 and monto_contabilizado 950, the caller must itself
            ' supply monto_diferencia, as 50 or -50 by its own convention, along with
            ' total_ventas, total_gastos and apertura. This line forwards all six Decimals exactly
            ' in the order received.
            Return MyBase.Channel.ProcesoCierreCaja(id_cliente_ws, sucursal, nro_terminal, nom_localizacion, monto_cierre, monto_contabilizado, monto_diferencia, total_ventas, total_gastos, apertura, fecha_ultima_apertura, observaciones, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Same 14 arguments as ProcesoCierreCaja. Awaiting the Task gives the Boolean reply or
        ''' throws the call's fault.
        ''' </summary>
        Public Function ProcesoCierreCajaAsync(ByVal id_cliente_ws As Integer, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal monto_cierre As Decimal, ByVal monto_contabilizado As Decimal, ByVal monto_diferencia As Decimal, ByVal total_ventas As Decimal, ByVal total_gastos As Decimal, ByVal apertura As Decimal, ByVal fecha_ultima_apertura As String, ByVal observaciones As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoCierreCajaAsync
            Return MyBase.Channel.ProcesoCierreCajaAsync(id_cliente_ws, sucursal, nro_terminal, nom_localizacion, monto_cierre, monto_contabilizado, monto_diferencia, total_ventas, total_gastos, apertura, fecha_ultima_apertura, observaciones, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Unlike the other Proceso calls, this one takes no id_cliente_ws and returns a DataSet
        ''' instead of a Boolean. Callers read the outcome from its tables rather than testing True
        ''' or False. Codigo is a separate String placed between Password and Usuario.
        ''' </summary>
        Public Function ProcesorRegistroClienteNuevoFentabex(ByVal cedula As String, ByVal nombre As String, ByVal apellidos As String, ByVal email As String, ByVal tel1 As String, ByVal Password As String, ByVal Codigo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesorRegistroClienteNuevoFentabex
            ' The DataSet is not inspected here. A DataSet with no tables, one with an empty
            ' table, and a thrown fault are distinct outcomes the caller has to tell apart.
            Return MyBase.Channel.ProcesorRegistroClienteNuevoFentabex(cedula, nombre, apellidos, email, tel1, Password, Codigo, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Nine Strings in the same order as the synchronous form, returned as a Task of DataSet.
        ''' </summary>
        Public Function ProcesorRegistroClienteNuevoFentabexAsync(ByVal cedula As String, ByVal nombre As String, ByVal apellidos As String, ByVal email As String, ByVal tel1 As String, ByVal Password As String, ByVal Codigo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesorRegistroClienteNuevoFentabexAsync
            Return MyBase.Channel.ProcesorRegistroClienteNuevoFentabexAsync(cedula, nombre, apellidos, email, tel1, Password, Codigo, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' SelectProveedoresActivos and SelectProveedores take the same single Integer. The
        ''' difference between them lies only in which operation is invoked.
        ''' </summary>
        Public Function SelectProveedoresActivos(ByVal id_cliente_ws As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProveedoresActivos
            Return MyBase.Channel.SelectProveedoresActivos(id_cliente_ws)
        End Function
        
        Public Function SelectProveedoresActivosAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProveedoresActivosAsync
            Return MyBase.Channel.SelectProveedoresActivosAsync(id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' Sends only id_cliente_ws. Nothing here filters by state, so any selection is the
        ''' operation's own.
        ''' </summary>
        Public Function SelectProveedores(ByVal id_cliente_ws As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProveedores
            Return MyBase.Channel.SelectProveedores(id_cliente_ws)
        End Function
        
        Public Function SelectProveedoresAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProveedoresAsync
            Return MyBase.Channel.SelectProveedoresAsync(id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' Same signature as SelectProveedoresWSFiltro. Only the operation name differs between the
        ''' two.
        ''' </summary>
        Public Function SelectProveedoresFiltro(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProveedoresFiltro
            Return MyBase.Channel.SelectProveedoresFiltro(id_cliente_ws, busqueda)
        End Function
        
        Public Function SelectProveedoresFiltroAsync(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProveedoresFiltroAsync
            Return MyBase.Channel.SelectProveedoresFiltroAsync(id_cliente_ws, busqueda)
        End Function
        
        ''' <summary>
        ''' In ProcesoClientesC, Usuario and ZonaHoraria sit in the middle, followed by
        ''' correos_copia, limite_credito, credito_activo and precio_venta_default. Code written for
        ''' the usual layout, with Usuario and ZonaHoraria last, can still compile with Strings in
        ''' the wrong slots. Activo is a String here while credito_activo is a Boolean, and
        ''' Desc_cliente and limite_credito are Decimals.
        ''' </summary>
        Public Function ProcesoClientesC(ByVal id_cliente_ws As Integer, ByVal nombre As String, ByVal apellidos As String, ByVal nombre_empresa As String, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal Activo As String, ByVal Desc_cliente As Decimal, ByVal Usuario As String, ByVal ZonaHoraria As String, ByVal correos_copia As String, ByVal limite_credito As Decimal, ByVal credito_activo As Boolean, ByVal precio_venta_default As String) As Boolean Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoClientesC
            ' Example: limite_credito 0 with credito_activo True is sent as exactly those two
            ' values, and neither is derived from the other. Desc_cliente is the eighth argument,
            ' and Usuario and ZonaHoraria are the ninth and tenth.
            Return MyBase.Channel.ProcesoClientesC(id_cliente_ws, nombre, apellidos, nombre_empresa, id_tipo_identificacion, identificacion_cliente, Activo, Desc_cliente, Usuario, ZonaHoraria, correos_copia, limite_credito, credito_activo, precio_venta_default)
        End Function
        
        ''' <summary>
        ''' Mirrors the 14-argument list of ProcesoClientesC, including the mid-list Usuario and
        ''' ZonaHoraria.
        ''' </summary>
        Public Function ProcesoClientesCAsync(ByVal id_cliente_ws As Integer, ByVal nombre As String, ByVal apellidos As String, ByVal nombre_empresa As String, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal Activo As String, ByVal Desc_cliente As Decimal, ByVal Usuario As String, ByVal ZonaHoraria As String, ByVal correos_copia As String, ByVal limite_credito As Decimal, ByVal credito_activo As Boolean, ByVal precio_venta_default As String) As System.Threading.Tasks.Task(Of Boolean) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoClientesCAsync
            Return MyBase.Channel.ProcesoClientesCAsync(id_cliente_ws, nombre, apellidos, nombre_empresa, id_tipo_identificacion, identificacion_cliente, Activo, Desc_cliente, Usuario, ZonaHoraria, correos_copia, limite_credito, credito_activo, precio_venta_default)
        End Function
        
        Public Function SelectClienteCFiltro(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectClienteCFiltro
            ' Two-argument search in the same (Integer, String) shape as the other Filtro calls.
            ' busqueda is passed unchanged.
            Return MyBase.Channel.SelectClienteCFiltro(id_cliente_ws, busqueda)
        End Function
        
        Public Function SelectClienteCFiltroAsync(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectClienteCFiltroAsync
            Return MyBase.Channel.SelectClienteCFiltroAsync(id_cliente_ws, busqueda)
        End Function
        
        ''' <summary>
        ''' precio_unitario, cantidad and cantidad_minima are Strings, while estado_producto is an
        ''' Integer. The caller formats the numeric text, so the decimal separator is whatever that
        ''' formatting produced; this proxy does not normalize it.
        ''' </summary>
        Public Function ProcesoClientesProductos(ByVal id_cliente_ws As Integer, ByVal id_tipo_codigo As String, ByVal codigo_producto As String, ByVal cod_proveedor As String, ByVal unidad_medida As String, ByVal unidad_medida_comercial As String, ByVal descripcion As String, ByVal precio_unitario As String, ByVal estado_producto As Integer, ByVal tipo_producto As String, ByVal cantidad As String, ByVal cantidad_minima As String, ByVal Activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoClientesProductos
            ' Example: formatting 1500.5 with ToString() under a culture whose decimal separator
            ' is a comma produces "1500,5", while ToString(CultureInfo.InvariantCulture) produces
            ' "1500.5". This line passes whichever text it received. estado_producto is the only
            ' Integer among the 15 arguments besides id_cliente_ws.
            Return MyBase.Channel.ProcesoClientesProductos(id_cliente_ws, id_tipo_codigo, codigo_producto, cod_proveedor, unidad_medida, unidad_medida_comercial, descripcion, precio_unitario, estado_producto, tipo_producto, cantidad, cantidad_minima, Activo, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Same 15 arguments in the same order. The Task yields the Boolean reply.
        ''' </summary>
        Public Function ProcesoClientesProductosAsync(ByVal id_cliente_ws As Integer, ByVal id_tipo_codigo As String, ByVal codigo_producto As String, ByVal cod_proveedor As String, ByVal unidad_medida As String, ByVal unidad_medida_comercial As String, ByVal descripcion As String, ByVal precio_unitario As String, ByVal estado_producto As Integer, ByVal tipo_producto As String, ByVal cantidad As String, ByVal cantidad_minima As String, ByVal Activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoClientesProductosAsync
            Return MyBase.Channel.ProcesoClientesProductosAsync(id_cliente_ws, id_tipo_codigo, codigo_producto, cod_proveedor, unidad_medida, unidad_medida_comercial, descripcion, precio_unitario, estado_producto, tipo_producto, cantidad, cantidad_minima, Activo, Usuario, ZonaHoraria)
        End Function
        
        Public Function SelectClientesProductos(ByVal id_cliente_ws As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectClientesProductos
            ' There is no paging argument, so the whole result comes back in one reply. Its size
            ' is bounded by the binding's maximum received message size.
            Return MyBase.Channel.SelectClientesProductos(id_cliente_ws)
        End Function
        
        Public Function SelectClientesProductosAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectClientesProductosAsync
            Return MyBase.Channel.SelectClientesProductosAsync(id_cliente_ws)
        End Function
        
        Public Function SelectClientesProductosFiltro(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectClientesProductosFiltro
            ' The filtered variant adds busqueda after id_cliente_ws and passes it untouched.
            Return MyBase.Channel.SelectClientesProductosFiltro(id_cliente_ws, busqueda)
        End Function
        
        Public Function SelectClientesProductosFiltroAsync(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectClientesProductosFiltroAsync
            Return MyBase.Channel.SelectClientesProductosFiltroAsync(id_cliente_ws, busqueda)
        End Function
        
        Public Function SelectProvincias() As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProvincias
            ' The regional calls below each take an id_provincia String. SelectProvincias itself
            ' sends no argument.
            Return MyBase.Channel.SelectProvincias()
        End Function
        
        Public Function SelectProvinciasAsync() As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProvinciasAsync
            Return MyBase.Channel.SelectProvinciasAsync()
        End Function
        
        ''' <summary>
        ''' Each call in the regional chain takes the ids of every level above it, as Strings, from
        ''' province downward: SelectCantones takes the province, SelectDistritos the province and
        ''' canton, and SelectBarrios the province, canton and district.
        ''' </summary>
        Public Function SelectCantones(ByVal id_provincia As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectCantones
            ' id_provincia is a String, so "1", " 1" and "01" are three different requests. No
            ' trimming or padding happens here.
            Return MyBase.Channel.SelectCantones(id_provincia)
        End Function
        
        Public Function SelectCantonesAsync(ByVal id_provincia As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectCantonesAsync
            Return MyBase.Channel.SelectCantonesAsync(id_provincia)
        End Function
        
        Public Function SelectDistritos(ByVal id_provincia As String, ByVal id_canton As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectDistritos
            ' id_provincia comes before id_canton. Both are Strings, so reversing them compiles.
            Return MyBase.Channel.SelectDistritos(id_provincia, id_canton)
        End Function
        
        Public Function SelectDistritosAsync(ByVal id_provincia As String, ByVal id_canton As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectDistritosAsync
            Return MyBase.Channel.SelectDistritosAsync(id_provincia, id_canton)
        End Function
        
        ''' <summary>
        ''' id_provincia, id_canton and id_distrito must belong to the same chain. Nothing here
        ''' checks that the canton lies in the province or the district in the canton.
        ''' </summary>
        Public Function SelectBarrios(ByVal id_provincia As String, ByVal id_canton As String, ByVal id_distrito As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectBarrios
            ' Forwards the three Strings in province, canton, district order without comparing
            ' them with one another.
            Return MyBase.Channel.SelectBarrios(id_provincia, id_canton, id_distrito)
        End Function
        
        Public Function SelectBarriosAsync(ByVal id_provincia As String, ByVal id_canton As String, ByVal id_distrito As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectBarriosAsync
            Return MyBase.Channel.SelectBarriosAsync(id_provincia, id_canton, id_distrito)
        End Function
        
        Public Function SelectTipoIdentificacion() As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectTipoIdentificacion
            ' An argument-free catalogue call. ProcesoClientesC takes id_tipo_identificacion as a
            ' String while CargarClientesPADRON takes its type as an Integer, so a value from this
            ' result may need converting for one of them.
            Return MyBase.Channel.SelectTipoIdentificacion()
        End Function
        
        Public Function SelectTipoIdentificacionAsync() As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectTipoIdentificacionAsync
            Return MyBase.Channel.SelectTipoIdentificacionAsync()
        End Function
        
        Public Function SelectPaises() As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectPaises
            ' Takes no argument. ProcesoProveedores separately takes id_pais, tel1_id_pais and
            ' tel2_id_pais as Strings.
            Return MyBase.Channel.SelectPaises()
        End Function
        
        Public Function SelectPaisesAsync() As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectPaisesAsync
            Return MyBase.Channel.SelectPaisesAsync()
        End Function
        
        Public Function SelectTiposTelefono() As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectTiposTelefono
            ' Argument-free. Each call sends the same request and returns a new DataSet.
            Return MyBase.Channel.SelectTiposTelefono()
        End Function
        
        Public Function SelectTiposTelefonoAsync() As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectTiposTelefonoAsync
            Return MyBase.Channel.SelectTiposTelefonoAsync()
        End Function
        
        Public Function SelectTiposActividades() As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectTiposActividades
            ' Takes no argument. ProcesoProveedores takes codigo_actividad as a String, and
            ' nothing here links the two.
            Return MyBase.Channel.SelectTiposActividades()
        End Function
        
        Public Function SelectTiposActividadesAsync() As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectTiposActividadesAsync
            Return MyBase.Channel.SelectTiposActividadesAsync()
        End Function
        
        ''' <summary>
        ''' This is the only method in the class that takes busqueda without id_cliente_ws. The
        ''' search text is the whole request.
        ''' </summary>
        Public Function SelectTiposActividadesFiltros(ByVal busqueda As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectTiposActividadesFiltros
            Return MyBase.Channel.SelectTiposActividadesFiltros(busqueda)
        End Function
        
        Public Function SelectTiposActividadesFiltrosAsync(ByVal busqueda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectTiposActividadesFiltrosAsync
            Return MyBase.Channel.SelectTiposActividadesFiltrosAsync(busqueda)
        End Function
        
        Public Function SelectMonedas() As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectMonedas
            ' Argument-free. ProcesoGastos and ProcesoIngresosEntradas take id_moneda as a String,
            ' and SelectMesaFacturasPV takes moneda as a String.
            Return MyBase.Channel.SelectMonedas()
        End Function
        
        Public Function SelectMonedasAsync() As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectMonedasAsync
            Return MyBase.Channel.SelectMonedasAsync()
        End Function
        
        Public Function SelectMediosPagos() As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectMediosPagos
            ' Takes no argument and returns the channel's DataSet as received.
            Return MyBase.Channel.SelectMediosPagos()
        End Function
        
        Public Function SelectMediosPagosAsync() As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectMediosPagosAsync
            Return MyBase.Channel.SelectMediosPagosAsync()
        End Function
        
        Public Function SelectImpuestosExcepciones() As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectImpuestosExcepciones
            ' One of the argument-free catalogue calls. The DataSet is returned without any local
            ' reshaping.
            Return MyBase.Channel.SelectImpuestosExcepciones()
        End Function
        
        Public Function SelectImpuestosExcepcionesAsync() As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectImpuestosExcepcionesAsync
            Return MyBase.Channel.SelectImpuestosExcepcionesAsync()
        End Function
        
        Public Function SelectImpuestosFactoresIVA() As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectImpuestosFactoresIVA
            ' No arguments are sent. The names of the returned tables and columns come from the
            ' service reply.
            Return MyBase.Channel.SelectImpuestosFactoresIVA()
        End Function
        
        Public Function SelectImpuestosFactoresIVAAsync() As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectImpuestosFactoresIVAAsync
            Return MyBase.Channel.SelectImpuestosFactoresIVAAsync()
        End Function
        
        Public Function SelectCondicionVentas() As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectCondicionVentas
            ' Argument-free. Repeated calls send identical requests.
            Return MyBase.Channel.SelectCondicionVentas()
        End Function
        
        Public Function SelectCondicionVentasAsync() As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectCondicionVentasAsync
            Return MyBase.Channel.SelectCondicionVentasAsync()
        End Function
        
        Public Function SelectMotivosNC() As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectMotivosNC
            ' Takes no argument and forwards the channel's DataSet untouched.
            Return MyBase.Channel.SelectMotivosNC()
        End Function
        
        Public Function SelectMotivosNCAsync() As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectMotivosNCAsync
            Return MyBase.Channel.SelectMotivosNCAsync()
        End Function
        
        Public Function SelectCodigosProductosServicios() As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectCodigosProductosServicios
            ' Argument-free like the other catalogue calls. Its Async twin follows the same
            ' pass-through pattern.
            Return MyBase.Channel.SelectCodigosProductosServicios()
        End Function
        
        Public Function SelectCodigosProductosServiciosAsync() As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectCodigosProductosServiciosAsync
            Return MyBase.Channel.SelectCodigosProductosServiciosAsync()
        End Function
        
        ''' <summary>
        ''' MedioPagoAsociado sits between Activo and Usuario. It is a free String and is not
        ''' compared with the rows of SelectMediosPagos on this side.
        ''' </summary>
        Public Function ProcesoCuentasFormasdePago(ByVal id_cliente_ws As Integer, ByVal nom_formaPago As String, ByVal Observaciones As String, ByVal Activo As String, ByVal MedioPagoAsociado As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoCuentasFormasdePago
            ' Activo, MedioPagoAsociado, Usuario and ZonaHoraria are four Strings in a row, so any
            ' two of them can be exchanged without a compile error.
            Return MyBase.Channel.ProcesoCuentasFormasdePago(id_cliente_ws, nom_formaPago, Observaciones, Activo, MedioPagoAsociado, Usuario, ZonaHoraria)
        End Function
        
        Public Function ProcesoCuentasFormasdePagoAsync(ByVal id_cliente_ws As Integer, ByVal nom_formaPago As String, ByVal Observaciones As String, ByVal Activo As String, ByVal MedioPagoAsociado As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoCuentasFormasdePagoAsync
            Return MyBase.Channel.ProcesoCuentasFormasdePagoAsync(id_cliente_ws, nom_formaPago, Observaciones, Activo, MedioPagoAsociado, Usuario, ZonaHoraria)
        End Function
        
        Public Function SelectCuentasFormasdePago(ByVal id_cliente_ws As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectCuentasFormasdePago
            ' Single-Integer read. SelectCuentasFormasdePagoActivas and
            ' SelectCuentasFormasdePagoFiltro are separate operations with the same leading
            ' argument.
            Return MyBase.Channel.SelectCuentasFormasdePago(id_cliente_ws)
        End Function
        
        Public Function SelectCuentasFormasdePagoAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectCuentasFormasdePagoAsync
            Return MyBase.Channel.SelectCuentasFormasdePagoAsync(id_cliente_ws)
        End Function
        
        Public Function SelectbodegasUbicaciones(ByVal id_cliente_ws As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectbodegasUbicaciones
            ' SelectbodegasUbicaciones and SelectUbicacionesClienteWS both take only
            ' id_cliente_ws. Calling the wrong one still compiles.
            Return MyBase.Channel.SelectbodegasUbicaciones(id_cliente_ws)
        End Function
        
        Public Function SelectbodegasUbicacionesAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectbodegasUbicacionesAsync
            Return MyBase.Channel.SelectbodegasUbicacionesAsync(id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' TipoIdentifica is an Integer, while other calls take identification types as Strings
        ''' (id_tipo_identificacion, id_tipocedula). With Option Strict On, moving a value between
        ''' these needs an explicit conversion; implicit String to Integer narrowing will not
        ''' compile.
        ''' </summary>
        Public Function CargarClientesPADRON(ByVal TipoIdentifica As Integer, ByVal num_identificacion As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.CargarClientesPADRON
            ' Example: a type id read as the String "1" needs CInt or Integer.Parse before it can
            ' be passed here. Integer.Parse throws FormatException on "" before any request is
            ' made.
            Return MyBase.Channel.CargarClientesPADRON(TipoIdentifica, num_identificacion)
        End Function
        
        Public Function CargarClientesPADRONAsync(ByVal TipoIdentifica As Integer, ByVal num_identificacion As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.CargarClientesPADRONAsync
            Return MyBase.Channel.CargarClientesPADRONAsync(TipoIdentifica, num_identificacion)
        End Function
        
        Public Function SelectCuentasFormasdePagoFiltro(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectCuentasFormasdePagoFiltro
            ' Same (id_cliente_ws, busqueda) shape as the other Filtro calls, forwarded unchanged.
            Return MyBase.Channel.SelectCuentasFormasdePagoFiltro(id_cliente_ws, busqueda)
        End Function
        
        Public Function SelectCuentasFormasdePagoFiltroAsync(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectCuentasFormasdePagoFiltroAsync
            Return MyBase.Channel.SelectCuentasFormasdePagoFiltroAsync(id_cliente_ws, busqueda)
        End Function
        
        Public Function SelectCuentasFormasdePagoActivas(ByVal id_cliente_ws As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectCuentasFormasdePagoActivas
            ' Only id_cliente_ws is sent. The Activas variant differs from
            ' SelectCuentasFormasdePago only by operation name.
            Return MyBase.Channel.SelectCuentasFormasdePagoActivas(id_cliente_ws)
        End Function
        
        Public Function SelectCuentasFormasdePagoActivasAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectCuentasFormasdePagoActivasAsync
            Return MyBase.Channel.SelectCuentasFormasdePagoActivasAsync(id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' VerificarNumeroDeMesas returns a String, not a Boolean, so the meaning of the text is
        ''' set by the service and callers must compare it against the values the service returns.
        ''' maximo_permitido is passed unchanged, and zero or negative values are not rejected here.
        ''' </summary>
        Public Function VerificarNumeroDeMesas(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String, ByVal maximo_permitido As Integer) As String Implements ValraVo.WSwolkPV.FentabexToolsService.VerificarNumeroDeMesas
            ' A caller comparing the returned String with = follows Option Compare, which is
            ' Binary by default. Case and spacing must then match the service's text exactly.
            Return MyBase.Channel.VerificarNumeroDeMesas(id_cliente_ws, nom_localizacion, maximo_permitido)
        End Function
        
        ''' <summary>
        ''' Same three arguments as VerificarNumeroDeMesas. The Task yields the service's String.
        ''' </summary>
        Public Function VerificarNumeroDeMesasAsync(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String, ByVal maximo_permitido As Integer) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.VerificarNumeroDeMesasAsync
            Return MyBase.Channel.VerificarNumeroDeMesasAsync(id_cliente_ws, nom_localizacion, maximo_permitido)
        End Function
        
        ''' <summary>
        ''' fecha_ini and fecha_fin are Strings, so the caller fixes their format. The range is not
        ''' checked locally, and a fecha_ini later than fecha_fin is still sent.
        ''' </summary>
        Public Function SelectMesaPVFiltro(ByVal id_cliente_ws As Integer, ByVal busqueda As String, ByVal nom_localizacion As String, ByVal fecha_ini As String, ByVal fecha_fin As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectMesaPVFiltro
            ' Building the dates with an explicit format, such as ToString("yyyy-MM-dd"), makes
            ' the text independent of the machine's culture. Plain ToString() follows the current
            ' culture.
            Return MyBase.Channel.SelectMesaPVFiltro(id_cliente_ws, busqueda, nom_localizacion, fecha_ini, fecha_fin)
        End Function
        
        ''' <summary>
        ''' Same five arguments in the same order as SelectMesaPVFiltro, returned as a Task.
        ''' </summary>
        Public Function SelectMesaPVFiltroAsync(ByVal id_cliente_ws As Integer, ByVal busqueda As String, ByVal nom_localizacion As String, ByVal fecha_ini As String, ByVal fecha_fin As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectMesaPVFiltroAsync
            Return MyBase.Channel.SelectMesaPVFiltroAsync(id_cliente_ws, busqueda, nom_localizacion, fecha_ini, fecha_fin)
        End Function
        
        ''' <summary>
        ''' id_mesa is an Integer, while nom_localizacion and the date range are Strings laid out as
        ''' in SelectMesaPVFiltro. moneda is a String passed unchanged and is not checked against
        ''' SelectMonedas here.
        ''' </summary>
        Public Function SelectMesaFacturasPV(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String, ByVal id_mesa As Integer, ByVal fecha_ini As String, ByVal fecha_fin As String, ByVal moneda As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectMesaFacturasPV
            ' id_mesa is an Integer between Strings, so it cannot be confused with
            ' nom_localizacion or the dates at compile time. fecha_ini, fecha_fin and moneda,
            ' however, are three Strings in a row and can be swapped.
            Return MyBase.Channel.SelectMesaFacturasPV(id_cliente_ws, nom_localizacion, id_mesa, fecha_ini, fecha_fin, moneda)
        End Function
        
    End Class
    
End Namespace
