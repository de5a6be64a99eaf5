' Exposes a WCF client for the FentabexToolsService contract: each method hands its arguments,
' unchanged and in the same order, to the operation of the same name on the channel that
' System.ServiceModel.ClientBase keeps in MyBase.Channel, and returns the reply as it comes back.
' Most operations come in pairs: a blocking form that waits for the reply, and an Async form that
' returns the channel's Task without awaiting it. Every call goes through that one base-class
' channel, which opens on first use. After a communication failure the client is faulted, and it
' must be aborted and replaced before later calls can succeed. No method here validates, converts
' or caches anything.
Option Strict On
Option Explicit On


Namespace WSwolkPV
    
    Partial Public Class FentabexToolsServiceClient
        Inherits System.ServiceModel.ClientBase(Of ValraVo.WSwolkPV.FentabexToolsService)
        Implements ValraVo.WSwolkPV.FentabexToolsService
        
        ''' <summary>
        ''' Sends eighteen positional values. After the three identifying arguments come three
        ''' groups of four strings: encabezado, contra_entrega, envio_al_cliente and adicinales, for
        ''' efectivo, then transferencia, then tarjeta. Because all of these are String, passing two
        ''' of them in the wrong order still compiles but sends the wrong text. activo is a String
        ''' as well, so the caller chooses its textual form. Only this Task-returning form of the
        ''' operation appears in this class.
        ''' </summary>
        Public Function ProcesoConfiguracionesOpcionesCobroPortalesWebAsync(id_cliente_ws As Integer, tipo_portal_web As String, nombre_portal As String, indicaciones_act_efectivo_encabezado As String, indicaciones_act_efectivo_contra_entrega As String, indicaciones_act_efectivo_envio_al_cliente As String, indicaciones_act_efectivo_adicinales As String, indicaciones_act_transferencia_encabezado As String, indicaciones_act_transferencia_contra_entrega As String, indicaciones_act_transferencia_envio_al_cliente As String, indicaciones_act_transferencia_adicinales As String, indicaciones_act_tarjeta_encabezado As String, indicaciones_act_tarjeta_contra_entrega As String, indicaciones_act_tarjeta_envio_al_cliente As String, indicaciones_act_tarjeta_adicinales As String, activo As String, Usuario As String, ZonaHoraria As String) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoConfiguracionesOpcionesCobroPortalesWebAsync
            ' The Task comes straight from the channel and is not awaited here. A
            ' TimeoutException, CommunicationException or FaultException from the call therefore
            ' surfaces where the caller awaits it, not at this line.
            Return MyBase.Channel.ProcesoConfiguracionesOpcionesCobroPortalesWebAsync(id_cliente_ws, tipo_portal_web, nombre_portal, indicaciones_act_efectivo_encabezado, indicaciones_act_efectivo_contra_entrega, indicaciones_act_efectivo_envio_al_cliente, indicaciones_act_efectivo_adicinales, indicaciones_act_transferencia_encabezado, indicaciones_act_transferencia_contra_entrega, indicaciones_act_transferencia_envio_al_cliente, indicaciones_act_transferencia_adicinales, indicaciones_act_tarjeta_encabezado, indicaciones_act_tarjeta_contra_entrega, indicaciones_act_tarjeta_envio_al_cliente, indicaciones_act_tarjeta_adicinales, activo, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Takes the same three leading values as
        ''' ProcesoConfiguracionesOpcionesCobroPortalesWebAsync, blocks until the reply arrives, and
        ''' returns the deserialized DataSet. Callers should check that it is not Nothing and that
        ''' Tables.Count is above zero before they index Tables(0).
        ''' </summary>
        Public Function SelectConfiguracionesOpcionesCobroPortalesWeb(id_cliente_ws As Integer, tipo_portal_web As String, nombre_portal As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectConfiguracionesOpcionesCobroPortalesWeb
            Return MyBase.Channel.SelectConfiguracionesOpcionesCobroPortalesWeb(id_cliente_ws, tipo_portal_web, nombre_portal)
        End Function
        
        ''' <summary>
        ''' Task-returning twin of SelectConfiguracionesOpcionesCobroPortalesWeb, with the same
        ''' three keys in the same order. The DataSet becomes available only once the Task
        ''' completes.
        ''' </summary>
        Public Function SelectConfiguracionesOpcionesCobroPortalesWebAsync(id_cliente_ws As Integer, tipo_portal_web As String, nombre_portal As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectConfiguracionesOpcionesCobroPortalesWebAsync
            Return MyBase.Channel.SelectConfiguracionesOpcionesCobroPortalesWebAsync(id_cliente_ws, tipo_portal_web, nombre_portal)
        End Function
        
        ''' <summary>
        ''' Passes all twelve values through unchanged, including contrasena_cliente_web, which this
        ''' layer does not transform in any way. registracion is the only Boolean in the list. The
        ''' String reply is returned exactly as the service sends it, so the caller must interpret
        ''' it.
        ''' </summary>
        Public Function ProcesoCuentasClientesPortalesWebCrear(id_cliente_ws As Integer, identificacion_cliente As String, correo_cliente_web As String, contrasena_cliente_web As String, nombre As String, apellidos As String, nombre_portal As String, tipo_portal As String, localizacion As String, registracion As Boolean, Usuario As String, ZonaHoraria As String) As String Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoCuentasClientesPortalesWebCrear
            ' Usuario and ZonaHoraria close the argument list here, as they do in most operations
            ' of this client. Keeping that order matters because both are String and would swap
            ' silently.
            Return MyBase.Channel.ProcesoCuentasClientesPortalesWebCrear(id_cliente_ws, identificacion_cliente, correo_cliente_web, contrasena_cliente_web, nombre, apellidos, nombre_portal, tipo_portal, localizacion, registracion, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Non-blocking form of ProcesoCuentasClientesPortalesWebCrear. It has the identical
        ''' twelve-parameter order, and its String result is available once the Task completes.
        ''' </summary>
        Public Function ProcesoCuentasClientesPortalesWebCrearAsync(id_cliente_ws As Integer, identificacion_cliente As String, correo_cliente_web As String, contrasena_cliente_web As String, nombre As String, apellidos As String, nombre_portal As String, tipo_portal As String, localizacion As String, registracion As Boolean, Usuario As String, ZonaHoraria As String) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoCuentasClientesPortalesWebCrearAsync
            Return MyBase.Channel.ProcesoCuentasClientesPortalesWebCrearAsync(id_cliente_ws, identificacion_cliente, correo_cliente_web, contrasena_cliente_web, nombre, apellidos, nombre_portal, tipo_portal, localizacion, registracion, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' is_validada_correo_cliente is typed String rather than Boolean, so whatever text the
        ''' caller supplies is sent as is. The service alone decides which values it accepts. The
        ''' account is identified by id_cliente_ws together with identificacion_cliente.
        ''' </summary>
        Public Function ProcesoCuentasClientesPortalesWebValidacion(id_cliente_ws As Integer, identificacion_cliente As String, is_validada_correo_cliente As String, Usuario As String, ZonaHoraria As String) As String Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoCuentasClientesPortalesWebValidacion
            Return MyBase.Channel.ProcesoCuentasClientesPortalesWebValidacion(id_cliente_ws, identificacion_cliente, is_validada_correo_cliente, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Task form of ProcesoCuentasClientesPortalesWebValidacion, with the same five arguments
        ''' in the same order.
        ''' </summary>
        Public Function ProcesoCuentasClientesPortalesWebValidacionAsync(id_cliente_ws As Integer, identificacion_cliente As String, is_validada_correo_cliente As String, Usuario As String, ZonaHoraria As String) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoCuentasClientesPortalesWebValidacionAsync
            Return MyBase.Channel.ProcesoCuentasClientesPortalesWebValidacionAsync(id_cliente_ws, identificacion_cliente, is_validada_correo_cliente, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Sends a single info_recuperar string along with the portal context (nombre_portal,
        ''' tipo_portal, localizacion). The String result is returned unchanged after the call
        ''' blocks for the reply.
        ''' </summary>
        Public Function ProcesoCuentasClientesPortalesWebCambioContrasenaEmail(id_cliente_ws As Integer, info_recuperar As String, nombre_portal As String, tipo_portal As String, localizacion As String, Usuario As String, ZonaHoraria As String) As String Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoCuentasClientesPortalesWebCambioContrasenaEmail
            Return MyBase.Channel.ProcesoCuentasClientesPortalesWebCambioContrasenaEmail(id_cliente_ws, info_recuperar, nombre_portal, tipo_portal, localizacion, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Asynchronous counterpart of ProcesoCuentasClientesPortalesWebCambioContrasenaEmail. Its
        ''' seven arguments are forwarded in the same positions.
        ''' </summary>
        Public Function ProcesoCuentasClientesPortalesWebCambioContrasenaEmailAsync(id_cliente_ws As Integer, info_recuperar As String, nombre_portal As String, tipo_portal As String, localizacion As String, Usuario As String, ZonaHoraria As String) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoCuentasClientesPortalesWebCambioContrasenaEmailAsync
            Return MyBase.Channel.ProcesoCuentasClientesPortalesWebCambioContrasenaEmailAsync(id_cliente_ws, info_recuperar, nombre_portal, tipo_portal, localizacion, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Eleven arguments, ten of them String. nombre_cliente, apellido_cliente,
        ''' correo_cliente_web, identificacion_cliente and contrasena_cliente_web sit next to each
        ''' other, so a caller who reorders them gets no compiler error.
        ''' </summary>
        Public Function ProcesoCuentasClientesPortalesWebCambioContrasena(id_cliente_ws As Integer, nombre_cliente As String, apellido_cliente As String, correo_cliente_web As String, identificacion_cliente As String, contrasena_cliente_web As String, nombre_portal As String, tipo_portal As String, localizacion As String, Usuario As String, ZonaHoraria As String) As String Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoCuentasClientesPortalesWebCambioContrasena
            Return MyBase.Channel.ProcesoCuentasClientesPortalesWebCambioContrasena(id_cliente_ws, nombre_cliente, apellido_cliente, correo_cliente_web, identificacion_cliente, contrasena_cliente_web, nombre_portal, tipo_portal, localizacion, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Task-returning form of ProcesoCuentasClientesPortalesWebCambioContrasena. It has the
        ''' same eleven parameters and the same order.
        ''' </summary>
        Public Function ProcesoCuentasClientesPortalesWebCambioContrasenaAsync(id_cliente_ws As Integer, nombre_cliente As String, apellido_cliente As String, correo_cliente_web As String, identificacion_cliente As String, contrasena_cliente_web As String, nombre_portal As String, tipo_portal As String, localizacion As String, Usuario As String, ZonaHoraria As String) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoCuentasClientesPortalesWebCambioContrasenaAsync
            Return MyBase.Channel.ProcesoCuentasClientesPortalesWebCambioContrasenaAsync(id_cliente_ws, nombre_cliente, apellido_cliente, correo_cliente_web, identificacion_cliente, contrasena_cliente_web, nombre_portal, tipo_portal, localizacion, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' The order differs from the password-change call: here identificacion_cliente comes
        ''' before correo_cliente_web, and the surname parameter is named apellidos_cliente. Callers
        ''' adapting code from one method to the other must reorder these arguments.
        ''' </summary>
        Public Function ProcesoCuentasClientesPortalesWebCambioCorreocuenta(id_cliente_ws As Integer, nombre_cliente As String, apellidos_cliente As String, identificacion_cliente As String, correo_cliente_web As String, nombre_portal As String, tipo_portal As String, localizacion As String, Usuario As String, ZonaHoraria As String) As String Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoCuentasClientesPortalesWebCambioCorreocuenta
            Return MyBase.Channel.ProcesoCuentasClientesPortalesWebCambioCorreocuenta(id_cliente_ws, nombre_cliente, apellidos_cliente, identificacion_cliente, correo_cliente_web, nombre_portal, tipo_portal, localizacion, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Non-blocking twin of ProcesoCuentasClientesPortalesWebCambioCorreocuenta, with the same
        ''' parameter order, including identificacion_cliente before correo_cliente_web.
        ''' </summary>
        Public Function ProcesoCuentasClientesPortalesWebCambioCorreocuentaAsync(id_cliente_ws As Integer, nombre_cliente As String, apellidos_cliente As String, identificacion_cliente As String, correo_cliente_web As String, nombre_portal As String, tipo_portal As String, localizacion As String, Usuario As String, ZonaHoraria As String) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoCuentasClientesPortalesWebCambioCorreocuentaAsync
            Return MyBase.Channel.ProcesoCuentasClientesPortalesWebCambioCorreocuentaAsync(id_cliente_ws, nombre_cliente, apellidos_cliente, identificacion_cliente, correo_cliente_web, nombre_portal, tipo_portal, localizacion, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Identifies the order by the Integer pair id_cliente_ws and id_facturaPv, followed by the
        ''' portal context. The String reply is passed back untouched.
        ''' </summary>
        Public Function PortalesWebNotificacionPedidoProcesado(id_cliente_ws As Integer, id_facturaPv As Integer, nombre_portal As String, tipo_portal As String, localizacion As String, Usuario As String, ZonaHoraria As String) As String Implements ValraVo.WSwolkPV.FentabexToolsService.PortalesWebNotificacionPedidoProcesado
            Return MyBase.Channel.PortalesWebNotificacionPedidoProcesado(id_cliente_ws, id_facturaPv, nombre_portal, tipo_portal, localizacion, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Task form of PortalesWebNotificacionPedidoProcesado, with the same seven arguments.
        ''' </summary>
        Public Function PortalesWebNotificacionPedidoProcesadoAsync(id_cliente_ws As Integer, id_facturaPv As Integer, nombre_portal As String, tipo_portal As String, localizacion As String, Usuario As String, ZonaHoraria As String) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.PortalesWebNotificacionPedidoProcesadoAsync
            Return MyBase.Channel.PortalesWebNotificacionPedidoProcesadoAsync(id_cliente_ws, id_facturaPv, nombre_portal, tipo_portal, localizacion, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Thirteen arguments, and url_pago comes last, after Usuario and ZonaHoraria rather than
        ''' before them as in the other operations. Because all three are String, a caller who
        ''' follows the usual pattern and puts url_pago earlier still compiles but sends shifted
        ''' values.
        ''' </summary>
        Public Function PortalesWebNotificacionPedidoFinalizado(id_cliente_ws As Integer, id_facturaPv As Integer, nombre_cliente As String, apellidos_cliente As String, identificacion_cliente As String, correo_cliente_web As String, nombre_portal As String, tipo_portal As String, localizacion As String, forma_pago As String, Usuario As String, ZonaHoraria As String, url_pago As String) As String Implements ValraVo.WSwolkPV.FentabexToolsService.PortalesWebNotificacionPedidoFinalizado
            ' forma_pago is a free String with no local check, so the service receives the
            ' caller's text unaltered.
            Return MyBase.Channel.PortalesWebNotificacionPedidoFinalizado(id_cliente_ws, id_facturaPv, nombre_cliente, apellidos_cliente, identificacion_cliente, correo_cliente_web, nombre_portal, tipo_portal, localizacion, forma_pago, Usuario, ZonaHoraria, url_pago)
        End Function
        
        ''' <summary>
        ''' Asynchronous form of PortalesWebNotificacionPedidoFinalizado. url_pago is again the
        ''' final parameter.
        ''' </summary>
        Public Function PortalesWebNotificacionPedidoFinalizadoAsync(id_cliente_ws As Integer, id_facturaPv As Integer, nombre_cliente As String, apellidos_cliente As String, identificacion_cliente As String, correo_cliente_web As String, nombre_portal As String, tipo_portal As String, localizacion As String, forma_pago As String, Usuario As String, ZonaHoraria As String, url_pago As String) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.PortalesWebNotificacionPedidoFinalizadoAsync
            Return MyBase.Channel.PortalesWebNotificacionPedidoFinalizadoAsync(id_cliente_ws, id_facturaPv, nombre_cliente, apellidos_cliente, identificacion_cliente, correo_cliente_web, nombre_portal, tipo_portal, localizacion, forma_pago, Usuario, ZonaHoraria, url_pago)
        End Function
        
        ''' <summary>
        ''' Looks up by the pair id_cliente_ws and identificacion_cliente and blocks for a DataSet.
        ''' The result may be Nothing or contain no rows, so callers should test it before reading
        ''' any rows.
        ''' </summary>
        Public Function SelectDatosCuentaClientePortalesWeb(id_cliente_ws As Integer, identificacion_cliente As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectDatosCuentaClientePortalesWeb
            Return MyBase.Channel.SelectDatosCuentaClientePortalesWeb(id_cliente_ws, identificacion_cliente)
        End Function
        
        ''' <summary>
        ''' Task form of SelectDatosCuentaClientePortalesWeb, with the same two keys.
        ''' </summary>
        Public Function SelectDatosCuentaClientePortalesWebAsync(id_cliente_ws As Integer, identificacion_cliente As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectDatosCuentaClientePortalesWebAsync
            Return MyBase.Channel.SelectDatosCuentaClientePortalesWebAsync(id_cliente_ws, identificacion_cliente)
        End Function
        
        ''' <summary>
        ''' USUARIO_CORREO is a single string sent as given. This layer does not decide whether it
        ''' holds a user name or an e-mail address, and it does not trim or normalise the text.
        ''' </summary>
        Public Function SelectValidacionCuentaxusuarioOcorreoClientePortalesWeb(id_cliente_ws As Integer, USUARIO_CORREO As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectValidacionCuentaxusuarioOcorreoClientePortalesWeb
            Return MyBase.Channel.SelectValidacionCuentaxusuarioOcorreoClientePortalesWeb(id_cliente_ws, USUARIO_CORREO)
        End Function
        
        ''' <summary>
        ''' Non-blocking form of SelectValidacionCuentaxusuarioOcorreoClientePortalesWeb, with the
        ''' same two arguments.
        ''' </summary>
        Public Function SelectValidacionCuentaxusuarioOcorreoClientePortalesWebAsync(id_cliente_ws As Integer, USUARIO_CORREO As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectValidacionCuentaxusuarioOcorreoClientePortalesWebAsync
            Return MyBase.Channel.SelectValidacionCuentaxusuarioOcorreoClientePortalesWebAsync(id_cliente_ws, USUARIO_CORREO)
        End Function
        
        ''' <summary>
        ''' Both keys are Integer: id_cliente_ws and idFacturaPV. The answer comes back as a DataSet
        ''' rather than a Boolean, so the caller must inspect its tables to reach a decision.
        ''' </summary>
        Public Function VerificarFacturaPerteneceBoleteria(id_cliente_ws As Integer, idFacturaPV As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.VerificarFacturaPerteneceBoleteria
            Return MyBase.Channel.VerificarFacturaPerteneceBoleteria(id_cliente_ws, idFacturaPV)
        End Function
        
        ''' <summary>
        ''' Task twin of VerificarFacturaPerteneceBoleteria. The DataSet is available once the Task
        ''' completes.
        ''' </summary>
        Public Function VerificarFacturaPerteneceBoleteriaAsync(id_cliente_ws As Integer, idFacturaPV As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.VerificarFacturaPerteneceBoleteriaAsync
            Return MyBase.Channel.VerificarFacturaPerteneceBoleteriaAsync(id_cliente_ws, idFacturaPV)
        End Function
        
        ''' <summary>
        ''' Sends three Integer ids (id_cliente_ws, id_reserva, id_factura), followed by eight
        ''' strings that run from nombre_portal to ZonaHoraria. nombre_apellido is one combined
        ''' string here, not two parameters.
        ''' </summary>
        Public Function BoleteriaEnvioEntrada(id_cliente_ws As Integer, id_reserva As Integer, id_factura As Integer, nombre_portal As String, nombre_evento As String, codigo_entrada As String, nombre_apellido As String, identificacion As String, correo As String, Usuario As String, ZonaHoraria As String) As String Implements ValraVo.WSwolkPV.FentabexToolsService.BoleteriaEnvioEntrada
            Return MyBase.Channel.BoleteriaEnvioEntrada(id_cliente_ws, id_reserva, id_factura, nombre_portal, nombre_evento, codigo_entrada, nombre_apellido, identificacion, correo, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Asynchronous form of BoleteriaEnvioEntrada, with the same eleven arguments in the same
        ''' order.
        ''' </summary>
        Public Function BoleteriaEnvioEntradaAsync(id_cliente_ws As Integer, id_reserva As Integer, id_factura As Integer, nombre_portal As String, nombre_evento As String, codigo_entrada As String, nombre_apellido As String, identificacion As String, correo As String, Usuario As String, ZonaHoraria As String) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.BoleteriaEnvioEntradaAsync
            Return MyBase.Channel.BoleteriaEnvioEntradaAsync(id_cliente_ws, id_reserva, id_factura, nombre_portal, nombre_evento, codigo_entrada, nombre_apellido, identificacion, correo, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Forwards id_cliente_ws, nom_localizacion and the Integer id_impresion_cola, plus the
        ''' audit pair Usuario and ZonaHoraria. Its signature matches
        ''' EliminarFacturasPendientesImpresionCola exactly, so choosing the wrong one of the two
        ''' compiles without complaint.
        ''' </summary>
        Public Function EliminarPendientesImpresionCola(id_cliente_ws As Integer, nom_localizacion As String, id_impresion_cola As Integer, Usuario As String, ZonaHoraria As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.EliminarPendientesImpresionCola
            Return MyBase.Channel.EliminarPendientesImpresionCola(id_cliente_ws, nom_localizacion, id_impresion_cola, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Task form of EliminarPendientesImpresionCola.
        ''' </summary>
        Public Function EliminarPendientesImpresionColaAsync(id_cliente_ws As Integer, nom_localizacion As String, id_impresion_cola As Integer, Usuario As String, ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.EliminarPendientesImpresionColaAsync
            Return MyBase.Channel.EliminarPendientesImpresionColaAsync(id_cliente_ws, nom_localizacion, id_impresion_cola, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Has the same five-parameter shape and the same DataSet return as
        ''' EliminarPendientesImpresionCola, but calls a different service operation. The method
        ''' name is the only thing that distinguishes the two calls.
        ''' </summary>
        Public Function EliminarFacturasPendientesImpresionCola(id_cliente_ws As Integer, nom_localizacion As String, id_impresion_cola As Integer, Usuario As String, ZonaHoraria As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.EliminarFacturasPendientesImpresionCola
            Return MyBase.Channel.EliminarFacturasPendientesImpresionCola(id_cliente_ws, nom_localizacion, id_impresion_cola, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Non-blocking form of EliminarFacturasPendientesImpresionCola.
        ''' </summary>
        Public Function EliminarFacturasPendientesImpresionColaAsync(id_cliente_ws As Integer, nom_localizacion As String, id_impresion_cola As Integer, Usuario As String, ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.EliminarFacturasPendientesImpresionColaAsync
            Return MyBase.Channel.EliminarFacturasPendientesImpresionColaAsync(id_cliente_ws, nom_localizacion, id_impresion_cola, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Filters by the estado string, which is sent verbatim. Any mismatch in case or spelling
        ''' against what the service expects is not corrected here.
        ''' </summary>
        Public Function SelectPendientesImpresionColaEstado(id_cliente_ws As Integer, nom_localizacion As String, estado As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectPendientesImpresionColaEstado
            Return MyBase.Channel.SelectPendientesImpresionColaEstado(id_cliente_ws, nom_localizacion, estado)
        End Function
        
        ''' <summary>
        ''' Task twin of SelectPendientesImpresionColaEstado.
        ''' </summary>
        Public Function SelectPendientesImpresionColaEstadoAsync(id_cliente_ws As Integer, nom_localizacion As String, estado As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectPendientesImpresionColaEstadoAsync
            Return MyBase.Channel.SelectPendientesImpresionColaEstadoAsync(id_cliente_ws, nom_localizacion, estado)
        End Function
        
        ''' <summary>
        ''' Has the same signature as SelectPendientesImpresionColaEstado but goes to a separate
        ''' operation. The returned DataSet is handed back unchanged.
        ''' </summary>
        Public Function SelectFacturasPendientesImpresionColaEstado(id_cliente_ws As Integer, nom_localizacion As String, estado As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectFacturasPendientesImpresionColaEstado
            Return MyBase.Channel.SelectFacturasPendientesImpresionColaEstado(id_cliente_ws, nom_localizacion, estado)
        End Function
        
        ''' <summary>
        ''' Asynchronous form of SelectFacturasPendientesImpresionColaEstado.
        ''' </summary>
        Public Function SelectFacturasPendientesImpresionColaEstadoAsync(id_cliente_ws As Integer, nom_localizacion As String, estado As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectFacturasPendientesImpresionColaEstadoAsync
            Return MyBase.Channel.SelectFacturasPendientesImpresionColaEstadoAsync(id_cliente_ws, nom_localizacion, estado)
        End Function
        
        ''' <summary>
        ''' Ten arguments, with two Integers in separate positions: id_facturaPV second and
        ''' id_impresion_cola eighth. The reply is a Boolean rather than a DataSet. A failure in
        ''' transport is thrown as an exception, not returned as False.
        ''' </summary>
        Public Function ProcesoPendienteImpresionColas(id_cliente_ws As Integer, id_facturaPV As Integer, nom_localizacion As String, nombre_tipo As String, texto_impresion As String, estado As String, detalles_estado As String, id_impresion_cola As Integer, Usuario As String, ZonaHoraria As String) As Boolean Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoPendienteImpresionColas
            Return MyBase.Channel.ProcesoPendienteImpresionColas(id_cliente_ws, id_facturaPV, nom_localizacion, nombre_tipo, texto_impresion, estado, detalles_estado, id_impresion_cola, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Task(Of Boolean) form of ProcesoPendienteImpresionColas, with the same ten positions.
        ''' </summary>
        Public Function ProcesoPendienteImpresionColasAsync(id_cliente_ws As Integer, id_facturaPV As Integer, nom_localizacion As String, nombre_tipo As String, texto_impresion As String, estado As String, detalles_estado As String, id_impresion_cola As Integer, Usuario As String, ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoPendienteImpresionColasAsync
            Return MyBase.Channel.ProcesoPendienteImpresionColasAsync(id_cliente_ws, id_facturaPV, nom_localizacion, nombre_tipo, texto_impresion, estado, detalles_estado, id_impresion_cola, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Mirrors ProcesoPendienteImpresionColas position for position, except that the fourth
        ''' argument is usuario_impresora where that method has nombre_tipo. Both are String, so
        ''' calling the wrong method still compiles.
        ''' </summary>
        Public Function ProcesoFacturaPendienteImpresionColas(id_cliente_ws As Integer, id_facturaPV As Integer, nom_localizacion As String, usuario_impresora As String, texto_impresion As String, estado As String, detalles_estado As String, id_impresion_cola As Integer, Usuario As String, ZonaHoraria As String) As Boolean Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoFacturaPendienteImpresionColas
            Return MyBase.Channel.ProcesoFacturaPendienteImpresionColas(id_cliente_ws, id_facturaPV, nom_localizacion, usuario_impresora, texto_impresion, estado, detalles_estado, id_impresion_cola, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Non-blocking form of ProcesoFacturaPendienteImpresionColas.
        ''' </summary>
        Public Function ProcesoFacturaPendienteImpresionColasAsync(id_cliente_ws As Integer, id_facturaPV As Integer, nom_localizacion As String, usuario_impresora As String, texto_impresion As String, estado As String, detalles_estado As String, id_impresion_cola As Integer, Usuario As String, ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoFacturaPendienteImpresionColasAsync
            Return MyBase.Channel.ProcesoFacturaPendienteImpresionColasAsync(id_cliente_ws, id_facturaPV, nom_localizacion, usuario_impresora, texto_impresion, estado, detalles_estado, id_impresion_cola, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Unlike the neighbouring operations, the first parameter here is nombre_tipo_print and
        ''' id_cliente_ws comes second. Nothing is stored locally, so each call goes over the
        ''' channel.
        ''' </summary>
        Public Function GetCachedDetallesParaImprimir(nombre_tipo_print As String, id_cliente_ws As Integer, nom_localizacion As String, id_facturaPV As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.GetCachedDetallesParaImprimir
            Return MyBase.Channel.GetCachedDetallesParaImprimir(nombre_tipo_print, id_cliente_ws, nom_localizacion, id_facturaPV)
        End Function
        
        ''' <summary>
        ''' Task form of GetCachedDetallesParaImprimir, with the same leading nombre_tipo_print.
        ''' </summary>
        Public Function GetCachedDetallesParaImprimirAsync(nombre_tipo_print As String, id_cliente_ws As Integer, nom_localizacion As String, id_facturaPV As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.GetCachedDetallesParaImprimirAsync
            Return MyBase.Channel.GetCachedDetallesParaImprimirAsync(nombre_tipo_print, id_cliente_ws, nom_localizacion, id_facturaPV)
        End Function
        
        ''' <summary>
        ''' Both bounds are sent unchecked. A call such as GenerarRandomString(8, 4) reaches the
        ''' service exactly as written, and whatever it does with an inverted or negative range
        ''' decides the result or fault.
        ''' </summary>
        Public Function GenerarRandomString(mincharacter As Integer, maxcharacter As Integer) As String Implements ValraVo.WSwolkPV.FentabexToolsService.GenerarRandomString
            Return MyBase.Channel.GenerarRandomString(mincharacter, maxcharacter)
        End Function
        
        ''' <summary>
        ''' Asynchronous form of GenerarRandomString, with the bounds in the same order.
        ''' </summary>
        Public Function GenerarRandomStringAsync(mincharacter As Integer, maxcharacter As Integer) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.GenerarRandomStringAsync
            Return MyBase.Channel.GenerarRandomStringAsync(mincharacter, maxcharacter)
        End Function
        
        ''' <summary>
        ''' The input string is forwarded as is. The encoded form is produced remotely, so each call
        ''' costs a round trip.
        ''' </summary>
        Public Function EncodingQueryString(queryStringToEncode As String) As String Implements ValraVo.WSwolkPV.FentabexToolsService.EncodingQueryString
            Return MyBase.Channel.EncodingQueryString(queryStringToEncode)
        End Function
        
        ''' <summary>
        ''' Task form of EncodingQueryString.
        ''' </summary>
        Public Function EncodingQueryStringAsync(queryStringToEncode As String) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.EncodingQueryStringAsync
            Return MyBase.Channel.EncodingQueryStringAsync(queryStringToEncode)
        End Function
        
        ''' <summary>
        ''' Returns a Dictionary(Of String, String), which by its type holds each key at most once.
        ''' Indexing a key that is absent throws KeyNotFoundException, so use TryGetValue or
        ''' ContainsKey when a key may be missing.
        ''' </summary>
        Public Function DecodingQueryStringToDictionary(queryStringEncoded As String) As System.Collections.Generic.Dictionary(Of String, String) Implements ValraVo.WSwolkPV.FentabexToolsService.DecodingQueryStringToDictionary
            Return MyBase.Channel.DecodingQueryStringToDictionary(queryStringEncoded)
        End Function
        
        ''' <summary>
        ''' Task twin of DecodingQueryStringToDictionary. The dictionary is available once the Task
        ''' completes.
        ''' </summary>
        Public Function DecodingQueryStringToDictionaryAsync(queryStringEncoded As String) As System.Threading.Tasks.Task(Of System.Collections.Generic.Dictionary(Of String, String)) Implements ValraVo.WSwolkPV.FentabexToolsService.DecodingQueryStringToDictionaryAsync
            Return MyBase.Channel.DecodingQueryStringToDictionaryAsync(queryStringEncoded)
        End Function
        
        ''' <summary>
        ''' paramQuery comes first and queryStringEncoded second. Both are String, so swapping them
        ''' compiles and sends the wrong values.
        ''' </summary>
        Public Function DecodingQueryString(paramQuery As String, queryStringEncoded As String) As String Implements ValraVo.WSwolkPV.FentabexToolsService.DecodingQueryString
            Return MyBase.Channel.DecodingQueryString(paramQuery, queryStringEncoded)
        End Function
        
        ''' <summary>
        ''' Asynchronous form of DecodingQueryString, with the same argument order.
        ''' </summary>
        Public Function DecodingQueryStringAsync(paramQuery As String, queryStringEncoded As String) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.DecodingQueryStringAsync
            Return MyBase.Channel.DecodingQueryStringAsync(paramQuery, queryStringEncoded)
        End Function
        
        ''' <summary>
        ''' The client id is named pClienteWS here and in the other ParaSincronizarLocalmente
        ''' selects, but it carries the same Integer as id_cliente_ws elsewhere.
        ''' </summary>
        Public Function SelectProductosParaSincronizarLocalmente(pClienteWS As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProductosParaSincronizarLocalmente
            Return MyBase.Channel.SelectProductosParaSincronizarLocalmente(pClienteWS)
        End Function
        
        ''' <summary>
        ''' Task form of SelectProductosParaSincronizarLocalmente.
        ''' </summary>
        Public Function SelectProductosParaSincronizarLocalmenteAsync(pClienteWS As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProductosParaSincronizarLocalmenteAsync
            Return MyBase.Channel.SelectProductosParaSincronizarLocalmenteAsync(pClienteWS)
        End Function
        
        ''' <summary>
        ''' Forwards pClienteWS alone, and the DataSet comes back unchanged.
        ''' </summary>
        Public Function SelectImpuestosProductosParaSincronizarLocalmente(pClienteWS As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectImpuestosProductosParaSincronizarLocalmente
            Return MyBase.Channel.SelectImpuestosProductosParaSincronizarLocalmente(pClienteWS)
        End Function
        
        ''' <summary>
        ''' Non-blocking form of SelectImpuestosProductosParaSincronizarLocalmente.
        ''' </summary>
        Public Function SelectImpuestosProductosParaSincronizarLocalmenteAsync(pClienteWS As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectImpuestosProductosParaSincronizarLocalmenteAsync
            Return MyBase.Channel.SelectImpuestosProductosParaSincronizarLocalmenteAsync(pClienteWS)
        End Function
        
        ''' <summary>
        ''' Single Integer argument, with a DataSet result like its sibling selects.
        ''' </summary>
        Public Function SelectDescuentosProductosParaSincronizarLocalmente(pClienteWS As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectDescuentosProductosParaSincronizarLocalmente
            Return MyBase.Channel.SelectDescuentosProductosParaSincronizarLocalmente(pClienteWS)
        End Function
        
        ''' <summary>
        ''' Task form of SelectDescuentosProductosParaSincronizarLocalmente.
        ''' </summary>
        Public Function SelectDescuentosProductosParaSincronizarLocalmenteAsync(pClienteWS As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectDescuentosProductosParaSincronizarLocalmenteAsync
            Return MyBase.Channel.SelectDescuentosProductosParaSincronizarLocalmenteAsync(pClienteWS)
        End Function
        
        ''' <summary>
        ''' Forwards pClienteWS and blocks until the DataSet arrives.
        ''' </summary>
        Public Function SelectClientesFacturacionParaSincronizarLocalmente(pClienteWS As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectClientesFacturacionParaSincronizarLocalmente
            Return MyBase.Channel.SelectClientesFacturacionParaSincronizarLocalmente(pClienteWS)
        End Function
        
        ''' <summary>
        ''' Asynchronous form of SelectClientesFacturacionParaSincronizarLocalmente.
        ''' </summary>
        Public Function SelectClientesFacturacionParaSincronizarLocalmenteAsync(pClienteWS As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectClientesFacturacionParaSincronizarLocalmenteAsync
            Return MyBase.Channel.SelectClientesFacturacionParaSincronizarLocalmenteAsync(pClienteWS)
        End Function
        
        ''' <summary>
        ''' Same single-argument, DataSet-returning shape as the other local sync selects.
        ''' </summary>
        Public Function SelectUsuariosClienteParaSincronizarLocalmente(pClienteWS As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectUsuariosClienteParaSincronizarLocalmente
            Return MyBase.Channel.SelectUsuariosClienteParaSincronizarLocalmente(pClienteWS)
        End Function
        
        ''' <summary>
        ''' Task form of SelectUsuariosClienteParaSincronizarLocalmente.
        ''' </summary>
        Public Function SelectUsuariosClienteParaSincronizarLocalmenteAsync(pClienteWS As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectUsuariosClienteParaSincronizarLocalmenteAsync
            Return MyBase.Channel.SelectUsuariosClienteParaSincronizarLocalmenteAsync(pClienteWS)
        End Function
        
        ''' <summary>
        ''' Sends four DataTables after the three identifying values, in this order: clients,
        ''' addresses, phones, e-mails. Each DataTable must have a TableName set, because
        ''' DataContractSerializer throws InvalidOperationException for an unnamed table before the
        ''' message is sent. The reply is a single DataTable.
        ''' </summary>
        Public Function SincronizarClientesRemoto(id_cliente_ws As Integer, Usuario As String, ZonaHoraria As String, dataTableClientes As System.Data.DataTable, dataTableDirecciones As System.Data.DataTable, dataTableTelefonos As System.Data.DataTable, dataTableCorreos As System.Data.DataTable) As System.Data.DataTable Implements ValraVo.WSwolkPV.FentabexToolsService.SincronizarClientesRemoto
            Return MyBase.Channel.SincronizarClientesRemoto(id_cliente_ws, Usuario, ZonaHoraria, dataTableClientes, dataTableDirecciones, dataTableTelefonos, dataTableCorreos)
        End Function
        
        ''' <summary>
        ''' Task form of SincronizarClientesRemoto. The same TableName rule applies to all four
        ''' tables.
        ''' </summary>
        Public Function SincronizarClientesRemotoAsync(id_cliente_ws As Integer, Usuario As String, ZonaHoraria As String, dataTableClientes As System.Data.DataTable, dataTableDirecciones As System.Data.DataTable, dataTableTelefonos As System.Data.DataTable, dataTableCorreos As System.Data.DataTable) As System.Threading.Tasks.Task(Of System.Data.DataTable) Implements ValraVo.WSwolkPV.FentabexToolsService.SincronizarClientesRemotoAsync
            Return MyBase.Channel.SincronizarClientesRemotoAsync(id_cliente_ws, Usuario, ZonaHoraria, dataTableClientes, dataTableDirecciones, dataTableTelefonos, dataTableCorreos)
        End Function
        
        ''' <summary>
        ''' Three DataTables follow the identifying values: products, taxes, discounts. Each needs a
        ''' TableName to be serialized, and the single DataTable reply is returned unchanged.
        ''' </summary>
        Public Function SincronizarProductosRemoto(id_cliente_ws As Integer, Usuario As String, ZonaHoraria As String, dataTableProductos As System.Data.DataTable, dataTableImpuestos As System.Data.DataTable, dataTableDescuentos As System.Data.DataTable) As System.Data.DataTable Implements ValraVo.WSwolkPV.FentabexToolsService.SincronizarProductosRemoto
            Return MyBase.Channel.SincronizarProductosRemoto(id_cliente_ws, Usuario, ZonaHoraria, dataTableProductos, dataTableImpuestos, dataTableDescuentos)
        End Function
        
        ''' <summary>
        ''' Non-blocking form of SincronizarProductosRemoto. Serialization problems with the tables
        ''' can arise here as well.
        ''' </summary>
        Public Function SincronizarProductosRemotoAsync(id_cliente_ws As Integer, Usuario As String, ZonaHoraria As String, dataTableProductos As System.Data.DataTable, dataTableImpuestos As System.Data.DataTable, dataTableDescuentos As System.Data.DataTable) As System.Threading.Tasks.Task(Of System.Data.DataTable) Implements ValraVo.WSwolkPV.FentabexToolsService.SincronizarProductosRemotoAsync
            Return MyBase.Channel.SincronizarProductosRemotoAsync(id_cliente_ws, Usuario, ZonaHoraria, dataTableProductos, dataTableImpuestos, dataTableDescuentos)
        End Function
        
        ''' <summary>
        ''' Sends four DataTables (invoices, details, main payments, payment history) and then
        ''' CambioPrecioSinImpuesto as a String, not a Boolean or number. The caller decides its
        ''' textual form, and this layer does not check it.
        ''' </summary>
        Public Function SincronizarFacturasRemoto(id_cliente_ws As Integer, Usuario As String, ZonaHoraria As String, dataTableFacturas As System.Data.DataTable, dataTableDetalles As System.Data.DataTable, dataTablePagosPrincipal As System.Data.DataTable, dataTableHistoricoPagos As System.Data.DataTable, CambioPrecioSinImpuesto As String) As System.Data.DataTable Implements ValraVo.WSwolkPV.FentabexToolsService.SincronizarFacturasRemoto
            Return MyBase.Channel.SincronizarFacturasRemoto(id_cliente_ws, Usuario, ZonaHoraria, dataTableFacturas, dataTableDetalles, dataTablePagosPrincipal, dataTableHistoricoPagos, CambioPrecioSinImpuesto)
        End Function
        
        ''' <summary>
        ''' Task form of SincronizarFacturasRemoto, with the same argument order and the same
        ''' TableName requirement for each table.
        ''' </summary>
        Public Function SincronizarFacturasRemotoAsync(id_cliente_ws As Integer, Usuario As String, ZonaHoraria As String, dataTableFacturas As System.Data.DataTable, dataTableDetalles As System.Data.DataTable, dataTablePagosPrincipal As System.Data.DataTable, dataTableHistoricoPagos As System.Data.DataTable, CambioPrecioSinImpuesto As String) As System.Threading.Tasks.Task(Of System.Data.DataTable) Implements ValraVo.WSwolkPV.FentabexToolsService.SincronizarFacturasRemotoAsync
            Return MyBase.Channel.SincronizarFacturasRemotoAsync(id_cliente_ws, Usuario, ZonaHoraria, dataTableFacturas, dataTableDetalles, dataTablePagosPrincipal, dataTableHistoricoPagos, CambioPrecioSinImpuesto)
        End Function
        
        ''' <summary>
        ''' Unlike most operations, id_cliente_ws is a String here, and so are fechaFinActivacion
        ''' and cantidadUsuariosUsados. Under Option Strict On, a caller holding the Integer 42 must
        ''' convert it explicitly, for example with CStr(42), to send "42".
        ''' </summary>
        Public Function CambioEstadoClienteWS(id_cliente_ws As String, esActivo As String, fechaFinActivacion As String, codigoPlan As String, cantidadUsuariosUsados As String, usuario As String) As System.Data.DataTable Implements ValraVo.WSwolkPV.FentabexToolsService.CambioEstadoClienteWS
            Return MyBase.Channel.CambioEstadoClienteWS(id_cliente_ws, esActivo, fechaFinActivacion, codigoPlan, cantidadUsuariosUsados, usuario)
        End Function
        
        ''' <summary>
        ''' Asynchronous form of CambioEstadoClienteWS, where every parameter is String.
        ''' </summary>
        Public Function CambioEstadoClienteWSAsync(id_cliente_ws As String, esActivo As String, fechaFinActivacion As String, codigoPlan As String, cantidadUsuariosUsados As String, usuario As String) As System.Threading.Tasks.Task(Of System.Data.DataTable) Implements ValraVo.WSwolkPV.FentabexToolsService.CambioEstadoClienteWSAsync
            Return MyBase.Channel.CambioEstadoClienteWSAsync(id_cliente_ws, esActivo, fechaFinActivacion, codigoPlan, cantidadUsuariosUsados, usuario)
        End Function
        
        ''' <summary>
        ''' Takes the usual Integer id_cliente_ws plus usuario and zonaHoraria. The String reply is
        ''' returned as received.
        ''' </summary>
        Public Function EliminarCuentaClienteWs(id_cliente_ws As Integer, usuario As String, zonaHoraria As String) As String Implements ValraVo.WSwolkPV.FentabexToolsService.EliminarCuentaClienteWs
            Return MyBase.Channel.EliminarCuentaClienteWs(id_cliente_ws, usuario, zonaHoraria)
        End Function
        
        ''' <summary>
        ''' Task form of EliminarCuentaClienteWs.
        ''' </summary>
        Public Function EliminarCuentaClienteWsAsync(id_cliente_ws As Integer, usuario As String, zonaHoraria As String) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.EliminarCuentaClienteWsAsync
            Return MyBase.Channel.EliminarCuentaClienteWsAsync(id_cliente_ws, usuario, zonaHoraria)
        End Function
        
        ''' <summary>
        ''' id_cliente_ws is a String here, so Integer ids need explicit conversion. The thirteen
        ''' String values include tokenFacebook, identificadorApp and claveSecreta, and they travel
        ''' in the message exactly as given. Protecting them depends on the binding's security
        ''' settings.
        ''' </summary>
        Public Function SincronizarPrductosTiendasEnRedes(id_cliente_ws As String, localizacionVirtual As String, catalogoId As String, tokenFacebook As String, identificadorApp As String, claveSecreta As String, fechaVence As String, accion As String, urlTiendaVirtual As String, localizacion As String, monedatienda As String, Usuario As String, ZonaHoraria As String) As String Implements ValraVo.WSwolkPV.FentabexToolsService.SincronizarPrductosTiendasEnRedes
            Return MyBase.Channel.SincronizarPrductosTiendasEnRedes(id_cliente_ws, localizacionVirtual, catalogoId, tokenFacebook, identificadorApp, claveSecreta, fechaVence, accion, urlTiendaVirtual, localizacion, monedatienda, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Non-blocking form of SincronizarPrductosTiendasEnRedes, with the same thirteen string
        ''' positions.
        ''' </summary>
        Public Function SincronizarPrductosTiendasEnRedesAsync(id_cliente_ws As String, localizacionVirtual As String, catalogoId As String, tokenFacebook As String, identificadorApp As String, claveSecreta As String, fechaVence As String, accion As String, urlTiendaVirtual As String, localizacion As String, monedatienda As String, Usuario As String, ZonaHoraria As String) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.SincronizarPrductosTiendasEnRedesAsync
            Return MyBase.Channel.SincronizarPrductosTiendasEnRedesAsync(id_cliente_ws, localizacionVirtual, catalogoId, tokenFacebook, identificadorApp, claveSecreta, fechaVence, accion, urlTiendaVirtual, localizacion, monedatienda, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Returns a String array as received, with no check on its length. Callers that index it
        ''' must test Length first, or an empty or short array will throw IndexOutOfRangeException.
        ''' </summary>
        Public Function RenovarToken(token As String, identificadorApp As String, claveSecreta As String) As String() Implements ValraVo.WSwolkPV.FentabexToolsService.RenovarToken
            Return MyBase.Channel.RenovarToken(token, identificadorApp, claveSecreta)
        End Function
        
        ''' <summary>
        ''' Task(Of String()) form of RenovarToken, with the same three arguments.
        ''' </summary>
        Public Function RenovarTokenAsync(token As String, identificadorApp As String, claveSecreta As String) As System.Threading.Tasks.Task(Of String()) Implements ValraVo.WSwolkPV.FentabexToolsService.RenovarTokenAsync
            Return MyBase.Channel.RenovarTokenAsync(token, identificadorApp, claveSecreta)
        End Function
        
        ''' <summary>
        ''' filtrarConCabys is a Boolean that is passed straight through, and categoria is sent
        ''' verbatim. The result is whatever DataSet the service builds.
        ''' </summary>
        Public Function SelectProductosPVSinCabys(id_cliente_ws As Integer, categoria As String, filtrarConCabys As Boolean) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProductosPVSinCabys
            Return MyBase.Channel.SelectProductosPVSinCabys(id_cliente_ws, categoria, filtrarConCabys)
        End Function
        
        ''' <summary>
        ''' Asynchronous form of SelectProductosPVSinCabys.
        ''' </summary>
        Public Function SelectProductosPVSinCabysAsync(id_cliente_ws As Integer, categoria As String, filtrarConCabys As Boolean) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProductosPVSinCabysAsync
            Return MyBase.Channel.SelectProductosPVSinCabysAsync(id_cliente_ws, categoria, filtrarConCabys)
        End Function
        
        ''' <summary>
        ''' Sends codigo_producto and codigo_cabys as plain strings, with no format check. Note that
        ''' the zone parameter is spelled zona_horaria here, not ZonaHoraria.
        ''' </summary>
        Public Function UpdateCodigoCabysProducto(id_cliente_ws As Integer, codigo_producto As String, codigo_cabys As String, usuario As String, zona_horaria As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.UpdateCodigoCabysProducto
            Return MyBase.Channel.UpdateCodigoCabysProducto(id_cliente_ws, codigo_producto, codigo_cabys, usuario, zona_horaria)
        End Function
        
        ''' <summary>
        ''' Task form of UpdateCodigoCabysProducto.
        ''' </summary>
        Public Function UpdateCodigoCabysProductoAsync(id_cliente_ws As Integer, codigo_producto As String, codigo_cabys As String, usuario As String, zona_horaria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.UpdateCodigoCabysProductoAsync
            Return MyBase.Channel.UpdateCodigoCabysProductoAsync(id_cliente_ws, codigo_producto, codigo_cabys, usuario, zona_horaria)
        End Function
        
        ''' <summary>
        ''' The busqueda text goes to the service unchanged, and the Boolean reply is returned. A
        ''' False reply and a transport failure differ: only the failure raises an exception.
        ''' </summary>
        Public Function AsignacionAutomaticaCabys(id_cliente_ws As Integer, codigo_producto As String, busqueda As String, usuario As String, zona_horaria As String) As Boolean Implements ValraVo.WSwolkPV.FentabexToolsService.AsignacionAutomaticaCabys
            Return MyBase.Channel.AsignacionAutomaticaCabys(id_cliente_ws, codigo_producto, busqueda, usuario, zona_horaria)
        End Function
        
        ''' <summary>
        ''' Non-blocking form of AsignacionAutomaticaCabys, returning Task(Of Boolean).
        ''' </summary>
        Public Function AsignacionAutomaticaCabysAsync(id_cliente_ws As Integer, codigo_producto As String, busqueda As String, usuario As String, zona_horaria As String) As System.Threading.Tasks.Task(Of Boolean) Implements ValraVo.WSwolkPV.FentabexToolsService.AsignacionAutomaticaCabysAsync
            Return MyBase.Channel.AsignacionAutomaticaCabysAsync(id_cliente_ws, codigo_producto, busqueda, usuario, zona_horaria)
        End Function
        
        ''' <summary>
        ''' The whole xml document travels as one String argument, so large documents must fit
        ''' within the binding's configured message size limits. sucursal and nro_terminal are
        ''' strings even if they hold digits.
        ''' </summary>
        Public Function ProcesoRecepcionXmlManual(id_cliente_ws As Integer, xml As String, sucursal As String, nro_terminal As String, localizacion As String, Usuario As String, ZonaHoraria As String) As String Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoRecepcionXmlManual
            Return MyBase.Channel.ProcesoRecepcionXmlManual(id_cliente_ws, xml, sucursal, nro_terminal, localizacion, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Task form of ProcesoRecepcionXmlManual, with the same seven arguments.
        ''' </summary>
        Public Function ProcesoRecepcionXmlManualAsync(id_cliente_ws As Integer, xml As String, sucursal As String, nro_terminal As String, localizacion As String, Usuario As String, ZonaHoraria As String) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoRecepcionXmlManualAsync
            Return MyBase.Channel.ProcesoRecepcionXmlManualAsync(id_cliente_ws, xml, sucursal, nro_terminal, localizacion, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Sends twenty-five positional values. The first two are Integers, id and id_cliente_ws,
        ''' which are easy to swap. Four Decimal prices and tipo_cambio_aplicado keep their decimal
        ''' precision on the wire. Several Booleans (sincronizado, visibilidad, gestionarstock,
        ''' enstock) sit between strings. The call blocks until the String reply arrives.
        ''' </summary>
        Public Function ProcesoTiendaVirtualProductos(id As Integer, id_cliente_ws As Integer, codigo_producto_origen As String, nom_localizacion_virtual As String, nom_localizacion_origen As String, cantidad As Integer, sincronizado As Boolean, id_producto_virtual As Integer, precio_tienda_virtual As Decimal, precio_tienda_rebajado As Decimal, precio_origen As Decimal, precio_origen_rebajado As Decimal, tipo_cambio_aplicado As Decimal, imagen_url As String, id_imagen_virtual As Integer, nombre_producto_tienda As String, descripcion As String, descripcion_corta As String, codigo_categoria_origen As String, visibilidad As Boolean, gestionarstock As Boolean, enstock As Boolean, tipo_producto As String, Usuario As String, ZonaHoraria As String) As String Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoTiendaVirtualProductos
            Return MyBase.Channel.ProcesoTiendaVirtualProductos(id, id_cliente_ws, codigo_producto_origen, nom_localizacion_virtual, nom_localizacion_origen, cantidad, sincronizado, id_producto_virtual, precio_tienda_virtual, precio_tienda_rebajado, precio_origen, precio_origen_rebajado, tipo_cambio_aplicado, imagen_url, id_imagen_virtual, nombre_producto_tienda, descripcion, descripcion_corta, codigo_categoria_origen, visibilidad, gestionarstock, enstock, tipo_producto, Usuario, ZonaHoraria)
        End Function
    End Class
    
End Namespace
