' Sets up the main menu form. On load it decides which menu entries each role can see or use,
' based on the role code, the connection mode and settings read through a shared web-service
' client. It also starts up to three timers for background work. One timer polls a remote print
' queue, prints each pending text and either deletes the entry or records an error. The others
' report user interaction and check that the session is still active, closing the form when there
' is no access id. Timeout, fault and communication failures abort the shared client instance.
Imports System.Management
Imports System.Security.Cryptography
Imports FontAwesome.Sharp
Imports System.Web.Script.Serialization
Imports Microsoft.Win32

Partial Public Class MenuPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Guard flag for the print-queue worker: 0 means idle and 1 means a run is in progress. It is
    ''' only changed through Interlocked, so a timer tick and a finishing task never see a
    ''' half-written value.
    ''' </summary>
    Private colaImpresionEnProceso As Integer = 0

    ''' <summary>
    ''' vCodRol starts empty. Unless it is assigned before Load runs, CargarOpcionesMenu matches no
    ''' role case, and only the connection-mode rules apply.
    ''' </summary>
    Public Sub New()
        vCodRol = ""
        timer = New System.Timers.Timer()
        conexionActiva = True
        InitializeComponent()
    End Sub

    Private Sub CategoriasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CategoriasToolStripMenuItem.Click
        Dim frmCateg As New frmCategorias()

        frmCateg.Show()
    End Sub

    ''' <summary>
    ''' Asks the service for the client's value of the given configuration key and treats any
    ''' non-empty string as "configured". For example, if "ISW" comes back as "", the result is
    ''' False and the touch panel menu is hidden.
    ''' </summary>
    Private Function ValidarVisibleOpcionesMenuConfigCliente(ByVal Configuracion As String) As Boolean
        ' The shared client is captured before the Try so the Catch blocks can abort the same
        ' instance after a failed call.
        Dim instancia As ValraVo.WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim opcion As String = FentabexToolsServiceClientInstance.Instancia.SelectFormaEnvioHacienda(id_cliente_ws, Configuracion)

            If opcion = "" Then '--Si no tiene una configuración definida
                Return False
            Else
                Return True
            End If

        Catch ex As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            instancia.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            instancia.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            instancia.Abort()
        End Try
    End Function

    ''' <summary>
    ''' Fetches the company's attribute/value table and looks for the row whose atributo is
    ''' RecepcionAutomaticaDocumentosPorEmail. It returns True only when that row's value equals
    ''' valorHabilitante exactly.
    ''' </summary>
    Private Function ValidarVisibleOpcionesMenuConfigCliente(ByVal Configuracion As String, valorHabilitante As String) As Boolean
        Dim instancia As ValraVo.WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim valorConfiguracion = ""
            Dim DTConfigEmpresa As DataTable = instancia.ObtenerDatosEmpresa(id_cliente_ws).Tables(0)

            ' Rows with a null atributo are skipped. If several rows match, the last one wins
            ' because valorConfiguracion is overwritten on each match.
            For Each FilaConfig As DataRow In DTConfigEmpresa.Rows
                If Not IsDBNull(FilaConfig("atributo")) Then
                    If FilaConfig("atributo") = "RecepcionAutomaticaDocumentosPorEmail" Then
                        valorConfiguracion = FilaConfig("valor")
                    End If
                End If
            Next

            ' A missing row and an empty value both give False. For example, a value of "False"
            ' compared against "True" also gives False.
            If valorConfiguracion = "" Then '--Si no tiene una configuración definida
                Return False
            ElseIf valorConfiguracion = valorHabilitante Then
                Return True
            Else
                Return False
            End If
        Catch ex As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            instancia.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            instancia.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            instancia.Abort()
        End Try
    End Function

    ''' <summary>
    ''' Returns True when the client has no active contracted events, that is, when the first table
    ''' has zero rows. The caller then hides the event-scheduling entry. A caught failure returns
    ''' False, so that entry is left as it was.
    ''' </summary>
    Private Function ValidarVisibleOpcionesMenuActivoBoleteria() As Boolean
        Dim instancia As ValraVo.WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            '--Activar o Desactivar Evento --
            Dim eventos = FentabexToolsServiceClientInstance.Instancia.SelectEventosContratoFentabexActivos(id_cliente_ws)

            If eventos.Tables(0).Rows.Count > 0 Then
                Return False
            Else
                Return True
            End If
        Catch ex As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            instancia.Abort()
        Catch ex As ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            instancia.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            instancia.Abort()
        End Try
    End Function

    ''' <summary>
    ''' Applies per-role Enabled/Visible settings first, then the connection-mode rules. The later
    ''' rules can hide entries that a role had enabled, so the offline rules must stay after the
    ''' Select. Any role code other than "01" to "05" changes nothing in the Select.
    ''' </summary>
    Private Sub CargarOpcionesMenu(ByVal CodRol As String)
        Select Case CodRol
            Case "01" 'Administrador
                CLIENTESToolStripMenuItem.Enabled = True
                FACTURARToolStripMenuItem.Enabled = True
                INVENTARIOSToolStripMenuItem.Enabled = True
                PROVEDDORESToolStripMenuItem.Enabled = True
                UtilidadesToolStripMenuItem.Enabled = True
                UsuariosConectadosToolStripMenuItem.Enabled = True

                ' Administrator and supervisor both query the service for the touch panel,
                ' email-received documents and event scheduling. Each check is a separate remote
                ' call.
                If ValidarVisibleOpcionesMenuConfigCliente("ISW") Then 'Para Validar si tiene definido el servicio
                    PANELTACTILToolStripMenuItem.Visible = True
                Else
                    PANELTACTILToolStripMenuItem.Visible = False
                End If

                ' This check only ever sets the entry visible. When the setting is off, the entry
                ' keeps whatever visibility it already had.
                If ValidarVisibleOpcionesMenuConfigCliente("RecepcionAutomaticaDocumentosPorEmail", "True") Then 'Solo se activa si la config del cliente lo habilita
                    DocumentosRecibidosCorreoToolStripMenuItem.Visible = True
                End If

                If ValidarVisibleOpcionesMenuActivoBoleteria() = True Then
                    ProgramaciónEventosToolStripMenuItem.Visible = False
                End If
            Case "02" 'Supervisor
                CLIENTESToolStripMenuItem.Enabled = True
                FACTURARToolStripMenuItem.Enabled = True
                INVENTARIOSToolStripMenuItem.Enabled = True
                PROVEDDORESToolStripMenuItem.Enabled = True
                UtilidadesToolStripMenuItem.Enabled = False

                If ValidarVisibleOpcionesMenuConfigCliente("ISW") Then 'Para Validar si tiene definido el servicio
                    PANELTACTILToolStripMenuItem.Visible = True
                Else
                    PANELTACTILToolStripMenuItem.Visible = False
                End If

                If ValidarVisibleOpcionesMenuConfigCliente("RecepcionAutomaticaDocumentosPorEmail", "True") Then 'Solo se activa si la config del cliente lo habilita
                    DocumentosRecibidosCorreoToolStripMenuItem.Visible = True
                End If

                If ValidarVisibleOpcionesMenuActivoBoleteria() = True Then
                    ProgramaciónEventosToolStripMenuItem.Visible = False
                End If
            ' The invoicing role gets no email-received documents check, so that entry keeps its
            ' existing visibility.
            Case "03" 'Facturador
                CLIENTESToolStripMenuItem.Enabled = False
                FACTURARToolStripMenuItem.Enabled = True
                INVENTARIOSToolStripMenuItem.Enabled = False
                PROVEDDORESToolStripMenuItem.Enabled = False
                UtilidadesToolStripMenuItem.Enabled = False

                If ValidarVisibleOpcionesMenuConfigCliente("ISW") Then 'Para Validar si tiene definido el servicio
                    PANELTACTILToolStripMenuItem.Visible = True
                Else
                    PANELTACTILToolStripMenuItem.Visible = False
                End If

                If ValidarVisibleOpcionesMenuActivoBoleteria() = True Then
                    ProgramaciónEventosToolStripMenuItem.Visible = False
                End If
            ' The cashier role hides the touch panel and event scheduling without calling the
            ' service, and disables the cash, expense, payment and inventory sub-entries.
            Case "04" 'Cajero
                CajaToolStripMenuItem.Enabled = False
                CajaToolStripMenuItem1.Enabled = False
                GastosToolStripMenuItem.Enabled = False
                PagoFacturasPendientesToolStripMenuItem.Enabled = False
                PagarFacturaPendienteToolStripMenuItem1.Enabled = False
                CobrosVencidosToolStripMenuItem.Enabled = False
                AbonosFacturasCreditoToolStripMenuItem1.Enabled = False
                PagosVencidosToolStripMenuItem.Enabled = False
                AbonosFacturasCreditoToolStripMenuItem.Enabled = False
                PagarFacturaPendienteToolStripMenuItem.Enabled = False
                PlantillaClasicaToolStripMenuItem.Enabled = False
                PantallaCodigoVariablesToolStripMenuItem.Enabled = False
                PantallaTáctilToolStripMenuItem.Enabled = False
                ConsultaPreciosToolStripMenuItem.Enabled = False
                FACTURARToolStripMenuItem.Enabled = True
                INVENTARIOSToolStripMenuItem.Enabled = True
                UbicacionesToolStripMenuItem.Enabled = False
                LocalizacionesToolStripMenuItem.Enabled = False
                EntradasSalidasToolStripMenuItem.Enabled = False
                ReportesInventarioToolStripMenuItem.Enabled = False
                ReporteMovimientosToolStripMenuItem.Enabled = False
                PROVEDDORESToolStripMenuItem.Enabled = True
                UtilidadesToolStripMenuItem.Enabled = True
                PANELTACTILToolStripMenuItem.Visible = False

                ImpServicioToolStripMenuItem.Enabled = False
                ImpServicioRelaciónVentaVendedorToolStripMenuItem.Enabled = False

                ProgramaciónEventosToolStripMenuItem.Visible = False
            ' Identical to the cashier role except for the pending-payment, overdue-collection and
            ' credit-payment entries, which are enabled here.
            Case "05" 'Cajero Pagos
                CajaToolStripMenuItem.Enabled = False
                CajaToolStripMenuItem1.Enabled = False
                GastosToolStripMenuItem.Enabled = False
                PagoFacturasPendientesToolStripMenuItem.Enabled = True
                PagarFacturaPendienteToolStripMenuItem1.Enabled = True
                CobrosVencidosToolStripMenuItem.Enabled = True
                AbonosFacturasCreditoToolStripMenuItem1.Enabled = True
                PagosVencidosToolStripMenuItem.Enabled = True
                AbonosFacturasCreditoToolStripMenuItem.Enabled = True
                PagarFacturaPendienteToolStripMenuItem.Enabled = True
                PlantillaClasicaToolStripMenuItem.Enabled = False
                PantallaCodigoVariablesToolStripMenuItem.Enabled = False
                PantallaTáctilToolStripMenuItem.Enabled = False
                ConsultaPreciosToolStripMenuItem.Enabled = False
                FACTURARToolStripMenuItem.Enabled = True
                INVENTARIOSToolStripMenuItem.Enabled = True
                UbicacionesToolStripMenuItem.Enabled = False
                LocalizacionesToolStripMenuItem.Enabled = False
                EntradasSalidasToolStripMenuItem.Enabled = False
                ReportesInventarioToolStripMenuItem.Enabled = False
                ReporteMovimientosToolStripMenuItem.Enabled = False
                PROVEDDORESToolStripMenuItem.Enabled = True
                UtilidadesToolStripMenuItem.Enabled = True
                PANELTACTILToolStripMenuItem.Visible = False

                ImpServicioToolStripMenuItem.Enabled = False
                ImpServicioRelaciónVentaVendedorToolStripMenuItem.Enabled = False

                ProgramaciónEventosToolStripMenuItem.Visible = False
        End Select

        ' Both offline and slow-connection modes expose the contingency menu. Only full offline
        ' mode also hides the online-dependent items below.
        If ModoConexion = "SINCONEXION" Or ModoConexion = "CONEXIONLENTA" Then
            ContingenciasToolStripMenuItem.Visible = True
        End If

        If ModoConexion = "SINCONEXION" Then
            ' Hiding MenuStrip1 and the separators removes the whole main strip in offline mode,
            ' regardless of what the role case enabled.
            INVENTARIOSToolStripMenuItem.Visible = False
            CLIENTESToolStripMenuItem.Visible = False
            PROVEDDORESToolStripMenuItem.Visible = False
            PANELTACTILToolStripMenuItem.Visible = False

            CrearFacturaToolStripMenuItem.Visible = False
            ConsultaDocHaciendaToolStripMenuItem.Visible = False
            CajaToolStripMenuItem1.Visible = False
            ClientesToolStripMenuItem1.Visible = False
            NCNotasCreditoToolStripMenuItem2.Visible = False
            NDNotasDébitoToolStripMenuItem.Visible = False
            ProformasCotizacionesToolStripMenuItem.Visible = False
            PersonalToolStripMenuItem.Visible = False
            CajaToolStripMenuItem.Visible = False
            MantenimientosToolStripMenuItem.Visible = False
            ReportesToolStripMenuItem.Visible = False
            GastosToolStripMenuItem.Visible = False
            TiendaVirtualToolStripMenuItem.Visible = False
            SolicitarAyudaToolStripMenuItem.Visible = False
            MenuClientes.Visible = False
            MenuProveedores.Visible = False
            MenuInventarios.Visible = False
            MenuStrip1.Visible = False
            ToolStripSeparator13.Visible = False
            ToolStripSeparator15.Visible = False
            ToolStripSeparator9.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Reads the HabilitarProcesoColaImpresion company parameter. Only the exact string "True"
    ''' turns on queue printing for this branch.
    ''' </summary>
    Private Sub VerificarColaImpresion()
        Dim instancia As ValraVo.WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            VerificarColaImpresionSucursal = IIf(FentabexToolsServiceClientInstance.Instancia.ObtenerParametroEmpresaPorClave(id_cliente_ws, "HabilitarProcesoColaImpresion") = "True", True, False)
        Catch ex As System.TimeoutException
            instancia.Abort()
        Catch ex As ServiceModel.FaultException
            instancia.Abort()
        Catch ex As ServiceModel.CommunicationException
            instancia.Abort()
        End Try

        If VerificarColaImpresionSucursal Then
            ' The setting is in seconds and the timer needs milliseconds. For example, 5 seconds
            ' becomes an interval of 5000.
            Timer3.Interval = SegundosColaImpresionSucursal * 1000
            AddHandler Timer3.Tick, AddressOf ProcesarColaImpresion
            Timer3.Start()
        End If
    End Sub

    ''' <summary>
    ''' Timer3 tick handler. CompareExchange sets the flag from 0 to 1 and returns the old value, so
    ''' a nonzero result means a previous run is still going. In that case this tick does nothing,
    ''' which keeps slow printing from stacking up overlapping runs.
    ''' </summary>
    Private Sub ProcesarColaImpresion(sender As Object, e As EventArgs)
        Dim instancia As ValraVo.WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            If System.Threading.Interlocked.CompareExchange(colaImpresionEnProceso, 1, 0) <> 0 Then
                Return
            End If
            ' The printing runs on a thread-pool task so the UI thread is not blocked by service
            ' calls or printer output.
            Task.Run(
                Sub()  'run async func parallely
                    Try
                        ' With no access id, nothing is printed, but the Finally still clears the
                        ' flag so later ticks can run.
                        If Not String.IsNullOrEmpty(IdAcceso) Then
                            Call ImpresionCola()
                        End If
                    Finally
                        ' Clearing the flag in Finally ensures that an exception inside
                        ' ImpresionCola cannot leave the queue locked for every later tick.
                        System.Threading.Interlocked.Exchange(colaImpresionEnProceso, 0)
                    End Try
                End Sub)
        Catch ex As System.TimeoutException
            instancia.Abort()
        Catch ex As ServiceModel.FaultException
            instancia.Abort()
        Catch ex As ServiceModel.CommunicationException
            instancia.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Pulls pending jobs for the user's location in two calls. The first call's dataset is read as
    ''' three tables: general, invoice and payment jobs. The second call returns new-invoice jobs.
    ''' The four lists are printed in that order.
    ''' </summary>
    Private Sub ImpresionCola()
        Try
            Dim instancia As ValraVo.WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim DTQueue As DataSet = instancia.SelectPendientesImpresionColaEstado(id_cliente_ws, UsuarioUbicacion, "")
            Dim DTQueueInvoice As DataSet = instancia.SelectFacturasPendientesImpresionColaEstado(id_cliente_ws, UsuarioUbicacion, "")
            Dim colaImpresora As DataTable = DTQueue.Tables(0)
            Dim colaImpresoraFacturas As DataTable = DTQueue.Tables(1)
            Dim colaImpresoraPagos As DataTable = DTQueue.Tables(2)
            Dim DTQueueNewInvoice As DataTable = DTQueueInvoice.Tables(0)

            ImprimirColaEnImpresora(colaImpresora)
            ImprimirColaEnImpresora(colaImpresoraFacturas)
            ImprimirColaEnImpresora(colaImpresoraPagos)
            ImprimirFacturaColaEnImpresora(DTQueueNewInvoice)

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Prints each queued text on the printer named in its row. A successful print deletes the
    ''' entry from the queue. A failed print, or an exception, records an ERROR status with a
    ''' message. That entry stays on the server and is not removed.
    ''' </summary>
    Private Sub ImprimirColaEnImpresora(ByVal colaImpresora As DataTable)
        Dim instancia As ValraVo.WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        For Each registro As DataRow In colaImpresora.Rows
            ' The Try is per row, so one failing job does not stop the remaining rows from
            ' printing.
            Try
                If Utils.ImprimirTexto(registro("texto_impresion"), registro("IMPRESORA")) Then
                    instancia.EliminarPendientesImpresionCola(id_cliente_ws, UsuarioUbicacion, registro("id_impresion_cola"), Usuario, ZonaHoraria)
                Else
                    instancia.ProcesoPendienteImpresionColas(id_cliente_ws, registro("id_facturaPV"), UsuarioUbicacion, registro("IMPRESORA"), registro("texto_impresion"), "ERROR", "Hubo un error al intentar imprimir.", registro("id_impresion_cola"), Usuario, ZonaHoraria)
                End If
            Catch ex As Exception
                instancia.ProcesoPendienteImpresionColas(id_cliente_ws, registro("id_facturaPV"), UsuarioUbicacion, registro("IMPRESORA"), registro("texto_impresion"), "ERROR", "Error Excepcion: " & ex.Message, registro("id_impresion_cola"), Usuario, ZonaHoraria)
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Same flow as ImprimirColaEnImpresora, but it uses the invoice-specific service calls to
    ''' delete or mark the job.
    ''' </summary>
    Private Sub ImprimirFacturaColaEnImpresora(ByVal colaImpresora As DataTable)
        Dim instancia As ValraVo.WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        For Each registro As DataRow In colaImpresora.Rows
            Try
                If Utils.ImprimirTexto(registro("texto_impresion"), registro("IMPRESORA")) Then
                    instancia.EliminarFacturasPendientesImpresionCola(id_cliente_ws, UsuarioUbicacion, registro("id_impresion_cola"), Usuario, ZonaHoraria)
                Else
                    instancia.ProcesoFacturaPendienteImpresionColas(id_cliente_ws, registro("id_facturaPV"), UsuarioUbicacion, registro("IMPRESORA"), registro("texto_impresion"), "ERROR", "Hubo un error al intentar imprimir.", registro("id_impresion_cola"), Usuario, ZonaHoraria)
                End If
            Catch ex As Exception
                instancia.ProcesoFacturaPendienteImpresionColas(id_cliente_ws, registro("id_facturaPV"), UsuarioUbicacion, registro("IMPRESORA"), registro("texto_impresion"), "ERROR", "Error Excepcion: " & ex.Message, registro("id_impresion_cola"), Usuario, ZonaHoraria)
            End Try
        Next
    End Sub

    ''' <summary>
    ''' The interval setting is in minutes. For example, 5 minutes becomes 5 × 60 × 1000 = 300000
    ''' ms.
    ''' </summary>
    Private Sub VerificarRegistroInteraccionUsuario()
        If ReportarInteraccionUsuario Then
            Timer1.Interval = MinutosParaReportarInteraccion * 60 * 1000
            AddHandler Timer1.Tick, AddressOf RegistrarInteraccionUsuario
            Timer1.Start()
        End If
    End Sub

    ''' <summary>
    ''' Timer1 tick handler. It sends the interaction report from a thread-pool task so a slow
    ''' service call does not freeze the form.
    ''' </summary>
    Private Sub RegistrarInteraccionUsuario(sender As Object, e As EventArgs)
        Dim instancia As ValraVo.WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim instanciaTarea As ValraVo.WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Task.Run(
                Sub() 'run async func parallely
                    instanciaTarea.RegistraInteraccionUsuario(IdAcceso, FentabexToolsServiceClientInstance.Instancia)
                End Sub)
        Catch ex As System.TimeoutException
            instancia.Abort()
        Catch ex As ServiceModel.FaultException
            instancia.Abort()
        Catch ex As ServiceModel.CommunicationException
            instancia.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Timer2 tick handler. It is attached with a parameterless signature, which VB's relaxed
    ''' delegate conversion allows. While an access id exists, it asks the service to confirm the
    ''' session. Otherwise it closes the session and then the form.
    ''' </summary>
    Private Sub ProcesoVerificarSesionActiva()
        Dim instancia As ValraVo.WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim instanciaTarea As ValraVo.WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Task.Run(
                Sub() 'run async func parallely
                    If IdAcceso <> "" Then
                        instanciaTarea.VerificarSesionActiva(id_cliente_ws, UsuarioUbicacion, IdAcceso, FentabexToolsServiceClientInstance.Instancia)
                    Else
                        instanciaTarea.CerrarSesion()
                        ' The task runs off the UI thread, so Close is queued back to the form's
                        ' thread with BeginInvoke instead of being called directly.
                        Me.BeginInvoke(New System.Windows.Forms.MethodInvoker(AddressOf Me.Close))
                    End If
                End Sub)
        Catch ex As System.TimeoutException
            instancia.Abort()
        Catch ex As ServiceModel.FaultException
            instancia.Abort()
        Catch ex As ServiceModel.CommunicationException
            instancia.Abort()
        End Try
    End Sub

    Private Sub VerificarSesionActiva()
        If VariablesLocales.VerificarSesionActiva Then
            ' The setting is in minutes and is converted to milliseconds. For example, 10 minutes
            ' becomes 600000 ms.
            Timer2.Interval = MinutosRangoVerificarSesionActiva * 60 * 1000
            AddHandler Timer2.Tick, AddressOf ProcesoVerificarSesionActiva
            Timer2.Start()
        End If
    End Sub

    ''' <summary>
    ''' Load order: the power-mode handler and local connection data come first. The timers start
    ''' only when the mode is not SINCONEXION, since they all call the service. Menu visibility is
    ''' applied afterwards.
    ''' </summary>
    Private Sub MenuPrincipal_Load(sender As Object, e As EventArgs) Handles Me.Load
        AddHandler SystemEvents.PowerModeChanged, AddressOf OnPowerModeChange
        Windows.Forms.Application.RemoveMessageFilter(_ButtonLogger)
        CargarDatosParaConexionLocal()
        Displaynotify()

        If ModoConexion <> "SINCONEXION" Then
            VerificarSesionActiva()
            VerificarRegistroInteraccionUsuario()
            VerificarColaImpresion()
        End If

        CargarOpcionesMenu(vCodRol)

        Dim logoCliente As String = VariablesLocales.logoEmpresaCliente

        Dim myWebClient As New Net.WebClient
        If logoCliente <> "" Then
            ' The client logo is downloaded synchronously from the URL in logoEmpresaCliente and
            ' decoded from memory. An empty value skips the download and leaves the default image.
            Dim bmp As Bitmap = Image.FromStream(New IO.MemoryStream(myWebClient.DownloadData(logoCliente)))
            logoempresaclientes.Image = bmp
        End If

        ' The title bar shows the connected user, the client id, the location, the branch and the
        ' terminal, so the active session can be identified on screen.
        Me.Text = "Menú Principal | Fentabex Punto de Venta Electronico V 9.0.3 |  Usuario Conectado: " & Usuario & " Cliente Fentabex ID: " & id_cliente_ws.ToString & " Ubicación: " & UsuarioUbicacion & " Sucursal: " & UsuarioSucursal & " Terminal: " & UsuarioTerminal
        Utils.GestionarCreditos()
    End Sub

    Private Sub UnidadMedidaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UnidadMedidaToolStripMenuItem.Click
        Dim frmUni As New frmUnidadMedida()

        frmUni.Show()
    End Sub
End Class
