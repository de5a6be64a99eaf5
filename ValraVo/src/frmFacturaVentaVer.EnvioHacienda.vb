' Handles the invoice-view form's actions for sending the invoice to Hacienda through the shared
' web-service client, refreshing its Hacienda status, and reversing a recorded payment. The send
' handler checks the current sucursal/terminal, the emitter parameters and the payment state, then
' asks the service for the document's key and status and starts asynchronous processing with that
' key. The returned status decides which buttons stay enabled. The status-refresh handler reuses
' the key the send handler stores in vverClaveHacienda. Clicking a row in the payments grid fills
' id_pago, the amount and the payment method, which the reverse handler later sends to the service
' before it reloads the invoice and payment history.
Imports Newtonsoft.Json
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.ServiceModel

Partial Public Class frmFacturaVentaVer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sends only when the sucursal and terminal on the invoice match the logged-in user's, the
    ''' button is enabled, and the service reports no missing emitter parameters.
    ''' </summary>
    Private Sub btEnviarHacienda_Click(sender As Object, e As EventArgs) Handles btEnviarHacienda.Click
        Dim _svc As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Dim parametrosRequeridosFacturacion As String
        Dim habilitarEnvioAutomatico As Boolean
        Dim copiarCorreo As Boolean
        Dim dr_hacienda As Dictionary(Of String, String)
        Dim correoFactura As String = String.Empty
        Dim nombreReceptor As String
        Dim datosEmisor As DataTable

        Try

            ' Both values are compared as plain strings, so "1" and "001" count as different. A
            ' mismatch in either value stops the handler before any service call.
            If txtsucursal.Text <> VariablesLocales.UsuarioSucursal Or txtterminal.Text <> VariablesLocales.UsuarioTerminal Then
                MsgBox("Solamente el mismo usuario que hizo la factura puede Reenviarla a Hacienda")
                Exit Sub

            End If

            If btEnviarHacienda.Enabled = False Then
                MsgBox("El Boton esta desabilitado")
                Exit Sub
            End If
            habilitarEnvioAutomatico = True

            If Not PagoguardadoP Then
                If Utils.ValidacionesCreditoFacturaActivas() Then
                    habilitarEnvioAutomatico = False
                End If
            End If

            parametrosRequeridosFacturacion = _svc.ValidarDatosHacienda(VariablesLocales.id_cliente_ws)
            datosEmisor = _svc.ObtenerDatosEmisor(VariablesLocales.id_cliente_ws)

            If parametrosRequeridosFacturacion = String.Empty Then
                If habilitarEnvioAutomatico Then
                    ' The copy address goes first, and for a named client the client's email is
                    ' appended after a comma, e.g. copy "a@x" and client "b@y" give "a@x,b@y".
                    ' With no copy address, the client's email is used alone. For "CLIENTE
                    ' GENERICO" only the copy address is used, or an empty string if there is
                    ' none.
                    If txtcopiaCorreo.Text <> String.Empty Then
                        correoFactura = txtcopiaCorreo.Text
                        copiarCorreo = True
                    End If

                    If txtnombreCliente.Text = "CLIENTE GENERICO" Then
                        nombreReceptor = "Cliente"
                    Else
                        If copiarCorreo Then
                            If vCorreoCliente <> String.Empty Then
                                correoFactura = correoFactura & "," & vCorreoCliente
                            End If
                        Else
                            correoFactura = vCorreoCliente
                        End If

                        nombreReceptor = txtnombreCliente.Text
                    End If

                    ' Sucursal and terminal are left-padded with zeros to 3 and 5 digits, e.g. "7"
                    ' becomes "007" and "00007". "01" is passed as the document type in both
                    ' calls. The dictionary must contain "Clave" and "Estado", and its key feeds
                    ' the processing call, so this request must come first.
                    dr_hacienda = _svc.ObtenerClaveFacturaYEstado(VariablesLocales.id_cliente_ws, txtDocu.Text, "01", VariablesLocales.UsuarioSucursal.PadLeft(3, "0"c), VariablesLocales.UsuarioTerminal.PadLeft(5, "0"c), String.Empty, String.Empty, correoFactura, datosEmisor, nombreReceptor, VariablesLocales.ZonaHoraria, VariablesLocales.Usuario)
                    ' The asynchronous call is started but not awaited. The status shown below
                    ' therefore comes from the earlier synchronous request, not from this
                    ' processing.
                    _svc.ProcesarDocHaciendaSFAsync(VariablesLocales.id_cliente_ws, txtDocu.Text, "01", VariablesLocales.UsuarioSucursal.PadLeft(3, "0"c), VariablesLocales.UsuarioTerminal.PadLeft(5, "0"c), String.Empty, String.Empty, correoFactura, nombreReceptor, dr_hacienda("Clave"), VariablesLocales.ZonaHoraria, VariablesLocales.Usuario, True)

                    ' Key and status are kept in form fields so that the status-refresh handler
                    ' can query later.
                    vverEstadoHacienda = dr_hacienda("Estado")
                    vverClaveHacienda = dr_hacienda("Clave")
                    ' The label is updated only when a key came back and the status is one of the
                    ' listed final or interim states. The refresh button appears only for the
                    ' interim ones.
                    If vverClaveHacienda <> String.Empty Then
                        Select Case vverEstadoHacienda
                            Case "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"
                                lblHacienda.Text = "Clave: " & vverClaveHacienda & Environment.NewLine & "Estado: " & vverEstadoHacienda
                                lblHacienda.Visible = True

                        End Select
                        Select Case vverEstadoHacienda
                            Case "RECIBIDO", "PROCESANDO", "CONSULTANDO"
                                Btn_actualziar_estado.Visible = True
                        End Select
                    End If

                    ' This block runs even when the key is empty. ENVIANDO, FIRMANDO and
                    ' unrecognised states leave send and ticket enabled for a retry. Only ACEPTADO
                    ' enables email. Every other listed state disables all three buttons.
                    Select Case dr_hacienda("Estado")
                        Case "RECIBIDO", "PROCESANDO"
                            btEnviarHacienda.Enabled = False
                            btnTicketHacienda.Enabled = False
                            btnenviaremail.Enabled = False

                        Case "ACEPTADO"
                            btEnviarHacienda.Enabled = False
                            btnTicketHacienda.Enabled = False
                            btnenviaremail.Enabled = True

                        Case "RECHAZADO"
                            btEnviarHacienda.Enabled = False
                            btnTicketHacienda.Enabled = False
                            btnenviaremail.Enabled = False

                        Case "ERROR"
                            btEnviarHacienda.Enabled = False
                            btnTicketHacienda.Enabled = False
                            btnenviaremail.Enabled = False

                        Case "CONSULTANDO"
                            btEnviarHacienda.Enabled = False
                            btnTicketHacienda.Enabled = False
                            btnenviaremail.Enabled = False

                        Case "ENVIANDO", "FIRMANDO"
                            btEnviarHacienda.Enabled = True
                            btnTicketHacienda.Enabled = True
                            btnenviaremail.Enabled = False

                        ' Any other status, including an empty one, also shows an error message.
                        Case Else
                            btEnviarHacienda.Enabled = True
                            btnTicketHacienda.Enabled = True
                            btnenviaremail.Enabled = False

                            MessageBox.Show("No se puede enviar la factura a Hacienda, por favor intentar de nuevamente.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Select
                Else
                    ' Answering Yes hands over to the emit handler with the same sender and
                    ' arguments.
                    If (MessageBox.Show("Debe realizar algún pago antes de enviar a Hacienda. ¿Desea hacerlo ahora?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes) Then
                        btnEmitir_Click(sender, e)
                    End If
                End If
            Else
                MsgBox("No se puede enviar la factura a Hacienda, se presentaron las siguientes inconsistencias:" & Environment.NewLine & Environment.NewLine & parametrosRequeridosFacturacion & Environment.NewLine & Environment.NewLine &
                       "Acceder a la opción del Menú: Utilidades/Configuraciones/Parámetros Sistema/Parámetros Empresa  para ingresar los datos requeridos." & Environment.NewLine &
                       "Estos cambios solo los puede realizar el administrador del sistema.")
            End If

        Catch ex As TimeoutException
            ' On timeout, fault or communication failure the form is hidden and the shared client
            ' is aborted, so later calls through FentabexToolsServiceClientInstance depend on how
            ' that instance handles an aborted client.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            _svc.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            _svc.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            _svc.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Queries the current status with the stored key, passing Substring(29, 2) and Substring(21,
    ''' 20) slices of it as separate arguments. The key therefore needs at least 41 characters. Any
    ''' exception ends the handler with no message and leaves the label and button as they were.
    ''' </summary>
    Private Sub Btn_actualziar_estado_Click(sender As Object, e As EventArgs) Handles Btn_actualziar_estado.Click
        Dim _svc As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Dim vEstadoDocumento As String
        Dim sTemp1 As String

        Try
            vEstadoDocumento = _svc.ConsultarEstadoDocumentoHacienda(txtDocu.Text, vverClaveHacienda.Substring(29, 2), vverClaveHacienda, vverClaveHacienda.Substring(21, 20), VariablesLocales.id_cliente_ws, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
            lblHacienda.Text = "Clave: " & vverClaveHacienda & Environment.NewLine & "Estado: " & vEstadoDocumento.ToUpper

            ' The refresh button stays visible only while the upper-cased status is still interim.
            sTemp1 = vEstadoDocumento.ToUpper
            Select Case sTemp1
                Case "RECIBIDO", "PROCESANDO", "CONSULTANDO"
                    Btn_actualziar_estado.Visible = True
                Case Else
                    Btn_actualziar_estado.Visible = False
            End Select


        Catch ex As Exception

        End Try

    End Sub

    Private Sub frmFacturaVentaVer_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Registers the shared filter for the whole application's message loop each time this form
        ' loads.
        Application.AddMessageFilter(VariablesLocales._ButtonLogger)

    End Sub

    ''' <summary>
    ''' Reads the clicked row only when an "Id Pago" column exists and the row's id is nonzero. The
    ''' three fields keep their last values until another valid row is clicked.
    ''' </summary>
    Private Sub DGVHistorypagos_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVHistorypagos.CellClick
        If DGVHistorypagos.CurrentCell Is Nothing Then Exit Sub
        Dim currRowIx As Integer = DGVHistorypagos.CurrentCell.RowIndex
        Dim currRow As DataGridViewRow
        currRow = DGVHistorypagos.Rows(currRowIx)

        If DGVHistorypagos.Columns.Contains("Id Pago") AndAlso currRow.Cells("Id Pago").Value <> 0 Then
            id_pago = currRow.Cells("Id Pago").Value
            montoPagoLineaSeleccionada = currRow.Cells("Monto Abono / Pago").Value
            formaPagoNombre = currRow.Cells("Medio Pago").Value

            ' Only rows with a positive amount can be reversed, so zero or negative amounts leave
            ' the button disabled.
            btnReversarPago.Enabled = montoPagoLineaSeleccionada > 0

        End If
    End Sub

    Private Sub btnReversarPago_Click(sender As Object, e As EventArgs) Handles btnReversarPago.Click

        Dim _svc As WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Dim DSMaestroFacturas As DataSet
        Dim autorizadoCambio As Boolean = False

        Try
            ' Role "03" must request authorization. If the authorizer's role is still "03"
            ' afterwards, the action is refused. All other roles proceed directly.
            If VariablesLocales.UsuarioRol = "03" Then
                Utils.SolicitarAutorizacionAccion("TipoAutorizacionCambioPrecioFactura")

                If VariablesLocales.UsuarioRolAutorizador = "03" Then
                    MsgBox("No tienes los permisos suficientes para realizar esta acción.")
                    autorizadoCambio = False
                Else
                    autorizadoCambio = True
                End If
            Else
                autorizadoCambio = True
            End If

            If autorizadoCambio Then

                ' The selected amount is sent negated, e.g. 5000 becomes -5000, with the
                ' description "REVERSO PAGO NRO: " plus the payment id. The totals are parsed with
                ' CDec from the labels, so those labels must hold numeric text.
                DSMaestroFacturas = _svc.ProcesoReversarPagoFacturaCliente(VariablesLocales.id_cliente_ws, vConsultaFacturaPV, id_pago, vcedulaTipo, vcedulaCliente, VariablesLocales.UsuarioSucursal, VariablesLocales.UsuarioTerminal, VariablesLocales.UsuarioUbicacion, formaPagoNombre, txtnombreCliente.Text, txtCondicionVenta.SelectedValue, txtplazocredito.SelectedValue, txtmondeda.SelectedValue, TipoCambioActual, CDec(lbltotaltotal.Text), CDec(lblmontoPE.Text), -montoPagoLineaSeleccionada, "REVERSO PAGO NRO: " & id_pago, VariablesLocales.ZonaHoraria, VariablesLocales.Usuario)

                ' A failure is recognised by a non-empty ErrorMessage in the first table's first
                ' row. On success, the invoice and history are reloaded and the button is disabled
                ' until a row is selected again.
                If DSMaestroFacturas.Tables(0).Columns.Contains("ErrorMessage") AndAlso DSMaestroFacturas.Tables(0).Rows(0)("ErrorMessage") <> "" Then
                    MsgBox(DSMaestroFacturas.Tables(0).Rows(0)("ErrorMessage"))
                    Exit Sub
                Else
                    MsgBox("Procesado Correctamente")
                    traerDatosVerFactura()
                    CargarHistoricoPagos()
                    btnReversarPago.Enabled = False
                End If
            End If

        Catch ex As TimeoutException
            ' Same handling as the send handler: the form is hidden and the shared client is
            ' aborted.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            _svc.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            _svc.Abort()
        Catch ex As ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            Me.Hide()
            _svc.Abort()
        End Try

    End Sub

End Class
