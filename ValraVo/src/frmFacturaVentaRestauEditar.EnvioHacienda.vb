' Handles the action buttons of the restaurant sales-invoice editor: printing the ticket, sending
' the invoice to Hacienda, e-mailing it, choosing an affiliate, and adding a product when Enter is
' pressed in the product-code box. The print, send and e-mail handlers share one payment gate.
' When PagoguardadoP is False, the action goes ahead only if
' Utils.ValidacionesCreditoFacturaActivas returns False; otherwise the user is offered
' btnEmitir_Click instead. These handlers take the shared service client instance and identify the
' invoice by id_cliente_ws and txtDocu.Text. Sending writes vverClaveHacienda, vverEstadoHacienda
' and lblHacienda, which later decide whether a resend is refused and which ticket printing uses.
Imports ValraVo.Utils

Partial Public Class frmFacturaVentaRestauEditar
    Inherits System.Windows.Forms.Form

#Region "VARIABLES"
#End Region

#Region "Botones de acciones"
    ''' <summary>
    ''' Prints the ticket once the payment gate passes. The invoice is fetched as a DataSet, and the
    ''' printing routine is chosen by the label text. While lblHacienda reads exactly "lblHacienda",
    ''' PrintTicket is used. Once btEnviarHacienda_Click has written the key and state into it,
    ''' PrintTicketRapido is used with vverClaveHacienda.
    ''' </summary>
    Private Sub btnImprimir_Click(sender As Object, e As EventArgs) Handles btnImprimir.Click
        Dim fentabexTools = FentabexToolsServiceClientInstance.Instancia
        If btnImprimir.Enabled = False Then
            MsgBox("El Boton esta desabilitado")
            Exit Sub
        End If

        ' PagoHecho starts True, so when PagoguardadoP is True the gate passes without asking
        ' anything. Otherwise payment counts as done only when the credit validations are not
        ' active.
        Dim PagoHecho As Boolean = True
        If (PagoguardadoP = False) Then
            PagoHecho = Not Utils.ValidacionesCreditoFacturaActivas()
        End If

        If PagoHecho Then
            Dim facturaVentaDS = fentabexTools.ObtenerInformacionFactura(id_cliente_ws, txtDocu.Text)
            If cbkEsExpress.Checked = False Then
                ' Table6 reaches the ticket routines only for express invoices. If the DataSet has
                ' no table of that name, Tables("Table6") yields Nothing and Remove throws.
                facturaVentaDS.Tables.Remove(facturaVentaDS.Tables("Table6"))
            End If
            If lblHacienda.Text = "lblHacienda" Then
                PrintTicket(facturaVentaDS, vPagaConLocal, vVueltoLocal, False)
            Else
                PrintTicketRapido(facturaVentaDS, vPagaConLocal, vVueltoLocal, vverClaveHacienda, False)
            End If
        Else
            ' Declining leaves the invoice unprinted. Accepting runs the emit handler with the
            ' same sender and args, and printing is not retried afterwards.
            If (MessageBox.Show("Debe realizar algún pago antes de Imprimir. ¿Desea hacerlo ahora?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes) Then
                Me.btnEmitir_Click(sender, e)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sends the invoice to Hacienda once. It refuses when vverClaveHacienda is anything but "0".
    ''' It then checks the issuer data with ValidarDatosHacienda, where an empty string means no
    ''' problems and any other text lists them. Next it fetches the key and state, starts the
    ''' asynchronous processing, and maps the returned state onto the label and buttons.
    ''' </summary>
    Private Sub btEnviarHacienda_Click(sender As Object, e As EventArgs) Handles btEnviarHacienda.Click
        Dim fentabexTools = FentabexToolsServiceClientInstance.Instancia
        Try
            If btEnviarHacienda.Enabled = False Then
                MsgBox("El Boton esta desabilitado")
                Exit Sub
            End If

            Dim PagoHecho As Boolean = True
            If (PagoguardadoP = False) Then
                PagoHecho = Not Utils.ValidacionesCreditoFacturaActivas()
            End If

            ' "0" marks an invoice not yet sent. Any other value, including an empty string,
            ' blocks the operation.
            If vverClaveHacienda <> "0" Then
                MsgBox("La factura ya fue enviada a Hacienda. No es posible realizar esta operación nuevamente.")
                Exit Sub
            End If

            Dim validacionHacienda As String = fentabexTools.ValidarDatosHacienda(id_cliente_ws)
            Dim correosString As String = String.Empty
            Dim haySegundoCorreo As Boolean
            Dim documentoAEnviar As Dictionary(Of String, String)
            Dim datosEmisor As DataTable = fentabexTools.ObtenerDatosEmisor(id_cliente_ws)
            If validacionHacienda = String.Empty Then
                If PagoHecho = True Then
                    If (txtcopiaCorreo.Text <> String.Empty) Then
                        correosString = txtcopiaCorreo.Text
                        haySegundoCorreo = True
                    End If

                    Dim receptor As String = String.Empty
                    If Me.txtnombreCliente.Text = "CLIENTE GENERICO" Then
                        receptor = "Cliente"
                    Else
                        If (haySegundoCorreo) Then
                            If (Me.vCorreoCliente <> String.Empty) Then
                                correosString &= "," & Me.vCorreoCliente
                            End If
                        Else
                            correosString = Me.vCorreoCliente
                        End If
                        receptor = Me.txtnombreCliente.Text
                    End If

                    ' The key and state are fetched synchronously first, because the asynchronous
                    ' call needs the key from documentoAEnviar. Branch and terminal are
                    ' left-padded with zeros to 3 and 5 characters, so branch "7" becomes "007"
                    ' and terminal "12" becomes "00012".
                    documentoAEnviar = fentabexTools.ObtenerClaveFacturaYEstado(id_cliente_ws, Me.txtDocu.Text, "01", UsuarioSucursal.PadLeft(3, "0"c), UsuarioTerminal.PadLeft(5, "0"c), "", "", correosString, datosEmisor, receptor, ZonaHoraria, Usuario)

                    ' The result of this call is not read here. The form acts on the state
                    ' returned by the previous call, and Btn_actualziar_estado is shown below for
                    ' the states that can still change.
                    fentabexTools.ProcesarDocHaciendaSFAsync(id_cliente_ws, Me.txtDocu.Text, "01", UsuarioSucursal.PadLeft(3, "0"c), UsuarioTerminal.PadLeft(5, "0"c), "", "", correosString, receptor, documentoAEnviar("Clave"), ZonaHoraria, Usuario, True)

                    ' Storing the key means the next click is refused at the "0" check, unless the
                    ' service itself returned "0".
                    vverEstadoHacienda = documentoAEnviar("Estado")
                    vverClaveHacienda = documentoAEnviar("Clave")

                    ' With a non-empty key, the six listed states write the key and state into
                    ' lblHacienda, which also switches printing to the fast ticket, and lock the
                    ' client and line groups. ENVIANDO, FIRMANDO and unknown states leave the
                    ' label and groups unchanged.
                    If vverClaveHacienda <> String.Empty Then
                        Select Case vverEstadoHacienda
                            Case "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"
                                Me.lblHacienda.Text = "Clave: " + vverClaveHacienda + Environment.NewLine +
                                    "Estado: " + vverEstadoHacienda
                                lblHacienda.Visible = True

                                'Mientras está en "ENVIANDO" o "FIRMANDO" no se puede trabajar con el documento y se está ejecutando actualziarEstadoHacienda
                                grbClientes.Enabled = False
                                grbdatoslinea.Enabled = False
                        End Select
                        'Mientras está en "ENVIANDO" o "FIRMANDO" no se puede trabajar con el documento y se está ejecutando actualziarEstadoHacienda
                        Select Case vverEstadoHacienda
                            ' Only the states that may still move on (RECIBIDO, PROCESANDO,
                            ' CONSULTANDO) show the manual state-refresh button.
                            Case "RECIBIDO", "PROCESANDO", "CONSULTANDO"
                                Me.Btn_actualziar_estado.Visible = True
                        End Select
                    End If

                    ' Button matrix: the six listed final or in-progress states disable resending
                    ' and the Hacienda ticket, and only ACEPTADO enables e-mail. ENVIANDO and
                    ' FIRMANDO keep send and ticket enabled silently. Any other state does the
                    ' same but asks the user to retry.
                    Select Case documentoAEnviar("Estado")
                        Case "RECIBIDO"
                            Me.btEnviarHacienda.Enabled = False
                            Me.btnTicketHacienda.Enabled = False
                            Me.btnenviaremail.Enabled = False
                            'No se imprime ticket por el momento ya que se generaba ticket vacio
                        Case "PROCESANDO"
                            Me.btEnviarHacienda.Enabled = False
                            Me.btnTicketHacienda.Enabled = False
                            Me.btnenviaremail.Enabled = False
                        Case "ACEPTADO"
                            Me.btEnviarHacienda.Enabled = False
                            Me.btnTicketHacienda.Enabled = False
                            Me.btnenviaremail.Enabled = True
                        Case "RECHAZADO"
                            Me.btEnviarHacienda.Enabled = False
                            Me.btnTicketHacienda.Enabled = False
                            Me.btnenviaremail.Enabled = False
                        Case "ERROR"
                            Me.btEnviarHacienda.Enabled = False
                            Me.btnTicketHacienda.Enabled = False
                            Me.btnenviaremail.Enabled = False
                        Case "CONSULTANDO"
                            Me.btEnviarHacienda.Enabled = False
                            Me.btnTicketHacienda.Enabled = False
                            Me.btnenviaremail.Enabled = False
                        Case "ENVIANDO"   'Aún está enviando y no se puede seguir trabajando con el documento hasta que termine el proceso
                            Me.btEnviarHacienda.Enabled = True
                            Me.btnTicketHacienda.Enabled = True
                            Me.btnenviaremail.Enabled = False
                        Case "FIRMANDO"
                            Me.btEnviarHacienda.Enabled = True
                            Me.btnTicketHacienda.Enabled = True
                            Me.btnenviaremail.Enabled = False
                        Case Else
                            Me.btEnviarHacienda.Enabled = True
                            Me.btnTicketHacienda.Enabled = True
                            Me.btnenviaremail.Enabled = False
                            MessageBox.Show("No se puede enviar la factura a Hacienda, por favor intentar de nuevamente.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Select
                ElseIf (MessageBox.Show("Debe realizar algún pago antes de enviar a Hacienda. ¿Desea hacerlo ahora?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes) Then
                    Me.btnEmitir_Click(sender, e)
                End If
            Else
                ' The service's validation text is shown between blank lines, followed by the menu
                ' path where the issuer data is entered.
                MsgBox("No se puede enviar la factura a Hacienda, se presentaron las siguientes inconsistencias:" + Environment.NewLine + Environment.NewLine +
                       validacionHacienda + Environment.NewLine + Environment.NewLine +
                    "Acceder a la opción del Menú: Utilidades/Configuraciones/Parámetros Sistema/Parámetros Empresa  para ingresar los datos requeridos." + Environment.NewLine +
                    "Estos cambios solo los puede realizar el administrador del sistema.")
            End If

        Catch ex As TimeoutException
            ' Each service failure ends the same way: a message with a short problem tag, the form
            ' hidden, and Abort on the shared client to tear down its channel at once. Exception
            ' types other than these three are not caught here.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            fentabexTools.Abort()
        Catch ex As System.ServiceModel.FaultException
            ' FaultException derives from CommunicationException, so it has to be caught first or
            ' the general communication clause below would take it.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            fentabexTools.Abort()
        Catch ex As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5555 0100 : Problema comunicación : commProblem")
            Me.Hide()
            fentabexTools.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Builds the same recipient list and receptor name as the send and e-mail handlers and returns
    ''' them under the keys "Cliente" and "Correos". If anything throws, the empty Catch ends the
    ''' function without a Return, so the caller gets Nothing.
    ''' </summary>
    Private Function ObtenerDatosCorreo() As Dictionary(Of String, String)
        Dim correosString As String = String.Empty
        Dim haySegundoCorreo As Boolean
        Dim ObtenerDatosCorreoDic As New Dictionary(Of String, String)
        Try
            If (txtcopiaCorreo.Text <> String.Empty) Then
                correosString = txtcopiaCorreo.Text
                haySegundoCorreo = True
            End If

            Dim receptor As String = String.Empty
            If Me.txtnombreCliente.Text = "CLIENTE GENERICO" Then
                receptor = "Cliente"
            Else
                If (haySegundoCorreo) Then
                    If (Me.vCorreoCliente <> String.Empty) Then
                        correosString &= "," & Me.vCorreoCliente
                    End If
                Else
                    correosString = Me.vCorreoCliente
                End If
                receptor = Me.txtnombreCliente.Text
            End If
            ObtenerDatosCorreoDic.Add("Cliente", receptor)
            ObtenerDatosCorreoDic.Add("Correos", correosString)
            Return ObtenerDatosCorreoDic
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Opens the affiliate search with the invoice total and credit term. It then copies the chosen
    ''' affiliate's code, limit, balance and days into the form fields, or clears the affiliate when
    ''' none comes back.
    ''' </summary>
    Private Sub btnAfiliados_Click(sender As Object, e As EventArgs) Handles btnAfiliados.Click
        If btnAfiliados.Enabled = False Then
            MsgBox("El Boton esta desabilitado")
            Exit Sub
        End If

        Dim ventana As New frmBusquedaAfiliados()

        ' A "No aplica" term passes 0 days. A credit term passes the selected value converted to
        ' Int16. An empty total becomes 0, and total text that is not a decimal in the current
        ' culture makes Convert.ToDecimal throw.
        If (Me.txtplazocredito.Text = "No aplica") Then
            If (Me.lbltotaltotal.Text <> String.Empty) Then
                ventana.SetTotal(Convert.ToDecimal(Me.lbltotaltotal.Text), 0)
            Else
                ventana.SetTotal(0D, 0)
            End If
        Else
            ventana.SetTotal(If(Me.lbltotaltotal.Text <> String.Empty, Convert.ToDecimal(Me.lbltotaltotal.Text), 0D), Convert.ToInt16(Me.txtplazocredito.SelectedValue))
        End If

        ventana.ShowDialog()

        ' The label is written before the check and reset below when no code comes back. A
        ' cancelled search therefore clears an affiliate chosen earlier, while vLimiteAfiliado,
        ' vSaldoAfiliado and vDiasAfiliado keep their old values.
        Me.lblAfiliado.Text = "AFILIADO: " & ventana.valueCodigoAfiliado & " - " & ventana.valueNombreCliente
        If ventana.valueCodigoAfiliado <> String.Empty Then
            Me.lblAfiliado.Visible = True
            Me.lblAfiliado.Enabled = True
            Me.vLimiteAfiliado = ventana.valueLimiteAfiliado
            Me.vSaldoAfiliado = ventana.valueSaldoeAfiliado
            Me.vDiasAfiliado = ventana.valueDiasAfiliado
            Me.vCodigoAfiliado = ventana.valueCodigoAfiliado
            Me.vAfiliado = True
        Else
            Me.lblAfiliado.Visible = False
            Me.lblAfiliado.Enabled = False
            Me.lblAfiliado.Text = String.Empty
            Me.vCodigoAfiliado = String.Empty
            Me.vAfiliado = False

        End If
    End Sub

    ''' <summary>
    ''' E-mails the invoice once the payment gate passes and a non-empty recipient list is built.
    ''' The regime and the stored Hacienda record decide the route. Simplified regimes without a
    ''' record get the simplified mail without XML, and an unsent invoice under any other regime is
    ''' refused. A rejected invoice is also refused, and any other state mails the stored XML
    ''' documents and key.
    ''' </summary>
    Private Sub btnenviaremail_Click(sender As Object, e As EventArgs) Handles btnenviaremail.Click
        Dim fentabexTools = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim PagoHecho As Boolean = True
            If (PagoguardadoP = False) Then
                PagoHecho = Not Utils.ValidacionesCreditoFacturaActivas()
            End If
            Dim success As Boolean
            If PagoHecho = True Then
                Dim correosString As String = String.Empty
                Dim haySegundoCorreo As Boolean
                If (txtcopiaCorreo.Text <> String.Empty) Then
                    correosString = txtcopiaCorreo.Text
                    haySegundoCorreo = True
                End If
                Dim receptor As String = String.Empty
                If Me.txtnombreCliente.Text = "CLIENTE GENERICO" Then
                    receptor = "Cliente"
                Else
                    If (haySegundoCorreo) Then
                        If (Me.vCorreoCliente <> String.Empty) Then
                            correosString &= "," & Me.vCorreoCliente
                        End If
                    Else
                        correosString = Me.vCorreoCliente
                    End If
                    receptor = Me.txtnombreCliente.Text
                End If
                If correosString = String.Empty Then
                    MessageBox.Show("Debe especificar un correo en el campo respectivo para poder enviar el documento.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    Dim vDatos = fentabexTools.SelectDocumentoHacienda(id_cliente_ws, txtDocu.Text)
                    Dim datosEmisor As DataTable = fentabexTools.ObtenerDatosEmisor(id_cliente_ws)
                    ' Cases: "SimplificadoSinHacienda" always takes the simplified mail, even when
                    ' a record exists. "SimplificadoConHacienda" takes it only when there is no
                    ' record. Any other regime with no record gets the not-sent notice.
                    If (UsuarioRegimen = "SimplificadoSinHacienda") Or (UsuarioRegimen = "SimplificadoConHacienda" And vDatos.Rows.Count = 0) Then
                        success = fentabexTools.NotificationMailSimplificado("01", correosString, txtDocu.Text, txtDocu.Text, Date.Now.ToString,
                                                            datosEmisor, receptor, "RPTDocumento", id_cliente_ws, Usuario, ZonaHoraria)
                    ElseIf vDatos.Rows.Count = 0 Then
                        MessageBox.Show("Este documento aún no ha sido enviado a Tributación, por lo tanto, no puede ser enviada.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    Else
                        ' Only the first row of the record is read. ACEPTADO and Case Else pass
                        ' identical arguments, so every state except RECHAZADO is mailed,
                        ' including states still in progress.
                        Select Case vDatos.Rows(0)("estado")
                            Case "ACEPTADO"
                                success = fentabexTools.NotificationMail("01", correosString, txtDocu.Text,
                                                            vDatos.Rows(0)("xml_documento"), vDatos.Rows(0)("xml_respuesta_hacienda"), vDatos.Rows(0)("num_consecutivo"), vDatos.Rows(0)("fecha_envio"), vDatos.Rows(0)("estado"), vDatos.Rows(0)("clave"),
                                                            datosEmisor, receptor, "RPTDocumento", id_cliente_ws, Usuario, ZonaHoraria)
                            Case "RECHAZADO"
                                MessageBox.Show("Este documento fue rechazado por Tributación, por lo tanto, no debe ser enviado al cliente.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            Case Else
                                success = fentabexTools.NotificationMail("01", correosString, txtDocu.Text,
                                                            vDatos.Rows(0)("xml_documento"), vDatos.Rows(0)("xml_respuesta_hacienda"), vDatos.Rows(0)("num_consecutivo"), vDatos.Rows(0)("fecha_envio"), vDatos.Rows(0)("estado"), vDatos.Rows(0)("clave"),
                                                            datosEmisor, receptor, "RPTDocumento", id_cliente_ws, Usuario, ZonaHoraria)
                        End Select
                    End If

                    ' success stays False on the branches that only show a notice, but those leave
                    ' the handler before reaching this check.
                    If success Then
                        MessageBox.Show("Correo enviado satisfactoriamente.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        MessageBox.Show("Hubo un inconveniente a la hora de enviar el correo, inténtelo de nuevo o comuniquese con el soporte técnico Fentabex +506 5555 0100", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                End If
            ElseIf (MessageBox.Show("Debe realizar algún pago antes de enviar el mail. ¿Desea hacerlo ahora?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes) Then
                Me.btnEmitir_Click(sender, e)
            End If
        Catch ex As Exception
            ' Any exception, not only a service error, aborts the shared client before ex.Message
            ' is shown. Unlike the send handler, this one leaves the form visible.
            fentabexTools.Abort()
            MessageBox.Show("Comunícate con el soporte técnico Fentabex +506 5555 0100." + Environment.NewLine + Environment.NewLine +
                            "Se ha producido un inconveniente: " + Environment.NewLine + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region


    ''' <summary>
    ''' Enter in the product-code box adds the product through the add button's handler, passing the
    ''' KeyPress args as its EventArgs, then returns focus to the box for the next code. Keys.Enter
    ''' is 13, the value Asc returns for the Enter key's carriage return.
    ''' </summary>
    Private Sub txtcodpro_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtcodpro.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            btn_agregarPro_Click(sender, e)
            Me.txtcodpro.Focus()
        End If
    End Sub


End Class
