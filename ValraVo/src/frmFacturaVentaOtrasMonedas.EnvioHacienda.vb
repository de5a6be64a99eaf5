' Handles the actions taken on a foreign-currency sales invoice once its lines exist: printing,
' submitting it to Hacienda as document type "01" or as a ticket "04", emailing it, picking an
' affiliate, adding products on Enter and opening a fresh form. Every remote step goes through the
' shared client returned by FentabexToolsServiceClientInstance.Instancia. A submission runs in a
' fixed order: ValidarDatosHacienda, then ObtenerClaveFacturaYEstado to get a key and state, then
' ProcesarDocHaciendaSFAsync with that key. The state it returns decides which buttons stay
' enabled and whether the editing group boxes lock. The key lands in lblHacienda and
' vverClaveHacienda, which the print handler reads to choose the ticket layout.
Imports System.ServiceModel
Imports System.Data
Partial Public Class frmFacturaVentaOtrasMonedas
    Inherits System.Windows.Forms.Form

#Region "Variables"
#End Region

#Region "Imprimir factura"
    ''' <summary>
    ''' Prints the current document. The data comes from the service by client id and document
    ''' number, not from the grid on screen.
    ''' </summary>
    Private Sub btnImprimir_Click(sender As Object, e As EventArgs) Handles btnImprimir.Click
        Dim FentabexWebService = FentabexToolsServiceClientInstance.Instancia
        If btnImprimir.Enabled = False Then
            MsgBox("El Boton esta desabilitado")
            Exit Sub
        End If
        ' The service must return a DataSet that has a table named "Table6". Tables("Table6")
        ' gives Nothing when the table is absent, and Remove then throws, which nothing here
        ' catches.
        Dim DsFactura As DataSet = FentabexWebService.ObtenerInformacionFactura(id_cliente_ws, txtDocu.Text)
        DsFactura.Tables.Remove(DsFactura.Tables("Table6"))

        ' lblHacienda only changes from its literal text "lblHacienda" when a submission below
        ' writes the key and state into it. This comparison therefore works as a flag: with no key
        ' yet it uses PrintTicket, and once a key exists it uses PrintTicketRapido with the stored
        ' vverClaveHacienda.
        If lblHacienda.Text = "lblHacienda" Then
            PrintTicket(DsFactura, vPagaConLocal, vVueltoLocal, False)
        Else
            PrintTicketRapido(DsFactura, vPagaConLocal, vVueltoLocal, vverClaveHacienda, False)
        End If

    End Sub
#End Region

