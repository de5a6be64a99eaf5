' Forwards point-of-sale operations for purchase-document reception, invoice and proforma detail
' lines, composite products, user login and sessions, inventory movements, and product, payment
' and order lookups to the FentabexToolsService contract. Each operation comes as a blocking
' method and a task-returning method, and both hand their arguments straight to MyBase.Channel.
' The class keeps no fields of its own, so nothing carries over between calls except the channel
' that ClientBase manages. Results come back exactly as the service sends them: DataSet,
' DataTable, String, Integer or Boolean. Any ordering, such as logging in before other calls or
' writing a document header before its lines, is not enforced here.
Option Strict On
Option Explicit On


Namespace WSwolkPV
    
    Partial Public Class FentabexToolsServiceClient
        Inherits System.ServiceModel.ClientBase(Of ValraVo.WSwolkPV.FentabexToolsService)
        Implements ValraVo.WSwolkPV.FentabexToolsService
        
        ''' <summary>
        ''' Every member of this client passes its arguments unchanged to MyBase.Channel, the proxy
        ''' that ClientBase builds from the FentabexToolsService contract. So each call is a network
        ''' round trip, and nothing is checked on this side first. A failed call raises a WCF
        ''' exception such as CommunicationException, TimeoutException or FaultException. After a
        ''' communication failure the client can be left in the Faulted state, and it then has to be
        ''' aborted and replaced rather than reused. This method alone sends 34 positional values,
        ''' most of them Decimal totals. Option Strict cannot catch two Decimal or two String
        ''' arguments swapped by position, so any edit has to keep this order identical to the
        ''' interface.
        ''' </summary>
        Public Function ProcesoDocumentoRecepcion(ByVal pIdClienteWs As Integer, ByVal pTipoMensaje As String, ByVal pDetalleMensaje As String, ByVal pTipoDocumento As String, ByVal pClave As String, ByVal pTipoIdEmisor As String, ByVal pIdEmisor As String, ByVal pMontoImpuesto As Decimal, ByVal pMontoComprobante As Decimal, ByVal pUserName As String, ByVal pFechaEmision As String, ByVal pSucursal As String, ByVal pTerminal As String, ByVal pNombreEmisor As String, ByVal pFechaDocumento As String, ByVal vCodigoMoneda As String, ByVal vTipoCambio As Decimal, ByVal vTotalMercanciasGravadas As Decimal, ByVal vTotalServGravados As Decimal, ByVal vTotalServExentos As Decimal, ByVal vTotalMercanciasExentas As Decimal, ByVal vTotalGravado As Decimal, ByVal vTotalExento As Decimal, ByVal vTotalVenta As Decimal, ByVal vTotalDescuentos As Decimal, ByVal vTotalVentaNeta As Decimal, ByVal vCodigoActividad As String, ByVal vEsGasto As Boolean, ByVal vCondicionImpuesto As String, ByVal vPorcentajeAcreditacionImpuesto As Decimal, ByVal vTotalServExonerados As Decimal, ByVal vTotalMercanciasExoneradas As Decimal, ByVal vTotalExonerado As Decimal, ByVal vTotalOtrosCargos As Decimal) As System.Data.DataTable Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoDocumentoRecepcion
            ' The calling thread blocks until the DataTable reply arrives. On a UI thread that
            ' freezes the screen for the whole round trip, so callers that must stay responsive
            ' use the Async form below. Parameter names switch from the p prefix to the v prefix
            ' at vCodigoMoneda. All 34 values still go out as one list in one message.
            Return MyBase.Channel.ProcesoDocumentoRecepcion(pIdClienteWs, pTipoMensaje, pDetalleMensaje, pTipoDocumento, pClave, pTipoIdEmisor, pIdEmisor, pMontoImpuesto, pMontoComprobante, pUserName, pFechaEmision, pSucursal, pTerminal, pNombreEmisor, pFechaDocumento, vCodigoMoneda, vTipoCambio, vTotalMercanciasGravadas, vTotalServGravados, vTotalServExentos, vTotalMercanciasExentas, vTotalGravado, vTotalExento, vTotalVenta, vTotalDescuentos, vTotalVentaNeta, vCodigoActividad, vEsGasto, vCondicionImpuesto, vPorcentajeAcreditacionImpuesto, vTotalServExonerados, vTotalMercanciasExoneradas, vTotalExonerado, vTotalOtrosCargos)
        End Function
        
        Public Function ProcesoDocumentoRecepcionAsync(ByVal pIdClienteWs As Integer, ByVal pTipoMensaje As String, ByVal pDetalleMensaje As String, ByVal pTipoDocumento As String, ByVal pClave As String, ByVal pTipoIdEmisor As String, ByVal pIdEmisor As String, ByVal pMontoImpuesto As Decimal, ByVal pMontoComprobante As Decimal, ByVal pUserName As String, ByVal pFechaEmision As String, ByVal pSucursal As String, ByVal pTerminal As String, ByVal pNombreEmisor As String, ByVal pFechaDocumento As String, ByVal vCodigoMoneda As String, ByVal vTipoCambio As Decimal, ByVal vTotalMercanciasGravadas As Decimal, ByVal vTotalServGravados As Decimal, ByVal vTotalServExentos As Decimal, ByVal vTotalMercanciasExentas As Decimal, ByVal vTotalGravado As Decimal, ByVal vTotalExento As Decimal, ByVal vTotalVenta As Decimal, ByVal vTotalDescuentos As Decimal, ByVal vTotalVentaNeta As Decimal, ByVal vCodigoActividad As String, ByVal vEsGasto As Boolean, ByVal vCondicionImpuesto As String, ByVal vPorcentajeAcreditacionImpuesto As Decimal, ByVal vTotalServExonerados As Decimal, ByVal vTotalMercanciasExoneradas As Decimal, ByVal vTotalExonerado As Decimal, ByVal vTotalOtrosCargos As Decimal) As System.Threading.Tasks.Task(Of System.Data.DataTable) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoDocumentoRecepcionAsync
            ' The channel's task is returned without being awaited, and nothing runs after the
            ' send, so a failure shows up only when the caller awaits or inspects the task. A task
            ' that nobody observes hides its exception. Its parameter list must stay identical to
            ' the blocking form above so the two remain interchangeable.
            Return MyBase.Channel.ProcesoDocumentoRecepcionAsync(pIdClienteWs, pTipoMensaje, pDetalleMensaje, pTipoDocumento, pClave, pTipoIdEmisor, pIdEmisor, pMontoImpuesto, pMontoComprobante, pUserName, pFechaEmision, pSucursal, pTerminal, pNombreEmisor, pFechaDocumento, vCodigoMoneda, vTipoCambio, vTotalMercanciasGravadas, vTotalServGravados, vTotalServExentos, vTotalMercanciasExentas, vTotalGravado, vTotalExento, vTotalVenta, vTotalDescuentos, vTotalVentaNeta, vCodigoActividad, vEsGasto, vCondicionImpuesto, vPorcentajeAcreditacionImpuesto, vTotalServExonerados, vTotalMercanciasExoneradas, vTotalExonerado, vTotalOtrosCargos)
        End Function
        
        Public Function ProcesoDetalleProductoCompuesto(ByVal id_cliente_ws As Integer, ByVal codigo_producto_padre As String, ByVal nom_localizacion_padre As String, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal Usuario As String, ByVal ZonaHoraria As String) As String Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoDetalleProductoCompuesto
            ' Takes two product and location pairs in a row: the parent pair first
            ' (codigo_producto_padre, nom_localizacion_padre), then the child pair. These four
            ' adjacent Strings compile in any order, so swapping parent and child would go
            ' unnoticed until the service acts on the wrong product. The String result is returned
            ' unparsed.
            Return MyBase.Channel.ProcesoDetalleProductoCompuesto(id_cliente_ws, codigo_producto_padre, nom_localizacion_padre, codigo_producto, nom_localizacion, cant, Usuario, ZonaHoraria)
        End Function
        
        Public Function ProcesoDetalleProductoCompuestoAsync(ByVal id_cliente_ws As Integer, ByVal codigo_producto_padre As String, ByVal nom_localizacion_padre As String, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoDetalleProductoCompuestoAsync
            ' Task-returning twin of ProcesoDetalleProductoCompuesto, taking the same eight
            ' arguments in the same order. Awaiting it yields the same String that the blocking
            ' call would return.
            Return MyBase.Channel.ProcesoDetalleProductoCompuestoAsync(id_cliente_ws, codigo_producto_padre, nom_localizacion_padre, codigo_producto, nom_localizacion, cant, Usuario, ZonaHoraria)
        End Function
        
        Public Function EliminarLineaFacturaCompras(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal Usuario As String, ByVal ZonaHoraria As String) As String Implements ValraVo.WSwolkPV.FentabexToolsService.EliminarLineaFacturaCompras
            ' A removal also carries cant as a Decimal next to the product and location, so the
            ' quantity travels with the delete request. The returned String is the only outcome
            ' this client sees. An exception is raised only when the call itself fails, not when
            ' the service reports a problem in that text.
            Return MyBase.Channel.EliminarLineaFacturaCompras(id_cliente_ws, id_facturaPV, codigo_producto, nom_localizacion, cant, Usuario, ZonaHoraria)
        End Function
        
        Public Function EliminarLineaFacturaComprasAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.EliminarLineaFacturaComprasAsync
            ' Task form of EliminarLineaFacturaCompras. Its seven arguments keep the same order:
            ' the client id, id_facturaPV, product, location, quantity, user and time zone.
            Return MyBase.Channel.EliminarLineaFacturaComprasAsync(id_cliente_ws, id_facturaPV, codigo_producto, nom_localizacion, cant, Usuario, ZonaHoraria)
        End Function
        
        Public Function ProcesoDetalleFacturasPV(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal descuentonew As Decimal, ByVal precio As Decimal, ByVal isexonerado As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As String Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoDetalleFacturasPV
            ' This is the base shape of the invoice detail call. Its first eight parameters, from
            ' id_cliente_ws through isexonerado, open both exoneration variants below in the same
            ' order. isexonerado is a String rather than a Boolean, so whatever text the caller
            ' supplies goes over the wire unchecked.
            Return MyBase.Channel.ProcesoDetalleFacturasPV(id_cliente_ws, id_facturaPV, codigo_producto, nom_localizacion, cant, descuentonew, precio, isexonerado, Usuario, ZonaHoraria)
        End Function
        
        Public Function ProcesoDetalleFacturasPVAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal descuentonew As Decimal, ByVal precio As Decimal, ByVal isexonerado As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoDetalleFacturasPVAsync
            ' Task form of ProcesoDetalleFacturasPV. As in every detail call in this class,
            ' Usuario and ZonaHoraria come last.
            Return MyBase.Channel.ProcesoDetalleFacturasPVAsync(id_cliente_ws, id_facturaPV, codigo_producto, nom_localizacion, cant, descuentonew, precio, isexonerado, Usuario, ZonaHoraria)
        End Function
        
        Public Function ProcesoDetalleFacturasPVConExoneracion(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal descuentonew As Decimal, ByVal precio As Decimal, ByVal isexonerado As String, ByVal exoneracionImpuestoActivo As Boolean, ByVal codigoTipoExoneracion As String, ByVal codigoAutorizacionExoneracion As String, ByVal nombreInstitucionExoneracion As String, ByVal porcentajeExoneracion As Integer, ByVal fechaEmisionExoneracion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As String Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoDetalleFacturasPVConExoneracion
            ' Inserts six exoneration parameters between isexonerado and Usuario. Both the String
            ' isexonerado and the Boolean exoneracionImpuestoActivo are sent, and this method does
            ' not reconcile them. Each value goes out exactly as the caller set it, so keeping the
            ' two consistent is up to the caller.
            Return MyBase.Channel.ProcesoDetalleFacturasPVConExoneracion(id_cliente_ws, id_facturaPV, codigo_producto, nom_localizacion, cant, descuentonew, precio, isexonerado, exoneracionImpuestoActivo, codigoTipoExoneracion, codigoAutorizacionExoneracion, nombreInstitucionExoneracion, porcentajeExoneracion, fechaEmisionExoneracion, Usuario, ZonaHoraria)
        End Function
        
        Public Function ProcesoDetalleFacturasPVConExoneracionAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal descuentonew As Decimal, ByVal precio As Decimal, ByVal isexonerado As String, ByVal exoneracionImpuestoActivo As Boolean, ByVal codigoTipoExoneracion As String, ByVal codigoAutorizacionExoneracion As String, ByVal nombreInstitucionExoneracion As String, ByVal porcentajeExoneracion As Integer, ByVal fechaEmisionExoneracion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoDetalleFacturasPVConExoneracionAsync
            ' porcentajeExoneracion is an Integer, so under Option Strict a Decimal rate needs an
            ' explicit conversion before this call. CInt rounds halves to the nearest even number:
            ' CInt(13.5) gives 14 but CInt(12.5) gives 12. A fractional rate is therefore changed
            ' before it is sent.
            Return MyBase.Channel.ProcesoDetalleFacturasPVConExoneracionAsync(id_cliente_ws, id_facturaPV, codigo_producto, nom_localizacion, cant, descuentonew, precio, isexonerado, exoneracionImpuestoActivo, codigoTipoExoneracion, codigoAutorizacionExoneracion, nombreInstitucionExoneracion, porcentajeExoneracion, fechaEmisionExoneracion, Usuario, ZonaHoraria)
        End Function
        
        Public Function ProcesoDetalleFacturasPVConExoneracionPrecioExtra(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal descuentonew As Decimal, ByVal precio As Decimal, ByVal isexonerado As String, ByVal exoneracionImpuestoActivo As Boolean, ByVal codigoTipoExoneracion As String, ByVal codigoAutorizacionExoneracion As String, ByVal nombreInstitucionExoneracion As String, ByVal porcentajeExoneracion As Integer, ByVal fechaEmisionExoneracion As String, ByVal precioExtra As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As String Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoDetalleFacturasPVConExoneracionPrecioExtra
            ' Adds precioExtra after fechaEmisionExoneracion and otherwise keeps the
            ' ConExoneracion list. The Decimal precio and the String precioExtra both travel.
            ' precioExtra is not parsed here, so "1500.50" and "1500,50" both reach the service
            ' unchanged, and only the service decides which one it accepts.
            Return MyBase.Channel.ProcesoDetalleFacturasPVConExoneracionPrecioExtra(id_cliente_ws, id_facturaPV, codigo_producto, nom_localizacion, cant, descuentonew, precio, isexonerado, exoneracionImpuestoActivo, codigoTipoExoneracion, codigoAutorizacionExoneracion, nombreInstitucionExoneracion, porcentajeExoneracion, fechaEmisionExoneracion, precioExtra, Usuario, ZonaHoraria)
        End Function
        
        Public Function ProcesoDetalleFacturasPVConExoneracionPrecioExtraAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal descuentonew As Decimal, ByVal precio As Decimal, ByVal isexonerado As String, ByVal exoneracionImpuestoActivo As Boolean, ByVal codigoTipoExoneracion As String, ByVal codigoAutorizacionExoneracion As String, ByVal nombreInstitucionExoneracion As String, ByVal porcentajeExoneracion As Integer, ByVal fechaEmisionExoneracion As String, ByVal precioExtra As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoDetalleFacturasPVConExoneracionPrecioExtraAsync
            ' Task form of ProcesoDetalleFacturasPVConExoneracionPrecioExtra. Its 17 arguments
            ' must match the blocking version position for position, because several neighbouring
            ' Strings would still compile if they were swapped.
            Return MyBase.Channel.ProcesoDetalleFacturasPVConExoneracionPrecioExtraAsync(id_cliente_ws, id_facturaPV, codigo_producto, nom_localizacion, cant, descuentonew, precio, isexonerado, exoneracionImpuestoActivo, codigoTipoExoneracion, codigoAutorizacionExoneracion, nombreInstitucionExoneracion, porcentajeExoneracion, fechaEmisionExoneracion, precioExtra, Usuario, ZonaHoraria)
        End Function
        
        Public Function ProcesoCambioDescripcionDetalleFactura(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal codigo_producto As String, ByVal descripcion_producto As String, ByVal nom_localizacion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As String Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoCambioDescripcionDetalleFactura
            ' Here descripcion_producto sits between codigo_producto and nom_localizacion. In the
            ' other detail methods nom_localizacion comes right after codigo_producto. Copying an
            ' argument list from one of them would therefore silently send the location as the
            ' description.
            Return MyBase.Channel.ProcesoCambioDescripcionDetalleFactura(id_cliente_ws, id_facturaPV, codigo_producto, descripcion_producto, nom_localizacion, Usuario, ZonaHoraria)
        End Function
        
        Public Function ProcesoCambioDescripcionDetalleFacturaAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal codigo_producto As String, ByVal descripcion_producto As String, ByVal nom_localizacion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoCambioDescripcionDetalleFacturaAsync
            ' Task form of ProcesoCambioDescripcionDetalleFactura, with the same seven arguments
            ' in the same order, description before location.
            Return MyBase.Channel.ProcesoCambioDescripcionDetalleFacturaAsync(id_cliente_ws, id_facturaPV, codigo_producto, descripcion_producto, nom_localizacion, Usuario, ZonaHoraria)
        End Function
        
        Public Function ProcesoCambioDescripcionDetalleProforma(ByVal id_cliente_ws As Integer, ByVal id_proformaPV As Integer, ByVal codigo_producto As String, ByVal descripcion_producto As String, ByVal nom_localizacion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As String Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoCambioDescripcionDetalleProforma
            ' Same shape as the invoice version, but the second argument is id_proformaPV. Both
            ' ids are Integers, so passing an invoice number here compiles and goes to the
            ' proforma operation unchanged.
            Return MyBase.Channel.ProcesoCambioDescripcionDetalleProforma(id_cliente_ws, id_proformaPV, codigo_producto, descripcion_producto, nom_localizacion, Usuario, ZonaHoraria)
        End Function
        
        Public Function ProcesoCambioDescripcionDetalleProformaAsync(ByVal id_cliente_ws As Integer, ByVal id_proformaPV As Integer, ByVal codigo_producto As String, ByVal descripcion_producto As String, ByVal nom_localizacion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoCambioDescripcionDetalleProformaAsync
            ' Task form of ProcesoCambioDescripcionDetalleProforma. The only difference from the
            ' invoice variant is which service operation is called.
            Return MyBase.Channel.ProcesoCambioDescripcionDetalleProformaAsync(id_cliente_ws, id_proformaPV, codigo_producto, descripcion_producto, nom_localizacion, Usuario, ZonaHoraria)
        End Function
        
        Public Function ProcesoValidacionUsuarioFentabex(ByVal id_cliente_ws As Integer, ByVal cedula As String, ByVal Password As String, ByVal ZonaHoraria As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoValidacionUsuarioFentabex
            ' cedula and Password reach the channel as ordinary String arguments. Any protection
            ' they get on the wire comes from the binding configured for this client, not from
            ' this method. The DataSet's tables and columns are whatever the service returns.
            Return MyBase.Channel.ProcesoValidacionUsuarioFentabex(id_cliente_ws, cedula, Password, ZonaHoraria)
        End Function
        
        Public Function ProcesoValidacionUsuarioFentabexAsync(ByVal id_cliente_ws As Integer, ByVal cedula As String, ByVal Password As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoValidacionUsuarioFentabexAsync
            ' Task form of ProcesoValidacionUsuarioFentabex. Awaiting it yields the same DataSet
            ' as the blocking call.
            Return MyBase.Channel.ProcesoValidacionUsuarioFentabexAsync(id_cliente_ws, cedula, Password, ZonaHoraria)
        End Function
        
        Public Function ProcesoLoginPVFentabex(ByVal id_cliente_ws As Integer, ByVal cedula As String, ByVal Password As String, ByVal nombre_dispositivo As String, ByVal tipo_dispositivo As String, ByVal plataforma As Integer, ByVal direccion_ip As String, ByVal ZonaHoraria As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoLoginPVFentabex
            ' plataforma is an Integer while tipo_dispositivo and nombre_dispositivo are Strings.
            ' direccion_ip is supplied by the caller, not read from the connection, so the service
            ' records whatever address the caller passes in.
            Return MyBase.Channel.ProcesoLoginPVFentabex(id_cliente_ws, cedula, Password, nombre_dispositivo, tipo_dispositivo, plataforma, direccion_ip, ZonaHoraria)
        End Function
        
        Public Function ProcesoLoginPVFentabexAsync(ByVal id_cliente_ws As Integer, ByVal cedula As String, ByVal Password As String, ByVal nombre_dispositivo As String, ByVal tipo_dispositivo As String, ByVal plataforma As Integer, ByVal direccion_ip As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoLoginPVFentabexAsync
            ' Task form of ProcesoLoginPVFentabex. Its eight arguments follow the same order as
            ' the blocking login.
            Return MyBase.Channel.ProcesoLoginPVFentabexAsync(id_cliente_ws, cedula, Password, nombre_dispositivo, tipo_dispositivo, plataforma, direccion_ip, ZonaHoraria)
        End Function
        
        Public Function SelectUsuariosConectados(ByVal id_cliente_ws As Integer, ByVal usuarioBuscar As String, ByVal usuario As String, ByVal modoMostrar As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectUsuariosConectados
            ' usuarioBuscar and usuario are adjacent Strings, so swapping the user being searched
            ' for and the user asking compiles. modoMostrar is passed through as text without any
            ' check here.
            Return MyBase.Channel.SelectUsuariosConectados(id_cliente_ws, usuarioBuscar, usuario, modoMostrar)
        End Function
        
        Public Function SelectUsuariosConectadosAsync(ByVal id_cliente_ws As Integer, ByVal usuarioBuscar As String, ByVal usuario As String, ByVal modoMostrar As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectUsuariosConectadosAsync
            ' Task form of SelectUsuariosConectados, with the same four arguments.
            Return MyBase.Channel.SelectUsuariosConectadosAsync(id_cliente_ws, usuarioBuscar, usuario, modoMostrar)
        End Function
        
        Public Function ValidarConexionActivaUsuario(ByVal id_cliente_ws As Integer, ByVal IdAcceso As String) As Boolean Implements ValraVo.WSwolkPV.FentabexToolsService.ValidarConexionActivaUsuario
            ' A False reply and a failed call are different outcomes. False means the service
            ' answered, while a communication failure raises an exception and returns nothing.
            ' IdAcceso is the same kind of String value that ProcesoCERRARLoginPVFentabex takes.
            Return MyBase.Channel.ValidarConexionActivaUsuario(id_cliente_ws, IdAcceso)
        End Function
        
        Public Function ValidarConexionActivaUsuarioAsync(ByVal id_cliente_ws As Integer, ByVal IdAcceso As String) As System.Threading.Tasks.Task(Of Boolean) Implements ValraVo.WSwolkPV.FentabexToolsService.ValidarConexionActivaUsuarioAsync
            ' Awaiting this task gives the service's Boolean. If the call failed, the task is
            ' faulted and the await rethrows the error instead of yielding False.
            Return MyBase.Channel.ValidarConexionActivaUsuarioAsync(id_cliente_ws, IdAcceso)
        End Function
        
        Public Function LimpiarConexionesUsuariosInactivos(ByVal id_cliente_ws As System.Nullable(Of Integer)) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.LimpiarConexionesUsuariosInactivos
            ' The Nullable(Of Integer) parameter lets the caller send no client id at all. Nothing
            ' and 0 are distinct values on the wire. A plain Integer argument widens to Nullable
            ' implicitly, so passing 5 sends 5, not an empty value.
            Return MyBase.Channel.LimpiarConexionesUsuariosInactivos(id_cliente_ws)
        End Function
        
        Public Function LimpiarConexionesUsuariosInactivosAsync(ByVal id_cliente_ws As System.Nullable(Of Integer)) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.LimpiarConexionesUsuariosInactivosAsync
            ' Task form of LimpiarConexionesUsuariosInactivos. It also accepts Nothing for the
            ' client id.
            Return MyBase.Channel.LimpiarConexionesUsuariosInactivosAsync(id_cliente_ws)
        End Function
        
        Public Function SelectConfigControlAccesoUsuarios() As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectConfigControlAccesoUsuarios
            ' Visual Basic lets a parameterless function be invoked without parentheses, so this
            ' line is a call to the channel, not a reference to a method. This operation takes no
            ' client id at all.
            Return MyBase.Channel.SelectConfigControlAccesoUsuarios
        End Function
        
        Public Function SelectConfigControlAccesoUsuariosAsync() As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectConfigControlAccesoUsuariosAsync
            ' Also invoked without parentheses; the expression runs the channel method and returns
            ' its Task(Of DataSet) directly.
            Return MyBase.Channel.SelectConfigControlAccesoUsuariosAsync
        End Function
        
        Public Function ProcesoUsuariosConectadosClienteWs(ByVal id_cliente_ws As Integer, ByVal cedula As String, ByVal id As String, ByVal nombre_dispositivo As String, ByVal tipo_dispositivo As String, ByVal plataforma As Integer, ByVal direccion_ip As String, ByVal ZonaHoraria As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoUsuariosConectadosClienteWs
            ' Has the same eight-parameter shape as ProcesoLoginPVFentabex, with the second String
            ' named id where the login takes Password. Because both are Strings, the two calls
            ' cannot be told apart by type.
            Return MyBase.Channel.ProcesoUsuariosConectadosClienteWs(id_cliente_ws, cedula, id, nombre_dispositivo, tipo_dispositivo, plataforma, direccion_ip, ZonaHoraria)
        End Function
        
        Public Function ProcesoUsuariosConectadosClienteWsAsync(ByVal id_cliente_ws As Integer, ByVal cedula As String, ByVal id As String, ByVal nombre_dispositivo As String, ByVal tipo_dispositivo As String, ByVal plataforma As Integer, ByVal direccion_ip As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoUsuariosConectadosClienteWsAsync
            ' Task form of ProcesoUsuariosConectadosClienteWs, with its arguments in the same
            ' order.
            Return MyBase.Channel.ProcesoUsuariosConectadosClienteWsAsync(id_cliente_ws, cedula, id, nombre_dispositivo, tipo_dispositivo, plataforma, direccion_ip, ZonaHoraria)
        End Function
        
        Public Function ActualizarInteraccionUsuario(ByVal id_cliente_ws As Integer, ByVal cedula As String, ByVal id As String, ByVal nombre_dispositivo As String, ByVal tipo_dispositivo As String, ByVal plataforma As Integer, ByVal direccion_ip As String, ByVal ZonaHoraria As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.ActualizarInteraccionUsuario
            ' Uses the same parameter list as ProcesoUsuariosConectadosClienteWs. The client
            ' caches no device details, so every call sends cedula, id, device name, type,
            ' platform and address again.
            Return MyBase.Channel.ActualizarInteraccionUsuario(id_cliente_ws, cedula, id, nombre_dispositivo, tipo_dispositivo, plataforma, direccion_ip, ZonaHoraria)
        End Function
        
        Public Function ActualizarInteraccionUsuarioAsync(ByVal id_cliente_ws As Integer, ByVal cedula As String, ByVal id As String, ByVal nombre_dispositivo As String, ByVal tipo_dispositivo As String, ByVal plataforma As Integer, ByVal direccion_ip As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.ActualizarInteraccionUsuarioAsync
            ' Task form of ActualizarInteraccionUsuario, with its eight arguments unchanged.
            Return MyBase.Channel.ActualizarInteraccionUsuarioAsync(id_cliente_ws, cedula, id, nombre_dispositivo, tipo_dispositivo, plataforma, direccion_ip, ZonaHoraria)
        End Function
        
        Public Function ProcesoCERRARLoginPVFentabex(ByVal id_cliente_ws As Integer, ByVal cedula As String, ByVal IdAcceso As String, ByVal ZonaHoraria As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoCERRARLoginPVFentabex
            ' Closing a login needs the cedula together with the IdAcceso String. Only ZonaHoraria
            ' is added, with no device fields, unlike the login call.
            Return MyBase.Channel.ProcesoCERRARLoginPVFentabex(id_cliente_ws, cedula, IdAcceso, ZonaHoraria)
        End Function
        
        Public Function ProcesoCERRARLoginPVFentabexAsync(ByVal id_cliente_ws As Integer, ByVal cedula As String, ByVal IdAcceso As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoCERRARLoginPVFentabexAsync
            ' Task form of ProcesoCERRARLoginPVFentabex.
            Return MyBase.Channel.ProcesoCERRARLoginPVFentabexAsync(id_cliente_ws, cedula, IdAcceso, ZonaHoraria)
        End Function
        
        Public Function SelectFacturasPVFiltro(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectFacturasPVFiltro
            ' busqueda is forwarded verbatim, so any matching rules, such as case or partial text,
            ' are decided by the service.
            Return MyBase.Channel.SelectFacturasPVFiltro(id_cliente_ws, busqueda)
        End Function
        
        Public Function SelectFacturasPVFiltroAsync(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectFacturasPVFiltroAsync
            ' Task form of SelectFacturasPVFiltro, with the same two arguments.
            Return MyBase.Channel.SelectFacturasPVFiltroAsync(id_cliente_ws, busqueda)
        End Function
        
        Public Function ProcesoEntradaSalidaInventarioPV(ByVal id_cliente_ws As Integer, ByVal num_documento As Integer, ByVal fecha As String, ByVal tipo_movimiento As String, ByVal id_tipo_ajuste As Integer, ByVal Usuario_acepta As String, ByVal Usuario_origen As String, ByVal Usuario_destino As String, ByVal nom_localizacion_origen As String, ByVal nom_localizacion_destino As String, ByVal num_documento_relacionado As Integer, ByVal Observaciones As String, ByVal Activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As Integer Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoEntradaSalidaInventarioPV
            ' This is the only operation here that returns an Integer. It takes 15 values, with
            ' three user Strings and two location Strings sitting next to each other. fecha is a
            ' String, not a Date, so its format is never checked on this side.
            Return MyBase.Channel.ProcesoEntradaSalidaInventarioPV(id_cliente_ws, num_documento, fecha, tipo_movimiento, id_tipo_ajuste, Usuario_acepta, Usuario_origen, Usuario_destino, nom_localizacion_origen, nom_localizacion_destino, num_documento_relacionado, Observaciones, Activo, Usuario, ZonaHoraria)
        End Function
        
        Public Function ProcesoEntradaSalidaInventarioPVAsync(ByVal id_cliente_ws As Integer, ByVal num_documento As Integer, ByVal fecha As String, ByVal tipo_movimiento As String, ByVal id_tipo_ajuste As Integer, ByVal Usuario_acepta As String, ByVal Usuario_origen As String, ByVal Usuario_destino As String, ByVal nom_localizacion_origen As String, ByVal nom_localizacion_destino As String, ByVal num_documento_relacionado As Integer, ByVal Observaciones As String, ByVal Activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Integer) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoEntradaSalidaInventarioPVAsync
            ' Task form of ProcesoEntradaSalidaInventarioPV. Awaiting it yields the Integer reply.
            Return MyBase.Channel.ProcesoEntradaSalidaInventarioPVAsync(id_cliente_ws, num_documento, fecha, tipo_movimiento, id_tipo_ajuste, Usuario_acepta, Usuario_origen, Usuario_destino, nom_localizacion_origen, nom_localizacion_destino, num_documento_relacionado, Observaciones, Activo, Usuario, ZonaHoraria)
        End Function
        
        Public Function SelectEntradaSalidaInventarioPV(ByVal id_cliente_ws As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectEntradaSalidaInventarioPV
            ' Scoped by id_cliente_ws alone, with no paging or filter argument. Every row the
            ' service returns for that client arrives in one DataSet.
            Return MyBase.Channel.SelectEntradaSalidaInventarioPV(id_cliente_ws)
        End Function
        
        Public Function SelectEntradaSalidaInventarioPVAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectEntradaSalidaInventarioPVAsync
            ' Task form of SelectEntradaSalidaInventarioPV.
            Return MyBase.Channel.SelectEntradaSalidaInventarioPVAsync(id_cliente_ws)
        End Function
        
        Public Function ProcesoEntradaSalidaInventarioProductosPV(ByVal id_cliente_ws As Integer, ByVal num_documento As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal tipo_movimiento As String, ByVal Usuario_acepta As String, ByVal Usuario_origen As String, ByVal Usuario_destino As String, ByVal nom_localizacion_origen As String, ByVal nom_localizacion_destino As String, ByVal Activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As String Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoEntradaSalidaInventarioProductosPV
            ' A line is tied to its header only by the caller passing the same num_documento used
            ' in ProcesoEntradaSalidaInventarioPV. It sends nom_localizacion together with the
            ' origin and destination locations, and it repeats tipo_movimiento even though the
            ' header call also received it.
            Return MyBase.Channel.ProcesoEntradaSalidaInventarioProductosPV(id_cliente_ws, num_documento, codigo_producto, nom_localizacion, cant, tipo_movimiento, Usuario_acepta, Usuario_origen, Usuario_destino, nom_localizacion_origen, nom_localizacion_destino, Activo, Usuario, ZonaHoraria)
        End Function
        
        Public Function ProcesoEntradaSalidaInventarioProductosPVAsync(ByVal id_cliente_ws As Integer, ByVal num_documento As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal tipo_movimiento As String, ByVal Usuario_acepta As String, ByVal Usuario_origen As String, ByVal Usuario_destino As String, ByVal nom_localizacion_origen As String, ByVal nom_localizacion_destino As String, ByVal Activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoEntradaSalidaInventarioProductosPVAsync
            ' Task form of ProcesoEntradaSalidaInventarioProductosPV, with the same 14 arguments.
            Return MyBase.Channel.ProcesoEntradaSalidaInventarioProductosPVAsync(id_cliente_ws, num_documento, codigo_producto, nom_localizacion, cant, tipo_movimiento, Usuario_acepta, Usuario_origen, Usuario_destino, nom_localizacion_origen, nom_localizacion_destino, Activo, Usuario, ZonaHoraria)
        End Function
        
        Public Function SelectEntradaSalidaInventarioProductosPV(ByVal id_cliente_ws As Integer, ByVal num_documento As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectEntradaSalidaInventarioProductosPV
            ' Reads lines back with the same id_cliente_ws and num_documento pair used when
            ' writing them in ProcesoEntradaSalidaInventarioProductosPV.
            Return MyBase.Channel.SelectEntradaSalidaInventarioProductosPV(id_cliente_ws, num_documento)
        End Function
        
        Public Function SelectEntradaSalidaInventarioProductosPVAsync(ByVal id_cliente_ws As Integer, ByVal num_documento As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectEntradaSalidaInventarioProductosPVAsync
            ' Task form of SelectEntradaSalidaInventarioProductosPV.
            Return MyBase.Channel.SelectEntradaSalidaInventarioProductosPVAsync(id_cliente_ws, num_documento)
        End Function
        
        Public Function SelectTipos_movimientospv(ByVal id_tipo_movimiento As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectTipos_movimientospv
            ' Besides SelectConfigControlAccesoUsuarios, this is the only operation here that
            ' takes no client id at all. id_tipo_movimiento is a String even though other ids in
            ' this class are Integers.
            Return MyBase.Channel.SelectTipos_movimientospv(id_tipo_movimiento)
        End Function
        
        Public Function SelectTipos_movimientospvAsync(ByVal id_tipo_movimiento As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectTipos_movimientospvAsync
            ' Task form of SelectTipos_movimientospv.
            Return MyBase.Channel.SelectTipos_movimientospvAsync(id_tipo_movimiento)
        End Function
        
        Public Function SelectClientesPVXFACTURA(ByVal id_cliente_ws As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectClientesPVXFACTURA
            ' Takes only the client id, like SelectProductosPVXES and SelectOrdenesESIniProducto,
            ' so their rows are not narrowed by any search text.
            Return MyBase.Channel.SelectClientesPVXFACTURA(id_cliente_ws)
        End Function
        
        Public Function SelectClientesPVXFACTURAAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectClientesPVXFACTURAAsync
            Return MyBase.Channel.SelectClientesPVXFACTURAAsync(id_cliente_ws)
        End Function
        
        Public Function SelectProductosPVXFACTURA(ByVal id_cliente_ws As Integer, ByVal UsuarioUbicacion As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProductosPVXFACTURA
            ' UsuarioUbicacion is forwarded as text, so the rows come back for whatever location
            ' value the caller passes.
            Return MyBase.Channel.SelectProductosPVXFACTURA(id_cliente_ws, UsuarioUbicacion)
        End Function
        
        Public Function SelectProductosPVXFACTURAAsync(ByVal id_cliente_ws As Integer, ByVal UsuarioUbicacion As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProductosPVXFACTURAAsync
            Return MyBase.Channel.SelectProductosPVXFACTURAAsync(id_cliente_ws, UsuarioUbicacion)
        End Function
        
        Public Function SelectProductosPVXFACTURAFiltro(ByVal id_cliente_ws As Integer, ByVal busqueda As String, ByVal UsuarioUbicacion As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProductosPVXFACTURAFiltro
            ' Adds busqueda before UsuarioUbicacion. Both are Strings, so reversing them compiles
            ' and sends the search text as the location.
            Return MyBase.Channel.SelectProductosPVXFACTURAFiltro(id_cliente_ws, busqueda, UsuarioUbicacion)
        End Function
        
        Public Function SelectProductosPVXFACTURAFiltroAsync(ByVal id_cliente_ws As Integer, ByVal busqueda As String, ByVal UsuarioUbicacion As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProductosPVXFACTURAFiltroAsync
            Return MyBase.Channel.SelectProductosPVXFACTURAFiltroAsync(id_cliente_ws, busqueda, UsuarioUbicacion)
        End Function
        
        Public Function SelectProductosPVXES(ByVal id_cliente_ws As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProductosPVXES
            ' Takes only the client id and returns the unfiltered product DataSet.
            Return MyBase.Channel.SelectProductosPVXES(id_cliente_ws)
        End Function
        
        Public Function SelectProductosPVXESAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProductosPVXESAsync
            Return MyBase.Channel.SelectProductosPVXESAsync(id_cliente_ws)
        End Function
        
        Public Function SelectProductosPVXESFiltro(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProductosPVXESFiltro
            ' The filtered counterpart of SelectProductosPVXES. busqueda is passed through
            ' unchanged.
            Return MyBase.Channel.SelectProductosPVXESFiltro(id_cliente_ws, busqueda)
        End Function
        
        Public Function SelectProductosPVXESFiltroAsync(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProductosPVXESFiltroAsync
            Return MyBase.Channel.SelectProductosPVXESFiltroAsync(id_cliente_ws, busqueda)
        End Function
        
        Public Function SelectProductosCompuestosPVXES(ByVal id_cliente_ws As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProductosCompuestosPVXES
            ' Takes only the client id, the same shape as SelectProductosPVXES, but calls the
            ' composite-products operation.
            Return MyBase.Channel.SelectProductosCompuestosPVXES(id_cliente_ws)
        End Function
        
        Public Function SelectProductosCompuestosPVXESAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProductosCompuestosPVXESAsync
            Return MyBase.Channel.SelectProductosCompuestosPVXESAsync(id_cliente_ws)
        End Function
        
        Public Function SelectProductosCompuestosPVXESFiltro(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProductosCompuestosPVXESFiltro
            ' busqueda is forwarded as given to the composite-products search.
            Return MyBase.Channel.SelectProductosCompuestosPVXESFiltro(id_cliente_ws, busqueda)
        End Function
        
        Public Function SelectProductosCompuestosPVXESFiltroAsync(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProductosCompuestosPVXESFiltroAsync
            Return MyBase.Channel.SelectProductosCompuestosPVXESFiltroAsync(id_cliente_ws, busqueda)
        End Function
        
        Public Function SelectProductosFacturaUbicaGrid(ByVal id_cliente_ws As Integer, ByVal ubicacion As String, ByVal num_documento As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProductosFacturaUbicaGrid
            ' SelectProductosFacturaParaDividir, SelectProductosFacturCompraGrid and
            ' SelectProductosFacturaTempRecepcionCorreo share this same (Integer, String, Integer)
            ' signature. Calling the wrong one compiles and silently returns another operation's
            ' rows.
            Return MyBase.Channel.SelectProductosFacturaUbicaGrid(id_cliente_ws, ubicacion, num_documento)
        End Function
        
        Public Function SelectProductosFacturaUbicaGridAsync(ByVal id_cliente_ws As Integer, ByVal ubicacion As String, ByVal num_documento As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProductosFacturaUbicaGridAsync
            Return MyBase.Channel.SelectProductosFacturaUbicaGridAsync(id_cliente_ws, ubicacion, num_documento)
        End Function
        
        Public Function SelectProductosProductosCompuestosUbicaGrid(ByVal id_cliente_ws As Integer, ByVal codigo_producto_padre As String, ByVal nom_localizacion_padre As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProductosProductosCompuestosUbicaGrid
            ' The parent pair here matches the first two Strings of
            ' ProcesoDetalleProductoCompuesto. Passing the same code and location reads back the
            ' children added there.
            Return MyBase.Channel.SelectProductosProductosCompuestosUbicaGrid(id_cliente_ws, codigo_producto_padre, nom_localizacion_padre)
        End Function
        
        Public Function SelectProductosProductosCompuestosUbicaGridAsync(ByVal id_cliente_ws As Integer, ByVal codigo_producto_padre As String, ByVal nom_localizacion_padre As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProductosProductosCompuestosUbicaGridAsync
            Return MyBase.Channel.SelectProductosProductosCompuestosUbicaGridAsync(id_cliente_ws, codigo_producto_padre, nom_localizacion_padre)
        End Function
        
        Public Function SelectProductosFacturaParaDividir(ByVal id_cliente_ws As Integer, ByVal ubicacion As String, ByVal num_documento As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProductosFacturaParaDividir
            ' Same signature as SelectProductosFacturaUbicaGrid. Only the service operation it
            ' calls differs.
            Return MyBase.Channel.SelectProductosFacturaParaDividir(id_cliente_ws, ubicacion, num_documento)
        End Function
        
        Public Function SelectProductosFacturaParaDividirAsync(ByVal id_cliente_ws As Integer, ByVal ubicacion As String, ByVal num_documento As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProductosFacturaParaDividirAsync
            Return MyBase.Channel.SelectProductosFacturaParaDividirAsync(id_cliente_ws, ubicacion, num_documento)
        End Function
        
        Public Function SelectProductosFacturCompraGrid(ByVal id_cliente_ws As Integer, ByVal ubicacion As String, ByVal num_documento As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProductosFacturCompraGrid
            ' Same signature as SelectProductosFacturaUbicaGrid, but calls the purchase-grid
            ' operation.
            Return MyBase.Channel.SelectProductosFacturCompraGrid(id_cliente_ws, ubicacion, num_documento)
        End Function
        
        Public Function SelectProductosFacturCompraGridAsync(ByVal id_cliente_ws As Integer, ByVal ubicacion As String, ByVal num_documento As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProductosFacturCompraGridAsync
            Return MyBase.Channel.SelectProductosFacturCompraGridAsync(id_cliente_ws, ubicacion, num_documento)
        End Function
        
        Public Function SelectProductosFacturaTempRecepcionCorreo(ByVal id_cliente_ws As Integer, ByVal ubicacion As String, ByVal nro_factura As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProductosFacturaTempRecepcionCorreo
            ' The third argument is named nro_factura rather than num_documento. It still takes
            ' the same Integer position as in the other grid lookups.
            Return MyBase.Channel.SelectProductosFacturaTempRecepcionCorreo(id_cliente_ws, ubicacion, nro_factura)
        End Function
        
        Public Function SelectProductosFacturaTempRecepcionCorreoAsync(ByVal id_cliente_ws As Integer, ByVal ubicacion As String, ByVal nro_factura As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProductosFacturaTempRecepcionCorreoAsync
            Return MyBase.Channel.SelectProductosFacturaTempRecepcionCorreoAsync(id_cliente_ws, ubicacion, nro_factura)
        End Function
        
        Public Function SelectHistoricosPagos(ByVal id_cliente_ws As Integer, ByVal num_documento As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectHistoricosPagos
            ' SelectHistoricosPagosProveedores has the identical (Integer, Integer) signature.
            ' Only the chosen method decides which payment history comes back.
            Return MyBase.Channel.SelectHistoricosPagos(id_cliente_ws, num_documento)
        End Function
        
        Public Function SelectHistoricosPagosAsync(ByVal id_cliente_ws As Integer, ByVal num_documento As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectHistoricosPagosAsync
            Return MyBase.Channel.SelectHistoricosPagosAsync(id_cliente_ws, num_documento)
        End Function
        
        Public Function SelectHistoricosPagosProveedores(ByVal id_cliente_ws As Integer, ByVal num_documento As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectHistoricosPagosProveedores
            ' Same argument pair as SelectHistoricosPagos, sent to the supplier-payments
            ' operation.
            Return MyBase.Channel.SelectHistoricosPagosProveedores(id_cliente_ws, num_documento)
        End Function
        
        Public Function SelectHistoricosPagosProveedoresAsync(ByVal id_cliente_ws As Integer, ByVal num_documento As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectHistoricosPagosProveedoresAsync
            Return MyBase.Channel.SelectHistoricosPagosProveedoresAsync(id_cliente_ws, num_documento)
        End Function
        
        Public Function SelectProductosOrdenesGrid(ByVal id_cliente_ws As Integer, ByVal busqueda As String, ByVal num_documento As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProductosOrdenesGrid
            ' The second argument here is busqueda, where the UbicaGrid lookups put ubicacion. A
            ' location passed by habit would be used as search text.
            Return MyBase.Channel.SelectProductosOrdenesGrid(id_cliente_ws, busqueda, num_documento)
        End Function
        
        Public Function SelectProductosOrdenesGridAsync(ByVal id_cliente_ws As Integer, ByVal busqueda As String, ByVal num_documento As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProductosOrdenesGridAsync
            Return MyBase.Channel.SelectProductosOrdenesGridAsync(id_cliente_ws, busqueda, num_documento)
        End Function
        
        Public Function SelectOrdenesESFiltro(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal TipoMovimiento As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectOrdenesESFiltro
            ' Fecha_ini and Fecha_fin are Strings, so this client checks neither their format nor
            ' their order. Passing the end date first, for example, compiles and sends a reversed
            ' range to the service.
            Return MyBase.Channel.SelectOrdenesESFiltro(id_cliente_ws, Fecha_ini, Fecha_fin, TipoMovimiento)
        End Function
        
        Public Function SelectOrdenesESFiltroAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal TipoMovimiento As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectOrdenesESFiltroAsync
            Return MyBase.Channel.SelectOrdenesESFiltroAsync(id_cliente_ws, Fecha_ini, Fecha_fin, TipoMovimiento)
        End Function
        
        Public Function SelectOrdenesESIniProducto(ByVal id_cliente_ws As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectOrdenesESIniProducto
            ' Takes only the client id, the same shape as the other initial-load selects.
            Return MyBase.Channel.SelectOrdenesESIniProducto(id_cliente_ws)
        End Function
        
        Public Function SelectOrdenesESIniProductoAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectOrdenesESIniProductoAsync
            Return MyBase.Channel.SelectOrdenesESIniProductoAsync(id_cliente_ws)
        End Function
        
        Public Function SelectOrdenesESFiltroProducto(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal TipoMovimiento As String, ByVal FiltroCodiPro As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectOrdenesESFiltroProducto
            ' Takes the same four parameters as SelectOrdenesESFiltro, in the same order, and adds
            ' FiltroCodiPro last. Reusing an argument list from that method only needs the product
            ' filter appended.
            Return MyBase.Channel.SelectOrdenesESFiltroProducto(id_cliente_ws, Fecha_ini, Fecha_fin, TipoMovimiento, FiltroCodiPro)
        End Function
    End Class
End Namespace
