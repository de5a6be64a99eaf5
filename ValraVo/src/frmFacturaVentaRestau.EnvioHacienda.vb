' Sends the current restaurant sale to Hacienda as an invoice or a ticket, emails it, picks an
' affiliate and opens a fresh sale screen. Both send handlers follow the same path. First comes a
' payment gate built from PagoguardadoP and Utils.ValidacionesCreditoFacturaActivas, then
' issuer-data validation through the service client. Next, ObtenerClaveFacturaYEstado returns a
' key and a status, and processing is started with that key. The key and status are kept in
' vverClaveHacienda and vverEstadoHacienda, and the button states are set from the status. The
' email handler reads the stored Hacienda record back before mailing. Recipient lists are built
' the same way in three places from txtcopiaCorreo and vCorreoCliente.
Imports ValraVo.WSwolkPV
Imports System.ServiceModel
Partial Public Class frmFacturaVentaRestau
    Inherits System.Windows.Forms.Form

    '======================================================================
    ' AFILIADOS
    '======================================================================

    'Variables Publicas

    Private Sub btEnviarHacienda_Click(sender As Object, e As EventArgs) Handles btEnviarHacienda.Click
        ' Servicio is declared before the Try so that every Catch block can call Abort on the same
        ' client.
        Dim Servicio As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia


        Dim puedeEnviar As Boolean
        Try
            ' This guard covers calls that reach the handler while the button is disabled, because
            ' the status switch below disables it once Hacienda reports a status.
            If btEnviarHacienda.Enabled = False Then
                MsgBox("El Boton esta desabilitado")
                Return
            End If

            '*******************************************************************
            ' Verifica si es necesario realizar el Primer pago si selecciono Afiliado
            '*******************************************************************
            puedeEnviar = True
            ' Payment gate: when no payment is saved, sending is blocked only if
            ' Utils.ValidacionesCreditoFacturaActivas returns True. Otherwise a document with no
            ' saved payment can still be sent.
            If PagoguardadoP = False Then
                If Utils.ValidacionesCreditoFacturaActivas() = True Then puedeEnviar = False

            End If

            Dim mensajeValidacion As String
            ' An empty result means the issuer data is complete. Any text is listed to the user in
            ' the final Else branch, and nothing is sent.
            mensajeValidacion = Servicio.ValidarDatosHacienda(id_cliente_ws)

            Dim DatosHacienda As DataTable
            Dim CorreosEnvio As String = String.Empty

            ' Issuer data is fetched even when validation fails or the payment gate blocks. It is
            ' used only as an argument to ObtenerClaveFacturaYEstado.
            DatosHacienda = Servicio.ObtenerDatosEmisor(id_cliente_ws)

            Dim Dic As Dictionary(Of String, String)

            If mensajeValidacion = String.Empty Then
                If puedeEnviar = True Then
                    Dim blCorreo As Boolean
                    If txtcopiaCorreo.Text <> String.Empty Then
                        CorreosEnvio = txtcopiaCorreo.Text
                        blCorreo = True
                    End If

                    Dim nombreCliente As String
                    ' For the generic client, vCorreoCliente is ignored and the name sent is
                    ' "Cliente". Only the copy field can then receive mail.
                    If txtnombreCliente.Text = "CLIENTE GENERICO" Then
                        nombreCliente = "Cliente"
                    Else
                        If blCorreo = True Then
                            If vCorreoCliente <> String.Empty Then CorreosEnvio = CorreosEnvio & "," & vCorreoCliente
                        Else
                            CorreosEnvio = vCorreoCliente
                        End If
                        nombreCliente = txtnombreCliente.Text
                    End If

                    ' "01" is the document type for this path. Branch and terminal are
                    ' zero-padded, so branch "7" becomes "007" and terminal "12" becomes "00012".
                    ' The returned dictionary must hold the keys "Clave" and "Estado", because
                    ' both are read below and a missing key throws an exception that none of these
                    ' Catch blocks handle.
                    Dic = Servicio.ObtenerClaveFacturaYEstado(id_cliente_ws, txtDocu.Text, "01", UsuarioSucursal.PadLeft(3, "0"c), UsuarioTerminal.PadLeft(5, "0"c), String.Empty, String.Empty, CorreosEnvio, DatosHacienda, nombreCliente, ZonaHoraria, Usuario)


                    ' The status shown below comes from Dic, read before this processing call
                    ' started. It does not come from this call, so the label can show a status
                    ' earlier than the result of this processing.
                    Servicio.ProcesarDocHaciendaSFAsync(id_cliente_ws, txtDocu.Text, "01", UsuarioSucursal.PadLeft(3, "0"c), UsuarioTerminal.PadLeft(5, "0"c), String.Empty, String.Empty, CorreosEnvio, nombreCliente, Dic.Item("Clave"), ZonaHoraria, Usuario, True)
                    vverEstadoHacienda = Dic.Item("Estado")
                    vverClaveHacienda = Dic.Item("Clave")
                    ' An empty key leaves the label, the groups and the refresh button unchanged.
                    ' The button states below are still set from the status.
                    If vverClaveHacienda <> String.Empty Then
                        Select Case vverEstadoHacienda
                            ' Any reported status locks the client and line groups, so the
                            ' document can no longer be edited from this form.
                            Case "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"
                                lblHacienda.Text = "Clave: " & vverClaveHacienda & Environment.NewLine & "Estado: " & vverEstadoHacienda
                                lblHacienda.Visible = True
                                grbClientes.Enabled = False
                                grbdatoslinea.Enabled = False
                        End Select

                        Select Case vverEstadoHacienda
                            ' The refresh button is shown only for RECIBIDO, PROCESANDO and
                            ' CONSULTANDO, never for ACEPTADO, RECHAZADO or ERROR.
                            Case "RECIBIDO", "PROCESANDO", "CONSULTANDO"
                                Btn_actualziar_estado.Visible = True

                        End Select

                    End If

                    ' Only ACEPTADO enables email. ENVIANDO and FIRMANDO keep both send buttons
                    ' enabled. Any other status, including an empty one, re-enables sending and
                    ' shows an error message.
                    Select Case Dic.Item("Estado")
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
                    ' Answering Yes runs the emit handler with the same sender and arguments. The
                    ' send is not repeated afterwards, so the user must press the button again.
                    If MessageBox.Show("Debe realizar algún pago antes de enviar a Hacienda. ¿Desea hacerlo ahora?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        btnEmitir_Click(sender, e)
                    End If
                End If


            Else
                ' The validation text sits between a fixed header and fixed instructions that
                ' point to the issuer settings menu.
                MsgBox("No se puede enviar la factura a Hacienda, se presentaron las siguientes inconsistencias:" & Environment.NewLine & Environment.NewLine _
                    & mensajeValidacion & Environment.NewLine & Environment.NewLine _
                   & "Acceder a la opción del Menú: Utilidades/Configuraciones/Parámetros Sistema/Parámetros Empresa  para ingresar los datos requeridos." & Environment.NewLine _
                   & "Estos cambios solo los puede realizar el administrador del sistema.")

            End If



        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            ' Each of the three communication failures shows its own message, hides the form and
            ' aborts the client. Any other exception type is not caught here.
            Me.Hide()
            Servicio.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            Servicio.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            Servicio.Abort()
        End Try


    End Sub

    ''' <summary>
    ''' Builds the same name and recipient pair as the send handlers and returns them under the keys
    ''' "Cliente" and "Correos". If an exception is raised, the empty Catch lets the function end
    ''' and return Nothing.
    ''' </summary>
    Private Function ObtenerDatosCorreo() As Dictionary(Of String, String)
        Dim Dic As Dictionary(Of String, String)
        Dim CorreosEnvio As String = String.Empty
        Dim nombreCliente As String
        Dim blCorreo As Boolean
        Dic = New Dictionary(Of String, String)
        Try

            If txtcopiaCorreo.Text <> String.Empty Then
                CorreosEnvio = txtcopiaCorreo.Text
                blCorreo = True
            End If


            If txtnombreCliente.Text = "CLIENTE GENERICO" Then
                nombreCliente = "Cliente"
            Else
                If blCorreo = True Then
                    If vCorreoCliente <> String.Empty Then CorreosEnvio = CorreosEnvio & "," & vCorreoCliente
                Else
                    CorreosEnvio = vCorreoCliente
                End If
                nombreCliente = txtnombreCliente.Text
            End If
            Dic.Add("Cliente", nombreCliente)
            Dic.Add("Correos", CorreosEnvio)
            Return Dic
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Opens the affiliate search with the current total and credit term. It then copies the chosen
    ''' affiliate's limit, balance, days and code into the form fields that the sale uses.
    ''' </summary>
    Private Sub btnAfiliados_Click(sender As Object, e As EventArgs) Handles btnAfiliados.Click
        If btnAfiliados.Enabled = False Then
            MsgBox("El Boton esta desabilitado")
            Return
        End If

        Dim frm As New frmBusquedaAfiliados


        ' "No aplica" is passed with a term of 0, and an empty total becomes 0. Any other term
        ' converts the selected value and any non-empty total label, so a non-numeric text throws here.
        If txtplazocredito.Text = "No aplica" Then
            If lbltotaltotal.Text <> String.Empty Then
                frm.SetTotal(Convert.ToDecimal(lbltotaltotal.Text), 0)
            Else
                frm.SetTotal(0D, 0)
            End If

        Else
            frm.SetTotal(If(lbltotaltotal.Text <> String.Empty, Convert.ToDecimal(lbltotaltotal.Text), 0D), Convert.ToInt16(txtplazocredito.SelectedValue))
        End If
        ' ShowDialog blocks until the search form closes. The values read below are whatever that
        ' form holds at that point, including after a cancel.
        frm.ShowDialog()

        ' The label is filled before the check. When no code was chosen, the Else branch hides it
        ' and clears it again.
        lblAfiliado.Text = "AFILIADO: " & frm.valueCodigoAfiliado & " - " & frm.valueNombreCliente
        If frm.valueCodigoAfiliado <> String.Empty Then
            lblAfiliado.Visible = True
            lblAfiliado.Enabled = True
            ' Limit, balance and days are assigned only when an affiliate is chosen. Clearing the
            ' selection resets only vCodigoAfiliado and vAfiliado, so the earlier limit, balance
            ' and days stay in their fields.
            vLimiteAfiliado = frm.valueLimiteAfiliado
            vSaldoAfiliado = frm.valueSaldoeAfiliado
            vDiasAfiliado = frm.valueDiasAfiliado
            vCodigoAfiliado = frm.valueCodigoAfiliado
            vAfiliado = True

        Else
            lblAfiliado.Visible = False
            lblAfiliado.Enabled = False
            lblAfiliado.Text = String.Empty
            vCodigoAfiliado = String.Empty

            vAfiliado = False
        End If

    End Sub

    ''' <summary>
    ''' Emails the document. This handler has no disabled-button guard. It catches every exception
    ''' type, aborts the client and shows ex.Message without hiding the form.
    ''' </summary>
    Private Sub btnenviaremail_Click(sender As Object, e As EventArgs) Handles btnenviaremail.Click
        Dim Servicio As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Dim puedeEnviar As Boolean
        Try
            puedeEnviar = True
            '*******************************************************************
            ' Verifica si es necesario realizar el Primer pago si selecciono Afiliado
            '*******************************************************************
            If PagoguardadoP = False Then
                If Utils.ValidacionesCreditoFacturaActivas() = True Then puedeEnviar = False

            End If

            If puedeEnviar = True Then
                Dim CorreosEnvio As String = String.Empty
                Dim nombreCliente As String
                Dim Estado As Boolean
                Dim blCorreo As Boolean
                If txtcopiaCorreo.Text <> String.Empty Then
                    CorreosEnvio = txtcopiaCorreo.Text
                    blCorreo = True
                End If

                If txtnombreCliente.Text = "CLIENTE GENERICO" Then
                    nombreCliente = "Cliente"
                Else
                    If blCorreo = True Then
                        If vCorreoCliente <> String.Empty Then CorreosEnvio = CorreosEnvio & "," & vCorreoCliente
                    Else
                        CorreosEnvio = vCorreoCliente
                    End If
                    nombreCliente = txtnombreCliente.Text
                End If

                ' An empty recipient list stops the handler here, before any service call. This
                ' happens for a generic client with no copy, or for a named client with no mail
                ' and no copy.
                If CorreosEnvio = String.Empty Then
                    MessageBox.Show("Debe especificar un correo en el campo respectivo para poder enviar el documento.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else


                    Dim dtDoc As DataTable = Servicio.SelectDocumentoHacienda(id_cliente_ws, txtDocu.Text)
                    Dim DatosHacienda As DataTable = Servicio.ObtenerDatosEmisor(id_cliente_ws)

                    ' Under SimplificadoSinHacienda the simplified mail is always used. Under
                    ' SimplificadoConHacienda it is used only when the document has no Hacienda
                    ' record. Every other regime needs a stored record. The document number is
                    ' passed twice, and the current local time is passed as text.
                    If UsuarioRegimen = "SimplificadoSinHacienda" Or (UsuarioRegimen = "SimplificadoConHacienda" And dtDoc.Rows.Count = 0) Then
                        Estado = Servicio.NotificationMailSimplificado("01", CorreosEnvio, txtDocu.Text, txtDocu.Text, Now.ToString, DatosHacienda, nombreCliente, "RPTDocumento", id_cliente_ws, Usuario, ZonaHoraria)
                    Else
                        ' Outside the simplified cases, a document with no record cannot be
                        ' mailed, and the handler returns without a send message.
                        If dtDoc.Rows.Count = 0 Then
                            MessageBox.Show("Este documento aún no ha sido enviado a Tributación, por lo tanto, no puede ser enviada.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Return
                        Else
                            ' Only the first row is read. RECHAZADO blocks the mail, while any
                            ' other status is mailed, including RECIBIDO or PROCESANDO.
                            If dtDoc.Rows(0)("estado") = "RECHAZADO" Then
                                MessageBox.Show("Este documento fue rechazado por Tributación, por lo tanto, no debe ser enviado al cliente.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Return
                            Else
                                ' The stored XML, the Hacienda response, the consecutive number,
                                ' the send date, the status and the key all come from the same
                                ' first row.
                                Estado = Servicio.NotificationMail("01", CorreosEnvio, txtDocu.Text, dtDoc.Rows(0)("xml_documento"), dtDoc.Rows(0)("xml_respuesta_hacienda"), dtDoc.Rows(0)("num_consecutivo"), dtDoc.Rows(0)("fecha_envio"), dtDoc.Rows(0)("estado"), dtDoc.Rows(0)("clave"), DatosHacienda, nombreCliente, "RPTDocumento", id_cliente_ws, Usuario, ZonaHoraria)
                            End If
                        End If
                    End If

                    ' Every branch that reaches this point has set Estado, so False here means the
                    ' mail call itself reported failure.
                    If Estado = True Then
                        MessageBox.Show("Correo enviado satisfactoriamente.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        MessageBox.Show("Hubo un inconveniente a la hora de enviar el correo, inténtelo de nuevo o comuniquese con el soporte técnico Fentabex +506 5550 0100", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                End If
            Else
                If MessageBox.Show("Debe realizar algún pago antes de enviar el mail. ¿Desea hacerlo ahora?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    btnEmitir_Click(sender, e)
                End If
            End If
        Catch ex As Exception
            Servicio.Abort()
            MessageBox.Show("Comunícate con el soporte técnico Fentabex +506 5550 0100." & Environment.NewLine & Environment.NewLine &
                            "Se ha producido un inconveniente: " & Environment.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    ''' <summary>
    ''' Enter arrives as KeyChar 13, which equals Keys.Enter, so pressing Enter in the code box adds
    ''' the product. Focus then returns to the box for the next code.
    ''' </summary>
    Private Sub txtcodpro_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtcodpro.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            btn_agregarPro_Click(sender, e)
            txtcodpro.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Sends a ticket through the same flow as the invoice, with no recipients and no client name.
    ''' It never changes btnenviaremail.
    ''' </summary>
    Private Sub btnTicketHacienda_Click(sender As Object, e As EventArgs) Handles btnTicketHacienda.Click
        Dim Servicio As FentabexToolsServiceClient = FentabexToolsServiceClientInstance.Instancia

        Dim puedeEnviar As Boolean

        Try
            If btnTicketHacienda.Enabled = False Then
                MsgBox("El Boton esta desabilitado")
                Return
            End If

            '*******************************************************************
            ' Verifica si es necesario realizar el Primer pago si selecciono Afiliado
            '*******************************************************************
            puedeEnviar = True
            If PagoguardadoP = False Then
                If Utils.ValidacionesCreditoFacturaActivas() = True Then puedeEnviar = False
            End If


            ' Type "04" replaces the invoice's "01". The mail and name arguments below are passed
            ' as empty strings.
            Dim tipoDocumento As String = "04"
            Dim mensaje As String = Servicio.ValidarDatosHacienda(id_cliente_ws)

            Dim DatosHacienda As DataTable = Servicio.ObtenerDatosEmisor(id_cliente_ws)

            Dim Dic As Dictionary(Of String, String)

            If mensaje = String.Empty Then
                If puedeEnviar = True Then
                    Dic = Servicio.ObtenerClaveFacturaYEstado(id_cliente_ws, txtDocu.Text, tipoDocumento, UsuarioSucursal.PadLeft(3, "0"c), UsuarioTerminal.PadLeft(5, "0"c), String.Empty, String.Empty, String.Empty, DatosHacienda, String.Empty, ZonaHoraria, Usuario)
                    Servicio.ProcesarDocHaciendaSFAsync(id_cliente_ws, txtDocu.Text, tipoDocumento, UsuarioSucursal.PadLeft(3, "0"c), UsuarioTerminal.PadLeft(5, "0"c), String.Empty, String.Empty, String.Empty, String.Empty, Dic.Item("Clave"), ZonaHoraria, Usuario, True)

                    vverEstadoHacienda = Dic.Item("Estado")
                    vverClaveHacienda = Dic.Item("Clave")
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

                    ' Here every status toggles only the two send buttons. The email button keeps
                    ' its earlier state, even on ACEPTADO.
                    Select Case Dic.Item("Estado")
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
                    If MessageBox.Show("Debe realizar algún pago antes de enviar a Hacienda. ¿Desea hacerlo ahora?", "FentabexFacturación", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        btnEmitir_Click(sender, e)
                    End If
                End If
            Else
                MsgBox("No se puede enviar la factura a Hacienda, se presentaron las siguientes inconsistencias:" & Environment.NewLine & Environment.NewLine _
                    & mensaje & Environment.NewLine & Environment.NewLine _
                   & "Acceder a la opción del Menú: Utilidades/Configuraciones/Parámetros Sistema/Parámetros Empresa  para ingresar los datos requeridos." & Environment.NewLine _
                   & "Estos cambios solo los puede realizar el administrador del sistema.")

            End If



        Catch ex As TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            Servicio.Abort()
        Catch ex As FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            Servicio.Abort()
        Catch ex As CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : Problema comunicación : commProblem")
            Me.Hide()
            Servicio.Abort()
        End Try

    End Sub

    ''' <summary>
    ''' Close does not end this handler, so the lines after it still run. UsuarioRolAutorizador is
    ''' set to "03" before the new form is created, and the table id is carried over.
    ''' </summary>
    Private Sub btn_pantallanueva_Click(sender As Object, e As EventArgs) Handles btn_pantallanueva.Click
        Me.Close()
        UsuarioRolAutorizador = "03"
        Dim frmNuevo As New frmFacturaVentaRestau

        ' With an empty table id, the new form's id_mesa keeps its own initial value.
        If id_mesa <> String.Empty Then
            frmNuevo.id_mesa = id_mesa

        End If

        frmNuevo.Show()
    End Sub
End Class