#Region "Enviar factura a hacienda"
    ''' <summary>
    ''' Submits the invoice as document type "01" and sends it to the recipients built below. The
    ''' key and state come back from the service and drive the form's locking and its button states.
    ''' </summary>
    Private Sub btEnviarHacienda_Click(sender As Object, e As EventArgs) Handles btEnviarHacienda.Click
        Dim FentabexWebService = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim vEnviarCorreoCopia As Boolean
            If btEnviarHacienda.Enabled = False Then
                MsgBox("El Boton esta desabilitado")
                Exit Sub
            End If

            ' An empty result means the issuer's configuration passed validation. Any other text
            ' is the list of problems, which is shown as is in the message in the Else branch.
            Dim vValidaDatosHacienda As String = FentabexWebService.ValidarDatosHacienda(id_cliente_ws)
            Dim diccionario As Dictionary(Of String, String)
            Dim CorreoEnvio As String = String.Empty

            ' The issuer data is fetched before the validation result is checked, so this call
            ' also runs when the submission is then refused.
            Dim dtDatosEmisor = FentabexWebService.ObtenerDatosEmisor(id_cliente_ws)

            If vValidaDatosHacienda = String.Empty Then
                If txtcopiaCorreo.Text <> String.Empty Then
                    CorreoEnvio = txtcopiaCorreo.Text
                    vEnviarCorreoCopia = True
                End If
                Dim vnombreCliente As String
                If txtnombreCliente.Text = "CLIENTE GENERICO" Then
                    vnombreCliente = "Cliente"
                Else
                    If vEnviarCorreoCopia Then
                        If vCorreoCliente <> String.Empty Then
                            CorreoEnvio = CorreoEnvio & "," & vCorreoCliente
                        End If
                    Else
                        CorreoEnvio = vCorreoCliente
                    End If
                    vnombreCliente = txtnombreCliente.Text
                End If

                ' Branch and terminal are zero-padded to fixed widths, e.g. branch "2" becomes
                ' "002" and terminal "7" becomes "00007". The returned dictionary is read for
                ' "Clave" and "Estado"; if either key is missing, the KeyNotFoundException is not
                ' one of the caught types.
                diccionario = FentabexWebService.ObtenerClaveFacturaYEstado(id_cliente_ws, txtDocu.Text, "01", UsuarioSucursal.PadLeft(3, "0"),
                                                              UsuarioTerminal.PadLeft(5, "0"), String.Empty, String.Empty, CorreoEnvio, dtDatosEmisor, vnombreCliente, ZonaHoraria, Usuario)

                ' Processing needs the key from the previous call, which is why the two calls run
                ' in this order. Its return value is discarded, so the state shown below is the
                ' one ObtenerClaveFacturaYEstado reported, not the result of this processing.
                FentabexWebService.ProcesarDocHaciendaSFAsync(id_cliente_ws, txtDocu.Text, "01", UsuarioSucursal.PadLeft(3, "0"),
                                                     UsuarioTerminal.PadLeft(5, "0"), String.Empty, String.Empty, CorreoEnvio, vnombreCliente, diccionario("Clave"),
                                                     ZonaHoraria, Usuario, True)

                ' These form-level fields persist after the handler ends. The print handler passes
                ' vverClaveHacienda to PrintTicketRapido, and Btn_actualziar_estado can build on
                ' the stored state.
                vverEstadoHacienda = diccionario("Estado")
                vverClaveHacienda = diccionario("Clave")
                '************ Mostrar estado actual ***************                      
                If vverClaveHacienda <> String.Empty Then
                    ' Only states listed here lock the customer and line group boxes, so the
                    ' submitted invoice cannot be edited. ENVIANDO, FIRMANDO and unknown states
                    ' leave the boxes editable.
                    Select Case vverEstadoHacienda
                        Case "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"
                            lblHacienda.Text = "Clave: " & vverClaveHacienda & Environment.NewLine & "Estado: " & vverEstadoHacienda
                            lblHacienda.Visible = True
                            grbClientes.Enabled = False
                            grbdatoslinea.Enabled = False
                    End Select
                    ' The state-refresh button appears only for states that are still awaiting a
                    ' final answer.
                    Select Case vverEstadoHacienda
                        Case "RECIBIDO", "PROCESANDO", "CONSULTANDO"
                            Btn_actualziar_estado.Visible = True
                    End Select
                End If

                ' ACEPTADO is the only state that enables email. ENVIANDO, FIRMANDO and any
                ' unlisted value, including an empty one, re-enable both submit buttons so the
                ' user can retry, and an unlisted value also shows an error. This runs even when
                ' the key came back empty.
                Select Case diccionario("Estado")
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
                ' Shown when validation returned text; nothing is submitted and no button state
                ' changes.
                MsgBox("No se puede enviar la factura a Hacienda, se presentaron las siguientes inconsistencias:" & Environment.NewLine & Environment.NewLine _
                       & vValidaDatosHacienda & Environment.NewLine & Environment.NewLine _
                       & "Acceder a la opción del Menú: Utilidades/Configuraciones/Parámetros Sistema/Parámetros Empresa  para ingresar los datos requeridos." & Environment.NewLine _
                       & "Estos cambios solo los puede realizar el administrador del sistema.")
            End If

        Catch t As TimeoutException
            ' TimeoutException does not derive from CommunicationException, so it needs its own
            ' clause. Abort tears down the shared client's channel at once instead of closing it
            ' gracefully.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            FentabexWebService.Abort()
        Catch ex As FaultException
            ' FaultException derives from CommunicationException, so this clause must stay above
            ' the CommunicationException clause or server faults would be reported as
            ' communication problems.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            FentabexWebService.Abort()
        Catch cex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            FentabexWebService.Abort()
        End Try
    End Sub
#End Region

