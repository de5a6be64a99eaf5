' Gives client code typed access to a remote service by implementing that service's contract on
' top of a ClientBase proxy, so each call is serialized, sent over the proxy's channel, and its
' reply turned back into the declared return type. Almost every operation comes in two forms: a
' blocking member that returns the result, and a member returning a Task that completes with the
' same result. Arguments go out as given and results come back as a String, Boolean, Char,
' DataSet, DataTable or Attachment. No member keeps anything between calls. The only shared state
' is the channel held by the base class, so one broken call affects every later call on the same
' instance.
Option Strict On
Option Explicit On


Namespace WSwolkPV
    
    Partial Public Class FentabexToolsServiceClient
        Inherits System.ServiceModel.ClientBase(Of ValraVo.WSwolkPV.FentabexToolsService)
        Implements ValraVo.WSwolkPV.FentabexToolsService
        
        ''' <summary>
        ''' Typed proxy over the FentabexToolsService contract. Every member forwards to the channel
        ''' that ClientBase creates on first use. No argument is checked or changed here, so Nothing
        ''' strings and zero ids reach the service as given. After a communication error or timeout
        ''' the channel enters the Faulted state and every later call on this instance throws.
        ''' Closing a faulted client also throws, so Abort it and create a new one. Each member must
        ''' keep the signature of the contract member it implements, so a parameter change has to be
        ''' made in the contract as well.
        ''' </summary>
        Public Function EncriptarDataAsync(DataSinEncriptar As String) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.EncriptarDataAsync
            ' The Task is handed back exactly as the channel produced it, without Await, so this
            ' member adds no continuation and the caller decides where execution resumes. A
            ' failure in the remote call is normally seen when the Task is awaited or its Result
            ' is read, not on this line.
            Return MyBase.Channel.EncriptarDataAsync(DataSinEncriptar)
        End Function
        
        ''' <summary>
        ''' Blocking form of DesEncriptarDataAsync. The calling thread waits for the whole round
        ''' trip, so on a UI thread the window stops responding until the reply or a timeout
        ''' arrives.
        ''' </summary>
        Public Function DesEncriptarData(DataEncriptada As String) As String Implements ValraVo.WSwolkPV.FentabexToolsService.DesEncriptarData
            ' The decrypted text is whatever String the reply carries. No key, algorithm or cache
            ' is held in this class, so both encryption and decryption depend on the service being
            ' reachable.
            Return MyBase.Channel.DesEncriptarData(DataEncriptada)
        End Function
        
        Public Function DesEncriptarDataAsync(DataEncriptada As String) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.DesEncriptarDataAsync
            Return MyBase.Channel.DesEncriptarDataAsync(DataEncriptada)
        End Function
        
        ''' <summary>
        ''' The dictionary values are typed Object, so their runtime types must be ones the
        ''' channel's serializer can write. A value it cannot serialize makes the call fail with an
        ''' exception on this side, instead of producing a String.
        ''' </summary>
        Public Function GetRequest(parameter As System.Collections.Generic.Dictionary(Of String, Object)) As String Implements ValraVo.WSwolkPV.FentabexToolsService.GetRequest
            Return MyBase.Channel.GetRequest(parameter)
        End Function
        
        Public Function GetRequestAsync(parameter As System.Collections.Generic.Dictionary(Of String, Object)) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.GetRequestAsync
            ' Same dictionary rules as GetRequest. Because the Task is returned before the reply
            ' arrives, the dictionary is read by the channel while the caller may still hold it,
            ' so changing it before the Task completes gives an unclear request.
            Return MyBase.Channel.GetRequestAsync(parameter)
        End Function
        
        ''' <summary>
        ''' Formatting happens on the service, not locally, so even this conversion costs a network
        ''' round trip and fails whenever the channel is faulted. For example, formatting 500 dates
        ''' in a loop means 500 separate requests.
        ''' </summary>
        Public Function ToRfc3339String(fecha As Date) As String Implements ValraVo.WSwolkPV.FentabexToolsService.ToRfc3339String
            Return MyBase.Channel.ToRfc3339String(fecha)
        End Function
        
        Public Function ToRfc3339StringAsync(fecha As Date) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.ToRfc3339StringAsync
            ' Date is a value type, so the Date passed in is copied into the call and later
            ' changes to the caller's variable have no effect on a pending request.
            Return MyBase.Channel.ToRfc3339StringAsync(fecha)
        End Function
        
        ''' <summary>
        ''' Takes a String but answers with a Char. The reply widens to String implicitly, so it can
        ''' be stored in a String variable, but with Option Strict On the opposite direction, String
        ''' to Char, needs CChar.
        ''' </summary>
        Public Function ConsultarEstado(pEstado As String) As Char Implements ValraVo.WSwolkPV.FentabexToolsService.ConsultarEstado
            Return MyBase.Channel.ConsultarEstado(pEstado)
        End Function
        
        Public Function ConsultarEstadoAsync(pEstado As String) As System.Threading.Tasks.Task(Of Char) Implements ValraVo.WSwolkPV.FentabexToolsService.ConsultarEstadoAsync
            ' The Task completes with a Char, which is a value type and cannot be Nothing. An
            ' empty or missing answer from the service therefore cannot look like Nothing here.
            Return MyBase.Channel.ConsultarEstadoAsync(pEstado)
        End Function
        
        ''' <summary>
        ''' The outcome comes back as a String, not a Boolean, so success or failure is whatever
        ''' text the service writes; this proxy does not interpret it.
        ''' </summary>
        Public Function ValidarDatosEmpresa(id_cliente_ws As Integer) As String Implements ValraVo.WSwolkPV.FentabexToolsService.ValidarDatosEmpresa
            Return MyBase.Channel.ValidarDatosEmpresa(id_cliente_ws)
        End Function
        
        Public Function ValidarDatosEmpresaAsync(id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.ValidarDatosEmpresaAsync
            Return MyBase.Channel.ValidarDatosEmpresaAsync(id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' Fifteen positional parameters, twelve of them Strings, so swapping two neighbours such
        ''' as pConsecutivo and pFecha still compiles and only shows up in the result. Named
        ''' arguments such as pFecha:=value keep calls readable and guard against that.
        ''' </summary>
        Public Function NotificationMail(pTipoDocumento As String, pCorreos As String, pIdDocumento As String, pXmlDocumento As String, pXmlHacienda As String, pConsecutivo As String, pFecha As String, pEstado As String, pClave As String, pEmisor As System.Data.DataTable, pNombreReceptor As String, pNombreReporte As String, id_cliente_ws As Integer, Usuario As String, ZonaHoraria As String) As Boolean Implements ValraVo.WSwolkPV.FentabexToolsService.NotificationMail
            ' pEmisor is a DataTable that has to be serialized into the request. .NET refuses to
            ' serialize a DataTable whose TableName is empty, so a table built in code needs a
            ' name before it is passed here.
            Return MyBase.Channel.NotificationMail(pTipoDocumento, pCorreos, pIdDocumento, pXmlDocumento, pXmlHacienda, pConsecutivo, pFecha, pEstado, pClave, pEmisor, pNombreReceptor, pNombreReporte, id_cliente_ws, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Takes the same fifteen arguments in the same order as NotificationMail. The Task's
        ''' Boolean is the service's answer, while a transport failure faults the Task instead of
        ''' producing False, so callers must handle both outcomes.
        ''' </summary>
        Public Function NotificationMailAsync(pTipoDocumento As String, pCorreos As String, pIdDocumento As String, pXmlDocumento As String, pXmlHacienda As String, pConsecutivo As String, pFecha As String, pEstado As String, pClave As String, pEmisor As System.Data.DataTable, pNombreReceptor As String, pNombreReporte As String, id_cliente_ws As Integer, Usuario As String, ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean) Implements ValraVo.WSwolkPV.FentabexToolsService.NotificationMailAsync
            Return MyBase.Channel.NotificationMailAsync(pTipoDocumento, pCorreos, pIdDocumento, pXmlDocumento, pXmlHacienda, pConsecutivo, pFecha, pEstado, pClave, pEmisor, pNombreReceptor, pNombreReporte, id_cliente_ws, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Takes eleven of NotificationMail's parameters, leaving out pXmlDocumento, pXmlHacienda,
        ''' pEstado and pClave. The remaining parameters keep their relative order, so a call
        ''' adapted from NotificationMail must drop exactly those four arguments.
        ''' </summary>
        Public Function NotificationMailProforma(pTipoDocumento As String, pCorreos As String, pIdDocumento As String, pConsecutivo As String, pFecha As String, pEmisor As System.Data.DataTable, pNombreReceptor As String, pNombreReporte As String, id_cliente_ws As Integer, Usuario As String, ZonaHoraria As String) As Boolean Implements ValraVo.WSwolkPV.FentabexToolsService.NotificationMailProforma
            Return MyBase.Channel.NotificationMailProforma(pTipoDocumento, pCorreos, pIdDocumento, pConsecutivo, pFecha, pEmisor, pNombreReceptor, pNombreReporte, id_cliente_ws, Usuario, ZonaHoraria)
        End Function
        
        Public Function NotificationMailProformaAsync(pTipoDocumento As String, pCorreos As String, pIdDocumento As String, pConsecutivo As String, pFecha As String, pEmisor As System.Data.DataTable, pNombreReceptor As String, pNombreReporte As String, id_cliente_ws As Integer, Usuario As String, ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean) Implements ValraVo.WSwolkPV.FentabexToolsService.NotificationMailProformaAsync
            ' The Task result has the same meaning as NotificationMailProforma's Boolean. Awaiting
            ' it is the only way to learn whether the request failed in transit.
            Return MyBase.Channel.NotificationMailProformaAsync(pTipoDocumento, pCorreos, pIdDocumento, pConsecutivo, pFecha, pEmisor, pNombreReceptor, pNombreReporte, id_cliente_ws, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Has the same eleven parameters, in the same order and with the same types, as
        ''' NotificationMailProforma. Switching a caller between the two changes only the member
        ''' name, and the compiler will not flag a call made to the wrong one.
        ''' </summary>
        Public Function NotificationMailSimplificado(pTipoDocumento As String, pCorreos As String, pIdDocumento As String, pConsecutivo As String, pFecha As String, pEmisor As System.Data.DataTable, pNombreReceptor As String, pNombreReporte As String, id_cliente_ws As Integer, Usuario As String, ZonaHoraria As String) As Boolean Implements ValraVo.WSwolkPV.FentabexToolsService.NotificationMailSimplificado
            Return MyBase.Channel.NotificationMailSimplificado(pTipoDocumento, pCorreos, pIdDocumento, pConsecutivo, pFecha, pEmisor, pNombreReceptor, pNombreReporte, id_cliente_ws, Usuario, ZonaHoraria)
        End Function
        
        Public Function NotificationMailSimplificadoAsync(pTipoDocumento As String, pCorreos As String, pIdDocumento As String, pConsecutivo As String, pFecha As String, pEmisor As System.Data.DataTable, pNombreReceptor As String, pNombreReporte As String, id_cliente_ws As Integer, Usuario As String, ZonaHoraria As String) As System.Threading.Tasks.Task(Of Boolean) Implements ValraVo.WSwolkPV.FentabexToolsService.NotificationMailSimplificadoAsync
            Return MyBase.Channel.NotificationMailSimplificadoAsync(pTipoDocumento, pCorreos, pIdDocumento, pConsecutivo, pFecha, pEmisor, pNombreReceptor, pNombreReporte, id_cliente_ws, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' The whole XML text travels in the request and its Base64 form comes back. Base64 uses
        ''' four characters for every three bytes, so a document that encodes to 30,000 bytes
        ''' returns as 40,000 characters and the payload crosses the network twice.
        ''' </summary>
        Public Function XMLToBase64(XML As String) As String Implements ValraVo.WSwolkPV.FentabexToolsService.XMLToBase64
            Return MyBase.Channel.XMLToBase64(XML)
        End Function
        
        Public Function XMLToBase64Async(XML As String) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.XMLToBase64Async
            Return MyBase.Channel.XMLToBase64Async(XML)
        End Function
        
        ''' <summary>
        ''' This lookup, ObtenerDescripcionTipoDocumento and ObtenerPrefijoTipoDocumento all take
        ''' only the same type code. A caller that needs the subject, description and prefix for one
        ''' type makes three separate round trips.
        ''' </summary>
        Public Function ObtenerSubjectTipoDocumento(pTipoDocumento As String) As String Implements ValraVo.WSwolkPV.FentabexToolsService.ObtenerSubjectTipoDocumento
            Return MyBase.Channel.ObtenerSubjectTipoDocumento(pTipoDocumento)
        End Function
        
        Public Function ObtenerSubjectTipoDocumentoAsync(pTipoDocumento As String) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.ObtenerSubjectTipoDocumentoAsync
            Return MyBase.Channel.ObtenerSubjectTipoDocumentoAsync(pTipoDocumento)
        End Function
        
        ''' <summary>
        ''' With pTipoDocumento as the only input, two calls with the same code send identical
        ''' requests. Any reuse of the answer has to happen in the caller, since this class keeps
        ''' nothing.
        ''' </summary>
        Public Function ObtenerDescripcionTipoDocumento(pTipoDocumento As String) As String Implements ValraVo.WSwolkPV.FentabexToolsService.ObtenerDescripcionTipoDocumento
            Return MyBase.Channel.ObtenerDescripcionTipoDocumento(pTipoDocumento)
        End Function
        
        Public Function ObtenerDescripcionTipoDocumentoAsync(pTipoDocumento As String) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.ObtenerDescripcionTipoDocumentoAsync
            Return MyBase.Channel.ObtenerDescripcionTipoDocumentoAsync(pTipoDocumento)
        End Function
        
        ''' <summary>
        ''' VB's &amp; operator treats Nothing as an empty string, so if the reply is Nothing,
        ''' building a consecutive number as prefix &amp; number gives no error and silently gives
        ''' no prefix.
        ''' </summary>
        Public Function ObtenerPrefijoTipoDocumento(pTipoDocumento As String) As String Implements ValraVo.WSwolkPV.FentabexToolsService.ObtenerPrefijoTipoDocumento
            Return MyBase.Channel.ObtenerPrefijoTipoDocumento(pTipoDocumento)
        End Function
        
        Public Function ObtenerPrefijoTipoDocumentoAsync(pTipoDocumento As String) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.ObtenerPrefijoTipoDocumentoAsync
            Return MyBase.Channel.ObtenerPrefijoTipoDocumentoAsync(pTipoDocumento)
        End Function
        
        ''' <summary>
        ''' System.Net.Mail.Attachment is IDisposable and wraps a content stream. The caller owns
        ''' the returned object and must Dispose it, either directly or by disposing the MailMessage
        ''' it was added to.
        ''' </summary>
        Public Function GenerarReportePdf(pIdDocumento As String, pTipoDocumento As String, pConsecutivo As String, pClave As String, pFecha As String, pNombreReporte As String, pNombreArchivo As String, pCorreos As String, id_cliente_ws As Integer, Usuario As String, ZonaHoraria As String) As System.Net.Mail.Attachment Implements ValraVo.WSwolkPV.FentabexToolsService.GenerarReportePdf
            Return MyBase.Channel.GenerarReportePdf(pIdDocumento, pTipoDocumento, pConsecutivo, pClave, pFecha, pNombreReporte, pNombreArchivo, pCorreos, id_cliente_ws, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' After awaiting, dispose the Attachment exactly as for GenerarReportePdf. If the Task
        ''' faults there is no Attachment to release.
        ''' </summary>
        Public Function GenerarReportePdfAsync(pIdDocumento As String, pTipoDocumento As String, pConsecutivo As String, pClave As String, pFecha As String, pNombreReporte As String, pNombreArchivo As String, pCorreos As String, id_cliente_ws As Integer, Usuario As String, ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Net.Mail.Attachment) Implements ValraVo.WSwolkPV.FentabexToolsService.GenerarReportePdfAsync
            Return MyBase.Channel.GenerarReportePdfAsync(pIdDocumento, pTipoDocumento, pConsecutivo, pClave, pFecha, pNombreReporte, pNombreArchivo, pCorreos, id_cliente_ws, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' A Sub, so no result comes back and failure is reported only as an exception. pPagaCon
        ''' and pVuelto are Decimal, and a Double amount needs CDec under Option Strict On, because
        ''' Double to Decimal is a narrowing conversion.
        ''' </summary>
        Public Sub PrintTicketRapido(pData As System.Data.DataSet, pPagaCon As Decimal, pVuelto As Decimal, pClave As String, NombreUsuario As String, pReimpresion As Boolean, pUsuarioRegimen As String) Implements ValraVo.WSwolkPV.FentabexToolsService.PrintTicketRapido
            ' pData is a whole DataSet sent in the request, so the message grows with every table
            ' and row it holds. Past the size limits configured on the binding, the call fails.
            MyBase.Channel.PrintTicketRapido(pData, pPagaCon, pVuelto, pClave, NombreUsuario, pReimpresion, pUsuarioRegimen)
        End Sub
        
        ''' <summary>
        ''' Returns a plain Task that carries no value. Awaiting it is the only way to see an error,
        ''' and a Task that is never awaited leaves any exception unobserved.
        ''' </summary>
        Public Function PrintTicketRapidoAsync(pData As System.Data.DataSet, pPagaCon As Decimal, pVuelto As Decimal, pClave As String, NombreUsuario As String, pReimpresion As Boolean, pUsuarioRegimen As String) As System.Threading.Tasks.Task Implements ValraVo.WSwolkPV.FentabexToolsService.PrintTicketRapidoAsync
            Return MyBase.Channel.PrintTicketRapidoAsync(pData, pPagaCon, pVuelto, pClave, NombreUsuario, pReimpresion, pUsuarioRegimen)
        End Function
        
        ''' <summary>
        ''' pEstado is a Char. With Option Strict On, a String argument such as "P" does not
        ''' compile; pass the Char literal "P"c or convert with CChar.
        ''' </summary>
        Public Function SelectDocumentosRecepcionPendientes(pClienteFentabex As Integer, pEstado As Char) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectDocumentosRecepcionPendientes
            Return MyBase.Channel.SelectDocumentosRecepcionPendientes(pClienteFentabex, pEstado)
        End Function
        
        ''' <summary>
        ''' The DataSet arrives when the Task completes. Reading its Result on a UI thread blocks
        ''' that thread just as the synchronous form would.
        ''' </summary>
        Public Function SelectDocumentosRecepcionPendientesAsync(pClienteFentabex As Integer, pEstado As Char) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectDocumentosRecepcionPendientesAsync
            Return MyBase.Channel.SelectDocumentosRecepcionPendientesAsync(pClienteFentabex, pEstado)
        End Function
        
        ''' <summary>
        ''' The date bounds travel as Strings, unlike ToRfc3339String, which takes a Date, so the
        ''' caller chooses the text format. This proxy neither parses nor orders them, so a start
        ''' date after the end date reaches the service unchanged.
        ''' </summary>
        Public Function SelectDocumentosRecepcionPendientesFiltros(pClienteFentabex As Integer, pEstado As Char, Fecha_ini As String, Fecha_fin As String, documento As String, clave As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectDocumentosRecepcionPendientesFiltros
            Return MyBase.Channel.SelectDocumentosRecepcionPendientesFiltros(pClienteFentabex, pEstado, Fecha_ini, Fecha_fin, documento, clave)
        End Function
        
        Public Function SelectDocumentosRecepcionPendientesFiltrosAsync(pClienteFentabex As Integer, pEstado As Char, Fecha_ini As String, Fecha_fin As String, documento As String, clave As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectDocumentosRecepcionPendientesFiltrosAsync
            Return MyBase.Channel.SelectDocumentosRecepcionPendientesFiltrosAsync(pClienteFentabex, pEstado, Fecha_ini, Fecha_fin, documento, clave)
        End Function
        
        ''' <summary>
        ''' Answers with a String, while ConsultarEstado answers with a Char. The two replies have
        ''' different types and cannot be compared or assigned to each other without a conversion.
        ''' </summary>
        Public Function ConsultarEstadoDocumentoHaciendaRecepcion(pClave As String, id_cliente_ws As Integer, Usuario As String, ZonaHoraria As String) As String Implements ValraVo.WSwolkPV.FentabexToolsService.ConsultarEstadoDocumentoHaciendaRecepcion
            Return MyBase.Channel.ConsultarEstadoDocumentoHaciendaRecepcion(pClave, id_cliente_ws, Usuario, ZonaHoraria)
        End Function
        
        Public Function ConsultarEstadoDocumentoHaciendaRecepcionAsync(pClave As String, id_cliente_ws As Integer, Usuario As String, ZonaHoraria As String) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.ConsultarEstadoDocumentoHaciendaRecepcionAsync
            Return MyBase.Channel.ConsultarEstadoDocumentoHaciendaRecepcionAsync(pClave, id_cliente_ws, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' The quantity travels as Decimal, so a value such as 0.1 arrives exactly, without the
        ''' binary rounding a Double would add. num_documento is an Integer, which widens implicitly
        ''' from Short or Byte but needs CInt from Long.
        ''' </summary>
        Public Function EliminarLineaOrdenES(id_cliente_ws As Integer, num_documento As Integer, codigo_producto As String, nom_localizacion As String, cant As Decimal, tipo_movimiento As String, Usuario As String, ZonaHoraria As String) As String Implements ValraVo.WSwolkPV.FentabexToolsService.EliminarLineaOrdenES
            Return MyBase.Channel.EliminarLineaOrdenES(id_cliente_ws, num_documento, codigo_producto, nom_localizacion, cant, tipo_movimiento, Usuario, ZonaHoraria)
        End Function
        
        Public Function EliminarLineaOrdenESAsync(id_cliente_ws As Integer, num_documento As Integer, codigo_producto As String, nom_localizacion As String, cant As Decimal, tipo_movimiento As String, Usuario As String, ZonaHoraria As String) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.EliminarLineaOrdenESAsync
            Return MyBase.Channel.EliminarLineaOrdenESAsync(id_cliente_ws, num_documento, codigo_producto, nom_localizacion, cant, tipo_movimiento, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' The returned DataSet is rebuilt from the reply, so each call yields a new object. Edits
        ''' made to it are not sent anywhere by this class.
        ''' </summary>
        Public Function SelectUSUARIOSActivosFiltro(id_cliente_ws As Integer, nom_localizacion As String, busqueda As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectUSUARIOSActivosFiltro
            Return MyBase.Channel.SelectUSUARIOSActivosFiltro(id_cliente_ws, nom_localizacion, busqueda)
        End Function
        
        Public Function SelectUSUARIOSActivosFiltroAsync(id_cliente_ws As Integer, nom_localizacion As String, busqueda As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectUSUARIOSActivosFiltroAsync
            Return MyBase.Channel.SelectUSUARIOSActivosFiltroAsync(id_cliente_ws, nom_localizacion, busqueda)
        End Function
        
        ''' <summary>
        ''' The order here is id, search text, then location, while SelectUSUARIOSActivosFiltro
        ''' takes id, location, then search text. Both trailing parameters are Strings, so mixing up
        ''' the two orders compiles and gives wrong filters.
        ''' </summary>
        Public Function SelectProductosXubicacionOrdenesES(id_cliente_ws As Integer, busqueda As String, UsuarioUbicacion As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProductosXubicacionOrdenesES
            Return MyBase.Channel.SelectProductosXubicacionOrdenesES(id_cliente_ws, busqueda, UsuarioUbicacion)
        End Function
        
        Public Function SelectProductosXubicacionOrdenesESAsync(id_cliente_ws As Integer, busqueda As String, UsuarioUbicacion As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProductosXubicacionOrdenesESAsync
            Return MyBase.Channel.SelectProductosXubicacionOrdenesESAsync(id_cliente_ws, busqueda, UsuarioUbicacion)
        End Function
        
        ''' <summary>
        ''' TipoMovimiento is a free String that is passed through unchecked, so its spelling and
        ''' case must match what the service expects for the movement type of num_documento.
        ''' </summary>
        Public Function ProcesoImprimirOrdenesES(id_cliente_ws As Integer, num_documento As Integer, TipoMovimiento As String, Usuario As String, ZonaHoraria As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoImprimirOrdenesES
            Return MyBase.Channel.ProcesoImprimirOrdenesES(id_cliente_ws, num_documento, TipoMovimiento, Usuario, ZonaHoraria)
        End Function
        
        Public Function ProcesoImprimirOrdenesESAsync(id_cliente_ws As Integer, num_documento As Integer, TipoMovimiento As String, Usuario As String, ZonaHoraria As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoImprimirOrdenesESAsync
            Return MyBase.Channel.ProcesoImprimirOrdenesESAsync(id_cliente_ws, num_documento, TipoMovimiento, Usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Channel.ProcesarDocumentosWebJob without parentheses is still a method call, because VB
        ''' allows omitting empty argument lists. Each evaluation starts a new remote request; it
        ''' does not read a property.
        ''' </summary>
        Public Function ProcesarDocumentosWebJob() As Boolean Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesarDocumentosWebJob
            Return MyBase.Channel.ProcesarDocumentosWebJob
        End Function
        
        ''' <summary>
        ''' Parameterless like the line above. The Task's Boolean is the service's answer, and a
        ''' transport failure faults the Task.
        ''' </summary>
        Public Function ProcesarDocumentosWebJobAsync() As System.Threading.Tasks.Task(Of Boolean) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesarDocumentosWebJobAsync
            Return MyBase.Channel.ProcesarDocumentosWebJobAsync
        End Function
        
        ''' <summary>
        ''' Boolean result for a single client id. Calling it for many clients means one blocking
        ''' round trip per id unless the Async form is used and the Tasks are awaited together.
        ''' </summary>
        Public Function ProcesarEstadosDocumentosPendientesEspera(id_cliente_ws As Integer) As Boolean Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesarEstadosDocumentosPendientesEspera
            Return MyBase.Channel.ProcesarEstadosDocumentosPendientesEspera(id_cliente_ws)
        End Function
        
        Public Function ProcesarEstadosDocumentosPendientesEsperaAsync(id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of Boolean) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesarEstadosDocumentosPendientesEsperaAsync
            Return MyBase.Channel.ProcesarEstadosDocumentosPendientesEsperaAsync(id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' Written without parentheses like ProcesarDocumentosWebJob; each evaluation is a fresh
        ''' remote call with no arguments.
        ''' </summary>
        Public Function ProcesarDocumentosGSWebJob() As Boolean Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesarDocumentosGSWebJob
            Return MyBase.Channel.ProcesarDocumentosGSWebJob
        End Function
        
        Public Function ProcesarDocumentosGSWebJobAsync() As System.Threading.Tasks.Task(Of Boolean) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesarDocumentosGSWebJobAsync
            Return MyBase.Channel.ProcesarDocumentosGSWebJobAsync
        End Function
        
        ''' <summary>
        ''' Takes only the client id. Whether the check changes anything is decided by the service,
        ''' and only the Boolean reply is visible here.
        ''' </summary>
        Public Function VerificarEstadosDocumentosGS(id_cliente_ws As Integer) As Boolean Implements ValraVo.WSwolkPV.FentabexToolsService.VerificarEstadosDocumentosGS
            Return MyBase.Channel.VerificarEstadosDocumentosGS(id_cliente_ws)
        End Function
        
        Public Function VerificarEstadosDocumentosGSAsync(id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of Boolean) Implements ValraVo.WSwolkPV.FentabexToolsService.VerificarEstadosDocumentosGSAsync
            Return MyBase.Channel.VerificarEstadosDocumentosGSAsync(id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' Unlike most query members, this one returns a DataTable rather than a DataSet, so there
        ''' is no Tables collection to index; callers read Rows directly.
        ''' </summary>
        Public Function SelectClientesConDGTPendientes() As System.Data.DataTable Implements ValraVo.WSwolkPV.FentabexToolsService.SelectClientesConDGTPendientes
            Return MyBase.Channel.SelectClientesConDGTPendientes
        End Function
        
        Public Function SelectClientesConDGTPendientesAsync() As System.Threading.Tasks.Task(Of System.Data.DataTable) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectClientesConDGTPendientesAsync
            Return MyBase.Channel.SelectClientesConDGTPendientesAsync
        End Function
        
        ''' <summary>
        ''' Parameterless query, so every call sends an identical request and returns a fresh
        ''' DataSet built from the reply.
        ''' </summary>
        Public Function SelectPlanesFentabex() As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectPlanesFentabex
            Return MyBase.Channel.SelectPlanesFentabex
        End Function
        
        Public Function SelectPlanesFentabexAsync() As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectPlanesFentabexAsync
            Return MyBase.Channel.SelectPlanesFentabexAsync
        End Function
        
        ''' <summary>
        ''' CodPlan is passed unchanged. Leading or trailing spaces and letter case reach the
        ''' service exactly as typed.
        ''' </summary>
        Public Function SelectPlanesFentabexFiltro(CodPlan As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectPlanesFentabexFiltro
            Return MyBase.Channel.SelectPlanesFentabexFiltro(CodPlan)
        End Function
        
        Public Function SelectPlanesFentabexFiltroAsync(CodPlan As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectPlanesFentabexFiltroAsync
            Return MyBase.Channel.SelectPlanesFentabexFiltroAsync(CodPlan)
        End Function
        
        ''' <summary>
        ''' Takes the client id only and returns a DataSet. Pair it with ActualizarPlanClienteWS to
        ''' read the plan before and after a change.
        ''' </summary>
        Public Function SelectPlanClienteWS(id_cliente_ws As Integer) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectPlanClienteWS
            Return MyBase.Channel.SelectPlanClienteWS(id_cliente_ws)
        End Function
        
        Public Function SelectPlanClienteWSAsync(id_cliente_ws As Integer) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectPlanClienteWSAsync
            Return MyBase.Channel.SelectPlanClienteWSAsync(id_cliente_ws)
        End Function
        
        ''' <summary>
        ''' Changes state on the service and reports the outcome as a String. If the call times out
        ''' on this side, the update may still have been applied, because a proxy cannot tell
        ''' whether a timed-out request was processed.
        ''' </summary>
        Public Function ActualizarPlanClienteWS(id_cliente_ws As Integer, codPlan As String, usuario As String, ZonaHoraria As String) As String Implements ValraVo.WSwolkPV.FentabexToolsService.ActualizarPlanClienteWS
            Return MyBase.Channel.ActualizarPlanClienteWS(id_cliente_ws, codPlan, usuario, ZonaHoraria)
        End Function
        
        Public Function ActualizarPlanClienteWSAsync(id_cliente_ws As Integer, codPlan As String, usuario As String, ZonaHoraria As String) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.ActualizarPlanClienteWSAsync
            Return MyBase.Channel.ActualizarPlanClienteWSAsync(id_cliente_ws, codPlan, usuario, ZonaHoraria)
        End Function
        
        ''' <summary>
        ''' Identifies the sale by vid_facturaPV and id_cliente_ws instead of sending a DataSet as
        ''' PrintTicketRapido does, so the request stays small whatever the size of the ticket.
        ''' </summary>
        Public Function PrintTicketRapidoWeb(id_cliente_ws As Integer, vid_facturaPV As Integer, NombreUsuario As String, pPagaCon As Decimal, pVuelto As Decimal, pClave As String, pReimpresion As Boolean, pUsuarioRegimen As String, pPedidoExpress As String) As String Implements ValraVo.WSwolkPV.FentabexToolsService.PrintTicketRapidoWeb
            Return MyBase.Channel.PrintTicketRapidoWeb(id_cliente_ws, vid_facturaPV, NombreUsuario, pPagaCon, pVuelto, pClave, pReimpresion, pUsuarioRegimen, pPedidoExpress)
        End Function
        
        Public Function PrintTicketRapidoWebAsync(id_cliente_ws As Integer, vid_facturaPV As Integer, NombreUsuario As String, pPagaCon As Decimal, pVuelto As Decimal, pClave As String, pReimpresion As Boolean, pUsuarioRegimen As String, pPedidoExpress As String) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.PrintTicketRapidoWebAsync
            Return MyBase.Channel.PrintTicketRapidoWebAsync(id_cliente_ws, vid_facturaPV, NombreUsuario, pPagaCon, pVuelto, pClave, pReimpresion, pUsuarioRegimen, pPedidoExpress)
        End Function
        
        ''' <summary>
        ''' pReimpresion is the only Boolean, so a caller can tell a first print from a reprint only
        ''' through this flag; the proxy does not track which tickets were printed before.
        ''' </summary>
        Public Function PrintTicketEnvioPedidoWeb(id_cliente_ws As Integer, usuarioUbicacion As String, nombreUsuario As String, vid_facturaPV As Integer, id_mesa As Integer, pReimpresion As Boolean, pPedidoExpress As String) As String Implements ValraVo.WSwolkPV.FentabexToolsService.PrintTicketEnvioPedidoWeb
            Return MyBase.Channel.PrintTicketEnvioPedidoWeb(id_cliente_ws, usuarioUbicacion, nombreUsuario, vid_facturaPV, id_mesa, pReimpresion, pPedidoExpress)
        End Function
        
        Public Function PrintTicketEnvioPedidoWebAsync(id_cliente_ws As Integer, usuarioUbicacion As String, nombreUsuario As String, vid_facturaPV As Integer, id_mesa As Integer, pReimpresion As Boolean, pPedidoExpress As String) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.PrintTicketEnvioPedidoWebAsync
            Return MyBase.Channel.PrintTicketEnvioPedidoWebAsync(id_cliente_ws, usuarioUbicacion, nombreUsuario, vid_facturaPV, id_mesa, pReimpresion, pPedidoExpress)
        End Function
        
        ''' <summary>
        ''' Same as PrintTicketEnvioPedidoWeb but with ZonaHoraria inserted before pPedidoExpress,
        ''' and it returns Boolean instead of String. Both are Strings, so adding ZonaHoraria at the
        ''' end of a copied call swaps them without a compile error.
        ''' </summary>
        Public Function PrintTicketEnvioPedidoWebEnCola(id_cliente_ws As Integer, usuarioUbicacion As String, nombreUsuario As String, vid_facturaPV As Integer, id_mesa As Integer, pReimpresion As Boolean, ZonaHoraria As String, pPedidoExpress As String) As Boolean Implements ValraVo.WSwolkPV.FentabexToolsService.PrintTicketEnvioPedidoWebEnCola
            Return MyBase.Channel.PrintTicketEnvioPedidoWebEnCola(id_cliente_ws, usuarioUbicacion, nombreUsuario, vid_facturaPV, id_mesa, pReimpresion, ZonaHoraria, pPedidoExpress)
        End Function
        
        Public Function PrintTicketEnvioPedidoWebEnColaAsync(id_cliente_ws As Integer, usuarioUbicacion As String, nombreUsuario As String, vid_facturaPV As Integer, id_mesa As Integer, pReimpresion As Boolean, ZonaHoraria As String, pPedidoExpress As String) As System.Threading.Tasks.Task(Of Boolean) Implements ValraVo.WSwolkPV.FentabexToolsService.PrintTicketEnvioPedidoWebEnColaAsync
            Return MyBase.Channel.PrintTicketEnvioPedidoWebEnColaAsync(id_cliente_ws, usuarioUbicacion, nombreUsuario, vid_facturaPV, id_mesa, pReimpresion, ZonaHoraria, pPedidoExpress)
        End Function
        
        ''' <summary>
        ''' Thirteen parameters. pUsuarioRegimen comes before pReimpresion here, but after it in
        ''' PrintTicketRapidoWeb; the String and Boolean types make Option Strict catch that swap.
        ''' The final two Decimals, pPagaCon and pVuelto, would swap silently.
        ''' </summary>
        Public Function PrintTicketEnvioFacturaWebEnCola(id_cliente_ws As Integer, usuarioUbicacion As String, nombreUsuario As String, vid_facturaPV As Integer, id_mesa As Integer, pUsuarioRegimen As String, pReimpresion As Boolean, ZonaHoraria As String, pPedidoExpress As String, usuario_impresora As String, claveHacienda As String, pPagaCon As Decimal, pVuelto As Decimal) As Boolean Implements ValraVo.WSwolkPV.FentabexToolsService.PrintTicketEnvioFacturaWebEnCola
            Return MyBase.Channel.PrintTicketEnvioFacturaWebEnCola(id_cliente_ws, usuarioUbicacion, nombreUsuario, vid_facturaPV, id_mesa, pUsuarioRegimen, pReimpresion, ZonaHoraria, pPedidoExpress, usuario_impresora, claveHacienda, pPagaCon, pVuelto)
        End Function
        
        Public Function PrintTicketEnvioFacturaWebEnColaAsync(id_cliente_ws As Integer, usuarioUbicacion As String, nombreUsuario As String, vid_facturaPV As Integer, id_mesa As Integer, pUsuarioRegimen As String, pReimpresion As Boolean, ZonaHoraria As String, pPedidoExpress As String, usuario_impresora As String, claveHacienda As String, pPagaCon As Decimal, pVuelto As Decimal) As System.Threading.Tasks.Task(Of Boolean) Implements ValraVo.WSwolkPV.FentabexToolsService.PrintTicketEnvioFacturaWebEnColaAsync
            Return MyBase.Channel.PrintTicketEnvioFacturaWebEnColaAsync(id_cliente_ws, usuarioUbicacion, nombreUsuario, vid_facturaPV, id_mesa, pUsuarioRegimen, pReimpresion, ZonaHoraria, pPedidoExpress, usuario_impresora, claveHacienda, pPagaCon, pVuelto)
        End Function
        
        ''' <summary>
        ''' nroDocumento is an Integer. A document number held as a String needs CInt, and the
        ''' conversion throws before any request is sent if the text is not numeric.
        ''' </summary>
        Public Function PrintProformaWeb(id_cliente_ws As Integer, nroDocumento As Integer, NombreUsuario As String) As String Implements ValraVo.WSwolkPV.FentabexToolsService.PrintProformaWeb
            Return MyBase.Channel.PrintProformaWeb(id_cliente_ws, nroDocumento, NombreUsuario)
        End Function
        
        Public Function PrintProformaWebAsync(id_cliente_ws As Integer, nroDocumento As Integer, NombreUsuario As String) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.PrintProformaWebAsync
            Return MyBase.Channel.PrintProformaWebAsync(id_cliente_ws, nroDocumento, NombreUsuario)
        End Function
        
        ''' <summary>
        ''' Parameterless catalog query. Every call costs a full round trip even when the answer has
        ''' not changed, since nothing is kept between calls.
        ''' </summary>
        Public Function SelectTiposExoneraciones() As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectTiposExoneraciones
            Return MyBase.Channel.SelectTiposExoneraciones
        End Function
        
        Public Function SelectTiposExoneracionesAsync() As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectTiposExoneracionesAsync
            Return MyBase.Channel.SelectTiposExoneracionesAsync
        End Function
        
        ''' <summary>
        ''' Same shape as SelectTiposExoneraciones: no arguments and a DataSet reply rebuilt on each
        ''' call.
        ''' </summary>
        Public Function SelectCondicionesImpuestoRecepcion() As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectCondicionesImpuestoRecepcion
            Return MyBase.Channel.SelectCondicionesImpuestoRecepcion
        End Function
        
        Public Function SelectCondicionesImpuestoRecepcionAsync() As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectCondicionesImpuestoRecepcionAsync
            Return MyBase.Channel.SelectCondicionesImpuestoRecepcionAsync
        End Function
        
        ''' <summary>
        ''' Has the same signature, Integer then two Strings, as SelectProrrataCompraFiltros.
        ''' Calling one instead of the other compiles and returns a different DataSet with no
        ''' warning.
        ''' </summary>
        Public Function SelectProrrataPreeliminarFiltros(pClienteFentabex As Integer, Fecha_ini As String, Fecha_fin As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProrrataPreeliminarFiltros
            Return MyBase.Channel.SelectProrrataPreeliminarFiltros(pClienteFentabex, Fecha_ini, Fecha_fin)
        End Function
        
        Public Function SelectProrrataPreeliminarFiltrosAsync(pClienteFentabex As Integer, Fecha_ini As String, Fecha_fin As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProrrataPreeliminarFiltrosAsync
            Return MyBase.Channel.SelectProrrataPreeliminarFiltrosAsync(pClienteFentabex, Fecha_ini, Fecha_fin)
        End Function
        
        ''' <summary>
        ''' The date range follows the same String rules as
        ''' SelectDocumentosRecepcionPendientesFiltros: no parsing and no ordering check in the
        ''' proxy.
        ''' </summary>
        Public Function SelectProrrataCompraFiltros(pClienteFentabex As Integer, Fecha_ini As String, Fecha_fin As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProrrataCompraFiltros
            Return MyBase.Channel.SelectProrrataCompraFiltros(pClienteFentabex, Fecha_ini, Fecha_fin)
        End Function
        
        Public Function SelectProrrataCompraFiltrosAsync(pClienteFentabex As Integer, Fecha_ini As String, Fecha_fin As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectProrrataCompraFiltrosAsync
            Return MyBase.Channel.SelectProrrataCompraFiltrosAsync(pClienteFentabex, Fecha_ini, Fecha_fin)
        End Function
        
        ''' <summary>
        ''' Parameterless and returns a DataSet, unlike ConsultarTipoCambioBCCRAsync, which returns
        ''' nothing. Read this result to learn what the service reports.
        ''' </summary>
        Public Function VerificarConsultaTipoCambioBCCR() As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.VerificarConsultaTipoCambioBCCR
            Return MyBase.Channel.VerificarConsultaTipoCambioBCCR
        End Function
        
        Public Function VerificarConsultaTipoCambioBCCRAsync() As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.VerificarConsultaTipoCambioBCCRAsync
            Return MyBase.Channel.VerificarConsultaTipoCambioBCCRAsync
        End Function
        
        ''' <summary>
        ''' Despite the Async suffix, this member is a blocking Sub: the calling thread waits for
        ''' the call to finish and gets no value back. Its Task-returning form is
        ''' ConsultarTipoCambioBCCRAsyncAsync.
        ''' </summary>
        Public Sub ConsultarTipoCambioBCCRAsync() Implements ValraVo.WSwolkPV.FentabexToolsService.ConsultarTipoCambioBCCRAsync
            MyBase.Channel.ConsultarTipoCambioBCCRAsync
        End Sub
        
        ''' <summary>
        ''' Returns a plain Task. Awaiting it is the only way to learn that the remote call failed,
        ''' since no value comes back.
        ''' </summary>
        Public Function ConsultarTipoCambioBCCRAsyncAsync() As System.Threading.Tasks.Task Implements ValraVo.WSwolkPV.FentabexToolsService.ConsultarTipoCambioBCCRAsyncAsync
            Return MyBase.Channel.ConsultarTipoCambioBCCRAsyncAsync
        End Function
        
        ''' <summary>
        ''' pClienteFentabex is Nullable(Of Integer). Passing Nothing sends no value, which is
        ''' distinct from sending 0, and a plain Integer argument widens to it implicitly.
        ''' </summary>
        Public Function SelectDocumentosEnviadosFiltros(pClienteFentabex As System.Nullable(Of Integer), documento As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectDocumentosEnviadosFiltros
            Return MyBase.Channel.SelectDocumentosEnviadosFiltros(pClienteFentabex, documento)
        End Function
        
        Public Function SelectDocumentosEnviadosFiltrosAsync(pClienteFentabex As System.Nullable(Of Integer), documento As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectDocumentosEnviadosFiltrosAsync
            Return MyBase.Channel.SelectDocumentosEnviadosFiltrosAsync(pClienteFentabex, documento)
        End Function
        
        ''' <summary>
        ''' Parameterless query returning a new DataSet from each reply. Repeated calls are separate
        ''' requests.
        ''' </summary>
        Public Function ConsultarParametrosSoporte() As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.ConsultarParametrosSoporte
            Return MyBase.Channel.ConsultarParametrosSoporte
        End Function
        
        Public Function ConsultarParametrosSoporteAsync() As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.ConsultarParametrosSoporteAsync
            Return MyBase.Channel.ConsultarParametrosSoporteAsync
        End Function
        
        ''' <summary>
        ''' identificacion_cliente is a String and is sent exactly as given, so formatting
        ''' differences such as dashes or spaces reach the service unchanged.
        ''' </summary>
        Public Function SelectEstadosCuentasClientesPV(id_cliente_ws As Integer, identificacion_cliente As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectEstadosCuentasClientesPV
            Return MyBase.Channel.SelectEstadosCuentasClientesPV(id_cliente_ws, identificacion_cliente)
        End Function
        
        Public Function SelectEstadosCuentasClientesPVAsync(id_cliente_ws As Integer, identificacion_cliente As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectEstadosCuentasClientesPVAsync
            Return MyBase.Channel.SelectEstadosCuentasClientesPVAsync(id_cliente_ws, identificacion_cliente)
        End Function
        
        ''' <summary>
        ''' Seven parameters, six of them Strings, with pSubject and pMensaje next to each other.
        ''' Swapping them compiles, so named arguments help here.
        ''' </summary>
        Public Function EnviarMailNotificacion(pCorreos As String, id_cliente_ws As Integer, pFecha As String, pNombreReceptor As String, pSubject As String, pMensaje As String, pCopiaCorreo As String) As Boolean Implements ValraVo.WSwolkPV.FentabexToolsService.EnviarMailNotificacion
            Return MyBase.Channel.EnviarMailNotificacion(pCorreos, id_cliente_ws, pFecha, pNombreReceptor, pSubject, pMensaje, pCopiaCorreo)
        End Function
        
        Public Function EnviarMailNotificacionAsync(pCorreos As String, id_cliente_ws As Integer, pFecha As String, pNombreReceptor As String, pSubject As String, pMensaje As String, pCopiaCorreo As String) As System.Threading.Tasks.Task(Of Boolean) Implements ValraVo.WSwolkPV.FentabexToolsService.EnviarMailNotificacionAsync
            Return MyBase.Channel.EnviarMailNotificacionAsync(pCorreos, id_cliente_ws, pFecha, pNombreReceptor, pSubject, pMensaje, pCopiaCorreo)
        End Function
        
        ''' <summary>
        ''' Shares its first five parameters, in order, with EnviarMailNotificacion, then takes
        ''' numidentificacion and pObservaciones, with pCopiaCorreo last in both. A False result is
        ''' the service's answer; a delivery problem in transit raises an exception instead.
        ''' </summary>
        Public Function EnviarEstadoCuentaCliente(pCorreos As String, id_cliente_ws As Integer, pFecha As String, pNombreReceptor As String, pSubject As String, numidentificacion As String, pObservaciones As String, pCopiaCorreo As String) As Boolean Implements ValraVo.WSwolkPV.FentabexToolsService.EnviarEstadoCuentaCliente
            Return MyBase.Channel.EnviarEstadoCuentaCliente(pCorreos, id_cliente_ws, pFecha, pNombreReceptor, pSubject, numidentificacion, pObservaciones, pCopiaCorreo)
        End Function
        
        Public Function EnviarEstadoCuentaClienteAsync(pCorreos As String, id_cliente_ws As Integer, pFecha As String, pNombreReceptor As String, pSubject As String, numidentificacion As String, pObservaciones As String, pCopiaCorreo As String) As System.Threading.Tasks.Task(Of Boolean) Implements ValraVo.WSwolkPV.FentabexToolsService.EnviarEstadoCuentaClienteAsync
            Return MyBase.Channel.EnviarEstadoCuentaClienteAsync(pCorreos, id_cliente_ws, pFecha, pNombreReceptor, pSubject, numidentificacion, pObservaciones, pCopiaCorreo)
        End Function
        
        ''' <summary>
        ''' Returns a DataSet for one identificacion. ConsultarRegimenEnHacienda takes the same
        ''' argument, so needing both pieces of data means two round trips.
        ''' </summary>
        Public Function ConsultarDatosPadronHacienda(identificacion As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.ConsultarDatosPadronHacienda
            Return MyBase.Channel.ConsultarDatosPadronHacienda(identificacion)
        End Function
        
        Public Function ConsultarDatosPadronHaciendaAsync(identificacion As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.ConsultarDatosPadronHaciendaAsync
            Return MyBase.Channel.ConsultarDatosPadronHaciendaAsync(identificacion)
        End Function
        
        ''' <summary>
        ''' Answers with a String rather than a DataSet, so any meaning in the text is left to the
        ''' caller to interpret.
        ''' </summary>
        Public Function ConsultarRegimenEnHacienda(identificacion As String) As String Implements ValraVo.WSwolkPV.FentabexToolsService.ConsultarRegimenEnHacienda
            Return MyBase.Channel.ConsultarRegimenEnHacienda(identificacion)
        End Function
        
        Public Function ConsultarRegimenEnHaciendaAsync(identificacion As String) As System.Threading.Tasks.Task(Of String) Implements ValraVo.WSwolkPV.FentabexToolsService.ConsultarRegimenEnHaciendaAsync
            Return MyBase.Channel.ConsultarRegimenEnHaciendaAsync(identificacion)
        End Function
        
        ''' <summary>
        ''' Parameterless query. The whole DataSet comes in one reply, so its size drives how long
        ''' the blocking form holds the calling thread.
        ''' </summary>
        Public Function ConsultarImagenesCarrusel() As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.ConsultarImagenesCarrusel
            Return MyBase.Channel.ConsultarImagenesCarrusel
        End Function
        
        Public Function ConsultarImagenesCarruselAsync() As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.ConsultarImagenesCarruselAsync
            Return MyBase.Channel.ConsultarImagenesCarruselAsync
        End Function
        
        ''' <summary>
        ''' Takes the client id and user name and returns a DataSet. The user name is sent without
        ''' trimming or case changes.
        ''' </summary>
        Public Function SelectUsuario(id_cliente_ws As Integer, usuario As String) As System.Data.DataSet Implements ValraVo.WSwolkPV.FentabexToolsService.SelectUsuario
            Return MyBase.Channel.SelectUsuario(id_cliente_ws, usuario)
        End Function
        
        Public Function SelectUsuarioAsync(id_cliente_ws As Integer, usuario As String) As System.Threading.Tasks.Task(Of System.Data.DataSet) Implements ValraVo.WSwolkPV.FentabexToolsService.SelectUsuarioAsync
            Return MyBase.Channel.SelectUsuarioAsync(id_cliente_ws, usuario)
        End Function
        
        ''' <summary>
        ''' linkReset is passed through verbatim, so whatever text the caller builds is what the
        ''' service receives. The Boolean is the service's answer, and a transport failure throws
        ''' instead of returning False.
        ''' </summary>
        Public Function ResetearPasswordUsuario(id_cliente_ws As Integer, usuario As String, linkReset As String) As Boolean Implements ValraVo.WSwolkPV.FentabexToolsService.ResetearPasswordUsuario
            Return MyBase.Channel.ResetearPasswordUsuario(id_cliente_ws, usuario, linkReset)
        End Function
        
        Public Function ResetearPasswordUsuarioAsync(id_cliente_ws As Integer, usuario As String, linkReset As String) As System.Threading.Tasks.Task(Of Boolean) Implements ValraVo.WSwolkPV.FentabexToolsService.ResetearPasswordUsuarioAsync
            Return MyBase.Channel.ResetearPasswordUsuarioAsync(id_cliente_ws, usuario, linkReset)
        End Function
        
        ''' <summary>
        ''' tipo_documento is the TipoDocumentoElectronico enum; with Option Strict On an Integer
        ''' must be converted with CType. porcentaje_IVA is Decimal: an Integer such as 13 widens
        ''' without a cast, but a Double literal such as 13.0 needs CDec or the D suffix, as in 13D.
        ''' </summary>
        Public Function ProcesoDocumentoRecepcionAutomatica(id_cliente_ws As Integer, nro_documento As Integer, sucursal As String, nro_terminal As String, nom_localizacion As String, tipo_documento As ValraVo.WSwolkPV.TipoDocumentoElectronico, tipo_mensaje As String, mensaje As String, usuario_sucursal As String, usuario_terminal As String, usuario As String, fecha_emision As String, es_gasto As Boolean, condicion_impuesto As String, porcentaje_IVA As Decimal) As System.Data.DataTable Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoDocumentoRecepcionAutomatica
            Return MyBase.Channel.ProcesoDocumentoRecepcionAutomatica(id_cliente_ws, nro_documento, sucursal, nro_terminal, nom_localizacion, tipo_documento, tipo_mensaje, mensaje, usuario_sucursal, usuario_terminal, usuario, fecha_emision, es_gasto, condicion_impuesto, porcentaje_IVA)
        End Function
        
        ''' <summary>
        ''' Same fifteen arguments and rules as ProcesoDocumentoRecepcionAutomatica. The DataTable
        ''' arrives only when the Task completes.
        ''' </summary>
        Public Function ProcesoDocumentoRecepcionAutomaticaAsync(id_cliente_ws As Integer, nro_documento As Integer, sucursal As String, nro_terminal As String, nom_localizacion As String, tipo_documento As ValraVo.WSwolkPV.TipoDocumentoElectronico, tipo_mensaje As String, mensaje As String, usuario_sucursal As String, usuario_terminal As String, usuario As String, fecha_emision As String, es_gasto As Boolean, condicion_impuesto As String, porcentaje_IVA As Decimal) As System.Threading.Tasks.Task(Of System.Data.DataTable) Implements ValraVo.WSwolkPV.FentabexToolsService.ProcesoDocumentoRecepcionAutomaticaAsync
            Return MyBase.Channel.ProcesoDocumentoRecepcionAutomaticaAsync(id_cliente_ws, nro_documento, sucursal, nro_terminal, nom_localizacion, tipo_documento, tipo_mensaje, mensaje, usuario_sucursal, usuario_terminal, usuario, fecha_emision, es_gasto, condicion_impuesto, porcentaje_IVA)
        End Function
        
        ''' <summary>
        ''' The last three parameters are Strings, so pTipoDocumento, pSucursal and pTerminal can be
        ''' swapped without a compile error.
        ''' </summary>
        Public Function ActualizaConsecutivoDocumento(pIdClienteWs As Integer, pTipoDocumento As String, pSucursal As String, pTerminal As String) As Boolean Implements ValraVo.WSwolkPV.FentabexToolsService.ActualizaConsecutivoDocumento
            Return MyBase.Channel.ActualizaConsecutivoDocumento(pIdClienteWs, pTipoDocumento, pSucursal, pTerminal)
        End Function
        
        Public Function ActualizaConsecutivoDocumentoAsync(pIdClienteWs As Integer, pTipoDocumento As String, pSucursal As String, pTerminal As String) As System.Threading.Tasks.Task(Of Boolean) Implements ValraVo.WSwolkPV.FentabexToolsService.ActualizaConsecutivoDocumentoAsync
            Return MyBase.Channel.ActualizaConsecutivoDocumentoAsync(pIdClienteWs, pTipoDocumento, pSucursal, pTerminal)
        End Function
        
        ''' <summary>
        ''' pStatusCode and pError are sent separately, and this proxy does not derive one from the
        ''' other, so the caller keeps them consistent. pIdDocumento is an Integer here but a String
        ''' in NotificationMail, so carrying an id between them needs CStr or CInt.
        ''' </summary>
        Public Function RegistrarRespuestaHacienda(pClienteFentabex As Integer, pIdDocumento As Integer, pStatusCode As Integer, pLocation As String, pXErrorCause As String, pError As Boolean, pCodigoUsuario As String) As Boolean Implements ValraVo.WSwolkPV.FentabexToolsService.RegistrarRespuestaHacienda
            Return MyBase.Channel.RegistrarRespuestaHacienda(pClienteFentabex, pIdDocumento, pStatusCode, pLocation, pXErrorCause, pError, pCodigoUsuario)
        End Function
        
        Public Function RegistrarRespuestaHaciendaAsync(pClienteFentabex As Integer, pIdDocumento As Integer, pStatusCode As Integer, pLocation As String, pXErrorCause As String, pError As Boolean, pCodigoUsuario As String) As System.Threading.Tasks.Task(Of Boolean) Implements ValraVo.WSwolkPV.FentabexToolsService.RegistrarRespuestaHaciendaAsync
            Return MyBase.Channel.RegistrarRespuestaHaciendaAsync(pClienteFentabex, pIdDocumento, pStatusCode, pLocation, pXErrorCause, pError, pCodigoUsuario)
        End Function
        
        ''' <summary>
        ''' pIdDocumento is an Integer, and pClave and pCodigoUsuario are adjacent Strings that
        ''' could be swapped without a compile error. The call blocks the calling thread until the
        ''' Boolean reply arrives.
        ''' </summary>
        Public Function RegistrarResquestConsultaRecepcion(pClienteFentabex As Integer, pIdDocumento As Integer, pClave As String, pCodigoUsuario As String) As Boolean Implements ValraVo.WSwolkPV.FentabexToolsService.RegistrarResquestConsultaRecepcion
            Return MyBase.Channel.RegistrarResquestConsultaRecepcion(pClienteFentabex, pIdDocumento, pClave, pCodigoUsuario)
        End Function
        
    End Class
    
End Namespace
