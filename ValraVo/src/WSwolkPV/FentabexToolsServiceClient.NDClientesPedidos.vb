' Passes service operations through to the WCF channel that ClientBase holds; no method here
' checks, converts, caches or retries anything. Each argument goes out exactly as the caller gives
' it, and the service's reply or fault comes back unchanged. Most operations come in two forms: a
' blocking one that returns once the reply arrives, and an Async twin that returns a Task carrying
' the same reply. All methods share only the base class's channel, so its lifetime rules apply to
' every call alike. The class imposes no call order; any sequencing between operations is decided
' by the service.
Namespace WSwolkPV

    Partial Public Class FentabexToolsServiceClient
        Inherits System.ServiceModel.ClientBase(Of ValraVo.WSwolkPV.FentabexToolsService)
        Implements ValraVo.WSwolkPV.FentabexToolsService

        ''' <summary>
        ''' Sends ten values and returns the service's Integer reply as is; what that number means
        ''' is set by the service, not here. No parameter is validated in this layer, so a Nothing
        ''' string goes out as null and any range rule on the two Integer ids is enforced only by
        ''' the service. Seven of the arguments are Strings in a row, so swapping two of them at a
        ''' call site still compiles and silently sends the wrong values.
        ''' </summary>
        Public Function ProcesoNDClientes(id_cliente_ws As Integer, id_facturaPV As Integer, sucursal As String, nro_terminal As String, nom_localizacion As String, nom_formaPago As String, id_codigo_referencia As String, observaciones_nc As String, ZonaHoraria As String, Usuario As String) As Integer Implements FentabexToolsService.ProcesoNDClientes
            ' MyBase.Channel is ClientBase's proxy for the contract; if the client was not opened
            ' explicitly, the first call through it opens it. A timeout raises TimeoutException,
            ' and a broken connection raises a CommunicationException; after such a failure the
            ' channel is Faulted and every later call on this instance throws, so the client has
            ' to be aborted and a new one created.
            Return MyBase.Channel.ProcesoNDClientes(id_cliente_ws, id_facturaPV, sucursal, nro_terminal, nom_localizacion, nom_formaPago, id_codigo_referencia, observaciones_nc, ZonaHoraria, Usuario)
        End Function

        ''' <summary>
        ''' Returns the channel's Task without awaiting it, so this method comes back as soon as the
        ''' request is started; a service fault, timeout or communication error is raised when the
        ''' caller awaits the Task, not at this call. The argument list must stay identical in order
        ''' to the blocking form, because both map to the same service operation.
        ''' </summary>
        Public Function ProcesoNDClientesAsync(id_cliente_ws As Integer, id_facturaPV As Integer, sucursal As String, nro_terminal As String, nom_localizacion As String, nom_formaPago As String, id_codigo_referencia As String, observaciones_nc As String, ZonaHoraria As String, Usuario As String) As System.Threading.Tasks.Task(Of Integer) Implements FentabexToolsService.ProcesoNDClientesAsync
            Return MyBase.Channel.ProcesoNDClientesAsync(id_cliente_ws, id_facturaPV, sucursal, nro_terminal, nom_localizacion, nom_formaPago, id_codigo_referencia, observaciones_nc, ZonaHoraria, Usuario)
        End Function

        ''' <summary>
        ''' Sixteen arguments are forwarded positionally. The money and quantity values are Decimal,
        ''' so no binary floating-point rounding happens in this layer. porcentajeExoneracion is an
        ''' Integer, so a fractional percentage cannot be sent; a caller converting with CInt gets
        ''' 12 from 12.5 and 14 from 13.5, since VB rounds halves to even. fechaEmisionExoneracion
        ''' travels as text, so its format is whatever the caller builds and the service has to
        ''' parse.
        ''' </summary>
        Public Function ProcesoDetalleNDClientes(id_cliente_ws As Integer, id_facturaPV As Integer, codigo_producto As String, nom_localizacion As String, cant As Decimal, descuentonew As Decimal, precio As Decimal, isexonerado As String, exoneracionImpuestoActivo As Boolean, codigoTipoExoneracion As String, codigoAutorizacionExoneracion As String, nombreInstitucionExoneracion As String, porcentajeExoneracion As Integer, fechaEmisionExoneracion As String, Usuario As String, ZonaHoraria As String) As String Implements FentabexToolsService.ProcesoDetalleNDClientes
            ' isexonerado is a String while exoneracionImpuestoActivo is a Boolean; both are
            ' forwarded as is, and nothing here keeps them consistent with each other.
            Return MyBase.Channel.ProcesoDetalleNDClientes(id_cliente_ws, id_facturaPV, codigo_producto, nom_localizacion, cant, descuentonew, precio, isexonerado, exoneracionImpuestoActivo, codigoTipoExoneracion, codigoAutorizacionExoneracion, nombreInstitucionExoneracion, porcentajeExoneracion, fechaEmisionExoneracion, Usuario, ZonaHoraria)
        End Function

        ''' <summary>
        ''' Async twin of ProcesoDetalleNDClientes; the Task's String result is the same reply the
        ''' blocking form returns, and faults appear only when the Task is awaited.
        ''' </summary>
        Public Function ProcesoDetalleNDClientesAsync(id_cliente_ws As Integer, id_facturaPV As Integer, codigo_producto As String, nom_localizacion As String, cant As Decimal, descuentonew As Decimal, precio As Decimal, isexonerado As String, exoneracionImpuestoActivo As Boolean, codigoTipoExoneracion As String, codigoAutorizacionExoneracion As String, nombreInstitucionExoneracion As String, porcentajeExoneracion As Integer, fechaEmisionExoneracion As String, Usuario As String, ZonaHoraria As String) As System.Threading.Tasks.Task(Of String) Implements FentabexToolsService.ProcesoDetalleNDClientesAsync
            Return MyBase.Channel.ProcesoDetalleNDClientesAsync(id_cliente_ws, id_facturaPV, codigo_producto, nom_localizacion, cant, descuentonew, precio, isexonerado, exoneracionImpuestoActivo, codigoTipoExoneracion, codigoAutorizacionExoneracion, nombreInstitucionExoneracion, porcentajeExoneracion, fechaEmisionExoneracion, Usuario, ZonaHoraria)
        End Function

        ''' <summary>
        ''' The returned DataSet is built on the client from the serialized reply, so edits to its
        ''' rows stay local and reach the service only if they are sent through another operation.
        ''' An empty result arrives as a DataSet whose tables have no rows, or however the service
        ''' shapes it; this method adds no check.
        ''' </summary>
        Public Function SelectProductosNDCLIENTESUbicaGrid(id_cliente_ws As Integer, ubicacion As String, num_documento As Integer) As System.Data.DataSet Implements FentabexToolsService.SelectProductosNDCLIENTESUbicaGrid
            Return MyBase.Channel.SelectProductosNDCLIENTESUbicaGrid(id_cliente_ws, ubicacion, num_documento)
        End Function

        ''' <summary>
        ''' Same request as the blocking grid query; awaiting the Task yields the deserialized
        ''' DataSet or rethrows the call's failure.
        ''' </summary>
        Public Function SelectProductosNDCLIENTESUbicaGridAsync(id_cliente_ws As Integer, ubicacion As String, num_documento As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements FentabexToolsService.SelectProductosNDCLIENTESUbicaGridAsync
            Return MyBase.Channel.SelectProductosNDCLIENTESUbicaGridAsync(id_cliente_ws, ubicacion, num_documento)
        End Function

        ''' <summary>
        ''' id_documento and txtDocu are adjacent Integer arguments, so passing them in reverse
        ''' order compiles and sends a different query without any error here.
        ''' </summary>
        Public Function SelectNDTotales(id_cliente_ws As Integer, UsuarioUbicacion As String, id_documento As Integer, txtDocu As Integer) As System.Data.DataSet Implements FentabexToolsService.SelectNDTotales
            Return MyBase.Channel.SelectNDTotales(id_cliente_ws, UsuarioUbicacion, id_documento, txtDocu)
        End Function

        ''' <summary>
        ''' Async twin of SelectNDTotales; argument order matters exactly as in the blocking form.
        ''' </summary>
        Public Function SelectNDTotalesAsync(id_cliente_ws As Integer, UsuarioUbicacion As String, id_documento As Integer, txtDocu As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements FentabexToolsService.SelectNDTotalesAsync
            Return MyBase.Channel.SelectNDTotalesAsync(id_cliente_ws, UsuarioUbicacion, id_documento, txtDocu)
        End Function

        ''' <summary>
        ''' Date bounds go as Strings, so their format must match what the service parses; nothing
        ''' here checks that Fecha_ini is not after Fecha_fin or that either is a valid date.
        ''' CondicionVenta, Moneda and FiltroCodiPro are passed untouched, including empty or
        ''' Nothing values.
        ''' </summary>
        Public Function SelecthistoricoNDClientes(id_cliente_ws As Integer, Fecha_ini As String, Fecha_fin As String, CondicionVenta As String, Moneda As String, FiltroCodiPro As String, Usuario As String) As System.Data.DataSet Implements FentabexToolsService.SelecthistoricoNDClientes
            Return MyBase.Channel.SelecthistoricoNDClientes(id_cliente_ws, Fecha_ini, Fecha_fin, CondicionVenta, Moneda, FiltroCodiPro, Usuario)
        End Function

        ''' <summary>
        ''' Async twin of the filtered history query; the DataSet arrives as the Task's result once
        ''' awaited.
        ''' </summary>
        Public Function SelecthistoricoNDClientesAsync(id_cliente_ws As Integer, Fecha_ini As String, Fecha_fin As String, CondicionVenta As String, Moneda As String, FiltroCodiPro As String, Usuario As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements FentabexToolsService.SelecthistoricoNDClientesAsync
            Return MyBase.Channel.SelecthistoricoNDClientesAsync(id_cliente_ws, Fecha_ini, Fecha_fin, CondicionVenta, Moneda, FiltroCodiPro, Usuario)
        End Function

        ''' <summary>
        ''' Takes no date or filter arguments, unlike SelecthistoricoNDClientes; whatever range or
        ''' rows it returns are chosen by the service alone.
        ''' </summary>
        Public Function SelecthistoricoNDClientesInicial(id_cliente_ws As Integer, Usuario As String) As System.Data.DataSet Implements FentabexToolsService.SelecthistoricoNDClientesInicial
            Return MyBase.Channel.SelecthistoricoNDClientesInicial(id_cliente_ws, Usuario)
        End Function

        ''' <summary>
        ''' Async twin of the unfiltered history query.
        ''' </summary>
        Public Function SelecthistoricoNDClientesInicialAsync(id_cliente_ws As Integer, Usuario As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements FentabexToolsService.SelecthistoricoNDClientesInicialAsync
            Return MyBase.Channel.SelecthistoricoNDClientesInicialAsync(id_cliente_ws, Usuario)
        End Function

        ''' <summary>
        ''' Returns a DataTable rather than a DataSet, so callers bind or read it directly instead
        ''' of going through Tables(0). The single Integer argument is the same kind of client id
        ''' the other methods call id_cliente_ws.
        ''' </summary>
        Public Function SelectNCSinNotaDebitoAnulacion(pIdClienteWS As Integer) As System.Data.DataTable Implements FentabexToolsService.SelectNCSinNotaDebitoAnulacion
            Return MyBase.Channel.SelectNCSinNotaDebitoAnulacion(pIdClienteWS)
        End Function

        ''' <summary>
        ''' Async twin; the Task's result is the DataTable from the reply.
        ''' </summary>
        Public Function SelectNCSinNotaDebitoAnulacionAsync(pIdClienteWS As Integer) As System.Threading.Tasks.Task(Of System.Data.DataTable) Implements FentabexToolsService.SelectNCSinNotaDebitoAnulacionAsync
            Return MyBase.Channel.SelectNCSinNotaDebitoAnulacionAsync(pIdClienteWS)
        End Function

        ''' <summary>
        ''' Takes the same date and filter strings as SelecthistoricoNDClientes but without Usuario,
        ''' and returns a DataSet where the unfiltered SelectNCSinNotaDebitoAnulacion returns a
        ''' DataTable, so the two results are read differently by callers.
        ''' </summary>
        Public Function SelectNCSinNotaDebitoAnulacionFiltro(id_cliente_ws As Integer, Fecha_ini As String, Fecha_fin As String, CondicionVenta As String, Moneda As String, FiltroCodiPro As String) As System.Data.DataSet Implements FentabexToolsService.SelectNCSinNotaDebitoAnulacionFiltro
            Return MyBase.Channel.SelectNCSinNotaDebitoAnulacionFiltro(id_cliente_ws, Fecha_ini, Fecha_fin, CondicionVenta, Moneda, FiltroCodiPro)
        End Function

        ''' <summary>
        ''' Async twin of the filtered query; faults surface on await.
        ''' </summary>
        Public Function SelectNCSinNotaDebitoAnulacionFiltroAsync(id_cliente_ws As Integer, Fecha_ini As String, Fecha_fin As String, CondicionVenta As String, Moneda As String, FiltroCodiPro As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements FentabexToolsService.SelectNCSinNotaDebitoAnulacionFiltroAsync
            Return MyBase.Channel.SelectNCSinNotaDebitoAnulacionFiltroAsync(id_cliente_ws, Fecha_ini, Fecha_fin, CondicionVenta, Moneda, FiltroCodiPro)
        End Function

        ''' <summary>
        ''' Returns the service's Boolean reply; a False reply and a thrown fault are separate
        ''' outcomes, and this method turns neither into the other, so callers that persist data
        ''' need to handle both. Dates and ids that are text here, such as pFechaEmision and
        ''' pIdTipoDocumento, are sent unparsed.
        ''' </summary>
        Public Function InsertDocumentoReferenciaND(pIdClienteWS As Integer, pIdNotaDebito As Integer, pIdTipoDocumento As String, pClave As String, pFechaEmision As String, pIdCodigoReferencia As String, pRazon As String, pUsuario As String, pZonaHoraria As String) As Boolean Implements FentabexToolsService.InsertDocumentoReferenciaND
            Return MyBase.Channel.InsertDocumentoReferenciaND(pIdClienteWS, pIdNotaDebito, pIdTipoDocumento, pClave, pFechaEmision, pIdCodigoReferencia, pRazon, pUsuario, pZonaHoraria)
        End Function

        ''' <summary>
        ''' Async twin; awaiting yields the same Boolean or rethrows the failure.
        ''' </summary>
        Public Function InsertDocumentoReferenciaNDAsync(pIdClienteWS As Integer, pIdNotaDebito As Integer, pIdTipoDocumento As String, pClave As String, pFechaEmision As String, pIdCodigoReferencia As String, pRazon As String, pUsuario As String, pZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean) Implements FentabexToolsService.InsertDocumentoReferenciaNDAsync
            Return MyBase.Channel.InsertDocumentoReferenciaNDAsync(pIdClienteWS, pIdNotaDebito, pIdTipoDocumento, pClave, pFechaEmision, pIdCodigoReferencia, pRazon, pUsuario, pZonaHoraria)
        End Function

        ''' <summary>
        ''' InsertDocumentoReferenciaND, InsertDocumentoReferenciaNCProveedor and
        ''' InsertDocumentoReferenciaNDProveedor have identical parameter lists, so calling the
        ''' wrong one compiles and sends the same values to a different service operation; only the
        ''' method name picks the target.
        ''' </summary>
        Public Function InsertDocumentoReferenciaNCProveedor(pIdClienteWS As Integer, pIdNotaDebito As Integer, pIdTipoDocumento As String, pClave As String, pFechaEmision As String, pIdCodigoReferencia As String, pRazon As String, pUsuario As String, pZonaHoraria As String) As Boolean Implements FentabexToolsService.InsertDocumentoReferenciaNCProveedor
            Return MyBase.Channel.InsertDocumentoReferenciaNCProveedor(pIdClienteWS, pIdNotaDebito, pIdTipoDocumento, pClave, pFechaEmision, pIdCodigoReferencia, pRazon, pUsuario, pZonaHoraria)
        End Function

        ''' <summary>
        ''' Async twin; same signature as the other reference-insert twins, so the name alone
        ''' decides which operation runs.
        ''' </summary>
        Public Function InsertDocumentoReferenciaNCProveedorAsync(pIdClienteWS As Integer, pIdNotaDebito As Integer, pIdTipoDocumento As String, pClave As String, pFechaEmision As String, pIdCodigoReferencia As String, pRazon As String, pUsuario As String, pZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean) Implements FentabexToolsService.InsertDocumentoReferenciaNCProveedorAsync
            Return MyBase.Channel.InsertDocumentoReferenciaNCProveedorAsync(pIdClienteWS, pIdNotaDebito, pIdTipoDocumento, pClave, pFechaEmision, pIdCodigoReferencia, pRazon, pUsuario, pZonaHoraria)
        End Function

        ''' <summary>
        ''' Same parameter list as the two reference inserts above; the values are forwarded
        ''' unchanged to this operation.
        ''' </summary>
        Public Function InsertDocumentoReferenciaNDProveedor(pIdClienteWS As Integer, pIdNotaDebito As Integer, pIdTipoDocumento As String, pClave As String, pFechaEmision As String, pIdCodigoReferencia As String, pRazon As String, pUsuario As String, pZonaHoraria As String) As Boolean Implements FentabexToolsService.InsertDocumentoReferenciaNDProveedor
            Return MyBase.Channel.InsertDocumentoReferenciaNDProveedor(pIdClienteWS, pIdNotaDebito, pIdTipoDocumento, pClave, pFechaEmision, pIdCodigoReferencia, pRazon, pUsuario, pZonaHoraria)
        End Function

        ''' <summary>
        ''' Async twin of InsertDocumentoReferenciaNDProveedor.
        ''' </summary>
        Public Function InsertDocumentoReferenciaNDProveedorAsync(pIdClienteWS As Integer, pIdNotaDebito As Integer, pIdTipoDocumento As String, pClave As String, pFechaEmision As String, pIdCodigoReferencia As String, pRazon As String, pUsuario As String, pZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean) Implements FentabexToolsService.InsertDocumentoReferenciaNDProveedorAsync
            Return MyBase.Channel.InsertDocumentoReferenciaNDProveedorAsync(pIdClienteWS, pIdNotaDebito, pIdTipoDocumento, pClave, pFechaEmision, pIdCodigoReferencia, pRazon, pUsuario, pZonaHoraria)
        End Function

        ''' <summary>
        ''' Removes a line by forwarding ids, product code, location and the Decimal quantity; the
        ''' String reply is returned unchanged, so any success or error text must be interpreted by
        ''' the caller. id_facturaPV and id_documento are adjacent Integers and easy to swap without
        ''' a compile error.
        ''' </summary>
        Public Function EliminarLineaNDCliente(id_cliente_ws As Integer, id_facturaPV As Integer, id_documento As Integer, codigo_producto As String, nom_localizacion As String, cant As Decimal, Usuario As String, ZonaHoraria As String) As String Implements FentabexToolsService.EliminarLineaNDCliente
            Return MyBase.Channel.EliminarLineaNDCliente(id_cliente_ws, id_facturaPV, id_documento, codigo_producto, nom_localizacion, cant, Usuario, ZonaHoraria)
        End Function

        ''' <summary>
        ''' Async twin; the Task's String is the same reply as the blocking form.
        ''' </summary>
        Public Function EliminarLineaNDClienteAsync(id_cliente_ws As Integer, id_facturaPV As Integer, id_documento As Integer, codigo_producto As String, nom_localizacion As String, cant As Decimal, Usuario As String, ZonaHoraria As String) As System.Threading.Tasks.Task(Of String) Implements FentabexToolsService.EliminarLineaNDClienteAsync
            Return MyBase.Channel.EliminarLineaNDClienteAsync(id_cliente_ws, id_facturaPV, id_documento, codigo_producto, nom_localizacion, cant, Usuario, ZonaHoraria)
        End Function

        ''' <summary>
        ''' Unlike EliminarLineaNDCliente, this returns a DataSet rather than a status string, so
        ''' callers read the outcome from its tables.
        ''' </summary>
        Public Function EliminarNDCLIENTESTemporal(id_cliente_ws As Integer, id_facturaPV As Integer, id_documento As Integer, sucursal As String, nro_terminal As String, nom_localizacion As String, Usuario As String, ZonaHoraria As String) As System.Data.DataSet Implements FentabexToolsService.EliminarNDCLIENTESTemporal
            Return MyBase.Channel.EliminarNDCLIENTESTemporal(id_cliente_ws, id_facturaPV, id_documento, sucursal, nro_terminal, nom_localizacion, Usuario, ZonaHoraria)
        End Function

        ''' <summary>
        ''' Async twin of EliminarNDCLIENTESTemporal.
        ''' </summary>
        Public Function EliminarNDCLIENTESTemporalAsync(id_cliente_ws As Integer, id_facturaPV As Integer, id_documento As Integer, sucursal As String, nro_terminal As String, nom_localizacion As String, Usuario As String, ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements FentabexToolsService.EliminarNDCLIENTESTemporalAsync
            Return MyBase.Channel.EliminarNDCLIENTESTemporalAsync(id_cliente_ws, id_facturaPV, id_documento, sucursal, nro_terminal, nom_localizacion, Usuario, ZonaHoraria)
        End Function

        ''' <summary>
        ''' Takes no client id, only two search strings, both forwarded as given; which one the
        ''' service uses when both or neither are filled is decided there.
        ''' </summary>
        Public Function ObtenerCodigosCabys(busqueda As String, codigo As String) As System.Data.DataSet Implements FentabexToolsService.ObtenerCodigosCabys
            Return MyBase.Channel.ObtenerCodigosCabys(busqueda, codigo)
        End Function

        ''' <summary>
        ''' Async twin of the code lookup.
        ''' </summary>
        Public Function ObtenerCodigosCabysAsync(busqueda As String, codigo As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements FentabexToolsService.ObtenerCodigosCabysAsync
            Return MyBase.Channel.ObtenerCodigosCabysAsync(busqueda, codigo)
        End Function

        ''' <summary>
        ''' Forwards the client id and an identification string; the identification is not trimmed
        ''' or normalized here, so stray spaces reach the service.
        ''' </summary>
        Public Function SelectEstadosCuentasProveedoresPV(id_cliente_ws As Integer, identificacion_cliente As String) As System.Data.DataSet Implements FentabexToolsService.SelectEstadosCuentasProveedoresPV
            Return MyBase.Channel.SelectEstadosCuentasProveedoresPV(id_cliente_ws, identificacion_cliente)
        End Function

        Public Function SelectEstadosCuentasProveedoresPVAsync(id_cliente_ws As Integer, identificacion_cliente As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements FentabexToolsService.SelectEstadosCuentasProveedoresPVAsync
            Return MyBase.Channel.SelectEstadosCuentasProveedoresPVAsync(id_cliente_ws, identificacion_cliente)
        End Function

        ''' <summary>
        ''' Takes only the client id; the returned DataSet is whatever the service sends for it.
        ''' </summary>
        Public Function SelectControlAcceso(id_cliente_ws As Integer) As System.Data.DataSet Implements FentabexToolsService.SelectControlAcceso
            Return MyBase.Channel.SelectControlAcceso(id_cliente_ws)
        End Function

        Public Function SelectControlAccesoAsync(id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements FentabexToolsService.SelectControlAccesoAsync
            Return MyBase.Channel.SelectControlAccesoAsync(id_cliente_ws)
        End Function

        ''' <summary>
        ''' The call has no parentheses, which VB allows for parameterless members;
        ''' Channel.SelectImagenesPV here invokes the operation rather than referring to it.
        ''' </summary>
        Public Function SelectImagenesPV() As System.Data.DataSet Implements FentabexToolsService.SelectImagenesPV
            Return MyBase.Channel.SelectImagenesPV
        End Function

        Public Function SelectImagenesPVAsync() As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements FentabexToolsService.SelectImagenesPVAsync
            Return MyBase.Channel.SelectImagenesPVAsync
        End Function

        ''' <summary>
        ''' Parameterless operation forwarded the same way; the reply DataSet is returned without
        ''' inspection.
        ''' </summary>
        Public Function SelectLlaveMaestraPV() As System.Data.DataSet Implements FentabexToolsService.SelectLlaveMaestraPV
            Return MyBase.Channel.SelectLlaveMaestraPV
        End Function

        Public Function SelectLlaveMaestraPVAsync() As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements FentabexToolsService.SelectLlaveMaestraPVAsync
            Return MyBase.Channel.SelectLlaveMaestraPVAsync
        End Function

        ''' <summary>
        ''' The reply is a Dictionary built from the serialized response, with keys chosen by the
        ''' service; reading a key that is absent throws KeyNotFoundException, so callers should use
        ''' TryGetValue or ContainsKey. Both arguments are plain strings, forwarded without
        ''' trimming.
        ''' </summary>
        Public Function ValidarExoneracion(cedulacliente As String, codigoautorizacion As String) As System.Collections.Generic.Dictionary(Of String, String) Implements FentabexToolsService.ValidarExoneracion
            Return MyBase.Channel.ValidarExoneracion(cedulacliente, codigoautorizacion)
        End Function

        ''' <summary>
        ''' Async twin; the Task's result is the same Dictionary once awaited.
        ''' </summary>
        Public Function ValidarExoneracionAsync(cedulacliente As String, codigoautorizacion As String) As System.Threading.Tasks.Task(Of System.Collections.Generic.Dictionary(Of String, String)) Implements FentabexToolsService.ValidarExoneracionAsync
            Return MyBase.Channel.ValidarExoneracionAsync(cedulacliente, codigoautorizacion)
        End Function

        ''' <summary>
        ''' Parameterless and returns a DataTable directly, like SelectNCSinNotaDebitoAnulacion.
        ''' </summary>
        Public Function SelectPlazoCredito() As System.Data.DataTable Implements FentabexToolsService.SelectPlazoCredito
            Return MyBase.Channel.SelectPlazoCredito
        End Function

        Public Function SelectPlazoCreditoAsync() As System.Threading.Tasks.Task(Of System.Data.DataTable) Implements FentabexToolsService.SelectPlazoCreditoAsync
            Return MyBase.Channel.SelectPlazoCreditoAsync
        End Function

        ''' <summary>
        ''' The amount to check is a Decimal and the reply is a String, not a Boolean, so callers
        ''' have to compare its text to tell the outcome apart; this layer does not interpret it.
        ''' </summary>
        Public Function VerificarLimiteCreditoCliente(id_cliente_ws As Integer, montoverificar As Decimal, identificacioncliente As String) As String Implements FentabexToolsService.VerificarLimiteCreditoCliente
            Return MyBase.Channel.VerificarLimiteCreditoCliente(id_cliente_ws, montoverificar, identificacioncliente)
        End Function

        ''' <summary>
        ''' Async twin of the credit check; same String reply once awaited.
        ''' </summary>
        Public Function VerificarLimiteCreditoClienteAsync(id_cliente_ws As Integer, montoverificar As Decimal, identificacioncliente As String) As System.Threading.Tasks.Task(Of String) Implements FentabexToolsService.VerificarLimiteCreditoClienteAsync
            Return MyBase.Channel.VerificarLimiteCreditoClienteAsync(id_cliente_ws, montoverificar, identificacioncliente)
        End Function

        ''' <summary>
        ''' The id is Nullable(Of Integer): passing Nothing sends a null, which is a different
        ''' request from passing 0. With Nothing the service may treat the argument as absent, while
        ''' 0 is sent as an actual id of zero.
        ''' </summary>
        Public Function SelectConfiguracionDeclaraciones(id_configuracion_declaraciones As System.Nullable(Of Integer)) As System.Data.DataSet Implements FentabexToolsService.SelectConfiguracionDeclaraciones
            Return MyBase.Channel.SelectConfiguracionDeclaraciones(id_configuracion_declaraciones)
        End Function

        Public Function SelectConfiguracionDeclaracionesAsync(id_configuracion_declaraciones As System.Nullable(Of Integer)) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements FentabexToolsService.SelectConfiguracionDeclaracionesAsync
            Return MyBase.Channel.SelectConfiguracionDeclaracionesAsync(id_configuracion_declaraciones)
        End Function

        ''' <summary>
        ''' Same nullable argument rule as SelectConfiguracionDeclaraciones: Nothing and 0 reach the
        ''' service as different values.
        ''' </summary>
        Public Function SelectConfiguracionDeclaracionesDetalles(id_configuracion_declaraciones As System.Nullable(Of Integer)) As System.Data.DataSet Implements FentabexToolsService.SelectConfiguracionDeclaracionesDetalles
            Return MyBase.Channel.SelectConfiguracionDeclaracionesDetalles(id_configuracion_declaraciones)
        End Function

        Public Function SelectConfiguracionDeclaracionesDetallesAsync(id_configuracion_declaraciones As System.Nullable(Of Integer)) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements FentabexToolsService.SelectConfiguracionDeclaracionesDetallesAsync
            Return MyBase.Channel.SelectConfiguracionDeclaracionesDetallesAsync(id_configuracion_declaraciones)
        End Function

        ''' <summary>
        ''' pData is serialized as key and value pairs; a Dictionary cannot hold duplicate keys, so
        ''' each key reaches the service once. ano, periodo and pFecha are Strings, so their format
        ''' is set by the caller and checked, if at all, by the service. The Boolean reply is
        ''' returned unchanged.
        ''' </summary>
        Public Function GuardarDatosDeclaracionCliente(pData As System.Collections.Generic.Dictionary(Of String, String), pIdClienteWS As Integer, nombre_declaracion As String, codigo_actividad As String, ano As String, periodo As String, pUsuario As String, pFecha As String) As Boolean Implements FentabexToolsService.GuardarDatosDeclaracionCliente
            Return MyBase.Channel.GuardarDatosDeclaracionCliente(pData, pIdClienteWS, nombre_declaracion, codigo_actividad, ano, periodo, pUsuario, pFecha)
        End Function

        ''' <summary>
        ''' Async twin; the Dictionary is serialized when the request is sent, so changing it after
        ''' the call starts is not reliable and should wait until the Task completes.
        ''' </summary>
        Public Function GuardarDatosDeclaracionClienteAsync(pData As System.Collections.Generic.Dictionary(Of String, String), pIdClienteWS As Integer, nombre_declaracion As String, codigo_actividad As String, ano As String, periodo As String, pUsuario As String, pFecha As String) As System.Threading.Tasks.Task(Of Boolean) Implements FentabexToolsService.GuardarDatosDeclaracionClienteAsync
            Return MyBase.Channel.GuardarDatosDeclaracionClienteAsync(pData, pIdClienteWS, nombre_declaracion, codigo_actividad, ano, periodo, pUsuario, pFecha)
        End Function

        ''' <summary>
        ''' Five filter values go out as given; actividad, ano and periodo are Strings, so a year
        ''' such as 2024 is sent as text and compared however the service chooses.
        ''' </summary>
        Public Function SelectDeclaracionClienteWs(id_cliente_ws As Integer, nombredeclaracion As String, actividad As String, ano As String, periodo As String) As System.Data.DataSet Implements FentabexToolsService.SelectDeclaracionClienteWs
            Return MyBase.Channel.SelectDeclaracionClienteWs(id_cliente_ws, nombredeclaracion, actividad, ano, periodo)
        End Function

        Public Function SelectDeclaracionClienteWsAsync(id_cliente_ws As Integer, nombredeclaracion As String, actividad As String, ano As String, periodo As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements FentabexToolsService.SelectDeclaracionClienteWsAsync
            Return MyBase.Channel.SelectDeclaracionClienteWsAsync(id_cliente_ws, nombredeclaracion, actividad, ano, periodo)
        End Function

        ''' <summary>
        ''' Same filters as SelectDeclaracionClienteWs minus the activity.
        ''' </summary>
        Public Function SelectActividadesDeclaracionClienteWs(id_cliente_ws As Integer, nombredeclaracion As String, ano As String, periodo As String) As System.Data.DataSet Implements FentabexToolsService.SelectActividadesDeclaracionClienteWs
            Return MyBase.Channel.SelectActividadesDeclaracionClienteWs(id_cliente_ws, nombredeclaracion, ano, periodo)
        End Function

        Public Function SelectActividadesDeclaracionClienteWsAsync(id_cliente_ws As Integer, nombredeclaracion As String, ano As String, periodo As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements FentabexToolsService.SelectActividadesDeclaracionClienteWsAsync
            Return MyBase.Channel.SelectActividadesDeclaracionClienteWsAsync(id_cliente_ws, nombredeclaracion, ano, periodo)
        End Function

        ''' <summary>
        ''' Same five arguments as SelectDeclaracionClienteWs; the two differ only in the operation
        ''' invoked, so a mix-up at a call site compiles.
        ''' </summary>
        Public Function RecalcularConsolidadoClienteWs(id_cliente_ws As Integer, nombredeclaracion As String, actividad As String, ano As String, periodo As String) As System.Data.DataSet Implements FentabexToolsService.RecalcularConsolidadoClienteWs
            Return MyBase.Channel.RecalcularConsolidadoClienteWs(id_cliente_ws, nombredeclaracion, actividad, ano, periodo)
        End Function

        Public Function RecalcularConsolidadoClienteWsAsync(id_cliente_ws As Integer, nombredeclaracion As String, actividad As String, ano As String, periodo As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements FentabexToolsService.RecalcularConsolidadoClienteWsAsync
            Return MyBase.Channel.RecalcularConsolidadoClienteWsAsync(id_cliente_ws, nombredeclaracion, actividad, ano, periodo)
        End Function

        ''' <summary>
        ''' Twenty-one arguments are forwarded by position. Eight of them are consecutive Decimals,
        ''' so reordering any two compiles and sends wrong amounts. impreso and para_llevar are
        ''' single Char values, not Booleans, so the caller chooses the character that stands for
        ''' each state and the service interprets it.
        ''' </summary>
        Public Function ProcesoPedidoFactura(id_cliente_ws As Integer, id_facturaPV As Integer, codigo_producto As String, nom_localizacion As String, descripcion_producto As String, mesa_id As String, cant As Decimal, cant_no_impresa As Decimal, cantidad_preparada As Decimal, cantidad_no_preparada As Decimal, cantidad_para_llevar As Decimal, cantidad_para_no_llevar As Decimal, observaciones As String, estadoPedido As String, impreso As Char, para_llevar As Char, monto_total_linea As Decimal, monto_total_linea_no_impreso As Decimal, nombre_cliente As String, Usuario As String, ZonaHoraria As String) As String Implements FentabexToolsService.ProcesoPedidoFactura
            Return MyBase.Channel.ProcesoPedidoFactura(id_cliente_ws, id_facturaPV, codigo_producto, nom_localizacion, descripcion_producto, mesa_id, cant, cant_no_impresa, cantidad_preparada, cantidad_no_preparada, cantidad_para_llevar, cantidad_para_no_llevar, observaciones, estadoPedido, impreso, para_llevar, monto_total_linea, monto_total_linea_no_impreso, nombre_cliente, Usuario, ZonaHoraria)
        End Function

        ''' <summary>
        ''' Async twin of ProcesoPedidoFactura; the String reply arrives as the Task's result.
        ''' </summary>
        Public Function ProcesoPedidoFacturaAsync(id_cliente_ws As Integer, id_facturaPV As Integer, codigo_producto As String, nom_localizacion As String, descripcion_producto As String, mesa_id As String, cant As Decimal, cant_no_impresa As Decimal, cantidad_preparada As Decimal, cantidad_no_preparada As Decimal, cantidad_para_llevar As Decimal, cantidad_para_no_llevar As Decimal, observaciones As String, estadoPedido As String, impreso As Char, para_llevar As Char, monto_total_linea As Decimal, monto_total_linea_no_impreso As Decimal, nombre_cliente As String, Usuario As String, ZonaHoraria As String) As System.Threading.Tasks.Task(Of String) Implements FentabexToolsService.ProcesoPedidoFacturaAsync
            Return MyBase.Channel.ProcesoPedidoFacturaAsync(id_cliente_ws, id_facturaPV, codigo_producto, nom_localizacion, descripcion_producto, mesa_id, cant, cant_no_impresa, cantidad_preparada, cantidad_no_preparada, cantidad_para_llevar, cantidad_para_no_llevar, observaciones, estadoPedido, impreso, para_llevar, monto_total_linea, monto_total_linea_no_impreso, nombre_cliente, Usuario, ZonaHoraria)
        End Function

        ''' <summary>
        ''' Here the take-away flag is a Boolean, while ProcesoPedidoFactura takes it as a Char, so
        ''' callers moving between the two operations must convert it themselves. id_documentoPV and
        ''' id_mesa are plain Integers in this operation, unlike the nullable id_mesa elsewhere.
        ''' </summary>
        Public Function ProcesoPedidoFacturaDetallesCache(id_cliente_ws As Integer, UsuarioUbicacion As String, id_documentoPV As Integer, id_mesa As Integer, chkParaLlevar As Boolean, tbxObservacionesPedido As String, txtnombreCliente As String, codUltimoProductoAgregado As String, Usuario As String, ZonaHoraria As String) As Boolean Implements FentabexToolsService.ProcesoPedidoFacturaDetallesCache
            Return MyBase.Channel.ProcesoPedidoFacturaDetallesCache(id_cliente_ws, UsuarioUbicacion, id_documentoPV, id_mesa, chkParaLlevar, tbxObservacionesPedido, txtnombreCliente, codUltimoProductoAgregado, Usuario, ZonaHoraria)
        End Function

        Public Function ProcesoPedidoFacturaDetallesCacheAsync(id_cliente_ws As Integer, UsuarioUbicacion As String, id_documentoPV As Integer, id_mesa As Integer, chkParaLlevar As Boolean, tbxObservacionesPedido As String, txtnombreCliente As String, codUltimoProductoAgregado As String, Usuario As String, ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean) Implements FentabexToolsService.ProcesoPedidoFacturaDetallesCacheAsync
            Return MyBase.Channel.ProcesoPedidoFacturaDetallesCacheAsync(id_cliente_ws, UsuarioUbicacion, id_documentoPV, id_mesa, chkParaLlevar, tbxObservacionesPedido, txtnombreCliente, codUltimoProductoAgregado, Usuario, ZonaHoraria)
        End Function

        ''' <summary>
        ''' Forwards free-text aclaraciones unchanged; length limits, if any, apply only on the
        ''' service side.
        ''' </summary>
        Public Function GuardarAclaracionProductoPedido(id_cliente_ws As Integer, id_facturaPV As Integer, nom_localizacion As String, codigo_producto As String, aclaraciones As String, usuario As String, ZonaHoraria As String) As Boolean Implements FentabexToolsService.GuardarAclaracionProductoPedido
            Return MyBase.Channel.GuardarAclaracionProductoPedido(id_cliente_ws, id_facturaPV, nom_localizacion, codigo_producto, aclaraciones, usuario, ZonaHoraria)
        End Function

        Public Function GuardarAclaracionProductoPedidoAsync(id_cliente_ws As Integer, id_facturaPV As Integer, nom_localizacion As String, codigo_producto As String, aclaraciones As String, usuario As String, ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean) Implements FentabexToolsService.GuardarAclaracionProductoPedidoAsync
            Return MyBase.Channel.GuardarAclaracionProductoPedidoAsync(id_cliente_ws, id_facturaPV, nom_localizacion, codigo_producto, aclaraciones, usuario, ZonaHoraria)
        End Function

        ''' <summary>
        ''' nombre_tipo_print is passed as text and selects nothing in this layer; the DataSet is
        ''' returned as the service shapes it.
        ''' </summary>
        Public Function SelectPedidosPorFactura(id_cliente_ws As Integer, id_facturaPV As Integer, nom_localizacion As String, nombre_tipo_print As String) As System.Data.DataSet Implements FentabexToolsService.SelectPedidosPorFactura
            Return MyBase.Channel.SelectPedidosPorFactura(id_cliente_ws, id_facturaPV, nom_localizacion, nombre_tipo_print)
        End Function

        Public Function SelectPedidosPorFacturaAsync(id_cliente_ws As Integer, id_facturaPV As Integer, nom_localizacion As String, nombre_tipo_print As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements FentabexToolsService.SelectPedidosPorFacturaAsync
            Return MyBase.Channel.SelectPedidosPorFacturaAsync(id_cliente_ws, id_facturaPV, nom_localizacion, nombre_tipo_print)
        End Function

        ''' <summary>
        ''' id_mesa is nullable: Nothing sends null, which is not the same request as 0. The date
        ''' bounds are Strings and are not checked here.
        ''' </summary>
        Public Function SelectPedidosNuevos(id_cliente_ws As Integer, nom_localizacion As String, id_mesa As System.Nullable(Of Integer), fecha_ini As String, fecha_fin As String) As System.Data.DataSet Implements FentabexToolsService.SelectPedidosNuevos
            Return MyBase.Channel.SelectPedidosNuevos(id_cliente_ws, nom_localizacion, id_mesa, fecha_ini, fecha_fin)
        End Function

        Public Function SelectPedidosNuevosAsync(id_cliente_ws As Integer, nom_localizacion As String, id_mesa As System.Nullable(Of Integer), fecha_ini As String, fecha_fin As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements FentabexToolsService.SelectPedidosNuevosAsync
            Return MyBase.Channel.SelectPedidosNuevosAsync(id_cliente_ws, nom_localizacion, id_mesa, fecha_ini, fecha_fin)
        End Function

        ''' <summary>
        ''' Same arguments as SelectPedidosNuevos plus a busqueda string, forwarded untouched even
        ''' when empty or Nothing.
        ''' </summary>
        Public Function SelectPedidosEnEspera(id_cliente_ws As Integer, nom_localizacion As String, id_mesa As System.Nullable(Of Integer), fecha_ini As String, fecha_fin As String, busqueda As String) As System.Data.DataSet Implements FentabexToolsService.SelectPedidosEnEspera
            Return MyBase.Channel.SelectPedidosEnEspera(id_cliente_ws, nom_localizacion, id_mesa, fecha_ini, fecha_fin, busqueda)
        End Function

        Public Function SelectPedidosEnEsperaAsync(id_cliente_ws As Integer, nom_localizacion As String, id_mesa As System.Nullable(Of Integer), fecha_ini As String, fecha_fin As String, busqueda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements FentabexToolsService.SelectPedidosEnEsperaAsync
            Return MyBase.Channel.SelectPedidosEnEsperaAsync(id_cliente_ws, nom_localizacion, id_mesa, fecha_ini, fecha_fin, busqueda)
        End Function

        ''' <summary>
        ''' id_mesa is nullable, so a line can be sent without a table value; estadoPedido is free
        ''' text, so any state value the caller builds is sent and only the service can reject it.
        ''' </summary>
        Public Function ActualizarEstadoLineaPedido(id_cliente_ws As Integer, nom_localizacion As String, id_facturaPV As Integer, id_mesa As System.Nullable(Of Integer), codigo_producto As String, estadoPedido As String, Usuario As String, ZonaHoraria As String) As String Implements FentabexToolsService.ActualizarEstadoLineaPedido
            Return MyBase.Channel.ActualizarEstadoLineaPedido(id_cliente_ws, nom_localizacion, id_facturaPV, id_mesa, codigo_producto, estadoPedido, Usuario, ZonaHoraria)
        End Function

        Public Function ActualizarEstadoLineaPedidoAsync(id_cliente_ws As Integer, nom_localizacion As String, id_facturaPV As Integer, id_mesa As System.Nullable(Of Integer), codigo_producto As String, estadoPedido As String, Usuario As String, ZonaHoraria As String) As System.Threading.Tasks.Task(Of String) Implements FentabexToolsService.ActualizarEstadoLineaPedidoAsync
            Return MyBase.Channel.ActualizarEstadoLineaPedidoAsync(id_cliente_ws, nom_localizacion, id_facturaPV, id_mesa, codigo_producto, estadoPedido, Usuario, ZonaHoraria)
        End Function

        ''' <summary>
        ''' Same as ActualizarEstadoLineaPedido without a product code, so the state change is
        ''' requested for the whole order the ids identify.
        ''' </summary>
        Public Function ActualizarEstadoPedido(id_cliente_ws As Integer, nom_localizacion As String, id_facturaPV As Integer, id_mesa As System.Nullable(Of Integer), estadoPedido As String, Usuario As String, ZonaHoraria As String) As String Implements FentabexToolsService.ActualizarEstadoPedido
            Return MyBase.Channel.ActualizarEstadoPedido(id_cliente_ws, nom_localizacion, id_facturaPV, id_mesa, estadoPedido, Usuario, ZonaHoraria)
        End Function

        Public Function ActualizarEstadoPedidoAsync(id_cliente_ws As Integer, nom_localizacion As String, id_facturaPV As Integer, id_mesa As System.Nullable(Of Integer), estadoPedido As String, Usuario As String, ZonaHoraria As String) As System.Threading.Tasks.Task(Of String) Implements FentabexToolsService.ActualizarEstadoPedidoAsync
            Return MyBase.Channel.ActualizarEstadoPedidoAsync(id_cliente_ws, nom_localizacion, id_facturaPV, id_mesa, estadoPedido, Usuario, ZonaHoraria)
        End Function

        ''' <summary>
        ''' Returns a DataSet rather than a Boolean, so callers decide ownership by reading its
        ''' tables.
        ''' </summary>
        Public Function VerificarFacturaPerteneceTienda(id_cliente_ws As Integer, idFacturaPV As Integer, nom_localizacion As String) As System.Data.DataSet Implements FentabexToolsService.VerificarFacturaPerteneceTienda
            Return MyBase.Channel.VerificarFacturaPerteneceTienda(id_cliente_ws, idFacturaPV, nom_localizacion)
        End Function

        Public Function VerificarFacturaPerteneceTiendaAsync(id_cliente_ws As Integer, idFacturaPV As Integer, nom_localizacion As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements FentabexToolsService.VerificarFacturaPerteneceTiendaAsync
            Return MyBase.Channel.VerificarFacturaPerteneceTiendaAsync(id_cliente_ws, idFacturaPV, nom_localizacion)
        End Function

        ''' <summary>
        ''' Removes one line by product code; id_mesa is nullable and Nothing is sent as null.
        ''' </summary>
        Public Function EliminarLineaPedido(id_cliente_ws As Integer, id_facturaPV As Integer, id_mesa As System.Nullable(Of Integer), codigo_producto As String, nom_localizacion As String, Usuario As String, ZonaHoraria As String) As String Implements FentabexToolsService.EliminarLineaPedido
            Return MyBase.Channel.EliminarLineaPedido(id_cliente_ws, id_facturaPV, id_mesa, codigo_producto, nom_localizacion, Usuario, ZonaHoraria)
        End Function

        Public Function EliminarLineaPedidoAsync(id_cliente_ws As Integer, id_facturaPV As Integer, id_mesa As System.Nullable(Of Integer), codigo_producto As String, nom_localizacion As String, Usuario As String, ZonaHoraria As String) As System.Threading.Tasks.Task(Of String) Implements FentabexToolsService.EliminarLineaPedidoAsync
            Return MyBase.Channel.EliminarLineaPedidoAsync(id_cliente_ws, id_facturaPV, id_mesa, codigo_producto, nom_localizacion, Usuario, ZonaHoraria)
        End Function

        ''' <summary>
        ''' Takes no table or product argument, only the order, location, user and time zone.
        ''' </summary>
        Public Function EliminarPedidoCompleto(id_cliente_ws As Integer, id_facturaPV As Integer, nom_localizacion As String, Usuario As String, ZonaHoraria As String) As String Implements FentabexToolsService.EliminarPedidoCompleto
            Return MyBase.Channel.EliminarPedidoCompleto(id_cliente_ws, id_facturaPV, nom_localizacion, Usuario, ZonaHoraria)
        End Function

        Public Function EliminarPedidoCompletoAsync(id_cliente_ws As Integer, id_facturaPV As Integer, nom_localizacion As String, Usuario As String, ZonaHoraria As String) As System.Threading.Tasks.Task(Of String) Implements FentabexToolsService.EliminarPedidoCompletoAsync
            Return MyBase.Channel.EliminarPedidoCompletoAsync(id_cliente_ws, id_facturaPV, nom_localizacion, Usuario, ZonaHoraria)
        End Function

        ''' <summary>
        ''' Parameterless; returns a DataTable directly.
        ''' </summary>
        Public Function SelectClientesParaProcesarDeclaraciones() As System.Data.DataTable Implements FentabexToolsService.SelectClientesParaProcesarDeclaraciones
            Return MyBase.Channel.SelectClientesParaProcesarDeclaraciones
        End Function

        Public Function SelectClientesParaProcesarDeclaracionesAsync() As System.Threading.Tasks.Task(Of System.Data.DataTable) Implements FentabexToolsService.SelectClientesParaProcesarDeclaracionesAsync
            Return MyBase.Channel.SelectClientesParaProcesarDeclaracionesAsync
        End Function

        ''' <summary>
        ''' Parameterless job trigger; the call blocks until the service replies with its Boolean,
        ''' so the binding's send timeout bounds how long a slow run can take before
        ''' TimeoutException.
        ''' </summary>
        Public Function ProcesarDeclaracionesClientesJob() As Boolean Implements FentabexToolsService.ProcesarDeclaracionesClientesJob
            Return MyBase.Channel.ProcesarDeclaracionesClientesJob
        End Function

        ''' <summary>
        ''' Async twin; the caller is not blocked, but the same timeout still applies to the
        ''' underlying call.
        ''' </summary>
        Public Function ProcesarDeclaracionesClientesJobAsync() As System.Threading.Tasks.Task(Of Boolean) Implements FentabexToolsService.ProcesarDeclaracionesClientesJobAsync
            Return MyBase.Channel.ProcesarDeclaracionesClientesJobAsync
        End Function

        ''' <summary>
        ''' Same trigger as ProcesarDeclaracionesClientesJob, scoped by a client id.
        ''' </summary>
        Public Function ProcesarDeclaracionesClientesPeriodoJob(id_cliente_ws As Integer) As Boolean Implements FentabexToolsService.ProcesarDeclaracionesClientesPeriodoJob
            Return MyBase.Channel.ProcesarDeclaracionesClientesPeriodoJob(id_cliente_ws)
        End Function

        Public Function ProcesarDeclaracionesClientesPeriodoJobAsync(id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of Boolean) Implements FentabexToolsService.ProcesarDeclaracionesClientesPeriodoJobAsync
            Return MyBase.Channel.ProcesarDeclaracionesClientesPeriodoJobAsync(id_cliente_ws)
        End Function

        ''' <summary>
        ''' Dates and condicion_hacienda go out as Strings without validation or parsing.
        ''' </summary>
        Public Function SelectReporteHistoricoVentas(id_cliente_ws As Integer, Fecha_ini As String, Fecha_fin As String, condicion_hacienda As String) As System.Data.DataSet Implements FentabexToolsService.SelectReporteHistoricoVentas
            Return MyBase.Channel.SelectReporteHistoricoVentas(id_cliente_ws, Fecha_ini, Fecha_fin, condicion_hacienda)
        End Function

        Public Function SelectReporteHistoricoVentasAsync(id_cliente_ws As Integer, Fecha_ini As String, Fecha_fin As String, condicion_hacienda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements FentabexToolsService.SelectReporteHistoricoVentasAsync
            Return MyBase.Channel.SelectReporteHistoricoVentasAsync(id_cliente_ws, Fecha_ini, Fecha_fin, condicion_hacienda)
        End Function

        ''' <summary>
        ''' Same four arguments as SelectReporteHistoricoVentas; only the operation invoked differs.
        ''' </summary>
        Public Function SelectReporteHistoricoNC(id_cliente_ws As Integer, Fecha_ini As String, Fecha_fin As String, condicion_hacienda As String) As System.Data.DataSet Implements FentabexToolsService.SelectReporteHistoricoNC
            Return MyBase.Channel.SelectReporteHistoricoNC(id_cliente_ws, Fecha_ini, Fecha_fin, condicion_hacienda)
        End Function

        Public Function SelectReporteHistoricoNCAsync(id_cliente_ws As Integer, Fecha_ini As String, Fecha_fin As String, condicion_hacienda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements FentabexToolsService.SelectReporteHistoricoNCAsync
            Return MyBase.Channel.SelectReporteHistoricoNCAsync(id_cliente_ws, Fecha_ini, Fecha_fin, condicion_hacienda)
        End Function

        ''' <summary>
        ''' Same argument pattern as the other history reports.
        ''' </summary>
        Public Function SelectReporteHistoricoND(id_cliente_ws As Integer, Fecha_ini As String, Fecha_fin As String, condicion_hacienda As String) As System.Data.DataSet Implements FentabexToolsService.SelectReporteHistoricoND
            Return MyBase.Channel.SelectReporteHistoricoND(id_cliente_ws, Fecha_ini, Fecha_fin, condicion_hacienda)
        End Function

        Public Function SelectReporteHistoricoNDAsync(id_cliente_ws As Integer, Fecha_ini As String, Fecha_fin As String, condicion_hacienda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements FentabexToolsService.SelectReporteHistoricoNDAsync
            Return MyBase.Channel.SelectReporteHistoricoNDAsync(id_cliente_ws, Fecha_ini, Fecha_fin, condicion_hacienda)
        End Function

        ''' <summary>
        ''' Same four arguments as the other history reports; only a blocking form is declared for
        ''' this operation in the class.
        ''' </summary>
        Public Function SelectReporteHistoricoComprasProveedores(id_cliente_ws As Integer, Fecha_ini As String, Fecha_fin As String, condicion_hacienda As String) As System.Data.DataSet Implements FentabexToolsService.SelectReporteHistoricoComprasProveedores
            Return MyBase.Channel.SelectReporteHistoricoComprasProveedores(id_cliente_ws, Fecha_ini, Fecha_fin, condicion_hacienda)
        End Function
    End Class

End Namespace