#Region "Correos de envio"
    ''' <summary>
    ''' Builds the same name and recipient pair as the inline logic in the handlers, returned under
    ''' the keys "Cliente" and "Correos". If anything throws, the empty Catch lets the function end
    ''' without a Return, so the caller gets Nothing.
    ''' </summary>
    Private Function ObtenerDatosCorreo() As Dictionary(Of String, String)
        Dim CorreoEnvio As String = String.Empty
        Dim vEnviarCorreoCopia As Boolean
        Dim vnombreCliente As String
        Dim Diccionario As New Dictionary(Of String, String)
        Try
            If txtcopiaCorreo.Text <> String.Empty Then
                CorreoEnvio = txtcopiaCorreo.Text
                vEnviarCorreoCopia = True
            End If
            If txtnombreCliente.Text = "CLIENTE GENERICO" Then
                vnombreCliente = "Cliente"
            Else
                If vEnviarCorreoCopia Then
                    If vCorreoCliente <> String.Empty Then
                        CorreoEnvio = CorreoEnvio & "," & vCorreoCliente
                    End If
                Else
                    CorreoEnvio = vCorreoCliente
                End If
                vnombreCliente = txtnombreCliente.Text
            End If
            ' A new dictionary is built on every call, so Add cannot hit a duplicate key.
            Diccionario.Add("Cliente", vnombreCliente)
            Diccionario.Add("Correos", CorreoEnvio)

            Return Diccionario
        Catch ex As Exception

        End Try
    End Function
#End Region

#Region "Busqueda de Afiliados"
    ''' <summary>
    ''' Opens the affiliate search preloaded with the invoice total and the credit term. It copies
    ''' the chosen affiliate's limit, balance, days and code into form fields, or clears them if
    ''' none was chosen.
    ''' </summary>
    Private Sub btnAfiliados_Click(sender As Object, e As EventArgs) Handles btnAfiliados.Click
        If btnAfiliados.Enabled = False Then
            MsgBox("El Boton esta desabilitado")
            Exit Sub
        End If
        Dim vfrmAfiliado = New frmBusquedaAfiliados()
        ' With "No aplica" the credit term is 0 and an empty total becomes 0, on the credit branch
        ' as well. SelectedValue must fit Int16 (-32768 to 32767).
        If txtplazocredito.Text = "No aplica" Then
            If lbltotaltotal.Text <> String.Empty Then
                vfrmAfiliado.SetTotal(Convert.ToDecimal(lbltotaltotal.Text), 0)
            Else
                vfrmAfiliado.SetTotal(0, 0)
            End If
        Else
            ' On the credit branch an empty total is passed as 0D and the selected term is
            ' converted to Int16.
            vfrmAfiliado.SetTotal(If(lbltotaltotal.Text <> String.Empty, Convert.ToDecimal(lbltotaltotal.Text), 0D), Convert.ToInt16(txtplazocredito.SelectedValue))
        End If
        ' ShowDialog blocks until the search form closes, so the value properties read below
        ' reflect the user's final choice.
        vfrmAfiliado.ShowDialog()
        ' The label is set before the code is checked. With no selection it briefly reads
        ' "AFILIADO:  - " and is then cleared in the Else branch.
        lblAfiliado.Text = "AFILIADO: " & vfrmAfiliado.valueCodigoAfiliado & " - " & vfrmAfiliado.valueNombreCliente
        ' vAfiliado records whether an affiliate applies. Clearing vCodigoAfiliado on an empty
        ' choice means a cancelled search undoes an earlier selection, while the limit, balance
        ' and days fields keep their old values.
        If vfrmAfiliado.valueCodigoAfiliado <> String.Empty Then
            lblAfiliado.Visible = True
            lblAfiliado.Enabled = True
            vLimiteAfiliado = vfrmAfiliado.valueLimiteAfiliado
            vSaldoAfiliado = vfrmAfiliado.valueSaldoeAfiliado
            vDiasAfiliado = vfrmAfiliado.valueDiasAfiliado
            vCodigoAfiliado = vfrmAfiliado.valueCodigoAfiliado
            vAfiliado = True
        Else
            lblAfiliado.Visible = False
            lblAfiliado.Enabled = False
            lblAfiliado.Text = String.Empty
            vCodigoAfiliado = String.Empty
            vAfiliado = False
        End If
    End Sub
#End Region

