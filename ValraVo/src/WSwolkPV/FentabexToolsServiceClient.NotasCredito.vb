' Forwards calls from application code to a remote service through the channel that the WCF
' ClientBase manages, with one method per service operation. Every method only passes its
' arguments to the matching member of MyBase.Channel and returns the reply. The arguments go
' unchanged and in declared order, so any checking, defaulting or business rule must come from the
' service, not from here. Most operations have a blocking form and a Task-returning twin that
' hands back the channel's task without awaiting it. The only state the methods share is the
' channel owned by the base class; nothing here needs to be called before anything else.
Option Strict On
Option Explicit On

Imports System
Imports System.Data
Imports System.ServiceModel

Namespace WSwolkPV
    
    Partial Public Class FentabexToolsServiceClient
        Inherits System.ServiceModel.ClientBase(Of ValraVo.WSwolkPV.FentabexToolsService)
        Implements ValraVo.WSwolkPV.FentabexToolsService
        
        ''' <summary>
        ''' Returns the channel's Task(Of Boolean) as is, without awaiting it, so this is not an
        ''' Async function and no state machine is built. An error raised synchronously when the
        ''' channel is reached, such as after the client has been closed, is thrown by this call
        ''' itself. Errors the operation reports later surface only when the caller awaits the task
        ''' or reads Result.
        ''' </summary>
        Public Function RegistrarResquestConsultaRecepcionAsync(ByVal pClienteFentabex As Integer, ByVal pIdDocumento As Integer, ByVal pClave As String, ByVal pCodigoUsuario As String) As System.Threading.Tasks.Task(Of Boolean) Implements ValraVo.WSwolkPV.FentabexToolsService.RegistrarResquestConsultaRecepcionAsync
            ' Arguments travel by position. pClave and pCodigoUsuario are both String, so a call
            ' site that swaps them still compiles under Option Strict and sends the values to the
            ' wrong slots.
            Return MyBase.Channel.RegistrarResquestConsultaRecepcionAsync(pClienteFentabex, pIdDocumento, pClave, pCodigoUsuario)
        End Function
        
        ''' <summary>
        ''' Blocks the calling thread until the service replies or the binding's timeout expires.
        ''' Option Strict On allows no implicit String-to-Char conversion, so pEstado needs a Char
        ''' such as "X"c. pFecha is plain text and is not parsed here; its format is whatever the
        ''' service expects. For example, pClienteFentabex = 7, pIdDocumento = 120 and pStatusCode =
        ''' 400 reach the channel as the first, second and seventh arguments.
        ''' </summary>
        Public Function RegistrarResponseConsultaRecepcion(ByVal pClienteFentabex As Integer, ByVal pIdDocumento As Integer, ByVal pClave As String, ByVal pFecha As String, ByVal pEstado As Char, ByVal pRespuesta As String, ByVal pStatusCode As Integer, ByVal pXCauseError As String, ByVal pCodigoUsuario As String) As Boolean Implements ValraVo.WSwolkPV.FentabexToolsService.RegistrarResponseConsultaRecepcion
            Return MyBase.Channel.RegistrarResponseConsultaRecepcion(pClienteFentabex, pIdDocumento, pClave, pFecha, pEstado, pRespuesta, pStatusCode, pXCauseError, pCodigoUsuario)
        End Function
        
        ''' <summary>
        ''' Task-returning twin of RegistrarResponseConsultaRecepcion with the same nine parameters
        ''' in the same order. A change to one signature has to be made to both and to the
        ''' implemented interface.
        ''' </summary>
        Public Function RegistrarResponseConsultaRecepcionAsync(ByVal pClienteFentabex As Integer, ByVal pIdDocumento As Integer, ByVal pClave As String, ByVal pFecha As String, ByVal pEstado As Char, ByVal pRespuesta As String, ByVal pStatusCode As Integer, ByVal pXCauseError As String, ByVal pCodigoUsuario As String) As System.Threading.Tasks.Task(Of Boolean) Implements ValraVo.WSwolkPV.FentabexToolsService.RegistrarResponseConsultaRecepcionAsync
            Return MyBase.Channel.RegistrarResponseConsultaRecepcionAsync(pClienteFentabex, pIdDocumento, pClave, pFecha, pEstado, pRespuesta, pStatusCode, pXCauseError, pCodigoUsuario)
        End Function
        
        ''' <summary>
        ''' The DataSet is whatever the channel deserialized from the reply; its tables and columns
        ''' are defined by the service. The only filtering is the client number and the Char state
        ''' passed through.
        ''' </summary>
        Public Function SelectDocumentosEnviadosHacienda(ByVal pClienteFentabex As Integer, ByVal pEstado As Char) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectDocumentosEnviadosHacienda
            ' No exception is caught here, so communication and fault errors reach the caller
            ' unchanged. Under WCF's usual rules a faulted channel stays faulted, and later calls
            ' on the same client instance fail until it is aborted and a new one is created.
            Return MyBase.Channel.SelectDocumentosEnviadosHacienda(pClienteFentabex, pEstado)
        End Function
        
        ''' <summary>
        ''' Same two arguments as the blocking form. The returned Task(Of DataSet) completes when
        ''' the channel's asynchronous call does.
        ''' </summary>
        Public Function SelectDocumentosEnviadosHaciendaAsync(ByVal pClienteFentabex As Integer, ByVal pEstado As Char) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectDocumentosEnviadosHaciendaAsync
            Return MyBase.Channel.SelectDocumentosEnviadosHaciendaAsync(pClienteFentabex, pEstado)
        End Function
        
        ''' <summary>
        ''' pCorreos is a single String. If several addresses are sent, the caller must build the
        ''' combined text in the form the service expects; nothing here splits, trims or checks it.
        ''' The first parameter is named pIdClienteFentabex instead of pClienteFentabex but fills
        ''' the same leading Integer slot in the call.
        ''' </summary>
        Public Function ActualizaCorreoDocumento(ByVal pIdClienteFentabex As Integer, ByVal pDocumento As Integer, ByVal pCorreos As String, ByVal pTipoDocumento As String, ByVal pUsuario As String, ByVal pZonaHoraria As String) As Boolean Implements ValraVo.WSwolkPV.FentabexToolsService.ActualizaCorreoDocumento
            Return MyBase.Channel.ActualizaCorreoDocumento(pIdClienteFentabex, pDocumento, pCorreos, pTipoDocumento, pUsuario, pZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Asynchronous form of ActualizaCorreoDocumento; the six arguments are forwarded in the
        ''' same order.
        ''' </summary>
        Public Function ActualizaCorreoDocumentoAsync(ByVal pIdClienteFentabex As Integer, ByVal pDocumento As Integer, ByVal pCorreos As String, ByVal pTipoDocumento As String, ByVal pUsuario As String, ByVal pZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean) Implements ValraVo.WSwolkPV.FentabexToolsService.ActualizaCorreoDocumentoAsync
            Return MyBase.Channel.ActualizaCorreoDocumentoAsync(pIdClienteFentabex, pDocumento, pCorreos, pTipoDocumento, pUsuario, pZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Returns a DataTable rather than a DataSet, so callers read its Rows directly. pSucursal,
        ''' pTerminal and pLocalizacion are three adjacent Strings that must stay in this order,
        ''' because swapping any two still compiles.
        ''' </summary>
        Public Function SelectCorreosDocumento(ByVal pClienteFentabex As Integer, ByVal pIdDocumento As Integer, ByVal pTipoDocumento As String, ByVal pSucursal As String, ByVal pTerminal As String, ByVal pLocalizacion As String) As System.Data.DataTable Implements ValraVo.WSwolkPV.FentabexToolsService.SelectCorreosDocumento
            Return MyBase.Channel.SelectCorreosDocumento(pClienteFentabex, pIdDocumento, pTipoDocumento, pSucursal, pTerminal, pLocalizacion)
        End Function
        
        ''' <summary>
        ''' Task(Of DataTable) twin of SelectCorreosDocumento with the same parameter order.
        ''' </summary>
        Public Function SelectCorreosDocumentoAsync(ByVal pClienteFentabex As Integer, ByVal pIdDocumento As Integer, ByVal pTipoDocumento As String, ByVal pSucursal As String, ByVal pTerminal As String, ByVal pLocalizacion As String) As System.Threading.Tasks.Task(Of System.Data.DataTable) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectCorreosDocumentoAsync
            Return MyBase.Channel.SelectCorreosDocumentoAsync(pClienteFentabex, pIdDocumento, pTipoDocumento, pSucursal, pTerminal, pLocalizacion)
        End Function
        
        ''' <summary>
        ''' Fecha_ini, Fecha_fin, documento and clave are four consecutive Strings passed as raw
        ''' text. Empty strings or Nothing are sent as they are, and what an empty filter means is
        ''' decided by the service. Changing the Char state or any filter changes only the request,
        ''' never how the result is handled here.
        ''' </summary>
        Public Function SelectDocumentosEnviadosHaciendaFiltros(ByVal pClienteFentabex As Integer, ByVal pEstado As Char, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal documento As String, ByVal clave As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectDocumentosEnviadosHaciendaFiltros
            Return MyBase.Channel.SelectDocumentosEnviadosHaciendaFiltros(pClienteFentabex, pEstado, Fecha_ini, Fecha_fin, documento, clave)
        End Function
        
        ''' <summary>
        ''' Asynchronous form of the filtered query; the same six arguments go out in the same
        ''' order.
        ''' </summary>
        Public Function SelectDocumentosEnviadosHaciendaFiltrosAsync(ByVal pClienteFentabex As Integer, ByVal pEstado As Char, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal documento As String, ByVal clave As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectDocumentosEnviadosHaciendaFiltrosAsync
            Return MyBase.Channel.SelectDocumentosEnviadosHaciendaFiltrosAsync(pClienteFentabex, pEstado, Fecha_ini, Fecha_fin, documento, clave)
        End Function
        
        ''' <summary>
        ''' Takes only the client number; any narrowing beyond that is done by the service.
        ''' </summary>
        Public Function SelectDocumentosRecepcionados(ByVal pClienteFentabex As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectDocumentosRecepcionados
            Return MyBase.Channel.SelectDocumentosRecepcionados(pClienteFentabex)
        End Function
        
        ''' <summary>
        ''' Task-returning twin of SelectDocumentosRecepcionados.
        ''' </summary>
        Public Function SelectDocumentosRecepcionadosAsync(ByVal pClienteFentabex As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectDocumentosRecepcionadosAsync
            Return MyBase.Channel.SelectDocumentosRecepcionadosAsync(pClienteFentabex)
        End Function
        
        ''' <summary>
        ''' Unlike the unfiltered SelectDocumentosRecepcionados, which returns a DataSet, this
        ''' returns a DataTable. Caller code that switches between the two must change how it reads
        ''' the rows. emisor is a free String filter passed through untouched.
        ''' </summary>
        Public Function SelectDocumentosRecepcionadosFiltros(ByVal pClienteFentabex As Integer, ByVal pEstado As Char, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal emisor As String) As System.Data.DataTable Implements ValraVo.WSwolkPV.FentabexToolsService.SelectDocumentosRecepcionadosFiltros
            Return MyBase.Channel.SelectDocumentosRecepcionadosFiltros(pClienteFentabex, pEstado, Fecha_ini, Fecha_fin, emisor)
        End Function
        
        ''' <summary>
        ''' Asynchronous form returning Task(Of DataTable), with the same five arguments.
        ''' </summary>
        Public Function SelectDocumentosRecepcionadosFiltrosAsync(ByVal pClienteFentabex As Integer, ByVal pEstado As Char, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal emisor As String) As System.Threading.Tasks.Task(Of System.Data.DataTable) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectDocumentosRecepcionadosFiltrosAsync
            Return MyBase.Channel.SelectDocumentosRecepcionadosFiltrosAsync(pClienteFentabex, pEstado, Fecha_ini, Fecha_fin, emisor)
        End Function
        
        ''' <summary>
        ''' From here on the leading Integer is named id_cliente_ws. Parameter names in this class
        ''' do not shape the messages, because the channel builds them from the implemented
        ''' interface's contract. Renaming a parameter here changes nothing on the wire; reordering
        ''' the call arguments does.
        ''' </summary>
        Public Function SelectConsultaPrecios(ByVal id_cliente_ws As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectConsultaPrecios
            Return MyBase.Channel.SelectConsultaPrecios(id_cliente_ws, codigo_producto, nom_localizacion)
        End Function
        
        ''' <summary>
        ''' Task-returning twin of SelectConsultaPrecios; codigo_producto and nom_localizacion keep
        ''' the same order.
        ''' </summary>
        Public Function SelectConsultaPreciosAsync(ByVal id_cliente_ws As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectConsultaPreciosAsync
            Return MyBase.Channel.SelectConsultaPreciosAsync(id_cliente_ws, codigo_producto, nom_localizacion)
        End Function
        
        ''' <summary>
        ''' Takes only the client number and returns the service's DataSet unchanged.
        ''' </summary>
        Public Function SelectClientesdeClientesACTIVOS(ByVal id_cliente_ws As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectClientesdeClientesACTIVOS
            Return MyBase.Channel.SelectClientesdeClientesACTIVOS(id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' Asynchronous form of SelectClientesdeClientesACTIVOS.
        ''' </summary>
        Public Function SelectClientesdeClientesACTIVOSAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectClientesdeClientesACTIVOSAsync
            Return MyBase.Channel.SelectClientesdeClientesACTIVOSAsync(id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' busqueda is a single search String sent raw. Wildcards, casing and empty input are left
        ''' to the service.
        ''' </summary>
        Public Function SelectClientesdeClientesActivosFiltro(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectClientesdeClientesActivosFiltro
            Return MyBase.Channel.SelectClientesdeClientesActivosFiltro(id_cliente_ws, busqueda)
        End Function
        
        ''' <summary>
        ''' Task-returning twin of the filtered client query.
        ''' </summary>
        Public Function SelectClientesdeClientesActivosFiltroAsync(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectClientesdeClientesActivosFiltroAsync
            Return MyBase.Channel.SelectClientesdeClientesActivosFiltroAsync(id_cliente_ws, busqueda)
        End Function
        
        ''' <summary>
        ''' Sends 22 arguments and returns the service's Integer result. consecutivoMH is a String
        ''' here but an Integer in ProcesoProformasPV. Here ZonaHoraria comes before Usuario, while
        ''' the detail and line-delete methods take Usuario first; both are Strings, so copying an
        ''' argument list between them compiles but swaps the two values. Option Strict means
        ''' tipo_cambio accepts a Double only through an explicit CDec.
        ''' </summary>
        Public Function ProcesoNCParciales(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_DocumentoPV As Integer, ByVal consecutivoMH As String, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal cliente As String, ByVal nom_formaPago As String, ByVal id_codigo_referencia As String, ByVal id_condicion_venta As String, ByVal plazo_credito As Integer, ByVal id_medio_pago As String, ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal observaciones As String, ByVal isguardado As String, ByVal pCodigoAfiliado As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As Integer Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoNCParciales
            ' plazo_credito is the only Integer among the trailing arguments and sits 14th,
            ' between the String values id_condicion_venta and id_medio_pago.
            Return MyBase.Channel.ProcesoNCParciales(id_cliente_ws, id_facturaPV, id_DocumentoPV, consecutivoMH, id_tipo_identificacion, identificacion_cliente, sucursal, nro_terminal, nom_localizacion, cliente, nom_formaPago, id_codigo_referencia, id_condicion_venta, plazo_credito, id_medio_pago, id_moneda, tipo_cambio, observaciones, isguardado, pCodigoAfiliado, ZonaHoraria, Usuario)
        End Function
        
        ''' <summary>
        ''' Asynchronous form of ProcesoNCParciales; the Task(Of Integer) carries the same result
        ''' the blocking call would return.
        ''' </summary>
        Public Function ProcesoNCParcialesAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_DocumentoPV As Integer, ByVal consecutivoMH As String, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal cliente As String, ByVal nom_formaPago As String, ByVal id_codigo_referencia As String, ByVal id_condicion_venta As String, ByVal plazo_credito As Integer, ByVal id_medio_pago As String, ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal observaciones As String, ByVal isguardado As String, ByVal pCodigoAfiliado As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As System.Threading.Tasks.Task(Of Integer) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoNCParcialesAsync
            Return MyBase.Channel.ProcesoNCParcialesAsync(id_cliente_ws, id_facturaPV, id_DocumentoPV, consecutivoMH, id_tipo_identificacion, identificacion_cliente, sucursal, nro_terminal, nom_localizacion, cliente, nom_formaPago, id_codigo_referencia, id_condicion_venta, plazo_credito, id_medio_pago, id_moneda, tipo_cambio, observaciones, isguardado, pCodigoAfiliado, ZonaHoraria, Usuario)
        End Function
        
        ''' <summary>
        ''' Has exactly the same 22-parameter signature as ProcesoNCParciales and differs only in
        ''' the channel operation it calls. Calling the wrong one of the pair compiles with
        ''' identical arguments, so the method name is the only thing that picks the target.
        ''' </summary>
        Public Function ProcesoNCParcialesProveedores(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_DocumentoPV As Integer, ByVal consecutivoMH As String, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal cliente As String, ByVal nom_formaPago As String, ByVal id_codigo_referencia As String, ByVal id_condicion_venta As String, ByVal plazo_credito As Integer, ByVal id_medio_pago As String, ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal observaciones As String, ByVal isguardado As String, ByVal pCodigoAfiliado As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As Integer Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoNCParcialesProveedores
            Return MyBase.Channel.ProcesoNCParcialesProveedores(id_cliente_ws, id_facturaPV, id_DocumentoPV, consecutivoMH, id_tipo_identificacion, identificacion_cliente, sucursal, nro_terminal, nom_localizacion, cliente, nom_formaPago, id_codigo_referencia, id_condicion_venta, plazo_credito, id_medio_pago, id_moneda, tipo_cambio, observaciones, isguardado, pCodigoAfiliado, ZonaHoraria, Usuario)
        End Function
        
        ''' <summary>
        ''' Task-returning twin of ProcesoNCParcialesProveedores.
        ''' </summary>
        Public Function ProcesoNCParcialesProveedoresAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_DocumentoPV As Integer, ByVal consecutivoMH As String, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal cliente As String, ByVal nom_formaPago As String, ByVal id_codigo_referencia As String, ByVal id_condicion_venta As String, ByVal plazo_credito As Integer, ByVal id_medio_pago As String, ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal observaciones As String, ByVal isguardado As String, ByVal pCodigoAfiliado As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As System.Threading.Tasks.Task(Of Integer) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoNCParcialesProveedoresAsync
            Return MyBase.Channel.ProcesoNCParcialesProveedoresAsync(id_cliente_ws, id_facturaPV, id_DocumentoPV, consecutivoMH, id_tipo_identificacion, identificacion_cliente, sucursal, nro_terminal, nom_localizacion, cliente, nom_formaPago, id_codigo_referencia, id_condicion_venta, plazo_credito, id_medio_pago, id_moneda, tipo_cambio, observaciones, isguardado, pCodigoAfiliado, ZonaHoraria, Usuario)
        End Function
        
        ''' <summary>
        ''' id_documento and txtDocu are both Integers, so their order is not checked by the
        ''' compiler. For example, SelectNCTotales(3, "U", 45, 46) sends id_documento = 45 and
        ''' txtDocu = 46; a swapped call would send 46 and 45 without any error.
        ''' </summary>
        Public Function SelectNCTotales(ByVal id_cliente_ws As Integer, ByVal UsuarioUbicacion As String, ByVal id_documento As Integer, ByVal txtDocu As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectNCTotales
            Return MyBase.Channel.SelectNCTotales(id_cliente_ws, UsuarioUbicacion, id_documento, txtDocu)
        End Function
        
        ''' <summary>
        ''' Asynchronous form of SelectNCTotales with the same four arguments.
        ''' </summary>
        Public Function SelectNCTotalesAsync(ByVal id_cliente_ws As Integer, ByVal UsuarioUbicacion As String, ByVal id_documento As Integer, ByVal txtDocu As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectNCTotalesAsync
            Return MyBase.Channel.SelectNCTotalesAsync(id_cliente_ws, UsuarioUbicacion, id_documento, txtDocu)
        End Function
        
        ''' <summary>
        ''' Same signature as SelectNCTotales but calls the supplier-side operation; the returned
        ''' DataSet layout comes from the service.
        ''' </summary>
        Public Function SelectNCTotalesProveedores(ByVal id_cliente_ws As Integer, ByVal UsuarioUbicacion As String, ByVal id_documento As Integer, ByVal txtDocu As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectNCTotalesProveedores
            Return MyBase.Channel.SelectNCTotalesProveedores(id_cliente_ws, UsuarioUbicacion, id_documento, txtDocu)
        End Function
        
        ''' <summary>
        ''' Task-returning twin of SelectNCTotalesProveedores.
        ''' </summary>
        Public Function SelectNCTotalesProveedoresAsync(ByVal id_cliente_ws As Integer, ByVal UsuarioUbicacion As String, ByVal id_documento As Integer, ByVal txtDocu As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectNCTotalesProveedoresAsync
            Return MyBase.Channel.SelectNCTotalesProveedoresAsync(id_cliente_ws, UsuarioUbicacion, id_documento, txtDocu)
        End Function
        
        ''' <summary>
        ''' Returns a String. cant, descuentonew and precio are three adjacent Decimals, so an order
        ''' mix-up compiles. isexonerado is a String while exoneracionImpuestoActivo is a Boolean.
        ''' porcentajeExoneracion is an Integer: a Decimal percentage needs an explicit conversion,
        ''' and VB's CInt rounds halves to even, so 13.5 becomes 14 and 12.5 becomes 12.
        ''' </summary>
        Public Function ProcesoDetalleNCProveedores(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal descuentonew As Decimal, ByVal precio As Decimal, ByVal isexonerado As String, ByVal exoneracionImpuestoActivo As Boolean, ByVal codigoTipoExoneracion As String, ByVal codigoAutorizacionExoneracion As String, ByVal nombreInstitucionExoneracion As String, ByVal porcentajeExoneracion As Integer, ByVal Usuario As String, ByVal ZonaHoraria As String) As String Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoDetalleNCProveedores
            Return MyBase.Channel.ProcesoDetalleNCProveedores(id_cliente_ws, id_facturaPV, codigo_producto, nom_localizacion, cant, descuentonew, precio, isexonerado, exoneracionImpuestoActivo, codigoTipoExoneracion, codigoAutorizacionExoneracion, nombreInstitucionExoneracion, porcentajeExoneracion, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Asynchronous form with the same 15 parameters in the same order.
        ''' </summary>
        Public Function ProcesoDetalleNCProveedoresAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal descuentonew As Decimal, ByVal precio As Decimal, ByVal isexonerado As String, ByVal exoneracionImpuestoActivo As Boolean, ByVal codigoTipoExoneracion As String, ByVal codigoAutorizacionExoneracion As String, ByVal nombreInstitucionExoneracion As String, ByVal porcentajeExoneracion As Integer, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoDetalleNCProveedoresAsync
            Return MyBase.Channel.ProcesoDetalleNCProveedoresAsync(id_cliente_ws, id_facturaPV, codigo_producto, nom_localizacion, cant, descuentonew, precio, isexonerado, exoneracionImpuestoActivo, codigoTipoExoneracion, codigoAutorizacionExoneracion, nombreInstitucionExoneracion, porcentajeExoneracion, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Unlike the supplier variant, takes a 16th argument, fechaEmisionExoneracion, a String
        ''' placed between porcentajeExoneracion and Usuario. An argument list copied from
        ''' ProcesoDetalleNCProveedores fails to compile until that value is inserted at that
        ''' position.
        ''' </summary>
        Public Function ProcesoDetalleNCClientes(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal descuentonew As Decimal, ByVal precio As Decimal, ByVal isexonerado As String, ByVal exoneracionImpuestoActivo As Boolean, ByVal codigoTipoExoneracion As String, ByVal codigoAutorizacionExoneracion As String, ByVal nombreInstitucionExoneracion As String, ByVal porcentajeExoneracion As Integer, ByVal fechaEmisionExoneracion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As String Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoDetalleNCClientes
            Return MyBase.Channel.ProcesoDetalleNCClientes(id_cliente_ws, id_facturaPV, codigo_producto, nom_localizacion, cant, descuentonew, precio, isexonerado, exoneracionImpuestoActivo, codigoTipoExoneracion, codigoAutorizacionExoneracion, nombreInstitucionExoneracion, porcentajeExoneracion, fechaEmisionExoneracion, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Task-returning twin of ProcesoDetalleNCClientes, including the extra
        ''' fechaEmisionExoneracion argument.
        ''' </summary>
        Public Function ProcesoDetalleNCClientesAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal descuentonew As Decimal, ByVal precio As Decimal, ByVal isexonerado As String, ByVal exoneracionImpuestoActivo As Boolean, ByVal codigoTipoExoneracion As String, ByVal codigoAutorizacionExoneracion As String, ByVal nombreInstitucionExoneracion As String, ByVal porcentajeExoneracion As Integer, ByVal fechaEmisionExoneracion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoDetalleNCClientesAsync
            Return MyBase.Channel.ProcesoDetalleNCClientesAsync(id_cliente_ws, id_facturaPV, codigo_producto, nom_localizacion, cant, descuentonew, precio, isexonerado, exoneracionImpuestoActivo, codigoTipoExoneracion, codigoAutorizacionExoneracion, nombreInstitucionExoneracion, porcentajeExoneracion, fechaEmisionExoneracion, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Identifies the line by id_facturaPV, id_documento, codigo_producto and nom_localizacion,
        ''' and also sends the Decimal cant. The String result is returned unchanged.
        ''' </summary>
        Public Function EliminarLineaNCProveedor(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_documento As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal Usuario As String, ByVal ZonaHoraria As String) As String Implements ValraVo.WSwolkPV.FentabexToolsService.EliminarLineaNCProveedor
            Return MyBase.Channel.EliminarLineaNCProveedor(id_cliente_ws, id_facturaPV, id_documento, codigo_producto, nom_localizacion, cant, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Asynchronous form of EliminarLineaNCProveedor with the same eight arguments.
        ''' </summary>
        Public Function EliminarLineaNCProveedorAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_documento As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.EliminarLineaNCProveedorAsync
            Return MyBase.Channel.EliminarLineaNCProveedorAsync(id_cliente_ws, id_facturaPV, id_documento, codigo_producto, nom_localizacion, cant, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' ubicacion and num_documento select the rows; the DataSet is returned as the service
        ''' built it.
        ''' </summary>
        Public Function SelectProductosNCProveedoresUbicaGrid(ByVal id_cliente_ws As Integer, ByVal ubicacion As String, ByVal num_documento As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProductosNCProveedoresUbicaGrid
            Return MyBase.Channel.SelectProductosNCProveedoresUbicaGrid(id_cliente_ws, ubicacion, num_documento)
        End Function
        
        ''' <summary>
        ''' Task-returning twin of SelectProductosNCProveedoresUbicaGrid.
        ''' </summary>
        Public Function SelectProductosNCProveedoresUbicaGridAsync(ByVal id_cliente_ws As Integer, ByVal ubicacion As String, ByVal num_documento As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProductosNCProveedoresUbicaGridAsync
            Return MyBase.Channel.SelectProductosNCProveedoresUbicaGridAsync(id_cliente_ws, ubicacion, num_documento)
        End Function
        
        ''' <summary>
        ''' Same three-parameter signature as the supplier grid query but calls a different
        ''' operation; the method name alone picks the target.
        ''' </summary>
        Public Function SelectProductosNCCLIENTESUbicaGrid(ByVal id_cliente_ws As Integer, ByVal ubicacion As String, ByVal num_documento As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProductosNCCLIENTESUbicaGrid
            Return MyBase.Channel.SelectProductosNCCLIENTESUbicaGrid(id_cliente_ws, ubicacion, num_documento)
        End Function
        
        ''' <summary>
        ''' Asynchronous form of SelectProductosNCCLIENTESUbicaGrid.
        ''' </summary>
        Public Function SelectProductosNCCLIENTESUbicaGridAsync(ByVal id_cliente_ws As Integer, ByVal ubicacion As String, ByVal num_documento As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProductosNCCLIENTESUbicaGridAsync
            Return MyBase.Channel.SelectProductosNCCLIENTESUbicaGridAsync(id_cliente_ws, ubicacion, num_documento)
        End Function
        
        ''' <summary>
        ''' Same eight parameters as EliminarLineaNCProveedor and also returns a String. Only the
        ''' channel operation differs.
        ''' </summary>
        Public Function EliminarLineaNCCliente(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_documento As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal Usuario As String, ByVal ZonaHoraria As String) As String Implements ValraVo.WSwolkPV.FentabexToolsService.EliminarLineaNCCliente
            Return MyBase.Channel.EliminarLineaNCCliente(id_cliente_ws, id_facturaPV, id_documento, codigo_producto, nom_localizacion, cant, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Task-returning twin of EliminarLineaNCCliente.
        ''' </summary>
        Public Function EliminarLineaNCClienteAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_documento As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.EliminarLineaNCClienteAsync
            Return MyBase.Channel.EliminarLineaNCClienteAsync(id_cliente_ws, id_facturaPV, id_documento, codigo_producto, nom_localizacion, cant, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Returns a DataSet, unlike the single-line deletes, which return a String. Callers
        ''' therefore read its tables rather than a message. sucursal, nro_terminal and
        ''' nom_localizacion are adjacent Strings whose order must be kept.
        ''' </summary>
        Public Function EliminarNCCLIENTESTemporal(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_documento As Integer, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.EliminarNCCLIENTESTemporal
            Return MyBase.Channel.EliminarNCCLIENTESTemporal(id_cliente_ws, id_facturaPV, id_documento, sucursal, nro_terminal, nom_localizacion, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Asynchronous form of EliminarNCCLIENTESTemporal.
        ''' </summary>
        Public Function EliminarNCCLIENTESTemporalAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_documento As Integer, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.EliminarNCCLIENTESTemporalAsync
            Return MyBase.Channel.EliminarNCCLIENTESTemporalAsync(id_cliente_ws, id_facturaPV, id_documento, sucursal, nro_terminal, nom_localizacion, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Same signature and DataSet result as EliminarNCCLIENTESTemporal but calls the
        ''' supplier-side operation.
        ''' </summary>
        Public Function EliminarNCPROVEEDORESTemporal(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_documento As Integer, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.EliminarNCPROVEEDORESTemporal
            Return MyBase.Channel.EliminarNCPROVEEDORESTemporal(id_cliente_ws, id_facturaPV, id_documento, sucursal, nro_terminal, nom_localizacion, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Task-returning twin of EliminarNCPROVEEDORESTemporal.
        ''' </summary>
        Public Function EliminarNCPROVEEDORESTemporalAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_documento As Integer, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.EliminarNCPROVEEDORESTemporalAsync
            Return MyBase.Channel.EliminarNCPROVEEDORESTemporalAsync(id_cliente_ws, id_facturaPV, id_documento, sucursal, nro_terminal, nom_localizacion, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Takes a single Fecha_ini String and no end date, and only returns the DataSet the
        ''' service sends back. Nothing in this method prints or formats anything.
        ''' </summary>
        Public Function ProcesoImprimirTicketCierreGeneral(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoImprimirTicketCierreGeneral
            Return MyBase.Channel.ProcesoImprimirTicketCierreGeneral(id_cliente_ws, Fecha_ini, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Asynchronous form of ProcesoImprimirTicketCierreGeneral.
        ''' </summary>
        Public Function ProcesoImprimirTicketCierreGeneralAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoImprimirTicketCierreGeneralAsync
            Return MyBase.Channel.ProcesoImprimirTicketCierreGeneralAsync(id_cliente_ws, Fecha_ini, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Takes only the client number and returns the service's DataSet unchanged.
        ''' </summary>
        Public Function Selectconsecutivosempresatodos(ByVal id_cliente_ws As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.Selectconsecutivosempresatodos
            Return MyBase.Channel.Selectconsecutivosempresatodos(id_cliente_ws)
        End Function
        
        Public Function SelectconsecutivosempresatodosAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectconsecutivosempresatodosAsync
            Return MyBase.Channel.SelectconsecutivosempresatodosAsync(id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' Takes only the client number; SelectproductosconfiLocalizacion below adds
        ''' nom_localizacion.
        ''' </summary>
        Public Function Selectproductosconfigurados(ByVal id_cliente_ws As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.Selectproductosconfigurados
            Return MyBase.Channel.Selectproductosconfigurados(id_cliente_ws)
        End Function
        
        Public Function SelectproductosconfiguradosAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectproductosconfiguradosAsync
            Return MyBase.Channel.SelectproductosconfiguradosAsync(id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' nom_localizacion is passed as raw text, so an empty value or Nothing goes to the service
        ''' as it is.
        ''' </summary>
        Public Function SelectproductosconfiLocalizacion(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectproductosconfiLocalizacion
            Return MyBase.Channel.SelectproductosconfiLocalizacion(id_cliente_ws, nom_localizacion)
        End Function
        
        Public Function SelectproductosconfiLocalizacionAsync(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectproductosconfiLocalizacionAsync
            Return MyBase.Channel.SelectproductosconfiLocalizacionAsync(id_cliente_ws, nom_localizacion)
        End Function
        
        ''' <summary>
        ''' Same two-parameter shape as SelectproductosconfiLocalizacion but calls the category
        ''' operation.
        ''' </summary>
        Public Function SelectCategoriasConfigLocalizacion(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectCategoriasConfigLocalizacion
            Return MyBase.Channel.SelectCategoriasConfigLocalizacion(id_cliente_ws, nom_localizacion)
        End Function
        
        Public Function SelectCategoriasConfigLocalizacionAsync(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectCategoriasConfigLocalizacionAsync
            Return MyBase.Channel.SelectCategoriasConfigLocalizacionAsync(id_cliente_ws, nom_localizacion)
        End Function
        
        ''' <summary>
        ''' After the two Integers, eight Strings follow in a row, from codigo_producto to
        ''' ZonaHoraria, so an order slip among them compiles silently. color and Valor travel as
        ''' text with no format check here.
        ''' </summary>
        Public Function ProcesoProductosConfiPantaTactil(ByVal id_cliente_ws As Integer, ByVal id_linea As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal descripcion_producto As String, ByVal color As String, ByVal Valor As String, ByVal nombre_tipo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As String Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoProductosConfiPantaTactil
            Return MyBase.Channel.ProcesoProductosConfiPantaTactil(id_cliente_ws, id_linea, codigo_producto, nom_localizacion, descripcion_producto, color, Valor, nombre_tipo, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Task-returning twin of ProcesoProductosConfiPantaTactil with the same ten arguments.
        ''' </summary>
        Public Function ProcesoProductosConfiPantaTactilAsync(ByVal id_cliente_ws As Integer, ByVal id_linea As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal descripcion_producto As String, ByVal color As String, ByVal Valor As String, ByVal nombre_tipo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoProductosConfiPantaTactilAsync
            Return MyBase.Channel.ProcesoProductosConfiPantaTactilAsync(id_cliente_ws, id_linea, codigo_producto, nom_localizacion, descripcion_producto, color, Valor, nombre_tipo, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Identifies the entry by codigo_producto and nom_localizacion only. The id_linea used by
        ''' ProcesoProductosConfiPantaTactil is not part of this call.
        ''' </summary>
        Public Function EliminarLineaConfiProd(ByVal id_cliente_ws As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As String Implements ValraVo.WSwolkPV.FentabexToolsService.EliminarLineaConfiProd
            Return MyBase.Channel.EliminarLineaConfiProd(id_cliente_ws, codigo_producto, nom_localizacion, Usuario, ZonaHoraria)
        End Function
        
        Public Function EliminarLineaConfiProdAsync(ByVal id_cliente_ws As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.EliminarLineaConfiProdAsync
            Return MyBase.Channel.EliminarLineaConfiProdAsync(id_cliente_ws, codigo_producto, nom_localizacion, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' txtcodprod is the only filter besides the client number and is forwarded untouched.
        ''' </summary>
        Public Function SelectProduServicioImp(ByVal id_cliente_ws As Integer, ByVal txtcodprod As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProduServicioImp
            Return MyBase.Channel.SelectProduServicioImp(id_cliente_ws, txtcodprod)
        End Function
        
        Public Function SelectProduServicioImpAsync(ByVal id_cliente_ws As Integer, ByVal txtcodprod As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProduServicioImpAsync
            Return MyBase.Channel.SelectProduServicioImpAsync(id_cliente_ws, txtcodprod)
        End Function
        
        ''' <summary>
        ''' Sends the client number followed by eight String filters, with the date range first. Any
        ''' of them may be empty; the meaning of an empty filter belongs to the service.
        ''' </summary>
        Public Function SelecthistoricoMoviProductos(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal CondicionVenta As String, ByVal Moneda As String, ByVal FiltroCodiPro As String, ByVal nom_localizacion As String, ByVal Proveedor As String, ByVal Categoria As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelecthistoricoMoviProductos
            Return MyBase.Channel.SelecthistoricoMoviProductos(id_cliente_ws, Fecha_ini, Fecha_fin, CondicionVenta, Moneda, FiltroCodiPro, nom_localizacion, Proveedor, Categoria)
        End Function
        
        Public Function SelecthistoricoMoviProductosAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal CondicionVenta As String, ByVal Moneda As String, ByVal FiltroCodiPro As String, ByVal nom_localizacion As String, ByVal Proveedor As String, ByVal Categoria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelecthistoricoMoviProductosAsync
            Return MyBase.Channel.SelecthistoricoMoviProductosAsync(id_cliente_ws, Fecha_ini, Fecha_fin, CondicionVenta, Moneda, FiltroCodiPro, nom_localizacion, Proveedor, Categoria)
        End Function
        
        ''' <summary>
        ''' Identical signature to SelecthistoricoMoviProductos; only the channel operation differs.
        ''' </summary>
        Public Function SelecthistoricoMoviProductosCompuestos(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal CondicionVenta As String, ByVal Moneda As String, ByVal FiltroCodiPro As String, ByVal nom_localizacion As String, ByVal Proveedor As String, ByVal Categoria As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelecthistoricoMoviProductosCompuestos
            Return MyBase.Channel.SelecthistoricoMoviProductosCompuestos(id_cliente_ws, Fecha_ini, Fecha_fin, CondicionVenta, Moneda, FiltroCodiPro, nom_localizacion, Proveedor, Categoria)
        End Function
        
        Public Function SelecthistoricoMoviProductosCompuestosAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal CondicionVenta As String, ByVal Moneda As String, ByVal FiltroCodiPro As String, ByVal nom_localizacion As String, ByVal Proveedor As String, ByVal Categoria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelecthistoricoMoviProductosCompuestosAsync
            Return MyBase.Channel.SelecthistoricoMoviProductosCompuestosAsync(id_cliente_ws, Fecha_ini, Fecha_fin, CondicionVenta, Moneda, FiltroCodiPro, nom_localizacion, Proveedor, Categoria)
        End Function
        
        ''' <summary>
        ''' Here usuario is the fourth argument, among the filters, not a trailing argument as in
        ''' the write methods. It is followed by nom_localizacion.
        ''' </summary>
        Public Function SelecthistoricoImpServicio(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal usuario As String, ByVal nom_localizacion As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelecthistoricoImpServicio
            Return MyBase.Channel.SelecthistoricoImpServicio(id_cliente_ws, Fecha_ini, Fecha_fin, usuario, nom_localizacion)
        End Function
        
        Public Function SelecthistoricoImpServicioAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal usuario As String, ByVal nom_localizacion As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelecthistoricoImpServicioAsync
            Return MyBase.Channel.SelecthistoricoImpServicioAsync(id_cliente_ws, Fecha_ini, Fecha_fin, usuario, nom_localizacion)
        End Function
        
        ''' <summary>
        ''' Same five parameters as SelecthistoricoImpServicio but calls the vendor-relation
        ''' operation.
        ''' </summary>
        Public Function SelecthistoricoImpServicioRelacionVentaVendedor(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal usuario As String, ByVal nom_localizacion As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelecthistoricoImpServicioRelacionVentaVendedor
            Return MyBase.Channel.SelecthistoricoImpServicioRelacionVentaVendedor(id_cliente_ws, Fecha_ini, Fecha_fin, usuario, nom_localizacion)
        End Function
        
        Public Function SelecthistoricoImpServicioRelacionVentaVendedorAsync(ByVal id_cliente_ws As Integer, ByVal Fecha_ini As String, ByVal Fecha_fin As String, ByVal usuario As String, ByVal nom_localizacion As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelecthistoricoImpServicioRelacionVentaVendedorAsync
            Return MyBase.Channel.SelecthistoricoImpServicioRelacionVentaVendedorAsync(id_cliente_ws, Fecha_ini, Fecha_fin, usuario, nom_localizacion)
        End Function
        
        ''' <summary>
        ''' vConsultaProformaPV is the Integer key. The three location Strings follow in the same
        ''' order as in SelectCorreosDocumento.
        ''' </summary>
        Public Function SelecttraerDatosVerProforma(ByVal id_cliente_ws As Integer, ByVal vConsultaProformaPV As Integer, ByVal vConsultaSucursal As String, ByVal vConsultaTerminal As String, ByVal vConsultaLocalizacion As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelecttraerDatosVerProforma
            Return MyBase.Channel.SelecttraerDatosVerProforma(id_cliente_ws, vConsultaProformaPV, vConsultaSucursal, vConsultaTerminal, vConsultaLocalizacion)
        End Function
        
        Public Function SelecttraerDatosVerProformaAsync(ByVal id_cliente_ws As Integer, ByVal vConsultaProformaPV As Integer, ByVal vConsultaSucursal As String, ByVal vConsultaTerminal As String, ByVal vConsultaLocalizacion As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelecttraerDatosVerProformaAsync
            Return MyBase.Channel.SelecttraerDatosVerProformaAsync(id_cliente_ws, vConsultaProformaPV, vConsultaSucursal, vConsultaTerminal, vConsultaLocalizacion)
        End Function
        
        ''' <summary>
        ''' Sends 20 arguments and returns the service's Integer. consecutivoMH is an Integer here,
        ''' unlike the String in ProcesoNCParciales, so values cannot be shared between the two
        ''' calls without conversion. codigo_actividad comes just before ZonaHoraria and Usuario,
        ''' which are in that order.
        ''' </summary>
        Public Function ProcesoProformasPV(ByVal id_cliente_ws As Integer, ByVal id_proformaPV As Integer, ByVal consecutivoMH As Integer, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal cliente As String, ByVal id_condicion_venta As String, ByVal plazo_credito As Integer, ByVal id_medio_pago As String, ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal observaciones As String, ByVal isguardado As String, ByVal pCodigoAfiliado As String, ByVal codigo_actividad As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As Integer Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoProformasPV
            Return MyBase.Channel.ProcesoProformasPV(id_cliente_ws, id_proformaPV, consecutivoMH, id_tipo_identificacion, identificacion_cliente, sucursal, nro_terminal, nom_localizacion, cliente, id_condicion_venta, plazo_credito, id_medio_pago, id_moneda, tipo_cambio, observaciones, isguardado, pCodigoAfiliado, codigo_actividad, ZonaHoraria, Usuario)
        End Function
        
        ''' <summary>
        ''' Asynchronous form of ProcesoProformasPV with the same 20 arguments.
        ''' </summary>
        Public Function ProcesoProformasPVAsync(ByVal id_cliente_ws As Integer, ByVal id_proformaPV As Integer, ByVal consecutivoMH As Integer, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal cliente As String, ByVal id_condicion_venta As String, ByVal plazo_credito As Integer, ByVal id_medio_pago As String, ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal observaciones As String, ByVal isguardado As String, ByVal pCodigoAfiliado As String, ByVal codigo_actividad As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As System.Threading.Tasks.Task(Of Integer) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoProformasPVAsync
            Return MyBase.Channel.ProcesoProformasPVAsync(id_cliente_ws, id_proformaPV, consecutivoMH, id_tipo_identificacion, identificacion_cliente, sucursal, nro_terminal, nom_localizacion, cliente, id_condicion_venta, plazo_credito, id_medio_pago, id_moneda, tipo_cambio, observaciones, isguardado, pCodigoAfiliado, codigo_actividad, ZonaHoraria, Usuario)
        End Function
        
        ''' <summary>
        ''' Seven arguments with no separate document number. The proforma is identified by
        ''' id_proformaPV and the location Strings, and the result is a DataSet.
        ''' </summary>
        Public Function EliminarProformaTemporalPV(ByVal id_cliente_ws As Integer, ByVal id_proformaPV As Integer, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.EliminarProformaTemporalPV
            Return MyBase.Channel.EliminarProformaTemporalPV(id_cliente_ws, id_proformaPV, sucursal, nro_terminal, nom_localizacion, Usuario, ZonaHoraria)
        End Function
        
        Public Function EliminarProformaTemporalPVAsync(ByVal id_cliente_ws As Integer, ByVal id_proformaPV As Integer, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.EliminarProformaTemporalPVAsync
            Return MyBase.Channel.EliminarProformaTemporalPVAsync(id_cliente_ws, id_proformaPV, sucursal, nro_terminal, nom_localizacion, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Blocking call that sends ten arguments and returns the service's String. Exemption here
        ''' is only the isexonerado String, without the code, institution and percentage arguments
        ''' used by the credit-note detail methods. cant, descuentonew and precio are adjacent
        ''' Decimals whose order must be kept.
        ''' </summary>
        Public Function ProcesoDetalleProformasPV(ByVal id_cliente_ws As Integer, ByVal id_proformaPV As Integer, ByVal codigo_producto As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal descuentonew As Decimal, ByVal precio As Decimal, ByVal isexonerado As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As String Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoDetalleProformasPV
            Return MyBase.Channel.ProcesoDetalleProformasPV(id_cliente_ws, id_proformaPV, codigo_producto, nom_localizacion, cant, descuentonew, precio, isexonerado, Usuario, ZonaHoraria)
        End Function
    End Class
End Namespace
