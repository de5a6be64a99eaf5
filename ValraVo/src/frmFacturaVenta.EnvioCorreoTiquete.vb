' Handles the sale invoice form's actions for emailing a document, submitting it as a ticket to
' the tax authority and refreshing its state, deleting grid lines, closing or reopening the form,
' and gating price changes and tax exoneration. The email, ticket, state and delete handlers all
' use the shared service client returned by Instancia. They identify the document by
' VariablesLocales.id_cliente_ws and the number in txtDocu. btnTicketHacienda_Click stores the
' returned key and state in vverClaveHacienda and vverEstadoHacienda, and
' Btn_actualziar_estado_Click later reads them, so a state refresh needs a ticket submission first
' in the same form. Key handlers forward Enter to the add-product and send-email handlers.
Imports ValraVo.WSwolkPV.FentabexToolsServiceClient
Imports System.ServiceModel
Imports Newtonsoft.Json

Partial Public Class frmFacturaVenta
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sends the current document by email after checking payment. It first registers the recipient
    ''' list against the document, then loads the tax-authority record and issuer data. It picks the
    ''' simplified notification when the regimen allows sending without an authority record, refuses
    ''' documents that are unsent or rejected, and otherwise sends the full notification with the
    ''' stored XML, response and key.
    ''' </summary>
    Private Sub btnenviaremail_Click(sender As Object, e As EventArgs) Handles btnenviaremail.Click
        ' The client is fetched before the Try so the Catch can abort the same instance.
        Dim servicioFentabexCliente As ValraVo.WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            ' Payment counts as valid when a payment is already saved; otherwise it is valid only
            ' when credit-invoice validations are off.
            Dim pagosValidos As Boolean = True
            If Not PagoguardadoP Then
                ' If(x, False, True) is simply Not x. For example, if
                ' ValidacionesCreditoFacturaActivas returns True and no payment is saved, the
                ' email is blocked and the pay prompt at the end runs instead.
                pagosValidos = If(Utils.ValidacionesCreditoFacturaActivas(), False, True)
            End If

            If pagosValidos Then
                Dim correo As String = String.Empty
                Dim isCorreoCopiaMando As Boolean = False
                Dim notificadoEnvio As Boolean
                ' The copy address in txtcopiaCorreo goes first and marks that a copy was given,
                ' so the client's address can be appended to it further down.
                If txtcopiaCorreo.Text <> String.Empty Then
                    correo = txtcopiaCorreo.Text
                    isCorreoCopiaMando = True
                End If

                Dim documentoHacienda As DataTable
                Dim nombreclientes As String
                Dim datosEmisor As DataTable

                ' For the generic client, only the copy address is used and the greeting name
                ' becomes "Cliente". The client's stored address is never added in that case.
                If txtnombreCliente.Text = "CLIENTE GENERICO" Then
                    nombreclientes = "Cliente"
                Else
                    If isCorreoCopiaMando Then
                        If vCorreoCliente <> String.Empty Then
                            correo &= "," & vCorreoCliente
                        End If
                    Else
                        ' Without a copy address, the client's address alone is the recipient, and
                        ' it may be empty.
                        correo = vCorreoCliente
                    End If
                    nombreclientes = txtnombreCliente.Text
                End If

                ' Stopping here on an empty recipient also means documentoHacienda and datosEmisor
                ' are only loaded once there is someone to send to.
                If correo = String.Empty Then
                    MessageBox.Show("Debe especificar un correo en el campo respectivo para poder enviar el documento.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    ' The recipient list is saved against the document before sending, so it is
                    ' stored even if the send below fails or is refused.
                    servicioFentabexCliente.ActualizaCorreoDocumento(VariablesLocales.id_cliente_ws, txtDocu.Text, correo, "01", VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
                    documentoHacienda = servicioFentabexCliente.SelectDocumentoHacienda(VariablesLocales.id_cliente_ws, txtDocu.Text)
                    datosEmisor = servicioFentabexCliente.ObtenerDatosEmisor(VariablesLocales.id_cliente_ws)
                End If

                ' VB's And binds tighter than Or, so this reads: SimplificadoSinHacienda in any
                ' case, or SimplificadoConHacienda with no authority record. Both use the
                ' simplified mail, with the document number passed twice and the current time as
                ' text.
                If VariablesLocales.UsuarioRegimen = "SimplificadoSinHacienda" Or
                   VariablesLocales.UsuarioRegimen = "SimplificadoConHacienda" And documentoHacienda.Rows.Count = 0 Then
                    notificadoEnvio =
                    servicioFentabexCliente.NotificationMailSimplificado("01",
                                                                   correo,
                                                                   txtDocu.Text,
                                                                   txtDocu.Text,
                                                                   Date.Now.ToString,
                                                                   datosEmisor,
                                                                   nombreclientes, "RPTDocumento", VariablesLocales.id_cliente_ws, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
                ElseIf documentoHacienda.Rows.Count = 0 Then
                    MessageBox.Show("Este documento aún no ha sido enviado a Tributación, por lo tanto, no puede ser enviada.",
                                    "Información",
                                    MessageBoxButtons.OK,
                                    MessageBoxIcon.Information)
                    Exit Sub
                ElseIf documentoHacienda.Rows(0)("estado") = "RECHAZADO" Then
                    MessageBox.Show("Este documento fue rechazado por Tributación, por lo tanto, no debe ser enviado al cliente.",
                                    "Información",
                                    MessageBoxButtons.OK,
                                    MessageBoxIcon.Information)
                    Exit Sub
                Else
                    ' Passes the stored XML, the authority's response, the consecutive number,
                    ' send date, state and key straight from row 0 of the authority record.
                    notificadoEnvio = _
                    servicioFentabexCliente.NotificationMail("01",
                                                         correo,
                                                         txtDocu.Text,
                                                         documentoHacienda.Rows(0)("xml_documento"),
                                                         documentoHacienda.Rows(0)("xml_respuesta_hacienda"),
                                                         documentoHacienda.Rows(0)("num_consecutivo"),
                                                         documentoHacienda.Rows(0)("fecha_envio"),
                                                         documentoHacienda.Rows(0)("estado"),
                                                         documentoHacienda.Rows(0)("clave"),
                                                         datosEmisor,
                                                         nombreclientes, "RPTDocumento", VariablesLocales.id_cliente_ws, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)
                End If

                ' The service's Boolean result decides which message the user sees. A False result
                ' is reported but not retried.
                If notificadoEnvio Then
                    MessageBox.Show("Correo enviado satisfactoriamente.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show("Hubo un inconveniente a la hora de enviar el correo, inténtelo de nuevo o comuniquese con el soporte técnico Fentabex +506 5550 0100", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                ' With no valid payment, the user may jump straight to the emit flow using the
                ' same sender and event arguments. Declining leaves the form unchanged.
                Dim Resultpagar = MessageBox.Show("Debe realizar algún pago antes de enviar el mail. ¿Desea hacerlo ahora?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If Resultpagar = System.Windows.Forms.DialogResult.Yes Then
                    btnEmitir_Click(sender, e)
                End If
            End If
        Catch ex As Exception
            ' Abort closes the channel at once without a graceful close, which WCF allows even
            ' when the channel is faulted.
            servicioFentabexCliente.Abort()
            MessageBox.Show("Comunícate con el soporte técnico Fentabex +506 5550 0100." & Environment.NewLine & Environment.NewLine & "Se ha producido un inconveniente: " & Environment.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

    End Sub

    Private Sub txtcodpro_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtcodpro.KeyPress
        ' KeyChar for Enter is carriage return, code 13, which matches the value of Keys.Enter, so
        ' pressing Enter in the product code box adds the product and keeps focus there for the
        ' next code.
        If Asc(e.KeyChar) = Keys.Enter Then
            btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Submits the current document to the tax authority as a ticket. It validates the issuer's
    ''' configuration, obtains the key and state for the document, starts the service-side
    ''' processing with that key, then updates the label, group locks and buttons from the returned
    ''' state.
    ''' </summary>
    Private Sub btnTicketHacienda_Click(sender As Object, e As EventArgs) Handles btnTicketHacienda.Click
        Dim servicioFentabexCliente As ValraVo.WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try
            ' Guards against being invoked while the button is disabled, since other code can call
            ' a Click handler directly.
            If Me.btnTicketHacienda.Enabled = False Then
                MsgBox("El Boton esta desabilitado")
                Exit Sub
            End If

            Dim pagosValidos As Boolean = True
            If Not PagoguardadoP Then
                ' Same payment rule as the email handler: valid if a payment is saved, otherwise
                ' only when credit validations are inactive.
                pagosValidos = If(Utils.ValidacionesCreditoFacturaActivas(), False, True)
            End If

            ' An empty string from ValidarDatosHacienda means the issuer data is complete. Any
            ' other text is the list of problems shown in the final Else.
            Dim validaciones As String = servicioFentabexCliente.ValidarDatosHacienda(VariablesLocales.id_cliente_ws)
            Dim datosEmisor As DataTable = servicioFentabexCliente.ObtenerDatosEmisor(VariablesLocales.id_cliente_ws)

            If validaciones = String.Empty Then

                If pagosValidos Then
                    ' The returned dictionary is read by the keys "Clave" and "Estado" below.
                    ' Branch and terminal are left-padded with zeros, so branch "7" becomes "007"
                    ' and terminal "12" becomes "00012".
                    Dim clavesTributacion As Dictionary(Of String, String) = servicioFentabexCliente.ObtenerClaveFacturaYEstado(VariablesLocales.id_cliente_ws, txtDocu.Text,
                                                                                "04",
                                                                                VariablesLocales.UsuarioSucursal.PadLeft(3, "0"),
                                                                                VariablesLocales.UsuarioTerminal.PadLeft(5, "0"),
                                                                                String.Empty,
                                                                                String.Empty,
                                                                                String.Empty,
                                                                                datosEmisor,
                                                                                String.Empty,
                                                                                VariablesLocales.ZonaHoraria,
                                                                                VariablesLocales.Usuario)

                    ' The same padded branch and terminal plus the key just obtained are handed to
                    ' the processing call. Its result is not used here, so the state shown below
                    ' comes from the dictionary fetched before this call.
                    servicioFentabexCliente.ProcesarDocHaciendaSFAsync(VariablesLocales.id_cliente_ws,
                                                              txtDocu.Text,
                                                              "04",
                                                              VariablesLocales.UsuarioSucursal.PadLeft(3, "0"),
                                                              VariablesLocales.UsuarioTerminal.PadLeft(5, "0"),
                                                              String.Empty, String.Empty, String.Empty, String.Empty,
                                                              clavesTributacion("Clave"),
                                                              VariablesLocales.ZonaHoraria,
                                                              VariablesLocales.Usuario,
                                                              True)

                    ' The key and state are kept in form fields because the refresh button handler
                    ' reads them later.
                    vverEstadoHacienda = clavesTributacion("Estado")
                    vverClaveHacienda = clavesTributacion("Clave")

                    ' With no key, the label and groups are left untouched, but the button states
                    ' below still follow the returned state.
                    If vverClaveHacienda <> String.Empty Then
                        Select Case vverEstadoHacienda
                            ' Once the document has any of these states, the key and state are
                            ' shown and the client and line groups are locked so the submitted
                            ' invoice cannot be edited.
                            Case "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"
                                lblHacienda.Text = "Clave: " & vverClaveHacienda & Environment.NewLine &
                                                              "Estado: " & vverEstadoHacienda
                                lblHacienda.Visible = True
                                grbClientes.Enabled = False
                                grbdatoslinea.Enabled = False
                        End Select

                        Select Case vverEstadoHacienda
                            ' Only these three states are still pending, so only they show the
                            ' refresh button.
                            Case "RECIBIDO", "PROCESANDO", "CONSULTANDO"
                                Btn_actualziar_estado.Visible = True
                        End Select
                    End If

                    ' Terminal and pending states disable both send buttons to prevent a second
                    ' submission. ENVIANDO and FIRMANDO keep them enabled so the user can retry.
                    ' Any other value, including an empty state, re-enables them and reports
                    ' failure.
                    Select Case clavesTributacion("Estado")
                        Case "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"
                            btnTicketHacienda.Enabled = False
                            btEnviarHacienda.Enabled = False
                        Case "ENVIANDO", "FIRMANDO"
                            btnTicketHacienda.Enabled = True
                            btEnviarHacienda.Enabled = True
                        Case Else
                            btnTicketHacienda.Enabled = True
                            btEnviarHacienda.Enabled = True
                            MessageBox.Show("No se puede enviar la factura a Hacienda, por favor intentar de nuevamente.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Exit Sub
                    End Select
                Else
                    ' Without a valid payment the user is offered the emit flow instead of
                    ' submitting.
                    Dim Resultpagar = MessageBox.Show("Debe realizar algún pago antes de enviar a Hacienda. ¿Desea hacerlo ahora?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    If Resultpagar = System.Windows.Forms.DialogResult.Yes Then
                        btnEmitir_Click(sender, e)
                    End If
                End If
            Else
                ' Shows the service's validation text and points to the settings menu where the
                ' issuer data is completed.
                MsgBox("No se puede enviar la factura a Hacienda, se presentaron las siguientes inconsistencias:" & Environment.NewLine & Environment.NewLine &
                       validaciones & Environment.NewLine & Environment.NewLine &
                       "Acceder a la opción del Menú: Utilidades/Configuraciones/Parámetros Sistema/Parámetros Empresa  para ingresar los datos requeridos." & Environment.NewLine &
                       "Estos cambios solo los puede realizar el administrador del sistema.")
            End If

        Catch ex As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            servicioFentabexCliente.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            servicioFentabexCliente.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            servicioFentabexCliente.Abort()
        End Try
    End Sub

    Private Sub txtcopiaCorreo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtcopiaCorreo.KeyPress
        ' Enter in the copy address box sends the email right away, then returns focus so the
        ' address can be edited and resent.
        If Asc(e.KeyChar) = Keys.Enter Then
            btnenviaremail_Click(sender, e)
            txtcopiaCorreo.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Closes this form and opens a fresh, empty invoice form.
    ''' </summary>
    Private Sub btn_pantallanueva_Click(sender As Object, e As EventArgs) Handles btn_pantallanueva.Click
        Me.Close()
        Dim frm As New ValraVo.frmFacturaVenta
        frm.Show()
    End Sub


    Private Sub btn_cerrarf_Click(sender As Object, e As EventArgs) Handles btn_cerrarf.Click
        ' Asks before closing. When vindFactNueva is "N", the unfinished invoice is deleted
        ' through EliminarFacturaSinTerminar before the form is disposed, and otherwise the form
        ' is only disposed.
        Dim Resultcrrar = MessageBox.Show("Desea Cerrar la Factura?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If Resultcrrar = System.Windows.Forms.DialogResult.Yes Then

            If vindFactNueva = "N" Then
                EliminarFacturaSinTerminar()
                Me.Dispose()
            Else
                Me.Dispose()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Deletes the selected grid line on the Delete key, but only while no payment is saved. It
    ''' reads the company settings to decide whether a role "03" user needs authorization first,
    ''' then removes the line through the service and reloads totals and products.
    ''' </summary>
    Private Sub DGVFACTURA_KeyDown(sender As Object, e As KeyEventArgs) Handles DGVFACTURA.KeyDown
        If e.KeyCode = Keys.Delete And PagoguardadoP = False Then
            ' Marks the key as handled so the grid does not also delete the row itself. The row
            ' only goes away when the service reports success and the grid is reloaded.
            e.Handled = True
            Dim currentRowIndex As Integer = DirectCast(sender, DataGridView).CurrentRow.Index
            Dim servicioFentabexCliente As ValraVo.WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
            Dim servicioFentabexCliente2 As ValraVo.WSwolkPV.FentabexToolsServiceClient
            Dim r1 As String

            Try
                servicioFentabexCliente2 = FentabexToolsServiceClientInstance.Instancia
                Dim ds As New DataTable
                Dim SolicitarAutorizacionEliminarLinea As Boolean = False

                ds = servicioFentabexCliente2.ObtenerDatosEmpresa(VariablesLocales.id_cliente_ws).Tables(0)

                ' Scans every setting row. The last row named
                ' SolicitarAutorizacionEliminarLineaFactura sets the flag, and if there is none
                ' the flag stays False and no authorization is asked.
                For Each row1 As DataRow In ds.Rows
                    If Not IsDBNull(row1("atributo")) Then
                        If row1("atributo") = "SolicitarAutorizacionEliminarLineaFactura" Then
                            SolicitarAutorizacionEliminarLinea = Convert.ToBoolean(row1("valor"))
                        End If
                    End If
                Next

                ' Authorization is requested only when the setting is on and the user's role is
                ' "03". If the authorizer's role is still "03" afterward, the deletion is refused.
                If SolicitarAutorizacionEliminarLinea And VariablesLocales.UsuarioRol = "03" Then
                    Utils.SolicitarAutorizacionAccion("TipoAutorizacionCambioPrecioFactura")
                    If VariablesLocales.UsuarioRolAutorizador = "03" Then
                        MsgBox("No tienes los permisos suficientes para realizar esta acción.")
                        Exit Sub
                    End If

                    ' ValidarCamposProducto sets validacionPro and RspuestaValidacionPro. The
                    ' deletion stops with that message when validation fails.
                    ValidarCamposProducto()
                    If validacionPro = False Then
                        MsgBox(RspuestaValidacionPro)
                        Exit Sub
                    End If

                    Dim index As Integer = Me.DGVFACTURA.CurrentCell.RowIndex
                    Dim row As DataGridViewRow = DGVFACTURA.Rows(index)

                    ' The code in cell 1 and the quantity in cell 3 of the current row are copied
                    ' into the text boxes, and from there passed to the service, so the quantity
                    ' text must convert with CDec.
                    txtcodpro.Text = CStr(row.Cells(1).Value)
                    txtCantidad.Text = CStr(row.Cells(3).Value)

                    r1 = servicioFentabexCliente2.EliminarLineaFacturaPV(VariablesLocales.id_cliente_ws,
                                                                    txtDocu.Text,
                                                                    txtcodpro.Text,
                                                                    VariablesLocales.UsuarioUbicacion,
                                                                    CDec(txtCantidad.Text),
                                                                    VariablesLocales.Usuario,
                                                                    VariablesLocales.ZonaHoraria)

                    ' Only the exact text "EXITO" counts as success. On success the inputs are
                    ' cleared, totals are recalculated and the grid is reloaded. Any other reply
                    ' is shown to the user as is.
                    If r1.ToString = "EXITO" Then
                        txtCantidad.Text = ""
                        txtcodpro.Text = ""
                        txtdesccompra.Text = ""

                        traertarifastotales()
                        CargarProductos(VariablesLocales.id_cliente_ws, txtDocu.Text)
                        btn_quitarPro.Enabled = False

                        btn_agregarPro.Enabled = True
                        txtcodpro.Enabled = True
                        txtCantidad.Enabled = True
                        txtdesccompra.Enabled = True

                        MsgBox("MENSAJE: Procesado Exitosamente")
                    Else
                        MsgBox("MENSAJE:" & r1.ToString())
                    End If
                Else

                    ' Same deletion steps as above, without the authorization check.
                    ValidarCamposProducto()
                    If validacionPro = False Then
                        MsgBox(RspuestaValidacionPro)
                        Exit Sub
                    End If

                    Dim index As Integer = Me.DGVFACTURA.CurrentCell.RowIndex
                    Dim row As DataGridViewRow = DGVFACTURA.Rows(index)

                    txtcodpro.Text = CStr(row.Cells(1).Value)
                    txtCantidad.Text = CStr(row.Cells(3).Value)

                    r1 = servicioFentabexCliente2.EliminarLineaFacturaPV(VariablesLocales.id_cliente_ws,
                                                                    txtDocu.Text,
                                                                    txtcodpro.Text,
                                                                    VariablesLocales.UsuarioUbicacion,
                                                                    CDec(txtCantidad.Text),
                                                                    VariablesLocales.Usuario,
                                                                    VariablesLocales.ZonaHoraria)

                    If r1.ToString = "EXITO" Then
                        txtCantidad.Text = ""
                        txtcodpro.Text = ""
                        txtdesccompra.Text = ""

                        traertarifastotales()
                        CargarProductos(VariablesLocales.id_cliente_ws, txtDocu.Text)
                        btn_quitarPro.Enabled = False

                        btn_agregarPro.Enabled = True
                        txtcodpro.Enabled = True
                        txtCantidad.Enabled = True
                        txtdesccompra.Enabled = True

                        MsgBox("MENSAJE: Procesado Exitosamente")
                    Else
                        MsgBox("MENSAJE:" & r1.ToString())
                    End If
                End If

            Catch ex As System.TimeoutException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
                Me.Hide()
                servicioFentabexCliente.Abort()
            Catch ex As FaultException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
                Me.Hide()
                servicioFentabexCliente.Abort()
            Catch ex As CommunicationException
                MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
                Me.Hide()
                servicioFentabexCliente.Abort()
            End Try
        End If
    End Sub

    Private Sub btn_newcliente_Click(sender As Object, e As EventArgs) Handles btn_newcliente.Click
        ' Opens the client list modally. Nothing from it is read back here.
        Dim newForm As frmVerClientesES = New frmVerClientesES() 'Ver Clientes Estándar
        newForm.ShowDialog()

    End Sub

    Private Sub txtcodpro_KeyDown(sender As Object, e As KeyEventArgs) Handles txtcodpro.KeyDown
        ' Down arrow in the product code moves focus to the quantity box.
        If (e.KeyCode = Keys.Down) Then
            txtCantidad.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Asks the service for the latest state of the stored key and shows it. The refresh button
    ''' stays visible only while the state is still pending, so it hides once the state is final.
    ''' </summary>
    Private Sub Btn_actualziar_estado_Click(sender As Object, e As EventArgs) Handles Btn_actualziar_estado.Click
        Dim servicioFentabexCliente As ValraVo.WSwolkPV.FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia
        Try

            ' The key must be at least 41 characters long, since Substring(21, 20) reads up to
            ' index 40. A shorter or empty key throws here, and the Catch below reports it.
            Dim ConsultarDocDHacienda As String = servicioFentabexCliente.ConsultarEstadoDocumentoHacienda(txtDocu.Text, vverClaveHacienda.Substring(29, 2), vverClaveHacienda, vverClaveHacienda.Substring(21, 20), VariablesLocales.id_cliente_ws, VariablesLocales.Usuario, VariablesLocales.ZonaHoraria)

            ' The label is refreshed with the returned state in upper case, so matching below is
            ' case-insensitive to the service's reply.
            lblHacienda.Text = "Clave: " & vverClaveHacienda & Environment.NewLine &
                                                  "Estado: " & ConsultarDocDHacienda.ToUpper()

            Select Case ConsultarDocDHacienda.ToUpper()
                Case "RECIBIDO", "PROCESANDO", "CONSULTANDO"
                    Btn_actualziar_estado.Visible = True
                Case Else
                    Btn_actualziar_estado.Visible = False
            End Select

        Catch ex As Exception
            MessageBox.Show("Comunícate con el soporte técnico Fentabex +506 5550 0100." & Environment.NewLine & Environment.NewLine & "Se ha producido un inconveniente: " & Environment.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btn_buscar_otras_sucr_Click(sender As Object, e As EventArgs) Handles btn_buscar_otras_sucr.Click
        ' CargarUsuarios is called with an empty second argument before the search form is shown
        ' modally. No result is read back.
        Dim newForm As frmBusquedaProduOrdenesUbicacion = New frmBusquedaProduOrdenesUbicacion()
        newForm.CargarUsuarios(VariablesLocales.id_cliente_ws, "")
        newForm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Exoneration and the exempt checkbox exclude each other. Exoneration is blocked while exempt
    ''' is checked, and it needs a selected client's ID number.
    ''' </summary>
    Private Sub btnAgregarExoneracion_Click(sender As Object, e As EventArgs) Handles btnAgregarExoneracion.Click
        If cbk_exonerarimp.Checked = True Then
            MsgBox("ALERTA: Exento está activo, no se puede exonerar y activar 'EXENTO' a la vez. Desactive 'Exento' y vuelva a intentar.")
            Exit Sub
        Else
            If vcedulaCliente = "" Then
                MessageBox.Show("Debe seleccionar un cliente para verificar la exoneración con hacienda.")
                Exit Sub
            Else
                Dim frmExoneracion As frmExoneracionFactura = New frmExoneracionFactura()
                ' The dialog receives the client's ID number and opens in edit mode.
                frmExoneracion.cedula = vcedulaCliente
                frmExoneracion.frmEditar = True
                frmExoneracion.ShowDialog()

                ' After the modal dialog closes, all six exoneration values are copied back from
                ' it, whatever way it was closed, and the label follows the active flag.
                exoneracionImpuestoActivo = frmExoneracion.exoneracionImpuestoActivo
                codigoTipoExoneracion = frmExoneracion.codigoTipoExoneracion
                codigoAutorizacionExoneracion = frmExoneracion.codigoAutorizacionExoneracion
                nombreInstitucionExoneracion = frmExoneracion.nombreInstitucionExoneracion
                porcentajeExoneracion = frmExoneracion.porcentajeExoneracion
                fechaEmisionExoneracion = frmExoneracion.fechaEmisionExoneracion

                If exoneracionImpuestoActivo Then
                    lblExoneracionActiva.Visible = True
                Else
                    lblExoneracionActiva.Visible = False
                End If
            End If
        End If
    End Sub

    Private Sub cbk_exonerarimp_CheckedChanged(sender As Object, e As EventArgs) Handles cbk_exonerarimp.CheckedChanged
        ' The reverse guard: checking exempt while an exoneration is active unchecks it again, so
        ' the exoneration wins. Setting Checked to False raises this event again, but the
        ' condition is then false.
        If exoneracionImpuestoActivo = True And cbk_exonerarimp.Checked = True Then
            MsgBox("La exoneración está activa, no se puede exonerar y activar 'EXENTO' a la vez. Solo se aplicará la exoneración.")
            cbk_exonerarimp.Checked = False
        End If
    End Sub

    Private Sub btnCambioPrecio_Click(sender As Object, e As EventArgs) Handles btnCambioPrecio.Click
        ' Role "03" users must pass an authorization first. The price fields unlock only if the
        ' authorizer's role is not "03", while other roles unlock them directly.
        If VariablesLocales.UsuarioRol = "03" Then
            Utils.SolicitarAutorizacionAccion("TipoAutorizacionCambioPrecioFactura")
            CambioPrecioCallBack(If(VariablesLocales.UsuarioRolAutorizador = "03", False, True))
        Else
            CambioPrecioCallBack(True)
        End If

        ' Focus moves to quantity whether or not the change was allowed.
        txtCantidad.Focus()
    End Sub

    ''' <summary>
    ''' Turns the description, price, exempt and alternate-price controls on or off together. A
    ''' refusal also disables them, not just warns.
    ''' </summary>
    Private Sub CambioPrecioCallBack(permitir As Boolean)
        If permitir Then
            txtdesccompra.Enabled = True
            tbxPrecio.Enabled = True
            cbk_exonerarimp.Enabled = True
            chkPrecioVenta2.Enabled = True
            chkPrecioVenta3.Enabled = True
        Else
            MsgBox("No tienes los permisos suficientes para realizar esta acción.")

            txtdesccompra.Enabled = False
            tbxPrecio.Enabled = False
            cbk_exonerarimp.Enabled = False
            chkPrecioVenta2.Enabled = False
            chkPrecioVenta3.Enabled = False
        End If
    End Sub

End Class