#Region "Enviar email"
    ''' <summary>
    ''' Emails the document to the copy address and/or the customer. For documents already submitted
    ''' it attaches the stored XML and Hacienda's response. Any exception aborts the shared client
    ''' and shows ex.Message.
    ''' </summary>
    Private Sub btnenviaremail_Click(sender As Object, e As EventArgs) Handles btnenviaremail.Click
        Dim FentabexWebService = FentabexToolsServiceClientInstance.Instancia
        Dim vEnviarCorreoCopia As Boolean
        Try
            Dim CorreoEnvio As String = String.Empty

            If txtcopiaCorreo.Text <> String.Empty Then
                CorreoEnvio = txtcopiaCorreo.Text
                vEnviarCorreoCopia = True
            End If
            Dim vnombreCliente As String
            If txtnombreCliente.Text = "CLIENTE GENERICO" Then
                vnombreCliente = "Cliente"
            Else
                If vEnviarCorreoCopia Then
                    If vCorreoCliente <> String.Empty Then
                        CorreoEnvio = CorreoEnvio & "," & vCorreoCliente
                    End If
                Else
                    CorreoEnvio = vCorreoCliente
                End If
                vnombreCliente = txtnombreCliente.Text
            End If
            ' With no recipient at all, for example a generic customer and an empty copy field,
            ' nothing is fetched from the service.
            If CorreoEnvio = String.Empty Then
                MessageBox.Show("Debe especificar un correo en el campo respectivo para poder enviar el documento.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                ' Only the first row is read below. Columns used: estado, xml_documento,
                ' xml_respuesta_hacienda, num_consecutivo, fecha_envio, clave.
                Dim dtXml = FentabexWebService.SelectDocumentoHacienda(id_cliente_ws, txtDocu.Text)
                Dim dtDatosEmisor = FentabexWebService.ObtenerDatosEmisor(id_cliente_ws)
                ' enviocorreo stays False on the not-sent and rejected branches; those branches
                ' leave after their notice, so the failure message below is not shown for them.
                Dim enviocorreo As Boolean
                ' VB's Or and And evaluate both sides, so dtXml.Rows.Count is read even for
                ' "SimplificadoSinHacienda" and dtXml must never be Nothing. The simplified mail
                ' gets the document number in two arguments and the current local time as a
                ' string.
                If UsuarioRegimen = "SimplificadoSinHacienda" Or (UsuarioRegimen = "SimplificadoConHacienda" And dtXml.Rows.Count = 0) Then
                    enviocorreo = FentabexWebService.NotificationMailSimplificado("01", CorreoEnvio, txtDocu.Text, txtDocu.Text, Date.Now.ToString(), dtDatosEmisor, vnombreCliente, "RPTDocumento", id_cliente_ws, Usuario, ZonaHoraria)
                Else
                    ' In the other regimes an email needs a stored submission: no row means not
                    ' submitted yet, and a RECHAZADO state blocks sending to the customer.
                    If dtXml.Rows.Count = 0 Then
                        MessageBox.Show("Este documento aún no ha sido enviado a Tributación, por lo tanto, no puede ser enviada.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    ElseIf dtXml.Rows(0)("estado") = "RECHAZADO" Then
                        MessageBox.Show("Este documento fue rechazado por Tributación, por lo tanto, no debe ser enviado al cliente.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    Else
                        ' The stored state, key and consecutive number go with the email, so the
                        ' mail reflects what Hacienda last answered rather than the on-screen
                        ' label.
                        enviocorreo = FentabexWebService.NotificationMail("01", CorreoEnvio, txtDocu.Text, dtXml.Rows(0)("xml_documento"), dtXml.Rows(0)("xml_respuesta_hacienda"), dtXml.Rows(0)("num_consecutivo"), dtXml.Rows(0)("fecha_envio"), dtXml.Rows(0)("estado"), dtXml.Rows(0)("clave"), dtDatosEmisor, vnombreCliente, "RPTDocumento", id_cliente_ws, Usuario, ZonaHoraria)
                    End If
                End If
                If enviocorreo Then
                    MessageBox.Show("Correo enviado satisfactoriamente.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show("Hubo un inconveniente a la hora de enviar el correo, inténtelo de nuevo o comuniquese con el soporte técnico Fentabex +506 0000 0000", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If

            End If
        Catch ex As Exception
            FentabexWebService.Abort()
            MessageBox.Show("Comunícate con el soporte técnico Fentabex +506 0000 0000." & Environment.NewLine & Environment.NewLine & "Se ha producido un inconveniente: " & Environment.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "evento que al darle ENTER en el campo del codigo de producto en la tabla se agrega el producto a la factura"
    ''' <summary>
    ''' KeyPress code 13 is the carriage return sent by Enter. It reuses the add-product button's
    ''' handler, passing the KeyPressEventArgs as plain EventArgs, then returns focus to the code
    ''' box for the next entry.
    ''' </summary>
    Private Sub txtcodpro_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtcodpro.KeyPress
        If Asc(e.KeyChar) = 13 Then
            btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()
        End If
    End Sub
#End Region

