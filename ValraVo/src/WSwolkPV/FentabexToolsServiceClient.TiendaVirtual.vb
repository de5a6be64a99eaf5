' Forwards virtual-store operations on products, categories, locations, customers, shipping
' details, order history and store configuration to the FentabexToolsService contract, through the
' channel that WCF's ClientBase keeps for one client instance. Every method passes its arguments
' in the same order to the matching Channel member and returns the String, Boolean, DataSet,
' DataSet array, Customer or Task that the contract declares. All methods of one instance share
' that single channel, so they share its open, closed or faulted state and the binding's timeouts
' and security settings. Most operations come as a blocking form and an Async form over the same
' exchange. Option Strict On requires each argument to already have the declared type or a
' widening conversion to it.
Option Strict On
Option Explicit On

Imports System
Imports System.Data
Imports System.Xml.Serialization
Imports Microsoft.VisualBasic
Imports System.ServiceModel

Namespace WSwolkPV
    
    Partial Public Class FentabexToolsServiceClient
        Inherits System.ServiceModel.ClientBase(Of ValraVo.WSwolkPV.FentabexToolsService)
        Implements ValraVo.WSwolkPV.FentabexToolsService
        
        ''' <summary>
        ''' Every member of this class forwards its arguments unchanged to MyBase.Channel, the
        ''' channel ClientBase builds for the FentabexToolsService contract, and returns whatever
        ''' comes back. Nothing here validates, converts, retries or caches. A call that fails on
        ''' the wire throws from the channel as a fault, a communication error or a timeout. After a
        ''' communication failure the client instance stays faulted, so later calls on the same
        ''' instance also fail until a new client is created. A faulted client has to be aborted
        ''' rather than closed, because Close on it throws. These signatures must match the
        ''' interface they implement, and the message the service receives is shaped by that
        ''' interface's operation definitions, not by the parameter names written here. id and
        ''' id_cliente_ws are two adjacent Integers, so passing them in swapped order compiles under
        ''' Option Strict and only shows up in what the service does.
        ''' </summary>
        Public Function ProcesoTiendaVirtualProductosAsync(ByVal id As Integer, ByVal id_cliente_ws As Integer, ByVal codigo_producto_origen As String, ByVal nom_localizacion_virtual As String, ByVal nom_localizacion_origen As String, ByVal cantidad As Integer, ByVal sincronizado As Boolean, ByVal id_producto_virtual As Integer, ByVal precio_tienda_virtual As Decimal, ByVal precio_tienda_rebajado As Decimal, ByVal precio_origen As Decimal, ByVal precio_origen_rebajado As Decimal, ByVal tipo_cambio_aplicado As Decimal, ByVal imagen_url As String, ByVal id_imagen_virtual As Integer, ByVal nombre_producto_tienda As String, ByVal descripcion As String, ByVal descripcion_corta As String, ByVal codigo_categoria_origen As String, ByVal visibilidad As Boolean, ByVal gestionarstock As Boolean, ByVal enstock As Boolean, ByVal tipo_producto As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoTiendaVirtualProductosAsync
            ' The Task comes straight from the channel, so the request is already under way when
            ' this returns. A fault or timeout shows up when the Task is awaited, and calling
            ' .Result or .Wait() blocks the thread just as a synchronous call would. Under Option
            ' Strict the five Decimal prices take Integer values implicitly, but a Double such as
            ' 19.99 needs CDec(19.99) first, because Double to Decimal is a narrowing conversion.
            ' id_producto_virtual and id_imagen_virtual are plain Integers, so any "no value" has
            ' to be sent as some number such as 0.
            Return MyBase.Channel.ProcesoTiendaVirtualProductosAsync(id, id_cliente_ws, codigo_producto_origen, nom_localizacion_virtual, nom_localizacion_origen, cantidad, sincronizado, id_producto_virtual, precio_tienda_virtual, precio_tienda_rebajado, precio_origen, precio_origen_rebajado, tipo_cambio_aplicado, imagen_url, id_imagen_virtual, nombre_producto_tienda, descripcion, descripcion_corta, codigo_categoria_origen, visibilidad, gestionarstock, enstock, tipo_producto, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' nom_localizacion precedes nom_localizacion_virtual here, the reverse of
        ''' ProcesoProductosPVTiendaVirtualFentabex. Check the order at each call site instead of
        ''' copying it from a neighbouring operation. busqueda is last here but second in the
        ''' ...FiltroUbicacionParaTienda searches. This synchronous form blocks the calling thread
        ''' until the reply arrives or the binding's timeout expires. On the Windows Forms UI thread
        ''' the form stops repainting and responding for that whole time. The Async form below
        ''' avoids that.
        ''' </summary>
        Public Function SelectProductosTiendaVirtualFentabex(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String, ByVal nom_localizacion_virtual As String, ByVal categoria As String, ByVal busqueda As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProductosTiendaVirtualFentabex
            ' The DataSet is rebuilt on the client from the reply, so each call yields a new
            ' object. Edits made to it change nothing on the service unless they are sent back
            ' through a write operation. categoria and busqueda are forwarded as given, with no
            ' trimming or defaulting on this side.
            Return MyBase.Channel.SelectProductosTiendaVirtualFentabex(id_cliente_ws, nom_localizacion, nom_localizacion_virtual, categoria, busqueda)
        End Function
        
        ''' <summary>
        ''' Same exchange and parameter order as SelectProductosTiendaVirtualFentabex, so
        ''' nom_localizacion still comes before nom_localizacion_virtual. When awaited on a Windows
        ''' Forms UI thread, the code after the Await resumes on that thread, so the DataSet can be
        ''' bound to controls directly.
        ''' </summary>
        Public Function SelectProductosTiendaVirtualFentabexAsync(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String, ByVal nom_localizacion_virtual As String, ByVal categoria As String, ByVal busqueda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProductosTiendaVirtualFentabexAsync
            Return MyBase.Channel.SelectProductosTiendaVirtualFentabexAsync(id_cliente_ws, nom_localizacion, nom_localizacion_virtual, categoria, busqueda)
        End Function
        
        ''' <summary>
        ''' Returns a DataSet rather than a status String, so the caller reads the outcome from the
        ''' returned tables. id_cliente_ws, id_facturaPV and id_mesa are three Integers in a row,
        ''' and cantidad_anterior, cantidad, descuento and precio are four Decimals in a row, so
        ''' swapped arguments within either run still compile. Both quantities are sent as passed,
        ''' for example 2 and 5, and no difference between them is worked out here. agregar is free
        ''' text, so its accepted values are set by the service.
        ''' </summary>
        Public Function ActualizarProductoFacturaPortalWeb(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_mesa As Integer, ByVal codigo_producto As String, ByVal descripcion_producto As String, ByVal nombre_portal As String, ByVal cantidad_anterior As Decimal, ByVal cantidad As Decimal, ByVal descuento As Decimal, ByVal precio As Decimal, ByVal agregar As String, ByVal cliente As String, ByVal nom_localizacion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.ActualizarProductoFacturaPortalWeb
            ' Usuario and ZonaHoraria close the list, as in most write operations here. They are
            ' adjacent Strings, so swapping them compiles, and ZonaHoraria goes out in whatever
            ' format the caller built.
            Return MyBase.Channel.ActualizarProductoFacturaPortalWeb(id_cliente_ws, id_facturaPV, id_mesa, codigo_producto, descripcion_producto, nombre_portal, cantidad_anterior, cantidad, descuento, precio, agregar, cliente, nom_localizacion, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Same fifteen arguments in the same order as ActualizarProductoFacturaPortalWeb. A fault
        ''' from the service is rethrown at the Await rather than when this method returns.
        ''' </summary>
        Public Function ActualizarProductoFacturaPortalWebAsync(ByVal id_cliente_ws As Integer, ByVal id_facturaPV As Integer, ByVal id_mesa As Integer, ByVal codigo_producto As String, ByVal descripcion_producto As String, ByVal nombre_portal As String, ByVal cantidad_anterior As Decimal, ByVal cantidad As Decimal, ByVal descuento As Decimal, ByVal precio As Decimal, ByVal agregar As String, ByVal cliente As String, ByVal nom_localizacion As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.ActualizarProductoFacturaPortalWebAsync
            Return MyBase.Channel.ActualizarProductoFacturaPortalWebAsync(id_cliente_ws, id_facturaPV, id_mesa, codigo_producto, descripcion_producto, nombre_portal, cantidad_anterior, cantidad, descuento, precio, agregar, cliente, nom_localizacion, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' nom_localizacion_virtual comes before nom_localizacion here, while
        ''' SelectProductosTiendaVirtualFentabex and SelectDatosTiendaVirtualFentabexParaProductoPV
        ''' take them the other way round. Both are Strings, so mixing up the order compiles and
        ''' sends each location name in the other's slot. activo is a String, not a Boolean, and is
        ''' forwarded as text, so the spelling the service accepts is decided on the service side.
        ''' </summary>
        Public Function ProcesoProductosPVTiendaVirtualFentabex(ByVal id_cliente_ws As Integer, ByVal nom_localizacion_virtual As String, ByVal nom_localizacion As String, ByVal codigo_producto As String, ByVal nombre_producto As String, ByVal descripcion As String, ByVal precio_tienda As Decimal, ByVal precio_tienda_descuento As Decimal, ByVal porcentaje_descuento As Decimal, ByVal activo As String, ByVal url_imagen As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As String Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoProductosPVTiendaVirtualFentabex
            ' Because activo is text, a Boolean flag must be converted before the call, for
            ' example with CStr or .ToString(), since Option Strict rejects an implicit
            ' Boolean-to-String conversion. precio_tienda, precio_tienda_descuento and
            ' porcentaje_descuento are three adjacent Decimals, and nothing here checks that they
            ' agree: 100, 90 and 10 go out exactly as passed, and so would 100, 90 and 50.
            Return MyBase.Channel.ProcesoProductosPVTiendaVirtualFentabex(id_cliente_ws, nom_localizacion_virtual, nom_localizacion, codigo_producto, nombre_producto, descripcion, precio_tienda, precio_tienda_descuento, porcentaje_descuento, activo, url_imagen, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Async form with the identical parameter order, including nom_localizacion_virtual ahead
        ''' of nom_localizacion. Its Task(Of String) carries the same reply text the blocking form
        ''' returns.
        ''' </summary>
        Public Function ProcesoProductosPVTiendaVirtualFentabexAsync(ByVal id_cliente_ws As Integer, ByVal nom_localizacion_virtual As String, ByVal nom_localizacion As String, ByVal codigo_producto As String, ByVal nombre_producto As String, ByVal descripcion As String, ByVal precio_tienda As Decimal, ByVal precio_tienda_descuento As Decimal, ByVal porcentaje_descuento As Decimal, ByVal activo As String, ByVal url_imagen As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoProductosPVTiendaVirtualFentabexAsync
            Return MyBase.Channel.ProcesoProductosPVTiendaVirtualFentabexAsync(id_cliente_ws, nom_localizacion_virtual, nom_localizacion, codigo_producto, nombre_producto, descripcion, precio_tienda, precio_tienda_descuento, porcentaje_descuento, activo, url_imagen, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Every argument after id_cliente_ws is a String, so the compiler catches almost no
        ''' ordering mistakes. The url_ values, color_primario and color_secundario, and
        ''' act_efectivo, act_transferencia and act_tarjeta can each trade places with a neighbour
        ''' without an error. horas_eliminar_ordenes_incompletas is text too, so a number of hours
        ''' such as 24 has to be passed as 24.ToString() under Option Strict. Like
        ''' ProcesoProductosPVTiendaVirtualFentabex, this takes nom_localizacion_virtual before
        ''' nom_localizacion.
        ''' </summary>
        Public Function ProcesoTiendaVirtualLocalizaciones(ByVal id_cliente_ws As Integer, ByVal nom_localizacion_virtual As String, ByVal nom_localizacion As String, ByVal nom_localizacion_mostrar As String, ByVal activo As String, ByVal url_logo As String, ByVal descripcion As String, ByVal url_facebook_cliente As String, ByVal url_Instagram_cliente As String, ByVal url_linkedin_cliente As String, ByVal url_youtube_cliente As String, ByVal url_whatsapp_cliente As String, ByVal url_condiciones_generales_cliente As String, ByVal color_primario As String, ByVal color_secundario As String, ByVal url_imagen_background As String, ByVal correo_notificaciones As String, ByVal act_efectivo As String, ByVal act_transferencia As String, ByVal act_tarjeta As String, ByVal horas_eliminar_ordenes_incompletas As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As String Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoTiendaVirtualLocalizaciones
            ' correo_notificaciones and the url_ values are forwarded unchanged, and no address or
            ' link format is checked on this side.
            Return MyBase.Channel.ProcesoTiendaVirtualLocalizaciones(id_cliente_ws, nom_localizacion_virtual, nom_localizacion, nom_localizacion_mostrar, activo, url_logo, descripcion, url_facebook_cliente, url_Instagram_cliente, url_linkedin_cliente, url_youtube_cliente, url_whatsapp_cliente, url_condiciones_generales_cliente, color_primario, color_secundario, url_imagen_background, correo_notificaciones, act_efectivo, act_transferencia, act_tarjeta, horas_eliminar_ordenes_incompletas, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Async form taking the same twenty-three arguments in the same order. The reply String
        ''' arrives through the Task.
        ''' </summary>
        Public Function ProcesoTiendaVirtualLocalizacionesAsync(ByVal id_cliente_ws As Integer, ByVal nom_localizacion_virtual As String, ByVal nom_localizacion As String, ByVal nom_localizacion_mostrar As String, ByVal activo As String, ByVal url_logo As String, ByVal descripcion As String, ByVal url_facebook_cliente As String, ByVal url_Instagram_cliente As String, ByVal url_linkedin_cliente As String, ByVal url_youtube_cliente As String, ByVal url_whatsapp_cliente As String, ByVal url_condiciones_generales_cliente As String, ByVal color_primario As String, ByVal color_secundario As String, ByVal url_imagen_background As String, ByVal correo_notificaciones As String, ByVal act_efectivo As String, ByVal act_transferencia As String, ByVal act_tarjeta As String, ByVal horas_eliminar_ordenes_incompletas As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoTiendaVirtualLocalizacionesAsync
            Return MyBase.Channel.ProcesoTiendaVirtualLocalizacionesAsync(id_cliente_ws, nom_localizacion_virtual, nom_localizacion, nom_localizacion_mostrar, activo, url_logo, descripcion, url_facebook_cliente, url_Instagram_cliente, url_linkedin_cliente, url_youtube_cliente, url_whatsapp_cliente, url_condiciones_generales_cliente, color_primario, color_secundario, url_imagen_background, correo_notificaciones, act_efectivo, act_transferencia, act_tarjeta, horas_eliminar_ordenes_incompletas, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Takes nom_localizacion_virtual before nom_localizacion, matching
        ''' ProcesoTiendaVirtualLocalizaciones, so the pair used for a save can be passed to this
        ''' read in the same order. This is the reverse of SelectProductosTiendaVirtualFentabex.
        ''' </summary>
        Public Function SelectTiendaVirtualLocalizaciones(ByVal id_cliente_ws As Integer, ByVal nom_localizacion_virtual As String, ByVal nom_localizacion As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectTiendaVirtualLocalizaciones
            Return MyBase.Channel.SelectTiendaVirtualLocalizaciones(id_cliente_ws, nom_localizacion_virtual, nom_localizacion)
        End Function
        
        ''' <summary>
        ''' Task form of SelectTiendaVirtualLocalizaciones with the same three arguments and order.
        ''' </summary>
        Public Function SelectTiendaVirtualLocalizacionesAsync(ByVal id_cliente_ws As Integer, ByVal nom_localizacion_virtual As String, ByVal nom_localizacion As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectTiendaVirtualLocalizacionesAsync
            Return MyBase.Channel.SelectTiendaVirtualLocalizacionesAsync(id_cliente_ws, nom_localizacion_virtual, nom_localizacion)
        End Function
        
        ''' <summary>
        ''' Returns an array of DataSets rather than a single one, so callers index into it. How
        ''' many elements arrive and what each holds is set by the service, and limitePedidos is the
        ''' only bound this code passes. nombre_portal, nom_localizacion,
        ''' tipo_identificacion_cliente and identificacion_cliente are four adjacent Strings, so
        ''' swapping the identification type and number compiles.
        ''' </summary>
        Public Function SelectTiendaVirtualHistorialPedidos(ByVal id_cliente_ws As Integer, ByVal nombre_portal As String, ByVal nom_localizacion As String, ByVal tipo_identificacion_cliente As String, ByVal identificacion_cliente As String, ByVal limitePedidos As Integer) As System.Data.DataSet() Implements ValraVo.WSwolkPV.FentabexToolsService.SelectTiendaVirtualHistorialPedidos
            Return MyBase.Channel.SelectTiendaVirtualHistorialPedidos(id_cliente_ws, nombre_portal, nom_localizacion, tipo_identificacion_cliente, identificacion_cliente, limitePedidos)
        End Function
        
        ''' <summary>
        ''' After the Await the caller holds the array and should check its Length before indexing,
        ''' because reading index 0 of an empty array throws IndexOutOfRangeException.
        ''' </summary>
        Public Function SelectTiendaVirtualHistorialPedidosAsync(ByVal id_cliente_ws As Integer, ByVal nombre_portal As String, ByVal nom_localizacion As String, ByVal tipo_identificacion_cliente As String, ByVal identificacion_cliente As String, ByVal limitePedidos As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet()) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectTiendaVirtualHistorialPedidosAsync
            Return MyBase.Channel.SelectTiendaVirtualHistorialPedidosAsync(id_cliente_ws, nombre_portal, nom_localizacion, tipo_identificacion_cliente, identificacion_cliente, limitePedidos)
        End Function
        
        ''' <summary>
        ''' tipo_identificacion is not here, but several flags travel as text:
        ''' is_automatica_sincronizacion, is_precio_final_con_impuestos and activo are Strings.
        ''' fechavence is a date carried as a String, so its format is whatever the caller writes,
        ''' for example a Date's ToString under the current culture. ganancia_fija_x_venta,
        ''' ganancia_porcentual_x_venta and porcentual_aumento_anual_x_venta are three adjacent
        ''' Decimals whose order the compiler cannot check. clave_cliente, clave_secreta_cliente,
        ''' token_acceso, id_app and id_secret_app go out as plain Strings, and whatever protection
        ''' they get in transit comes from the binding's security settings.
        ''' </summary>
        Public Function ProcesoConfiguraciontiendasweb(ByVal id_cliente_ws As Integer, ByVal nom_localizacion_virtual As String, ByVal id_tipo_tienda As String, ByVal URL_tienda_virtual As String, ByVal clave_cliente As String, ByVal clave_secreta_cliente As String, ByVal id_moneda As String, ByVal is_automatica_sincronizacion As String, ByVal is_precio_final_con_impuestos As String, ByVal activo As String, ByVal ganancia_fija_x_venta As Decimal, ByVal ganancia_porcentual_x_venta As Decimal, ByVal porcentual_aumento_anual_x_venta As Decimal, ByVal id_catalogo As String, ByVal token_acceso As String, ByVal id_app As String, ByVal id_secret_app As String, ByVal fechavence As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As String Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoConfiguraciontiendasweb
            Return MyBase.Channel.ProcesoConfiguraciontiendasweb(id_cliente_ws, nom_localizacion_virtual, id_tipo_tienda, URL_tienda_virtual, clave_cliente, clave_secreta_cliente, id_moneda, is_automatica_sincronizacion, is_precio_final_con_impuestos, activo, ganancia_fija_x_venta, ganancia_porcentual_x_venta, porcentual_aumento_anual_x_venta, id_catalogo, token_acceso, id_app, id_secret_app, fechavence, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Async form taking the same twenty arguments in the same order. The reply String comes
        ''' back through the Task.
        ''' </summary>
        Public Function ProcesoConfiguraciontiendaswebAsync(ByVal id_cliente_ws As Integer, ByVal nom_localizacion_virtual As String, ByVal id_tipo_tienda As String, ByVal URL_tienda_virtual As String, ByVal clave_cliente As String, ByVal clave_secreta_cliente As String, ByVal id_moneda As String, ByVal is_automatica_sincronizacion As String, ByVal is_precio_final_con_impuestos As String, ByVal activo As String, ByVal ganancia_fija_x_venta As Decimal, ByVal ganancia_porcentual_x_venta As Decimal, ByVal porcentual_aumento_anual_x_venta As Decimal, ByVal id_catalogo As String, ByVal token_acceso As String, ByVal id_app As String, ByVal id_secret_app As String, ByVal fechavence As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoConfiguraciontiendaswebAsync
            Return MyBase.Channel.ProcesoConfiguraciontiendaswebAsync(id_cliente_ws, nom_localizacion_virtual, id_tipo_tienda, URL_tienda_virtual, clave_cliente, clave_secreta_cliente, id_moneda, is_automatica_sincronizacion, is_precio_final_con_impuestos, activo, ganancia_fija_x_venta, ganancia_porcentual_x_venta, porcentual_aumento_anual_x_venta, id_catalogo, token_acceso, id_app, id_secret_app, fechavence, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Takes no arguments. A caller that needs the list more than once, for example to fill
        ''' several lists, can keep the returned DataSet rather than calling again, because each
        ''' call is a separate round trip.
        ''' </summary>
        Public Function SelectTiposdetiendasintegradas() As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectTiposdetiendasintegradas
            ' Written without parentheses, which Visual Basic accepts for a parameterless method.
            ' It still invokes the remote operation each time this line runs and does not read a
            ' property.
            Return MyBase.Channel.SelectTiposdetiendasintegradas
        End Function
        
        ''' <summary>
        ''' Task form of the parameterless call, again without parentheses on the channel member. It
        ''' also makes one round trip per call.
        ''' </summary>
        Public Function SelectTiposdetiendasintegradasAsync() As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectTiposdetiendasintegradasAsync
            Return MyBase.Channel.SelectTiposdetiendasintegradasAsync
        End Function
        
        ''' <summary>
        ''' The only operation here whose sole argument is id_cliente_ws, so its rows depend on that
        ''' id alone and not on any location or store name.
        ''' </summary>
        Public Function SelectTiendasvirtualesconfiguradas(ByVal id_cliente_ws As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectTiendasvirtualesconfiguradas
            Return MyBase.Channel.SelectTiendasvirtualesconfiguradas(id_cliente_ws)
        End Function
        
        Public Function SelectTiendasvirtualesconfiguradasAsync(ByVal id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectTiendasvirtualesconfiguradasAsync
            Return MyBase.Channel.SelectTiendasvirtualesconfiguradasAsync(id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' Takes nom_localizacion before nom_localizacion_virtual, the reverse of
        ''' ProcesoProductosPVTiendaVirtualFentabex.
        ''' </summary>
        Public Function SelectDatosTiendaVirtualFentabexParaProductoPV(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String, ByVal nom_localizacion_virtual As String, ByVal codigo_producto As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectDatosTiendaVirtualFentabexParaProductoPV
            ' After id_cliente_ws all three arguments are Strings, so a product code placed in a
            ' location slot still compiles and reaches the service there.
            Return MyBase.Channel.SelectDatosTiendaVirtualFentabexParaProductoPV(id_cliente_ws, nom_localizacion, nom_localizacion_virtual, codigo_producto)
        End Function
        
        ''' <summary>
        ''' Task form with the same four arguments, including the nom_localizacion-first order.
        ''' </summary>
        Public Function SelectDatosTiendaVirtualFentabexParaProductoPVAsync(ByVal id_cliente_ws As Integer, ByVal nom_localizacion As String, ByVal nom_localizacion_virtual As String, ByVal codigo_producto As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectDatosTiendaVirtualFentabexParaProductoPVAsync
            Return MyBase.Channel.SelectDatosTiendaVirtualFentabexParaProductoPVAsync(id_cliente_ws, nom_localizacion, nom_localizacion_virtual, codigo_producto)
        End Function
        
        ''' <summary>
        ''' Names the store with a single nombrevirtual String instead of the nom_localizacion and
        ''' nom_localizacion_virtual pair. This code does not relate nombrevirtual to either of
        ''' those names, so the caller must supply the value the service expects in that slot.
        ''' </summary>
        Public Function SelectDatosTiendaVirtualPorNombreVirtual(ByVal id_cliente_ws As Integer, ByVal nombrevirtual As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectDatosTiendaVirtualPorNombreVirtual
            Return MyBase.Channel.SelectDatosTiendaVirtualPorNombreVirtual(id_cliente_ws, nombrevirtual)
        End Function
        
        Public Function SelectDatosTiendaVirtualPorNombreVirtualAsync(ByVal id_cliente_ws As Integer, ByVal nombrevirtual As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectDatosTiendaVirtualPorNombreVirtualAsync
            Return MyBase.Channel.SelectDatosTiendaVirtualPorNombreVirtualAsync(id_cliente_ws, nombrevirtual)
        End Function
        
        ''' <summary>
        ''' id_producto_virtual and sincronizado are Nullable, so either may be Nothing. An Integer
        ''' or Boolean passes implicitly because converting T to Nullable(Of T) is widening.
        ''' SelectTiendaVirtualCategorias and SelectTiendaVirtualClientes use the same five-slot
        ''' layout with their own code and id.
        ''' </summary>
        Public Function SelectTiendaVirtualProductos(ByVal id_cliente_ws As Integer, ByVal nom_localizacion_virtual As String, ByVal codigo_producto_origen As String, ByVal id_producto_virtual As System.Nullable(Of Integer), ByVal sincronizado As System.Nullable(Of Boolean)) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectTiendaVirtualProductos
            Return MyBase.Channel.SelectTiendaVirtualProductos(id_cliente_ws, nom_localizacion_virtual, codigo_producto_origen, id_producto_virtual, sincronizado)
        End Function
        
        ''' <summary>
        ''' Task form with the same Nullable parameters. Nothing passed here is forwarded exactly as
        ''' it is in the blocking form.
        ''' </summary>
        Public Function SelectTiendaVirtualProductosAsync(ByVal id_cliente_ws As Integer, ByVal nom_localizacion_virtual As String, ByVal codigo_producto_origen As String, ByVal id_producto_virtual As System.Nullable(Of Integer), ByVal sincronizado As System.Nullable(Of Boolean)) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectTiendaVirtualProductosAsync
            Return MyBase.Channel.SelectTiendaVirtualProductosAsync(id_cliente_ws, nom_localizacion_virtual, codigo_producto_origen, id_producto_virtual, sincronizado)
        End Function
        
        ''' <summary>
        ''' SelectDatosTiendaVirtualPorNombreVirtual, TiendaVirtualGetProductos,
        ''' TiendaVirtualGetCategorias and TiendaVirtualGetClientes all take (Integer, String) and
        ''' return a DataSet. Calling the wrong one of the four compiles, and only the shape of the
        ''' returned tables reveals the mistake.
        ''' </summary>
        Public Function TiendaVirtualGetProductos(ByVal id_cliente_ws As Integer, ByVal nombrevirtual As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.TiendaVirtualGetProductos
            Return MyBase.Channel.TiendaVirtualGetProductos(id_cliente_ws, nombrevirtual)
        End Function
        
        Public Function TiendaVirtualGetProductosAsync(ByVal id_cliente_ws As Integer, ByVal nombrevirtual As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.TiendaVirtualGetProductosAsync
            Return MyBase.Channel.TiendaVirtualGetProductosAsync(id_cliente_ws, nombrevirtual)
        End Function
        
        ''' <summary>
        ''' Reports its outcome as a Boolean. A False reply does not throw, so the caller must test
        ''' the result, while a failed exchange throws instead of returning. id_producto_tienda is a
        ''' String, unlike the Integer ids of the category and client deletes, so a numeric id must
        ''' be passed as 42.ToString(), since Option Strict rejects an implicit Integer-to-String
        ''' conversion. Unlike TiendaVirtualEliminarProductosReservados, it takes no Usuario or
        ''' ZonaHoraria.
        ''' </summary>
        Public Function TiendaVirtualEliminarProductos(ByVal id_cliente_ws As Integer, ByVal nombrevirtual As String, ByVal sku As String, ByVal id_producto_tienda As String) As Boolean Implements ValraVo.WSwolkPV.FentabexToolsService.TiendaVirtualEliminarProductos
            Return MyBase.Channel.TiendaVirtualEliminarProductos(id_cliente_ws, nombrevirtual, sku, id_producto_tienda)
        End Function
        
        ''' <summary>
        ''' After the Await the same split holds: False arrives as a value, and a fault arrives as
        ''' an exception.
        ''' </summary>
        Public Function TiendaVirtualEliminarProductosAsync(ByVal id_cliente_ws As Integer, ByVal nombrevirtual As String, ByVal sku As String, ByVal id_producto_tienda As String) As System.Threading.Tasks.Task(Of Boolean) Implements ValraVo.WSwolkPV.FentabexToolsService.TiendaVirtualEliminarProductosAsync
            Return MyBase.Channel.TiendaVirtualEliminarProductosAsync(id_cliente_ws, nombrevirtual, sku, id_producto_tienda)
        End Function
        
        ''' <summary>
        ''' Identifies the product by codigo_producto_origen, two location names and an Integer
        ''' id_producto_virtual, instead of by nombrevirtual, sku and a String id as
        ''' TiendaVirtualEliminarProductos does. The three adjacent Strings keep the order
        ''' ProcesoTiendaVirtualProductosAsync uses for them.
        ''' </summary>
        Public Function TiendaVirtualEliminarProductosReservados(ByVal id_cliente_ws As Integer, ByVal codigo_producto_origen As String, ByVal nom_localizacion_virtual As String, ByVal nom_localizacion_origen As String, ByVal id_producto_virtual As Integer, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean Implements ValraVo.WSwolkPV.FentabexToolsService.TiendaVirtualEliminarProductosReservados
            Return MyBase.Channel.TiendaVirtualEliminarProductosReservados(id_cliente_ws, codigo_producto_origen, nom_localizacion_virtual, nom_localizacion_origen, id_producto_virtual, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Task(Of Boolean) form with the same seven arguments. The caller still has to check for
        ''' False after the Await.
        ''' </summary>
        Public Function TiendaVirtualEliminarProductosReservadosAsync(ByVal id_cliente_ws As Integer, ByVal codigo_producto_origen As String, ByVal nom_localizacion_virtual As String, ByVal nom_localizacion_origen As String, ByVal id_producto_virtual As Integer, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean) Implements ValraVo.WSwolkPV.FentabexToolsService.TiendaVirtualEliminarProductosReservadosAsync
            Return MyBase.Channel.TiendaVirtualEliminarProductosReservadosAsync(id_cliente_ws, codigo_producto_origen, nom_localizacion_virtual, nom_localizacion_origen, id_producto_virtual, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' precio, precio_rebajado, precio_origen, precio_origen_rebajado and tipo_cambio_aplicado
        ''' come in the same order as the five Decimals of ProcesoTiendaVirtualProductosAsync.
        ''' nom_localizacion_origen moves to twenty-second position, where it is fifth there, and
        ''' the store is named by nombrevirtual. Stock is a Nullable cantidad_stock here, while that
        ''' operation sends cantidad as a plain Integer, so of the two only this one can send
        ''' Nothing for the quantity.
        ''' </summary>
        Public Function TiendaVirtualAgregarEditarProducto(ByVal id As Integer, ByVal id_cliente_ws As Integer, ByVal nombrevirtual As String, ByVal nombre As String, ByVal sku As String, ByVal id_producto_virtual As Integer, ByVal descripcion As String, ByVal descripcion_corta As String, ByVal precio As Decimal, ByVal precio_rebajado As Decimal, ByVal precio_origen As Decimal, ByVal precio_origen_rebajado As Decimal, ByVal tipo_cambio_aplicado As Decimal, ByVal imagen_url As String, ByVal id_imagen_virtual As Integer, ByVal visibilidad As Boolean, ByVal gestionarstock As Boolean, ByVal cantidad_stock As System.Nullable(Of Integer), ByVal enstock As Boolean, ByVal codigocategoria As String, ByVal tipo_producto As String, ByVal nom_localizacion_origen As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean Implements ValraVo.WSwolkPV.FentabexToolsService.TiendaVirtualAgregarEditarProducto
            ' id and id_cliente_ws again lead as two Integers, and visibilidad and gestionarstock
            ' are adjacent Booleans, so swapping either pair compiles. enstock is separated from
            ' them by cantidad_stock.
            Return MyBase.Channel.TiendaVirtualAgregarEditarProducto(id, id_cliente_ws, nombrevirtual, nombre, sku, id_producto_virtual, descripcion, descripcion_corta, precio, precio_rebajado, precio_origen, precio_origen_rebajado, tipo_cambio_aplicado, imagen_url, id_imagen_virtual, visibilidad, gestionarstock, cantidad_stock, enstock, codigocategoria, tipo_producto, nom_localizacion_origen, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Async form taking the same twenty-four arguments in the same order, including the
        ''' Nullable cantidad_stock.
        ''' </summary>
        Public Function TiendaVirtualAgregarEditarProductoAsync(ByVal id As Integer, ByVal id_cliente_ws As Integer, ByVal nombrevirtual As String, ByVal nombre As String, ByVal sku As String, ByVal id_producto_virtual As Integer, ByVal descripcion As String, ByVal descripcion_corta As String, ByVal precio As Decimal, ByVal precio_rebajado As Decimal, ByVal precio_origen As Decimal, ByVal precio_origen_rebajado As Decimal, ByVal tipo_cambio_aplicado As Decimal, ByVal imagen_url As String, ByVal id_imagen_virtual As Integer, ByVal visibilidad As Boolean, ByVal gestionarstock As Boolean, ByVal cantidad_stock As System.Nullable(Of Integer), ByVal enstock As Boolean, ByVal codigocategoria As String, ByVal tipo_producto As String, ByVal nom_localizacion_origen As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean) Implements ValraVo.WSwolkPV.FentabexToolsService.TiendaVirtualAgregarEditarProductoAsync
            Return MyBase.Channel.TiendaVirtualAgregarEditarProductoAsync(id, id_cliente_ws, nombrevirtual, nombre, sku, id_producto_virtual, descripcion, descripcion_corta, precio, precio_rebajado, precio_origen, precio_origen_rebajado, tipo_cambio_aplicado, imagen_url, id_imagen_virtual, visibilidad, gestionarstock, cantidad_stock, enstock, codigocategoria, tipo_producto, nom_localizacion_origen, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' moneda_local and moneda_global are adjacent Strings. busqueda is second here, not last
        ''' as in SelectProductosTiendaVirtualFentabex.
        ''' </summary>
        Public Function SelectProductosPVFiltroUbicacionParaTienda(ByVal id_cliente_ws As Integer, ByVal busqueda As String, ByVal moneda_local As String, ByVal moneda_global As String, ByVal nom_localizacion As String, ByVal nom_localizacion_virtual As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProductosPVFiltroUbicacionParaTienda
            ' moneda_local and moneda_global are forwarded as given, and this method converts no
            ' amounts between the two currencies.
            Return MyBase.Channel.SelectProductosPVFiltroUbicacionParaTienda(id_cliente_ws, busqueda, moneda_local, moneda_global, nom_localizacion, nom_localizacion_virtual)
        End Function
        
        ''' <summary>
        ''' Task form with busqueda still in second place and the two currency Strings after it.
        ''' </summary>
        Public Function SelectProductosPVFiltroUbicacionParaTiendaAsync(ByVal id_cliente_ws As Integer, ByVal busqueda As String, ByVal moneda_local As String, ByVal moneda_global As String, ByVal nom_localizacion As String, ByVal nom_localizacion_virtual As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProductosPVFiltroUbicacionParaTiendaAsync
            Return MyBase.Channel.SelectProductosPVFiltroUbicacionParaTiendaAsync(id_cliente_ws, busqueda, moneda_local, moneda_global, nom_localizacion, nom_localizacion_virtual)
        End Function
        
        ''' <summary>
        ''' Same layout as SelectTiendaVirtualProductos: id_cliente_ws, nom_localizacion_virtual, a
        ''' source code, a Nullable virtual id and a Nullable sincronizado. A product code passed
        ''' here instead of a category code compiles, since both are Strings.
        ''' </summary>
        Public Function SelectTiendaVirtualCategorias(ByVal id_cliente_ws As Integer, ByVal nom_localizacion_virtual As String, ByVal codigo_categoria_origen As String, ByVal id_categoria_virtual As System.Nullable(Of Integer), ByVal sincronizado As System.Nullable(Of Boolean)) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectTiendaVirtualCategorias
            Return MyBase.Channel.SelectTiendaVirtualCategorias(id_cliente_ws, nom_localizacion_virtual, codigo_categoria_origen, id_categoria_virtual, sincronizado)
        End Function
        
        ''' <summary>
        ''' Task form with the same Nullable filters. Nothing for either one is forwarded unchanged.
        ''' </summary>
        Public Function SelectTiendaVirtualCategoriasAsync(ByVal id_cliente_ws As Integer, ByVal nom_localizacion_virtual As String, ByVal codigo_categoria_origen As String, ByVal id_categoria_virtual As System.Nullable(Of Integer), ByVal sincronizado As System.Nullable(Of Boolean)) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectTiendaVirtualCategoriasAsync
            Return MyBase.Channel.SelectTiendaVirtualCategoriasAsync(id_cliente_ws, nom_localizacion_virtual, codigo_categoria_origen, id_categoria_virtual, sincronizado)
        End Function
        
        ''' <summary>
        ''' Names the store by nombrevirtual alone, while SelectTiendaVirtualCategorias filters by
        ''' nom_localizacion_virtual plus optional keys.
        ''' </summary>
        Public Function TiendaVirtualGetCategorias(ByVal id_cliente_ws As Integer, ByVal nombrevirtual As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.TiendaVirtualGetCategorias
            Return MyBase.Channel.TiendaVirtualGetCategorias(id_cliente_ws, nombrevirtual)
        End Function
        
        Public Function TiendaVirtualGetCategoriasAsync(ByVal id_cliente_ws As Integer, ByVal nombrevirtual As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.TiendaVirtualGetCategoriasAsync
            Return MyBase.Channel.TiendaVirtualGetCategoriasAsync(id_cliente_ws, nombrevirtual)
        End Function
        
        ''' <summary>
        ''' Identifies the category by slug and an Integer id_categoria_tienda, whereas the product
        ''' delete takes its store id as a String. It takes no Usuario or ZonaHoraria, and a False
        ''' result comes back as a value, so the caller has to test it.
        ''' </summary>
        Public Function TiendaVirtualEliminarCategorias(ByVal id_cliente_ws As Integer, ByVal nombrevirtual As String, ByVal slug As String, ByVal id_categoria_tienda As Integer) As Boolean Implements ValraVo.WSwolkPV.FentabexToolsService.TiendaVirtualEliminarCategorias
            Return MyBase.Channel.TiendaVirtualEliminarCategorias(id_cliente_ws, nombrevirtual, slug, id_categoria_tienda)
        End Function
        
        ''' <summary>
        ''' Task(Of Boolean) form with the same four arguments.
        ''' </summary>
        Public Function TiendaVirtualEliminarCategoriasAsync(ByVal id_cliente_ws As Integer, ByVal nombrevirtual As String, ByVal slug As String, ByVal id_categoria_tienda As Integer) As System.Threading.Tasks.Task(Of Boolean) Implements ValraVo.WSwolkPV.FentabexToolsService.TiendaVirtualEliminarCategoriasAsync
            Return MyBase.Channel.TiendaVirtualEliminarCategoriasAsync(id_cliente_ws, nombrevirtual, slug, id_categoria_tienda)
        End Function
        
        ''' <summary>
        ''' Shares the (Integer, String, String, String) shape of
        ''' SelectClientesPVFiltroUbicacionParaTienda, so calling one in place of the other
        ''' compiles. busqueda is second, as in the product filter, but there are no currency
        ''' arguments.
        ''' </summary>
        Public Function SelectCategoriasPVFiltroUbicacionParaTienda(ByVal id_cliente_ws As Integer, ByVal busqueda As String, ByVal nom_localizacion As String, ByVal nom_localizacion_virtual As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectCategoriasPVFiltroUbicacionParaTienda
            Return MyBase.Channel.SelectCategoriasPVFiltroUbicacionParaTienda(id_cliente_ws, busqueda, nom_localizacion, nom_localizacion_virtual)
        End Function
        
        ''' <summary>
        ''' Task form with the same argument order as the blocking categories filter.
        ''' </summary>
        Public Function SelectCategoriasPVFiltroUbicacionParaTiendaAsync(ByVal id_cliente_ws As Integer, ByVal busqueda As String, ByVal nom_localizacion As String, ByVal nom_localizacion_virtual As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectCategoriasPVFiltroUbicacionParaTiendaAsync
            Return MyBase.Channel.SelectCategoriasPVFiltroUbicacionParaTiendaAsync(id_cliente_ws, busqueda, nom_localizacion, nom_localizacion_virtual)
        End Function
        
        ''' <summary>
        ''' Puts codigo_categoria_origen before nom_localizacion_virtual, the reverse of
        ''' SelectTiendaVirtualCategorias. sincronizado is a plain Boolean, so each save sends True
        ''' or False, whereas the select can send Nothing. The String reply is handed back unparsed.
        ''' </summary>
        Public Function ProcesoTiendaVirtualCategorias(ByVal id_cliente_ws As Integer, ByVal codigo_categoria_origen As String, ByVal nom_localizacion_virtual As String, ByVal nom_localizacion_origen As String, ByVal sincronizado As Boolean, ByVal nombre_categoria As String, ByVal id_categoria_virtual As Integer, ByVal Usuario As String, ByVal ZonaHoraria As String) As String Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoTiendaVirtualCategorias
            Return MyBase.Channel.ProcesoTiendaVirtualCategorias(id_cliente_ws, codigo_categoria_origen, nom_localizacion_virtual, nom_localizacion_origen, sincronizado, nombre_categoria, id_categoria_virtual, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Async form with the same nine arguments. It keeps the code-before-location order that
        ''' differs from the category select.
        ''' </summary>
        Public Function ProcesoTiendaVirtualCategoriasAsync(ByVal id_cliente_ws As Integer, ByVal codigo_categoria_origen As String, ByVal nom_localizacion_virtual As String, ByVal nom_localizacion_origen As String, ByVal sincronizado As Boolean, ByVal nombre_categoria As String, ByVal id_categoria_virtual As Integer, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoTiendaVirtualCategoriasAsync
            Return MyBase.Channel.ProcesoTiendaVirtualCategoriasAsync(id_cliente_ws, codigo_categoria_origen, nom_localizacion_virtual, nom_localizacion_origen, sincronizado, nombre_categoria, id_categoria_virtual, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' nombre_categoria and slug are adjacent Strings, so swapping them compiles. The store is
        ''' named by nombrevirtual, the same way TiendaVirtualEliminarCategorias names it.
        ''' </summary>
        Public Function TiendaVirtualAgregarEditarCategoria(ByVal id_cliente_ws As Integer, ByVal nombrevirtual As String, ByVal nombre_categoria As String, ByVal slug As String, ByVal id_categoria_virtual As Integer, ByVal nom_localizacion_origen As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As Boolean Implements ValraVo.WSwolkPV.FentabexToolsService.TiendaVirtualAgregarEditarCategoria
            Return MyBase.Channel.TiendaVirtualAgregarEditarCategoria(id_cliente_ws, nombrevirtual, nombre_categoria, slug, id_categoria_virtual, nom_localizacion_origen, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Task(Of Boolean) form with the same eight arguments.
        ''' </summary>
        Public Function TiendaVirtualAgregarEditarCategoriaAsync(ByVal id_cliente_ws As Integer, ByVal nombrevirtual As String, ByVal nombre_categoria As String, ByVal slug As String, ByVal id_categoria_virtual As Integer, ByVal nom_localizacion_origen As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean) Implements ValraVo.WSwolkPV.FentabexToolsService.TiendaVirtualAgregarEditarCategoriaAsync
            Return MyBase.Channel.TiendaVirtualAgregarEditarCategoriaAsync(id_cliente_ws, nombrevirtual, nombre_categoria, slug, id_categoria_virtual, nom_localizacion_origen, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Same layout as the product and category selects, with identificacion_cliente as the
        ''' String key and id_cliente_virtual as the Nullable id.
        ''' </summary>
        Public Function SelectTiendaVirtualClientes(ByVal id_cliente_ws As Integer, ByVal nom_localizacion_virtual As String, ByVal identificacion_cliente As String, ByVal id_cliente_virtual As System.Nullable(Of Integer), ByVal sincronizado As System.Nullable(Of Boolean)) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectTiendaVirtualClientes
            Return MyBase.Channel.SelectTiendaVirtualClientes(id_cliente_ws, nom_localizacion_virtual, identificacion_cliente, id_cliente_virtual, sincronizado)
        End Function
        
        Public Function SelectTiendaVirtualClientesAsync(ByVal id_cliente_ws As Integer, ByVal nom_localizacion_virtual As String, ByVal identificacion_cliente As String, ByVal id_cliente_virtual As System.Nullable(Of Integer), ByVal sincronizado As System.Nullable(Of Boolean)) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectTiendaVirtualClientesAsync
            Return MyBase.Channel.SelectTiendaVirtualClientesAsync(id_cliente_ws, nom_localizacion_virtual, identificacion_cliente, id_cliente_virtual, sincronizado)
        End Function
        
        ''' <summary>
        ''' id_cliente_virtual is second and a plain Integer here, where SelectTiendaVirtualClientes
        ''' takes it as Nullable, so this read always sends a number. identificacion_cliente and
        ''' id_tipo_identificacion are adjacent Strings, in the order
        ''' ProcesoTiendaVirtualClientesDatosEnvio also uses.
        ''' </summary>
        Public Function SelectTiendaVirtualClienteDatosEnvio(ByVal id_cliente_ws As Integer, ByVal id_cliente_virtual As Integer, ByVal nom_localizacion_virtual As String, ByVal identificacion_cliente As String, ByVal id_tipo_identificacion As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectTiendaVirtualClienteDatosEnvio
            Return MyBase.Channel.SelectTiendaVirtualClienteDatosEnvio(id_cliente_ws, id_cliente_virtual, nom_localizacion_virtual, identificacion_cliente, id_tipo_identificacion)
        End Function
        
        ''' <summary>
        ''' Task form with the same five arguments and order.
        ''' </summary>
        Public Function SelectTiendaVirtualClienteDatosEnvioAsync(ByVal id_cliente_ws As Integer, ByVal id_cliente_virtual As Integer, ByVal nom_localizacion_virtual As String, ByVal identificacion_cliente As String, ByVal id_tipo_identificacion As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectTiendaVirtualClienteDatosEnvioAsync
            Return MyBase.Channel.SelectTiendaVirtualClienteDatosEnvioAsync(id_cliente_ws, id_cliente_virtual, nom_localizacion_virtual, identificacion_cliente, id_tipo_identificacion)
        End Function
        
        ''' <summary>
        ''' Returns the store's clients as a DataSet keyed by nombrevirtual, while
        ''' TiendaVirtualGetCliente returns a single typed object for one id.
        ''' </summary>
        Public Function TiendaVirtualGetClientes(ByVal id_cliente_ws As Integer, ByVal nombrevirtual As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.TiendaVirtualGetClientes
            Return MyBase.Channel.TiendaVirtualGetClientes(id_cliente_ws, nombrevirtual)
        End Function
        
        Public Function TiendaVirtualGetClientesAsync(ByVal id_cliente_ws As Integer, ByVal nombrevirtual As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.TiendaVirtualGetClientesAsync
            Return MyBase.Channel.TiendaVirtualGetClientesAsync(id_cliente_ws, nombrevirtual)
        End Function
        
        ''' <summary>
        ''' Returns a typed Customer from the contract instead of a DataSet, so the caller reads
        ''' that type's members rather than table rows. id and id_cliente_ws are both Integers, so
        ''' swapping them compiles and sends each in the other's slot.
        ''' </summary>
        Public Function TiendaVirtualGetCliente(ByVal id_cliente_ws As Integer, ByVal nombrevirtual As String, ByVal id As Integer) As ValraVo.WSwolkPV.Customer Implements ValraVo.WSwolkPV.FentabexToolsService.TiendaVirtualGetCliente
            Return MyBase.Channel.TiendaVirtualGetCliente(id_cliente_ws, nombrevirtual, id)
        End Function
        
        ''' <summary>
        ''' Task form with the same three arguments. The Customer is available after the Await.
        ''' </summary>
        Public Function TiendaVirtualGetClienteAsync(ByVal id_cliente_ws As Integer, ByVal nombrevirtual As String, ByVal id As Integer) As System.Threading.Tasks.Task(Of ValraVo.WSwolkPV.Customer) Implements ValraVo.WSwolkPV.FentabexToolsService.TiendaVirtualGetClienteAsync
            Return MyBase.Channel.TiendaVirtualGetClienteAsync(id_cliente_ws, nombrevirtual, id)
        End Function
        
        ''' <summary>
        ''' Passes both a String identificacion_cliente and an Integer id_cliente_tienda, and which
        ''' one the service matches on is decided there. As with the other deletes, False comes back
        ''' as a value, not as an exception.
        ''' </summary>
        Public Function TiendaVirtualEliminarClientes(ByVal id_cliente_ws As Integer, ByVal nombrevirtual As String, ByVal identificacion_cliente As String, ByVal id_cliente_tienda As Integer) As Boolean Implements ValraVo.WSwolkPV.FentabexToolsService.TiendaVirtualEliminarClientes
            Return MyBase.Channel.TiendaVirtualEliminarClientes(id_cliente_ws, nombrevirtual, identificacion_cliente, id_cliente_tienda)
        End Function
        
        ''' <summary>
        ''' Task(Of Boolean) form with the same four arguments.
        ''' </summary>
        Public Function TiendaVirtualEliminarClientesAsync(ByVal id_cliente_ws As Integer, ByVal nombrevirtual As String, ByVal identificacion_cliente As String, ByVal id_cliente_tienda As Integer) As System.Threading.Tasks.Task(Of Boolean) Implements ValraVo.WSwolkPV.FentabexToolsService.TiendaVirtualEliminarClientesAsync
            Return MyBase.Channel.TiendaVirtualEliminarClientesAsync(id_cliente_ws, nombrevirtual, identificacion_cliente, id_cliente_tienda)
        End Function
        
        ''' <summary>
        ''' busqueda comes second, then nom_localizacion before nom_localizacion_virtual, the same
        ''' order as the categories filter.
        ''' </summary>
        Public Function SelectClientesPVFiltroUbicacionParaTienda(ByVal id_cliente_ws As Integer, ByVal busqueda As String, ByVal nom_localizacion As String, ByVal nom_localizacion_virtual As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectClientesPVFiltroUbicacionParaTienda
            Return MyBase.Channel.SelectClientesPVFiltroUbicacionParaTienda(id_cliente_ws, busqueda, nom_localizacion, nom_localizacion_virtual)
        End Function
        
        Public Function SelectClientesPVFiltroUbicacionParaTiendaAsync(ByVal id_cliente_ws As Integer, ByVal busqueda As String, ByVal nom_localizacion As String, ByVal nom_localizacion_virtual As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectClientesPVFiltroUbicacionParaTiendaAsync
            Return MyBase.Channel.SelectClientesPVFiltroUbicacionParaTiendaAsync(id_cliente_ws, busqueda, nom_localizacion, nom_localizacion_virtual)
        End Function
        
        ''' <summary>
        ''' From nombre through estado there are eleven Strings in a row, so a swapped name, email,
        ''' phone or address field compiles and reaches the service in the wrong slot. contrasena
        ''' travels as a plain String like the others, and whatever protection it has in transit
        ''' comes from the binding's security settings. sincronizado is a plain Boolean just before
        ''' Usuario and ZonaHoraria.
        ''' </summary>
        Public Function ProcesoTiendaVirtualClientes(ByVal id_cliente_ws As Integer, ByVal nom_localizacion_virtual As String, ByVal nom_localizacion_origen As String, ByVal identificacion_cliente As String, ByVal id_cliente_virtual As Integer, ByVal nombre As String, ByVal apellido As String, ByVal empresa As String, ByVal email As String, ByVal contrasena As String, ByVal telefono As String, ByVal pais As String, ByVal codigo_postal As String, ByVal direccion As String, ByVal ciudad As String, ByVal estado As String, ByVal sincronizado As Boolean, ByVal Usuario As String, ByVal ZonaHoraria As String) As String Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoTiendaVirtualClientes
            Return MyBase.Channel.ProcesoTiendaVirtualClientes(id_cliente_ws, nom_localizacion_virtual, nom_localizacion_origen, identificacion_cliente, id_cliente_virtual, nombre, apellido, empresa, email, contrasena, telefono, pais, codigo_postal, direccion, ciudad, estado, sincronizado, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Async form taking the same nineteen arguments in the same order.
        ''' </summary>
        Public Function ProcesoTiendaVirtualClientesAsync(ByVal id_cliente_ws As Integer, ByVal nom_localizacion_virtual As String, ByVal nom_localizacion_origen As String, ByVal identificacion_cliente As String, ByVal id_cliente_virtual As Integer, ByVal nombre As String, ByVal apellido As String, ByVal empresa As String, ByVal email As String, ByVal contrasena As String, ByVal telefono As String, ByVal pais As String, ByVal codigo_postal As String, ByVal direccion As String, ByVal ciudad As String, ByVal estado As String, ByVal sincronizado As Boolean, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoTiendaVirtualClientesAsync
            Return MyBase.Channel.ProcesoTiendaVirtualClientesAsync(id_cliente_ws, nom_localizacion_virtual, nom_localizacion_origen, identificacion_cliente, id_cliente_virtual, nombre, apellido, empresa, email, contrasena, telefono, pais, codigo_postal, direccion, ciudad, estado, sincronizado, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Eleven billing_ Strings are followed by nine shipping_ Strings, and the shipping block
        ''' has no email or phone. Every argument from nom_localizacion_virtual to ZonaHoraria is a
        ''' String, so only id_cliente_ws and id_tienda_virtual are checked by type against
        ''' misplacement. Nothing here copies billing values into the shipping slots, so the caller
        ''' must fill both blocks.
        ''' </summary>
        Public Function ProcesoTiendaVirtualClientesDatosEnvio(ByVal id_cliente_ws As Integer, ByVal id_tienda_virtual As Integer, ByVal nom_localizacion_virtual As String, ByVal identificacion_cliente As String, ByVal id_tipo_identificacion As String, ByVal billing_first_name As String, ByVal billing_last_name As String, ByVal billing_company As String, ByVal billing_address1 As String, ByVal billing_address2 As String, ByVal billing_city As String, ByVal billing_state As String, ByVal billing_postcode As String, ByVal billing_country As String, ByVal billing_email As String, ByVal billing_phone As String, ByVal shipping_first_name As String, ByVal shipping_last_name As String, ByVal shipping_company As String, ByVal shipping_address1 As String, ByVal shipping_address2 As String, ByVal shipping_city As String, ByVal shipping_state As String, ByVal shipping_postcode As String, ByVal shipping_country As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As String Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoTiendaVirtualClientesDatosEnvio
            ' The second Integer is id_tienda_virtual here but id_cliente_virtual in
            ' SelectTiendaVirtualClienteDatosEnvio, in the same position. Reusing the read's
            ' argument list for this write sends the client id as the store id without a compiler
            ' error.
            Return MyBase.Channel.ProcesoTiendaVirtualClientesDatosEnvio(id_cliente_ws, id_tienda_virtual, nom_localizacion_virtual, identificacion_cliente, id_tipo_identificacion, billing_first_name, billing_last_name, billing_company, billing_address1, billing_address2, billing_city, billing_state, billing_postcode, billing_country, billing_email, billing_phone, shipping_first_name, shipping_last_name, shipping_company, shipping_address1, shipping_address2, shipping_city, shipping_state, shipping_postcode, shipping_country, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Async form taking the same twenty-seven arguments in the same order.
        ''' </summary>
        Public Function ProcesoTiendaVirtualClientesDatosEnvioAsync(ByVal id_cliente_ws As Integer, ByVal id_tienda_virtual As Integer, ByVal nom_localizacion_virtual As String, ByVal identificacion_cliente As String, ByVal id_tipo_identificacion As String, ByVal billing_first_name As String, ByVal billing_last_name As String, ByVal billing_company As String, ByVal billing_address1 As String, ByVal billing_address2 As String, ByVal billing_city As String, ByVal billing_state As String, ByVal billing_postcode As String, ByVal billing_country As String, ByVal billing_email As String, ByVal billing_phone As String, ByVal shipping_first_name As String, ByVal shipping_last_name As String, ByVal shipping_company As String, ByVal shipping_address1 As String, ByVal shipping_address2 As String, ByVal shipping_city As String, ByVal shipping_state As String, ByVal shipping_postcode As String, ByVal shipping_country As String, ByVal Usuario As String, ByVal ZonaHoraria As String) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoTiendaVirtualClientesDatosEnvioAsync
            ' The Task(Of String) returns at once. The reply text, or a fault rethrown at the
            ' Await, arrives when the exchange completes.
            Return MyBase.Channel.ProcesoTiendaVirtualClientesDatosEnvioAsync(id_cliente_ws, id_tienda_virtual, nom_localizacion_virtual, identificacion_cliente, id_tipo_identificacion, billing_first_name, billing_last_name, billing_company, billing_address1, billing_address2, billing_city, billing_state, billing_postcode, billing_country, billing_email, billing_phone, shipping_first_name, shipping_last_name, shipping_company, shipping_address1, shipping_address2, shipping_city, shipping_state, shipping_postcode, shipping_country, Usuario, ZonaHoraria)
        End Function
    End Class
End Namespace
