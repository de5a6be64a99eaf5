' Each public method here hands its arguments, unchanged and in the same order, to the matching
' operation of the channel that System.ServiceModel.ClientBase exposes through MyBase.Channel, and
' returns what that operation returns, with no validation, conversion, rounding or caching on this
' side. Most methods come in pairs: a blocking form returning a DataSet, DataTable, String,
' Integer, Decimal or Boolean, and an Async form returning a Task of the same type. The one piece
' of state they share is that channel, which ClientBase opens on first use; once it faults, later
' calls on the same instance fail, so callers abort it and create a new client. Position is the
' only link between these parameters and the contract's fields, so reordering two parameters of
' the same type still compiles but sends values into the wrong fields.
Namespace WSwolkPV
    
    Partial Public Class FentabexToolsServiceClient
        Inherits System.ServiceModel.ClientBase(Of ValraVo.WSwolkPV.FentabexToolsService)
        Implements ValraVo.WSwolkPV.FentabexToolsService
        
        ''' <summary>
        ''' Sends all eighteen arguments positionally and returns the service's DataSet untouched,
        ''' so the caller must check which tables and columns came back. The thirteen String
        ''' parameters from nombre through ZonaHoraria sit back to back, so swapping for example
        ''' email and telefono, or Usuario and ZonaHoraria, compiles without a warning and stores
        ''' the wrong data. Both Integer ids, id_cliente_ws first and id_cliente_virtual fifth, are
        ''' equally easy to exchange. Any edit here must keep the order of the contract method
        ''' exactly.
        ''' </summary>
        Public Function TiendaVirtualAgregarEditarClientes(ByVal id_cliente_ws As Integer, ByVal nom_localizacion_virtual As String, ByVal nom_localizacion_origen As String, ByVal identificacion_cliente As String, ByVal id_cliente_virtual As Integer, ByVal nombre As String, ByVal apellido As String, ByVal empresa As String, ByVal email As String, ByVal contrasena As String, ByVal telefono As String, ByVal pais As String, ByVal codigo_postal As String, ByVal direccion As String, ByVal ciudad As String, ByVal estado As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.TiendaVirtualAgregarEditarClientes
            Return MyBase.Channel.TiendaVirtualAgregarEditarClientes(id_cliente_ws, nom_localizacion_virtual, nom_localizacion_origen, identificacion_cliente, id_cliente_virtual, nombre, apellido, empresa, email, contrasena, telefono, pais, codigo_postal, direccion, ciudad, estado, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Returns the channel's Task without awaiting it, so a fault or communication error from
        ''' the service appears where the caller awaits the Task, not inside this method. The
        ''' argument list and order must stay identical to the blocking form above; the two are
        ''' changed together.
        ''' </summary>
        Public Function TiendaVirtualAgregarEditarClientesAsync(ByVal id_cliente_ws As Integer, ByVal nom_localizacion_virtual As String, ByVal nom_localizacion_origen As String, ByVal identificacion_cliente As String, ByVal id_cliente_virtual As Integer, ByVal nombre As String, ByVal apellido As String, ByVal empresa As String, ByVal email As String, ByVal contrasena As String, ByVal telefono As String, ByVal pais As String, ByVal codigo_postal As String, ByVal direccion As String, ByVal ciudad As String, ByVal estado As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.TiendaVirtualAgregarEditarClientesAsync
            Return MyBase.Channel.TiendaVirtualAgregarEditarClientesAsync(id_cliente_ws, nom_localizacion_virtual, nom_localizacion_origen, identificacion_cliente, id_cliente_virtual, nombre, apellido, empresa, email, contrasena, telefono, pais, codigo_postal, direccion, ciudad, estado, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' The CustomerBilling and CustomerShipping objects are serialized into the request by the
        ''' channel, so in this blocking form any change the caller makes to them after the call
        ''' returns does not reach the service. The two Integer ids are first and fifth, with other
        ''' types between them, yet swapping id_cliente_ws with id_cliente_virtual would still
        ''' compile. Usuario precedes ZonaHoraria here, as in most methods of this class.
        ''' </summary>
        Public Function TiendaVirtualEditarClientesBillingShipping(ByVal id_cliente_ws As Integer, ByVal nom_localizacion_virtual As String, ByVal billingData As ValraVo.WSwolkPV.CustomerBilling, ByVal shippingData As ValraVo.WSwolkPV.CustomerShipping, ByVal id_cliente_virtual As Integer, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.TiendaVirtualEditarClientesBillingShipping
            Return MyBase.Channel.TiendaVirtualEditarClientesBillingShipping(id_cliente_ws, nom_localizacion_virtual, billingData, shippingData, id_cliente_virtual, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Same forwarding as the blocking form. Because the Task is returned unawaited, leaving
        ''' billingData and shippingData unchanged until it completes avoids depending on when the
        ''' proxy serializes them.
        ''' </summary>
        Public Function TiendaVirtualEditarClientesBillingShippingAsync(ByVal id_cliente_ws As Integer, ByVal nom_localizacion_virtual As String, ByVal billingData As ValraVo.WSwolkPV.CustomerBilling, ByVal shippingData As ValraVo.WSwolkPV.CustomerShipping, ByVal id_cliente_virtual As Integer, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.TiendaVirtualEditarClientesBillingShippingAsync
            Return MyBase.Channel.TiendaVirtualEditarClientesBillingShippingAsync(id_cliente_ws, nom_localizacion_virtual, billingData, shippingData, id_cliente_virtual, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' The Decimal rate comes straight from the service. Nothing is cached here, so two calls
        ''' made a moment apart each make a round trip and can return different values. The three
        ''' currency codes are all Strings in the order local, global, reference; passing
        ''' moneda_global in the first slot compiles but asks the service a different question.
        ''' </summary>
        Public Function ObtenerTipoCambioPorMonedaLocalGlobalReferencia(ByVal id_cliente_ws As Integer, ByVal moneda_local As String, ByVal moneda_global As String, ByVal moneda_referencia As String) As Decimal Implements ValraVo.WSwolkPV.FentabexToolsService.ObtenerTipoCambioPorMonedaLocalGlobalReferencia
            Return MyBase.Channel.ObtenerTipoCambioPorMonedaLocalGlobalReferencia(id_cliente_ws, moneda_local, moneda_global, moneda_referencia)
        End Function
        
        ''' <summary>
        ''' Asynchronous form of the rate lookup; the Task(Of Decimal) completes with the service's
        ''' value, or faults with the communication error when awaited.
        ''' </summary>
        Public Function ObtenerTipoCambioPorMonedaLocalGlobalReferenciaAsync(ByVal id_cliente_ws As Integer, ByVal moneda_local As String, ByVal moneda_global As String, ByVal moneda_referencia As String) As System.Threading.Tasks.Task(Of Decimal) Implements ValraVo.WSwolkPV.FentabexToolsService.ObtenerTipoCambioPorMonedaLocalGlobalReferenciaAsync
            Return MyBase.Channel.ObtenerTipoCambioPorMonedaLocalGlobalReferenciaAsync(id_cliente_ws, moneda_local, moneda_global, moneda_referencia)
        End Function
        
        ''' <summary>
        ''' Forwards one line's quantity, discount, price and exemption data and returns the
        ''' service's String without parsing it. cant, descuentonew and precio are sent exactly as
        ''' given, so any rounding must happen before the call. porcentajeExoneracion is an Integer,
        ''' so a rate of 13 travels as 13 and a fractional percentage cannot be expressed through
        ''' this signature. isexonerado is a String and exoneracionImpuestoActivo a Boolean; both
        ''' are sent independently, and nothing here reconciles them.
        ''' </summary>
        Public Function ProcesoDetalleNDProveedores(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal descuentonew As Decimal, ByVal precio As Decimal, ByVal isexonerado As String, ByVal exoneracionImpuestoActivo As Boolean, ByVal codigoTipoExoneracion As String, ByVal codigoAutorizacionExoneracion As String, ByVal nombreInstitucionExoneracion As String, ByVal porcentajeExoneracion As Integer, ByVal fechaEmisionExoneracion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As String Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoDetalleNDProveedores
            Return MyBase.Channel.ProcesoDetalleNDProveedores(id_cliente_ws, id_facturaPV, codigo_producto, nom_localizacion, cant, descuentonew, precio, isexonerado, exoneracionImpuestoActivo, codigoTipoExoneracion, codigoAutorizacionExoneracion, nombreInstitucionExoneracion, porcentajeExoneracion, fechaEmisionExoneracion, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Returns the channel's Task(Of String) unawaited; parameter order matches the blocking
        ''' form and the two must change together.
        ''' </summary>
        Public Function ProcesoDetalleNDProveedoresAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal descuentonew As Decimal, ByVal precio As Decimal, ByVal isexonerado As String, ByVal exoneracionImpuestoActivo As Boolean, ByVal codigoTipoExoneracion As String, ByVal codigoAutorizacionExoneracion As String, ByVal nombreInstitucionExoneracion As String, ByVal porcentajeExoneracion As Integer, ByVal fechaEmisionExoneracion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoDetalleNDProveedoresAsync
            Return MyBase.Channel.ProcesoDetalleNDProveedoresAsync(id_cliente_ws, id_facturaPV, codigo_producto, nom_localizacion, cant, descuentonew, precio, isexonerado, exoneracionImpuestoActivo, codigoTipoExoneracion, codigoAutorizacionExoneracion, nombreInstitucionExoneracion, porcentajeExoneracion, fechaEmisionExoneracion, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' The two trailing Integers are id_documento then id_factura; exchanging them compiles but
        ''' queries a different record. The DataSet is returned exactly as the service built it.
        ''' </summary>
        Public Function SelectNDTotalesProveedores(ByVal id_cliente_ws As Integer, ByVal UsuarioUbicacion As String, ByVal id_documento As Integer, ByVal id_factura As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectNDTotalesProveedores
            Return MyBase.Channel.SelectNDTotalesProveedores(id_cliente_ws, UsuarioUbicacion, id_documento, id_factura)
        End Function
        
        ''' <summary>
        ''' Asynchronous counterpart of the totals query; errors surface when the returned Task is
        ''' awaited.
        ''' </summary>
        Public Function SelectNDTotalesProveedoresAsync(ByVal id_cliente_ws As Integer, ByVal UsuarioUbicacion As String, ByVal id_documento As Integer, ByVal id_factura As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectNDTotalesProveedoresAsync
            Return MyBase.Channel.SelectNDTotalesProveedoresAsync(id_cliente_ws, UsuarioUbicacion, id_documento, id_factura)
        End Function
        
        ''' <summary>
        ''' ubicacion is a String and num_documento an Integer, so only the first two arguments,
        ''' both identifiers of different types, are checked by the compiler against misplacement.
        ''' The product DataSet is passed back unchanged.
        ''' </summary>
        Public Function SelectProductosNDProveedoresUbicaGrid(ByVal id_cliente_ws As Integer, ByVal ubicacion As String, ByVal num_documento As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProductosNDProveedoresUbicaGrid
            Return MyBase.Channel.SelectProductosNDProveedoresUbicaGrid(id_cliente_ws, ubicacion, num_documento)
        End Function
        
        ''' <summary>
        ''' Task form of the same lookup; the DataSet is available only after the caller awaits it.
        ''' </summary>
        Public Function SelectProductosNDProveedoresUbicaGridAsync(ByVal id_cliente_ws As Integer, ByVal ubicacion As String, ByVal num_documento As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProductosNDProveedoresUbicaGridAsync
            Return MyBase.Channel.SelectProductosNDProveedoresUbicaGridAsync(id_cliente_ws, ubicacion, num_documento)
        End Function
        
        ''' <summary>
        ''' Unlike most methods in this class, ZonaHoraria comes before Usuario here. A caller
        ''' copying an argument list from, say, EliminarLineaNDProveedor, where Usuario comes first,
        ''' would send the user name as the time zone and the time zone as the user, and the
        ''' compiler would accept it because both are Strings. The Integer result is the service's,
        ''' returned as received.
        ''' </summary>
        Public Function ProcesoNDProveedores(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal nom_formaPago As String, ByVal id_codigo_referencia As String, ByVal observaciones_nc As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As Integer Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoNDProveedores
            Return MyBase.Channel.ProcesoNDProveedores(id_cliente_ws, id_facturaPV, sucursal, nro_terminal, nom_localizacion, nom_formaPago, id_codigo_referencia, observaciones_nc, ZonaHoraria, Usuario)
        End Function
        
        ''' <summary>
        ''' Asynchronous form; keeps the same ZonaHoraria-then-Usuario order as the blocking method.
        ''' </summary>
        Public Function ProcesoNDProveedoresAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal nom_formaPago As String, ByVal id_codigo_referencia As String, ByVal observaciones_nc As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As System.Threading.Tasks.Task(Of Integer) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoNDProveedoresAsync
            Return MyBase.Channel.ProcesoNDProveedoresAsync(id_cliente_ws, id_facturaPV, sucursal, nro_terminal, nom_localizacion, nom_formaPago, id_codigo_referencia, observaciones_nc, ZonaHoraria, Usuario)
        End Function
        
        ''' <summary>
        ''' Sends twenty-two arguments in contract order and returns the service's Integer.
        ''' tipo_cambio is a Decimal, the same type ObtenerTipoCambioPorMonedaLocalGlobalReferencia
        ''' returns, so that value can be passed without conversion. plazo_credito is an Integer. As
        ''' in ProcesoNDProveedores, ZonaHoraria precedes Usuario, so both methods differ from the
        ''' Usuario-first order used elsewhere in this class.
        ''' </summary>
        Public Function ProcesoNDParcialesProveedores(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_DocumentoPV As Integer, ByVal consecutivoMH As String, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal cliente As String, ByVal nom_formaPago As String, ByVal id_codigo_referencia As String, ByVal id_condicion_venta As String, ByVal plazo_credito As Integer, ByVal id_medio_pago As String, ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal observaciones As String, ByVal isguardado As String, ByVal pCodigoAfiliado As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As Integer Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoNDParcialesProveedores
            Return MyBase.Channel.ProcesoNDParcialesProveedores(id_cliente_ws, id_facturaPV, id_DocumentoPV, consecutivoMH, id_tipo_identificacion, identificacion_cliente, sucursal, nro_terminal, nom_localizacion, cliente, nom_formaPago, id_codigo_referencia, id_condicion_venta, plazo_credito, id_medio_pago, id_moneda, tipo_cambio, observaciones, isguardado, pCodigoAfiliado, ZonaHoraria, Usuario)
        End Function
        
        ''' <summary>
        ''' Returns the channel's Task(Of Integer) unawaited; its twenty-two parameters must stay
        ''' aligned with the blocking form.
        ''' </summary>
        Public Function ProcesoNDParcialesProveedoresAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_DocumentoPV As Integer, ByVal consecutivoMH As String, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal cliente As String, ByVal nom_formaPago As String, ByVal id_codigo_referencia As String, ByVal id_condicion_venta As String, ByVal plazo_credito As Integer, ByVal id_medio_pago As String, ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal observaciones As String, ByVal isguardado As String, ByVal pCodigoAfiliado As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As System.Threading.Tasks.Task(Of Integer) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoNDParcialesProveedoresAsync
            Return MyBase.Channel.ProcesoNDParcialesProveedoresAsync(id_cliente_ws, id_facturaPV, id_DocumentoPV, consecutivoMH, id_tipo_identificacion, identificacion_cliente, sucursal, nro_terminal, nom_localizacion, cliente, nom_formaPago, id_codigo_referencia, id_condicion_venta, plazo_credito, id_medio_pago, id_moneda, tipo_cambio, observaciones, isguardado, pCodigoAfiliado, ZonaHoraria, Usuario)
        End Function
        
        ''' <summary>
        ''' Returns a DataTable rather than a DataSet, so callers use the result directly instead of
        ''' selecting from a Tables collection. The only argument is the Integer pIdClienteWS.
        ''' </summary>
        Public Function SelectDocumentosSinNotaCreditoAnulacionProveedores(ByVal pIdClienteWS As Integer) As System.Data.DataTable Implements ValraVo.WSwolkPV.FentabexToolsService.SelectDocumentosSinNotaCreditoAnulacionProveedores
            Return MyBase.Channel.SelectDocumentosSinNotaCreditoAnulacionProveedores(pIdClienteWS)
        End Function
        
        ''' <summary>
        ''' Asynchronous DataTable form; the table arrives when the Task completes.
        ''' </summary>
        Public Function SelectDocumentosSinNotaCreditoAnulacionProveedoresAsync(ByVal pIdClienteWS As Integer) As System.Threading.Tasks.Task(Of System.Data.DataTable) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectDocumentosSinNotaCreditoAnulacionProveedoresAsync
            Return MyBase.Channel.SelectDocumentosSinNotaCreditoAnulacionProveedoresAsync(pIdClienteWS)
        End Function
        
        ''' <summary>
        ''' Fecha_ini and Fecha_fin are Strings and are not parsed here, so their format is whatever
        ''' the caller produces. A caller that builds them with DateTime.ToString() gets the current
        ''' culture's format, and that exact text is what the service receives. The five String
        ''' filters follow the Integer id in a fixed order that must not be rearranged.
        ''' </summary>
        Public Function SelectDocumentosSinNotaCreditoAnulFiltronProve(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal CondicionVenta As String, ByVal Moneda As String, ByVal FiltroCodiPro As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectDocumentosSinNotaCreditoAnulFiltronProve
            Return MyBase.Channel.SelectDocumentosSinNotaCreditoAnulFiltronProve(id_cliente_ws, Fecha_ini, Fecha_fin, CondicionVenta, Moneda, FiltroCodiPro)
        End Function
        
        ''' <summary>
        ''' Same filters as the blocking form; a fault in the query surfaces when the Task is
        ''' awaited.
        ''' </summary>
        Public Function SelectDocumentosSinNotaCreditoAnulFiltronProveAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal CondicionVenta As String, ByVal Moneda As String, ByVal FiltroCodiPro As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectDocumentosSinNotaCreditoAnulFiltronProveAsync
            Return MyBase.Channel.SelectDocumentosSinNotaCreditoAnulFiltronProveAsync(id_cliente_ws, Fecha_ini, Fecha_fin, CondicionVenta, Moneda, FiltroCodiPro)
        End Function
        
        ''' <summary>
        ''' Single-argument DataTable query; like SelectDocumentosSinNotaCreditoAnulacionProveedores
        ''' it takes pIdClienteWS and returns a table rather than a DataSet.
        ''' </summary>
        Public Function SelectNCSinNotaDebitoAnulacionProvee(ByVal pIdClienteWS As Integer) As System.Data.DataTable Implements ValraVo.WSwolkPV.FentabexToolsService.SelectNCSinNotaDebitoAnulacionProvee
            Return MyBase.Channel.SelectNCSinNotaDebitoAnulacionProvee(pIdClienteWS)
        End Function
        
        ''' <summary>
        ''' Asynchronous DataTable form; the Task completes with the table or faults with the
        ''' communication error.
        ''' </summary>
        Public Function SelectNCSinNotaDebitoAnulacionProveeAsync(ByVal pIdClienteWS As Integer) As System.Threading.Tasks.Task(Of System.Data.DataTable) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectNCSinNotaDebitoAnulacionProveeAsync
            Return MyBase.Channel.SelectNCSinNotaDebitoAnulacionProveeAsync(pIdClienteWS)
        End Function
        
        ''' <summary>
        ''' Same argument layout as SelectDocumentosSinNotaCreditoAnulFiltronProve: an Integer id
        ''' followed by five Strings, with dates passed as unparsed text. Because the layouts match,
        ''' an argument list can be shared between the two, as long as each keeps this order.
        ''' </summary>
        Public Function SelectNCSinNotaDebitoAnulacionProveeFiltro(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal CondicionVenta As String, ByVal Moneda As String, ByVal FiltroCodiPro As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectNCSinNotaDebitoAnulacionProveeFiltro
            Return MyBase.Channel.SelectNCSinNotaDebitoAnulacionProveeFiltro(id_cliente_ws, Fecha_ini, Fecha_fin, CondicionVenta, Moneda, FiltroCodiPro)
        End Function
        
        ''' <summary>
        ''' Task form of the filtered query; arguments keep the blocking method's order.
        ''' </summary>
        Public Function SelectNCSinNotaDebitoAnulacionProveeFiltroAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal CondicionVenta As String, ByVal Moneda As String, ByVal FiltroCodiPro As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectNCSinNotaDebitoAnulacionProveeFiltroAsync
            Return MyBase.Channel.SelectNCSinNotaDebitoAnulacionProveeFiltroAsync(id_cliente_ws, Fecha_ini, Fecha_fin, CondicionVenta, Moneda, FiltroCodiPro)
        End Function
        
        ''' <summary>
        ''' Adds Usuario as the seventh and last argument, after FiltroCodiPro.
        ''' SelecthistoricoVentasXLocalizacion instead places UsuarioUbicacion before FiltroCodiPro,
        ''' so lists copied between the two must be reordered.
        ''' </summary>
        Public Function SelecthistoricoNDProveedores(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal CondicionVenta As String, ByVal Moneda As String, ByVal FiltroCodiPro As String, ByVal Usuario As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelecthistoricoNDProveedores
            Return MyBase.Channel.SelecthistoricoNDProveedores(id_cliente_ws, Fecha_ini, Fecha_fin, CondicionVenta, Moneda, FiltroCodiPro, Usuario)
        End Function
        
        ''' <summary>
        ''' Asynchronous form of the history query; Usuario stays last.
        ''' </summary>
        Public Function SelecthistoricoNDProveedoresAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal CondicionVenta As String, ByVal Moneda As String, ByVal FiltroCodiPro As String, ByVal Usuario As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelecthistoricoNDProveedoresAsync
            Return MyBase.Channel.SelecthistoricoNDProveedoresAsync(id_cliente_ws, Fecha_ini, Fecha_fin, CondicionVenta, Moneda, FiltroCodiPro, Usuario)
        End Function
        
        ''' <summary>
        ''' Takes only the client id and Usuario, with no date or filter arguments, and returns the
        ''' DataSet as the service produces it.
        ''' </summary>
        Public Function SelecthistoricoNDProveedoresInicial(ByVal id_cliente_ws As Integer, ByVal Usuario As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelecthistoricoNDProveedoresInicial
            Return MyBase.Channel.SelecthistoricoNDProveedoresInicial(id_cliente_ws, Usuario)
        End Function
        
        ''' <summary>
        ''' Task form of the initial history query.
        ''' </summary>
        Public Function SelecthistoricoNDProveedoresInicialAsync(ByVal id_cliente_ws As Integer, ByVal Usuario As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelecthistoricoNDProveedoresInicialAsync
            Return MyBase.Channel.SelecthistoricoNDProveedoresInicialAsync(id_cliente_ws, Usuario)
        End Function
        
        ''' <summary>
        ''' Passes eight arguments: two Integers, id_facturaPV then id_documento, followed by
        ''' location Strings and then Usuario before ZonaHoraria. The DataSet result is not
        ''' inspected here, so whether anything was removed must be read from what the service
        ''' returns.
        ''' </summary>
        Public Function EliminarNDPROVEEDORESTemporal(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_documento As Integer, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.EliminarNDPROVEEDORESTemporal
            Return MyBase.Channel.EliminarNDPROVEEDORESTemporal(id_cliente_ws, id_facturaPV, id_documento, sucursal, nro_terminal, nom_localizacion, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Asynchronous form; same argument order, and the DataSet arrives when the Task completes.
        ''' </summary>
        Public Function EliminarNDPROVEEDORESTemporalAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_documento As Integer, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.EliminarNDPROVEEDORESTemporalAsync
            Return MyBase.Channel.EliminarNDPROVEEDORESTemporalAsync(id_cliente_ws, id_facturaPV, id_documento, sucursal, nro_terminal, nom_localizacion, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' cant is a Decimal sent as given, so a quantity such as 2.5 reaches the service
        ''' unrounded. The String result is returned without being parsed; callers that need a
        ''' status must interpret it themselves.
        ''' </summary>
        Public Function EliminarLineaNDProveedor(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_documento As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal Usuario As String, ByVal ZonaHoraria As String) As String Implements ValraVo.WSwolkPV.FentabexToolsService.EliminarLineaNDProveedor
            Return MyBase.Channel.EliminarLineaNDProveedor(id_cliente_ws, id_facturaPV, id_documento, codigo_producto, nom_localizacion, cant, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Task(Of String) form of the line removal; errors appear on await.
        ''' </summary>
        Public Function EliminarLineaNDProveedorAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_documento As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.EliminarLineaNDProveedorAsync
            Return MyBase.Channel.EliminarLineaNDProveedorAsync(id_cliente_ws, id_facturaPV, id_documento, codigo_producto, nom_localizacion, cant, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Two arguments, the client id and UsuarioUbicacion; the full product DataSet for that
        ''' location comes back unchanged.
        ''' </summary>
        Public Function SelectProductosPVXUBICACIONFULL(ByVal id_cliente_ws As Integer, ByVal UsuarioUbicacion As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProductosPVXUBICACIONFULL
            Return MyBase.Channel.SelectProductosPVXUBICACIONFULL(id_cliente_ws, UsuarioUbicacion)
        End Function
        
        ''' <summary>
        ''' Asynchronous form of the full product query.
        ''' </summary>
        Public Function SelectProductosPVXUBICACIONFULLAsync(ByVal id_cliente_ws As Integer, ByVal UsuarioUbicacion As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProductosPVXUBICACIONFULLAsync
            Return MyBase.Channel.SelectProductosPVXUBICACIONFULLAsync(id_cliente_ws, UsuarioUbicacion)
        End Function
        
        ''' <summary>
        ''' pPagaCon and pVuelto are adjacent Decimals, so swapping them compiles and prints amounts
        ''' exchanged. pReimpresion is passed through as given, so the same vid_facturaPV can be
        ''' requested with either flag value. The returned String is the service's output, handed
        ''' back as is.
        ''' </summary>
        Public Function PrintTicketNC(ByVal id_cliente_ws As Integer, ByVal vid_facturaPV As Integer, ByVal NombreUsuario As String, ByVal pPagaCon As Decimal, ByVal pVuelto As Decimal, ByVal pClave As String, ByVal pReimpresion As Boolean) As String Implements ValraVo.WSwolkPV.FentabexToolsService.PrintTicketNC
            Return MyBase.Channel.PrintTicketNC(id_cliente_ws, vid_facturaPV, NombreUsuario, pPagaCon, pVuelto, pClave, pReimpresion)
        End Function
        
        ''' <summary>
        ''' Task form of the ticket request; keeps pPagaCon before pVuelto.
        ''' </summary>
        Public Function PrintTicketNCAsync(ByVal id_cliente_ws As Integer, ByVal vid_facturaPV As Integer, ByVal NombreUsuario As String, ByVal pPagaCon As Decimal, ByVal pVuelto As Decimal, ByVal pClave As String, ByVal pReimpresion As Boolean) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.PrintTicketNCAsync
            Return MyBase.Channel.PrintTicketNCAsync(id_cliente_ws, vid_facturaPV, NombreUsuario, pPagaCon, pVuelto, pClave, pReimpresion)
        End Function
        
        ''' <summary>
        ''' Six Decimals sit in a row: montcierre, saldocaja, balance, apertur, totalgasto,
        ''' totalventas. None are computed or compared here, so a caller passing 500 as apertur and
        ''' 1200 as totalventas gets exactly those numbers sent, and swapping any two compiles
        ''' silently. Fecha_ini is a String sent without parsing.
        ''' </summary>
        Public Function TicketCierreGeneralWeb(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Usuario As String, ByVal montcierre As Decimal, ByVal saldocaja As Decimal, ByVal balance As Decimal, ByVal apertur As Decimal, ByVal totalgasto As Decimal, ByVal totalventas As Decimal, ByVal ZonaHoraria As String, ByVal pReimpresion As Boolean) As String Implements ValraVo.WSwolkPV.FentabexToolsService.TicketCierreGeneralWeb
            Return MyBase.Channel.TicketCierreGeneralWeb(id_cliente_ws, Fecha_ini, Usuario, montcierre, saldocaja, balance, apertur, totalgasto, totalventas, ZonaHoraria, pReimpresion)
        End Function
        
        ''' <summary>
        ''' Asynchronous form of the closing ticket; the six Decimals must stay in the same order as
        ''' the blocking method.
        ''' </summary>
        Public Function TicketCierreGeneralWebAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Usuario As String, ByVal montcierre As Decimal, ByVal saldocaja As Decimal, ByVal balance As Decimal, ByVal apertur As Decimal, ByVal totalgasto As Decimal, ByVal totalventas As Decimal, ByVal ZonaHoraria As String, ByVal pReimpresion As Boolean) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.TicketCierreGeneralWebAsync
            Return MyBase.Channel.TicketCierreGeneralWebAsync(id_cliente_ws, Fecha_ini, Usuario, montcierre, saldocaja, balance, apertur, totalgasto, totalventas, ZonaHoraria, pReimpresion)
        End Function
        
        ''' <summary>
        ''' UsuarioUbicacion is sixth and FiltroCodiPro seventh; both are Strings, so exchanging
        ''' them compiles but filters by the wrong value. Dates are unparsed Strings as in the other
        ''' history queries.
        ''' </summary>
        Public Function SelecthistoricoVentasXLocalizacion(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal CondicionVenta As String, ByVal Moneda As String, ByVal UsuarioUbicacion As String, ByVal FiltroCodiPro As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelecthistoricoVentasXLocalizacion
            Return MyBase.Channel.SelecthistoricoVentasXLocalizacion(id_cliente_ws, Fecha_ini, Fecha_fin, CondicionVenta, Moneda, UsuarioUbicacion, FiltroCodiPro)
        End Function
        
        ''' <summary>
        ''' Task form of the sales history query; same seven-argument order.
        ''' </summary>
        Public Function SelecthistoricoVentasXLocalizacionAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal CondicionVenta As String, ByVal Moneda As String, ByVal UsuarioUbicacion As String, ByVal FiltroCodiPro As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelecthistoricoVentasXLocalizacionAsync
            Return MyBase.Channel.SelecthistoricoVentasXLocalizacionAsync(id_cliente_ws, Fecha_ini, Fecha_fin, CondicionVenta, Moneda, UsuarioUbicacion, FiltroCodiPro)
        End Function
        
        ''' <summary>
        ''' Same seven-argument layout as SelecthistoricoVentasXLocalizacion, so an argument list
        ''' can be reused between the two unchanged.
        ''' </summary>
        Public Function SelecthistoricoNCClientesXLocalizacion(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal CondicionVenta As String, ByVal Moneda As String, ByVal UsuarioUbicacion As String, ByVal FiltroCodiPro As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelecthistoricoNCClientesXLocalizacion
            Return MyBase.Channel.SelecthistoricoNCClientesXLocalizacion(id_cliente_ws, Fecha_ini, Fecha_fin, CondicionVenta, Moneda, UsuarioUbicacion, FiltroCodiPro)
        End Function
        
        ''' <summary>
        ''' Asynchronous form; the DataSet arrives when the Task completes.
        ''' </summary>
        Public Function SelecthistoricoNCClientesXLocalizacionAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal CondicionVenta As String, ByVal Moneda As String, ByVal UsuarioUbicacion As String, ByVal FiltroCodiPro As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelecthistoricoNCClientesXLocalizacionAsync
            Return MyBase.Channel.SelecthistoricoNCClientesXLocalizacionAsync(id_cliente_ws, Fecha_ini, Fecha_fin, CondicionVenta, Moneda, UsuarioUbicacion, FiltroCodiPro)
        End Function
        
        ''' <summary>
        ''' num_documento is an Integer and TipoMovimiento a String sent as given; pReimpresion is
        ''' the final Boolean. The printed content comes back as the service's String.
        ''' </summary>
        Public Function PrintOrdenesES(ByVal id_cliente_ws As Integer, ByVal num_documento As Integer, ByVal TipoMovimiento As String, ByVal Usuario As String, ByVal ZonaHoraria As String, ByVal pReimpresion As Boolean) As String Implements ValraVo.WSwolkPV.FentabexToolsService.PrintOrdenesES
            Return MyBase.Channel.PrintOrdenesES(id_cliente_ws, num_documento, TipoMovimiento, Usuario, ZonaHoraria, pReimpresion)
        End Function
        
        ''' <summary>
        ''' Task(Of String) form of the same print request.
        ''' </summary>
        Public Function PrintOrdenesESAsync(ByVal id_cliente_ws As Integer, ByVal num_documento As Integer, ByVal TipoMovimiento As String, ByVal Usuario As String, ByVal ZonaHoraria As String, ByVal pReimpresion As Boolean) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.PrintOrdenesESAsync
            Return MyBase.Channel.PrintOrdenesESAsync(id_cliente_ws, num_documento, TipoMovimiento, Usuario, ZonaHoraria, pReimpresion)
        End Function
        
        ''' <summary>
        ''' busqueda precedes UsuarioUbicacion; both are Strings, so swapping them compiles but
        ''' sends the search text as the location. The search text is not trimmed or escaped here.
        ''' </summary>
        Public Function SelectProductosPVXFACTURAFiltro_MOVIL(ByVal id_cliente_ws As Integer, ByVal busqueda As String, ByVal UsuarioUbicacion As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProductosPVXFACTURAFiltro_MOVIL
            Return MyBase.Channel.SelectProductosPVXFACTURAFiltro_MOVIL(id_cliente_ws, busqueda, UsuarioUbicacion)
        End Function
        
        ''' <summary>
        ''' Asynchronous form of the filtered product search.
        ''' </summary>
        Public Function SelectProductosPVXFACTURAFiltro_MOVILAsync(ByVal id_cliente_ws As Integer, ByVal busqueda As String, ByVal UsuarioUbicacion As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProductosPVXFACTURAFiltro_MOVILAsync
            Return MyBase.Channel.SelectProductosPVXFACTURAFiltro_MOVILAsync(id_cliente_ws, busqueda, UsuarioUbicacion)
        End Function
        
        ''' <summary>
        ''' Unfiltered counterpart of the search above, taking only the client id and
        ''' UsuarioUbicacion.
        ''' </summary>
        Public Function SelectProductosPVXFACTURA_MOVIL(ByVal id_cliente_ws As Integer, ByVal UsuarioUbicacion As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProductosPVXFACTURA_MOVIL
            Return MyBase.Channel.SelectProductosPVXFACTURA_MOVIL(id_cliente_ws, UsuarioUbicacion)
        End Function
        
        ''' <summary>
        ''' Task form of the unfiltered product list.
        ''' </summary>
        Public Function SelectProductosPVXFACTURA_MOVILAsync(ByVal id_cliente_ws As Integer, ByVal UsuarioUbicacion As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProductosPVXFACTURA_MOVILAsync
            Return MyBase.Channel.SelectProductosPVXFACTURA_MOVILAsync(id_cliente_ws, UsuarioUbicacion)
        End Function
        
        ''' <summary>
        ''' Fifteen arguments go out in contract order and the generated String comes back
        ''' unchanged. amount is a String, not a Decimal, so the caller fixes its text; formatting
        ''' 12.5 under a culture that uses a comma yields "12,5", and that exact text is what is
        ''' sent. nro_contrato and id_factura are Integers; the remaining identifiers and return-URL
        ''' pieces are Strings, nothing here validates them, and their order must match the
        ''' contract.
        ''' </summary>
        Public Function PaypalGenerarUrlPago(ByVal baseUrl As String, ByVal moneda As String, ByVal amount As String, ByVal plataformaGenerada As String, ByVal metodoPago As String, ByVal id_cliente_ws As Integer, ByVal id_factura As Integer, ByVal cedula_cliente As String, ByVal nro_contrato As Integer, ByVal ids_entradas As String, ByVal url_return_pago As String, ByVal parameter_return_url As String, ByVal value_parameter_return_url As String, ByVal nombre_portal As String, ByVal datosadicionales As String) As String Implements ValraVo.WSwolkPV.FentabexToolsService.PaypalGenerarUrlPago
            Return MyBase.Channel.PaypalGenerarUrlPago(baseUrl, moneda, amount, plataformaGenerada, metodoPago, id_cliente_ws, id_factura, cedula_cliente, nro_contrato, ids_entradas, url_return_pago, parameter_return_url, value_parameter_return_url, nombre_portal, datosadicionales)
        End Function
        
        ''' <summary>
        ''' Asynchronous form; the amount String and the order of all fifteen arguments are the same
        ''' as in the blocking method.
        ''' </summary>
        Public Function PaypalGenerarUrlPagoAsync(ByVal baseUrl As String, ByVal moneda As String, ByVal amount As String, ByVal plataformaGenerada As String, ByVal metodoPago As String, ByVal id_cliente_ws As Integer, ByVal id_factura As Integer, ByVal cedula_cliente As String, ByVal nro_contrato As Integer, ByVal ids_entradas As String, ByVal url_return_pago As String, ByVal parameter_return_url As String, ByVal value_parameter_return_url As String, ByVal nombre_portal As String, ByVal datosadicionales As String) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.PaypalGenerarUrlPagoAsync
            Return MyBase.Channel.PaypalGenerarUrlPagoAsync(baseUrl, moneda, amount, plataformaGenerada, metodoPago, id_cliente_ws, id_factura, cedula_cliente, nro_contrato, ids_entradas, url_return_pago, parameter_return_url, value_parameter_return_url, nombre_portal, datosadicionales)
        End Function
        
        ''' <summary>
        ''' Sends six Strings in the order link, amount, name, details, address, subject, and
        ''' returns the service's Boolean. Since every parameter is a String, any reordering
        ''' compiles, so mail and asunto in particular must not be swapped.
        ''' </summary>
        Public Function PaypalEnviarQrLinkPagoMail(ByVal linkPaypal As String, ByVal amount As String, ByVal nombrecliente As String, ByVal detalles As String, ByVal mail As String, ByVal asunto As String) As Boolean Implements ValraVo.WSwolkPV.FentabexToolsService.PaypalEnviarQrLinkPagoMail
            Return MyBase.Channel.PaypalEnviarQrLinkPagoMail(linkPaypal, amount, nombrecliente, detalles, mail, asunto)
        End Function
        
        ''' <summary>
        ''' Task(Of Boolean) form of the mail request; the flag is available only after the caller
        ''' awaits it.
        ''' </summary>
        Public Function PaypalEnviarQrLinkPagoMailAsync(ByVal linkPaypal As String, ByVal amount As String, ByVal nombrecliente As String, ByVal detalles As String, ByVal mail As String, ByVal asunto As String) As System.Threading.Tasks.Task(Of Boolean) Implements ValraVo.WSwolkPV.FentabexToolsService.PaypalEnviarQrLinkPagoMailAsync
            Return MyBase.Channel.PaypalEnviarQrLinkPagoMailAsync(linkPaypal, amount, nombrecliente, detalles, mail, asunto)
        End Function
        
        ''' <summary>
        ''' All four parameters are Strings, including amount, so the amount text is sent exactly as
        ''' the caller formats it. The Boolean result is the service's answer, passed back without
        ''' interpretation.
        ''' </summary>
        Public Function ProcesarPagoPaypal(ByVal idPago As String, ByVal amount As String, ByVal idExternoPlataforma As String, ByVal ZonaHoraria As String) As Boolean Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesarPagoPaypal
            Return MyBase.Channel.ProcesarPagoPaypal(idPago, amount, idExternoPlataforma, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Asynchronous form; keeps idPago, amount, idExternoPlataforma, ZonaHoraria in that order.
        ''' </summary>
        Public Function ProcesarPagoPaypalAsync(ByVal idPago As String, ByVal amount As String, ByVal idExternoPlataforma As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesarPagoPaypalAsync
            Return MyBase.Channel.ProcesarPagoPaypalAsync(idPago, amount, idExternoPlataforma, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' monto is sent as a String while ultimoPagoId is an Integer; the String result comes back
        ''' unparsed, so callers compare or parse it themselves.
        ''' </summary>
        Public Function ConsultarEstadoPago(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal monto As String, ByVal formapago As String, ByVal ultimoPagoId As Integer) As String Implements ValraVo.WSwolkPV.FentabexToolsService.ConsultarEstadoPago
            Return MyBase.Channel.ConsultarEstadoPago(id_cliente_ws, id_facturaPV, monto, formapago, ultimoPagoId)
        End Function
        
        ''' <summary>
        ''' Task form of the status query; a caller that repeats this call only learns each new
        ''' result after awaiting that call's Task.
        ''' </summary>
        Public Function ConsultarEstadoPagoAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal monto As String, ByVal formapago As String, ByVal ultimoPagoId As Integer) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.ConsultarEstadoPagoAsync
            Return MyBase.Channel.ConsultarEstadoPagoAsync(id_cliente_ws, id_facturaPV, monto, formapago, ultimoPagoId)
        End Function
        
        ''' <summary>
        ''' id_documento_interno is an Integer followed by three location Strings; the DataSet is
        ''' returned as the service built it.
        ''' </summary>
        Public Function SelectDatosNotaCreditoTemporalRecepcion(ByVal id_cliente_ws As Integer, ByVal id_documento_interno As Integer, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectDatosNotaCreditoTemporalRecepcion
            Return MyBase.Channel.SelectDatosNotaCreditoTemporalRecepcion(id_cliente_ws, id_documento_interno, sucursal, nro_terminal, nom_localizacion)
        End Function
        
        ''' <summary>
        ''' Asynchronous form of the same lookup.
        ''' </summary>
        Public Function SelectDatosNotaCreditoTemporalRecepcionAsync(ByVal id_cliente_ws As Integer, ByVal id_documento_interno As Integer, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectDatosNotaCreditoTemporalRecepcionAsync
            Return MyBase.Channel.SelectDatosNotaCreditoTemporalRecepcionAsync(id_cliente_ws, id_documento_interno, sucursal, nro_terminal, nom_localizacion)
        End Function
        
        ''' <summary>
        ''' Forty arguments: twenty-one header fields, including documentoXML as one String and
        ''' fecha_emision unparsed, then seventeen Decimal totals, then ZonaHoraria and Usuario.
        ''' None of the totals are derived or checked here: with total_venta 100 and
        ''' total_descuentos 10, a total_venta_neta of 95 is sent just as readily as 90. Because the
        ''' seventeen Decimals are adjacent, swapping any two compiles silently. ZonaHoraria
        ''' precedes Usuario here.
        ''' </summary>
        Public Function ProcesoFacturasTemporalesRecepcion(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal consecutivoMH As String, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal sucursal As String, ByVal documentoXML As String, ByVal id_documento_interno As Integer, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal cliente As String, ByVal id_condicion_venta As String, ByVal plazo_credito As Integer, ByVal id_medio_pago As String, ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal observaciones As String, ByVal isguardado As String, ByVal codigo_actividad As String, ByVal esGasto As String, ByVal fecha_emision As String, ByVal total_servicios_gravados As Decimal, ByVal total_servicios_excentos As Decimal, ByVal total_servicios_exonerado As Decimal, ByVal total_mercancias_gravadas As Decimal, ByVal total_mercancias_excentas As Decimal, ByVal total_mercancias_exonerada As Decimal, ByVal total_gravado As Decimal, ByVal total_excento As Decimal, ByVal total_exonerado As Decimal, ByVal total_venta As Decimal, ByVal total_descuentos As Decimal, ByVal total_venta_neta As Decimal, ByVal total_impuesto As Decimal, ByVal total_otros_cargos As Decimal, ByVal total_comprobante As Decimal, ByVal total_IVA As Decimal, ByVal total_IVA_devuelto As Decimal, ByVal ZonaHoraria As String, ByVal Usuario As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoFacturasTemporalesRecepcion
            Return MyBase.Channel.ProcesoFacturasTemporalesRecepcion(id_cliente_ws, id_facturaPV, consecutivoMH, id_tipo_identificacion, identificacion_cliente, sucursal, documentoXML, id_documento_interno, nro_terminal, nom_localizacion, cliente, id_condicion_venta, plazo_credito, id_medio_pago, id_moneda, tipo_cambio, observaciones, isguardado, codigo_actividad, esGasto, fecha_emision, total_servicios_gravados, total_servicios_excentos, total_servicios_exonerado, total_mercancias_gravadas, total_mercancias_excentas, total_mercancias_exonerada, total_gravado, total_excento, total_exonerado, total_venta, total_descuentos, total_venta_neta, total_impuesto, total_otros_cargos, total_comprobante, total_IVA, total_IVA_devuelto, ZonaHoraria, Usuario)
        End Function
        
        ''' <summary>
        ''' Asynchronous form with the same forty arguments; any change to one signature must be
        ''' mirrored in the other.
        ''' </summary>
        Public Function ProcesoFacturasTemporalesRecepcionAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal consecutivoMH As String, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal sucursal As String, ByVal documentoXML As String, ByVal id_documento_interno As Integer, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal cliente As String, ByVal id_condicion_venta As String, ByVal plazo_credito As Integer, ByVal id_medio_pago As String, ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal observaciones As String, ByVal isguardado As String, ByVal codigo_actividad As String, ByVal esGasto As String, ByVal fecha_emision As String, ByVal total_servicios_gravados As Decimal, ByVal total_servicios_excentos As Decimal, ByVal total_servicios_exonerado As Decimal, ByVal total_mercancias_gravadas As Decimal, ByVal total_mercancias_excentas As Decimal, ByVal total_mercancias_exonerada As Decimal, ByVal total_gravado As Decimal, ByVal total_excento As Decimal, ByVal total_exonerado As Decimal, ByVal total_venta As Decimal, ByVal total_descuentos As Decimal, ByVal total_venta_neta As Decimal, ByVal total_impuesto As Decimal, ByVal total_otros_cargos As Decimal, ByVal total_comprobante As Decimal, ByVal total_IVA As Decimal, ByVal total_IVA_devuelto As Decimal, ByVal ZonaHoraria As String, ByVal Usuario As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoFacturasTemporalesRecepcionAsync
            Return MyBase.Channel.ProcesoFacturasTemporalesRecepcionAsync(id_cliente_ws, id_facturaPV, consecutivoMH, id_tipo_identificacion, identificacion_cliente, sucursal, documentoXML, id_documento_interno, nro_terminal, nom_localizacion, cliente, id_condicion_venta, plazo_credito, id_medio_pago, id_moneda, tipo_cambio, observaciones, isguardado, codigo_actividad, esGasto, fecha_emision, total_servicios_gravados, total_servicios_excentos, total_servicios_exonerado, total_mercancias_gravadas, total_mercancias_excentas, total_mercancias_exonerada, total_gravado, total_excento, total_exonerado, total_venta, total_descuentos, total_venta_neta, total_impuesto, total_otros_cargos, total_comprobante, total_IVA, total_IVA_devuelto, ZonaHoraria, Usuario)
        End Function
        
        ''' <summary>
        ''' cant, PrecioCompraNew, descuentonew, montoTotal and montoImpuestoNeto are five adjacent
        ''' Decimals sent as given. montoTotal is not recomputed from the quantity and price, so the
        ''' service receives whatever the caller supplies. The three supplier identification Strings
        ''' follow in the order code, number, type.
        ''' </summary>
        Public Function ProcesoDetalleFacturasTemporales(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal codigo_producto As String, ByVal nombre_producto_proveedor As String, ByVal nom_localizacion As String, ByVal unidad_medida As String, ByVal unidad_medida_comercial As String, ByVal cant As Decimal, ByVal PrecioCompraNew As Decimal, ByVal descuentonew As Decimal, ByVal montoTotal As Decimal, ByVal montoImpuestoNeto As Decimal, ByVal cod_proveedor As String, ByVal identificacion_numero_proveedor As String, ByVal identificacion_tipo_proveedor As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoDetalleFacturasTemporales
            Return MyBase.Channel.ProcesoDetalleFacturasTemporales(id_cliente_ws, id_facturaPV, codigo_producto, nombre_producto_proveedor, nom_localizacion, unidad_medida, unidad_medida_comercial, cant, PrecioCompraNew, descuentonew, montoTotal, montoImpuestoNeto, cod_proveedor, identificacion_numero_proveedor, identificacion_tipo_proveedor, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Task form of the line staging call; the argument order must stay identical to the
        ''' blocking method.
        ''' </summary>
        Public Function ProcesoDetalleFacturasTemporalesAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal codigo_producto As String, ByVal nombre_producto_proveedor As String, ByVal nom_localizacion As String, ByVal unidad_medida As String, ByVal unidad_medida_comercial As String, ByVal cant As Decimal, ByVal PrecioCompraNew As Decimal, ByVal descuentonew As Decimal, ByVal montoTotal As Decimal, ByVal montoImpuestoNeto As Decimal, ByVal cod_proveedor As String, ByVal identificacion_numero_proveedor As String, ByVal identificacion_tipo_proveedor As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoDetalleFacturasTemporalesAsync
            Return MyBase.Channel.ProcesoDetalleFacturasTemporalesAsync(id_cliente_ws, id_facturaPV, codigo_producto, nombre_producto_proveedor, nom_localizacion, unidad_medida, unidad_medida_comercial, cant, PrecioCompraNew, descuentonew, montoTotal, montoImpuestoNeto, cod_proveedor, identificacion_numero_proveedor, identificacion_tipo_proveedor, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Sends one tax entry for a line identified by id_linea; tarifa, factorIVA, monto_impuesto
        ''' and SUB_TOTAL_DESC are Decimals passed unchanged, so monto_impuesto is not recalculated
        ''' from tarifa and SUB_TOTAL_DESC here. codigo and codigotarifa are separate Strings with
        ''' tarifa between them. The Boolean returned is the service's result.
        ''' </summary>
        Public Function ProcesoImpuestoDetalleFacturaTemporal(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_linea As Integer, ByVal nom_localizacion As String, ByVal identificacion_proveedor As String, ByVal id_tipo_identificacion As String, ByVal codigo_producto As String, ByVal codigo As String, ByVal tarifa As Decimal, ByVal codigotarifa As String, ByVal factorIVA As Decimal, ByVal monto_impuesto As Decimal, ByVal SUB_TOTAL_DESC As Decimal, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoImpuestoDetalleFacturaTemporal
            Return MyBase.Channel.ProcesoImpuestoDetalleFacturaTemporal(id_cliente_ws, id_facturaPV, id_linea, nom_localizacion, identificacion_proveedor, id_tipo_identificacion, codigo_producto, codigo, tarifa, codigotarifa, factorIVA, monto_impuesto, SUB_TOTAL_DESC, Usuario, ZonaHoraria)
        End Function
    End Class
End Namespace