#Region "Imprimir factura y generar factura electronica"
    ''' <summary>
    ''' Submits the document as a ticket, type "04", with no recipients and no customer name. Unlike
    ''' type "01", it first requires a payment unless the credit validations allow skipping it.
    ''' </summary>
    Private Sub btnTicketHacienda_Click(sender As Object, e As EventArgs) Handles btnTicketHacienda.Click
        Dim FentabexWebService = FentabexToolsServiceClientInstance.Instancia
        Try
            If btnTicketHacienda.Enabled = False Then
                MsgBox("El Boton esta desabilitado")
                Exit Sub
            End If
            ' Payment is required only when no payment is saved and
            ' ValidacionesCreditoFacturaActivas returns True. For example, with PagoguardadoP
            ' False and that check True, the user is asked to pay instead of submitting; with a
            ' saved payment the check is skipped.
            Dim vValidarPago As Boolean = True
            If PagoguardadoP = False Then
                If ValidacionesCreditoFacturaActivas() Then
                    vValidarPago = False
                End If
            End If
            Dim vValidaDatosHacienda As String = FentabexWebService.ValidarDatosHacienda(id_cliente_ws)

            Dim dtDatosEmisor = FentabexWebService.ObtenerDatosEmisor(id_cliente_ws)
            Dim diccionario As Dictionary(Of String, String)
            If vValidaDatosHacienda = String.Empty Then
                If vValidarPago Then
                    ' Recipients and name are passed empty, so this path sends no customer email.
                    ' The "Clave" and "Estado" keys are read as in the type "01" handler.
                    diccionario = FentabexWebService.ObtenerClaveFacturaYEstado(id_cliente_ws, txtDocu.Text, "04", UsuarioSucursal.PadLeft(3, "0"),
                                                              UsuarioTerminal.PadLeft(5, "0"), String.Empty, String.Empty, String.Empty, dtDatosEmisor, String.Empty, ZonaHoraria, Usuario)
                    FentabexWebService.ProcesarDocHaciendaSFAsync(id_cliente_ws, txtDocu.Text, "04", UsuarioSucursal.PadLeft(3, "0"),
                                                     UsuarioTerminal.PadLeft(5, "0"), String.Empty, String.Empty, String.Empty, String.Empty, diccionario("Clave"),
                                                     ZonaHoraria, Usuario, True)
                    vverEstadoHacienda = diccionario("Estado")
                    vverClaveHacienda = diccionario("Clave")
                    '************ Mostrar estado actual ***************                      
                    If vverClaveHacienda <> String.Empty Then
                        Select Case vverEstadoHacienda
                            Case "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"
                                lblHacienda.Text = "Clave: " & vverClaveHacienda & Environment.NewLine & "Estado: " & vverEstadoHacienda
                                lblHacienda.Visible = True
                                grbClientes.Enabled = False
                                grbdatoslinea.Enabled = False
                        End Select
                        Select Case vverEstadoHacienda
                            Case "RECIBIDO", "PROCESANDO", "CONSULTANDO"
                                Btn_actualziar_estado.Visible = True
                        End Select
                    End If

                    ' Same state table as type "01", except the email button is left as it was.
                    Select Case diccionario("Estado")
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
                    ' Answering Yes runs the payment and emission handler with the same sender.
                    ' The submission is not retried afterwards, so the user must press this button
                    ' again.
                    If MessageBox.Show("Debe realizar algún pago antes de enviar a Hacienda. ¿Desea hacerlo ahora?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        btnEmitir_Click(sender, e)
                    End If
                End If
            Else
                MsgBox("No se puede enviar la factura a Hacienda, se presentaron las siguientes inconsistencias:" & Environment.NewLine & Environment.NewLine _
                       & vValidaDatosHacienda & Environment.NewLine & Environment.NewLine _
                       & "Acceder a la opción del Menú: Utilidades/Configuraciones/Parámetros Sistema/Parámetros Empresa  para ingresar los datos requeridos." & Environment.NewLine _
                       & "Estos cambios solo los puede realizar el administrador del sistema.")
            End If

        Catch t As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            FentabexWebService.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema con el Servidor Dase de Datos : StackTrace")
            FentabexWebService.Abort()
        Catch cex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 0000 0000 : Problema comunicación : commProblem")
            FentabexWebService.Abort()
        End Try
        Exit Sub
    End Sub

#End Region

#Region "Boton que genera nueva pantalla de facturación en modo administrador"
    ''' <summary>
    ''' Closes this form, sets the global authorizer role to "03" and shows a new invoice form
    ''' modelessly, so the handler returns at once. The role is assigned before the new instance is
    ''' constructed.
    ''' </summary>
    Private Sub btn_pantallanueva_Click(sender As Object, e As EventArgs) Handles btn_pantallanueva.Click
        Me.Close()
        UsuarioRolAutorizador = "03"
        Dim Form = New frmFacturaVentaOtrasMonedas
        Form.Show()
    End Sub

#End Region

End Class
