' Forwards every call to the WCF channel that ClientBase holds: one operation of the remote
' service contract per member, each in a blocking form and a Task-returning form. No argument is
' checked, converted or reordered. Each value goes to the channel call in the position it arrives,
' and the reply (DataSet, Boolean, Integer, String or DocumentoElectronicoXML) comes back as the
' service sent it. The only state the members share is the base class's channel. ClientBase opens
' it on first use, and once it enters the Faulted state, later calls on the same instance fail
' until a new client is created. Option Strict forbids implicit narrowing conversions, so every
' caller must convert its values to exactly the parameter types declared here.
Option Strict On
Option Explicit On


Namespace WSwolkPV
    
    Partial Public Class FentabexToolsServiceClient
        Inherits System.ServiceModel.ClientBase(Of ValraVo.WSwolkPV.FentabexToolsService)
        Implements ValraVo.WSwolkPV.FentabexToolsService
        
        ''' <summary>
        ''' Hands the channel's Task(Of Boolean) straight back without Await, so no continuation
        ''' runs in this class and the caller decides when to wait. The argument order must match
        ''' the contract exactly. tarifa, factorIVA, monto_impuesto and SUB_TOTAL_DESC are all
        ''' Decimal, so swapping two of them still compiles and silently sends each amount in the
        ''' other's slot.
        ''' </summary>
        Public Function ProcesoImpuestoDetalleFacturaTemporalAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_linea As Integer, ByVal nom_localizacion As String, ByVal identificacion_proveedor As String, ByVal id_tipo_identificacion As String, ByVal codigo_producto As String, ByVal codigo As String, ByVal tarifa As Decimal, ByVal codigotarifa As String, ByVal factorIVA As Decimal, ByVal monto_impuesto As Decimal, ByVal SUB_TOTAL_DESC As Decimal, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoImpuestoDetalleFacturaTemporalAsync
            Return MyBase.Channel.ProcesoImpuestoDetalleFacturaTemporalAsync(id_cliente_ws, id_facturaPV, id_linea, nom_localizacion, identificacion_proveedor, id_tipo_identificacion, codigo_producto, codigo, tarifa, codigotarifa, factorIVA, monto_impuesto, SUB_TOTAL_DESC, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Blocks the calling thread until the service replies or the binding's timeout expires.
        ''' porcentaje_exoneracion is an Integer, so under Option Strict a caller holding a Decimal
        ''' percentage must convert it explicitly. CInt rounds halves to the even neighbour, so 12.5
        ''' becomes 12 and 13.5 becomes 14 before the value ever reaches the channel.
        ''' </summary>
        Public Function ProcesoExoneracionDetalleFacturaTemporal(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_linea As Integer, ByVal codigo_producto As String, ByVal SUB_TOTAL_DESC As Decimal, ByVal codigo_tipo_exoneracion As String, ByVal codigo_autorizacion_exoneracion As String, ByVal nombre_institucion_exoneracion As String, ByVal porcentaje_exoneracion As Integer, ByVal fecha_emision_exoneracion As String, ByVal monto_impuesto_exoneracion As Decimal, ByVal nom_localizacion As String, ByVal identificacion_proveedor As String, ByVal id_tipo_identificacion As String, ByVal codigo_impuesto As String, ByVal tarifa_impuesto As Decimal, ByVal monto_impuesto As Decimal, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoExoneracionDetalleFacturaTemporal
            Return MyBase.Channel.ProcesoExoneracionDetalleFacturaTemporal(id_cliente_ws, id_facturaPV, id_linea, codigo_producto, SUB_TOTAL_DESC, codigo_tipo_exoneracion, codigo_autorizacion_exoneracion, nombre_institucion_exoneracion, porcentaje_exoneracion, fecha_emision_exoneracion, monto_impuesto_exoneracion, nom_localizacion, identificacion_proveedor, id_tipo_identificacion, codigo_impuesto, tarifa_impuesto, monto_impuesto, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Takes the same nineteen parameters in the same order as the blocking form.
        ''' fecha_emision_exoneracion is a String, so this side does no date parsing and no
        ''' time-zone shift. The text the caller builds is exactly what goes into the message.
        ''' </summary>
        Public Function ProcesoExoneracionDetalleFacturaTemporalAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_linea As Integer, ByVal codigo_producto As String, ByVal SUB_TOTAL_DESC As Decimal, ByVal codigo_tipo_exoneracion As String, ByVal codigo_autorizacion_exoneracion As String, ByVal nombre_institucion_exoneracion As String, ByVal porcentaje_exoneracion As Integer, ByVal fecha_emision_exoneracion As String, ByVal monto_impuesto_exoneracion As Decimal, ByVal nom_localizacion As String, ByVal identificacion_proveedor As String, ByVal id_tipo_identificacion As String, ByVal codigo_impuesto As String, ByVal tarifa_impuesto As Decimal, ByVal monto_impuesto As Decimal, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoExoneracionDetalleFacturaTemporalAsync
            Return MyBase.Channel.ProcesoExoneracionDetalleFacturaTemporalAsync(id_cliente_ws, id_facturaPV, id_linea, codigo_producto, SUB_TOTAL_DESC, codigo_tipo_exoneracion, codigo_autorizacion_exoneracion, nombre_institucion_exoneracion, porcentaje_exoneracion, fecha_emision_exoneracion, monto_impuesto_exoneracion, nom_localizacion, identificacion_proveedor, id_tipo_identificacion, codigo_impuesto, tarifa_impuesto, monto_impuesto, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' The returned DataSet is rebuilt from the reply, and its table and column names come from
        ''' the service. Code that reads rows by column name therefore depends on the server's
        ''' shape, not on anything declared in this class. At this layer only id_cliente_ws and
        ''' localizacion narrow the result.
        ''' </summary>
        Public Function SelectFacturasTiquetesTempRecepcionCorreo(ByVal id_cliente_ws As Integer, ByVal localizacion As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectFacturasTiquetesTempRecepcionCorreo
            Return MyBase.Channel.SelectFacturasTiquetesTempRecepcionCorreo(id_cliente_ws, localizacion)
        End Function
        
        ''' <summary>
        ''' The Task completes with the same DataSet the blocking form returns. Because nothing
        ''' awaits it here, a failure stays stored in the task and is only seen by a caller that
        ''' awaits it or reads its result.
        ''' </summary>
        Public Function SelectFacturasTiquetesTempRecepcionCorreoAsync(ByVal id_cliente_ws As Integer, ByVal localizacion As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectFacturasTiquetesTempRecepcionCorreoAsync
            Return MyBase.Channel.SelectFacturasTiquetesTempRecepcionCorreoAsync(id_cliente_ws, localizacion)
        End Function
        
        ''' <summary>
        ''' fecha_inicio, fecha_fin, nro_documento and clave are passed as raw strings. An empty
        ''' string or Nothing therefore reaches the service unchanged, and the service alone decides
        ''' whether that means no filter. Four adjacent String parameters mean a swapped pair, such
        ''' as fecha_fin with nro_documento, compiles without warning.
        ''' </summary>
        Public Function SelectFacturasTiquetesTempRecepcionCorreoFiltro(ByVal id_cliente_ws As Integer, ByVal localizacion As String, ByVal fecha_inicio As String, ByVal fecha_fin As String, ByVal nro_documento As String, ByVal clave As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectFacturasTiquetesTempRecepcionCorreoFiltro
            Return MyBase.Channel.SelectFacturasTiquetesTempRecepcionCorreoFiltro(id_cliente_ws, localizacion, fecha_inicio, fecha_fin, nro_documento, clave)
        End Function
        
        ''' <summary>
        ''' Same six arguments in the same order as the blocking filtered query. Only the way the
        ''' caller waits for the DataSet differs.
        ''' </summary>
        Public Function SelectFacturasTiquetesTempRecepcionCorreoFiltroAsync(ByVal id_cliente_ws As Integer, ByVal localizacion As String, ByVal fecha_inicio As String, ByVal fecha_fin As String, ByVal nro_documento As String, ByVal clave As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectFacturasTiquetesTempRecepcionCorreoFiltroAsync
            Return MyBase.Channel.SelectFacturasTiquetesTempRecepcionCorreoFiltroAsync(id_cliente_ws, localizacion, fecha_inicio, fecha_fin, nro_documento, clave)
        End Function
        
        ''' <summary>
        ''' Takes twenty-six parameters, with ZonaHoraria placed before Usuario. Most other members
        ''' here end with Usuario and then ZonaHoraria. Both are strings, so a call copied from a
        ''' neighbouring method compiles but sends the time zone as the user and the user as the
        ''' time zone.
        ''' </summary>
        Public Function ProcesoNDTemporalesRecepcion(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_DocumentoPV As Integer, ByVal id_documento_interno As Integer, ByVal consecutivoMH As String, ByVal documento_xml As String, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal cliente As String, ByVal nom_formaPago As String, ByVal id_codigo_referencia As String, ByVal numero_referencia As String, ByVal id_condicion_venta As String, ByVal plazo_credito As Integer, ByVal id_medio_pago As String, ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal observaciones As String, ByVal motivo_nc As String, ByVal isguardado As String, ByVal pCodigoAfiliado As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoNDTemporalesRecepcion
            ' documento_xml travels as an ordinary string inside the request. Its whole length
            ' counts toward the message size the binding's quotas allow, and no length check
            ' happens before the send.
            Return MyBase.Channel.ProcesoNDTemporalesRecepcion(id_cliente_ws, id_facturaPV, id_DocumentoPV, id_documento_interno, consecutivoMH, documento_xml, id_tipo_identificacion, identificacion_cliente, sucursal, nro_terminal, nom_localizacion, cliente, nom_formaPago, id_codigo_referencia, numero_referencia, id_condicion_venta, plazo_credito, id_medio_pago, id_moneda, tipo_cambio, observaciones, motivo_nc, isguardado, pCodigoAfiliado, ZonaHoraria, Usuario)
        End Function
        
        ''' <summary>
        ''' Keeps the same ZonaHoraria-before-Usuario order as the blocking form. isguardado is
        ''' typed String rather than Boolean, so the values it accepts are set by the service and
        ''' are not checked on this side.
        ''' </summary>
        Public Function ProcesoNDTemporalesRecepcionAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_DocumentoPV As Integer, ByVal id_documento_interno As Integer, ByVal consecutivoMH As String, ByVal documento_xml As String, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal cliente As String, ByVal nom_formaPago As String, ByVal id_codigo_referencia As String, ByVal numero_referencia As String, ByVal id_condicion_venta As String, ByVal plazo_credito As Integer, ByVal id_medio_pago As String, ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal observaciones As String, ByVal motivo_nc As String, ByVal isguardado As String, ByVal pCodigoAfiliado As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoNDTemporalesRecepcionAsync
            Return MyBase.Channel.ProcesoNDTemporalesRecepcionAsync(id_cliente_ws, id_facturaPV, id_DocumentoPV, id_documento_interno, consecutivoMH, documento_xml, id_tipo_identificacion, identificacion_cliente, sucursal, nro_terminal, nom_localizacion, cliente, nom_formaPago, id_codigo_referencia, numero_referencia, id_condicion_venta, plazo_credito, id_medio_pago, id_moneda, tipo_cambio, observaciones, motivo_nc, isguardado, pCodigoAfiliado, ZonaHoraria, Usuario)
        End Function
        
        ''' <summary>
        ''' cant, PrecioCompraNew, descuentonew, monto_total and monto_impuesto_neto are Decimal.
        ''' Decimal keeps base-10 amounts exact through serialization, so 0.1 is sent as 0.1 and not
        ''' as a binary approximation. No total is recomputed here: monto_total is sent as given and
        ''' is not compared with the other amounts.
        ''' </summary>
        Public Function ProcesoDetalleNDTemporales(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal codigo_producto As String, ByVal nombre_producto_proveedor As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal PrecioCompraNew As Decimal, ByVal descuentonew As Decimal, ByVal unidad_medida As String, ByVal unidad_medida_comercial As String, ByVal cod_proveedor As String, ByVal identificacion_numero_proveedor As String, ByVal identificacion_tipo_proveedor As String, ByVal monto_total As Decimal, ByVal monto_impuesto_neto As Decimal, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoDetalleNDTemporales
            Return MyBase.Channel.ProcesoDetalleNDTemporales(id_cliente_ws, id_facturaPV, codigo_producto, nombre_producto_proveedor, nom_localizacion, cant, PrecioCompraNew, descuentonew, unidad_medida, unidad_medida_comercial, cod_proveedor, identificacion_numero_proveedor, identificacion_tipo_proveedor, monto_total, monto_impuesto_neto, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Task-returning form of the detail-line call above, with the same seventeen parameters
        ''' and ordering rules.
        ''' </summary>
        Public Function ProcesoDetalleNDTemporalesAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal codigo_producto As String, ByVal nombre_producto_proveedor As String, ByVal nom_localizacion As String, ByVal cant As Decimal, ByVal PrecioCompraNew As Decimal, ByVal descuentonew As Decimal, ByVal unidad_medida As String, ByVal unidad_medida_comercial As String, ByVal cod_proveedor As String, ByVal identificacion_numero_proveedor As String, ByVal identificacion_tipo_proveedor As String, ByVal monto_total As Decimal, ByVal monto_impuesto_neto As Decimal, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoDetalleNDTemporalesAsync
            Return MyBase.Channel.ProcesoDetalleNDTemporalesAsync(id_cliente_ws, id_facturaPV, codigo_producto, nombre_producto_proveedor, nom_localizacion, cant, PrecioCompraNew, descuentonew, unidad_medida, unidad_medida_comercial, cod_proveedor, identificacion_numero_proveedor, identificacion_tipo_proveedor, monto_total, monto_impuesto_neto, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Shares its first thirteen parameters with the invoice tax call at the top of the class.
        ''' It then inserts porcentaje_exoneracion between SUB_TOTAL_DESC and Usuario, so an
        ''' argument list written for that call does not fit this one, even though the first
        ''' thirteen parameters line up.
        ''' </summary>
        Public Function ProcesoImpuestoDetalleNDTemporal(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_linea As Integer, ByVal nom_localizacion As String, ByVal identificacion_proveedor As String, ByVal id_tipo_identificacion As String, ByVal codigo_producto As String, ByVal codigo As String, ByVal tarifa As Decimal, ByVal codigotarifa As String, ByVal factorIVA As Decimal, ByVal monto_impuesto As Decimal, ByVal SUB_TOTAL_DESC As Decimal, ByVal porcentaje_exoneracion As Integer, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoImpuestoDetalleNDTemporal
            Return MyBase.Channel.ProcesoImpuestoDetalleNDTemporal(id_cliente_ws, id_facturaPV, id_linea, nom_localizacion, identificacion_proveedor, id_tipo_identificacion, codigo_producto, codigo, tarifa, codigotarifa, factorIVA, monto_impuesto, SUB_TOTAL_DESC, porcentaje_exoneracion, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' The Boolean is whatever the service replies. A transport or service fault surfaces as an
        ''' exception instead, so a caller can tell a returned False apart from a failed call.
        ''' </summary>
        Public Function ProcesoImpuestoDetalleNDTemporalAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_linea As Integer, ByVal nom_localizacion As String, ByVal identificacion_proveedor As String, ByVal id_tipo_identificacion As String, ByVal codigo_producto As String, ByVal codigo As String, ByVal tarifa As Decimal, ByVal codigotarifa As String, ByVal factorIVA As Decimal, ByVal monto_impuesto As Decimal, ByVal SUB_TOTAL_DESC As Decimal, ByVal porcentaje_exoneracion As Integer, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoImpuestoDetalleNDTemporalAsync
            Return MyBase.Channel.ProcesoImpuestoDetalleNDTemporalAsync(id_cliente_ws, id_facturaPV, id_linea, nom_localizacion, identificacion_proveedor, id_tipo_identificacion, codigo_producto, codigo, tarifa, codigotarifa, factorIVA, monto_impuesto, SUB_TOTAL_DESC, porcentaje_exoneracion, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Has the same two-parameter shape as SelectFacturasTiquetesTempRecepcionCorreo, but it is
        ''' a separate contract operation. Nothing in this class links the two results or calls one
        ''' from the other.
        ''' </summary>
        Public Function SelectNDTempRecepcionCorreo(ByVal id_cliente_ws As Integer, ByVal localizacion As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectNDTempRecepcionCorreo
            Return MyBase.Channel.SelectNDTempRecepcionCorreo(id_cliente_ws, localizacion)
        End Function
        
        ''' <summary>
        ''' Asynchronous form of the unfiltered query, with the same id_cliente_ws and localizacion
        ''' arguments.
        ''' </summary>
        Public Function SelectNDTempRecepcionCorreoAsync(ByVal id_cliente_ws As Integer, ByVal localizacion As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectNDTempRecepcionCorreoAsync
            Return MyBase.Channel.SelectNDTempRecepcionCorreoAsync(id_cliente_ws, localizacion)
        End Function
        
        ''' <summary>
        ''' Follows the same six-parameter layout as the invoice filter query: four consecutive
        ''' strings after the client id and location. The same care about argument order applies.
        ''' </summary>
        Public Function SelectNDTempRecepcionCorreoFiltro(ByVal id_cliente_ws As Integer, ByVal localizacion As String, ByVal fecha_inicio As String, ByVal fecha_fin As String, ByVal nro_documento As String, ByVal clave As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectNDTempRecepcionCorreoFiltro
            Return MyBase.Channel.SelectNDTempRecepcionCorreoFiltro(id_cliente_ws, localizacion, fecha_inicio, fecha_fin, nro_documento, clave)
        End Function
        
        ''' <summary>
        ''' Task-returning form of the filtered query. Empty filter strings pass through unchanged,
        ''' exactly as in the blocking form.
        ''' </summary>
        Public Function SelectNDTempRecepcionCorreoFiltroAsync(ByVal id_cliente_ws As Integer, ByVal localizacion As String, ByVal fecha_inicio As String, ByVal fecha_fin As String, ByVal nro_documento As String, ByVal clave As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectNDTempRecepcionCorreoFiltroAsync
            Return MyBase.Channel.SelectNDTempRecepcionCorreoFiltroAsync(id_cliente_ws, localizacion, fecha_inicio, fecha_fin, nro_documento, clave)
        End Function
        
        ''' <summary>
        ''' num_documento is an Integer, so a document number held as text must be converted by the
        ''' caller, and leading zeros are lost: CInt("00123") gives 123. The location parameter is
        ''' named ubicacion here. Only its position matters, because the call to the channel is
        ''' positional.
        ''' </summary>
        Public Function SelectProductosNDTempRecepcionCorreo(ByVal id_cliente_ws As Integer, ByVal ubicacion As String, ByVal num_documento As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProductosNDTempRecepcionCorreo
            Return MyBase.Channel.SelectProductosNDTempRecepcionCorreo(id_cliente_ws, ubicacion, num_documento)
        End Function
        
        ''' <summary>
        ''' Asynchronous form of the product query for one document, with the same three arguments.
        ''' </summary>
        Public Function SelectProductosNDTempRecepcionCorreoAsync(ByVal id_cliente_ws As Integer, ByVal ubicacion As String, ByVal num_documento As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProductosNDTempRecepcionCorreoAsync
            Return MyBase.Channel.SelectProductosNDTempRecepcionCorreoAsync(id_cliente_ws, ubicacion, num_documento)
        End Function
        
        ''' <summary>
        ''' id_documento and txtDocu are adjacent Integer parameters, so passing them in the wrong
        ''' order compiles and the service receives each value in the other's place.
        ''' UsuarioUbicacion is forwarded exactly as given.
        ''' </summary>
        Public Function SelectNDTemporalTotales(ByVal id_cliente_ws As Integer, ByVal UsuarioUbicacion As String, ByVal id_documento As Integer, ByVal txtDocu As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectNDTemporalTotales
            Return MyBase.Channel.SelectNDTemporalTotales(id_cliente_ws, UsuarioUbicacion, id_documento, txtDocu)
        End Function
        
        ''' <summary>
        ''' Same four arguments as the blocking totals query, returned as a Task(Of DataSet).
        ''' </summary>
        Public Function SelectNDTemporalTotalesAsync(ByVal id_cliente_ws As Integer, ByVal UsuarioUbicacion As String, ByVal id_documento As Integer, ByVal txtDocu As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectNDTemporalTotalesAsync
            Return MyBase.Channel.SelectNDTemporalTotalesAsync(id_cliente_ws, UsuarioUbicacion, id_documento, txtDocu)
        End Function
        
        ''' <summary>
        ''' The record is selected by id_documento_interno together with sucursal, nro_terminal and
        ''' nom_localizacion. sucursal and nro_terminal are strings with no padding or trimming
        ''' applied here, so "001" and "1" reach the service as different text.
        ''' </summary>
        Public Function SelectDatosNotaDebitoTemporalRecepcion(ByVal id_cliente_ws As Integer, ByVal id_documento_interno As Integer, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectDatosNotaDebitoTemporalRecepcion
            Return MyBase.Channel.SelectDatosNotaDebitoTemporalRecepcion(id_cliente_ws, id_documento_interno, sucursal, nro_terminal, nom_localizacion)
        End Function
        
        ''' <summary>
        ''' Asynchronous form of the lookup above. The four key values must keep the same order and
        ''' the same text.
        ''' </summary>
        Public Function SelectDatosNotaDebitoTemporalRecepcionAsync(ByVal id_cliente_ws As Integer, ByVal id_documento_interno As Integer, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectDatosNotaDebitoTemporalRecepcionAsync
            Return MyBase.Channel.SelectDatosNotaDebitoTemporalRecepcionAsync(id_cliente_ws, id_documento_interno, sucursal, nro_terminal, nom_localizacion)
        End Function
        
        ''' <summary>
        ''' Takes no arguments, and the String reply is its only result, with content defined by the
        ''' service. If the remote work takes longer than the client's configured timeout, this
        ''' blocking call throws TimeoutException.
        ''' </summary>
        Public Function RecepcionDocumentos_WebJob() As String Implements ValraVo.WSwolkPV.FentabexToolsService.RecepcionDocumentos_WebJob
            Return MyBase.Channel.RecepcionDocumentos_WebJob()
        End Function
        
        ''' <summary>
        ''' Frees the calling thread while the service works. The binding's timeout still applies,
        ''' so a long run still ends the task with an exception.
        ''' </summary>
        Public Function RecepcionDocumentos_WebJobAsync() As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.RecepcionDocumentos_WebJobAsync
            Return MyBase.Channel.RecepcionDocumentos_WebJobAsync()
        End Function
        
        ''' <summary>
        ''' cuenta and password are forwarded as ordinary message parameters. How they are protected
        ''' in transit depends only on the binding configured for this client, since nothing is done
        ''' to them here. puerto is an Integer here, while ProcesoCorreosRecepcionClientesWs takes
        ''' it as a String, so moving a port between the two needs an explicit conversion such as
        ''' CInt("2500").
        ''' </summary>
        Public Function RecepcionDocumentos_ObtenerDesdeCorreo(ByVal puerto As Integer, ByVal cuenta As String, ByVal password As String, ByVal localizacion As String, ByVal host As String, ByVal id_cliente_ws As Integer) As String Implements ValraVo.WSwolkPV.FentabexToolsService.RecepcionDocumentos_ObtenerDesdeCorreo
            Return MyBase.Channel.RecepcionDocumentos_ObtenerDesdeCorreo(puerto, cuenta, password, localizacion, host, id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' Same six arguments as the blocking form, so the credentials travel exactly the same way.
        ''' </summary>
        Public Function RecepcionDocumentos_ObtenerDesdeCorreoAsync(ByVal puerto As Integer, ByVal cuenta As String, ByVal password As String, ByVal localizacion As String, ByVal host As String, ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.RecepcionDocumentos_ObtenerDesdeCorreoAsync
            Return MyBase.Channel.RecepcionDocumentos_ObtenerDesdeCorreoAsync(puerto, cuenta, password, localizacion, host, id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' This client never opens a connection to the mail server. hostname, port, useSsl and the
        ''' credentials are only passed to the service, and the service does the fetching. The
        ''' parameter is spelled zonaHoraria here, but VB identifiers ignore case, so this has no
        ''' effect.
        ''' </summary>
        Public Function FetchAllMessagesIMAP(ByVal hostname As String, ByVal port As Integer, ByVal useSsl As Boolean, ByVal username As String, ByVal password As String, ByVal limite_correos_leer As Integer, ByVal zonaHoraria As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.FetchAllMessagesIMAP
            Return MyBase.Channel.FetchAllMessagesIMAP(hostname, port, useSsl, username, password, limite_correos_leer, zonaHoraria)
        End Function
        
        ''' <summary>
        ''' Asynchronous form of the mail fetch. The DataSet arrives only after the service has
        ''' finished its own work with the mail server.
        ''' </summary>
        Public Function FetchAllMessagesIMAPAsync(ByVal hostname As String, ByVal port As Integer, ByVal useSsl As Boolean, ByVal username As String, ByVal password As String, ByVal limite_correos_leer As Integer, ByVal zonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.FetchAllMessagesIMAPAsync
            Return MyBase.Channel.FetchAllMessagesIMAPAsync(hostname, port, useSsl, username, password, limite_correos_leer, zonaHoraria)
        End Function
        
        ''' <summary>
        ''' After id_cliente_ws come nineteen String parameters in a row, so the compiler cannot
        ''' catch any misordering among them. Every argument has to follow the contract position
        ''' exactly. The parameter from compiles as a name because From is not a reserved word in
        ''' VB.
        ''' </summary>
        Public Function ValidarDatosCorreosRecepcion(ByVal id_cliente_ws As Integer, ByVal clave As String, ByVal tipo_documento As String, ByVal from As String, ByVal emisor_nombre As String, ByVal emisor_correo As String, ByVal emisor_telefono_codigopais As String, ByVal emisor_telefono_numero As String, ByVal emisor_identificacion_tipo As String, ByVal emisor_identificacion_numero As String, ByVal emisor_ubicacion_canton As String, ByVal emisor_ubicacion_distrito As String, ByVal emisor_ubicacion_provincia As String, ByVal emisor_ubicacion_sennas As String, ByVal emisor_codigo_actividad As String, ByVal receptor_identificacion_tipo As String, ByVal receptor_identificacion_numero As String, ByVal nom_localizacion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.ValidarDatosCorreosRecepcion
            ' No validation takes place on this side. The DataSet carries whatever outcome the
            ' service reports for the values passed.
            Return MyBase.Channel.ValidarDatosCorreosRecepcion(id_cliente_ws, clave, tipo_documento, from, emisor_nombre, emisor_correo, emisor_telefono_codigopais, emisor_telefono_numero, emisor_identificacion_tipo, emisor_identificacion_numero, emisor_ubicacion_canton, emisor_ubicacion_distrito, emisor_ubicacion_provincia, emisor_ubicacion_sennas, emisor_codigo_actividad, receptor_identificacion_tipo, receptor_identificacion_numero, nom_localizacion, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Same twenty arguments in the same order as the blocking validation call, returned as a
        ''' Task(Of DataSet).
        ''' </summary>
        Public Function ValidarDatosCorreosRecepcionAsync(ByVal id_cliente_ws As Integer, ByVal clave As String, ByVal tipo_documento As String, ByVal from As String, ByVal emisor_nombre As String, ByVal emisor_correo As String, ByVal emisor_telefono_codigopais As String, ByVal emisor_telefono_numero As String, ByVal emisor_identificacion_tipo As String, ByVal emisor_identificacion_numero As String, ByVal emisor_ubicacion_canton As String, ByVal emisor_ubicacion_distrito As String, ByVal emisor_ubicacion_provincia As String, ByVal emisor_ubicacion_sennas As String, ByVal emisor_codigo_actividad As String, ByVal receptor_identificacion_tipo As String, ByVal receptor_identificacion_numero As String, ByVal nom_localizacion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.ValidarDatosCorreosRecepcionAsync
            Return MyBase.Channel.ValidarDatosCorreosRecepcionAsync(id_cliente_ws, clave, tipo_documento, from, emisor_nombre, emisor_correo, emisor_telefono_codigopais, emisor_telefono_numero, emisor_identificacion_tipo, emisor_identificacion_numero, emisor_ubicacion_canton, emisor_ubicacion_distrito, emisor_ubicacion_provincia, emisor_ubicacion_sennas, emisor_codigo_actividad, receptor_identificacion_tipo, receptor_identificacion_numero, nom_localizacion, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Returns a typed DocumentoElectronicoXML instead of a DataSet. tipoDocumento is a
        ''' TipoDocumentoElectronico enum, so under Option Strict an Integer code needs an explicit
        ''' CType, and VB does not check that the converted number matches a declared member.
        ''' </summary>
        Public Function ObtenerDocumentoElectronicoParaConfirmarRecepcion(ByVal id_cliente_ws As Integer, ByVal nro_documento As Integer, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal tipoDocumento As TipoDocumentoElectronico) As DocumentoElectronicoXML Implements ValraVo.WSwolkPV.FentabexToolsService.ObtenerDocumentoElectronicoParaConfirmarRecepcion
            Return MyBase.Channel.ObtenerDocumentoElectronicoParaConfirmarRecepcion(id_cliente_ws, nro_documento, sucursal, nro_terminal, nom_localizacion, tipoDocumento)
        End Function
        
        ''' <summary>
        ''' Task-returning form of the call above, with the same enum parameter and the same
        ''' conversion rule.
        ''' </summary>
        Public Function ObtenerDocumentoElectronicoParaConfirmarRecepcionAsync(ByVal id_cliente_ws As Integer, ByVal nro_documento As Integer, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal tipoDocumento As TipoDocumentoElectronico) As System.Threading.Tasks.Task(Of DocumentoElectronicoXML) Implements ValraVo.WSwolkPV.FentabexToolsService.ObtenerDocumentoElectronicoParaConfirmarRecepcionAsync
            Return MyBase.Channel.ObtenerDocumentoElectronicoParaConfirmarRecepcionAsync(id_cliente_ws, nro_documento, sucursal, nro_terminal, nom_localizacion, tipoDocumento)
        End Function
        
        ''' <summary>
        ''' The supplier's product is given as code then name, but the original product is given as
        ''' name then code. These four adjacent strings are not symmetrical, so the order must be
        ''' copied from the declaration rather than inferred from the names.
        ''' </summary>
        Public Function ProcesarHomologacionProducto(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String, ByVal id_producto_homologacion As Integer, ByVal identificacion_proveedor As String, ByVal tipo_identificacion_proveedor As String, ByVal nombre_proveedor As String, ByVal codigo_producto_proveedor As String, ByVal nombre_producto_proveedor As String, ByVal nombre_producto_original As String, ByVal codigo_producto_original As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesarHomologacionProducto
            Return MyBase.Channel.ProcesarHomologacionProducto(id_cliente_ws, nom_localizacion, id_producto_homologacion, identificacion_proveedor, tipo_identificacion_proveedor, nombre_proveedor, codigo_producto_proveedor, nombre_producto_proveedor, nombre_producto_original, codigo_producto_original, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Asynchronous form with the same twelve parameters, including the uneven code and name
        ''' order.
        ''' </summary>
        Public Function ProcesarHomologacionProductoAsync(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String, ByVal id_producto_homologacion As Integer, ByVal identificacion_proveedor As String, ByVal tipo_identificacion_proveedor As String, ByVal nombre_proveedor As String, ByVal codigo_producto_proveedor As String, ByVal nombre_producto_proveedor As String, ByVal nombre_producto_original As String, ByVal codigo_producto_original As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesarHomologacionProductoAsync
            Return MyBase.Channel.ProcesarHomologacionProductoAsync(id_cliente_ws, nom_localizacion, id_producto_homologacion, identificacion_proveedor, tipo_identificacion_proveedor, nombre_proveedor, codigo_producto_proveedor, nombre_producto_proveedor, nombre_producto_original, codigo_producto_original, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Identifies the supplier by identificacion_tipo_proveedor followed by
        ''' identificacion_numero_proveedor. ProcesarHomologacionProducto puts the number before the
        ''' type. Each call must follow its own order, and both pairs are plain strings.
        ''' </summary>
        Public Function ValidarHomologacionProducto(ByVal id_cliente_ws As Integer, ByVal codigo_producto_proveedor As String, ByVal nombre_producto_proveedor As String, ByVal identificacion_tipo_proveedor As String, ByVal identificacion_numero_proveedor As String, ByVal nombre_proveedor As String, ByVal codigo_cabys_proveedor As String, ByVal nom_localizacion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.ValidarHomologacionProducto
            Return MyBase.Channel.ValidarHomologacionProducto(id_cliente_ws, codigo_producto_proveedor, nombre_producto_proveedor, identificacion_tipo_proveedor, identificacion_numero_proveedor, nombre_proveedor, codigo_cabys_proveedor, nom_localizacion, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Same ten arguments as the blocking validation call, returned as a Task.
        ''' </summary>
        Public Function ValidarHomologacionProductoAsync(ByVal id_cliente_ws As Integer, ByVal codigo_producto_proveedor As String, ByVal nombre_producto_proveedor As String, ByVal identificacion_tipo_proveedor As String, ByVal identificacion_numero_proveedor As String, ByVal nombre_proveedor As String, ByVal codigo_cabys_proveedor As String, ByVal nom_localizacion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.ValidarHomologacionProductoAsync
            Return MyBase.Channel.ValidarHomologacionProductoAsync(id_cliente_ws, codigo_producto_proveedor, nombre_producto_proveedor, identificacion_tipo_proveedor, identificacion_numero_proveedor, nombre_proveedor, codigo_cabys_proveedor, nom_localizacion, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Uses the same type-then-number supplier order as ValidarHomologacionProducto. It starts
        ''' with codigo_producto_original, and it has no supplier product name and no
        ''' codigo_cabys_proveedor parameter.
        ''' </summary>
        Public Function VerificarExistenciaHomologacion(ByVal id_cliente_ws As Integer, ByVal codigo_producto_original As String, ByVal codigo_producto_proveedor As String, ByVal identificacion_tipo_proveedor As String, ByVal identificacion_numero_proveedor As String, ByVal nombre_proveedor As String, ByVal nom_localizacion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.VerificarExistenciaHomologacion
            Return MyBase.Channel.VerificarExistenciaHomologacion(id_cliente_ws, codigo_producto_original, codigo_producto_proveedor, identificacion_tipo_proveedor, identificacion_numero_proveedor, nombre_proveedor, nom_localizacion, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Asynchronous form of the existence check, with the same nine arguments.
        ''' </summary>
        Public Function VerificarExistenciaHomologacionAsync(ByVal id_cliente_ws As Integer, ByVal codigo_producto_original As String, ByVal codigo_producto_proveedor As String, ByVal identificacion_tipo_proveedor As String, ByVal identificacion_numero_proveedor As String, ByVal nombre_proveedor As String, ByVal nom_localizacion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.VerificarExistenciaHomologacionAsync
            Return MyBase.Channel.VerificarExistenciaHomologacionAsync(id_cliente_ws, codigo_producto_original, codigo_producto_proveedor, identificacion_tipo_proveedor, identificacion_numero_proveedor, nombre_proveedor, nom_localizacion, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Filters only by client and location. The PorProducto variant below adds
        ''' cod_producto_original to narrow the result.
        ''' </summary>
        Public Function SelectProductosHomologacion(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProductosHomologacion
            Return MyBase.Channel.SelectProductosHomologacion(id_cliente_ws, nom_localizacion)
        End Function
        
        ''' <summary>
        ''' Asynchronous form of the unfiltered listing.
        ''' </summary>
        Public Function SelectProductosHomologacionAsync(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProductosHomologacionAsync
            Return MyBase.Channel.SelectProductosHomologacionAsync(id_cliente_ws, nom_localizacion)
        End Function
        
        ''' <summary>
        ''' The extra cod_producto_original string is sent as given, so narrowing to one product
        ''' depends on the caller passing the code exactly as the service stores it.
        ''' </summary>
        Public Function SelectProductosHomologacionPorProducto(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String, ByVal cod_producto_original As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProductosHomologacionPorProducto
            Return MyBase.Channel.SelectProductosHomologacionPorProducto(id_cliente_ws, nom_localizacion, cod_producto_original)
        End Function
        
        ''' <summary>
        ''' Task-returning form of the per-product listing.
        ''' </summary>
        Public Function SelectProductosHomologacionPorProductoAsync(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String, ByVal cod_producto_original As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProductosHomologacionPorProductoAsync
            Return MyBase.Channel.SelectProductosHomologacionPorProductoAsync(id_cliente_ws, nom_localizacion, cod_producto_original)
        End Function
        
        ''' <summary>
        ''' cod_proveedor and cedula are adjacent strings, so swapping them still compiles.
        ''' </summary>
        Public Function SelectCorreosRecepcionProveedores(ByVal id_cliente_ws As Integer, ByVal cod_proveedor As String, ByVal cedula As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectCorreosRecepcionProveedores
            Return MyBase.Channel.SelectCorreosRecepcionProveedores(id_cliente_ws, cod_proveedor, cedula)
        End Function
        
        ''' <summary>
        ''' Asynchronous form with the same three arguments.
        ''' </summary>
        Public Function SelectCorreosRecepcionProveedoresAsync(ByVal id_cliente_ws As Integer, ByVal cod_proveedor As String, ByVal cedula As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectCorreosRecepcionProveedoresAsync
            Return MyBase.Channel.SelectCorreosRecepcionProveedoresAsync(id_cliente_ws, cod_proveedor, cedula)
        End Function
        
        ''' <summary>
        ''' Takes only the client id, so the result covers every location the service associates
        ''' with that client.
        ''' </summary>
        Public Function SelectCorreosRecepcionClientesWs(ByVal id_cliente_ws As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectCorreosRecepcionClientesWs
            Return MyBase.Channel.SelectCorreosRecepcionClientesWs(id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' Task-returning form of the client mail-settings query.
        ''' </summary>
        Public Function SelectCorreosRecepcionClientesWsAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectCorreosRecepcionClientesWsAsync
            Return MyBase.Channel.SelectCorreosRecepcionClientesWsAsync(id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' The call omits empty parentheses, which VB accepts for a method with no parameters.
        ''' Every call still makes a request over the channel, because nothing in this class caches
        ''' the DataSet.
        ''' </summary>
        Public Function SelectClientesParaRecepcionAutomatica() As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectClientesParaRecepcionAutomatica
            Return MyBase.Channel.SelectClientesParaRecepcionAutomatica
        End Function
        
        ''' <summary>
        ''' Like the blocking form, it is invoked without parentheses and builds no local cache.
        ''' </summary>
        Public Function SelectClientesParaRecepcionAutomaticaAsync() As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectClientesParaRecepcionAutomaticaAsync
            Return MyBase.Channel.SelectClientesParaRecepcionAutomaticaAsync
        End Function
        
        ''' <summary>
        ''' Only id_cliente_ws is forwarded.
        ''' </summary>
        Public Function SelectProveedoresTemporalesRecepcion(ByVal id_cliente_ws As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProveedoresTemporalesRecepcion
            Return MyBase.Channel.SelectProveedoresTemporalesRecepcion(id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' Asynchronous form of the query above.
        ''' </summary>
        Public Function SelectProveedoresTemporalesRecepcionAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProveedoresTemporalesRecepcionAsync
            Return MyBase.Channel.SelectProveedoresTemporalesRecepcionAsync(id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' The supplier is identified by cedula together with id_tipocedula. Both are strings, so
        ''' their order matters. The Boolean comes from the service's reply, and a failed call
        ''' raises an exception instead.
        ''' </summary>
        Public Function EliminarProveedoresPVTemporalesRecepcion(ByVal id_cliente_ws As Integer, ByVal cedula As String, ByVal id_tipocedula As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean Implements ValraVo.WSwolkPV.FentabexToolsService.EliminarProveedoresPVTemporalesRecepcion
            Return MyBase.Channel.EliminarProveedoresPVTemporalesRecepcion(id_cliente_ws, cedula, id_tipocedula, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Same five arguments as the blocking delete, returned as a Task(Of Boolean).
        ''' </summary>
        Public Function EliminarProveedoresPVTemporalesRecepcionAsync(ByVal id_cliente_ws As Integer, ByVal cedula As String, ByVal id_tipocedula As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean) Implements ValraVo.WSwolkPV.FentabexToolsService.EliminarProveedoresPVTemporalesRecepcionAsync
            Return MyBase.Channel.EliminarProveedoresPVTemporalesRecepcionAsync(id_cliente_ws, cedula, id_tipocedula, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Sends the mailbox settings in one call. puerto is a String here, unlike the Integer port
        ''' in RecepcionDocumentos_ObtenerDesdeCorreo. compartir_todas_las_localizaciones is also
        ''' text rather than Boolean, so its accepted values are set by the service.
        ''' </summary>
        Public Function ProcesoCorreosRecepcionClientesWs(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String, ByVal host As String, ByVal puerto As String, ByVal cuenta As String, ByVal password As String, ByVal compartir_todas_las_localizaciones As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoCorreosRecepcionClientesWs
            Return MyBase.Channel.ProcesoCorreosRecepcionClientesWs(id_cliente_ws, nom_localizacion, host, puerto, cuenta, password, compartir_todas_las_localizaciones, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Task-returning form of the call above. password and the other settings travel exactly as
        ''' in the blocking form.
        ''' </summary>
        Public Function ProcesoCorreosRecepcionClientesWsAsync(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String, ByVal host As String, ByVal puerto As String, ByVal cuenta As String, ByVal password As String, ByVal compartir_todas_las_localizaciones As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoCorreosRecepcionClientesWsAsync
            Return MyBase.Channel.ProcesoCorreosRecepcionClientesWsAsync(id_cliente_ws, nom_localizacion, host, puerto, cuenta, password, compartir_todas_las_localizaciones, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' activo is passed as a String rather than a Boolean. cod_proveedor, cedula and correo are
        ''' consecutive strings that must stay in contract order.
        ''' </summary>
        Public Function ProcesoCorreosRecepcionProveedoresPV(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String, ByVal cod_proveedor As String, ByVal cedula As String, ByVal correo As String, ByVal activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoCorreosRecepcionProveedoresPV
            Return MyBase.Channel.ProcesoCorreosRecepcionProveedoresPV(id_cliente_ws, nom_localizacion, cod_proveedor, cedula, correo, activo, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Asynchronous form with the same eight arguments.
        ''' </summary>
        Public Function ProcesoCorreosRecepcionProveedoresPVAsync(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String, ByVal cod_proveedor As String, ByVal cedula As String, ByVal correo As String, ByVal activo As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoCorreosRecepcionProveedoresPVAsync
            Return MyBase.Channel.ProcesoCorreosRecepcionProveedoresPVAsync(id_cliente_ws, nom_localizacion, cod_proveedor, cedula, correo, activo, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' busqueda is free text forwarded verbatim. This class adds no escaping, wildcards or
        ''' trimming.
        ''' </summary>
        Public Function SelectLogsRecepcionDocumentos(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectLogsRecepcionDocumentos
            Return MyBase.Channel.SelectLogsRecepcionDocumentos(id_cliente_ws, busqueda)
        End Function
        
        ''' <summary>
        ''' Task-returning form of the log search.
        ''' </summary>
        Public Function SelectLogsRecepcionDocumentosAsync(ByVal id_cliente_ws As Integer, ByVal busqueda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectLogsRecepcionDocumentosAsync
            Return MyBase.Channel.SelectLogsRecepcionDocumentosAsync(id_cliente_ws, busqueda)
        End Function
        
        ''' <summary>
        ''' Filtered by client and nom_localizacion only.
        ''' </summary>
        Public Function SelectLogsRecuperacionCorreos(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectLogsRecuperacionCorreos
            Return MyBase.Channel.SelectLogsRecuperacionCorreos(id_cliente_ws, nom_localizacion)
        End Function
        
        ''' <summary>
        ''' Asynchronous form of the query above.
        ''' </summary>
        Public Function SelectLogsRecuperacionCorreosAsync(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectLogsRecuperacionCorreosAsync
            Return MyBase.Channel.SelectLogsRecuperacionCorreosAsync(id_cliente_ws, nom_localizacion)
        End Function
        
        ''' <summary>
        ''' tipoDocumento is a String here, while ObtenerDocumentoElectronicoParaConfirmarRecepcion
        ''' takes the TipoDocumentoElectronico enum. Under Option Strict an enum value must be
        ''' turned into text explicitly. ToString gives the member's name, CInt(value).ToString()
        ''' gives its number, and nothing here decides which one the service expects.
        ''' </summary>
        Public Function VerificarRecepcionProveedor(ByVal id_cliente_ws As Integer, ByVal idDocumento As Integer, ByVal tipoDocumento As String, ByVal localizacion As String, ByVal ZonaHoraria As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.VerificarRecepcionProveedor
            Return MyBase.Channel.VerificarRecepcionProveedor(id_cliente_ws, idDocumento, tipoDocumento, localizacion, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Same five arguments as the blocking check, returned as a Task(Of DataSet).
        ''' </summary>
        Public Function VerificarRecepcionProveedorAsync(ByVal id_cliente_ws As Integer, ByVal idDocumento As Integer, ByVal tipoDocumento As String, ByVal localizacion As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.VerificarRecepcionProveedorAsync
            Return MyBase.Channel.VerificarRecepcionProveedorAsync(id_cliente_ws, idDocumento, tipoDocumento, localizacion, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Returns an Integer rather than the DataSet that ProcesoNDTemporalesRecepcion returns. It
        ''' has twenty-two parameters and drops id_documento_interno, documento_xml,
        ''' numero_referencia and motivo_nc. It keeps ZonaHoraria before Usuario, so the two strings
        ''' must be passed in that order. tipo_cambio stays Decimal and plazo_credito stays Integer.
        ''' </summary>
        Public Function ProcesoNDParciales(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_DocumentoPV As Integer, ByVal consecutivoMH As String, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal cliente As String, ByVal nom_formaPago As String, ByVal id_codigo_referencia As String, ByVal id_condicion_venta As String, ByVal plazo_credito As Integer, ByVal id_medio_pago As String, ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal observaciones As String, ByVal isguardado As String, ByVal pCodigoAfiliado As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As Integer Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoNDParciales
            Return MyBase.Channel.ProcesoNDParciales(id_cliente_ws, id_facturaPV, id_DocumentoPV, consecutivoMH, id_tipo_identificacion, identificacion_cliente, sucursal, nro_terminal, nom_localizacion, cliente, nom_formaPago, id_codigo_referencia, id_condicion_venta, plazo_credito, id_medio_pago, id_moneda, tipo_cambio, observaciones, isguardado, pCodigoAfiliado, ZonaHoraria, Usuario)
        End Function
        
        ''' <summary>
        ''' Task(Of Integer) form of the call above, with the same twenty-two parameters and the
        ''' same ZonaHoraria-before-Usuario order.
        ''' </summary>
        Public Function ProcesoNDParcialesAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_DocumentoPV As Integer, ByVal consecutivoMH As String, ByVal id_tipo_identificacion As String, ByVal identificacion_cliente As String, ByVal sucursal As String, ByVal nro_terminal As String, ByVal nom_localizacion As String, ByVal cliente As String, ByVal nom_formaPago As String, ByVal id_codigo_referencia As String, ByVal id_condicion_venta As String, ByVal plazo_credito As Integer, ByVal id_medio_pago As String, ByVal id_moneda As String, ByVal tipo_cambio As Decimal, ByVal observaciones As String, ByVal isguardado As String, ByVal pCodigoAfiliado As String, ByVal ZonaHoraria As String, ByVal Usuario As String) As System.Threading.Tasks.Task(Of Integer) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoNDParcialesAsync
            Return MyBase.Channel.ProcesoNDParcialesAsync(id_cliente_ws, id_facturaPV, id_DocumentoPV, consecutivoMH, id_tipo_identificacion, identificacion_cliente, sucursal, nro_terminal, nom_localizacion, cliente, nom_formaPago, id_codigo_referencia, id_condicion_venta, plazo_credito, id_medio_pago, id_moneda, tipo_cambio, observaciones, isguardado, pCodigoAfiliado, ZonaHoraria, Usuario)
        End Function
    End Class
End Namespace
