' Forwards calls to a remote service contract through a WCF ClientBase channel. Every method here
' passes its arguments, unchanged and in the same order, to the operation of the same name on
' MyBase.Channel, and returns whatever the service replies. Operations come in pairs: a blocking
' form waits for the reply, and an Async form returns a Task for it. Both forms of a pair reach
' the same remote operation. All calls on one client instance share that instance's channel, so
' after the channel faults the instance cannot carry further calls and a new client has to be
' built. This layer does no validation, conversion or caching of its own.
Namespace WSwolkPV
    
    Partial Public Class FentabexToolsServiceClient
        Inherits System.ServiceModel.ClientBase(Of ValraVo.WSwolkPV.FentabexToolsService)
        Implements ValraVo.WSwolkPV.FentabexToolsService
        
        ''' <summary>
        ''' Sends one proforma line and returns a Task that yields the service's reply string. The
        ''' ten arguments travel by position. cant, descuentonew and precio are all Decimal, so
        ''' swapping two of them still compiles and reaches the service with the wrong meanings.
        ''' isexonerado is a String flag rather than a Boolean, and it is forwarded exactly as
        ''' given.
        ''' </summary>
        Public Function ProcesoDetalleProformasPVAsync(ByVal id_cliente_ws As Integer, ByVal id_proformaPV As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal descuentonew As Decimal, ByVal precio As Decimal, ByVal isexonerado As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoDetalleProformasPVAsync
            ' Channel belongs to ClientBase. If Open was not called first, WCF opens the channel
            ' on the first call made through it.
            Return MyBase.Channel.ProcesoDetalleProformasPVAsync(id_cliente_ws, id_proformaPV, codigo_producto, nom_localizacion, cant, descuentonew, precio, isexonerado, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Blocking form of the exoneration variant. It keeps the first eight arguments of the
        ''' plain line call and adds the exoneration fields, for seventeen positional arguments in
        ''' total. porcentajeExoneracion is Integer, so only whole percentages can be sent: a value
        ''' of 13 arrives as 13, and a fractional rate has to be rounded by the caller. precio_extra
        ''' and fecha_emision_exoneracion are plain strings, so their text format is whatever the
        ''' receiving operation accepts.
        ''' </summary>
        Public Function ProcesoDetalleProformasPVConExoneracion(ByVal id_cliente_ws As Integer, ByVal id_proformaPV As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal descuentonew As Decimal, ByVal precio As Decimal, ByVal isexonerado As String, ByVal exoneracionImpuestoActivo As Boolean, ByVal codigoTipoExoneracion As String, ByVal codigoAutorizacionExoneracion As String, ByVal nombreInstitucionExoneracion As String, ByVal porcentajeExoneracion As Integer, ByVal Usuario As String, ByVal ZonaHoraria As String, ByVal precio_extra As String, ByVal fecha_emision_exoneracion As String) As String Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoDetalleProformasPVConExoneracion
            Return MyBase.Channel.ProcesoDetalleProformasPVConExoneracion(id_cliente_ws, id_proformaPV, codigo_producto, nom_localizacion, cant, descuentonew, precio, isexonerado, exoneracionImpuestoActivo, codigoTipoExoneracion, codigoAutorizacionExoneracion, nombreInstitucionExoneracion, porcentajeExoneracion, Usuario, ZonaHoraria, precio_extra, fecha_emision_exoneracion)
        End Function
        
        ''' <summary>
        ''' Task form of the exoneration variant. The argument list and order are identical to the
        ''' blocking form, and the Task yields the same reply string once it completes. Exceptions
        ''' from the exchange are observed through the Task, so a caller that never awaits it never
        ''' sees a failure.
        ''' </summary>
        Public Function ProcesoDetalleProformasPVConExoneracionAsync(ByVal id_cliente_ws As Integer, ByVal id_proformaPV As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal descuentonew As Decimal, ByVal precio As Decimal, ByVal isexonerado As String, ByVal exoneracionImpuestoActivo As Boolean, ByVal codigoTipoExoneracion As String, ByVal codigoAutorizacionExoneracion As String, ByVal nombreInstitucionExoneracion As String, ByVal porcentajeExoneracion As Integer, ByVal Usuario As String, ByVal ZonaHoraria As String, ByVal precio_extra As String, ByVal fecha_emision_exoneracion As String) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoDetalleProformasPVConExoneracionAsync
            Return MyBase.Channel.ProcesoDetalleProformasPVConExoneracionAsync(id_cliente_ws, id_proformaPV, codigo_producto, nom_localizacion, cant, descuentonew, precio, isexonerado, exoneracionImpuestoActivo, codigoTipoExoneracion, codigoAutorizacionExoneracion, nombreInstitucionExoneracion, porcentajeExoneracion, Usuario, ZonaHoraria, precio_extra, fecha_emision_exoneracion)
        End Function
        
        ''' <summary>
        ''' Blocks until the service answers the proforma-to-invoice conversion, then returns its
        ''' reply string. In this signature ZonaHoraria comes before Usuario, while
        ''' EliminarLineaProformaPV takes them the other way round. Both are String, so passing them
        ''' in the wrong order compiles and sends the zone as the user.
        ''' </summary>
        Public Function ProcesoConvertirProformaFacturaPV(ByVal id_cliente_ws As Integer, ByVal id_proformaPV As Integer, ByVal nom_localizacion As String, ByVal sucursal As String, ByVal nro_terminal As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As String Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoConvertirProformaFacturaPV
            Return MyBase.Channel.ProcesoConvertirProformaFacturaPV(id_cliente_ws, id_proformaPV, nom_localizacion, sucursal, nro_terminal, ZonaHoraria, Usuario)
        End Function
        
        ''' <summary>
        ''' Task form of the conversion. It keeps the same ZonaHoraria-then-Usuario order as the
        ''' blocking form.
        ''' </summary>
        Public Function ProcesoConvertirProformaFacturaPVAsync(ByVal id_cliente_ws As Integer, ByVal id_proformaPV As Integer, ByVal nom_localizacion As String, ByVal sucursal As String, ByVal nro_terminal As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoConvertirProformaFacturaPVAsync
            Return MyBase.Channel.ProcesoConvertirProformaFacturaPVAsync(id_cliente_ws, id_proformaPV, nom_localizacion, sucursal, nro_terminal, ZonaHoraria, Usuario)
        End Function
        
        ''' <summary>
        ''' Returns the DataSet the service sends back for one document number and location. The
        ''' DataSet is deserialized on the client from the reply, so editing its rows or tables
        ''' changes only this local copy and writes nothing back.
        ''' </summary>
        Public Function SelectProductosProformaUbicaGrid(ByVal id_cliente_ws As Integer, ByVal ubicacion As String, ByVal num_documento As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProductosProformaUbicaGrid
            Return MyBase.Channel.SelectProductosProformaUbicaGrid(id_cliente_ws, ubicacion, num_documento)
        End Function
        
        ''' <summary>
        ''' Task form of the product grid query. It yields the same deserialized DataSet once the
        ''' reply arrives.
        ''' </summary>
        Public Function SelectProductosProformaUbicaGridAsync(ByVal id_cliente_ws As Integer, ByVal ubicacion As String, ByVal num_documento As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProductosProformaUbicaGridAsync
            Return MyBase.Channel.SelectProductosProformaUbicaGridAsync(id_cliente_ws, ubicacion, num_documento)
        End Function
        
        ''' <summary>
        ''' Filtered proforma history. Fecha_ini and Fecha_fin are strings and are not parsed here,
        ''' so a date in a format the service does not accept passes through this layer unchanged.
        ''' The same holds for CondicionVenta, Moneda and FiltroCodiPro: no filter is checked or
        ''' trimmed before it is sent.
        ''' </summary>
        Public Function SelecthistoricoProformasConFiltros(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal CondicionVenta As String, ByVal Moneda As String, ByVal FiltroCodiPro As String, ByVal Usuario As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelecthistoricoProformasConFiltros
            Return MyBase.Channel.SelecthistoricoProformasConFiltros(id_cliente_ws, Fecha_ini, Fecha_fin, CondicionVenta, Moneda, FiltroCodiPro, Usuario)
        End Function
        
        ''' <summary>
        ''' Task form of the filtered proforma history, with the same seven positional arguments.
        ''' </summary>
        Public Function SelecthistoricoProformasConFiltrosAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal CondicionVenta As String, ByVal Moneda As String, ByVal FiltroCodiPro As String, ByVal Usuario As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelecthistoricoProformasConFiltrosAsync
            Return MyBase.Channel.SelecthistoricoProformasConFiltrosAsync(id_cliente_ws, Fecha_ini, Fecha_fin, CondicionVenta, Moneda, FiltroCodiPro, Usuario)
        End Function
        
        ''' <summary>
        ''' Unfiltered proforma history. It takes only the client id and the user, with no date
        ''' range, so the size of the returned DataSet depends entirely on what the service chooses
        ''' to return.
        ''' </summary>
        Public Function SelecthistoricoProformas(ByVal id_cliente_ws As Integer, ByVal Usuario As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelecthistoricoProformas
            Return MyBase.Channel.SelecthistoricoProformas(id_cliente_ws, Usuario)
        End Function
        
        ''' <summary>
        ''' Task form of the unfiltered proforma history.
        ''' </summary>
        Public Function SelecthistoricoProformasAsync(ByVal id_cliente_ws As Integer, ByVal Usuario As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelecthistoricoProformasAsync
            Return MyBase.Channel.SelecthistoricoProformasAsync(id_cliente_ws, Usuario)
        End Function
        
        ''' <summary>
        ''' Despite its name, this call prints nothing by itself. It only returns the DataSet the
        ''' service builds for id_proforma, and any printing is left to whatever the caller does
        ''' with that data.
        ''' </summary>
        Public Function ProcesoImprimirTicketProforma(ByVal id_cliente_ws As Integer, ByVal id_proforma As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoImprimirTicketProforma
            Return MyBase.Channel.ProcesoImprimirTicketProforma(id_cliente_ws, id_proforma)
        End Function
        
        ''' <summary>
        ''' Task form of the proforma ticket query.
        ''' </summary>
        Public Function ProcesoImprimirTicketProformaAsync(ByVal id_cliente_ws As Integer, ByVal id_proforma As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoImprimirTicketProformaAsync
            Return MyBase.Channel.ProcesoImprimirTicketProformaAsync(id_cliente_ws, id_proforma)
        End Function
        
        ''' <summary>
        ''' txtDocu is an Integer even though its name suggests text. A document number held as a
        ''' string must be converted before the call: for example, "0042" becomes 42, so any leading
        ''' zeros are lost.
        ''' </summary>
        Public Function Selectproformatotales(ByVal id_cliente_ws As Integer, ByVal UsuarioUbicacion As String, ByVal txtDocu As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.Selectproformatotales
            Return MyBase.Channel.Selectproformatotales(id_cliente_ws, UsuarioUbicacion, txtDocu)
        End Function
        
        ''' <summary>
        ''' Task form of the proforma totals query, with the same Integer document number.
        ''' </summary>
        Public Function SelectproformatotalesAsync(ByVal id_cliente_ws As Integer, ByVal UsuarioUbicacion As String, ByVal txtDocu As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectproformatotalesAsync
            Return MyBase.Channel.SelectproformatotalesAsync(id_cliente_ws, UsuarioUbicacion, txtDocu)
        End Function
        
        ''' <summary>
        ''' Returns an Integer produced by the service for a product, location and quantity. The
        ''' meaning of the number is not interpreted here, so the caller has to compare it against
        ''' the values the service defines.
        ''' </summary>
        Public Function ComprobarExistenciaProducto(ByVal id_cliente_ws As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal cantidad As Decimal) As Integer Implements ValraVo.WSwolkPV.FentabexToolsService.ComprobarExistenciaProducto
            Return MyBase.Channel.ComprobarExistenciaProducto(id_cliente_ws, codigo_producto, nom_localizacion, cantidad)
        End Function
        
        ''' <summary>
        ''' Task form of the stock check. It yields the same Integer.
        ''' </summary>
        Public Function ComprobarExistenciaProductoAsync(ByVal id_cliente_ws As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal cantidad As Decimal) As System.Threading.Tasks.Task(Of Integer) Implements ValraVo.WSwolkPV.FentabexToolsService.ComprobarExistenciaProductoAsync
            Return MyBase.Channel.ComprobarExistenciaProductoAsync(id_cliente_ws, codigo_producto, nom_localizacion, cantidad)
        End Function
        
        ''' <summary>
        ''' Removes a proforma line on the service and returns its reply string. In this signature
        ''' Usuario comes before ZonaHoraria, the reverse of ProcesoConvertirProformaFacturaPV, so
        ''' keep each call matched to its own declaration.
        ''' </summary>
        Public Function EliminarLineaProformaPV(ByVal id_cliente_ws As Integer, ByVal id_proformaPV As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal Usuario As String, ByVal ZonaHoraria As String) As String Implements ValraVo.WSwolkPV.FentabexToolsService.EliminarLineaProformaPV
            Return MyBase.Channel.EliminarLineaProformaPV(id_cliente_ws, id_proformaPV, codigo_producto, nom_localizacion, cant, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Task form of line removal, keeping the Usuario-then-ZonaHoraria order.
        ''' </summary>
        Public Function EliminarLineaProformaPVAsync(ByVal id_cliente_ws As Integer, ByVal id_proformaPV As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.EliminarLineaProformaPVAsync
            Return MyBase.Channel.EliminarLineaProformaPVAsync(id_cliente_ws, id_proformaPV, codigo_producto, nom_localizacion, cant, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Sends fourteen arguments, including the pEmisor DataTable, which is serialized whole
        ''' into the request message. id_documento is a String here, while the proforma ids above
        ''' are Integer. The reply is a Dictionary(Of String, String) whose keys are chosen by the
        ''' service. Reading a key through the indexer throws KeyNotFoundException when that key is
        ''' absent, so TryGetValue is the careful way to read it.
        ''' </summary>
        Public Function ProcesarDocumentoHacienda(ByVal id_clientews As Integer, ByVal id_documento As String, ByVal pTipoDocumento As String, ByVal pSucursal As String, ByVal pTerminal As String, ByVal RecNoDoc As String, ByVal RecTipoDoc As String, ByVal pCorreos As String, ByVal pEmisor As System.Data.DataTable, ByVal pNombreReceptor As String, ByVal UsuarioSucursal As String, ByVal UsuarioTerminal As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As System.Collections.Generic.Dictionary(Of String, String) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesarDocumentoHacienda
            Return MyBase.Channel.ProcesarDocumentoHacienda(id_clientews, id_documento, pTipoDocumento, pSucursal, pTerminal, RecNoDoc, RecTipoDoc, pCorreos, pEmisor, pNombreReceptor, UsuarioSucursal, UsuarioTerminal, ZonaHoraria, Usuario)
        End Function
        
        ''' <summary>
        ''' Task form of ProcesarDocumentoHacienda. It yields the same dictionary, and the same rule
        ''' about absent keys applies.
        ''' </summary>
        Public Function ProcesarDocumentoHaciendaAsync(ByVal id_clientews As Integer, ByVal id_documento As String, ByVal pTipoDocumento As String, ByVal pSucursal As String, ByVal pTerminal As String, ByVal RecNoDoc As String, ByVal RecTipoDoc As String, ByVal pCorreos As String, ByVal pEmisor As System.Data.DataTable, ByVal pNombreReceptor As String, ByVal UsuarioSucursal As String, ByVal UsuarioTerminal As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As System.Threading.Tasks.Task(Of System.Collections.Generic.Dictionary(Of String, String)) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesarDocumentoHaciendaAsync
            Return MyBase.Channel.ProcesarDocumentoHaciendaAsync(id_clientews, id_documento, pTipoDocumento, pSucursal, pTerminal, RecNoDoc, RecTipoDoc, pCorreos, pEmisor, pNombreReceptor, UsuarioSucursal, UsuarioTerminal, ZonaHoraria, Usuario)
        End Function
        
        ''' <summary>
        ''' Differs from ProcesarDocumentoHacienda in its eleventh argument: it takes ClaveFactura
        ''' in place of UsuarioSucursal and UsuarioTerminal, giving thirteen arguments instead of
        ''' fourteen. Because both methods take a long run of strings, moving a call from one to the
        ''' other means realigning every argument after pNombreReceptor.
        ''' </summary>
        Public Function ProcesarDocHacienda(ByVal id_clientews As Integer, ByVal id_documento As String, ByVal pTipoDocumento As String, ByVal pSucursal As String, ByVal pTerminal As String, ByVal RecNoDoc As String, ByVal RecTipoDoc As String, ByVal pCorreos As String, ByVal pEmisor As System.Data.DataTable, ByVal pNombreReceptor As String, ByVal ClaveFactura As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As System.Collections.Generic.Dictionary(Of String, String) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesarDocHacienda
            Return MyBase.Channel.ProcesarDocHacienda(id_clientews, id_documento, pTipoDocumento, pSucursal, pTerminal, RecNoDoc, RecTipoDoc, pCorreos, pEmisor, pNombreReceptor, ClaveFactura, ZonaHoraria, Usuario)
        End Function
        
        ''' <summary>
        ''' Task form of ProcesarDocHacienda, with the same thirteen arguments and the same
        ''' dictionary reply.
        ''' </summary>
        Public Function ProcesarDocHaciendaAsync(ByVal id_clientews As Integer, ByVal id_documento As String, ByVal pTipoDocumento As String, ByVal pSucursal As String, ByVal pTerminal As String, ByVal RecNoDoc As String, ByVal RecTipoDoc As String, ByVal pCorreos As String, ByVal pEmisor As System.Data.DataTable, ByVal pNombreReceptor As String, ByVal ClaveFactura As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As System.Threading.Tasks.Task(Of System.Collections.Generic.Dictionary(Of String, String)) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesarDocHaciendaAsync
            Return MyBase.Channel.ProcesarDocHaciendaAsync(id_clientews, id_documento, pTipoDocumento, pSucursal, pTerminal, RecNoDoc, RecTipoDoc, pCorreos, pEmisor, pNombreReceptor, ClaveFactura, ZonaHoraria, Usuario)
        End Function
        
        ''' <summary>
        ''' Looks up one value by the clave string and returns the service's String reply as it
        ''' comes. Nothing in this method supplies a default when the key is unknown.
        ''' </summary>
        Public Function ObtenerParametroEmpresaPorClave(ByVal id_cliente_ws As Integer, ByVal clave As String) As String Implements ValraVo.WSwolkPV.FentabexToolsService.ObtenerParametroEmpresaPorClave
            Return MyBase.Channel.ObtenerParametroEmpresaPorClave(id_cliente_ws, clave)
        End Function
        
        ''' <summary>
        ''' Task form of the parameter lookup.
        ''' </summary>
        Public Function ObtenerParametroEmpresaPorClaveAsync(ByVal id_cliente_ws As Integer, ByVal clave As String) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.ObtenerParametroEmpresaPorClaveAsync
            Return MyBase.Channel.ObtenerParametroEmpresaPorClaveAsync(id_cliente_ws, clave)
        End Function
        
        ''' <summary>
        ''' Unlike ProcesarDocHacienda, this call sends no pEmisor DataTable, and it adds a trailing
        ''' isNuevo Boolean. The rest of the argument list keeps the same order, with ClaveFactura
        ''' between pNombreReceptor and ZonaHoraria.
        ''' </summary>
        Public Function ProcesarDocHaciendaSF(ByVal id_clientews As Integer, ByVal id_documento As String, ByVal pTipoDocumento As String, ByVal pSucursal As String, ByVal pTerminal As String, ByVal RecNoDoc As String, ByVal RecTipoDoc As String, ByVal pCorreos As String, ByVal pNombreReceptor As String, ByVal ClaveFactura As String, ByVal ZonaHoraria As String, ByVal Usuario As String, ByVal isNuevo As Boolean) As System.Collections.Generic.Dictionary(Of String, String) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesarDocHaciendaSF
            Return MyBase.Channel.ProcesarDocHaciendaSF(id_clientews, id_documento, pTipoDocumento, pSucursal, pTerminal, RecNoDoc, RecTipoDoc, pCorreos, pNombreReceptor, ClaveFactura, ZonaHoraria, Usuario, isNuevo)
        End Function
        
        ''' <summary>
        ''' Task form of ProcesarDocHaciendaSF, ending with the same isNuevo flag.
        ''' </summary>
        Public Function ProcesarDocHaciendaSFAsync(ByVal id_clientews As Integer, ByVal id_documento As String, ByVal pTipoDocumento As String, ByVal pSucursal As String, ByVal pTerminal As String, ByVal RecNoDoc As String, ByVal RecTipoDoc As String, ByVal pCorreos As String, ByVal pNombreReceptor As String, ByVal ClaveFactura As String, ByVal ZonaHoraria As String, ByVal Usuario As String, ByVal isNuevo As Boolean) As System.Threading.Tasks.Task(Of System.Collections.Generic.Dictionary(Of String, String)) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesarDocHaciendaSFAsync
            Return MyBase.Channel.ProcesarDocHaciendaSFAsync(id_clientews, id_documento, pTipoDocumento, pSucursal, pTerminal, RecNoDoc, RecTipoDoc, pCorreos, pNombreReceptor, ClaveFactura, ZonaHoraria, Usuario, isNuevo)
        End Function
        
        ''' <summary>
        ''' Has exactly the same parameter types and order as ProcesarDocHaciendaSF. The only thing
        ''' that decides which remote operation runs is which of the two methods the caller invokes.
        ''' </summary>
        Public Function ProcesarDocumentoGoSocket(ByVal id_clientews As Integer, ByVal id_documento As String, ByVal pTipoDocumento As String, ByVal pSucursal As String, ByVal pTerminal As String, ByVal RecNoDoc As String, ByVal RecTipoDoc As String, ByVal pCorreos As String, ByVal pNombreReceptor As String, ByVal ClaveFactura As String, ByVal ZonaHoraria As String, ByVal Usuario As String, ByVal isNuevo As Boolean) As System.Collections.Generic.Dictionary(Of String, String) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesarDocumentoGoSocket
            Return MyBase.Channel.ProcesarDocumentoGoSocket(id_clientews, id_documento, pTipoDocumento, pSucursal, pTerminal, RecNoDoc, RecTipoDoc, pCorreos, pNombreReceptor, ClaveFactura, ZonaHoraria, Usuario, isNuevo)
        End Function
        
        ''' <summary>
        ''' Task form of ProcesarDocumentoGoSocket. It yields the service's dictionary.
        ''' </summary>
        Public Function ProcesarDocumentoGoSocketAsync(ByVal id_clientews As Integer, ByVal id_documento As String, ByVal pTipoDocumento As String, ByVal pSucursal As String, ByVal pTerminal As String, ByVal RecNoDoc As String, ByVal RecTipoDoc As String, ByVal pCorreos As String, ByVal pNombreReceptor As String, ByVal ClaveFactura As String, ByVal ZonaHoraria As String, ByVal Usuario As String, ByVal isNuevo As Boolean) As System.Threading.Tasks.Task(Of System.Collections.Generic.Dictionary(Of String, String)) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesarDocumentoGoSocketAsync
            Return MyBase.Channel.ProcesarDocumentoGoSocketAsync(id_clientews, id_documento, pTipoDocumento, pSucursal, pTerminal, RecNoDoc, RecTipoDoc, pCorreos, pNombreReceptor, ClaveFactura, ZonaHoraria, Usuario, isNuevo)
        End Function
        
        ''' <summary>
        ''' Takes the same arguments as ProcesarDocHacienda without ClaveFactura, leaving twelve,
        ''' and still sends the pEmisor DataTable. The reply is a string dictionary whose keys are
        ''' set by the service.
        ''' </summary>
        Public Function ObtenerClaveFacturaYEstado(ByVal id_clientews As Integer, ByVal id_documento As String, ByVal pTipoDocumento As String, ByVal pSucursal As String, ByVal pTerminal As String, ByVal RecNoDoc As String, ByVal RecTipoDoc As String, ByVal pCorreos As String, ByVal pEmisor As System.Data.DataTable, ByVal pNombreReceptor As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As System.Collections.Generic.Dictionary(Of String, String) Implements ValraVo.WSwolkPV.FentabexToolsService.ObtenerClaveFacturaYEstado
            Return MyBase.Channel.ObtenerClaveFacturaYEstado(id_clientews, id_documento, pTipoDocumento, pSucursal, pTerminal, RecNoDoc, RecTipoDoc, pCorreos, pEmisor, pNombreReceptor, ZonaHoraria, Usuario)
        End Function
        
        ''' <summary>
        ''' Task form of ObtenerClaveFacturaYEstado.
        ''' </summary>
        Public Function ObtenerClaveFacturaYEstadoAsync(ByVal id_clientews As Integer, ByVal id_documento As String, ByVal pTipoDocumento As String, ByVal pSucursal As String, ByVal pTerminal As String, ByVal RecNoDoc As String, ByVal RecTipoDoc As String, ByVal pCorreos As String, ByVal pEmisor As System.Data.DataTable, ByVal pNombreReceptor As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As System.Threading.Tasks.Task(Of System.Collections.Generic.Dictionary(Of String, String)) Implements ValraVo.WSwolkPV.FentabexToolsService.ObtenerClaveFacturaYEstadoAsync
            Return MyBase.Channel.ObtenerClaveFacturaYEstadoAsync(id_clientews, id_documento, pTipoDocumento, pSucursal, pTerminal, RecNoDoc, RecTipoDoc, pCorreos, pEmisor, pNombreReceptor, ZonaHoraria, Usuario)
        End Function
        
        ''' <summary>
        ''' This is the only method here whose client id is not the first argument: id_cliente_ws is
        ''' fifth, after four string arguments. Putting the Integer first will not compile, but
        ''' mixing up the order of the four leading strings will compile.
        ''' </summary>
        Public Function ConsultarEstadoDocumentoHacienda(ByVal pIdDocumento As String, ByVal pTipoDocumento As String, ByVal pClave As String, ByVal pConsecutivo As String, ByVal id_cliente_ws As Integer, ByVal Usuario As String, ByVal ZonaHoraria As String) As String Implements ValraVo.WSwolkPV.FentabexToolsService.ConsultarEstadoDocumentoHacienda
            Return MyBase.Channel.ConsultarEstadoDocumentoHacienda(pIdDocumento, pTipoDocumento, pClave, pConsecutivo, id_cliente_ws, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Task form of the status query, with id_cliente_ws still in fifth position.
        ''' </summary>
        Public Function ConsultarEstadoDocumentoHaciendaAsync(ByVal pIdDocumento As String, ByVal pTipoDocumento As String, ByVal pClave As String, ByVal pConsecutivo As String, ByVal id_cliente_ws As Integer, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.ConsultarEstadoDocumentoHaciendaAsync
            Return MyBase.Channel.ConsultarEstadoDocumentoHaciendaAsync(pIdDocumento, pTipoDocumento, pClave, pConsecutivo, id_cliente_ws, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Sends the dt DataTable whole, together with the user's branch and terminal. In this
        ''' signature Usuario precedes ZonaHoraria. The reply is the service's string dictionary.
        ''' </summary>
        Public Function ProcesarDocumentoHaciendaRecepcion(ByVal id_cliente_ws As Integer, ByVal dt As System.Data.DataTable, ByVal UsuarioSucursal As String, ByVal UsuarioTerminal As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Collections.Generic.Dictionary(Of String, String) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesarDocumentoHaciendaRecepcion
            Return MyBase.Channel.ProcesarDocumentoHaciendaRecepcion(id_cliente_ws, dt, UsuarioSucursal, UsuarioTerminal, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Task form of the reception call.
        ''' </summary>
        Public Function ProcesarDocumentoHaciendaRecepcionAsync(ByVal id_cliente_ws As Integer, ByVal dt As System.Data.DataTable, ByVal UsuarioSucursal As String, ByVal UsuarioTerminal As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Collections.Generic.Dictionary(Of String, String)) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesarDocumentoHaciendaRecepcionAsync
            Return MyBase.Channel.ProcesarDocumentoHaciendaRecepcionAsync(id_cliente_ws, dt, UsuarioSucursal, UsuarioTerminal, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Sends CertifiP12 as a single string argument inside the request message. A very large
        ''' value can exceed the message size quota configured on the binding, and the call then
        ''' fails instead of reaching the operation.
        ''' </summary>
        Public Function ActualizarCertficiP12(ByVal id_cliente_ws As Integer, ByVal CertifiP12 As String) As String Implements ValraVo.WSwolkPV.FentabexToolsService.ActualizarCertficiP12
            Return MyBase.Channel.ActualizarCertficiP12(id_cliente_ws, CertifiP12)
        End Function
        
        ''' <summary>
        ''' Task form of the certificate update. A size quota failure surfaces through the Task.
        ''' </summary>
        Public Function ActualizarCertficiP12Async(ByVal id_cliente_ws As Integer, ByVal CertifiP12 As String) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.ActualizarCertficiP12Async
            Return MyBase.Channel.ActualizarCertficiP12Async(id_cliente_ws, CertifiP12)
        End Function
        
        ''' <summary>
        ''' Takes two Integer client ids: id_clientews first and pIdClienteWS eleventh. Both are
        ''' forwarded separately, and nothing here makes them agree, so passing different values
        ''' sends different values.
        ''' </summary>
        Public Function Procesartickethaciendaauto(ByVal id_clientews As Integer, ByVal id_documento As String, ByVal pTipoDocumento As String, ByVal pSucursal As String, ByVal pTerminal As String, ByVal RecNoDoc As String, ByVal RecTipoDoc As String, ByVal pCorreos As String, ByVal pEmisor As System.Data.DataTable, ByVal pNombreReceptor As String, ByVal pIdClienteWS As Integer, ByVal pUsuario As String, ByVal pZonaHoraria As String) As System.Collections.Generic.Dictionary(Of String, String) Implements ValraVo.WSwolkPV.FentabexToolsService.Procesartickethaciendaauto
            Return MyBase.Channel.Procesartickethaciendaauto(id_clientews, id_documento, pTipoDocumento, pSucursal, pTerminal, RecNoDoc, RecTipoDoc, pCorreos, pEmisor, pNombreReceptor, pIdClienteWS, pUsuario, pZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Task form of Procesartickethaciendaauto. It keeps both client id positions.
        ''' </summary>
        Public Function ProcesartickethaciendaautoAsync(ByVal id_clientews As Integer, ByVal id_documento As String, ByVal pTipoDocumento As String, ByVal pSucursal As String, ByVal pTerminal As String, ByVal RecNoDoc As String, ByVal RecTipoDoc As String, ByVal pCorreos As String, ByVal pEmisor As System.Data.DataTable, ByVal pNombreReceptor As String, ByVal pIdClienteWS As Integer, ByVal pUsuario As String, ByVal pZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Collections.Generic.Dictionary(Of String, String)) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesartickethaciendaautoAsync
            Return MyBase.Channel.ProcesartickethaciendaautoAsync(id_clientews, id_documento, pTipoDocumento, pSucursal, pTerminal, RecNoDoc, RecTipoDoc, pCorreos, pEmisor, pNombreReceptor, pIdClienteWS, pUsuario, pZonaHoraria)
        End Function
        
        ''' <summary>
        ''' The client id is named pClienteWS here but sits first as in the other methods. The
        ''' invoice is identified by an Integer pIdFactura, and the reply is a DataSet.
        ''' </summary>
        Public Function ObtenerInformacionFactura(ByVal pClienteWS As Integer, ByVal pIdFactura As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.ObtenerInformacionFactura
            Return MyBase.Channel.ObtenerInformacionFactura(pClienteWS, pIdFactura)
        End Function
        
        ''' <summary>
        ''' Task form of the invoice information query.
        ''' </summary>
        Public Function ObtenerInformacionFacturaAsync(ByVal pClienteWS As Integer, ByVal pIdFactura As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.ObtenerInformacionFacturaAsync
            Return MyBase.Channel.ObtenerInformacionFacturaAsync(pClienteWS, pIdFactura)
        End Function
        
        ''' <summary>
        ''' Adds nombre_tipo to the invoice query. The string is forwarded unchecked, so an
        ''' unexpected type name is handled only by the service.
        ''' </summary>
        Public Function ObtenerInformacionFacturaImprimirPedidos(ByVal pClienteWS As Integer, ByVal pIdFactura As Integer, ByVal nombre_tipo As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.ObtenerInformacionFacturaImprimirPedidos
            Return MyBase.Channel.ObtenerInformacionFacturaImprimirPedidos(pClienteWS, pIdFactura, nombre_tipo)
        End Function
        
        ''' <summary>
        ''' Task form of the order-printing query. Like the proforma ticket call, it returns data
        ''' only and prints nothing.
        ''' </summary>
        Public Function ObtenerInformacionFacturaImprimirPedidosAsync(ByVal pClienteWS As Integer, ByVal pIdFactura As Integer, ByVal nombre_tipo As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.ObtenerInformacionFacturaImprimirPedidosAsync
            Return MyBase.Channel.ObtenerInformacionFacturaImprimirPedidosAsync(pClienteWS, pIdFactura, nombre_tipo)
        End Function
        
        ''' <summary>
        ''' Returns the DataSet the service sends back for one proforma id.
        ''' </summary>
        Public Function ObtenerInformacionProforma(ByVal pClienteWS As Integer, ByVal pIdProforma As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.ObtenerInformacionProforma
            Return MyBase.Channel.ObtenerInformacionProforma(pClienteWS, pIdProforma)
        End Function
        
        ''' <summary>
        ''' Task form of the proforma information query.
        ''' </summary>
        Public Function ObtenerInformacionProformaAsync(ByVal pClienteWS As Integer, ByVal pIdProforma As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.ObtenerInformacionProformaAsync
            Return MyBase.Channel.ObtenerInformacionProformaAsync(pClienteWS, pIdProforma)
        End Function
        
        ''' <summary>
        ''' Sends the facturas DataTable as one serialized argument and returns the service's
        ''' DataSet. This method neither iterates nor filters the rows, so every row of the table
        ''' goes in the request.
        ''' </summary>
        Public Function ReversarNDIncompletasClientes(ByVal id_cliente_ws As Integer, ByVal facturas As System.Data.DataTable, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.ReversarNDIncompletasClientes
            Return MyBase.Channel.ReversarNDIncompletasClientes(id_cliente_ws, facturas, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Task form of the client reversal. It sends the same whole table.
        ''' </summary>
        Public Function ReversarNDIncompletasClientesAsync(ByVal id_cliente_ws As Integer, ByVal facturas As System.Data.DataTable, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.ReversarNDIncompletasClientesAsync
            Return MyBase.Channel.ReversarNDIncompletasClientesAsync(id_cliente_ws, facturas, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Takes only the client id, so it has no filter or paging. Whatever the service returns
        ''' arrives in a single DataSet.
        ''' </summary>
        Public Function SelectNCIncompletasProveedores(ByVal id_cliente_ws As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectNCIncompletasProveedores
            Return MyBase.Channel.SelectNCIncompletasProveedores(id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' Task form of the supplier query above.
        ''' </summary>
        Public Function SelectNCIncompletasProveedoresAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectNCIncompletasProveedoresAsync
            Return MyBase.Channel.SelectNCIncompletasProveedoresAsync(id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' Same shape as ReversarNDIncompletasClientes: client id, a whole DataTable, user and
        ''' zone, in that order. Only the remote operation reached differs.
        ''' </summary>
        Public Function ReversarNCIncompletasProveedores(ByVal id_cliente_ws As Integer, ByVal facturas As System.Data.DataTable, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.ReversarNCIncompletasProveedores
            Return MyBase.Channel.ReversarNCIncompletasProveedores(id_cliente_ws, facturas, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Task form of ReversarNCIncompletasProveedores.
        ''' </summary>
        Public Function ReversarNCIncompletasProveedoresAsync(ByVal id_cliente_ws As Integer, ByVal facturas As System.Data.DataTable, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.ReversarNCIncompletasProveedoresAsync
            Return MyBase.Channel.ReversarNCIncompletasProveedoresAsync(id_cliente_ws, facturas, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Takes only the client id and returns the service's DataSet unfiltered.
        ''' </summary>
        Public Function SelectNDIncompletasProveedores(ByVal id_cliente_ws As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectNDIncompletasProveedores
            Return MyBase.Channel.SelectNDIncompletasProveedores(id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' Task form of SelectNDIncompletasProveedores.
        ''' </summary>
        Public Function SelectNDIncompletasProveedoresAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectNDIncompletasProveedoresAsync
            Return MyBase.Channel.SelectNDIncompletasProveedoresAsync(id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' Like the other reversal calls, it forwards the facturas table whole and returns the
        ''' resulting DataSet.
        ''' </summary>
        Public Function ReversarNDIncompletasProveedores(ByVal id_cliente_ws As Integer, ByVal facturas As System.Data.DataTable, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.ReversarNDIncompletasProveedores
            Return MyBase.Channel.ReversarNDIncompletasProveedores(id_cliente_ws, facturas, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Task form of ReversarNDIncompletasProveedores.
        ''' </summary>
        Public Function ReversarNDIncompletasProveedoresAsync(ByVal id_cliente_ws As Integer, ByVal facturas As System.Data.DataTable, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.ReversarNDIncompletasProveedoresAsync
            Return MyBase.Channel.ReversarNDIncompletasProveedoresAsync(id_cliente_ws, facturas, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Takes five arguments, with no CondicionVenta and no Usuario, unlike the history queries
        ''' that follow. The dates remain unparsed strings.
        ''' </summary>
        Public Function SelectfacturasCompracreditoFiltro(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal Moneda As String, ByVal FiltroCodiPro As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectfacturasCompracreditoFiltro
            Return MyBase.Channel.SelectfacturasCompracreditoFiltro(id_cliente_ws, Fecha_ini, Fecha_fin, Moneda, FiltroCodiPro)
        End Function
        
        ''' <summary>
        ''' Task form of the credit purchase filter.
        ''' </summary>
        Public Function SelectfacturasCompracreditoFiltroAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal Moneda As String, ByVal FiltroCodiPro As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectfacturasCompracreditoFiltroAsync
            Return MyBase.Channel.SelectfacturasCompracreditoFiltroAsync(id_cliente_ws, Fecha_ini, Fecha_fin, Moneda, FiltroCodiPro)
        End Function
        
        ''' <summary>
        ''' Has the same seven-argument shape as SelecthistoricoProformasConFiltros, so one set of
        ''' filter values can feed both. They reach different remote operations.
        ''' </summary>
        Public Function SelecthistoricoVentas(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal CondicionVenta As String, ByVal Moneda As String, ByVal FiltroCodiPro As String, ByVal Usuario As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelecthistoricoVentas
            Return MyBase.Channel.SelecthistoricoVentas(id_cliente_ws, Fecha_ini, Fecha_fin, CondicionVenta, Moneda, FiltroCodiPro, Usuario)
        End Function
        
        ''' <summary>
        ''' Task form of the sales history.
        ''' </summary>
        Public Function SelecthistoricoVentasAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal CondicionVenta As String, ByVal Moneda As String, ByVal FiltroCodiPro As String, ByVal Usuario As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelecthistoricoVentasAsync
            Return MyBase.Channel.SelecthistoricoVentasAsync(id_cliente_ws, Fecha_ini, Fecha_fin, CondicionVenta, Moneda, FiltroCodiPro, Usuario)
        End Function
        
        ''' <summary>
        ''' Same seven-argument filter shape as the sales history, including Usuario, forwarded to
        ''' its own operation.
        ''' </summary>
        Public Function SelecthistoricoNCClientes(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal CondicionVenta As String, ByVal Moneda As String, ByVal FiltroCodiPro As String, ByVal Usuario As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelecthistoricoNCClientes
            Return MyBase.Channel.SelecthistoricoNCClientes(id_cliente_ws, Fecha_ini, Fecha_fin, CondicionVenta, Moneda, FiltroCodiPro, Usuario)
        End Function
        
        ''' <summary>
        ''' Task form of SelecthistoricoNCClientes.
        ''' </summary>
        Public Function SelecthistoricoNCClientesAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal CondicionVenta As String, ByVal Moneda As String, ByVal FiltroCodiPro As String, ByVal Usuario As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelecthistoricoNCClientesAsync
            Return MyBase.Channel.SelecthistoricoNCClientesAsync(id_cliente_ws, Fecha_ini, Fecha_fin, CondicionVenta, Moneda, FiltroCodiPro, Usuario)
        End Function
        
        ''' <summary>
        ''' Same seven-argument filter shape again. Even though it concerns suppliers, it keeps a
        ''' parameter named CondicionVenta, which is forwarded as given.
        ''' </summary>
        Public Function SelecthistoricoNCProveedores(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal CondicionVenta As String, ByVal Moneda As String, ByVal FiltroCodiPro As String, ByVal Usuario As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelecthistoricoNCProveedores
            Return MyBase.Channel.SelecthistoricoNCProveedores(id_cliente_ws, Fecha_ini, Fecha_fin, CondicionVenta, Moneda, FiltroCodiPro, Usuario)
        End Function
        
        ''' <summary>
        ''' Task form of SelecthistoricoNCProveedores.
        ''' </summary>
        Public Function SelecthistoricoNCProveedoresAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal CondicionVenta As String, ByVal Moneda As String, ByVal FiltroCodiPro As String, ByVal Usuario As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelecthistoricoNCProveedoresAsync
            Return MyBase.Channel.SelecthistoricoNCProveedoresAsync(id_cliente_ws, Fecha_ini, Fecha_fin, CondicionVenta, Moneda, FiltroCodiPro, Usuario)
        End Function
        
        ''' <summary>
        ''' Takes six arguments, the filter set without Usuario. Code that builds these calls from a
        ''' shared helper has to drop that last argument here.
        ''' </summary>
        Public Function SelecthistoricoGastos(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal CondicionVenta As String, ByVal Moneda As String, ByVal FiltroCodiPro As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelecthistoricoGastos
            Return MyBase.Channel.SelecthistoricoGastos(id_cliente_ws, Fecha_ini, Fecha_fin, CondicionVenta, Moneda, FiltroCodiPro)
        End Function
        
        ''' <summary>
        ''' Task form of the expense history.
        ''' </summary>
        Public Function SelecthistoricoGastosAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal CondicionVenta As String, ByVal Moneda As String, ByVal FiltroCodiPro As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelecthistoricoGastosAsync
            Return MyBase.Channel.SelecthistoricoGastosAsync(id_cliente_ws, Fecha_ini, Fecha_fin, CondicionVenta, Moneda, FiltroCodiPro)
        End Function
        
        ''' <summary>
        ''' Has the same six-argument shape as SelecthistoricoGastos, ending at FiltroCodiPro.
        ''' </summary>
        Public Function SelecthistoricoIngresosEntradas(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal CondicionVenta As String, ByVal Moneda As String, ByVal FiltroCodiPro As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelecthistoricoIngresosEntradas
            Return MyBase.Channel.SelecthistoricoIngresosEntradas(id_cliente_ws, Fecha_ini, Fecha_fin, CondicionVenta, Moneda, FiltroCodiPro)
        End Function
        
        ''' <summary>
        ''' Task form of SelecthistoricoIngresosEntradas.
        ''' </summary>
        Public Function SelecthistoricoIngresosEntradasAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal CondicionVenta As String, ByVal Moneda As String, ByVal FiltroCodiPro As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelecthistoricoIngresosEntradasAsync
            Return MyBase.Channel.SelecthistoricoIngresosEntradasAsync(id_cliente_ws, Fecha_ini, Fecha_fin, CondicionVenta, Moneda, FiltroCodiPro)
        End Function
        
        ''' <summary>
        ''' Takes only the date range and FiltroCodiPro after the client id, with no sale condition
        ''' or currency.
        ''' </summary>
        Public Function SelecthistoricocierresCajas(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal FiltroCodiPro As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelecthistoricocierresCajas
            Return MyBase.Channel.SelecthistoricocierresCajas(id_cliente_ws, Fecha_ini, Fecha_fin, FiltroCodiPro)
        End Function
        
        ''' <summary>
        ''' Task form of the cash closing history.
        ''' </summary>
        Public Function SelecthistoricocierresCajasAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal FiltroCodiPro As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelecthistoricocierresCajasAsync
            Return MyBase.Channel.SelecthistoricocierresCajasAsync(id_cliente_ws, Fecha_ini, Fecha_fin, FiltroCodiPro)
        End Function
        
        ''' <summary>
        ''' Sends no date at all, only the client id and ZonaHoraria. Whatever counts as the day is
        ''' left to the service for the given zone.
        ''' </summary>
        Public Function Selectcajasdeldia(ByVal id_cliente_ws As Integer, ByVal ZonaHoraria As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.Selectcajasdeldia
            Return MyBase.Channel.Selectcajasdeldia(id_cliente_ws, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Task form of Selectcajasdeldia.
        ''' </summary>
        Public Function SelectcajasdeldiaAsync(ByVal id_cliente_ws As Integer, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectcajasdeldiaAsync
            Return MyBase.Channel.SelectcajasdeldiaAsync(id_cliente_ws, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Has the same seven-argument filter shape as the sales history, forwarded to the purchase
        ''' operation.
        ''' </summary>
        Public Function SelecthistoricoCompras(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal CondicionVenta As String, ByVal Moneda As String, ByVal FiltroCodiPro As String, ByVal Usuario As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelecthistoricoCompras
            Return MyBase.Channel.SelecthistoricoCompras(id_cliente_ws, Fecha_ini, Fecha_fin, CondicionVenta, Moneda, FiltroCodiPro, Usuario)
        End Function
        
        ''' <summary>
        ''' Task form of the purchase history.
        ''' </summary>
        Public Function SelecthistoricoComprasAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal CondicionVenta As String, ByVal Moneda As String, ByVal FiltroCodiPro As String, ByVal Usuario As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelecthistoricoComprasAsync
            Return MyBase.Channel.SelecthistoricoComprasAsync(id_cliente_ws, Fecha_ini, Fecha_fin, CondicionVenta, Moneda, FiltroCodiPro, Usuario)
        End Function
        
        ''' <summary>
        ''' The user parameter is spelled usuario here. Visual Basic names are case-insensitive, so
        ''' named arguments written as Usuario still bind to it.
        ''' </summary>
        Public Function SelecthistoricoComprasIni(ByVal id_cliente_ws As Integer, ByVal usuario As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelecthistoricoComprasIni
            Return MyBase.Channel.SelecthistoricoComprasIni(id_cliente_ws, usuario)
        End Function
        
        ''' <summary>
        ''' Task form of SelecthistoricoComprasIni.
        ''' </summary>
        Public Function SelecthistoricoComprasIniAsync(ByVal id_cliente_ws As Integer, ByVal usuario As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelecthistoricoComprasIniAsync
            Return MyBase.Channel.SelecthistoricoComprasIniAsync(id_cliente_ws, usuario)
        End Function
        
        ''' <summary>
        ''' Takes only the client id and the user, with no filters, and returns the service's
        ''' DataSet.
        ''' </summary>
        Public Function SelecthistoricoNCClientesInicial(ByVal id_cliente_ws As Integer, ByVal usuario As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelecthistoricoNCClientesInicial
            Return MyBase.Channel.SelecthistoricoNCClientesInicial(id_cliente_ws, usuario)
        End Function
        
        ''' <summary>
        ''' Task form of SelecthistoricoNCClientesInicial.
        ''' </summary>
        Public Function SelecthistoricoNCClientesInicialAsync(ByVal id_cliente_ws As Integer, ByVal usuario As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelecthistoricoNCClientesInicialAsync
            Return MyBase.Channel.SelecthistoricoNCClientesInicialAsync(id_cliente_ws, usuario)
        End Function
        
        ''' <summary>
        ''' Same two-argument shape as the other Inicial and Ini queries.
        ''' </summary>
        Public Function SelecthistoricoNCProveedoresInicial(ByVal id_cliente_ws As Integer, ByVal Usuario As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelecthistoricoNCProveedoresInicial
            Return MyBase.Channel.SelecthistoricoNCProveedoresInicial(id_cliente_ws, Usuario)
        End Function
        
        ''' <summary>
        ''' Task form of SelecthistoricoNCProveedoresInicial.
        ''' </summary>
        Public Function SelecthistoricoNCProveedoresInicialAsync(ByVal id_cliente_ws As Integer, ByVal Usuario As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelecthistoricoNCProveedoresInicialAsync
            Return MyBase.Channel.SelecthistoricoNCProveedoresInicialAsync(id_cliente_ws, Usuario)
        End Function
        
        ''' <summary>
        ''' Takes the client id and the user only, with no date range.
        ''' </summary>
        Public Function SelecthistoricoVentasIni(ByVal id_cliente_ws As Integer, ByVal usuario As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelecthistoricoVentasIni
            Return MyBase.Channel.SelecthistoricoVentasIni(id_cliente_ws, usuario)
        End Function
        
        ''' <summary>
        ''' Task form of SelecthistoricoVentasIni.
        ''' </summary>
        Public Function SelecthistoricoVentasIniAsync(ByVal id_cliente_ws As Integer, ByVal usuario As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelecthistoricoVentasIniAsync
            Return MyBase.Channel.SelecthistoricoVentasIniAsync(id_cliente_ws, usuario)
        End Function
        
        ''' <summary>
        ''' Takes only the client id, with no user or date filter, so the reply covers whatever the
        ''' service returns for that client.
        ''' </summary>
        Public Function SelecthistoricoAbonosFactClientes(ByVal id_cliente_ws As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelecthistoricoAbonosFactClientes
            Return MyBase.Channel.SelecthistoricoAbonosFactClientes(id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' Task form of the client payment history.
        ''' </summary>
        Public Function SelecthistoricoAbonosFactClientesAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelecthistoricoAbonosFactClientesAsync
            Return MyBase.Channel.SelecthistoricoAbonosFactClientesAsync(id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' Takes the client id only, matching the client payment history in shape.
        ''' </summary>
        Public Function SelecthistoricoAbonosFactProveedores(ByVal id_cliente_ws As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelecthistoricoAbonosFactProveedores
            Return MyBase.Channel.SelecthistoricoAbonosFactProveedores(id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' Task form of the supplier payment history. Like every Task form here, it must be awaited
        ''' before the DataSet can be read.
        ''' </summary>
        Public Function SelecthistoricoAbonosFactProveedoresAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelecthistoricoAbonosFactProveedoresAsync
            Return MyBase.Channel.SelecthistoricoAbonosFactProveedoresAsync(id_cliente_ws)
        End Function
    End Class
    
End Namespace
