' Handles the buttons that print a divided invoice, submit it to Hacienda as a ticket or as an
' invoice, email it to the customer and open a new division window, plus the customer name field's
' Leave event. Every action except opening a new division first decides whether payment counts as
' saved: it does unless PagoguardadoP is False while credit-invoice validations are active, and
' when it doesn't the user is offered btnGuardarEmitir_Click instead. Both submit handlers follow
' one path: validate issuer data, ask the service for the key and state of id_facturaPVNueva,
' start processing with that key, then store key and state in vverClaveHacienda and
' vverEstadoHacienda and enable or disable buttons by state. btnImprimir_Click later reads
' vverClaveHacienda and lblHacienda's text to choose the ticket layout.
Imports System.Data.SqlClient
Imports System.ServiceModel
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Partial Public Class frmDividirCuentaFactura
    Inherits System.Windows.Forms.Form

    Private Sub btnImprimir_Click(sender As Object, e As EventArgs) Handles btnImprimir.Click
        Dim cliente = FentabexToolsServiceClientInstance.Instancia
        ' Rechecked in code, so a direct call of this handler while the button is disabled still
        ' does nothing beyond the message.
        If btnImprimir.Enabled = False Then
            MsgBox("El Boton esta desabilitado")
            Exit Sub
        End If
        ' Payment counts as saved unless both conditions hold; for example PagoguardadoP False
        ' with credit validations inactive still prints.
        Dim PagoGuardado As Boolean = True
        If Me.PagoguardadoP = False Then
            If Utils.ValidacionesCreditoFacturaActivas() = True Then
                PagoGuardado = False
            End If
        End If
        If PagoGuardado = True Then
            ' Expects the returned dataset to contain a table named "Table6"; that table is
            ' removed before printing, so neither print routine receives it.
            Dim dsFactura As DataSet = cliente.ObtenerInformacionFactura(VariablesLocales.id_cliente_ws, id_facturaPVNueva)
            Dim tablaAbono = dsFactura.Tables("Table6")
            dsFactura.Tables.Remove(tablaAbono)
            ' lblHacienda still holding its designer text means no submit handler has written a
            ' key and state into it, so the plain ticket is printed; once it reads "Clave: ...",
            ' the fast ticket carrying vverClaveHacienda is used.
            If lblHacienda.Text = "lblHacienda" Then
                Utils.PrintTicket(dsFactura, vPagaConLocal, vVueltoLocal, False)
            Else
                Utils.PrintTicketRapido(dsFactura, vPagaConLocal, vVueltoLocal, vverClaveHacienda, False)
            End If
        Else
            ' With unsaved payment nothing is printed; answering Yes runs btnGuardarEmitir_Click
            ' with the same sender and arguments.
            Dim sms
            sms = MessageBox.Show("Debe realizar algún pago antes de Imprimir. ¿Desea hacerlo ahora?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            'Si la respuesta es Yes:
            If sms = Windows.Forms.DialogResult.Yes Then
                btnGuardarEmitir_Click(sender, e)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Submits the current division as a ticket (ConstTiquete), passing empty strings for the email
    ''' list and the customer name.
    ''' </summary>
    Private Sub btnTicketHacienda_Click(sender As Object, e As EventArgs) Handles btnTicketHacienda.Click
        Dim cliente = FentabexToolsServiceClientInstance.Instancia
        Try

            If btnTicketHacienda.Enabled = False Then
                MsgBox("El Boton esta desabilitado")
                Exit Sub
            End If
            Dim PagoGuardado As Boolean = True
            If Me.PagoguardadoP = False Then
                If Utils.ValidacionesCreditoFacturaActivas() = True Then
                    PagoGuardado = False
                End If
            End If

            ' Issuer data is validated and fetched before the payment result is used; only an
            ' empty inconsistency string allows submission, and any other text is shown to the
            ' user as received.
            Dim inconsistencias As String = cliente.ValidarDatosHacienda(VariablesLocales.id_cliente_ws)
            Dim dtDatosEmisor As DataTable = cliente.ObtenerDatosEmisor(VariablesLocales.id_cliente_ws)

            If inconsistencias = String.Empty Then
                If PagoGuardado = True Then

                    ' Branch and terminal are left-padded with "0" to 3 and 5 characters, e.g.
                    ' branch "7" becomes "007" and terminal "12" becomes "00012"; the same padded
                    ' values go to both service calls. The returned dictionary must hold both
                    ' "Clave" and "Estado", which the rest of the method reads by key.
                    Dim dtcodigo_retorno As Dictionary(Of String, String) = cliente.ObtenerClaveFacturaYEstado(VariablesLocales.id_cliente_ws, id_facturaPVNueva, ConstTiquete, VariablesLocales.UsuarioSucursal.PadLeft(3, "0"), VariablesLocales.UsuarioTerminal.PadLeft(5, "0"), String.Empty, String.Empty, String.Empty, dtDatosEmisor, String.Empty, VariablesLocales.ZonaHoraria, VariablesLocales.Usuario)

                    ' Processing is started with the key just obtained; the call's return value is
                    ' not used, so the label and buttons below depend only on the state returned
                    ' by ObtenerClaveFacturaYEstado.
                    cliente.ProcesarDocHaciendaSFAsync(VariablesLocales.id_cliente_ws, id_facturaPVNueva, ConstTiquete, VariablesLocales.UsuarioSucursal.PadLeft(3, "0"), VariablesLocales.UsuarioTerminal.PadLeft(5, "0"), String.Empty, String.Empty, String.Empty, String.Empty, dtcodigo_retorno("Clave"), VariablesLocales.ZonaHoraria, VariablesLocales.Usuario, True)

                    ' Kept on the form so btnImprimir_Click can print the key on the fast ticket.
                    vverClaveHacienda = dtcodigo_retorno("Clave")
                    vverEstadoHacienda = dtcodigo_retorno("Estado")

                    ' The label changes only for a non-empty key in one of these six states;
                    ' ENVIANDO, FIRMANDO or an unknown state leave its earlier text, and with it
                    ' the print layout choice.
                    If vverClaveHacienda <> String.Empty Then
                        Select Case vverEstadoHacienda
                            Case "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"
                                lblHacienda.Text = "Clave: " + vverClaveHacienda + Environment.NewLine + "Estado: " + vverEstadoHacienda
                                lblHacienda.Visible = True

                        End Select
                    End If

                    ' These six states disable both submit buttons, blocking another submission
                    ' from this form; ENVIANDO, FIRMANDO and any other value leave both enabled
                    ' for a retry, and only an unrecognised state also shows an error.
                    Select Case dtcodigo_retorno("Estado")
                        Case "RECIBIDO"
                            btnTicketHacienda.Enabled = False
                            btEnviarHacienda.Enabled = False
                        Case "PROCESANDO"
                            btnTicketHacienda.Enabled = False
                            btEnviarHacienda.Enabled = False
                        Case "ACEPTADO"
                            btnTicketHacienda.Enabled = False
                            btEnviarHacienda.Enabled = False
                        Case "RECHAZADO"
                            btnTicketHacienda.Enabled = False
                            btEnviarHacienda.Enabled = False
                        Case "ERROR"
                            btnTicketHacienda.Enabled = False
                            btEnviarHacienda.Enabled = False
                        Case "CONSULTANDO"
                            btnTicketHacienda.Enabled = False
                            btEnviarHacienda.Enabled = False
                        Case "ENVIANDO"
                            btnTicketHacienda.Enabled = True
                            btEnviarHacienda.Enabled = True
                        Case "FIRMANDO"
                            btnTicketHacienda.Enabled = True
                            btEnviarHacienda.Enabled = True
                        Case Else
                            btnTicketHacienda.Enabled = True
                            btEnviarHacienda.Enabled = True
                            MessageBox.Show("No se puede enviar la factura a Hacienda, por favor intentar de nuevamente.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Select
                Else
                    ' Same payment prompt as printing; Yes hands over to btnGuardarEmitir_Click
                    ' and nothing is submitted in this call.
                    Dim sms
                    sms = MessageBox.Show("Debe realizar algún pago antes de enviar a Hacienda. ¿Desea hacerlo ahora?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    'Si la respuesta es Yes:
                    If sms = Windows.Forms.DialogResult.Yes Then
                        btnGuardarEmitir_Click(sender, e)
                    End If
                End If
            Else
                ' Lists the service's inconsistencies and points the user to the company
                ' parameters screen, which only an administrator can edit.
                MsgBox("No se puede enviar la factura a Hacienda, se presentaron las siguientes inconsistencias:" + Environment.NewLine + Environment.NewLine + inconsistencias + Environment.NewLine + Environment.NewLine + "Acceder a la opción del Menú: Utilidades/Configuraciones/Parámetros Sistema/Parámetros Empresa  para ingresar los datos requeridos." + Environment.NewLine + "Estos cambios solo los puede realizar el administrador del sistema.")
            End If
        Catch dEx As TimeoutException
            ' Each service failure type shows a fixed support message and calls Abort on the
            ' client; the exception details themselves are not displayed, and other exception
            ' types are not caught here.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : " & "timeProblem")
            cliente.Abort()
        Catch FaultEx As FaultException
            ' FaultException derives from CommunicationException, so this Catch must stay above
            ' the CommunicationException one or it would never be reached.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : " & "StackTrace")
            cliente.Abort()
        Catch ceX As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : " & "commProblem")
            cliente.Abort()
        End Try
    End Sub
    ''' <summary>
    ''' Submits the current division as an invoice (ConstFactura), with a recipient list and the
    ''' customer name built from the form.
    ''' </summary>
    Private Sub btEnviarHacienda_Click(sender As Object, e As EventArgs) Handles btEnviarHacienda.Click
        Dim cliente = FentabexToolsServiceClientInstance.Instancia
        Try

            If btEnviarHacienda.Enabled = False Then
                MsgBox("El Boton esta desabilitado")
                Exit Sub
            End If
            Dim PagoGuardado As Boolean = True
            If Me.PagoguardadoP = False Then
                If Utils.ValidacionesCreditoFacturaActivas() = True Then
                    PagoGuardado = False
                End If
            End If
            ' correoClienteText starts False and becomes True only when the copy field has text;
            ' it decides how the customer's email is combined below.
            Dim inconsistencias As String = cliente.ValidarDatosHacienda(VariablesLocales.id_cliente_ws)
            Dim correoJson As String = String.Empty
            Dim correoClienteText As Boolean
            Dim dtDatosEmisor As DataTable = cliente.ObtenerDatosEmisor(VariablesLocales.id_cliente_ws)

            If inconsistencias = String.Empty Then
                If PagoGuardado = True Then

                    If Me.txtcopiaCorreo.Text <> String.Empty Then
                        correoJson = Me.txtcopiaCorreo.Text
                        correoClienteText = True
                    End If

                    Dim nombreCliente As String
                    ' For the generic customer only the copy field is sent and the name becomes
                    ' "Cliente"; vCorreoCliente is ignored.
                    If Me.txtnombreCliente.Text = "CLIENTE GENERICO" Then
                        nombreCliente = "Cliente"
                    Else

                        If correoClienteText = True Then
                            If vCorreoCliente <> String.Empty Then
                                correoJson = correoJson + "," + vCorreoCliente
                            End If
                        Else
                            correoJson = vCorreoCliente
                        End If

                        nombreCliente = Me.txtnombreCliente.Text

                    End If

                    ' Same padding as the ticket handler; correoJson and nombreCliente are passed
                    ' to both service calls.
                    Dim dtcodigo_retorno As Dictionary(Of String, String) = cliente.ObtenerClaveFacturaYEstado(VariablesLocales.id_cliente_ws, id_facturaPVNueva, ConstFactura, VariablesLocales.UsuarioSucursal.PadLeft(3, "0"), VariablesLocales.UsuarioTerminal.PadLeft(5, "0"), String.Empty, String.Empty, correoJson, dtDatosEmisor, nombreCliente, VariablesLocales.ZonaHoraria, VariablesLocales.Usuario)

                    cliente.ProcesarDocHaciendaSFAsync(VariablesLocales.id_cliente_ws, id_facturaPVNueva, ConstFactura, VariablesLocales.UsuarioSucursal.PadLeft(3, "0"), VariablesLocales.UsuarioTerminal.PadLeft(5, "0"), String.Empty, String.Empty, correoJson, nombreCliente, dtcodigo_retorno("Clave"), VariablesLocales.ZonaHoraria, VariablesLocales.Usuario, True)
                    vverEstadoHacienda = dtcodigo_retorno("Estado")
                    vverClaveHacienda = dtcodigo_retorno("Clave")

                    ' Label update follows the same six-state rule as the ticket handler.
                    If vverClaveHacienda <> String.Empty Then
                        Select Case vverEstadoHacienda
                            Case "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"
                                lblHacienda.Text = "Clave: " + vverClaveHacienda + Environment.NewLine + "Estado: " + vverEstadoHacienda
                                lblHacienda.Visible = True
                        End Select
                    End If

                    ' Same state table as the ticket handler, extended with btnenviaremail, which
                    ' is enabled only on ACEPTADO; every other state, retryable ones included,
                    ' disables it.
                    Select Case dtcodigo_retorno("Estado")
                        Case "RECIBIDO"
                            btEnviarHacienda.Enabled = False
                            btnTicketHacienda.Enabled = False
                            btnenviaremail.Enabled = False
                        Case "PROCESANDO"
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
                        Case "ENVIANDO"
                            btEnviarHacienda.Enabled = True
                            btnTicketHacienda.Enabled = True
                            btnenviaremail.Enabled = False
                        Case "FIRMANDO"
                            btEnviarHacienda.Enabled = True
                            btnTicketHacienda.Enabled = True
                            btnenviaremail.Enabled = False
                        Case Else
                            btEnviarHacienda.Enabled = True
                            btnTicketHacienda.Enabled = True
                            btnenviaremail.Enabled = False
                            MessageBox.Show("No se puede enviar la factura a Hacienda, por favor intentar de nuevamente.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Select
                Else
                    ' Unsaved payment: Yes runs btnGuardarEmitir_Click, and the invoice is not
                    ' submitted in this call.
                    Dim sms
                    sms = MessageBox.Show("Debe realizar algún pago antes de enviar a Hacienda. ¿Desea hacerlo ahora?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    'Si la respuesta es Yes:
                    If sms = Windows.Forms.DialogResult.Yes Then
                        btnGuardarEmitir_Click(sender, e)
                    End If
                End If
            Else
                MsgBox("No se puede enviar la factura a Hacienda, se presentaron las siguientes inconsistencias:" + Environment.NewLine + Environment.NewLine + inconsistencias + Environment.NewLine + Environment.NewLine + "Acceder a la opción del Menú: Utilidades/Configuraciones/Parámetros Sistema/Parámetros Empresa  para ingresar los datos requeridos." + Environment.NewLine + "Estos cambios solo los puede realizar el administrador del sistema.")
            End If
        Catch dEx As TimeoutException
            ' Same handling as the ticket handler: fixed message, client aborted, exception
            ' details not shown.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : " & "timeProblem")
            cliente.Abort()
        Catch FaultEx As FaultException
            ' Must stay before the CommunicationException Catch, since FaultException derives from
            ' it.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : " & "StackTrace")
            cliente.Abort()
        Catch ceX As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : " & "commProblem")
            cliente.Abort()
        End Try
    End Sub
    ''' <summary>
    ''' Copies the parent invoice and customer and sale settings into a new instance, closes this
    ''' form, then shows the new one modally; id_moneda comes from VariablesLocales.MonedaGlobal
    ''' rather than this form's own value.
    ''' </summary>
    Private Sub btnNuevaDivision_Click(sender As Object, e As EventArgs) Handles btnNuevaDivision.Click

        Dim NewVentanaDivisionNueva As New frmDividirCuentaFactura()

        NewVentanaDivisionNueva.id_facturaPVPadre = id_facturaPVPadre
        NewVentanaDivisionNueva.ActividadEconomica = ActividadEconomica
        NewVentanaDivisionNueva.identificacion_cliente = identificacion_cliente
        NewVentanaDivisionNueva.id_tipoidentificacion = id_tipoidentificacion
        NewVentanaDivisionNueva.id_mesa = id_mesa
        NewVentanaDivisionNueva.vCodigoAfiliado = vCodigoAfiliado
        NewVentanaDivisionNueva.vAfiliado = vAfiliado
        NewVentanaDivisionNueva.id_medio_pago = id_medio_pago
        NewVentanaDivisionNueva.id_moneda = VariablesLocales.MonedaGlobal
        NewVentanaDivisionNueva.plazo_credito = plazo_credito
        NewVentanaDivisionNueva.tipo_cambio = tipo_cambio
        NewVentanaDivisionNueva.id_condicion_venta = id_condicion_venta
        NewVentanaDivisionNueva.vLimiteAfiliado = vLimiteAfiliado
        NewVentanaDivisionNueva.vSaldoAfiliado = vSaldoAfiliado
        NewVentanaDivisionNueva.copiaCorreo = copiaCorreo
        NewVentanaDivisionNueva.nombreCliente = nombreCliente
        NewVentanaDivisionNueva.desc_fijo_cliente = desc_fijo_cliente
        ' Cleared before Close is called, so the flag already holds False while this form closes.
        Me.mostrarMsjCierreVentana = False
        Me.Close()
        ' Runs after Close returns and blocks this handler until the new division window is
        ' closed.
        NewVentanaDivisionNueva.ShowDialog()

    End Sub
    ''' <summary>
    ''' Emails the divided invoice, choosing the simplified or full notification from the user's
    ''' regime and the stored Hacienda document.
    ''' </summary>
    Private Sub btnenviaremail_Click(sender As Object, e As EventArgs) Handles btnenviaremail.Click
        Dim cliente = FentabexToolsServiceClientInstance.Instancia
        Try
            ' Unlike the other handlers, there is no Enabled check and no issuer-data validation
            ' here, only the payment check.
            Dim PagoGuardado As Boolean = True
            If Me.PagoguardadoP = False Then
                If Utils.ValidacionesCreditoFacturaActivas() = True Then
                    PagoGuardado = False
                End If
            End If
            If PagoGuardado = True Then

                ' Recipients are combined exactly as in btEnviarHacienda_Click: copy field, then
                ' the customer's email after a comma, with the generic customer using the copy
                ' field only.
                Dim correoJson As String = String.Empty
                Dim nombreCliente As String
                Dim correoClienteText As Boolean
                If Me.txtcopiaCorreo.Text <> String.Empty Then
                    correoJson = Me.txtcopiaCorreo.Text
                    correoClienteText = True
                End If

                If Me.txtnombreCliente.Text = "CLIENTE GENERICO" Then
                    nombreCliente = "Cliente"
                Else

                    If correoClienteText = True Then
                        If vCorreoCliente <> String.Empty Then
                            correoJson = correoJson + "," + vCorreoCliente
                        End If
                    Else
                        correoJson = vCorreoCliente
                    End If

                    nombreCliente = Me.txtnombreCliente.Text

                End If

                ' An empty list, e.g. a generic customer with no copy address, stops here and
                ' nothing is sent.
                If correoJson = String.Empty Then
                    MessageBox.Show("Debe especificar un correo en el campo respectivo para poder enviar el documento.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    ' Hacienda document rows for this division; zero rows means it has not been
                    ' submitted.
                    Dim dtFactura As DataTable = cliente.SelectDocumentoHacienda(VariablesLocales.id_cliente_ws, id_facturaPVNueva)
                    Dim dtDatosEmisor As DataTable = cliente.ObtenerDatosEmisor(VariablesLocales.id_cliente_ws)
                    Dim resul As Boolean

                    ' SimplificadoSinHacienda sends the simplified notification without looking at
                    ' the document row; id_facturaPVNueva fills two arguments and the current
                    ' local time is passed as text.
                    If VariablesLocales.UsuarioRegimen = "SimplificadoSinHacienda" Then

                        resul = cliente.NotificationMailSimplificado(ConstFactura, correoJson, id_facturaPVNueva, id_facturaPVNueva, DateTime.Now.ToString, dtDatosEmisor, nombreCliente, "RPTDocumento", VariablesLocales.id_cliente_ws, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)

                    Else
                        ' With no submitted document, only SimplificadoConHacienda may still send
                        ' the simplified notification; any other regime is told the document
                        ' hasn't been sent and the method exits.
                        If dtFactura.Rows.Count = 0 Then

                            If VariablesLocales.UsuarioRegimen = "SimplificadoConHacienda" Then
                                resul = cliente.NotificationMailSimplificado(ConstFactura, correoJson, id_facturaPVNueva, id_facturaPVNueva, DateTime.Now.ToString, dtDatosEmisor, nombreCliente, "RPTDocumento", VariablesLocales.id_cliente_ws, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
                            Else
                                MessageBox.Show("Este documento aún no ha sido enviado a Tributación, por lo tanto, no puede ser enviada.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End If

                        ElseIf dtFactura.Rows(0)("estado") = "RECHAZADO" Then
                            ' Rejected documents are never mailed; the method exits without
                            ' calling either notification.
                            MessageBox.Show("Este documento fue rechazado por Tributación, por lo tanto, no debe ser enviado al cliente.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        Else
                            ' Any other state is mailed with the row's XML, Hacienda response,
                            ' consecutive number, send date, state and key, so a document still
                            ' processing can also be sent.
                            resul = cliente.NotificationMail(ConstFactura, correoJson, id_facturaPVNueva, dtFactura.Rows(0)("xml_documento"), dtFactura.Rows(0)("xml_respuesta_hacienda"), dtFactura.Rows(0)("num_consecutivo"), dtFactura.Rows(0)("fecha_envio"), dtFactura.Rows(0)("estado"), dtFactura.Rows(0)("clave"), dtDatosEmisor, nombreCliente, "RPTDocumento", VariablesLocales.id_cliente_ws, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
                        End If
                    End If
                    ' resul is set only by the notification calls; each path that skips them exits
                    ' before reaching this check.
                    If resul = True Then
                        MessageBox.Show("Correo enviado satisfactoriamente.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        MessageBox.Show("Hubo un inconveniente a la hora de enviar el correo, inténtelo de nuevo o comuniquese con el soporte técnico Fentabex +506 5555 0100", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                End If
            Else
                ' Unsaved payment: Yes runs btnGuardarEmitir_Click and no email is sent in this
                ' call.
                Dim sms
                sms = MessageBox.Show("Debe realizar algún pago antes de enviar el mail. ¿Desea hacerlo ahora?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                'Si la respuesta es Yes:
                If sms = Windows.Forms.DialogResult.Yes Then
                    btnGuardarEmitir_Click(sender, e)
                End If
            End If
        Catch ex As Exception
            ' Any exception, not only service ones, aborts the client and shows its message to the
            ' user.
            cliente.Abort()
            MessageBox.Show("Comunícate con el soporte técnico Fentabex +506 5555 0100." + Environment.NewLine + Environment.NewLine + "Se ha producido un inconveniente: " + Environment.NewLine + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Keeps nombreCliente and vCorreoCliente consistent with the name field, since both submit and
    ''' email handlers read vCorreoCliente.
    ''' </summary>
    Private Sub txtnombreCliente_Leave(sender As Object, e As EventArgs) Handles txtnombreCliente.Leave
        ' An empty field or the generic name resets to the generic customer, clearing
        ' identification and email so later sends use only the copy field.
        If txtnombreCliente.Text = "" Or txtnombreCliente.Text = "CLIENTE GENERICO" Then
            txtnombreCliente.Text = "CLIENTE GENERICO"
            id_tipoidentificacion_nueva = ""
            identificacion_cliente_nueva = ""
            nombreCliente = "CLIENTE GENERICO"
            vCorreoCliente = ""
        Else
            ' A typed name keeps its text; unless clienteBuscado is set, the stored email is
            ' cleared, so a typed name is not sent to an earlier customer's address.
            nombreCliente = txtnombreCliente.Text
            If Not clienteBuscado Then
                vCorreoCliente = String.Empty
            End If
        End If
    End Sub
End Class
