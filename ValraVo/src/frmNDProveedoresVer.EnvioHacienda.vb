' Supports a debit-note form: it loads the payment history for the current document, sends the
' note to Hacienda, emails it, starts a new blank note and handles product search and price-edit
' permission. Every service call goes through the shared client returned by
' `FentabexToolsServiceClientInstance.Instancia`. The handlers share form-level fields, above all
' `vIdNotaCredito`, `vCorreoCliente`, `vClaveReferencia` and `vISNCNueva`, so they depend on one
' another's results. `CargarEncabezadoNC` sets `vISNCNueva`, which stops the reason combo from
' acting again, and disables the send and email buttons. After a send, `btEnviarHacienda_Click`
' enables email only when the status is ACEPTADO. The email handler refreshes `vCorreoCliente`
' from the service before it builds its recipient list.
Imports System.ServiceModel
Partial Public Class frmNDProveedoresVer
    Inherits System.Windows.Forms.Form

#Region "Variables"

#End Region

    ''' <summary>
    ''' Binds the payment history of the document in `txtDocu` to the grid. On a timeout, fault or
    ''' communication failure it shows a message, hides the form and aborts the client.
    ''' </summary>
    Sub CargarHistoricoPagos()
        ' The client read here is the one aborted in the Catch clauses. Both variables come from
        ' the same `Instancia` property.
        Dim cliente = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim cliente2 = FentabexToolsServiceClientInstance.Instancia
            Dim odsdocs As New DataSet

            odsdocs = cliente2.SelectHistoricosPagosProveedores(id_cliente_ws, txtDocu.Text)
            ' Only the first table of the returned DataSet is bound, so the call expects the
            ' service to return at least one table.
            DGVHistorypagos.DataSource = odsdocs.Tables(0)
        Catch err As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : " & "Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            ' `Abort` drops the channel at once instead of closing it gracefully, which is the
            ' usual handling after a timeout or a faulted call.
            cliente.Abort()
        Catch err As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : " & "Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            cliente.Abort()

        Catch err As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : " & "Problema comunicación : commProblem")
            Me.Hide()
            cliente.Abort()

        End Try

    End Sub

    Private Sub btnImprimir_Click(sender As Object, e As EventArgs) Handles btnImprimir.Click
    End Sub

    ''' <summary>
    ''' Runs the guards first, then saves the referenced document, builds the recipient list and
    ''' asks the service for the key and status. It then starts processing and sets the label and
    ''' buttons from the status it got back.
    ''' </summary>
    Private Sub btEnviarHacienda_Click(sender As Object, e As EventArgs) Handles btEnviarHacienda.Click
        ' A blank total, "0" or "0.00" all count as a note with no lines, and the handler stops
        ' before any service call.
        If Trim(lbltotaltotal.Text = "" Or lbltotaltotal.Text = "0" Or lbltotaltotal.Text = "0.00") Then

            MsgBox("La Nota de débito esta sin productos : Se Recomienda hacerla nuevamente.")
            Exit Sub
        End If
        ' The branch and terminal are compared as raw text before any padding, so "1" and "001"
        ' count as different values here.
        If txtsucursal.Text <> UsuarioSucursal Or txtterminal.Text <> UsuarioTerminal Then
            MsgBox("Solamente el mismo usuario que hizo la factura puede crear una Nota de débito y enviarla a Hacienda")
            Exit Sub
        End If
        Dim cliente = FentabexToolsServiceClientInstance.Instancia
        Try
            ' Sending goes ahead only while `vClaveReferencia` holds "0". Any other value stops
            ' the send with the error shown.
            If vClaveReferencia <> "0" Then
                MessageBox.Show("La Nota de Débito no puede ser enviada, ya que, el documento al cual hace referencia ya fue enviado a Hacienda.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' Only row 0 of the original document is read. An empty result raises an exception
            ' that falls to the general Catch, which hides the form.
            Dim dtFacturaOrigen As DataTable = cliente.SelectDocumentoHaciendaPorClave(id_cliente_ws, vClaveReferFactura)
            'GUARDAR DATOS FACTURA DE REFERENCIA
            If cliente.InsertDocumentoReferenciaND(id_cliente_ws, vIdNotaCredito, dtFacturaOrigen.Rows(0).Item("id_tipo_documento"),
                                                   vClaveReferFactura, dtFacturaOrigen.Rows(0).Item("fecha_envio"),
                                                   CBMotivosNC.SelectedValue, txtobservacionNC.Text, Usuario, ZonaHoraria) Then

                'OBTENER CORREO COPIA
                Dim correosCopia As String = String.Empty
                ' Emitter data is fetched once and passed later to `ObtenerClaveFacturaYEstado`.
                Dim dtEmisor As DataTable = cliente.ObtenerDatosEmisor(id_cliente_ws)

                ' `incluirCliente` starts False and becomes True only when the copy field has
                ' text.
                Dim incluirCliente As Boolean

                If txtcopiaCorreo.Text <> String.Empty Then
                    correosCopia = txtcopiaCorreo.Text
                    incluirCliente = True
                End If

                ' Recipient example: copy field "a@x" and client mail "b@y" give "a@x,b@y". An
                ' empty copy field gives just "b@y". A generic client never gets its own address
                ' added, keeps only the copy field and is named "Cliente".
                Dim nombreCliente As String
                ' Tipo Cliente Generico
                If txtnombreCliente.Text = "CLIENTE GENERICO" Then
                    nombreCliente = "Cliente"
                Else
                    If incluirCliente Then
                        If vCorreoCliente <> String.Empty Then
                            correosCopia += "," & vCorreoCliente
                        End If
                    Else
                        correosCopia = vCorreoCliente
                    End If
                    nombreCliente = txtnombreCliente.Text
                End If

                If correosCopia <> String.Empty Then
                    ' The recipient list is saved against the document with the fixed code "04"
                    ' only when it is not empty. The email handler passes the same code.
                    cliente.ActualizaCorreoDocumento(id_cliente_ws, txtDocu.Text, correosCopia, "04", Usuario, ZonaHoraria)
                End If


                'ENVIAR A HACIENDA
                Dim datosEstado As New Dictionary(Of String, String)
                ' The branch is padded to 3 digits and the terminal to 5, so "1" becomes "001" and
                ' "2" becomes "00002". The returned dictionary must hold "Clave" and "Estado", or
                ' the lookups below throw.
                datosEstado = cliente.ObtenerClaveFacturaYEstado(id_cliente_ws, vIdNotaCredito, ConstNotaDebito, UsuarioSucursal.PadLeft(3, "0"), UsuarioTerminal.PadLeft(5, "0"),
                                                        "", "", correosCopia,
                                                        dtEmisor, "", ZonaHoraria, Usuario)
                ' The key obtained above is passed on, and the result of this call is not awaited.
                ' The status shown below is therefore the one returned by
                ' `ObtenerClaveFacturaYEstado`.
                cliente.ProcesarDocHaciendaSFAsync(id_cliente_ws, vIdNotaCredito, ConstNotaDebito, UsuarioSucursal.PadLeft(3, "0"), UsuarioTerminal.PadLeft(5, "0"),
                                                        "", "", correosCopia, nombreCliente,
                                                        datosEstado("Clave"), ZonaHoraria, Usuario, True)

                ' Key and status are stored in form-level fields, so other code can read the
                ' latest send result.
                vverEstadoHacienda = datosEstado("Estado")
                vverClaveHacienda = datosEstado("Clave")

                ' The label appears only when a key came back and the status is one of these six.
                ' ENVIANDO and FIRMANDO leave the label unchanged.
                If vverClaveHacienda <> String.Empty Then

                    Select Case vverEstadoHacienda
                        Case "RECIBIDO", "PROCESANDO", "ACEPTADO", "RECHAZADO", "ERROR", "CONSULTANDO"
                            'Mostramos la información relacionada a la clave generada y el estado actual ante Hacienda
                            lblHacienda.Text = "Clave: " & vverClaveHacienda & System.Environment.NewLine & "Estado: " & vverEstadoHacienda
                            lblHacienda.Visible = True
                    End Select

                End If

                ' Resending stays enabled only for ENVIANDO, FIRMANDO and unknown statuses. Email
                ' is enabled only for ACEPTADO. An unknown status also shows an error.
                Select Case datosEstado("Estado")
                    Case "RECIBIDO"
                        btEnviarHacienda.Enabled = False
                        btnenviaremail.Enabled = False
                    Case "PROCESANDO"
                        btEnviarHacienda.Enabled = False
                        btnenviaremail.Enabled = False
                    Case "ACEPTADO"
                        btEnviarHacienda.Enabled = False
                        btnenviaremail.Enabled = True
                    Case "RECHAZADO"
                        btEnviarHacienda.Enabled = False
                        btnenviaremail.Enabled = False
                    Case "ERROR"
                        btEnviarHacienda.Enabled = False
                        btnenviaremail.Enabled = False
                    Case "CONSULTANDO"
                        btEnviarHacienda.Enabled = False
                        btnenviaremail.Enabled = False
                    Case "ENVIANDO"
                        btEnviarHacienda.Enabled = True
                        btnenviaremail.Enabled = False
                    Case "FIRMANDO"
                        btEnviarHacienda.Enabled = True
                        btnenviaremail.Enabled = False
                    Case Else
                        btEnviarHacienda.Enabled = True
                        btnenviaremail.Enabled = False
                        MessageBox.Show("No se puede enviar la factura a Hacienda, por favor intentar de nuevamente.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Select

            Else
                ' Reached when `InsertDocumentoReferenciaND` returns False; nothing is sent.
                MessageBox.Show("No se pudo guardar la información del documento al cual hace referencia la nota de débito.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        Catch ex As Exception
            ' Any exception, including the service errors handled separately elsewhere, hides the
            ' form and aborts the client.
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : " & Environment.NewLine & ex.Message)
            Me.Hide()
            cliente.Abort()
        End Try
    End Sub

    ''' <summary>
    ''' Refreshes the client's addresses from the service and builds recipients by the same rules as
    ''' the send handler. It saves them, then sends either the simplified notification or the full
    ''' one with the Hacienda XML.
    ''' </summary>
    Private Sub btnenviaremail_Click(sender As Object, e As EventArgs) Handles btnenviaremail.Click
        Dim cliente = FentabexToolsServiceClientInstance.Instancia
        Try
            Dim resultenvia As Boolean
            Dim datoscliente As DataSet
            ' Table 7 of the returned DataSet supplies the `correo` and `correos_copia` columns
            ' used below.
            datoscliente = cliente.ProcesoImprimirTicket(id_cliente_ws, txtDocu.Text) 'Imprimir

            'OBTENER CORREO CLIENTE
            If datoscliente.Tables(7).Rows.Count > 0 AndAlso
                Not IsDBNull(datoscliente.Tables(7).Rows(0).Item("correo")) AndAlso
                datoscliente.Tables(7).Rows(0).Item("correo") <> "" Then
                ' `AndAlso` short-circuits, so the null and empty tests run only when a row
                ' exists.
                vCorreoCliente = datoscliente.Tables(7).Rows(0).Item("correo")
            Else
                vCorreoCliente = String.Empty
            End If

            ' Merge example: `correo` "b@y" with `correos_copia` "c@z" gives "b@y,c@z". When
            ' `correo` is empty, the result is just "c@z".
            If datoscliente.Tables(7).Rows.Count > 0 AndAlso
                Not IsDBNull(datoscliente.Tables(7).Rows(0).Item("correos_copia")) AndAlso
                datoscliente.Tables(7).Rows(0).Item("correos_copia") <> "" Then
                If vCorreoCliente = String.Empty Then
                    vCorreoCliente = datoscliente.Tables(7).Rows(0).Item("correos_copia")
                Else
                    vCorreoCliente += "," & datoscliente.Tables(7).Rows(0).Item("correos_copia")
                End If
            End If

            'OBTENER CORREO COPIA
            Dim correosCopia As String = String.Empty

            Dim incluirCliente As Boolean

            If txtcopiaCorreo.Text <> String.Empty Then
                correosCopia = txtcopiaCorreo.Text
                incluirCliente = True
            End If

            Dim nombreCliente As String
            ' Tipo Cliente Generico
            If txtnombreCliente.Text = "CLIENTE GENERICO" Then
                nombreCliente = "Cliente"
            Else
                ' The rules match the send handler, but `vCorreoCliente` now also carries the copy
                ' addresses from table 7.
                If incluirCliente Then
                    If vCorreoCliente <> String.Empty Then
                        correosCopia += "," & vCorreoCliente
                    End If
                Else
                    correosCopia = vCorreoCliente
                End If
                nombreCliente = txtnombreCliente.Text
            End If

            ' Unlike the send handler, an empty recipient list stops here, because there is no one
            ' to email.
            If correosCopia = String.Empty Then
                MessageBox.Show("Debe especificar un correo en el campo respectivo para poder enviar el documento.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' The list is saved before the checks below, so it stays saved even when one of them
            ' stops the send.
            cliente.ActualizaCorreoDocumento(id_cliente_ws, txtDocu.Text, correosCopia, "04", Usuario, ZonaHoraria)

            ' Row 0 of this result supplies the XML, the Hacienda response, the consecutive
            ' number, the send date, the status and the key.
            Dim dtDocRechazado As DataTable = cliente.SelectDocumentoHacienda(id_cliente_ws, vIdNotaCredito)


            Dim dtEmisor As DataTable = cliente.ObtenerDatosEmisor(id_cliente_ws)

            'ENVIAR NOTIFICACIÓN
            If UsuarioRegimen = "SimplificadoSinHacienda" Then

                resultenvia = cliente.NotificationMailSimplificado(ConstNotaDebito, correosCopia,
                                                                   vIdNotaCredito, vIdNotaCredito,
                                                                   Date.Now.ToString, dtEmisor,
                                                                   nombreCliente, "RPTDocumento", id_cliente_ws, Usuario, ZonaHoraria)
            Else
                ' Any other regime needs an existing Hacienda record whose status is not RECHAZADO
                ' before mailing.
                If dtDocRechazado.Rows.Count = 0 Then
                    MessageBox.Show("Este documento aún no ha sido enviado a Tributación, por lo tanto, no puede ser enviada.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                ElseIf dtDocRechazado.Rows(0).Item("estado") = "RECHAZADO" Then
                    MessageBox.Show("Este documento fue rechazado por Tributación, por lo tanto, no debe ser enviado al cliente.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub

                Else

                    resultenvia = cliente.NotificationMail(ConstNotaDebito, correosCopia, vIdNotaCredito,
                                                               dtDocRechazado.Rows(0).Item("xml_documento"),
                                                               dtDocRechazado.Rows(0).Item("xml_respuesta_hacienda"),
                                                               dtDocRechazado.Rows(0).Item("num_consecutivo"),
                                                               dtDocRechazado.Rows(0).Item("fecha_envio"),
                                                               dtDocRechazado.Rows(0).Item("estado"),
                                                               dtDocRechazado.Rows(0).Item("clave"), dtEmisor, nombreCliente, "RPTNotaDebito", id_cliente_ws, Usuario, ZonaHoraria)

                End If
            End If

            ' `resultenvia` holds the Boolean returned by whichever notification ran.
            If resultenvia Then

                MessageBox.Show("Correo enviado satisfactoriamente.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("Hubo un inconveniente a la hora de enviar el correo, inténtelo de nuevo o comuniquese con el soporte técnico Fentabex +506 5550 0100", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        Catch ex As Exception
            ' Here the client is aborted before the message and the form stays visible, unlike the
            ' other handlers.
            cliente.Abort()
            MessageBox.Show("Comunícate con el soporte técnico Fentabex +506 5550 0100." & Environment.NewLine & Environment.NewLine &
                             "Se ha producido un inconveniente: " & Environment.NewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Acts only while no new note exists (`vISNCNueva` False). Reason "01" only disables the
    ''' line-entry group. Any other reason offers to create a blank note once the cash-box and
    ''' company checks pass.
    ''' </summary>
    Private Sub CBMotivosNC_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles CBMotivosNC.SelectionChangeCommitted
        Dim cliente = FentabexToolsServiceClientInstance.Instancia
        If vISNCNueva = False Then
            If CBMotivosNC.SelectedValue <> "01" Then ' CODIGO 01 ES PARA ND POR ANULACION

                If MsgBox("Desea Crear una Nota de Débito (ND) en blanco?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

                    Dim vresp As String = ""
                    vresp = validarCajaUsuario()
                    ' `Nothing` ends the handler without disposing the form.
                    If vresp Is Nothing Then Exit Sub
                    If vresp = "CIERRE DIARIO" Then
                        If MsgBox("El cierre de caja esta definido como DIARIO. ¿Desea realizar el cierre ahora?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                            Dim form2 As New frmCierreCajaUsuario
                            form2.ShowDialog()
                        End If
                        ' The form is disposed whether or not the user chose to run the closure.
                        Me.Dispose()
                        Exit Sub
                    ElseIf vresp = "CERRADA" Then
                        MsgBox("ERROR: Acceso no permitido , Primero se debe de  'Abrir caja'")
                        Dim form As New frmAperturaCaja
                        form.ShowDialog()
                        Me.Dispose()
                    Else
                        Dim vErrorExiste As String
                        ' An empty string means the company data are complete. Otherwise the
                        ' listed inconsistencies are shown and the form is disposed.
                        vErrorExiste = cliente.ValidarDatosEmpresa(id_cliente_ws)
                        If vErrorExiste = String.Empty Then
                            CargarEncabezadoNC()
                        Else
                            MsgBox("No se pueden generar facturas, se presentaron las siguientes inconsistencias:" & Environment.NewLine & Environment.NewLine &
                                   vErrorExiste & Environment.NewLine & Environment.NewLine &
                                   "Acceder a la opción del Menú: Utilidades/Configuraciones/Parámetros Sistema/Parámetros Empresa  para ingresar los datos requeridos." & Environment.NewLine &
                                   "Estos cambios solo los puede realizar el administrador del sistema.")
                            Me.Dispose()
                        End If
                        txtcodpro.Focus()
                    End If
                    txtcodpro.Focus()

                End If
            Else
                grbdatoslinea.Enabled = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Asks the service to process a partial note for the current document, using the query branch,
    ''' terminal, location, payment method, reason and observation. A negative result closes the
    ''' form and zero shows a message. A positive result is the new note number and prepares the
    ''' form for entering lines.
    ''' </summary>
    Sub CargarEncabezadoNC()
        Dim cliente = FentabexToolsServiceClientInstance.Instancia
        Try

            Dim vNCParcial As Integer
            vNCParcial = FentabexToolsServiceClientInstance.Instancia.ProcesoNCParciales(id_cliente_ws, txtDocu.Text, 0, "0", "", "", vConsultaSucursal,
                                                                       vConsultaTerminal, vConsultaLocalizacion, "", txtFormaPago.SelectedValue,
                                                                       CBMotivosNC.SelectedValue, "", 0, "", "",
                                                                       0, txtobservacionNC.Text, vindFactNueva, Nothing, ZonaHoraria, Usuario)

            ' A result of zero while `vISNCNueva` is False means the invoice already has an
            ' annulment note. Zero in any other case is reported as success.
            If vNCParcial = 0 And vISNCNueva = False Then
                MsgBox("MENSAJE: Factura ya tiene NC de anulación")
            ElseIf vNCParcial < 0 Then
                MsgBox("ERROR: Favor comunicarse con el area de Tecnología")
                Me.Close()
            ElseIf vNCParcial = 0 Then
                MsgBox("MENSAJE: Procesado Exitosamente")
            Else
                grbdatoslinea.Enabled = True
                ' For example, a result of 57 shows "57" and is used as the key to load that
                ' note's products.
                txt_n_nc.Text = vNCParcial.ToString()
                txtsucursal.Text = vConsultaSucursal
                txtterminal.Text = vConsultaTerminal
                txtubicacion.Text = vConsultaLocalizacion
                txtplazocredito.Enabled = False
                ' Print, email and send stay disabled for the new note. Setting `vISNCNueva` to
                ' True keeps the reason combo from creating another note.
                btnImprimir.Enabled = False
                btnenviaremail.Enabled = False
                btEnviarHacienda.Enabled = False
                CargarProductosNC(id_cliente_ws, txt_n_nc.Text)
                traertarifastotalesNC() 'Muestra los impuestos y totales de la NC
                vISNCNueva = True
                btnEmitir.Text = "GUARDAR | EMITIR"
                txtcodpro.Focus()
            End If
        Catch err As System.TimeoutException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : " & "Problema con el TIEMPO de espera de la conexión. : timeProblem")
            Me.Hide()
            cliente.Abort()
        Catch err As System.ServiceModel.FaultException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : " & "Problema con el Servidor Dase de Datos : StackTrace")
            Me.Hide()
            cliente.Abort()

        Catch err As System.ServiceModel.CommunicationException
            MsgBox("Comunícate con el soporte técnico Fentabex +506 5550 0100 : " & "Problema comunicación : commProblem")
            Me.Hide()
            cliente.Abort()

        End Try

    End Sub

    ''' <summary>
    ''' Opens the modal product search and copies the chosen code, location and price into the form.
    ''' It then resets quantity, discount and exoneration so that nothing from the previous line
    ''' carries over.
    ''' </summary>
    Private Sub btn_buscar_Click(sender As Object, e As EventArgs) Handles btn_buscar.Click
        If btn_buscar.Enabled = False Then
            MsgBox("El Botón esta desabilitado")
            Exit Sub
        End If
        Dim busqueda As New frmBusquedaProduFactUbica
        busqueda.ShowDialog()
        txtcodpro.Text = busqueda.valuePro
        vLocalizacion = busqueda.valueLocali
        txtprecio.Text = busqueda.valpreciosinim
        btn_agregarPro.Enabled = True
        btn_quitarPro.Enabled = False
        txtcodpro.Enabled = True
        txtCantidad.Enabled = True

        txtCantidad.Text = ""
        txtdesccompra.Text = ""
        cbk_exonerarimp.Checked = False
        txtcodpro.Focus()
    End Sub

    Private Sub btn_cambioprecio_Click(sender As Object, e As EventArgs) Handles btn_cambioprecio.Click
        If btn_cambioprecio.Enabled = False Then
            MsgBox("El Botón esta desabilitado")
            Exit Sub
        End If
        If UsuarioRol = "03" Then ' ROL VENDEDOR
            Dim respp As New LoginAutorizacion
            ' `UsuarioRolAutorizador` is preset to the unauthorized role "03". If the dialog ends
            ' without an authorization that changes it, the price, discount and exoneration fields
            ' stay locked.
            UsuarioRolAutorizador = "03" ' SE INICIALIZA CON ROL NO AUTORIZADO
            respp.ShowDialog()
            If UsuarioRolAutorizador = "03" Then ' NO TIENE PERMISOS
                MsgBox("No tienes los permisos suficientes para realizar esta acción.")
                txtdesccompra.Enabled = False
                txtprecio.Enabled = False
                cbk_exonerarimp.Enabled = False
            Else

                txtdesccompra.Enabled = True
                txtprecio.Enabled = True
                cbk_exonerarimp.Enabled = True
            End If
        Else
            'HABILITO LA MODIFICACION DE PRECIO SIN NECESIDAD DE AUTENTIFICAR AL ADMINISTRADOR

            txtdesccompra.Enabled = True
            ' Roles other than "03" unlock price, discount and exoneration without the
            ' authorization dialog.
            txtprecio.Enabled = True
            cbk_exonerarimp.Enabled = True
        End If

        txtCantidad.Focus()
    End Sub

End Class
